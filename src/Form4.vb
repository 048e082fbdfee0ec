' Charts how likely plane, wedge and toppling failure are for a slope, at slope azimuths stepped
' by 30 degrees across a chosen range, and can save that chart as a bitmap. The slope angle,
' azimuth range and friction angle come from this form. The discontinuity data and settings come
' from Form1: dip direction and dip rows in its grid, the scan line trend and plunge, the values
' in TextBox7 and TextBox8, and CheckBox1, which turns on scan line weighting. The wedge test
' reads intersection trends, plunges and weights from three text files. The plane and toppling
' tests read the grid rows. Button1 first validates all input, then sums the pole weights once,
' then fills one chart series per failure mode.
Imports System.IO

Public Class Form4

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' The filter shows only .bmp files in the dialog. Chart1.SaveImage then writes the chart
        ' in BMP format to the chosen path.
        SaveFileDialog1.Filter = "bitmap file(*.bmp)|*.bmp"
        Dim result As DialogResult = SaveFileDialog1.ShowDialog()
        If (result = DialogResult.OK) Then
            SaveFileDialog1.Filter = "bitmap file(*.bmp)|*.bmp"
            Chart1.SaveImage(SaveFileDialog1.FileName, System.Drawing.Imaging.ImageFormat.Bmp)

        End If

    End Sub

    ''' <summary>
    ''' Each run clears all three series and refills them, so it can be run again after the inputs
    ''' change. Each series gets one point per azimuth in the range. A point's value is the share of
    ''' records that pass that failure test, or their weighted share when CheckBox1 is on.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim dip As Double
        Dim dipDirection, slopeAngle, slopeAngleRad, friction, scanTrendRad, polePlungeRad, poleTrendRad, ratio, weight, apparentDip, a, plunge, apparentangle, poleCount, scanPlungeRad, weightSum, differenceRad, difference, oppositeAzimuth As Double
        Dim azimuthFrom, azimuthTo As Integer

        Dim lineWeight As Double

        Dim rowCount As Double
        Dim failureIndex As Double
        Dim lineCount, wedgeSum, planeSum, topplingSum, wedgeWeight As Double
        Dim slopeAzimuth As Integer
        Dim scanlinetrend, scanlineplunge As Double
        Dim trendReader, plungeReader, weightReader As StreamReader
        Dim k, s As Integer
        ' TextBox8 is the divisor for the wedge weight further down, so it must not be zero while
        ' the scan line correction is on. TextBox7 and TextBox8 are read as numbers in any case.
        If Not IsNumeric(Form1.TextBox7.Text) Or Not IsNumeric(Form1.TextBox8.Text) OrElse (Form1.TextBox8.Text = 0 And Form1.CheckBox1.Checked = True) Then
            MsgBox("Refresh Discontinuity Intersection Calculator")
            Exit Sub
        End If

        ' Without clearing, a new run would append its points to the previous run's curve.
        Chart1.Series("Plane Failure Index").Points.Clear()

        Chart1.Series("Wedge Failure Index").Points.Clear()

        Chart1.Series("Toppling Failure Index").Points.Clear()

        ' Commits the cell that is still being edited, so the checks below see its value.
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


        ' The loop stops before the grid's last row. Each remaining row must hold a dip direction
        ' from 0 to 360 and a dip from 0 to 90. The first bad row stops the whole calculation.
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
        ' poleCount and weightSum are set up here so the plane and toppling loops can scale each
        ' weight by poleCount / weightSum. That scaling makes the scaled weights of all rows add
        ' up to the row count, so they average 1.
        If Form1.CheckBox1.Checked = True Then

            scanlinetrend = Form1.TextBox5.Text
            scanlineplunge = Form1.TextBox6.Text
            weight = 0
            weightSum = 0
            poleCount = 0

            For k = 0 To Form1.DataGridView1.RowCount - 2

                dipDirection = Form1.DataGridView1.Rows(k).Cells("DataGridViewTextBoxColumn1").Value
                dip = Form1.DataGridView1.Rows(k).Cells("DataGridViewTextBoxColumn2").Value

                ' Turns each plane into its pole: the trend is reversed and the plunge is 90 minus
                ' the dip. For example, dip direction 120 and dip 30 give a pole with trend 300
                ' and plunge 60.
                If dipDirection <= 180 Then

                    dipDirection = dipDirection + 180

                ElseIf dipDirection > 180 Then

                    dipDirection = dipDirection - 180
                End If
                dip = 90 - dip

                poleTrendRad = dipDirection * (Math.PI / 180)

                polePlungeRad = dip * (Math.PI / 180)

                scanTrendRad = scanlinetrend * (Math.PI / 180)
                scanPlungeRad = scanlineplunge * (Math.PI / 180)


                ' The denominator is the absolute cosine of the angle between the pole and the
                ' scan line, worked out from both trends and plunges. Poles that lie close to the
                ' scan line get a weight near 1. Poles that lie almost across it get large
                ' weights. If a pole is exactly perpendicular to the scan line, the denominator is
                ' 0.
                weight = 1 / (Math.Abs(Math.Cos(poleTrendRad - scanTrendRad) * Math.Cos(polePlungeRad) * Math.Cos(scanPlungeRad) + Math.Sin(polePlungeRad) * Math.Sin(scanPlungeRad)))
                weightSum = weight + weightSum
                poleCount = poleCount + 1


            Next


        End If
        slopeAngle = TextBox1.Text


        friction = TextBox3.Text


        ' Assigning text to an Integer rounds a fractional azimuth to a whole degree before the
        ' range loops use it.
        azimuthFrom = TextBox2.Text


        azimuthTo = TextBox4.Text


        If azimuthFrom > azimuthTo Or 0 > azimuthFrom Or azimuthFrom > 360 Or 0 > azimuthTo Or azimuthTo > 360 Then
            MsgBox("Invalid Slope Azimuth Range")
            Exit Sub
        ElseIf TextBox2.Text = String.Empty Or TextBox4.Text = String.Empty Then
            MsgBox("Provide a slope azimuth range!")
        ElseIf 0 > TextBox2.Text > 360 Or 0 > TextBox3.Text > 90 Or 0 > TextBox1.Text > 90 Or 0 > TextBox4.Text > 360 Then
            MsgBox("Invalid slope azimuth, slope angle, and friction angle!")
            Exit Sub
        End If

        ' The azimuth goes from the start to the end value in steps of 30, so the end is plotted
        ' only when the range is a multiple of 30. For example, 0 to 100 gives 0, 30, 60 and 90.
        For slopeAzimuth = azimuthFrom To azimuthTo Step 30

            lineCount = 0
            wedgeSum = 0

            ' The three files are opened again for each azimuth, so every pass reads from the
            ' first line. Line n of each file describes the same intersection. Only trendReader is
            ' checked for the end, so the other two files need at least as many lines.
            trendReader = New StreamReader("C:\dipanalystdat\intdata.txt")
            plungeReader = New StreamReader("C:\dipanalystdat\intdata1.txt")
            weightReader = New StreamReader("C:\dipanalystdat\wi.txt")
            Try
            lineCount = 0
            wedgeSum = 0

            Do Until trendReader.Peek() = -1

                lineCount += 1

                slopeAngleRad = slopeAngle * (Math.PI / 180)

                a = trendReader.ReadLine()

                plunge = plungeReader.ReadLine()

                lineWeight = weightReader.ReadLine()

                ' Finds the smaller angle between the two bearings. For example, slope 30 and
                ' trend 350 give |-320| = 320, which is over 180, so the difference is |320 - 360|
                ' = 40.
                If Math.Abs(slopeAzimuth - a) <= 180 Then
                    difference = Math.Abs(slopeAzimuth - a)
                ElseIf Math.Abs(slopeAzimuth - a) > 180 Then
                    difference = Math.Abs(Math.Abs(slopeAzimuth - a) - 360)
                End If

                differenceRad = difference * (Math.PI / 180)
                ' This is the apparent dip of the slope face in the direction being tested. For a
                ' 60 degree slope and a difference of 40: tan 60 × cos 40 ≈ 1.732 × 0.766 ≈ 1.327,
                ' and atan of that is about 53 degrees.
                apparentangle = Math.Atan(Math.Tan(slopeAngleRad) * Math.Cos(differenceRad))

                apparentDip = Math.Abs(apparentangle * (180 / Math.PI))

                Dim intersectionCount As Double = Form1.TextBox7.Text
                Dim weightTotal As Double = Form1.TextBox8.Text


                If Form1.CheckBox1.Checked = False Then
                    ' An intersection counts if it points within 90 degrees of the slope azimuth,
                    ' plunges less steeply than the face in that direction, and plunges at least
                    ' as steeply as the friction angle.
                    If difference <= 90 And plunge <= apparentDip And plunge >= friction Then
                        wedgeSum += 1
                    ElseIf difference > 90 And plunge > apparentDip And plunge < friction Then
                        wedgeSum = wedgeSum

                    End If
                ElseIf Form1.CheckBox1.Checked = True Then

                    If difference <= 90 And plunge <= apparentDip And plunge >= friction Then
                        ' When weighting is on, each qualifying line adds its own weight from
                        ' wi.txt, scaled by TextBox7 / TextBox8, instead of adding 1.
                        wedgeWeight = intersectionCount / weightTotal * lineWeight
                        wedgeSum += wedgeWeight
                    ElseIf difference > 90 And plunge > apparentDip And plunge < friction Then
                        wedgeSum = wedgeSum
                    End If

                End If

            Loop

            ' This is the share of records that count. An empty intdata.txt gives 0.
            failureIndex = wedgeSum / Math.Max(lineCount, 1)

            ' The bar shows the azimuth as a percentage of the end value; 90 out of 180 gives 50. A
            ' range ending at 0 shows 100.
            ProgressBar1.Value = If(azimuthTo = 0, 100, slopeAzimuth / azimuthTo * 100)
            Chart1.Series("Wedge Failure Index").Points.AddXY(slopeAzimuth, failureIndex)
            Finally
            ' The Finally block closes all three readers even if a line fails to convert to a
            ' number. The next azimuth can then reopen the files.
            trendReader.Close()

            plungeReader.Close()
            weightReader.Close()
            End Try
        Next

        For slopeAzimuth = azimuthFrom To azimuthTo Step 30
            ' The plane test uses the grid rows directly, not the intersection files. rowCount
            ' becomes the denominator of the index.
            rowCount = 0

            planeSum = 0

            For P = 0 To Form1.DataGridView1.RowCount - 2


                dipDirection = Form1.DataGridView1.Rows(P).Cells("DataGridViewTextBoxColumn1").Value
                dip = Form1.DataGridView1.Rows(P).Cells("DataGridViewTextBoxColumn2").Value
                rowCount = rowCount + 1

                If Math.Abs(slopeAzimuth - dipDirection) <= 180 Then
                    difference = Math.Abs(slopeAzimuth - dipDirection)
                ElseIf Math.Abs(slopeAzimuth - dipDirection) > 180 Then
                    difference = Math.Abs(Math.Abs(slopeAzimuth - dipDirection) - 360)
                End If


                differenceRad = difference * (Math.PI / 180)
                slopeAngleRad = slopeAngle * (Math.PI / 180)


                apparentangle = Math.Atan(Math.Tan(slopeAngleRad) * Math.Cos(differenceRad))


                apparentDip = apparentangle * (180 / Math.PI)


                If Form1.CheckBox1.Checked = False Then
                    ' A plane counts if its dip direction is within 20 degrees of the slope
                    ' azimuth, it dips less steeply than the face in that direction, and it dips
                    ' at least as steeply as the friction angle.
                    If difference <= 20 And dip <= apparentDip And dip >= friction Then
                        planeSum = planeSum + 1
                    Else
                        planeSum = planeSum

                    End If
                ElseIf Form1.CheckBox1.Checked = True Then

                    ' This turns the row into its pole again, only to work out the same weight as
                    ' in the first pass. The weight is then scaled by poleCount / weightSum.
                    If dipDirection <= 180 Then
                        dipDirection = dipDirection + 180
                    ElseIf dipDirection > 180 Then
                        dipDirection = dipDirection - 180
                    End If
                    dip = 90 - dip

                    poleTrendRad = dipDirection * (Math.PI / 180)
                    polePlungeRad = dip * (Math.PI / 180)
                    scanTrendRad = scanlinetrend * (Math.PI / 180)
                    scanPlungeRad = scanlineplunge * (Math.PI / 180)


                    weight = 1 / (Math.Abs(Math.Cos(poleTrendRad - scanTrendRad) * Math.Cos(polePlungeRad) * Math.Cos(scanPlungeRad) + Math.Sin(polePlungeRad) * Math.Sin(scanPlungeRad)))
                    ratio = poleCount / weightSum * weight
                    ' The dip is reloaded from the grid because the pole step above replaced it
                    ' with 90 minus the dip. The plane test needs the plane's own dip. The dip
                    ' direction is not reloaded, but the test below does not use it.
                    dip = Form1.DataGridView1.Rows(P).Cells("DataGridViewTextBoxColumn2").Value

                    If difference <= 20 And dip <= apparentDip And dip >= friction Then
                        planeSum += ratio
                    Else
                        planeSum = planeSum

                    End If
                End If
            Next

            ' Unweighted, this is the fraction of rows that pass. Weighted, the scaled weights
            ' average 1, so the index stays on a similar 0 to 1 scale.
            failureIndex = planeSum / rowCount

            Chart1.Series("Plane Failure Index").Points.AddXY(slopeAzimuth, failureIndex)
        Next


        For slopeAzimuth = azimuthFrom To azimuthTo Step 30

            topplingSum = 0
            rowCount = 0
            For q = 0 To Form1.DataGridView1.RowCount - 2

                rowCount = rowCount + 1
                dipDirection = Form1.DataGridView1.Rows(q).Cells("DataGridViewTextBoxColumn1").Value

                dip = Form1.DataGridView1.Rows(q).Cells("DataGridViewTextBoxColumn2").Value

                ' This is the minimum dip a plane needs before it can topple, before any azimuth
                ' correction. For example, a slope of 70 and friction of 30 give 50. It is
                ' declared inside the loop, so it is reset for each row before it is changed to
                ' radians below.
                Dim baseLimit As Double = 90 + friction - slopeAngle

                ' oppositeAzimuth is the bearing opposite the slope azimuth; 300 gives 120.
                If slopeAzimuth + 180 <= 360 Then
                    oppositeAzimuth = slopeAzimuth + 180
                ElseIf slopeAzimuth + 180 > 360 Then
                    oppositeAzimuth = Math.Abs(360 - (slopeAzimuth + 180))
                End If

                If Math.Abs(dipDirection - oppositeAzimuth) <= 180 Then
                    difference = Math.Abs(dipDirection - oppositeAzimuth)
                ElseIf Math.Abs(dipDirection - oppositeAzimuth) > 180 Then
                    difference = Math.Abs(Math.Abs(dipDirection - oppositeAzimuth) - 360)
                End If

                differenceRad = difference * (Math.PI / 180)
                baseLimit = baseLimit * (Math.PI / 180)
                ' The limit is corrected for how far the plane's dip direction is from the bearing
                ' opposite the slope. It is the same apparent-angle formula used for the face
                ' above.
                Dim limitRad As Double = Math.Atan(Math.Tan(baseLimit) * Math.Cos(Math.Abs(differenceRad)))
                Dim toppleLimit As Double
                toppleLimit = Math.Abs(limitRad * (180 / Math.PI))
                ' A limit above 90 (a face flatter than the friction angle) is kept, so nothing topples.
                If 90 + friction - slopeAngle > 90 Then toppleLimit = 90 + friction - slopeAngle
                If Form1.CheckBox1.Checked = False Then
                    ' The test uses the plain, unwrapped difference between the slope azimuth and
                    ' the dip direction. A plane counts when that difference is from 150 to 210
                    ' degrees, so it dips back into the slope, and its dip is at least the limit.
                    If Math.Abs(slopeAzimuth - dipDirection) <= 210 And Math.Abs(slopeAzimuth - dipDirection) >= 150 And dip >= toppleLimit Then

                        topplingSum = topplingSum + 1

                    Else
                        topplingSum = topplingSum

                    End If
                ElseIf Form1.CheckBox1.Checked = True Then

                    If dipDirection <= 180 Then
                        dipDirection = dipDirection + 180
                    ElseIf dipDirection > 180 Then
                        dipDirection = dipDirection - 180
                    End If
                    dip = 90 - dip
                    poleTrendRad = dipDirection * (Math.PI / 180)
                    polePlungeRad = dip * (Math.PI / 180)
                    scanTrendRad = scanlinetrend * (Math.PI / 180)
                    scanPlungeRad = scanlineplunge * (Math.PI / 180)


                    weight = 1 / (Math.Abs(Math.Cos(poleTrendRad - scanTrendRad) * Math.Cos(polePlungeRad) * Math.Cos(scanPlungeRad) + Math.Sin(polePlungeRad) * Math.Sin(scanPlungeRad)))
                    ratio = poleCount / weightSum * weight
                    ' Both values are restored from the grid after the pole step, so the toppling
                    ' test uses the plane's own dip direction and dip.
                    dipDirection = Form1.DataGridView1.Rows(q).Cells("DataGridViewTextBoxColumn1").Value
                    dip = Form1.DataGridView1.Rows(q).Cells("DataGridViewTextBoxColumn2").Value

                    If Math.Abs(slopeAzimuth - dipDirection) <= 210 And Math.Abs(slopeAzimuth - dipDirection) >= 150 And dip >= toppleLimit Then

                        topplingSum += ratio

                    Else
                        topplingSum = topplingSum

                    End If
                End If
            Next

            ' The toppling index is the passing share of rows, or their weighted share, as in the
            ' plane case.
            failureIndex = topplingSum / rowCount

            Chart1.Series("Toppling Failure Index").Points.AddXY(slopeAzimuth, failureIndex)

        Next

    End Sub

    Private Sub Form4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
