''' <summary>
''' The stereonet (Form5) on the planes 120/50 (filled square), 240/50, 000/70, 170/40 and the
''' horizontal 000/0, for a slope 180/60 with a friction angle of 30.
''' </summary>
Public Class StereonetTests
    Inherits UiTest

    Private Const Title = "Lower Hemisphere-Equal Angle Projection"

    Private Shared Function Plot(ByVal mode As RadioButton) As DipAnalyst.Form5
        Forms.Form5.Show()
        mode.Checked = True
        CollectionAssert.IsEmpty(Messages(Sub() Forms.Form5.Button6.PerformClick()))
        Return Forms.Form5
    End Function

    Private Shared Function Colour(ByVal net As DipAnalyst.Form5, ByVal x As Integer, ByVal y As Integer) As Integer
        Return CType(net.PictureBox1.Image, Bitmap).GetPixel(x, y).ToArgb()
    End Function

    ''' <summary>
    ''' Asserts that a label drawn at a box's Location, measured in the font it is drawn with, lies
    ''' wholly inside the 510x510 bitmap and has black pixels in it.
    ''' </summary>
    Private Shared Sub LabelOnNet(ByVal net As DipAnalyst.Form5, ByVal box As TextBox, ByVal text As String, ByVal font As Font)
        Dim image = CType(net.PictureBox1.Image, Bitmap)
        Dim size As SizeF
        Using g = Graphics.FromImage(image)
            size = g.MeasureString(text, font)
        End Using
        Dim label = Rectangle.Ceiling(New RectangleF(box.Location, size))
        Assert.IsTrue(New Rectangle(0, 0, 510, 510).Contains(label), text & " at " & label.ToString())
        CollectionAssert.IsNotEmpty(Pixels(image.Clone(label, image.PixelFormat), Color.Black), text)
    End Sub

    <Test> Public Sub PlotsEachModeOfTheNet()
        Dim page = DataEntry(New Double(,) {{120, 50, 3}, {240, 50, 1}, {0, 70, 1}, {170, 40, 1}, {0, 0, 1}})
        page.Button9.PerformClick()
        Dim net = Forms.Form5
        ' The pole of 120/50 plunges 40 toward 300: 224 tan 25 = 104 px from the centre, at 154,192.
        Plot(net.RadioButton1)
        Assert.AreEqual({"N=5", "Poles"}, {net.TextBox6.Text, net.TextBox13.Text})
        Assert.AreEqual(Color.Black.ToArgb(), Colour(net, 154, 192))
        ' Its dip vector plunges 50 toward 120: 224 tan 20 = 82 px from the centre, at 315,285.
        Plot(net.RadioButton2)
        Assert.AreEqual("Dip Vectors", net.TextBox13.Text)
        Assert.AreEqual(Color.Black.ToArgb(), Colour(net, 315, 285))
        ' 170/40 slides and 000/70 topples: one row in five each.
        Plot(net.RadioButton3)
        Assert.AreEqual({"Plane Failure Index=0.2", "Toppling Failure Index=0.2"}, {net.TextBox15.Text, net.TextBox12.Text})
        ' The indices and the title lie wholly on the net, in the font that the form has here.
        LabelOnNet(net, net.TextBox15, net.TextBox15.Text, net.TextBox6.Font)
        LabelOnNet(net, net.TextBox12, net.TextBox12.Text, net.TextBox6.Font)
        LabelOnNet(net, net.TextBox2, Title, net.TextBox2.Font)
        Plot(net.RadioButton4)
        Assert.AreEqual({"N=5", "Poles"}, {net.TextBox6.Text, net.TextBox13.Text})
        ' The four pairs with the horizontal plane meet it in a horizontal line, which is not drawn.
        Plot(net.RadioButton6)
        Assert.AreEqual({"N=6", "Intersection Plunges"}, {net.TextBox6.Text, net.TextBox14.Text})
        ' The calculator's ten lines, three of which (pairs 1-2, 1-4, 2-4) can slide.
        Plot(net.RadioButton7)
        Assert.AreEqual({"N=10", "Wedge Failure Index=0.3"}, {net.TextBox6.Text, net.TextBox12.Text})
        LabelOnNet(net, net.TextBox12, net.TextBox12.Text, net.TextBox6.Font)
        LabelOnNet(net, net.TextBox14, net.TextBox14.Text, net.TextBox6.Font)
        LabelOnNet(net, net.TextBox2, Title, net.TextBox2.Font)
        net.Button4.PerformClick()
        Assert.AreEqual(Color.White.ToArgb(), Colour(net, 315, 285))
        ' The ten lines of five rows, read against a grid cut to one row, keep the progress bar in range.
        For r = 1 To 4
            page.DataGridView1.Rows.RemoveAt(1)
        Next
        Plot(net.RadioButton7)
        Assert.AreEqual("N=10", net.TextBox6.Text)
        ' A face flatter than the friction angle topples nothing: 90 + 40 - 10 = 120 is not folded to 60.
        page.DataGridView1.Rows(0).Cells(0).Value = "0"
        page.DataGridView1.Rows(0).Cells(1).Value = "70"
        page.TextBox2.Text = "10"
        page.TextBox3.Text = "40"
        Plot(net.RadioButton3)
        Assert.AreEqual("Toppling Failure Index=0", net.TextBox12.Text)
    End Sub

    <Test> Public Sub PlotRefusesEmptyNonNumericAndInvalidRows()
        Dim page = DataEntry(New Double(,) {{120, 50, 1}, {240, 50, 1}})
        Dim net = Forms.Form5
        net.Show()
        page.DataGridView1.Rows(0).Cells(2).Value = ""
        CollectionAssert.AreEqual({"There is an empty row other than the last row!"}, Messages(Sub() net.Button6.PerformClick()))
        page.DataGridView1.Rows(0).Cells(2).Value = "square"
        CollectionAssert.AreEqual({"Enter numeric values for Dip Direction, Dip or Symbol Code!"}, Messages(Sub() net.Button6.PerformClick()))
        page.DataGridView1.Rows(0).Cells(2).Value = "7"
        CollectionAssert.AreEqual({"Invalid Dip Direction Dip and/or Symbol Code Entered!!120,50,7"}, Messages(Sub() net.Button6.PerformClick()))
    End Sub

    ''' <summary>
    ''' A press at 200,140 and a release at 290,190 enclose the poles of 170/40, 180/40 and 200/40
    ''' and none of the other two. Their mean dip vector is 183.3/40.7 with R = 2.9587, so k = 2 /
    ''' (3 - R) = 48.47. Weighted for a scan line 045/0 (weights 2.71, 2.20, 1.72) it is 181.0/40.6
    ''' with k = 52.7.
    ''' </summary>
    <Test> Public Sub SelectionGivesTheMeanOfTheEnclosedPolesAndAddsTheSetToForm6()
        Dim page = DataEntry(New Double(,) {{170, 40, 1}, {180, 40, 1}, {200, 40, 1}, {120, 50, 1}, {0, 70, 1}})
        page.TextBox5.Text = "45"
        page.TextBox6.Text = "0"
        Dim net = Forms.Form5
        net.Show()
        Mouse(net.PictureBox1, "MouseDown", 200, 140)
        Mouse(net.PictureBox1, "MouseClick", 290, 190)
        Assert.AreEqual({"Mean Dip Direction=183", "Mean Dip=41", "Total Selected=3"}, {net.TextBox7.Text, net.TextBox8.Text, net.TextBox12.Text})
        StringAssert.StartsWith("k =48.47", net.TextBox9.Text)
        Dim table = Forms.Form6.DataGridView1
        CollectionAssert.IsEmpty(Messages(Sub() net.Button5.PerformClick()))
        net.CheckBox1.Checked = True
        CollectionAssert.IsEmpty(Messages(Sub() net.Button5.PerformClick()))
        ' Dragged the other way, up and to the left, the same box selects the same poles.
        Mouse(net.PictureBox1, "MouseDown", 290, 190)
        Mouse(net.PictureBox1, "MouseClick", 200, 140)
        Assert.AreEqual({"Mean Dip Direction=183", "Mean Dip=41", "Total Selected=3"}, {net.TextBox7.Text, net.TextBox8.Text, net.TextBox12.Text})
        CollectionAssert.IsEmpty(Messages(Sub() net.Button5.PerformClick()))
        Dim rows = table.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join(" ", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value))).ToArray()
        CollectionAssert.AreEqual({"1 183 41 60 48.5", "2 181 41 60 52.7", "3 181 41 60 52.7"}, rows)
        Assert.AreEqual({"180", "60", "30"}, {Forms.Form6.TextBox1.Text, Forms.Form6.TextBox2.Text, Forms.Form6.TextBox3.Text})
    End Sub

    <Test> Public Sub SaveImageWritesTheNetsBitmap()
        DataEntry(New Double(,) {{120, 50, 3}})
        Dim net = Plot(Forms.Form5.RadioButton1)
        Dim saved = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".bmp")
        CollectionAssert.IsEmpty(Messages(Sub() net.Button1.PerformClick(), saved))
        Using image As New Bitmap(saved)
            Assert.AreEqual(New Size(510, 510), image.Size)
            Assert.AreEqual(Color.Black.ToArgb(), image.GetPixel(154, 192).ToArgb())
            Assert.AreEqual(Color.White.ToArgb(), image.GetPixel(315, 285).ToArgb())
        End Using
        File.Delete(saved)
    End Sub
End Class
