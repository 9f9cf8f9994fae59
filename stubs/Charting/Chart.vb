' Stand-in for the Charting library (System.Windows.Forms.DataVisualization.Charting), written for
' this program from its callers in src/ because Mono's own library cannot be used. It keeps what it
' is given and draws plainly: each area as a rectangle, each series in its area as a line or bars.
' Mouse moves raise GetToolTipText and clicks raise CursorPositionChanged.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports System.Linq
Imports System.Windows.Forms

Public Class Chart
    Inherits Control
    Implements ISupportInitialize

    Private _tip As ToolTip
    Private _shownText As String = ""

    Public Sub New()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
    End Sub

    Public ReadOnly Property ChartAreas As New ChartAreaCollection
    Public ReadOnly Property Legends As New LegendCollection
    Public ReadOnly Property Series As New SeriesCollection
    Public Property BackSecondaryColor As Color
    Public Property BorderlineColor As Color
    Public Property BorderlineDashStyle As ChartDashStyle
    Public Property BorderlineWidth As Integer

    Public Event GetToolTipText As EventHandler(Of ToolTipEventArgs)
    Public Event CursorPositionChanged As EventHandler(Of CursorEventArgs)

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
        Invalidate()
    End Sub

    ' The area's rectangle in pixels: Position in percent, or an equal horizontal band when Auto.
    Private Function AreaRect(area As ChartArea) As RectangleF
        Dim p As ElementPosition = area.Position
        If Not p.Auto Then Return New RectangleF(p.X * Width / 100, p.Y * Height / 100, p.Width * Width / 100, p.Height * Height / 100)
        Dim areas As List(Of ChartArea) = ChartAreas.List.Items
        Return New RectangleF(0, areas.IndexOf(area) * Height / areas.Count, Width, Height / areas.Count)
    End Function

    ' The series drawn in the area: those naming it, and those naming no area if it is the first.
    Private Function SeriesIn(area As ChartArea) As IEnumerable(Of Series)
        Return Series.List.Items.Where(Function(s) s.ChartArea = area.Name OrElse (s.ChartArea = "" AndAlso area Is ChartAreas.List.Items(0)))
    End Function

    ' Linear map of v from [a, b] onto [p, q]; the middle of [p, q] when a = b.
    Private Shared Function Map(v As Double, a As Double, b As Double, p As Double, q As Double) As Double
        Return If(a = b, (p + q) / 2, p + (v - a) / (b - a) * (q - p))
    End Function

    ' The values drawn for a series (X, or the index when all X are equal; Y0, or the close for
    ' Stock/Candlestick) and their ranges {xMin, xMax, yMin, yMax}; Nothing without points.
    Private Shared Function Values(s As Series, ByRef xs As Double(), ByRef ys As Double()) As Double()
        Dim pts As List(Of DataPoint) = s.Points.List
        If pts.Count = 0 Then Return Nothing
        Dim close As Boolean = s.ChartType = SeriesChartType.Stock OrElse s.ChartType = SeriesChartType.Candlestick
        ys = pts.Select(Function(p) If(close AndAlso p.YValues.Length > 3, p.YValues(3), p.YValues(0))).ToArray()
        xs = pts.Select(Function(p) p.XValue).ToArray()
        If xs.Min() = xs.Max() Then xs = Enumerable.Range(0, pts.Count).Select(Function(i) CDbl(i)).ToArray()
        Dim yMin As Double = If(s.ChartType = SeriesChartType.Column, Math.Min(0, ys.Min()), ys.Min())
        Return {xs.Min(), xs.Max(), yMin, ys.Max()}
    End Function

    ' The points of a series in pixels within the rectangle r (empty without points).
    Private Shared Function Pixels(s As Series, r As RectangleF) As PointF()
        Dim xs As Double() = Nothing, ys As Double() = Nothing
        Dim lim As Double() = Values(s, xs, ys)
        If lim Is Nothing Then Return New PointF() {}
        Return xs.Select(Function(x, i) New PointF(Map(x, lim(0), lim(1), r.Left, r.Right), Map(ys(i), lim(2), lim(3), r.Bottom, r.Top))).ToArray()
    End Function

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        For Each area As ChartArea In ChartAreas.List.Items
            Dim r As RectangleF = AreaRect(area)
            e.Graphics.DrawRectangle(Pens.Gray, r.X, r.Y, r.Width, r.Height)
            For Each s As Series In SeriesIn(area)
                Dim pts As PointF() = Pixels(s, r)
                Dim c As Color = If(s.Color.IsEmpty, Color.SteelBlue, s.Color)
                If s.ChartType = SeriesChartType.Column Then
                    Dim w As Single = Math.Max(1, r.Width / Math.Max(1, pts.Length) * 0.6F)
                    Using b As New SolidBrush(c)
                        For Each p As PointF In pts
                            e.Graphics.FillRectangle(b, p.X - w / 2, p.Y, w, r.Bottom - p.Y)
                        Next
                    End Using
                ElseIf pts.Length > 1 Then
                    Using pen As New Pen(c)
                        e.Graphics.DrawLines(pen, pts)
                    End Using
                End If
            Next
        Next
    End Sub

    ' An axis when within 3 pixels of an area's edge (bottom X, left Y, right Y2), else the point
    ' nearest the mouse among the series of the area under it (bars: nearest horizontally).
    Private Function HitAt(x As Integer, y As Integer) As HitTestResult
        Dim result As New HitTestResult
        For Each area As ChartArea In ChartAreas.List.Items
            Dim r As RectangleF = AreaRect(area)
            If x < r.Left - 3 OrElse x > r.Right + 3 OrElse y < r.Top - 3 OrElse y > r.Bottom + 3 Then Continue For
            Dim axis As Axis = If(Math.Abs(y - r.Bottom) <= 3, area.AxisX, If(Math.Abs(x - r.Left) <= 3, area.AxisY, If(Math.Abs(x - r.Right) <= 3, area.AxisY2, Nothing)))
            If axis IsNot Nothing Then
                result.ChartElementType = ChartElementType.Axis
                result.Axis = axis
                Return result
            End If
            Dim best As Double = Double.MaxValue
            For Each s As Series In SeriesIn(area)
                Dim pts As PointF() = Pixels(s, r)
                For i As Integer = 0 To pts.Length - 1
                    Dim dx As Double = pts(i).X - x, dy As Double = pts(i).Y - y
                    Dim d As Double = If(s.ChartType = SeriesChartType.Column, Math.Abs(dx), Math.Sqrt(dx * dx + dy * dy))
                    If d < best Then
                        best = d
                        result.ChartElementType = ChartElementType.DataPoint
                        result.Series = s
                        result.PointIndex = i
                    End If
                Next
            Next
            If result.Series IsNot Nothing Then Return result
        Next
        Return result
    End Function

    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        Dim hit As HitTestResult = HitAt(e.X, e.Y)
        Dim text As String = If(hit.ChartElementType = ChartElementType.DataPoint, hit.Series.Points(hit.PointIndex).ToolTip, "")
        Dim args As New ToolTipEventArgs(e.X, e.Y, text, hit)
        RaiseEvent GetToolTipText(Me, args)
        If args.Text = _shownText Then Return
        _shownText = args.Text
        If _tip Is Nothing Then _tip = New ToolTip With {.ShowAlways = True}
        _tip.SetToolTip(Me, args.Text)
    End Sub

    ' A click in an area with a user cursor reports the X value (an OLE Automation date for dates)
    ' and the Y value under the mouse, read from the first series of the area that has points
    ' (NaN when none), each rounded to its cursor's Interval when that is above 0.
    Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
        MyBase.OnMouseClick(e)
        For Each area As ChartArea In ChartAreas.List.Items
            Dim r As RectangleF = AreaRect(area)
            If Not r.Contains(e.X, e.Y) Then Continue For
            Dim xv As Double = Double.NaN, yv As Double = Double.NaN
            Dim xs As Double() = Nothing, ys As Double() = Nothing
            Dim lim As Double() = SeriesIn(area).Select(Function(s) Values(s, xs, ys)).FirstOrDefault(Function(l) l IsNot Nothing)
            If lim IsNot Nothing Then
                xv = Map(e.X, r.Left, r.Right, lim(0), lim(1))
                yv = Map(e.Y, r.Bottom, r.Top, lim(2), lim(3))
            End If
            If area.CursorX.IsUserEnabled Then RaiseEvent CursorPositionChanged(Me, New CursorEventArgs(area, area.AxisX, Snap(xv, area.CursorX.Interval)))
            If area.CursorY.IsUserEnabled Then RaiseEvent CursorPositionChanged(Me, New CursorEventArgs(area, area.AxisY, Snap(yv, area.CursorY.Interval)))
            Return
        Next
    End Sub

    Private Shared Function Snap(v As Double, interval As Double) As Double
        Return If(interval > 0, Math.Round(v / interval) * interval, v)
    End Function

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso _tip IsNot Nothing Then _tip.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class
