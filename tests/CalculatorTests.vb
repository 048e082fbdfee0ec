''' <summary>
''' The Discontinuity Intersection Calculator on four planes, 120/50, 240/50, 000/70 and 170/40,
''' whose six lines of intersection were worked out by hand (cross product of the poles, lower end),
''' and Form2's indices on them for a 60-degree slope facing 180 with a friction angle of 30.
''' </summary>
Public Class CalculatorTests
    Inherits UiTest

    Private ReadOnly Planes As Double(,) = {{120, 50, 1}, {240, 50, 1}, {0, 70, 1}, {170, 40, 1}}
    Private ReadOnly Trends As Double() = {180, 72.8446, 165.4248, 287.1554, 191.0719, 87.6653}
    Private ReadOnly Plunges As Double() = {30.7897, 39.0216, 39.91, 39.0216, 38.0606, 6.3862}
    ' Scan line 180/0: the poles weigh 2.6108, 2.6108, 1.0642 and 1.5797; a pair weighs their product.
    Private ReadOnly Weights As Double() = {6.8164, 2.7784, 4.1244, 2.7784, 4.1244, 1.6811}

    Private Shared Function Lines(ByVal name As String) As Double()
        Return File.ReadAllLines("C:\dipanalystdat\" & name).Select(Function(l) CDbl(l)).ToArray()
    End Function

    Private Function Calculate(ByVal weighting As Boolean) As DipAnalyst.Form1
        Dim page = DataEntry(Planes)
        page.CheckBox1.Checked = weighting
        page.TextBox5.Text = "180"
        page.TextBox6.Text = "0"
        CollectionAssert.IsEmpty(Messages(Sub() page.Button9.PerformClick()))
        Return page
    End Function

    <Test> Public Sub WritesTrendPlungeAndNoWeightPerPairWithWeightingOff()
        Dim page = Calculate(False)
        Assert.That(Lines("intdata.txt"), [Is].EqualTo(Trends).Within(0.0001))
        Assert.That(Lines("intdata1.txt"), [Is].EqualTo(Plunges).Within(0.0001))
        CollectionAssert.AreEqual({0, 0, 0, 0, 0, 0}, Lines("wi.txt"))
        Assert.AreEqual("6", page.TextBox7.Text)
        Assert.AreEqual("0", page.TextBox8.Text)
    End Sub

    <Test> Public Sub WritesTheProductOfThePlanesScanLineWeightsWithWeightingOn()
        Dim page = Calculate(True)
        Assert.That(Lines("intdata.txt"), [Is].EqualTo(Trends).Within(0.0001))
        Assert.That(Lines("wi.txt"), [Is].EqualTo(Weights).Within(0.0001))
        Assert.AreEqual("6", page.TextBox7.Text)
        Assert.AreEqual(22.3029, CDbl(page.TextBox8.Text), 0.0001)
    End Sub

    Private Shared Function FailureIndices(Optional ByVal angle As String = "60", Optional ByVal friction As String = "30") As String()
        Dim indices = Forms.Form2
        indices.Show()
        indices.TextBox1.Text = "180"
        indices.TextBox2.Text = angle
        indices.TextBox3.Text = friction
        CollectionAssert.IsEmpty(Messages(Sub() indices.Button6.PerformClick()))
        Return {indices.TextBox4.Text, indices.TextBox5.Text, indices.TextBox6.Text}
    End Function

    <Test> Public Sub Form2ShowsThePlaneWedgeAndTopplingIndicesFromTheCalculatorsFiles()
        Calculate(False)
        ' Plane: 170/40 alone; wedge: the lines of pairs 1-2, 1-4 and 2-4; toppling: 000/70 alone.
        CollectionAssert.AreEqual({"0.25", "0.5", "0.25"}, FailureIndices())
        Dim page = Calculate(True)
        CollectionAssert.AreEqual({"0.2", "0.68", "0.14"}, FailureIndices())
        ' The scan line and the weight sum are checked before they are read as numbers.
        page.TextBox5.Text = "north"
        CollectionAssert.AreEqual({"Enter numeric values for scan line trend and plunge!"}, Messages(Sub() Forms.Form2.Button6.PerformClick()))
        page.TextBox8.Text = ""
        CollectionAssert.AreEqual({"Refresh Discontinuity Intersection Calculator"}, Messages(Sub() Forms.Form2.Button6.PerformClick()))
        ' A face flatter than the friction angle topples nothing: 90 + 40 - 10 = 120 is not folded to 60.
        Calculate(False)
        Assert.AreEqual("0", FailureIndices("10", "40")(2))
        ' The six lines of four rows, read against a grid cut to one row, keep the progress bar in range.
        For r = 1 To 3
            page.DataGridView1.Rows.RemoveAt(1)
        Next
        Assert.AreEqual("0.5", FailureIndices()(1))
    End Sub

    <Test> Public Sub ParallelPlanesKeepTheirLineAndTheCountStaysOnePerPair()
        Dim page = DataEntry(New Double(,) {{120, 50, 1}, {240, 50, 1}, {240, 50, 1}})
        CollectionAssert.IsEmpty(Messages(Sub() page.Button9.PerformClick()))
        Assert.AreEqual("3", page.TextBox7.Text)
        Assert.AreEqual(3, Lines("intdata.txt").Length)
        Assert.AreEqual(3, Lines("intdata1.txt").Length)
        Assert.AreEqual(3, Lines("wi.txt").Length)
        Assert.AreEqual(3, FailureIndices().Length)
    End Sub

    <Test> Public Sub RefusesBadInputWithTheOtherFormsMessagesAndWritesNothing()
        Dim page = DataEntry(Planes)
        Calculate(False)
        File.Delete("C:\dipanalystdat\intdata.txt")
        page.CheckBox1.Checked = True
        page.TextBox5.Text = ""
        CollectionAssert.AreEqual({"Enter scan line trend and plunge!"}, Messages(Sub() page.Button9.PerformClick()))
        page.TextBox5.Text = "north"
        CollectionAssert.AreEqual({"Enter numeric values for scan line trend and plunge!"}, Messages(Sub() page.Button9.PerformClick()))
        page.TextBox5.Text = "400"
        CollectionAssert.AreEqual({"Invalid scan line trend and plunge!"}, Messages(Sub() page.Button9.PerformClick()))
        page.CheckBox1.Checked = False
        page.DataGridView1.Rows(1).Cells(1).Value = "steep"
        CollectionAssert.AreEqual({"Enter numeric values for Dip Direction and Dip!"}, Messages(Sub() page.Button9.PerformClick()))
        page.DataGridView1.Rows(1).Cells(1).Value = "95"
        CollectionAssert.AreEqual({"Invalid Dip Direction and/or Dip Entered!!240,95"}, Messages(Sub() page.Button9.PerformClick()))
        page.DataGridView1.Rows(1).Cells(1).Value = ""
        CollectionAssert.AreEqual({"Missing Dip Direction, Dip data!"}, Messages(Sub() page.Button9.PerformClick()))
        Assert.IsFalse(File.Exists("C:\dipanalystdat\intdata.txt"))
        Assert.AreEqual("6", page.TextBox7.Text)
    End Sub
End Class
