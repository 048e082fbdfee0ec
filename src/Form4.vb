Imports System.IO

Public Class Form4

    ''' <summary>
    ''' Lets the user pick a path and saves the chart as it currently looks, so a plot must be drawn
    ''' first for the file to show any points.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        SaveFileDialog1.Filter = "bitmap file(*.bmp)|*.bmp"
        Dim result As DialogResult = SaveFileDialog1.ShowDialog()
        If (result = DialogResult.OK) Then
            SaveFileDialog1.Filter = "bitmap file(*.bmp)|*.bmp"
            Chart1.SaveImage(SaveFileDialog1.FileName, System.Drawing.Imaging.ImageFormat.Bmp)

        End If

    End Sub

    ''' <summary>
    ''' Checks the inputs, then plots the wedge, plane and toppling indices at every 30° of slope
    ''' azimuth across the requested range.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim TETASA As Double
        Dim dtsa, SLA, SLARAD, friction, teta2sa, gama, gamap, ratio, gamapsa, i, a, plunge, apparentangle, Line, eta, Gam2sa, CSLAMINUSDIPDIRECTION, difference, dd1 As Double
        Dim slavalue, slavalue1 As Integer

        Dim wedgeindex As Double

        Dim completednumber As Double
        Dim failureindexscanline As Double
        Dim failureindexfirstty11, failureindexfirstty12, failureindexsecondty12, failureindexeigthhty12, failureindexnineteenth As Double
        Dim slazerotodegree As Integer
        Dim scanlinetrend, scanlineplunge As Double
        Dim objStreamReader, objStreamReader1, objStreamReader2 As StreamReader
        Dim k, s As Integer
        ' TextBox8 is the divisor for the wedge weight further down, so it must not be zero while
        ' the scan line correction is on. TextBox7 and TextBox8 are read as numbers in any case.
        If Not IsNumeric(Form1.TextBox7.Text) Or Not IsNumeric(Form1.TextBox8.Text) OrElse (Form1.TextBox8.Text = 0 And Form1.CheckBox1.Checked = True) Then
            MsgBox("Refresh Discontinuity Intersection Calculator")
            Exit Sub
        End If

        ' Clearing all three series stops a second Plot from adding its points to the previous
        ' run's.
        Chart1.Series("Plane Failure Index").Points.Clear()

        Chart1.Series("Wedge Failure Index").Points.Clear()

        Chart1.Series("Toppling Failure Index").Points.Clear()

        ' Commits the grid cell still being edited, so its value is included in the checks and
        ' calculations below.
        Form1.DataGridView1.EndEdit()
        If Form1.CheckBox1.Checked = True Then
            If Form1.TextBox5.Text = String.Empty Or Form1.TextBox6.Text = String.Empty Then
                MsgBox("Enter scan line trend and plunge!")
                Exit Sub
            ElseIf Not IsNumeric(Form1.TextBox5.Text) Or Not IsNumeric(Form1.TextBox6.Text) Then
                MsgBox("Enter numeric values for scan line trend and plunge!")
                Exit Sub
            ElseIf Form1.TextBox5.Text > 360 Or Form1.TextBox5.Text < 0 Or Form1.TextBox6.Text < 0 Or Form1.TextBox6.Text > 90 Then
                MsgBox("Invalid scan line trend and plunge!")
                Exit Sub
            End If
        End If
        If TextBox1.Text = String.Empty Or TextBox2.Text = String.Empty Or TextBox3.Text = String.Empty Or TextBox4.Text = String.Empty Then
            MsgBox("Enter slope azimuth, slope angle, and friction angle!")
            Exit Sub
        ElseIf IsNumeric(TextBox1.Text) = False Or IsNumeric(TextBox2.Text) = False Or IsNumeric(TextBox3.Text) = False Or IsNumeric(TextBox4.Text) = False Then
            MsgBox("Enter numeric values for slope azimuth,slope angle, and friction angle!")
            Exit Sub
        ElseIf TextBox2.Text > 360 Or TextBox2.Text < 0 Or TextBox4.Text > 360 Or TextBox4.Text < 0 Or TextBox1.Text < 0 Or TextBox1.Text > 90 Or TextBox3.Text < 0 Or TextBox3.Text > 90 Then
            MsgBox("Invalid slope azimuth, slope angle, and friction angle!")
            Exit Sub
        End If


        ' Every grid loop stops at RowCount - 2, so the last row is never read; keeping the same
        ' bound everywhere keeps the counts in agreement.
        For s = 0 To Form1.DataGridView1.RowCount - 2

            If Form1.DataGridView1.Rows(s).Cells("DataGridViewTextBoxColumn1").Value = String.Empty Or Form1.DataGridView1.Rows(s).Cells("DataGridViewTextBoxColumn2").Value = String.Empty Then
                MsgBox("Missing Dip Direction, Dip data!")
                Exit Sub
            ElseIf IsNumeric(Form1.DataGridView1.Rows(s).Cells("DataGridViewTextBoxColumn1").Value) = False Or IsNumeric(Form1.DataGridView1.Rows(s).Cells("DataGridViewTextBoxColumn2").Value) = False Then
                MsgBox("Enter numeric values for Dip Direction and Dip!")
                Exit Sub
            ElseIf Form1.DataGridView1.Rows(s).Cells("DataGridViewTextBoxColumn1").Value > 360 Or Form1.DataGridView1.Rows(s).Cells("DataGridViewTextBoxColumn2").Value > 90 Or Form1.DataGridView1.Rows(s).Cells("DataGridViewTextBoxColumn1").Value < 0 Or Form1.DataGridView1.Rows(s).Cells("DataGridViewTextBoxColumn2").Value < 0 Then
                MsgBox("Invalid Dip Direction and/or Dip Entered!!" & Form1.DataGridView1.Rows(s).Cells("DataGridViewTextBoxColumn1").Value & "," & Form1.DataGridView1.Rows(s).Cells("DataGridViewTextBoxColumn2").Value)
                Exit Sub
            End If
        Next
        If Form1.CheckBox1.Checked = True Then

            scanlinetrend = Form1.TextBox5.Text
            scanlineplunge = Form1.TextBox6.Text
            gamapsa = 0
            Gam2sa = 0
            Line = 0

            ' The weight total and the joint count are built before any azimuth loop because the
            ' plane and toppling loops divide by them.
            For k = 0 To Form1.DataGridView1.RowCount - 2

                dtsa = Form1.DataGridView1.Rows(k).Cells("DataGridViewTextBoxColumn1").Value
                TETASA = Form1.DataGridView1.Rows(k).Cells("DataGridViewTextBoxColumn2").Value

                ' Converts the joint to its pole: trend is the dip direction plus or minus 180 (30
                ' becomes 210, 250 becomes 70), and plunge is 90 minus dip.
                If dtsa <= 180 Then

                    dtsa = dtsa + 180

                ElseIf dtsa > 180 Then

                    dtsa = dtsa - 180
                End If
                TETASA = 90 - TETASA

                gamap = dtsa * (Math.PI / 180)

                gama = TETASA * (Math.PI / 180)

                teta2sa = scanlinetrend * (Math.PI / 180)
                eta = scanlineplunge * (Math.PI / 180)


                ' The weight is 1 over the absolute cosine of the angle between pole and scan
                ' line. A pole at 90° to the scan line gives a zero cosine and an infinite weight.
                gamapsa = 1 / (Math.Abs(Math.Cos(gamap - teta2sa) * Math.Cos(gama) * Math.Cos(eta) + Math.Sin(gama) * Math.Sin(eta)))
                Gam2sa = gamapsa + Gam2sa
                Line = Line + 1


            Next


        End If
        SLA = TextBox1.Text


        friction = TextBox3.Text


        slavalue = TextBox2.Text


        slavalue1 = TextBox4.Text


        ' The range must be ascending within 0–360; a range that crosses north is rejected.
        If slavalue > slavalue1 Or 0 > slavalue Or slavalue > 360 Or 0 > slavalue1 Or slavalue1 > 360 Then
            MsgBox("Invalid Slope Azimuth Range")
            Exit Sub
        ElseIf TextBox2.Text = String.Empty Or TextBox4.Text = String.Empty Then
            MsgBox("Provide a slope azimuth range!")
        ElseIf 0 > TextBox2.Text > 360 Or 0 > TextBox3.Text > 90 Or 0 > TextBox1.Text > 90 Or 0 > TextBox4.Text > 360 Then
            MsgBox("Invalid slope azimuth, slope angle, and friction angle!")
            Exit Sub
        End If

        ' The loop steps by 30 and never passes the end value. For example, 0 to 360 gives 13
        ' points, and 10 to 90 stops at 70.
        For slazerotodegree = slavalue To slavalue1 Step 30

            failureindexfirstty11 = 0
            failureindexfirstty12 = 0
            failureindexfirstty11 = 0
            failureindexfirstty12 = 0

            ' The three files are reopened for each azimuth so each pass reads from the start.
            ' Line n of each file belongs to the same record, and the loop ends when the first
            ' file runs out.
            objStreamReader = New StreamReader("C:\dipanalystdat\intdata.txt")
            objStreamReader1 = New StreamReader("C:\dipanalystdat\intdata1.txt")
            objStreamReader2 = New StreamReader("C:\dipanalystdat\wi.txt")
            Try
            failureindexfirstty11 = 0
            failureindexfirstty12 = 0

            Do Until objStreamReader.Peek() = -1

                failureindexfirstty11 += 1

                SLARAD = SLA * (Math.PI / 180)

                a = objStreamReader.ReadLine()

                plunge = objStreamReader1.ReadLine()

                wedgeindex = objStreamReader2.ReadLine()
                SLARAD = SLA * (Math.PI / 180)

                ' Wraps the bearing difference into 0–180. For example, an azimuth of 350 against
                ' 10 gives 20, not 340.
                If Math.Abs(slazerotodegree - a) <= 180 Then
                    difference = Math.Abs(slazerotodegree - a)
                ElseIf Math.Abs(slazerotodegree - a) > 180 Then
                    difference = Math.Abs(Math.Abs(slazerotodegree - a) - 360)
                End If

                CSLAMINUSDIPDIRECTION = difference * (Math.PI / 180)
                ' This is the apparent slope angle in that direction. For a 60° slope at a 60°
                ' offset, tan 60 × cos 60 = 0.866, which gives 40.9°.
                apparentangle = Math.Atan(Math.Tan(SLARAD) * Math.Cos(CSLAMINUSDIPDIRECTION))

                i = Math.Abs(apparentangle * (180 / Math.PI))

                Dim AzimuthIntersection As Double = Form1.TextBox7.Text
                Dim maxAngle As Double = Form1.TextBox8.Text


                If Form1.CheckBox1.Checked = False Then
                    ' A record counts when it lies within 90° of the slope azimuth, plunges no
                    ' steeper than the apparent slope and is at least as steep as the friction
                    ' angle.
                    If difference <= 90 And plunge <= i And plunge >= friction Then
                        failureindexfirstty12 += 1
                    ElseIf difference > 90 And plunge > i And plunge < friction Then
                        failureindexfirstty12 = failureindexfirstty12

                    End If
                ElseIf Form1.CheckBox1.Checked = True Then

                    If difference <= 90 And plunge <= i And plunge >= friction Then
                        failureindexnineteenth = AzimuthIntersection / maxAngle * wedgeindex
                        failureindexfirstty12 += failureindexnineteenth
                    ElseIf difference > 90 And plunge > i And plunge < friction Then
                        failureindexfirstty12 = failureindexfirstty12
                    End If

                End If

            Loop

            ' This is the share of records that count. An empty intdata.txt gives 0.
            failureindexscanline = failureindexfirstty12 / Math.Max(failureindexfirstty11, 1)

            ' The bar shows the azimuth as a percentage of the end value; 90 out of 180 gives 50. A
            ' range ending at 0 shows 100.
            ProgressBar1.Value = If(slavalue1 = 0, 100, slazerotodegree / slavalue1 * 100)
            Chart1.Series("Wedge Failure Index").Points.AddXY(slazerotodegree, failureindexscanline)
            Finally
            objStreamReader.Close()

            objStreamReader1.Close()
            objStreamReader2.Close()
            End Try
        Next

        For slazerotodegree = slavalue To slavalue1 Step 30
            completednumber = 0

            failureindexsecondty12 = 0

            For P = 0 To Form1.DataGridView1.RowCount - 2


                dtsa = Form1.DataGridView1.Rows(P).Cells("DataGridViewTextBoxColumn1").Value
                TETASA = Form1.DataGridView1.Rows(P).Cells("DataGridViewTextBoxColumn2").Value
                completednumber = completednumber + 1

                If Math.Abs(slazerotodegree - dtsa) <= 180 Then
                    difference = Math.Abs(slazerotodegree - dtsa)
                ElseIf Math.Abs(slazerotodegree - dtsa) > 180 Then
                    difference = Math.Abs(Math.Abs(slazerotodegree - dtsa) - 360)
                End If


                CSLAMINUSDIPDIRECTION = difference * (Math.PI / 180)
                SLARAD = SLA * (Math.PI / 180)


                apparentangle = Math.Atan(Math.Tan(SLARAD) * Math.Cos(CSLAMINUSDIPDIRECTION))


                ' There is no Abs here, so directions more than 90° away give a negative angle,
                ' and no dip from the grid (0 to 90) can pass the test below.
                i = apparentangle * (180 / Math.PI)


                If Form1.CheckBox1.Checked = False Then
                    If difference <= 20 And TETASA <= i And TETASA >= friction Then
                        failureindexsecondty12 = failureindexsecondty12 + 1
                    Else
                        failureindexsecondty12 = failureindexsecondty12

                    End If
                ElseIf Form1.CheckBox1.Checked = True Then

                    If dtsa <= 180 Then
                        dtsa = dtsa + 180
                    ElseIf dtsa > 180 Then
                        dtsa = dtsa - 180
                    End If
                    TETASA = 90 - TETASA

                    gamap = dtsa * (Math.PI / 180)
                    gama = TETASA * (Math.PI / 180)
                    teta2sa = scanlinetrend * (Math.PI / 180)
                    eta = scanlineplunge * (Math.PI / 180)


                    gamapsa = 1 / (Math.Abs(Math.Cos(gamap - teta2sa) * Math.Cos(gama) * Math.Cos(eta) + Math.Sin(gama) * Math.Sin(eta)))
                    ' Each weight is scaled by count over total so the weights average 1. For
                    ' weights 1 and 3, the total is 4, the count is 2, and the ratios are 0.5 and
                    ' 1.5.
                    ratio = Line / Gam2sa * gamapsa
                    ' Restores the real dip, which the pole conversion above replaced, because the
                    ' test below compares dips.
                    TETASA = Form1.DataGridView1.Rows(P).Cells("DataGridViewTextBoxColumn2").Value

                    If difference <= 20 And TETASA <= i And TETASA >= friction Then
                        failureindexsecondty12 += ratio
                    Else
                        failureindexsecondty12 = failureindexsecondty12

                    End If
                End If
            Next

            failureindexscanline = failureindexsecondty12 / completednumber

            Chart1.Series("Plane Failure Index").Points.AddXY(slazerotodegree, failureindexscanline)
        Next


        For slazerotodegree = slavalue To slavalue1 Step 30

            failureindexeigthhty12 = 0
            completednumber = 0
            For q = 0 To Form1.DataGridView1.RowCount - 2

                completednumber = completednumber + 1
                dtsa = Form1.DataGridView1.Rows(q).Cells("DataGridViewTextBoxColumn1").Value

                TETASA = Form1.DataGridView1.Rows(q).Cells("DataGridViewTextBoxColumn2").Value

                ' The toppling limit is 90 + friction − slope angle; a 60° slope with 30° friction
                ' gives 60°.
                Dim DD As Double = 90 + friction - SLA

                ' dd1 is the bearing opposite the slope azimuth; 300 gives 120.
                If slazerotodegree + 180 <= 360 Then
                    dd1 = slazerotodegree + 180
                ElseIf slazerotodegree + 180 > 360 Then
                    dd1 = Math.Abs(360 - (slazerotodegree + 180))
                End If

                If Math.Abs(dtsa - dd1) <= 180 Then
                    difference = Math.Abs(dtsa - dd1)
                ElseIf Math.Abs(dtsa - dd1) > 180 Then
                    difference = Math.Abs(Math.Abs(dtsa - dd1) - 360)
                End If

                CSLAMINUSDIPDIRECTION = difference * (Math.PI / 180)
                DD = DD * (Math.PI / 180)
                Dim gama2 As Double = Math.Atan(Math.Tan(DD) * Math.Cos(Math.Abs(CSLAMINUSDIPDIRECTION)))
                Dim gama3 As Double
                gama3 = Math.Abs(gama2 * (180 / Math.PI))
                ' A limit above 90 (a face flatter than the friction angle) is kept, so nothing topples.
                If 90 + friction - SLA > 90 Then gama3 = 90 + friction - SLA
                If Form1.CheckBox1.Checked = False Then
                    ' No wrap is needed for this test because 150–210 is centred on 180. If the
                    ' raw gap lies in that band, so does 360 minus the gap.
                    If Math.Abs(slazerotodegree - dtsa) <= 210 And Math.Abs(slazerotodegree - dtsa) >= 150 And TETASA >= gama3 Then

                        failureindexeigthhty12 = failureindexeigthhty12 + 1

                    Else
                        failureindexeigthhty12 = failureindexeigthhty12

                    End If
                ElseIf Form1.CheckBox1.Checked = True Then

                    If dtsa <= 180 Then
                        dtsa = dtsa + 180
                    ElseIf dtsa > 180 Then
                        dtsa = dtsa - 180
                    End If
                    TETASA = 90 - TETASA
                    gamap = dtsa * (Math.PI / 180)
                    gama = TETASA * (Math.PI / 180)
                    teta2sa = scanlinetrend * (Math.PI / 180)
                    eta = scanlineplunge * (Math.PI / 180)


                    gamapsa = 1 / (Math.Abs(Math.Cos(gamap - teta2sa) * Math.Cos(gama) * Math.Cos(eta) + Math.Sin(gama) * Math.Sin(eta)))
                    ratio = Line / Gam2sa * gamapsa
                    ' Restores the grid values, because the pole conversion above changed both of
                    ' them.
                    dtsa = Form1.DataGridView1.Rows(q).Cells("DataGridViewTextBoxColumn1").Value
                    TETASA = Form1.DataGridView1.Rows(q).Cells("DataGridViewTextBoxColumn2").Value

                    If Math.Abs(slazerotodegree - dtsa) <= 210 And Math.Abs(slazerotodegree - dtsa) >= 150 And TETASA >= gama3 Then

                        failureindexeigthhty12 += ratio

                    Else
                        failureindexeigthhty12 = failureindexeigthhty12

                    End If
                End If
            Next

            failureindexscanline = failureindexeigthhty12 / completednumber

            Chart1.Series("Toppling Failure Index").Points.AddXY(slazerotodegree, failureindexscanline)

        Next

    End Sub

    Private Sub Form4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
