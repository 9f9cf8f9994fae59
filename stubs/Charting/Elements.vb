' Stand-in for the Charting library: the elements a Chart keeps (areas, axes, cursors, series and
' their points, legends with custom items and cells) and the event arguments it raises. Written for
' this program from its callers in src/; it keeps what it is given and draws plainly (see Chart.vb).
Imports System.Collections
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Linq

' A list whose elements are found by their current Name; names are unique.
Friend Class NamedList(Of T As Class)
    Friend ReadOnly Items As New List(Of T)
    Private ReadOnly _name As Func(Of T, String)

    Friend Sub New(name As Func(Of T, String))
        _name = name
    End Sub

    Friend Sub Add(item As T)
        If Items.Any(Function(x) String.Equals(_name(x), _name(item))) Then Throw New ArgumentException("An element named '" & _name(item) & "' already exists.")
        Items.Add(item)
    End Sub

    Friend Function Find(name As String) As T
        Dim found As T = Items.FirstOrDefault(Function(x) String.Equals(_name(x), name))
        If found Is Nothing Then Throw New ArgumentException("No element named '" & name & "'.")
        Return found
    End Function
End Class

Public Class ChartAreaCollection
    Friend ReadOnly List As New NamedList(Of ChartArea)(Function(a) a.Name)
    Public Sub Add(area As ChartArea)
        List.Add(area)
    End Sub
    Default Public ReadOnly Property Item(name As String) As ChartArea
        Get
            Return List.Find(name)
        End Get
    End Property
End Class

Public Class LegendCollection
    Private ReadOnly _list As New NamedList(Of Legend)(Function(l) l.Name)
    Public Sub Add(legend As Legend)
        _list.Add(legend)
    End Sub
    Default Public ReadOnly Property Item(name As String) As Legend
        Get
            Return _list.Find(name)
        End Get
    End Property
End Class

Public Class SeriesCollection
    Friend ReadOnly List As New NamedList(Of Series)(Function(s) s.Name)
    Public Sub Add(series As Series)
        List.Add(series)
    End Sub
    Public Function Add(name As String) As Series
        Dim s As New Series With {.Name = name}
        List.Add(s)
        Return s
    End Function
    Public ReadOnly Property Count As Integer
        Get
            Return List.Items.Count
        End Get
    End Property
    Default Public ReadOnly Property Item(name As String) As Series
        Get
            Return List.Find(name)
        End Get
    End Property
    Default Public ReadOnly Property Item(index As Integer) As Series
        Get
            Return List.Items(index)
        End Get
    End Property
End Class

Public Class Series
    Private ReadOnly _custom As New Dictionary(Of String, String)
    Public Sub New()
        Points = New DataPointCollection(Me)
    End Sub
    Public Property Name As String = ""
    Public ReadOnly Property Points As DataPointCollection
    Public Property ChartType As SeriesChartType = SeriesChartType.Column
    Public Property YValuesPerPoint As Integer = 1
    Public Property ChartArea As String = ""
    Public Property Legend As String = ""
    Public Property IsVisibleInLegend As Boolean = True
    Public Property XValueType As ChartValueType
    Public Property Color As Color
    Public Property BorderColor As Color
    Default Public Property Item(name As String) As String
        Get
            Return If(_custom.ContainsKey(name), _custom(name), "")
        End Get
        Set(value As String)
            _custom(name) = value
        End Set
    End Property
End Class

Public Class DataPointCollection
    Friend ReadOnly List As New List(Of DataPoint)
    Private ReadOnly _series As Series

    Friend Sub New(series As Series)
        _series = series
    End Sub

    Private Function NewPoint(x As Double, y As IList) As DataPoint
        Dim p As New DataPoint With {.XValue = x, .YValues = New Double(_series.YValuesPerPoint - 1) {}}
        For k As Integer = 0 To Math.Min(y.Count, p.YValues.Length) - 1
            p.YValues(k) = Convert.ToDouble(y(k))
        Next
        List.Add(p)
        Return p
    End Function

    ''' <summary>Appends a point and returns its index; a Date x is kept as its OLE Automation value.</summary>
    Public Function AddXY(xValue As Object, ParamArray yValue As Object()) As Integer
        NewPoint(If(TypeOf xValue Is Date, CDate(xValue).ToOADate(), Convert.ToDouble(xValue)), yValue)
        Return List.Count - 1
    End Function

    ''' <summary>Replaces the points with one point per value of the first source (further sources fill Y1, Y2, ...).</summary>
    Public Sub DataBindY(ParamArray yValues As IEnumerable())
        List.Clear()
        Dim sources As List(Of Object)() = yValues.Select(Function(v) v.Cast(Of Object)().ToList()).ToArray()
        If sources.Length = 0 Then Return
        For i As Integer = 0 To sources(0).Count - 1
            Dim k As Integer = i
            NewPoint(0, sources.Select(Function(v) If(k < v.Count, v(k), 0)).ToList())
        Next
    End Sub

    Public Sub Clear()
        List.Clear()
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return List.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(index As Integer) As DataPoint
        Get
            Return List(index)
        End Get
    End Property
End Class

Public Class DataPoint
    Private ReadOnly _custom As New Dictionary(Of String, String)
    Friend Sub New()
    End Sub
    Public Property XValue As Double
    Public Property YValues As Double()
    Public Property ToolTip As String = ""
    Public Property MarkerImage As String = ""
    Public Property MarkerImageTransparentColor As Color
    Public Property MarkerStyle As MarkerStyle
    Public Property MarkerColor As Color
    Public Property Color As Color
    Public Property BorderColor As Color
    Default Public Property Item(name As String) As String
        Get
            Return If(_custom.ContainsKey(name), _custom(name), "")
        End Get
        Set(value As String)
            _custom(name) = value
        End Set
    End Property
End Class

Public Class ChartArea
    Public Property Name As String = ""
    Public ReadOnly Property AxisX As New Axis(AxisName.X)
    Public ReadOnly Property AxisY As New Axis(AxisName.Y)
    Public ReadOnly Property AxisY2 As New Axis(AxisName.Y2)
    Public ReadOnly Property CursorX As New Cursor
    Public ReadOnly Property CursorY As New Cursor
    Public ReadOnly Property Area3DStyle As New ChartArea3DStyle
    Public ReadOnly Property Position As New ElementPosition
    Public Property AlignWithChartArea As String = ""
    Public Property BackColor As Color
    Public Property BackGradientStyle As GradientStyle
    Public Property BackSecondaryColor As Color
    Public Property BorderColor As Color
    Public Property BorderDashStyle As ChartDashStyle
    Public Property ShadowColor As Color
End Class

Public Class ChartArea3DStyle
    ''' <summary>
    ''' Every value here starts at 0 or False, unlike the library, where Inclination and Rotation
    ''' start at 30 and IsRightAngleAxes starts at True.
    ''' </summary>
    Public Property Inclination As Integer
    Public Property Perspective As Integer
    Public Property Rotation As Integer
    Public Property WallWidth As Integer
    Public Property IsClustered As Boolean
    Public Property IsRightAngleAxes As Boolean
End Class

''' <summary>Where an area sits, in percent of the chart; Auto shares the chart among the areas.</summary>
Public Class ElementPosition
    Public Property Auto As Boolean = True
    Public Property X As Single
    Public Property Y As Single
    Public Property Width As Single
    Public Property Height As Single
End Class

Public Class Cursor
    Public Property IsUserEnabled As Boolean
    Public Property IsUserSelectionEnabled As Boolean
    ''' <summary>When above 0, positions reported by CursorPositionChanged are rounded to a multiple of it.</summary>
    Public Property Interval As Double
End Class

Public Class Axis
    Friend Sub New(name As AxisName)
        AxisName = name
    End Sub
    Public ReadOnly Property AxisName As AxisName
    Public ReadOnly Property Name As String
        Get
            Return AxisName.ToString()
        End Get
    End Property
    Public ReadOnly Property ScaleView As New AxisScaleView
    Public ReadOnly Property LabelStyle As New LabelStyle
    Public ReadOnly Property MajorGrid As New Grid
    Public Property IsLabelAutoFit As Boolean = True
    Public Property IsStartedFromZero As Boolean = True
    Public Property LabelAutoFitStyle As LabelAutoFitStyles
    Public Property LineColor As Color
End Class

''' <summary>The stand-in never zooms: the view is always the full range.</summary>
Public Class AxisScaleView
    Public Property Zoomable As Boolean
    Public Sub ZoomReset(numberOfViews As Integer)
    End Sub
End Class

Public Class LabelStyle
    Public Property Enabled As Boolean = True
    Public Property Format As String = ""
    Public Property Font As Font
    Public Property Interval As Double
    Public Property IntervalType As DateTimeIntervalType
    Public Property TruncatedLabels As Boolean
End Class

Public Class Grid
    Public Property LineColor As Color
End Class

Public Class Legend
    Public Property Name As String = ""
    Public ReadOnly Property CustomItems As New LegendItemsCollection
    Public Property BackColor As Color
    Public Property DockedToChartArea As String = ""
    Public Property Docking As Docking
    Public Property Font As Font
    Public Property IsDockedInsideChartArea As Boolean = True
    Public Property IsTextAutoFit As Boolean = True
    Public Property LegendStyle As LegendStyle
    Public Property TitleAlignment As StringAlignment
End Class

Public Class LegendItemsCollection
    Private ReadOnly _list As New List(Of LegendItem)
    Public Sub Add(item As LegendItem)
        _list.Add(item)
    End Sub
    Public Sub Clear()
        _list.Clear()
    End Sub
    Default Public ReadOnly Property Item(index As Integer) As LegendItem
        Get
            Return _list(index)
        End Get
    End Property
End Class

Public Class LegendItem
    Private ReadOnly _name As String, _color As Color, _image As String
    ''' <summary>
    ''' The name, color and image are kept privately and never drawn in this stub, unlike the
    ''' library's LegendItem, which exposes them as Name, Color and Image.
    ''' </summary>
    Public Sub New(name As String, color As Color, image As String)
        _name = name : _color = color : _image = image
    End Sub
    Public ReadOnly Property Cells As New LegendCellCollection
End Class

Public Class LegendCellCollection
    Private ReadOnly _list As New List(Of LegendCell)
    Public Sub Add(cell As LegendCell)
        _list.Add(cell)
    End Sub
    Default Public ReadOnly Property Item(index As Integer) As LegendCell
        Get
            Return _list(index)
        End Get
    End Property
End Class

Public Class LegendCell
    Private ReadOnly _cellType As LegendCellType, _alignment As ContentAlignment
    ''' <summary>
    ''' The cell type and alignment are kept privately in this stub, unlike the library's
    ''' LegendCell, which exposes them as CellType and Alignment.
    ''' </summary>
    Public Sub New(cellType As LegendCellType, text As String, alignment As ContentAlignment)
        _cellType = cellType : Me.Text = text : _alignment = alignment
    End Sub
    Public Property Text As String
    Public Property ForeColor As Color
    ''' <summary>A file path; the stand-in never loads it.</summary>
    Public Property Image As String = ""
End Class

Public Class HitTestResult
    Public Property ChartElementType As ChartElementType
    Public Property Series As Series
    Public Property PointIndex As Integer = -1
    Public Property Axis As Axis
End Class

Public Class ToolTipEventArgs
    Inherits EventArgs
    ''' <summary>
    ''' The x and y arguments are dropped in this stub, unlike the library's ToolTipEventArgs, which
    ''' exposes the mouse position as X and Y.
    ''' </summary>
    Public Sub New(x As Integer, y As Integer, text As String, result As HitTestResult)
        Me.Text = text : HitTestResult = result
    End Sub
    Public ReadOnly Property HitTestResult As HitTestResult
    Public Property Text As String
End Class

Public Class CursorEventArgs
    Inherits EventArgs
    Private ReadOnly _area As ChartArea
    ''' <summary>
    ''' The area is kept privately in this stub, unlike the library's CursorEventArgs, which exposes
    ''' it as ChartArea; this stub also has no NewSelectionStart or NewSelectionEnd.
    ''' </summary>
    Public Sub New(chartArea As ChartArea, axis As Axis, newPosition As Double)
        _area = chartArea : Me.Axis = axis : Me.NewPosition = newPosition
    End Sub
    Public ReadOnly Property Axis As Axis
    Public ReadOnly Property NewPosition As Double
End Class
