''' <summary>
''' Form6's evaluation of discontinuity sets for a slope 180/60 with a friction angle of 30, and
''' the reports that Form2 and Form6 put into Form8.
''' </summary>
Public Class SetsTests
    Inherits UiTest

    ''' <summary>
    ''' The four rows (dip direction, dip, symbol code) that SetTable puts on Form1's grid before
    ''' each Form6 is filled; ReportsCarryForm2sSummaryAndForm6sResult also uses them for Form2's
    ''' indices.
    ''' </summary>
    Private Shared ReadOnly Planes As Double(,) = {{170, 40, 1}, {0, 70, 1}, {120, 50, 1}, {240, 50, 1}}

    ''' <summary>Form6 with the slope's values and one row per set: number, dip direction, dip, %, k.</summary>
    Private Shared Function SetTable(ByVal ParamArray sets As String()()) As DipAnalyst.Form6
        ' Form1 is filled first, with its own slope boxes at 180/60/30, and Form6 is then given
        ' the same values in its own boxes.
        DataEntry(Planes)
        Dim table = Forms.Form6
        table.Show()
        table.TextBox1.Text = "180"
        table.TextBox2.Text = "60"
        table.TextBox3.Text = "30"
        For Each row In sets
            ' Each string array becomes one row, its strings going to the cells in column order.
            table.DataGridView1.Rows.Add(row)
        Next
        Return table
    End Function

    Private Shared Function Evaluated(ByVal table As DipAnalyst.Form6) As String()
        ' wedgfailure runs the evaluation, and any message box it shows fails the test.
        CollectionAssert.IsEmpty(Messages(Sub() table.wedgfailure.PerformClick()))
        ' Splitting on CRLF and on LF and dropping empty entries makes the list independent of
        ' blank lines and line endings.
        Return table.TextBox11.Text.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    <Test> Public Sub EvaluateListsThePlaneTopplingAndWedgeFailureSets()
        ' 1 (170/40) dips out of the face between 30 and 59.6; 2 (000/70) dips into it at least
        ' 90 + 30 - 60; the lines of 1-3 (165/39.9), 1-4 (191/38.1) and 3-4 (180/30.8) plunge out of the face.
        Dim table = SetTable({"1", "170", "40", "25", "10"}, {"2", "0", "70", "25", "20"}, {"3", "120", "50", "25", "30"}, {"4", "240", "50", "25", "40"})
        CollectionAssert.AreEqual({"No. of Data =4", "Selected Joint Sets",
            "Joint Set No. = 1,Mean Dip Direction = 170,Mean Dip = 40,% = 25,Fisher's K = 10",
            "Joint Set No. = 2,Mean Dip Direction = 0,Mean Dip = 70,% = 25,Fisher's K = 20",
            "Joint Set No. = 3,Mean Dip Direction = 120,Mean Dip = 50,% = 25,Fisher's K = 30",
            "Joint Set No. = 4,Mean Dip Direction = 240,Mean Dip = 50,% = 25,Fisher's K = 40",
            "Plane Failure Sets", "1", "Toppling Failure Sets", "2", "Wedge Failure Sets", "1/3", "1/4", "3/4"}, Evaluated(table))
        ' A face flatter than the friction angle topples nothing: 90 + 40 - 10 = 120 is not folded to 60.
        table.TextBox2.Text = "10"
        table.TextBox3.Text = "40"
        ' Skip(8) passes the count line, the heading, four set lines and the plane section's
        ' heading and one line, so the toppling heading comes next.
        CollectionAssert.AreEqual({"Toppling Failure Sets", "None"}, Evaluated(table).Skip(8).Take(2))
    End Sub

    <Test> Public Sub EvaluateWritesNoneUnderEmptyHeadingsAndRefusesBadRows()
        Dim table = SetTable({"1", "120", "50", "100", "10"})
        Dim report = Evaluated(table)
        CollectionAssert.AreEqual({"Plane Failure Sets", "None", "Toppling Failure Sets", "None", "Wedge Failure Sets", "None"}, report.Skip(3))
        ' Each fault is undone before the next is set, so every click meets exactly one bad value
        ' and shows one message.
        table.DataGridView1.Rows(0).Cells(4).Value = "high"
        CollectionAssert.AreEqual({"Missing data or non numeric data entered!"}, Messages(Sub() table.wedgfailure.PerformClick()))
        table.DataGridView1.Rows(0).Cells(4).Value = "10"
        table.DataGridView1.Rows(0).Cells(2).Value = "95"
        CollectionAssert.AreEqual({"Invalid Dip Direction and/or Dip Entered!!120,95"}, Messages(Sub() table.wedgfailure.PerformClick()))
        ' With the row valid again, a friction angle of 95 is the only fault left.
        table.TextBox3.Text = "95"
        CollectionAssert.AreEqual({"Invalid slope azimuth, slope angle, and friction angle!"}, Messages(Sub() table.wedgfailure.PerformClick()))
    End Sub

    <Test> Public Sub ReportsCarryForm2sSummaryAndForm6sResult()
        DataEntry(Planes).Button9.PerformClick()
        Dim indices = Forms.Form2
        indices.Show()
        indices.TextBox1.Text = "180"
        indices.TextBox2.Text = "60"
        indices.TextBox3.Text = "30"
        indices.Button6.PerformClick()
        indices.Button3.PerformClick()
        ' Worked from the four planes: one of four slides and one topples, 0.25 each, and three of
        ' the six pairs (1-3, 1-4, 3-4) give lines that plunge out of the face, 3 / 6 = 0.5.
        Dim summary = String.Join(vbCrLf, "No. of Data=4", "Slope Azimuth=180", "Slope Angle=60", "Friction Angle=30",
                                  "Plane Failure Index=0.25", "Wedge Failure Index=0.5", "Toppling Failure Index=0.25")
        Assert.AreEqual(summary, Forms.Form8.TextBox1.Text)
        Dim table = SetTable({"1", "170", "40", "100", "10"})
        Dim result = Evaluated(table)
        table.Button1.PerformClick()
        ' Form6's Button1 keeps Form8's text and adds a line break and its whole report after it.
        Assert.AreEqual(summary & vbCrLf & table.TextBox11.Text, Forms.Form8.TextBox1.Text)
        CollectionAssert.Contains(result, "Plane Failure Sets")
    End Sub
End Class
