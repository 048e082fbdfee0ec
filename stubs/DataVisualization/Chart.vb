' Stand-in for the Chart control of System.Windows.Forms.DataVisualization (not the framework's
' code), written for DipAnalyst's forms: it draws the first chart area's axes with tick labels,
' grid and titles, each series as points or columns in a colour of its own, and a legend of the
' series names, on screen and into SaveImage.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing.Imaging

Public Class Chart
    Inherits Control
    Implements ISupportInitialize

    Private Shared ReadOnly BrightColours As Color() = {Color.Green, Color.Blue, Color.Purple, Color.Lime, Color.Fuchsia, Color.Teal}
    Private Shared ReadOnly PlainColours As Color() = {Color.SteelBlue, Color.DarkOrange, Color.Firebrick, Color.DarkGreen}

    Public ReadOnly Property ChartAreas As New Collection(Of ChartArea)
    Public ReadOnly Property Legends As New Collection(Of Legend)
    Public ReadOnly Property Series As SeriesCollection
    Public Property Palette As ChartColorPalette

    Public Sub New()
        Series = New SeriesCollection(Me)
        BackColor = Color.White
        DoubleBuffered = True
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
        Invalidate()
    End Sub

    ''' <summary>Writes the chart as it is drawn on screen to the file, in the given format.</summary>
    Public Sub SaveImage(ByVal imageFileName As String, ByVal format As ImageFormat)
        Using image As New Bitmap(Width, Height)
            Using g = Graphics.FromImage(image)
                Draw(g)
            End Using
            image.Save(imageFileName, format)
        End Using
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Draw(e.Graphics)
    End Sub

    Private Sub Draw(ByVal g As Graphics)
        g.Clear(Color.White)
        Dim area = If(ChartAreas.Count > 0, ChartAreas(0), New ChartArea)
        Dim points = Series.SelectMany(Function(s) s.Points).ToList()
        Dim xs = points.Select(Function(p) p.XValue).Distinct().OrderBy(Function(x) x).ToList()
        ' A column is as wide as the smallest step between x values, and the x range leaves room
        ' for half a column on either side.
        Dim columnWidth = 1.0
        If xs.Count > 1 Then columnWidth = Enumerable.Range(1, xs.Count - 1).Min(Function(i) xs(i) - xs(i - 1))
        Dim hasColumns = Series.Any(Function(s) s.ChartType = SeriesChartType.Column AndAlso s.Points.Count > 0)
        Dim xMin, xMax, yMin, yMax As Double
        Bounds(area.AxisX, xs, If(hasColumns, columnWidth / 2, 0), xMin, xMax)
        Bounds(area.AxisY, points.Select(Function(p) p.YValues(0)).ToList(), 0, yMin, yMax)

        Dim legendWidth = 0
        If Series.Count > 0 Then legendWidth = CInt(Series.Max(Function(s) g.MeasureString(s.Name, Font).Width)) + 30
        Dim plot As New Rectangle(60, 15, Math.Max(1, Width - 75 - legendWidth), Math.Max(1, Height - 65))
        Dim toX = Function(x As Double) CSng(plot.Left + (x - xMin) / (xMax - xMin) * plot.Width)
        Dim toY = Function(y As Double) CSng(plot.Bottom - (y - yMin) / (yMax - yMin) * plot.Height)

        For Each x In Marks(xMin, xMax, area.AxisX.MajorGrid.Interval, area.AxisX.Interval)
            g.DrawLine(Pens.Gainsboro, toX(x), plot.Top, toX(x), plot.Bottom)
        Next
        For Each y In Marks(yMin, yMax, area.AxisY.MajorGrid.Interval, area.AxisY.Interval)
            g.DrawLine(Pens.Gainsboro, plot.Left, toY(y), plot.Right, toY(y))
        Next
        For Each x In Marks(xMin, xMax, area.AxisX.MajorTickMark.Interval, area.AxisX.Interval)
            g.DrawLine(Pens.Black, toX(x), plot.Bottom, toX(x), plot.Bottom + 4)
        Next
        For Each y In Marks(yMin, yMax, area.AxisY.MajorTickMark.Interval, area.AxisY.Interval)
            g.DrawLine(Pens.Black, plot.Left - 4, toY(y), plot.Left, toY(y))
        Next
        Dim centred As New StringFormat With {.Alignment = StringAlignment.Center}
        For Each x In Marks(xMin, xMax, area.AxisX.Interval, 0)
            g.DrawString(Math.Round(x, 6).ToString(), Font, Brushes.Black, toX(x), plot.Bottom + 6, centred)
        Next
        Dim right As New StringFormat With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center}
        For Each y In Marks(yMin, yMax, area.AxisY.Interval, 0)
            g.DrawString(Math.Round(y, 6).ToString(), Font, Brushes.Black, plot.Left - 6, toY(y), right)
        Next
        g.DrawRectangle(Pens.Black, plot)
        g.DrawString(area.AxisX.Title, Font, Brushes.Black, plot.Left + plot.Width / 2.0F, plot.Bottom + 24, centred)
        g.TranslateTransform(4, plot.Top + plot.Height / 2.0F)
        g.RotateTransform(-90)
        g.DrawString(area.AxisY.Title, Font, Brushes.Black, 0, 0, centred)
        g.ResetTransform()

        Dim colours = If(Palette = ChartColorPalette.Bright, BrightColours, PlainColours)
        Dim baseline = Math.Min(Math.Max(0, yMin), yMax)
        For i = 0 To Series.Count - 1
            Using brush As New SolidBrush(colours(i Mod colours.Length))
                g.SetClip(plot)
                For Each p In Series(i).Points
                    Dim x = toX(p.XValue), y = toY(p.YValues(0))
                    If Series(i).ChartType = SeriesChartType.Point Then
                        g.FillEllipse(brush, x - 3.5F, y - 3.5F, 7, 7)
                    Else
                        Dim left = toX(p.XValue - columnWidth * 0.4), base = toY(baseline)
                        g.FillRectangle(brush, left, Math.Min(y, base), toX(p.XValue + columnWidth * 0.4) - left, Math.Abs(base - y))
                    End If
                Next
                g.ResetClip()
                Dim legendY = plot.Top + 20 * i
                g.FillRectangle(brush, plot.Right + 10, legendY + 2, 10, 10)
                g.DrawString(Series(i).Name, Font, Brushes.Black, plot.Right + 24, legendY)
            End Using
        Next
    End Sub

    ''' <summary>An axis' bounds: the ones set, else the data's range widened by pad, else 0 to 1.</summary>
    Private Shared Sub Bounds(ByVal axis As Axis, ByVal values As List(Of Double), ByVal pad As Double, ByRef min As Double, ByRef max As Double)
        min = If(Double.IsNaN(axis.Minimum), If(values.Count > 0, values.Min() - pad, 0), axis.Minimum)
        max = If(Double.IsNaN(axis.Maximum), If(values.Count > 0, values.Max() + pad, 1), axis.Maximum)
        If max <= min Then max = min + 1
    End Sub

    ''' <summary>
    ''' The values from min to max, interval apart (or fallback apart when interval is 0); with
    ''' neither set, a step of 1, 2 or 5 times a power of ten that gives about eight marks.
    ''' </summary>
    Private Shared Function Marks(ByVal min As Double, ByVal max As Double, ByVal interval As Double, ByVal fallback As Double) As List(Of Double)
        Dim [step] = If(interval > 0, interval, fallback)
        Dim start = min
        If [step] <= 0 Then
            Dim raw = (max - min) / 8
            Dim power = Math.Pow(10, Math.Floor(Math.Log10(raw)))
            [step] = power * {1, 2, 5, 10}.First(Function(m) m * power >= raw)
            start = Math.Ceiling(min / [step] - 0.000001) * [step]
        End If
        Dim values As New List(Of Double)
        For k = 0 To CInt(Math.Floor((max - start) / [step] + 0.000001))
            values.Add(start + k * [step])
        Next
        Return values
    End Function
End Class
