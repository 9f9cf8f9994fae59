' Stand-in for the Charting library: the enumerations this program's code names. Written for this
' program from its callers in src/; it keeps what it is given and draws plainly (see Chart.vb).

Public Enum AxisName
    X
    Y
    Y2
End Enum

Public Enum ChartElementType
    [Nothing] = 0
    Axis
    DataPoint
    LegendArea
    LegendItem
    StripLines
    TickMarks
    Title
End Enum

Public Enum SeriesChartType
    Column
    Line
    Stock
    Candlestick
End Enum

Public Enum MarkerStyle
    None
    Triangle
End Enum

Public Enum LegendCellType
    Text
    Image
End Enum

Public Enum ChartDashStyle
    Solid
End Enum

Public Enum ChartValueType
    [Date]
End Enum

Public Enum DateTimeIntervalType
    Auto
End Enum

Public Enum Docking
    Top
End Enum

Public Enum GradientStyle
    TopBottom
End Enum

Public Enum LegendStyle
    Row
End Enum

<Flags>
Public Enum LabelAutoFitStyles
    IncreaseFont = 1
    DecreaseFont = 2
    StaggeredLabels = 4
    LabelsAngleStep30 = 8
    WordWrap = 16
End Enum
