' Stand-in for the chart control of System.Windows.Forms.DataVisualization, which Mono ships only as
' an empty shell. It holds just the members DalveLin calls: chart areas with their axes and grid,
' series with their bound points, and a paint that draws the enabled series as lines over the
' axes' range. The program builds against the real assembly on Windows.

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum ChartDashStyle
        Solid
        Dash
        Dot
    End Enum

    Public Enum SeriesChartType
        FastLine
    End Enum

    Public Class Chart
        Inherits Control
        Implements Global.System.ComponentModel.ISupportInitialize

        Public ReadOnly Property ChartAreas As New ChartAreaCollection
        Public ReadOnly Property Series As SeriesCollection

        Public Sub New()
            Series = New SeriesCollection(Me)
            DoubleBuffered = True
            BackColor = Color.White
        End Sub

        Public Sub BeginInit() Implements Global.System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements Global.System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        ''' <summary>
        ''' Only ChartAreas(0) is drawn here, and every enabled series becomes a polyline whatever
        ''' its ChartType or ChartArea. The real Chart draws each series in its named area, by its
        ''' chart type.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If ChartAreas.Count = 0 Then Return
            Dim area As ChartArea = ChartAreas(0)
            Dim shown As List(Of Series) = Series.Where(Function(s) s.Enabled AndAlso s.Points.Count > 0).ToList()
            Dim points As List(Of DataPoint) = shown.SelectMany(Function(s) s.Points).ToList()

            Dim xMin As Double = area.AxisX.Minimum
            Dim xMax As Double = area.AxisX.Maximum
            If Double.IsNaN(xMin) Then xMin = If(points.Count > 0, points.Min(Function(p) p.XValue), 0)
            If Double.IsNaN(xMax) Then xMax = If(points.Count > 0, points.Max(Function(p) p.XValue), 1)
            If xMax <= xMin Then xMax = xMin + 1

            Dim yStep As Double = If(area.AxisY.Interval > 0, area.AxisY.Interval, 1)
            Dim yMin As Double = 0
            Dim yMax As Double = yStep
            If points.Count > 0 Then
                yMin = Math.Floor(Math.Min(0, points.Min(Function(p) p.YValues(0))) / yStep) * yStep
                yMax = Math.Max(yMin + yStep, Math.Ceiling(points.Max(Function(p) p.YValues(0)) / yStep) * yStep)
            End If

            Dim plot As New Rectangle(45, 10, Math.Max(1, Width - 60), Math.Max(1, Height - 35))
            Dim toX = Function(x As Double) CSng(plot.Left + (x - xMin) / (xMax - xMin) * plot.Width)
            Dim toY = Function(y As Double) CSng(plot.Bottom - (y - yMin) / (yMax - yMin) * plot.Height)
            Dim g As Graphics = e.Graphics

            Dim xStep As Double = If(area.AxisX.Interval > 0, area.AxisX.Interval, (xMax - xMin) / 5)
            Dim xLabel As Double = If(area.AxisX.LabelStyle.Interval > 0, area.AxisX.LabelStyle.Interval, xStep)
            Dim yLabel As Double = If(area.AxisY.LabelStyle.Interval > 0, area.AxisY.LabelStyle.Interval, yStep)
            Using gridLine As Pen = GridPen(area.AxisX.MajorGrid)
                For x As Double = xMin To xMax + xStep / 1000 Step xStep
                    g.DrawLine(gridLine, toX(x), plot.Top, toX(x), plot.Bottom)
                    If Math.Abs(Math.IEEERemainder(x - xMin, xLabel)) < xStep / 1000 Then
                        g.DrawString(x.ToString(), Font, Brushes.Black, toX(x) - 12, plot.Bottom + 4)
                    End If
                Next
            End Using
            Using gridLine As Pen = GridPen(area.AxisY.MajorGrid)
                For y As Double = yMin To yMax + yStep / 1000 Step yStep
                    g.DrawLine(gridLine, plot.Left, toY(y), plot.Right, toY(y))
                    If Math.Abs(Math.IEEERemainder(y - yMin, yLabel)) < yStep / 1000 Then
                        g.DrawString(y.ToString(), Font, Brushes.Black, 2, toY(y) - 7)
                    End If
                Next
            End Using
            Using axisPen As New Pen(Color.Black, area.AxisX.LineWidth)
                g.DrawLine(axisPen, plot.Left, plot.Bottom, plot.Right, plot.Bottom)
            End Using
            Using axisPen As New Pen(Color.Black, area.AxisY.LineWidth)
                g.DrawLine(axisPen, plot.Left, plot.Top, plot.Left, plot.Bottom)
            End Using

            g.SetClip(plot)
            For Each s As Series In shown
                Using linePen As New Pen(s.Color, s.BorderWidth)
                    linePen.DashStyle = DashStyleOf(s.BorderDashStyle)
                    Dim line As PointF() = s.Points.Select(Function(p) New PointF(toX(p.XValue), toY(p.YValues(0)))).ToArray()
                    If line.Length > 1 Then g.DrawLines(linePen, line)
                End Using
            Next
            g.ResetClip()
        End Sub

        Private Shared Function GridPen(ByVal grid As Grid) As Pen
            Return New Pen(grid.LineColor) With {.DashStyle = DashStyleOf(grid.LineDashStyle)}
        End Function

        Private Shared Function DashStyleOf(ByVal style As ChartDashStyle) As Drawing2D.DashStyle
            Select Case style
                Case ChartDashStyle.Dash
                    Return Drawing2D.DashStyle.Dash
                Case ChartDashStyle.Dot
                    Return Drawing2D.DashStyle.Dot
            End Select
            Return Drawing2D.DashStyle.Solid
        End Function
    End Class

    Public Class ChartAreaCollection
        Inherits ObjectModel.Collection(Of ChartArea)
    End Class

    Public Class ChartArea
        Public Property Name As String
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
        Public ReadOnly Property Area3DStyle As New ChartArea3DStyle
    End Class

    Public Class ChartArea3DStyle
        Public Property IsRightAngleAxes As Boolean
    End Class

    Public Class Axis
        Public Property Interval As Double
        Public Property LineWidth As Integer = 1
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        Public ReadOnly Property LabelStyle As New LabelStyle
        Public ReadOnly Property MajorGrid As New Grid
    End Class

    Public Class LabelStyle
        Public Property Interval As Double
    End Class

    Public Class Grid
        Public Property LineColor As Color = Color.Black
        Public Property LineDashStyle As ChartDashStyle = ChartDashStyle.Solid
    End Class

    Public Class SeriesCollection
        Inherits ObjectModel.Collection(Of Series)

        Private ReadOnly owner As Chart

        Friend Sub New(ByVal chart As Chart)
            owner = chart
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As Series
            Get
                ' A missing name throws InvalidOperationException from First here, where the real
                ' SeriesCollection throws ArgumentException.
                Return Me.First(Function(s) s.Name = name)
            End Get
        End Property

        Public Overloads Function Add(ByVal name As String) As Series
            Dim s As New Series With {.Name = name}
            Add(s)
            Return s
        End Function

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Series)
            item.Chart = owner
            MyBase.InsertItem(index, item)
            owner.Invalidate()
        End Sub
    End Class

    Public Class Series
        Friend Chart As Chart
        Private isEnabled As Boolean = True

        Public Property Name As String
        Public Property ChartArea As String
        Public Property ChartType As SeriesChartType
        Public Property BorderWidth As Integer = 1
        ''' <summary>
        ''' A series defaults to black here, while the real Series starts with an empty color and
        ''' takes one from the chart's palette.
        ''' </summary>
        Public Property Color As Color = Color.Black
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public ReadOnly Property Points As DataPointCollection

        Public Sub New()
            Points = New DataPointCollection(Me)
        End Sub

        Public Property Enabled As Boolean
            Get
                Return isEnabled
            End Get
            Set(ByVal value As Boolean)
                isEnabled = value
                Changed()
            End Set
        End Property

        ''' <summary>
        ''' Only setting Enabled and calling DataBindXY repaint here. Changing Color or BorderWidth,
        ''' or adding points one by one, does not, unlike the real chart, which repaints on such
        ''' changes.
        ''' </summary>
        Friend Sub Changed()
            If Chart IsNot Nothing Then Chart.Invalidate()
        End Sub
    End Class

    Public Class DataPointCollection
        Inherits ObjectModel.Collection(Of DataPoint)

        Private ReadOnly owner As Series

        Friend Sub New(ByVal series As Series)
            owner = series
        End Sub

        Public Sub DataBindXY(ByVal xValue As IEnumerable, ByVal yValue As IEnumerable)
            Clear()
            Dim ys As Object() = yValue.Cast(Of Object)().ToArray()
            Dim n As Integer = 0
            For Each x As Object In xValue
                Add(New DataPoint With {.XValue = Convert.ToDouble(x), .YValues = {Convert.ToDouble(ys(n))}})
                n += 1
            Next
            owner.Changed()
        End Sub
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double()
    End Class

End Namespace
