' Calculates wedge, plane and toppling failure indices and plots them on Chart1 against friction
' angle, stepping by 10 degrees. The inputs are the joint dip direction and dip rows in Form1's
' grid, scan line and intersection totals from Form1, and slope azimuth, slope angle and friction
' range from this form. Button3_Click validates everything before it plots. When Form1.CheckBox1
' is checked, it first sums scan line weights over all joints into weightSum and poleCount, which
' the plane and toppling loops reuse to scale each joint's weight. The wedge loop reads the
' intersection trend, plunge and weight files in parallel, and Button2_Click saves the chart as a
' bitmap.
Imports System.IO
Public Class Form9

    ''' <summary>
    ''' Each failure mode runs its own loop over the same friction steps and adds one point per step
    ''' to its series. A validation failure after the series are cleared leaves the chart empty.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' OrElse evaluates the zero test on TextBox8 only when both boxes are numeric. TextBox8
        ' must be nonzero when weighting is on, because the wedge loop divides by it.
        If Not IsNumeric(Form1.TextBox7.Text) Or Not IsNumeric(Form1.TextBox8.Text) OrElse (Form1.TextBox8.Text = 0 And Form1.CheckBox1.Checked = True) Then
            MsgBox("Refresh Discontinuity Intersection Calculator")
        Else
            Chart1.Series.Item("Plane Failure Index").Points.Clear()
            Chart1.Series.Item("Wedge Failure Index").Points.Clear()
            Chart1.Series.Item("Toppling Failure Index").Points.Clear()

            ' Commits a cell that is still being edited, so the loops below read the value the
            ' user typed.
            Form1.DataGridView1.EndEdit()
            ' The scan line trend and plunge are only checked when weighting is on, since only the
            ' weighted branches use them.
            If Form1.CheckBox1.Checked = True Then
                If Form1.TextBox5.Text = String.Empty Or Form1.TextBox6.Text = String.Empty Then
                    MsgBox("Enter scan line trend and plunge in Data Entry Page!")
                    Exit Sub
                End If
                If Not IsNumeric(Form1.TextBox5.Text) Or Not IsNumeric(Form1.TextBox6.Text) Then
                    MsgBox("Enter numeric values for scan line trend and plunge!")
                    Exit Sub
                End If
                ' The text is converted to a number for each comparison: trend must lie in 0 to
                ' 360 and plunge in 0 to 90.
                If Form1.TextBox5.Text > 360 Or Form1.TextBox5.Text < 0 Or Form1.TextBox6.Text < 0 Or Form1.TextBox6.Text > 90 Then
                    MsgBox("Invalid scan line trend and plunge!")
                    Exit Sub
                End If
            End If
            ' TextBox1 is the slope azimuth, TextBox2 the slope angle, and TextBox3 and TextBox4
            ' the start and end of the friction range.
            If TextBox1.Text = String.Empty Or TextBox2.Text = String.Empty Or TextBox3.Text = String.Empty Or TextBox4.Text = String.Empty Then
                MsgBox("Enter slope azimuth, slope angle, and friction angle!")
                Exit Sub
            End If
            If Not IsNumeric(TextBox1.Text) Or Not IsNumeric(TextBox2.Text) Or Not IsNumeric(TextBox3.Text) Or Not IsNumeric(TextBox4.Text) Then
                MsgBox("Enter numeric values for slope azimuth, slope angle, and friction angle!")
                Exit Sub
            End If
            If TextBox1.Text > 360 Or TextBox1.Text < 0 Or TextBox2.Text < 0 Or TextBox2.Text > 90 Or TextBox3.Text < 0 Or TextBox3.Text > 90 Or TextBox4.Text < 0 Or TextBox4.Text > 90 Then
                MsgBox("Invalid slope azimuth, slope angle, and friction angle!")
                Exit Sub
            End If

            ' Same row range as every later loop, so the counts and poleCount match.
            For i = 0 To Form1.DataGridView1.RowCount - 2
                ' DataGridViewTextBoxColumn1 holds the dip direction and
                ' DataGridViewTextBoxColumn2 the dip. Every row must pass all three checks, or
                ' nothing is plotted.
                If Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value = String.Empty Or Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value = String.Empty Then
                    MsgBox("Missing Dip Direction, Dip data!")
                    Exit Sub
                End If
                If Not IsNumeric(Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value) Or Not IsNumeric(Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value) Then
                    MsgBox("Enter numeric values for Dip Direction and Dip!")
                    Exit Sub
                End If
                ' Only the upper limits, 360 for dip direction and 90 for dip, are tested for grid
                ' values.
                If Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value > 360 Or Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value > 90 Then
                    MsgBox("Invalid Dip Direction and/or Dip Entered!!" & Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value & "," & Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value)
                    Exit Sub
                End If

            Next

            ' scanTrend, scanPlunge, weightSum and poleCount are assigned only in the weighted
            ' case and are read only by the weighted branches below.
            Dim scanTrend, scanPlunge As Double
            Dim lineWeight As Double
            Dim weightSum, poleCount As Double
            If Form1.CheckBox1.Checked = True Then
                scanTrend = Form1.TextBox5.Text
                scanPlunge = Form1.TextBox6.Text
                Dim weight As Double

                weight = 0
                weightSum = 0
                poleCount = 0
                For j = 0 To Form1.DataGridView1.RowCount - 2
                    Dim dipDirection, dip As Double
                    dipDirection = Form1.DataGridView1.Rows(j).Cells("DataGridViewTextBoxColumn1").Value
                    dip = Form1.DataGridView1.Rows(j).Cells("DataGridViewTextBoxColumn2").Value
                    ' Converts the joint to its pole: the trend flips by 180 and the plunge is 90
                    ' minus dip. For example, 120/60 becomes 300/30 and 250/60 becomes 70/30.
                    If dipDirection <= 180 Then
                        dipDirection = dipDirection + 180
                    ElseIf dipDirection > 180 Then
                        dipDirection = dipDirection - 180
                    End If
                    dip = 90 - dip
                    Dim poleTrendRad, polePlungeRad, scanTrendRad, scanPlungeRad As Double
                    poleTrendRad = dipDirection * Math.PI / 180
                    polePlungeRad = dip * Math.PI / 180
                    scanTrendRad = scanTrend * Math.PI / 180
                    scanPlungeRad = scanPlunge * Math.PI / 180
                    ' Terzaghi-style weight for one joint: 1 / |cos| of the angle between its pole
                    ' and the scan line. weightSum sums the weights and poleCount counts joints,
                    ' so poleCount / weightSum later rescales the weights to average 1. A pole at
                    ' right angles to the scan line gives a zero denominator and an infinite
                    ' weight.
                    weight = 1 / Math.Abs(Math.Cos(poleTrendRad - scanTrendRad) * Math.Cos(polePlungeRad) * Math.Cos(scanPlungeRad) + Math.Sin(polePlungeRad) * Math.Sin(scanPlungeRad))
                    weightSum = weight + weightSum
                    poleCount = poleCount + 1
                Next

            End If
            Dim slopeAzimuth, slopeAngle As Double
            slopeAzimuth = TextBox1.Text
            slopeAngle = TextBox2.Text
            Dim frictionFrom, frictionTo As Integer
            Dim friction As Integer
            ' Assigning text to an Integer rounds half to even, so 12.5 becomes 12 and 13.5
            ' becomes 14.
            frictionFrom = TextBox3.Text
            frictionTo = TextBox4.Text
            ' Checked after rounding, so frictionFrom must not exceed frictionTo.
            If (frictionFrom > frictionTo Or 0 > frictionFrom Or frictionFrom > 90 Or 0 > frictionTo Or frictionTo > 90) Then
                MsgBox("Invalid Friction Angle Range")
                Exit Sub
            End If

            ' The last friction value is the largest frictionFrom + 10k that does not pass
            ' frictionTo. For example, 10 to 35 gives 10, 20 and 30.
            For friction = frictionFrom To frictionTo Step 10

                'Plotting wedge failure data
                Dim plunge, trend, slopeAngleRad, apparentRad, apparentDip As Double
                Dim ntotal, nwedge As Double
                Dim trendReader As StreamReader
                Dim plungeReader As StreamReader
                Dim weightReader As StreamReader
                ntotal = 0
                nwedge = 0
                ' The three files are reopened on every friction step, so each step rereads them
                ' from the first line. The Finally block closes all three even when a CDbl
                ' conversion throws.
                trendReader = New StreamReader("C:\dipanalystdat\intdata.txt")
                plungeReader = New StreamReader("C:\dipanalystdat\intdata1.txt")
                weightReader = New StreamReader("C:\dipanalystdat\wi.txt")
                Try
                ntotal = 0
                nwedge = 0
                ' The trend file drives the loop. Each pass takes one line from each file, so line
                ' k of all three describes the same intersection.
                While trendReader.Peek <> -1
                    ntotal = ntotal + 1
                    slopeAngleRad = slopeAngle * Math.PI / 180
                    trend = CDbl(trendReader.ReadLine())
                    plunge = CDbl(plungeReader.ReadLine())
                    lineWeight = CDbl(weightReader.ReadLine())
                    Dim difference, differenceRad As Double

                    ' difference is the smaller angle between the slope azimuth and the trend,
                    ' from 0 to 180. For example, azimuth 10 and trend 350 give |-340| - 360,
                    ' absolute 20.
                    If (Math.Abs(slopeAzimuth - trend) <= 180) Then
                        difference = Math.Abs(slopeAzimuth - trend)
                    ElseIf (Math.Abs(slopeAzimuth - trend) > 180) Then
                        difference = Math.Abs(Math.Abs(slopeAzimuth - trend) - 360)
                    End If
                    differenceRad = difference * Math.PI / 180
                    ' Apparent slope dip along the trend is atan(tan(slope) x cos(difference)).
                    ' For example, slope 60 with difference 60 gives atan(0.866), about 40.9. Abs
                    ' turns the negative result for a difference over 90 into a positive one.
                    apparentRad = Math.Atan(Math.Tan(slopeAngleRad) * Math.Cos(differenceRad))
                    apparentDip = Math.Abs(apparentRad * 180 / Math.PI)
                    Dim intersectionCount, weightTotal As Double
                    intersectionCount = Form1.TextBox7.Text
                    weightTotal = Form1.TextBox8.Text

                    If Form1.CheckBox1.Checked = False Then
                        ' A wedge is counted when the trend is within 90 of the slope azimuth, the
                        ' plunge does not exceed the apparent dip and it is at least the friction
                        ' angle. With apparent dip 40.9 and friction 30, plunge 35 counts, while
                        ' 45 and 25 do not.
                        If (difference <= 90 And plunge <= apparentDip And plunge >= friction) Then
                            nwedge = nwedge + 1
                        End If
                        If (difference > 90 And plunge > apparentDip And plunge < friction) Then
                            nwedge = nwedge
                        End If

                    ElseIf Form1.CheckBox1.Checked = True Then
                        If (difference <= 90 And plunge <= apparentDip And plunge >= friction) Then
                            Dim scaledWeight As Double
                            ' Each weight from the weight file is multiplied by TextBox7 /
                            ' TextBox8. For example, 200 and 400 halve every weight before it is
                            ' added.
                            scaledWeight = ((intersectionCount / weightTotal) * lineWeight)
                            nwedge = nwedge + scaledWeight
                        End If
                        If (difference > 90 And plunge > apparentDip And plunge < friction) Then
                            nwedge = nwedge
                        End If

                    End If
                End While

                Dim wedgeIndex As Double
                ' ntotal and the index are zero when intdata.txt is empty.
                wedgeIndex = nwedge / Math.Max(ntotal, 1)

                ' friction rarely lands on frictionTo, e.g. frictionFrom 5 and frictionTo 30 plot
                ' 5, 15, 25 and the bar stops at 83. A range ending at 0 shows 100.
                ProgressBar1.Value = If(frictionTo = 0, 100, friction / frictionTo * 100)
                ' X is the friction angle and Y is the fraction, or weighted fraction, of
                ' intersections that meet the wedge test.
                Chart1.Series("Wedge Failure Index").Points.AddXY(CDbl(friction), wedgeIndex)

                Finally
                trendReader.Close()
                plungeReader.Close()
                weightReader.Close()
                End Try
            Next friction

            'Plotting planar failure data
            For friction = frictionFrom To frictionTo Step 10
                ' The plane loop works on grid rows directly, counting every row in nptotal.
                ' Division by a Double zero gives NaN rather than an exception, so zero rows plot
                ' NaN.
                Dim nptotal, nplane As Double
                nptotal = 0
                nplane = 0
                For j = 0 To Form1.DataGridView1.RowCount - 2
                    Dim dipDirection, dip As Double
                    Dim apparentDip, difference, apparentRad As Double
                    nptotal = nptotal + 1
                    dipDirection = Form1.DataGridView1.Rows(j).Cells("DataGridViewTextBoxColumn1").Value
                    dip = Form1.DataGridView1.Rows(j).Cells("DataGridViewTextBoxColumn2").Value
                    ' The same wrapping as the wedge loop, applied to the slope azimuth and the
                    ' joint dip direction.
                    If (Math.Abs(slopeAzimuth - dipDirection) <= 180) Then
                        difference = Math.Abs(slopeAzimuth - dipDirection)
                    ElseIf (Math.Abs(slopeAzimuth - dipDirection) > 180) Then
                        difference = Math.Abs(Math.Abs(slopeAzimuth - dipDirection) - 360)
                    End If
                    Dim differenceRad, slopeAngleRad As Double
                    differenceRad = difference * Math.PI / 180
                    slopeAngleRad = slopeAngle * Math.PI / 180
                    apparentRad = Math.Atan(Math.Tan(slopeAngleRad) * Math.Cos(differenceRad))
                    ' There is no Abs here, so a difference over 90 gives a negative apparent dip.
                    apparentDip = apparentRad * 180 / Math.PI

                    If Form1.CheckBox1.Checked = False Then
                        ' A planar slide needs the dip direction within 20 of the slope azimuth, a
                        ' dip no steeper than the apparent dip, and a dip at least the friction
                        ' angle. Slope 60 at azimuth 100 and joint 110/45 give difference 10 and
                        ' apparent dip about 59.6, so the joint counts at friction 30 but not at
                        ' 50.
                        If (difference <= 20 And dip <= apparentDip And dip >= friction) Then
                            nplane = nplane + 1
                        Else
                            nplane = nplane
                        End If
                    ElseIf Form1.CheckBox1.Checked = True Then
                        ' This recomputes the pole and the same weight as the first weighting
                        ' loop, using poleCount and weightSum from that loop.
                        If dipDirection <= 180 Then
                            dipDirection = dipDirection + 180
                        ElseIf dipDirection > 180 Then
                            dipDirection = dipDirection - 180
                        End If
                        dip = 90 - dip
                        Dim poleTrendRad, polePlungeRad, scanTrendRad, scanPlungeRad As Double
                        poleTrendRad = dipDirection * Math.PI / 180
                        polePlungeRad = dip * Math.PI / 180
                        scanTrendRad = scanTrend * Math.PI / 180
                        scanPlungeRad = scanPlunge * Math.PI / 180
                        Dim weight As Double
                        weight = 1 / Math.Abs(Math.Cos(poleTrendRad - scanTrendRad) * Math.Cos(polePlungeRad) * Math.Cos(scanPlungeRad) + Math.Sin(polePlungeRad) * Math.Sin(scanPlungeRad))
                        Dim scaledWeight As Double
                        ' Normalises by mean weight, e.g. weights 1, 2, 3 give poleCount /
                        ' weightSum = 0.5, scaling them to 0.5, 1, 1.5.
                        scaledWeight = ((poleCount / weightSum) * (weight))
                        ' dip was turned into the pole plunge above. The test needs the joint dip,
                        ' so it is read again.
                        dip = Form1.DataGridView1.Rows(j).Cells("DataGridViewTextBoxColumn2").Value

                        ' difference was computed before dipDirection became the pole trend, so
                        ' this test still uses the joint's own direction.
                        If (difference <= 20 And dip <= apparentDip And dip >= friction) Then
                            nplane = nplane + scaledWeight
                        Else
                            nplane = nplane
                        End If
                    End If
                Next j
                Dim planeIndex As Double
                ' The index is the count or weighted sum over the number of rows, so unweighted
                ' values lie in 0 to 1.
                planeIndex = nplane / nptotal

                Chart1.Series("Plane Failure Index").Points.AddXY(CDbl(friction), planeIndex)
            Next friction

            ' Plotting toppling failure data


            For friction = frictionFrom To frictionTo Step 10
                ' The toppling loop uses the same grid rows. Each joint's dip is compared with a
                ' limit set by friction, slope angle and the joint's direction relative to the
                ' slope.
                Dim ntotal, toppleSum As Double
                Dim dipDirection, dip As Double
                Dim baseLimit As Double
                Dim limitRad, toplimit, oppositeAzimuth, difference, differenceRad, baseLimitRad As Double
                toppleSum = 0
                ntotal = 0
                For j = 0 To Form1.DataGridView1.RowCount - 2
                    ntotal = ntotal + 1
                    dipDirection = Form1.DataGridView1.Rows(j).Cells("DataGridViewTextBoxColumn1").Value
                    dip = Form1.DataGridView1.Rows(j).Cells("DataGridViewTextBoxColumn2").Value
                    ' Toppling limit before direction correction, e.g. friction 30 and slope 60
                    ' give 60.
                    baseLimit = (90 + friction) - slopeAngle
                    ' oppositeAzimuth is the direction opposite the slope azimuth, kept in 0 to
                    ' 360.
                    If slopeAzimuth + 180 <= 360 Then
                        ' For example, azimuth 100 gives 280, and azimuth 250 gives |360 - 430| =
                        ' 70.
                        oppositeAzimuth = slopeAzimuth + 180
                    ElseIf slopeAzimuth + 180 > 360 Then
                        oppositeAzimuth = Math.Abs(360 - (slopeAzimuth + 180))
                    End If
                    ' The angle between the joint dip direction and oppositeAzimuth, wrapped into
                    ' 0 to 180 in the same way as the other loops.
                    If (Math.Abs(dipDirection - oppositeAzimuth) <= 180) Then
                        difference = Math.Abs(dipDirection - oppositeAzimuth)
                    ElseIf (Math.Abs(dipDirection - oppositeAzimuth) > 180) Then
                        difference = Math.Abs(Math.Abs(dipDirection - oppositeAzimuth) - 360)
                    End If
                    differenceRad = difference * Math.PI / 180
                    baseLimitRad = baseLimit * Math.PI / 180
                    ' Reduces the limit by the cosine of the joint's offset from oppositeAzimuth.
                    limitRad = Math.Atan(Math.Tan(baseLimitRad) * Math.Cos(Math.Abs(differenceRad)))
                    ' For example, baseLimit 60 and difference 30 give atan(1.732 x 0.866) =
                    ' atan(1.5), about 56.3.
                    toplimit = Math.Abs(limitRad * 180 / Math.PI)
                    ' A limit above 90 (a face flatter than the friction angle) is kept, so nothing topples.
                    If baseLimit > 90 Then toplimit = baseLimit

                    If Form1.CheckBox1.Checked = False Then
                        ' The direction test uses the unwrapped |slopeAzimuth - dipDirection|,
                        ' which must lie in 150 to 210. Azimuth 100 with joint 280 gives 180 and
                        ' passes, and azimuth 10 with joint 200 gives 190 and passes. The dip must
                        ' also reach toplimit.
                        If Math.Abs(slopeAzimuth - dipDirection) <= 210 And Math.Abs(slopeAzimuth - dipDirection) >= 150 And dip >= toplimit Then
                            toppleSum = toppleSum + 1
                        Else
                            toppleSum = toppleSum
                        End If
                    ElseIf Form1.CheckBox1.Checked = True Then
                        If dipDirection <= 180 Then
                            dipDirection = dipDirection + 180
                        ElseIf dipDirection > 180 Then
                            dipDirection = dipDirection - 180
                        End If
                        dip = 90 - dip
                        Dim poleTrendRad, polePlungeRad, scanTrendRad, scanPlungeRad As Double
                        poleTrendRad = dipDirection * Math.PI / 180
                        polePlungeRad = dip * Math.PI / 180
                        scanTrendRad = scanTrend * Math.PI / 180
                        scanPlungeRad = scanPlunge * Math.PI / 180
                        Dim weight As Double
                        weight = 1 / Math.Abs(Math.Cos(poleTrendRad - scanTrendRad) * Math.Cos(polePlungeRad) * Math.Cos(scanPlungeRad) + Math.Sin(polePlungeRad) * Math.Sin(scanPlungeRad))
                        Dim scaledWeight As Double
                        scaledWeight = ((poleCount / weightSum) * (weight))
                        ' Both values were turned into pole values for the weight, so they are
                        ' read again for the toppling test. toplimit was already computed from the
                        ' joint's own direction.
                        dipDirection = Form1.DataGridView1.Rows(j).Cells("DataGridViewTextBoxColumn1").Value
                        dip = Form1.DataGridView1.Rows(j).Cells("DataGridViewTextBoxColumn2").Value
                        If Math.Abs(slopeAzimuth - dipDirection) <= 210 And Math.Abs(slopeAzimuth - dipDirection) >= 150 And dip >= toplimit Then
                            toppleSum = toppleSum + scaledWeight
                        Else
                            toppleSum = toppleSum
                        End If
                    End If

                Next j

                Dim toppleIndex As Double
                ' The denominator counts rows, the same as in the plane loop.
                toppleIndex = toppleSum / ntotal


                Chart1.Series("Toppling Failure Index").Points.AddXY(CDbl(friction), toppleIndex)
            Next friction

        End If
    End Sub

    ''' <summary>
    ''' Nothing is done on load. The chart is filled only by Button3_Click.
    ''' </summary>
    Private Sub Form9_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' The filter is set before the dialog opens, so only .bmp files are offered. A cancelled
    ''' dialog saves nothing. The image is the chart as it stands, including an empty chart if
    ''' nothing has been computed.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        SaveFileDialog1.Filter = "bitmap file(*.bmp)|*.bmp"
        Dim result As DialogResult = SaveFileDialog1.ShowDialog()
        If result = DialogResult.OK Then
            SaveFileDialog1.Filter = "bitmap file(*.bmp)|*.bmp"
            Chart1.SaveImage(SaveFileDialog1.FileName, System.Drawing.Imaging.ImageFormat.Bmp)
        End If
    End Sub
End Class
