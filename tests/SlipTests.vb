''' <summary>The five slips, each through the window that shows it.</summary>
Public Class SlipTests
    Inherits UiTest

    <Test> Public Sub WaterAlongDiscontinuityAndCrackMultipliesTheCohesionTermByP()
        ' 2c / (gamma H) x P = 400 / 8000 x 1.8; with the crack half full FS = 0.94, and with it
        ' empty the case equals the dry slope with a crack, 0.97. Calculate and the distribution agree.
        Dim window = PlaneTests.Slope("200", "50")
        ' RadioButton4 is the case of water along the discontinuity and crack, the one the Plane
        ' tests leave out, and CheckBox1 is ticked as in their crack cases.
        window.RadioButton4.Checked = True
        window.CheckBox1.Checked = True
        CollectionAssert.IsEmpty(Messages(Sub() window.Button1.PerformClick()))
        Assert.AreEqual("0.94", window.TextBox13.Text)
        ' A single row 180/30, the discontinuity typed on Plane, makes the distribution one factor
        ' of safety long, so fs.txt can be compared with TextBox13.
        DataEntry(New Double(,) {{180, 30, 1}})
        window.TextBox25.Text = "0"
        window.TextBox24.Text = "1"
        CollectionAssert.IsEmpty(Messages(Sub() window.Button2.PerformClick()))
        CollectionAssert.AreEqual({"0.94"}, File.ReadAllLines("c:\dipanalystdat\fs.txt"))
        ' With the crack empty, the water case and RadioButton3 must give the same 0.97.
        window.TextBox12.Text = "0"
        window.Button1.PerformClick()
        Assert.AreEqual("0.97", window.TextBox13.Text)
        window.RadioButton3.Checked = True
        window.Button1.PerformClick()
        Assert.AreEqual("0.97", window.TextBox13.Text)
    End Sub

    <Test> Public Sub Form2StopsAfterAnInvalidSlopeValue()
        DataEntry(New Double(,) {{170, 40, 1}, {240, 50, 1}}).Button9.PerformClick()
        Dim indices = Forms.Form2
        indices.Show()
        indices.TextBox1.Text = "400"
        indices.TextBox2.Text = "60"
        indices.TextBox3.Text = "30"
        CollectionAssert.AreEqual({"Invalid slope azimuth, slope angle, and friction angle!"}, Messages(Sub() indices.Button6.PerformClick()))
        ' Joining the three result boxes asserts with one comparison that none of them was
        ' written.
        Assert.AreEqual("", indices.TextBox4.Text & indices.TextBox5.Text & indices.TextBox6.Text)
    End Sub

    <Test> Public Sub PlotSetsChecksTheBoxesItDrawsFrom()
        ' Form1's slope boxes are left empty, so Button2 succeeds only by reading Form6's own
        ' slope and friction boxes.
        DataEntry(New Double(,) {{170, 40, 1}}, "", "", "")
        Dim sets = Forms.Form6
        sets.Show()
        sets.TextBox1.Text = "180"
        sets.TextBox2.Text = "60"
        sets.TextBox3.Text = "30"
        sets.DataGridView1.Rows.Add("1", "170", "40", "100", "10")
        CollectionAssert.IsEmpty(Messages(Sub() sets.Button2.PerformClick()))
        ' The friction circle is drawn in green.
        Assert.That(Pixels(Forms.Form5.PictureBox1.Image, Color.Green).Count, [Is].GreaterThan(100))
        sets.TextBox3.Text = "steep"
        CollectionAssert.AreEqual({"Enter numeric values for slope azimuth, slope angle, and friction angle!"}, Messages(Sub() sets.Button2.PerformClick()))
    End Sub

    <Test> Public Sub CursorInTheNorthWestQuarterReadsItsAzimuth()
        Dim net = Forms.Form5
        net.Show()
        ' 144,144 lies equally far left of and above the net's centre, on the 315 bearing.
        Mouse(net.PictureBox1, "MouseMove", 144, 144)
        Assert.AreEqual("Dip Direction:315", net.Button7.Text)
    End Sub

    <Test> Public Sub TopplingModeDrawsAVerticalFaceAsALine()
        ' Slope 180/90: the face is vertical and strikes east-west.
        DataEntry(New Double(,) {{0, 70, 1}}, "180", "90", "30")
        Dim net = Forms.Form5
        net.Show()
        net.RadioButton4.Checked = True
        CollectionAssert.IsEmpty(Messages(Sub() net.Button6.PerformClick()))
        ' The trace of a vertical face striking east-west runs across the net.
        Dim red = Pixels(net.PictureBox1.Image, Color.Red)
        ' A spread over 400 of the bitmap's 510 columns means a straight trace across the net, not
        ' a point or a short arc.
        Assert.That(red.Max(Function(p) p.X) - red.Min(Function(p) p.X), [Is].GreaterThan(400))
    End Sub
End Class
