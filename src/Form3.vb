' Computes three failure indices for a rock slope over a range of slope angles, plots them on
' Chart1, and can save the chart as a bitmap. Button1's handler first validates this form's slope
' inputs and Form1's grid of dip direction/dip rows, scan-line checkbox and textboxes. When the
' scan line is used, it sums a per-row weight over the grid so that later weights can be
' normalized. It then runs three loops over slope angles in steps of 10: one reads three text
' files in step for the "Wedge Failure Index", and two read the grid for the "Plane Failure Index"
' and "Toppling Failure Index". Each point is a plain or weighted count of entries meeting a
' criterion, divided by the number of entries.
Imports System.IO
Public Class Form3

    ''' <summary>
    ''' Writes Chart1 as BMP to the path picked in the dialog; cancelling writes nothing.
    ''' </summary>
    Private Sub Button4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        SaveFileDialog1.Filter = "bitmap file(*.bmp)|*.bmp"
        Dim dresultb As DialogResult = SaveFileDialog1.ShowDialog()
        If dresultb = Windows.Forms.DialogResult.OK Then
            SaveFileDialog1.Filter = "bitmap file(*.bmp)|*.bmp"
            Chart1.SaveImage(SaveFileDialog1.FileName, System.Drawing.Imaging.ImageFormat.Bmp)
        End If
    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' TextBox8 becomes the divisor inttotal when the scan line is used, so a zero there is
        ' refused. TextBox7 and TextBox8 are read as numbers in any case.
        If Not IsNumeric(Form1.TextBox7.Text) Or Not IsNumeric(Form1.TextBox8.Text) OrElse (Form1.TextBox8.Text = 0 And Form1.CheckBox1.Checked = True) Then
            MsgBox("Refresh Discontinuity Intersection Calculator")
            Exit Sub
        End If
        ' Clearing here means each run replaces the old curves rather than appending, but a run
        ' stopped by the checks below leaves the chart empty.
        Chart1.Series.Item("Plane Failure Index").Points.Clear()
        Chart1.Series.Item("Wedge Failure Index").Points.Clear()
        Chart1.Series.Item("Toppling Failure Index").Points.Clear()
        Dim scandipdir, scanplunge As Double

        Dim m As Double = 0
        ' EndEdit commits a cell still being edited, so the checks and loops below read what was
        ' typed.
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
        If TextBox1.Text = String.Empty Or TextBox2.Text = String.Empty Or TextBox3.Text = String.Empty _
            Or TextBox4.Text = String.Empty Then
            MsgBox("Enter slope azimuth, slope angle, and friction angle!")
            Exit Sub
        ElseIf IsNumeric(TextBox1.Text) = False Or IsNumeric(TextBox2.Text) = False _
            Or IsNumeric(TextBox3.Text) = False Or IsNumeric(TextBox4.Text) = False Then
            MsgBox("Enter numeric values for slope azimuth, slope angle, and friction angle!")
            Exit Sub
        ElseIf TextBox2.Text > 360 Or TextBox2.Text < 0 Or TextBox1.Text < 0 Or TextBox1.Text > 90 _
            Or TextBox3.Text < 0 Or TextBox3.Text > 90 Or TextBox4.Text < 0 Or TextBox4.Text > 90 Then
            MsgBox("Invalid slope azimuth, slope angle, and friction angle!")
            Exit Sub
        End If
        Dim dr As Integer
        ' Rows 0 to RowCount-2 are checked, the same range every later loop reads, so the grid's
        ' last row is never used.
        For dr = 0 To Form1.DataGridView1.RowCount - 2
            If Form1.DataGridView1.Rows(dr).Cells("DataGridViewTextBoxColumn1").Value = String.Empty _
                Or Form1.DataGridView1.Rows(dr).Cells("DataGridViewTextBoxColumn2").Value = String.Empty Then
                MsgBox("Missing Dip Direction, Dip data!")
                Exit Sub
            ElseIf IsNumeric(Form1.DataGridView1.Rows(dr).Cells("DataGridViewTextBoxColumn1").Value) = False _
                Or IsNumeric(Form1.DataGridView1.Rows(dr).Cells("DataGridViewTextBoxColumn2").Value) = False Then
                MsgBox("Enter numeric values for Dip Direction and Dip!")
                Exit Sub
                ' If dipdirection row s data bigger than 360 or less than zero then show message
            ElseIf Form1.DataGridView1.Rows(dr).Cells("DataGridViewTextBoxColumn1").Value > 360 _
               Or Form1.DataGridView1.Rows(dr).Cells("DataGridViewTextBoxColumn2").Value > 90 _
               Or Form1.DataGridView1.Rows(dr).Cells("DataGridViewTextBoxColumn1").Value < 0 _
               Or Form1.DataGridView1.Rows(dr).Cells("DataGridViewTextBoxColumn2").Value < 0 Then
                MsgBox("Invalid Dip Direction and/or Dip Entered!!" & Form1.DataGridView1.Rows(dr).Cells("DataGridViewTextBoxColumn1").Value & "," & Form1.DataGridView1.Rows(dr).Cells("DataGridViewTextBoxColumn2").Value)
                Exit Sub
            End If

        Next

        Dim discontfibc, Sum_WI_Scan_Line As Double
        Dim scanTrendRad, scanPlungeRad As Double
        Dim dr2 As Integer
        Dim dipdir, dip As Double
        Dim poleTrendRad, polePlungeRad As Double
        ' Sum_WI_Scan_Line and discontfibc (the row count) are built only here and feed the
        ' normalized weight WMa in the plane and toppling loops.
        If Form1.CheckBox1.Checked = True Then
            scandipdir = Form1.TextBox5.Text
            scanplunge = Form1.TextBox6.Text
            Dim scandipa As Double
            scandipa = 0
            Sum_WI_Scan_Line = 0
            discontfibc = 0
            Dim min As Integer = 0
            Dim max As Integer = Form1.DataGridView1.RowCount - 2
            For dr2 = min To max
                dipdir = Form1.DataGridView1.Rows(dr2).Cells("DataGridViewTextBoxColumn1").Value
                dip = Form1.DataGridView1.Rows(dr2).Cells("DataGridViewTextBoxColumn2").Value
                ' Turns a plane's dip direction/dip into its pole's trend/plunge: trend reversed
                ' by 180, plunge 90 - dip, e.g. 200/40 becomes 20/50.
                If dipdir <= 180 Then
                    dipdir = dipdir + 180
                ElseIf dipdir > 180 Then
                    dipdir = dipdir - 180
                End If
                dip = 90 - dip
                poleTrendRad = dipdir * Math.PI / 180
                polePlungeRad = dip * Math.PI / 180
                scanTrendRad = scandipdir * Math.PI / 180
                scanPlungeRad = scanplunge * Math.PI / 180
                scandipa = 1 / (Math.Abs((Math.Cos(poleTrendRad - scanTrendRad) * Math.Cos(polePlungeRad) * Math.Cos(scanPlungeRad)) + (Math.Sin(polePlungeRad) * Math.Sin(scanPlungeRad))))
                Sum_WI_Scan_Line = scandipa + Sum_WI_Scan_Line
                discontfibc = discontfibc + 1
            Next

        End If

        Dim sa1, sa2, s As Double
        Dim slper1, slper2 As Integer
        sa1 = TextBox2.Text
        s = TextBox3.Text
        ' slper1 and slper2 are Integers, so the slope angle range is rounded to whole degrees;
        ' the check below needs start <= end.
        slper1 = TextBox1.Text
        slper2 = TextBox4.Text

        If slper1 > slper2 Or 0 > slper1 Or slper1 > 90 Or 0 > slper2 Or 90 < slper2 Then
            MsgBox("Invalid Slope Angle Range")
            Exit Sub
        End If

        Dim i As Double
        Dim SA, sl As Double
        Dim dipdird, dird As Double
        Dim Alpha, P_D As Double
        Dim dipdird3 As Double
        Dim lambda, WMa As Double
        ' i climbs by 10 and stops at or below slper2, so 35 to 70 gives 35, 45, 55, 65 and 70
        ' itself is not plotted.
        For i = slper1 To slper2 Step 10

            ' The three files are read one line each per pass until intdata.txt runs out, so line
            ' n of each gives one entry's dip direction, dip and weight.
            Using strm As New StreamReader("C:\dipanalystdat\intdata.txt"), _
                strm1 As New StreamReader("C:\dipanalystdat\intdata1.txt"), _
                strm3 As New StreamReader("C:\dipanalystdat\wi.txt")
            Dim count As Double = 0
            Dim WI_Parallel_Count As Double = 0
            Dim dipdir2, dip2 As Double

            Dim Percent_Weight, PDFP As Double
            Dim intcount, inttotal As Double
            While strm.Peek <> -1

                count = count + 1
                SA = i * Math.PI / 180
                dipdir2 = strm.ReadLine
                dip2 = strm1.ReadLine
                Percent_Weight = strm3.ReadLine
                SA = i * Math.PI / 180
                sl = s * Math.PI / 180
                ' dipdird is the horizontal angle between slope azimuth and dip direction folded
                ' into 0–180; e.g. 350 and 10 differ by 340, which folds to 20.
                If Math.Abs(sa1 - dipdir2) <= 180 Then
                    dipdird = Math.Abs(sa1 - dipdir2)
                ElseIf Math.Abs(sa1 - dipdir2) > 180 Then
                    dipdird = Math.Abs(Math.Abs(sa1 - dipdir2) - 360)
                End If
                dird = dipdird * Math.PI / 180

                '
                'parallel failure
                Alpha = Math.Atan(Math.Tan(SA) * (Math.Cos(dird)))
                ' Alpha is the apparent dip of the slope face along the entry's dip direction,
                ' atan(tan(slope angle)·cos(dird)); e.g. slope 60 and dird 60 give about 40.9
                ' degrees.
                P_D = Math.Abs(Alpha * 180 / Math.PI)
                intcount = Form1.TextBox7.Text
                inttotal = Form1.TextBox8.Text
                '
                'Criteria for Parallel Failure
                If Form1.CheckBox1.Checked = False Then
                    ' An entry counts when it faces within 90 degrees of the slope azimuth and
                    ' dips no steeper than the apparent face dip but at least the friction angle.
                    If dipdird <= 90 And dip2 <= P_D And dip2 >= s Then
                        WI_Parallel_Count = WI_Parallel_Count + 1
                    End If
                    If (dipdird > 90 And dip2 > P_D And dip2 < s) Then
                        WI_Parallel_Count = WI_Parallel_Count
                    End If
                ElseIf Form1.CheckBox1.Checked = True Then
                    If dipdird <= 90 And dip2 <= P_D And dip2 >= s Then
                        ' With the scan line, a qualifying entry adds (TextBox7/TextBox8) times
                        ' its wi.txt weight instead of 1; e.g. 3/12 with weight 0.8 adds 0.2.
                        PDFP = (intcount / inttotal) * Percent_Weight
                        WI_Parallel_Count = WI_Parallel_Count + PDFP
                    End If
                    If (dipdird > 90 And dip2 > P_D And dip2 < s) Then
                        WI_Parallel_Count = WI_Parallel_Count
                    End If
                End If
            End While


            Dim PI_Parallel As Double
            ' An empty intdata.txt leaves count and the index at 0.
            PI_Parallel = WI_Parallel_Count / Math.Max(count, 1)

            ' The bar reaches 100 only when i equals slper2; a range ending at 0 shows 100.
            ProgressBar1.Value = If(slper2 = 0, 100, (i / slper2) * 100)

            ' This loop's result is plotted on the "Wedge Failure Index" series, one point per
            ' slope angle.
            Chart1.Series.Item("Wedge Failure Index").Points.AddXY(i, PI_Parallel)
            strm.Close()
            strm1.Close()
            strm3.Close()
            End Using
        Next i


        For i = slper1 To slper2 Step 10

            Dim count As Double = 0
            Dim WI_Normal_Count As Double = 0

            For dr2 = 0 To Form1.DataGridView1.RowCount - 2
                count = count + 1

                dipdir = Form1.DataGridView1.Rows(dr2).Cells("DataGridViewTextBoxColumn1").Value
                dip = Form1.DataGridView1.Rows(dr2).Cells("DataGridViewTextBoxColumn2").Value

                If Math.Abs(sa1 - dipdir) <= 180 Then
                    dipdird = Math.Abs(sa1 - dipdir)
                ElseIf Math.Abs(sa1 - dipdir) > 180 Then
                    dipdird = Math.Abs(Math.Abs(sa1 - dipdir) - 360)
                End If
                dird = dipdird * Math.PI / 180
                SA = i * Math.PI / 180
                Alpha = Math.Atan(Math.Tan(SA) * (Math.Cos(dird)))
                ' P_D keeps its sign here, but only rows within 20 degrees of the slope azimuth
                ' can count, where the cosine is positive.
                P_D = Alpha * 180 / Math.PI
                'Criteria for Normal Failure
                If Form1.CheckBox1.Checked = False Then
                    ' Plane criterion: dip direction within 20 degrees of the slope azimuth and
                    ' dip between the friction angle and the apparent face dip.
                    If dipdird <= 20 And dip <= P_D And dip >= s Then
                        WI_Normal_Count = WI_Normal_Count + 1
                    Else
                        WI_Normal_Count = WI_Normal_Count
                    End If


                ElseIf Form1.CheckBox1.Checked = True Then
                    ' The pole conversion overwrites dipdir and dip; dipdird was taken from the
                    ' raw values above, and dip is read back from the grid before the test.
                    If (dipdir <= 180) Then
                        dipdir = dipdir + 180
                    ElseIf (dipdir > 180) Then
                        dipdir = dipdir - 180
                    End If
                    dip = 90 - dip
                    poleTrendRad = dipdir * Math.PI / 180
                    polePlungeRad = dip * Math.PI / 180
                    scanTrendRad = scandipdir * Math.PI / 180
                    scanPlungeRad = scanplunge * Math.PI / 180
                    lambda = 1 / (Math.Abs((Math.Cos(poleTrendRad - scanTrendRad) * Math.Cos(polePlungeRad) * Math.Cos(scanPlungeRad)) + (Math.Sin(polePlungeRad) * Math.Sin(scanPlungeRad))))
                    ' Scaling lambda by count/sum makes the weights average 1 over the grid; e.g.
                    ' raw weights 1 and 2 become 2/3 and 4/3, still adding to 2.
                    WMa = ((discontfibc / Sum_WI_Scan_Line) * lambda)
                    dip = Form1.DataGridView1.Rows(dr2).Cells("DataGridViewTextBoxColumn2").Value

                    If dipdird <= 20 And dip <= P_D And dip >= s Then
                        WI_Normal_Count = WI_Normal_Count + WMa
                    Else
                        WI_Normal_Count = WI_Normal_Count
                    End If

                End If
            Next


            Dim PI_Normal As Double

            ' count is the number of grid rows; with none it is 0, and 0/0 gives NaN for a Double.
            PI_Normal = WI_Normal_Count / count

            Chart1.Series.Item("Plane Failure Index").Points.AddXY(i, PI_Normal)
        Next i

        For i = slper1 To slper2 Step 10
            Dim WI_Toppling_Count As Double = 0
            Dim count As Double = 0


            For dr2 = 0 To Form1.DataGridView1.RowCount - 2
                count = count + 1
                dipdir = Form1.DataGridView1.Rows(dr2).Cells("DataGridViewTextBoxColumn1").Value
                dip = Form1.DataGridView1.Rows(dr2).Cells("DataGridViewTextBoxColumn2").Value

                Dim dsla, dird3 As Double
                Dim dasla As Double
                Dim Alpha3, P_D3 As Double
                ' dasla is 90 + friction angle - slope angle; e.g. friction 30 and slope 60 give
                ' 60.
                dasla = (90 + s - i)
                ' sa2 is the slope azimuth reversed; e.g. 250 gives |360 - 430| = 70.
                If sa1 + 180 <= 360 Then
                    sa2 = sa1 + 180
                ElseIf sa1 + 180 > 360 Then
                    sa2 = Math.Abs(360 - (sa1 + 180))
                End If
                If Math.Abs(dipdir - sa2) <= 180 Then
                    dipdird3 = Math.Abs(dipdir - sa2)
                ElseIf Math.Abs(dipdir - sa2) > 180 Then
                    dipdird3 = Math.Abs(Math.Abs(dipdir - sa2) - 360)
                End If

                dird3 = dipdird3 * Math.PI / 180

                dsla = dasla * Math.PI / 180
                ' P_D3 is the dip limit along the row's dip direction; a row facing exactly
                ' opposite the slope (dird3 = 0) gets dasla itself.
                Alpha3 = Math.Atan(Math.Tan(dsla) * (Math.Cos(Math.Abs(dird3))))
                P_D3 = Math.Abs(Alpha3 * 180 / Math.PI)
                ' A limit above 90 (a face flatter than the friction angle) is kept, so nothing topples.
                If dasla > 90 Then P_D3 = dasla

                If Form1.CheckBox1.Checked = False Then
                    ' A raw difference of 150 to 210 means dipping within 30 degrees of opposite
                    ' the slope, since 210 folds to 150; e.g. azimuth 100 and dip direction 290
                    ' give 190.
                    If (Math.Abs(sa1 - dipdir) <= 210) And (Math.Abs(sa1 - dipdir) >= 150) And dip >= P_D3 Then
                        WI_Toppling_Count = WI_Toppling_Count + 1
                    Else
                        WI_Toppling_Count = WI_Toppling_Count
                    End If


                ElseIf Form1.CheckBox1.Checked = True Then
                    If (dipdir <= 180) Then
                        dipdir = dipdir + 180
                    ElseIf (dipdir > 180) Then
                        dipdir = dipdir - 180
                    End If
                    dip = 90 - dip
                    poleTrendRad = dipdir * Math.PI / 180
                    polePlungeRad = dip * Math.PI / 180
                    scanTrendRad = scandipdir * Math.PI / 180
                    scanPlungeRad = scanplunge * Math.PI / 180
                    lambda = 1 / (Math.Abs((Math.Cos(poleTrendRad - scanTrendRad) * Math.Cos(polePlungeRad) * Math.Cos(scanPlungeRad)) + (Math.Sin(polePlungeRad) * Math.Sin(scanPlungeRad))))
                    WMa = ((discontfibc / Sum_WI_Scan_Line) * lambda)
                    ' Dip direction and dip are read back from the grid so the test uses the
                    ' plane's values, not its pole's.
                    dipdir = Form1.DataGridView1.Rows(dr2).Cells("DataGridViewTextBoxColumn1").Value

                    dip = Form1.DataGridView1.Rows(dr2).Cells("DataGridViewTextBoxColumn2").Value

                    If (Math.Abs(sa1 - dipdir) <= 210) And (Math.Abs(sa1 - dipdir) >= 150) And dip >= P_D3 Then
                        WI_Toppling_Count = WI_Toppling_Count + WMa
                    Else
                        WI_Toppling_Count = WI_Toppling_Count
                    End If
                End If
            Next


            Dim PI_Toppling As Double

            ' As in the plane loop, an empty grid gives 0/0 here.
            PI_Toppling = WI_Toppling_Count / count

            Chart1.Series.Item("Toppling Failure Index").Points.AddXY(i, PI_Toppling)

        Next


    End Sub


    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
