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
    End Sub

End Class
