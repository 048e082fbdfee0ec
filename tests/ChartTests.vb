Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' The three index plots on the planes of CalculatorTests (120/50, 240/50, 000/70, 170/40) run
''' through the Discontinuity Intersection Calculator, and the export of a chart.
''' </summary>
Public Class ChartTests
    Inherits UiTest

    Private Shared Function Calculated() As DipAnalyst.Form1
        Dim page = DataEntry(New Double(,) {{120, 50, 1}, {240, 50, 1}, {0, 70, 1}, {170, 40, 1}})
        page.Button9.PerformClick()
        Return page
    End Function

    ''' <summary>The points of a series as "x=y", y to four places.</summary>
    Friend Shared Function Plotted(ByVal chart As Chart, ByVal name As String) As String
        Return String.Join(" ", chart.Series(name).Points.Select(Function(p) p.XValue & "=" & Math.Round(p.YValues(0), 4)))
    End Function

    ''' <summary>With weighting on, a word for the scan line trend is refused before it is read as a number.</summary>
    Private Shared Sub ScanLineWordRefused(ByVal page As DipAnalyst.Form1, ByVal plot As Button)
        page.TextBox8.Text = "1"
        page.CheckBox1.Checked = True
        page.TextBox5.Text = "north"
        page.TextBox6.Text = "0"
        CollectionAssert.AreEqual({"Enter numeric values for scan line trend and plunge!"}, Messages(Sub() plot.PerformClick()))
    End Sub

    <Test> Public Sub Form3PlotsTheIndicesAgainstSlopeAngle()
        Dim page = Calculated()
        page.Button3.PerformClick()
        Dim window = Forms.Form3
        window.TextBox2.Text = "180"
        window.TextBox3.Text = "30"
        window.TextBox1.Text = "30"
        window.TextBox4.Text = "60"
        CollectionAssert.IsEmpty(Messages(Sub() window.Button1.PerformClick()))
        ' 170/40 slides once the face is steeper than about 40.4; 000/70 topples once 90 + 30 - angle <= 70.
        Assert.AreEqual("30=0 40=0.3333 50=0.5 60=0.5", Plotted(window.Chart1, "Wedge Failure Index"))
        Assert.AreEqual("30=0 40=0 50=0.25 60=0.25", Plotted(window.Chart1, "Plane Failure Index"))
        Assert.AreEqual("30=0 40=0 50=0.25 60=0.25", Plotted(window.Chart1, "Toppling Failure Index"))
        ' A face flatter than the friction angle topples nothing: 90 + 40 - 10 = 120 is not folded to 60.
        window.TextBox3.Text = "40"
        window.TextBox1.Text = "10"
        window.TextBox4.Text = "10"
        CollectionAssert.IsEmpty(Messages(Sub() window.Button1.PerformClick()))
        Assert.AreEqual("10=0", Plotted(window.Chart1, "Toppling Failure Index"))
        ' The Data Entry Page's boxes are checked before they are read as numbers.
        page.TextBox8.Text = ""
        CollectionAssert.AreEqual({"Refresh Discontinuity Intersection Calculator"}, Messages(Sub() window.Button1.PerformClick()))
        ScanLineWordRefused(page, window.Button1)
    End Sub

    <Test> Public Sub Form4PlotsTheIndicesAgainstSlopeAzimuth()
        Dim page = Calculated()
        page.Button4.PerformClick()
        Dim window = Forms.Form4
        window.TextBox1.Text = "60"
        window.TextBox3.Text = "30"
        window.TextBox2.Text = "120"
        window.TextBox4.Text = "240"
        CollectionAssert.IsEmpty(Messages(Sub() window.Button1.PerformClick()))
        Assert.AreEqual("120=0.5 150=0.5 180=0.5 210=0.5 240=0.5", Plotted(window.Chart1, "Wedge Failure Index"))
        ' 120/50 slides at 120, 170/40 at 150 and 180, 240/50 at 240; nothing within 20 degrees of 210.
        Assert.AreEqual("120=0.25 150=0.25 180=0.25 210=0 240=0.25", Plotted(window.Chart1, "Plane Failure Index"))
        Assert.AreEqual("120=0 150=0.25 180=0.25 210=0.25 240=0", Plotted(window.Chart1, "Toppling Failure Index"))
        ' A face flatter than the friction angle topples nothing: 90 + 40 - 10 = 120 is not folded to 60.
        window.TextBox1.Text = "10"
        window.TextBox3.Text = "40"
        window.TextBox2.Text = "180"
        window.TextBox4.Text = "180"
        CollectionAssert.IsEmpty(Messages(Sub() window.Button1.PerformClick()))
        Assert.AreEqual("180=0", Plotted(window.Chart1, "Toppling Failure Index"))
        ' A range of 0 to 0 plots its one azimuth.
        window.TextBox2.Text = "0"
        window.TextBox4.Text = "0"
        CollectionAssert.IsEmpty(Messages(Sub() window.Button1.PerformClick()))
        Assert.AreEqual("0=0", Plotted(window.Chart1, "Wedge Failure Index"))
        ScanLineWordRefused(page, window.Button1)
    End Sub

    <Test> Public Sub Form9PlotsTheIndicesAgainstFrictionAngle()
        Dim page = Calculated()
        page.Button5.PerformClick()
        Dim window = Forms.Form9
        window.TextBox1.Text = "180"
        window.TextBox2.Text = "60"
        window.TextBox3.Text = "20"
        window.TextBox4.Text = "50"
        CollectionAssert.IsEmpty(Messages(Sub() window.Button3.PerformClick()))
        ' The three wedge lines plunge 30.8 to 39.9: none is as steep as a friction angle of 40.
        Assert.AreEqual("20=0.5 30=0.5 40=0 50=0", Plotted(window.Chart1, "Wedge Failure Index"))
        Assert.AreEqual("20=0.25 30=0.25 40=0.25 50=0", Plotted(window.Chart1, "Plane Failure Index"))
        Assert.AreEqual("20=0.25 30=0.25 40=0.25 50=0", Plotted(window.Chart1, "Toppling Failure Index"))
        ' A friction angle above the face's topples nothing: 90 + 90 - 60 = 120 is not folded to 60.
        window.TextBox3.Text = "90"
        window.TextBox4.Text = "90"
        CollectionAssert.IsEmpty(Messages(Sub() window.Button3.PerformClick()))
        Assert.AreEqual("90=0", Plotted(window.Chart1, "Toppling Failure Index"))
        ' A range of 0 to 0 plots its one friction angle.
        window.TextBox3.Text = "0"
        window.TextBox4.Text = "0"
        CollectionAssert.IsEmpty(Messages(Sub() window.Button3.PerformClick()))
        Assert.AreEqual("0=0.5", Plotted(window.Chart1, "Wedge Failure Index"))
        ScanLineWordRefused(page, window.Button3)
    End Sub

    <Test> Public Sub ExportChartWritesTheDrawnChartAsABitmap()
        Calculated().Button3.PerformClick()
        Dim window = Forms.Form3
        window.TextBox2.Text = "180"
        window.TextBox3.Text = "30"
        window.TextBox1.Text = "60"
        window.TextBox4.Text = "60"
        Messages(Sub() window.Button1.PerformClick())
        Dim saved = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".bmp")
        CollectionAssert.IsEmpty(Messages(Sub() window.Button4.PerformClick(), saved))
        Using image As New Bitmap(saved)
            Assert.AreEqual(window.Chart1.Size, image.Size)
            Assert.AreEqual(Imaging.ImageFormat.Bmp.Guid, image.RawFormat.Guid)
            ' The wedge index at 60 is the first series' point, drawn in the Bright palette's green.
            Dim greens = Enumerable.Range(0, image.Width).Count(Function(x) Enumerable.Range(0, image.Height).Any(Function(y) image.GetPixel(x, y).ToArgb() = Color.Green.ToArgb()))
            Assert.That(greens, [Is].GreaterThan(5))
        End Using
        File.Delete(saved)
    End Sub
End Class
