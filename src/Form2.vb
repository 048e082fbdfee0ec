''' <summary>
''' Computes plane, wedge and toppling failure indices from the dip direction and dip rows in
''' Form1's grid and from the slope azimuth, slope angle and friction angle typed into this form.
''' The Button6 handler first checks every input. With weighting on, it also sums a weight for each
''' grid row. It then reads three text files line by line in lockstep to get the wedge index, and
''' makes two more passes over the grid for the plane and toppling indices. Each index is the number
''' (or summed weight) of items passing a geometric test divided by the number tested, rounded to
''' two places and shown in TextBox4, TextBox5 and TextBox6. A summary of inputs and results goes
''' into TextBox7, which Button3 copies to Form8.
''' </summary>
Public Class Form2
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Commits any grid cell still being edited, so the checks and reads below see its typed
        ' value.
        Form1.DataGridView1.EndEdit()
        Dim i, rcount As Integer
        Dim e1, j, b As Integer

        Dim dipof, dipDirectionText, dipText As String
        Dim dipDirection, dip, weight As Double

        Dim swar, friction, psi, plunge, slopeAngle, beta, gamma As Double
        Dim planeIndex, toppleIndex, wedgeIndex As Single
        Dim poleCount, sump, weightSum, sumt, count As Double
        Dim indwa, tdf As Double
        Dim intdata, intdata1, winda As System.IO.StreamReader
        Dim intdata0 As String

        Dim beta1, slopeAzimuth, beta0, amountr, alphadt, ts7, ts8 As Double
        Dim d, dipdif, alpha1rad, alpha, alpharad, betarad, beta0rad, betasrad, diprad, diprad1, psiavg, dsravg As Double

        ' Checked box means scanline weighting is on, and Form1.TextBox8 becomes the divisor ts8
        ' used for each wedge weight. TextBox7 and TextBox8 are read as numbers in any case.
        If Not IsNumeric(Form1.TextBox7.Text) Or Not IsNumeric(Form1.TextBox8.Text) OrElse (Form1.TextBox8.Text = 0 And Form1.CheckBox1.Checked = True) Then
            ' Or and OrElse share precedence and run left to right, so the OrElse skips comparing
            ' TextBox8 with 0 when either box is not numeric.
            MsgBox("Refresh Discontinuity Intersection Calculator")
            Exit Sub
        End If

        rcount = Form1.DataGridView1.RowCount - 2
        d = 0
        alphadt = 0
        ' With weighting checked, the scanline trend (0 to 360) and plunge (0 to 90) in
        ' Form1.TextBox5 and TextBox6 must be present and numeric; the text is compared with
        ' numbers through late-bound conversion.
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

        ' Any failed check shows a message and leaves the handler before any file is opened.
        If TextBox1.Text = String.Empty Or TextBox2.Text = String.Empty Or TextBox3.Text = String.Empty Then
            MsgBox("Enter slope azimuth, slope angle, and friction angle!")
            Exit Sub
        ElseIf Not IsNumeric(TextBox1.Text) Or Not IsNumeric(TextBox2.Text) Or Not IsNumeric(TextBox3.Text) Then
            MsgBox("Enter numeric values for slope azimuth, slope angle, and friction angle!")
            Exit Sub
        ElseIf TextBox1.Text > 360 Or TextBox1.Text < 0 Or TextBox2.Text < 0 Or TextBox2.Text > 90 Or TextBox3.Text < 0 Or TextBox3.Text > 90 Then
            MsgBox("Invalid slope azimuth, slope angle, and friction angle!")
            Exit Sub
        Else
            ' Every loop over the grid stops at RowCount - 2, so the grid's last row is never
            ' read; every other row must hold a numeric dip direction 0 to 360 and dip 0 to 90, or
            ' the handler stops.
            For i = 0 To Form1.DataGridView1.RowCount - 2 Step 1
                If Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value = String.Empty Or Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value = String.Empty Then
                    MsgBox("Missing Dip Direction, Dip data!")
                    Exit Sub
                End If
                If Not IsNumeric(Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value) Or Not IsNumeric(Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value) Then
                    MsgBox("Enter numeric values for Dip Direction and Dip!")
                    Exit Sub
                End If
                If Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value > 360 Or Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value > 90 Or Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value < 0 Or Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value < 0 Then
                    MsgBox("Invalid Dip Direction and/or Dip Entered!!" & Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value & "," & Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value)
                    Exit Sub
                End If
            Next i

            slopeAzimuth = CDbl(TextBox1.Text)
            slopeAngle = CDbl(TextBox2.Text)
            friction = CDbl(TextBox3.Text)

            For i = 0 To Form1.DataGridView1.RowCount - 2 Step 1
                If Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value = String.Empty Or Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value = String.Empty Then
                    MsgBox("There is an empty row other than the last row!")
                End If
            Next i

            If Form1.CheckBox1.Checked = True Then
                psi = CDbl(Form1.TextBox5.Text)
                plunge = CDbl(Form1.TextBox6.Text)

                weight = 0
                weightSum = 0
                poleCount = 0
                ' This first weighting pass only builds weightSum and poleCount; the plane and
                ' toppling passes recompute each row's weight and scale it by their ratio.
                For e1 = 0 To Form1.DataGridView1.RowCount - 2 Step 1

                    dipDirection = CDbl(Form1.DataGridView1.Rows(e1).Cells("DataGridViewTextBoxColumn1").Value)
                    dip = CDbl(Form1.DataGridView1.Rows(e1).Cells("DataGridViewTextBoxColumn2").Value)



                    ' Reverses the plane's dip direction to get the trend of its pole: 40 becomes
                    ' 220, 250 becomes 70, 180 becomes 360.
                    If dipDirection <= 180 Then
                        dipDirection = dipDirection + 180
                    ElseIf dipDirection > 180 Then
                        dipDirection = dipDirection - 180
                    End If
                    ' The pole plunges at 90 minus the dip, so a 60 degree dip gives a 30 degree
                    ' pole.
                    dip = 90 - dip

                    swar = dipDirection * (Math.PI / 180)
                    diprad = dip * (Math.PI / 180)
                    psiavg = psi * (Math.PI / 180)
                    dsravg = plunge * (Math.PI / 180)
                    ' The sum is the dot product of unit vectors along the pole and the scanline,
                    ' that is the cosine of the angle between them. Example: scanline trend 0 and
                    ' plunge 0, plane 180/60 gives pole 360/30, cos 0 × cos 30 × cos 0 + sin 30 ×
                    ' sin 0 = 0.866, so the weight is about 1.15.
                    weight = 1 / Math.Abs((Math.Cos(swar - psiavg) * Math.Cos(diprad) * Math.Cos(dsravg)) + (Math.Sin(diprad) * Math.Sin(dsravg)))
                    ' poleCount counts rows and weightSum sums their weights. poleCount / weightSum
                    ' later rescales the weights so they average 1. For example, weights 1 and 3
                    ' become 0.5 and 1.5.
                    weightSum = weight + weightSum
                    poleCount = poleCount + 1
                Next e1
            End If
        End If
        ' Line n of intdata.txt is taken as a line's trend, line n of intdata1.txt as its plunge
        ' and line n of wi.txt as its weight; the loop ends when intdata.txt runs out.
        intdata = New System.IO.StreamReader("C:\dipanalystdat\intdata.txt")
        intdata1 = New System.IO.StreamReader("C:\dipanalystdat\intdata1.txt")
        winda = New System.IO.StreamReader("C:\dipanalystdat\wi.txt")
        ' The Finally block closes all three readers even if a conversion inside throws.
        Try
        ts7 = CDbl(Form1.TextBox7.Text)
        ts8 = CDbl(Form1.TextBox8.Text)

        Do While intdata.Peek() <> -1
            dipof = intdata.ReadLine()
            intdata0 = intdata1.ReadLine()
            ' indwa takes the line's weight from wi.txt; it only counts when weighting is on.
            indwa = winda.ReadLine()
            diprad1 = slopeAngle * (Math.PI / 180)
            d = d + 1
            ' Folds the azimuth difference into 0 to 180: slope 350 and trend 20 differ by 330,
            ' which becomes 30.
            If Math.Abs(slopeAzimuth - CDbl(dipof)) <= 180 Then
                dipdif = Math.Abs(slopeAzimuth - CDbl(dipof))
            ElseIf Math.Abs(slopeAzimuth - CDbl(dipof)) > 180 Then
                dipdif = Math.Abs(Math.Abs(slopeAzimuth - CDbl(dipof)) - 360)
            End If

            alpha1rad = dipdif * (Math.PI / 180)
            ' Apparent dip of the slope face along the line's trend, atan(tan(slope angle) ×
            ' cos(difference)); slope 60 and difference 30 give about 56.3 degrees.
            alpharad = Math.Atan((Math.Tan(diprad1) * Math.Cos(alpha1rad)))
            alpha = Math.Abs(alpharad * (180 / Math.PI))
            If Not Form1.CheckBox1.Checked Then
                ' A line counts when its trend is within 90 of the slope azimuth and its plunge is
                ' no steeper than that apparent dip and no flatter than the friction angle.
                If dipdif <= 90 And CDbl(intdata0) <= alpha And CDbl(intdata0) >= friction Then
                    alphadt = alphadt + 1
                End If
                If dipdif > 90 And CDbl(intdata0) > alpha And CDbl(intdata0) < friction Then
                    alphadt = alphadt
                End If

            ElseIf Form1.CheckBox1.Checked = True Then
                If dipdif <= 90 And CDbl(intdata0) <= alpha And CDbl(intdata0) >= friction Then
                    ' Weighted mode adds the line's wi.txt weight scaled by TextBox7 / TextBox8,
                    ' not by the poleCount / weightSum factor used in the plane and toppling
                    ' passes.
                    amountr = ts7 / ts8 * indwa
                    alphadt = alphadt + amountr
                End If
                If dipdif > 90 And CDbl(intdata0) > alpha And CDbl(intdata0) < friction Then
                    alphadt = alphadt
                End If

            End If

            ' The divisor is n(n-1)/2 for n data rows, so it assumes one intersection line per
            ' pair of rows. For example, 5 rows give 10 lines at 10% each. A file with more lines
            ' than the grid has pairs stops the bar at 100.
            ProgressBar1.Value = Math.Min(100, (d / (((Math.Pow(Form1.DataGridView1.RowCount - 1, 2) - (Form1.DataGridView1.RowCount - 1)) * 0.5)) * 100))

        Loop
        ' An empty intdata file leaves d and alphadt at 0, and the index 0.
        wedgeIndex = System.Math.Round(alphadt / Math.Max(d, 1), 2)
        ' Me.TextBox5 is this form's box, separate from Form1.TextBox5, which holds the scanline
        ' trend.
        Me.TextBox5.Text = wedgeIndex


        Finally
        intdata.Close()
        intdata1.Close()
        winda.Close()
        End Try


        ' In the plane pass, sump counts the rows tested and tdf sums the passing rows, at 1 each
        ' or at their scaled weight.
        sump = 0
        tdf = 0


        indwa = 0
        amountr = 0
        For j = 0 To Form1.DataGridView1.RowCount - 2 Step 1
            sump = sump + 1

            dipDirection = CDbl(Form1.DataGridView1.Rows(j).Cells("DataGridViewTextBoxColumn1").Value)
            dip = CDbl(Form1.DataGridView1.Rows(j).Cells("DataGridViewTextBoxColumn2").Value)
            If Math.Abs(slopeAzimuth - dipDirection) <= 180 Then
                dipdif = Math.Abs(slopeAzimuth - dipDirection)
            ElseIf Math.Abs(slopeAzimuth - dipDirection) > 180 Then
                dipdif = Math.Abs(Math.Abs(slopeAzimuth - dipDirection) - 360)
            End If
            alpha1rad = dipdif * (Math.PI / 180)
            diprad1 = slopeAngle * (Math.PI / 180)
            alpharad = Math.Atan((Math.Tan(diprad1) * Math.Cos(alpha1rad)))
            alpha = Math.Abs(alpharad * (180 / Math.PI))
            If Not Form1.CheckBox1.Checked Then
                ' A plane counts when its dip direction is within 20 of the slope azimuth and its
                ' dip lies between the friction angle and the face's apparent dip in that
                ' direction. Example: slope 60 and difference 20 give about 58.4, so with friction
                ' 30 a 45 degree plane passes.
                If dipdif <= 20 And dip <= alpha And dip >= friction Then
                    tdf = tdf + 1
                Else
                    tdf = tdf
                End If

            ElseIf Form1.CheckBox1.Checked = True Then
                ' psi and plunge are re-read because this pass recomputes each row's weight on its
                ' own.
                psi = CDbl(Form1.TextBox5.Text)
                plunge = CDbl(Form1.TextBox6.Text)
                If dipDirection <= 180 Then
                    dipDirection = dipDirection + 180
                ElseIf dipDirection > 180 Then
                    dipDirection = dipDirection - 180
                End If

                dip = 90 - dip
                swar = dipDirection * (Math.PI / 180)
                diprad = dip * (Math.PI / 180)
                psiavg = psi * (Math.PI / 180)
                dsravg = plunge * (Math.PI / 180)
                indwa = 1 / Math.Abs((Math.Cos(swar - psiavg) * Math.Cos(diprad) * Math.Cos(dsravg)) + (Math.Sin(diprad) * Math.Sin(dsravg)))

                amountr = poleCount / weightSum * indwa
                ' dip was overwritten with the pole plunge to compute the weight, so the plane's
                ' real dip is restored before the failure test.
                dip = CDbl(Form1.DataGridView1.Rows(j).Cells("DataGridViewTextBoxColumn2").Value)
                If dipdif <= 20 And dip <= alpha And dip >= friction Then
                    tdf = tdf + amountr
                Else
                    tdf = tdf
                End If

            End If

        Next j


        planeIndex = System.Math.Round(tdf / sump, 2)
        Me.TextBox4.Text = planeIndex

        ' In the toppling pass, count tallies the rows and sumt sums the passing rows.
        sumt = 0
        count = 0
        For b = 0 To Form1.DataGridView1.RowCount - 2 Step 1
            count = count + 1
            dipDirection = CDbl(Form1.DataGridView1.Rows(b).Cells("DataGridViewTextBoxColumn1").Value)
            dip = CDbl(Form1.DataGridView1.Rows(b).Cells("DataGridViewTextBoxColumn2").Value)
            If dip > 90 Or dipDirection > 360 Then
                MsgBox("Invalid Data Entered!!" & dipDirection & "," & dip)
            Else


                ' betarad holds degrees here, 90 + friction − slope angle, and is turned to
                ' radians below; friction 30 and slope 60 give 60.
                betarad = 90 + friction - slopeAngle

                ' gamma is the slope azimuth reversed and kept within 0 to 360: 100 gives 280 and
                ' 200 gives 20.
                If slopeAzimuth + 180 <= 360 Then
                    gamma = slopeAzimuth + 180
                ElseIf slopeAzimuth + 180 > 360 Then
                    gamma = Math.Abs(360 - (slopeAzimuth + 180))
                End If

                ' beta0 is the folded angle, 0 to 180, between the row's dip direction and gamma.
                If Math.Abs(dipDirection - gamma) <= 180 Then
                    beta0 = Math.Abs(dipDirection - gamma)
                ElseIf Math.Abs(dipDirection - gamma) > 180 Then
                    beta0 = Math.Abs(Math.Abs(dipDirection - gamma) - 360)
                End If

                beta0rad = beta0 * (Math.PI / 180)
                betasrad = betarad * (Math.PI / 180)

                ' Projects the limit onto the row's direction, atan(tan(limit) × cos(beta0)); a
                ' limit of 60 stays 60 at beta0 0 and becomes about 40.9 at beta0 60.
                beta = Math.Atan((Math.Tan(betasrad) * Math.Cos(Math.Abs(beta0rad))))


                beta1 = Math.Abs(beta * (180 / Math.PI))
                ' A limit above 90 (a face flatter than the friction angle) is kept, so nothing topples.
                If betarad > 90 Then beta1 = betarad
                If Not Form1.CheckBox1.Checked Then
                    ' A raw difference of 150 to 210 is the same as a folded difference of 150 or
                    ' more, so the row must dip roughly opposite the slope and at least beta1.
                    ' Example: slope 20 and dip direction 200 differ by 180.
                    If Math.Abs(slopeAzimuth - dipDirection) <= 210 And Math.Abs(slopeAzimuth - dipDirection) >= 150 And dip >= beta1 Then
                        sumt = sumt + 1
                    Else
                        sumt = sumt
                    End If
                ElseIf Form1.CheckBox1.Checked = True Then
                    ' As in the first pass, the row is turned into its pole only to get its
                    ' weight.
                    If dipDirection <= 180 Then
                        dipDirection = dipDirection + 180
                    ElseIf dipDirection > 180 Then
                        dipDirection = dipDirection - 180
                    End If

                    dip = 90 - dip
                    swar = dipDirection * (Math.PI / 180)
                    diprad = dip * (Math.PI / 180)
                    psiavg = psi * (Math.PI / 180)
                    dsravg = plunge * (Math.PI / 180)
                    indwa = 1 / Math.Abs((Math.Cos(swar - psiavg) * Math.Cos(diprad) * Math.Cos(dsravg)) + (Math.Sin(diprad) * Math.Sin(dsravg)))

                    amountr = poleCount / weightSum * indwa

                    ' Both values were altered to compute the weight, so the row's own dip
                    ' direction and dip are reloaded for the test.
                    dipDirection = CDbl(Form1.DataGridView1.Rows(b).Cells("DataGridViewTextBoxColumn1").Value)
                    dip = CDbl(Form1.DataGridView1.Rows(b).Cells("DataGridViewTextBoxColumn2").Value)
                    If Math.Abs(slopeAzimuth - dipDirection) <= 210 And Math.Abs(slopeAzimuth - dipDirection) >= 150 And dip >= beta1 Then
                        sumt = sumt + amountr
                    Else
                        sumt = sumt
                    End If
                End If


            End If
        Next b
        ' The toppling index is sumt divided by the number of rows tested, rounded to two places.
        toppleIndex = System.Math.Round(sumt / count, 2)
        Me.TextBox6.Text = toppleIndex

        dipDirectionText = ("")
        dipText = ("")
        ' After this loop, i equals RowCount − 1, the number of rows read, which the summary
        ' reports as No. of Data; the two strings end up holding the last row's values.
        For i = 0 To Form1.DataGridView1.RowCount - 2 Step 1

            dipDirectionText = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value.ToString()
            dipText = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value.ToString()

        Next i

        TextBox7.Text = ("No. of Data=" & i & vbCrLf & "Slope Azimuth=" & TextBox1.Text & vbCrLf & "Slope Angle=" & TextBox2.Text & vbCrLf & _
                "Friction Angle=" & TextBox3.Text & vbCrLf & "Plane Failure Index=" & TextBox4.Text & vbCrLf & "Wedge Failure Index=" & TextBox5.Text & vbCrLf & "Toppling Failure Index=" & TextBox6.Text)

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Copies this form's summary text into Form8's TextBox1.
        Form8.TextBox1.Text = TextBox7.Text

    End Sub

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
