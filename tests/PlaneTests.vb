''' <summary>
''' Plane failure on a slope face 180/60, 50 high, with a discontinuity 180/30, friction 25,
''' densities 160 and 62.4 and a crack 5 deep.
''' </summary>
Public Class PlaneTests
    Inherits UiTest

    ''' <summary>Plane with the slope's values and cohesion typed in, the step boxes at 1.</summary>
    Friend Shared Function Slope(ByVal cohesion As String, Optional ByVal waterPercent As String = "0") As DipAnalyst.Plane
        Dim window = Forms.Plane
        window.Show()
        For Each box In {window.TextBox3, window.TextBox16, window.TextBox17, window.TextBox18, window.TextBox22, window.TextBox23}
            box.Text = "1"
        Next
        window.TextBox15.Text = "180"
        window.TextBox2.Text = "60"
        window.TextBox1.Text = "50"
        window.TextBox21.Text = "180"
        window.TextBox4.Text = "30"
        window.TextBox5.Text = cohesion
        window.TextBox6.Text = "25"
        window.TextBox7.Text = "160"
        window.TextBox8.Text = "62.4"
        window.TextBox11.Text = "0"
        window.TextBox12.Text = waterPercent
        window.TextBox14.Text = "5"
        Return window
    End Function

    <Test> Public Sub PlanePlotsTheFactorOfSafetyDistributionOfTheGridRows()
        ' Dry slope, no crack, face 180/60, height 50, cohesion 1000, friction 25, density 160:
        ' FS = (c Z csc b + W cos b tan 25) / (W sin b) for the rows that can slide; 100/40 is
        ' off the face's direction and 180/20 flatter than the friction angle.
        Dim page = DataEntry(New Double(,) {{180, 30, 1}, {185, 45, 1}, {170, 35, 1}, {100, 40, 1}, {175, 50, 1}, {180, 20, 1}, {180, 55, 1}})
        page.Button7.PerformClick()
        Dim window = Slope("1000")
        window.RadioButton7.Checked = True
        window.TextBox25.Text = "1"
        window.TextBox24.Text = "3"
        CollectionAssert.IsEmpty(Messages(Sub() window.Button2.PerformClick()))
        CollectionAssert.AreEqual({"1.67", "1.65", "1.56", "2.02", "3.36"}, File.ReadAllLines("c:\dipanalystdat\fs.txt"))
        Assert.AreEqual("1.5=60 2.5=20 3.5=20", ChartTests.Plotted(window.Chart1, "Factor of Safety Distribution"))
        ' A non-numeric box or grid cell is refused, and fs.txt is left closed.
        window.TextBox1.Text = "high"
        CollectionAssert.AreEqual({"Non Numeric Value Entered"}, Messages(Sub() window.Button2.PerformClick()))
        window.TextBox1.Text = "50"
        page.DataGridView1.Rows(3).Cells(1).Value = "steep"
        CollectionAssert.AreEqual({"Enter numeric values for Dip Direction and Dip!"}, Messages(Sub() window.Button2.PerformClick()))
        File.AppendAllText("c:\dipanalystdat\fs.txt", "")
    End Sub

    ''' <summary>
    ''' Factors of safety worked out by hand with cohesion 200, water 50 % of the crack and 20 high
    ''' in the discontinuity: U = 0.9 csc 30 = 1.8, V = (0.99 cot 30 - cot 60) sin 30 = 0.569 for a
    ''' crack in the upper surface, W = 0.5 x 160 x 50^2 x (cot 30 - cot 60). Water along the
    ''' discontinuity and crack is the case in SlipTests.
    ''' </summary>
    <Test> Public Sub CalculateGivesTheFactorOfSafetyOfEachWaterAndCrackCase()
        Dim window = Slope("200", "50")
        window.TextBox11.Text = "20"
        window.CheckBox1.Checked = True
        Dim cases = {window.RadioButton3, window.RadioButton5, window.RadioButton7, window.RadioButton8}
        Dim expected = {"0.97", "0.96", "0.98", "0.93"}
        For i = 0 To cases.Length - 1
            cases(i).Checked = True
            CollectionAssert.IsEmpty(Messages(Sub() window.Button1.PerformClick()))
            Assert.AreEqual(expected(i), window.TextBox13.Text, cases(i).Text)
        Next
        window.TextBox1.Text = "high"
        CollectionAssert.AreEqual({"Non Numeric Value Entered"}, Messages(Sub() window.Button1.PerformClick()))
        window.TextBox1.Text = "50"
        window.TextBox11.Text = "deep"
        CollectionAssert.AreEqual({"Non Numeric Value Entered"}, Messages(Sub() window.Button1.PerformClick()))
        window.TextBox11.Text = "20"
        ' A crack case needs exactly one crack position.
        window.RadioButton3.Checked = True
        window.CheckBox2.Checked = True
        CollectionAssert.AreEqual({"Please Select One Tension Crack Position"}, Messages(Sub() window.Button1.PerformClick()))
        ' 180/30 against a face dipping 60 toward 090 is 90 degrees off the face.
        window.TextBox15.Text = "90"
        CollectionAssert.AreEqual({"Plane Failure Not Kinematically Possible"}, Messages(Sub() window.Button1.PerformClick()))
    End Sub

    <Test> Public Sub StepButtonsChangeTheirValuesAndUnitButtonsTheCaptions()
        Dim window = Slope("200")
        window.TextBox16.Text = "50"
        window.TextBox17.Text = "5"
        window.TextBox3.Text = "10"
        window.TextBox18.Text = "20"
        window.TextBox22.Text = "30"
        window.TextBox23.Text = "2"
        Dim steps = {window.Button6, window.Button5, window.Button5, window.Button8, window.Button7, window.Button7,
                     window.Button13, window.Button14, window.Button14, window.Button3, window.Button17, window.Button17,
                     window.Button18, window.Button19, window.Button19, window.Button20, window.Button21, window.Button21}
        For Each button In steps
            button.PerformClick()
        Next
        ' Each value stepped down once and up twice by its own step box.
        Assert.AreEqual({"250", "30", "70", "200", "210", "32"},
                        {window.TextBox5.Text, window.TextBox6.Text, window.TextBox2.Text, window.TextBox15.Text, window.TextBox21.Text, window.TextBox4.Text})
        window.TextBox16.Text = ""
        CollectionAssert.AreEqual({"Missing Data"}, Messages(Sub() window.Button5.PerformClick()))
        window.Button15.PerformClick()
        Assert.AreEqual({"m", "kN/sq.m", "kN/cu.m", "kN/cu.m", "m", "m"},
                        {window.Label15.Text, window.Label27.Text, window.Label28.Text, window.Label29.Text, window.Label22.Text, window.Label24.Text})
        window.Button16.PerformClick()
        Assert.AreEqual({"ft", "lbs/sq.ft", "lbs/cu.ft", "lbs/cu.ft", "ft", "ft"},
                        {window.Label15.Text, window.Label27.Text, window.Label28.Text, window.Label29.Text, window.Label22.Text, window.Label24.Text})
    End Sub

    <Test> Public Sub ExportDataCopiesTheFactorsOfSafety()
        File.WriteAllLines("c:\dipanalystdat\fs.txt", {"1.67", "3.36"})
        Dim window = Slope("1000")
        Dim saved = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".txt")
        CollectionAssert.IsEmpty(Messages(Sub() window.Button9.PerformClick(), saved))
        CollectionAssert.AreEqual({"1.67", "3.36"}, File.ReadAllLines(saved))
        File.Delete(saved)
    End Sub
End Class
