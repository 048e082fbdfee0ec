Imports System.IO
Public Class Form9

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If Not IsNumeric(Form1.TextBox7.Text) Or Not IsNumeric(Form1.TextBox8.Text) OrElse (Form1.TextBox8.Text = 0 And Form1.CheckBox1.Checked = True) Then
            MsgBox("Refresh Discontinuity Intersection Calculator")
        Else
            Chart1.Series.Item("Plane Failure Index").Points.Clear()
            Chart1.Series.Item("Wedge Failure Index").Points.Clear()
            Chart1.Series.Item("Toppling Failure Index").Points.Clear()
            Dim Lo As Double = 0

            ' Commits a cell still being edited so the checks and loops read its value.
            Form1.DataGridView1.EndEdit()
            If Form1.CheckBox1.Checked = True Then
                If Form1.TextBox5.Text = String.Empty Or Form1.TextBox6.Text = String.Empty Then
                    MsgBox("Enter scan line trend and plunge in Data Entry Page!")
                    Exit Sub
                End If
                If Not IsNumeric(Form1.TextBox5.Text) Or Not IsNumeric(Form1.TextBox6.Text) Then
                    MsgBox("Enter numeric values for scan line trend and plunge!")
                    Exit Sub
                End If
                If Form1.TextBox5.Text > 360 Or Form1.TextBox5.Text < 0 Or Form1.TextBox6.Text < 0 Or Form1.TextBox6.Text > 90 Then
                    MsgBox("Invalid scan line trend and plunge!")
                    Exit Sub
                End If
            End If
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

            ' Same row range as every later loop, so counts and the G total match.
            For i = 0 To Form1.DataGridView1.RowCount - 2
                If Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value = String.Empty Or Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value = String.Empty Then
                    MsgBox("Missing Dip Direction, Dip data!")
                    Exit Sub
                End If
                If Not IsNumeric(Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value) Or Not IsNumeric(Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value) Then
                    MsgBox("Enter numeric values for Dip Direction and Dip!")
                    Exit Sub
                End If
                ' Only upper limits are checked for grid values.
                If Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value > 360 Or Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value > 90 Then
                    MsgBox("Invalid Dip Direction and/or Dip Entered!!" & Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value & "," & Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value)
                    Exit Sub
                End If

            Next

            Dim scdd, scdi As Double
            Dim wtoen As Double
            Dim G1, G As Double
            If Form1.CheckBox1.Checked = True Then
                scdd = Form1.TextBox5.Text
                scdi = Form1.TextBox6.Text
                Dim wtoe As Double

                wtoe = 0
                G1 = 0
                G = 0
                For j = 0 To Form1.DataGridView1.RowCount - 2
                    Dim cdd, cdi, cdose As Double
                    cdd = Form1.DataGridView1.Rows(j).Cells("DataGridViewTextBoxColumn1").Value
                    cdi = Form1.DataGridView1.Rows(j).Cells("DataGridViewTextBoxColumn2").Value
                    ' Dip direction plus or minus 180 gives the pole trend. A value of exactly 180
                    ' becomes 360.
                    If cdd <= 180 Then
                        cdd = cdd + 180
                    ElseIf cdd > 180 Then
                        cdd = cdd - 180
                    End If
                    ' The pole plunge is 90 minus the dip.
                    cdi = 90 - cdi
                    Dim rcdd, rcdi, rcdip, rcddd As Double
                    rcdd = cdd * Math.PI / 180
                    rcdi = cdi * Math.PI / 180
                    rcdip = scdd * Math.PI / 180
                    rcddd = scdi * Math.PI / 180
                    ' Terzaghi-style weight for one joint: 1 / |cos| of the angle between its pole
                    ' and the scan line. G1 sums the weights and G counts joints, so G / G1 later
                    ' rescales the weights to average 1. A pole at right angles to the scan line
                    ' gives a zero denominator and an infinite weight.
                    wtoe = 1 / Math.Abs(Math.Cos(rcdd - rcdip) * Math.Cos(rcdi) * Math.Cos(rcddd) + Math.Sin(rcdi) * Math.Sin(rcddd))
                    G1 = wtoe + G1
                    G = G + 1
                Next

            End If
            Dim asdd, asdi As Double
            asdd = TextBox1.Text
            asdi = TextBox2.Text
            Dim fai, faf As Integer
            Dim fa As Integer
            ' Assigning to Integer rounds decimal friction angles to whole degrees.
            fai = TextBox3.Text
            faf = TextBox4.Text
            ' Checked after rounding, so fai must not exceed faf.
            If (fai > faf Or 0 > fai Or fai > 90 Or 0 > faf Or faf > 90) Then
                MsgBox("Invalid Friction Angle Range")
                Exit Sub
            End If

            ' Steps of 10 degrees, so 0 to 35 plots 0, 10, 20, 30.
            For fa = fai To faf Step 10

                'Plotting wedge failure data
                Dim failore, fadd, rfadd, rfad, bita, bitad, tfad As Double
                Dim ntotal, nwedge, nplane As Double
                Dim sys As StreamReader
                Dim sys1 As StreamReader
                Dim sy As StreamReader
                ntotal = 0
                nwedge = 0
                ' Line k of each file describes the same intersection: trend, plunge and weight.
                ' The loop stops only at the end of intdata.txt. All three files are reopened for
                ' every friction angle because each pass reads them to the end.
                sys = New StreamReader("C:\dipanalystdat\intdata.txt")
                sys1 = New StreamReader("C:\dipanalystdat\intdata1.txt")
                sy = New StreamReader("C:\dipanalystdat\wi.txt")
                Try
                ntotal = 0
                nwedge = 0
                While sys.Peek <> -1
                    ntotal = ntotal + 1
                    rfadd = asdi * Math.PI / 180
                    fadd = CDbl(sys.ReadLine())
                    failore = CDbl(sys1.ReadLine())
                    wtoen = CDbl(sy.ReadLine())
                    rfadd = asdi * Math.PI / 180
                    rfad = fa * Math.PI / 180
                    Dim dint, dintd As Double

                    ' Folds the azimuth difference into 0 to 180, e.g. slope 350 and trend 10 give
                    ' 340, which becomes 20.
                    If (Math.Abs(asdd - fadd) <= 180) Then
                        dint = Math.Abs(asdd - fadd)
                    ElseIf (Math.Abs(asdd - fadd) > 180) Then
                        dint = Math.Abs(Math.Abs(asdd - fadd) - 360)
                    End If
                    dintd = dint * Math.PI / 180
                    ' Apparent dip of the slope face along the intersection trend, e.g. slope 60
                    ' and offset 30 give atan(1.732 * 0.866), about 56.3 degrees.
                    bita = Math.Atan(Math.Tan(rfadd) * Math.Cos(dintd))
                    tfad = Math.Abs(bita * 180 / Math.PI)
                    Dim wsum, wcount As Double
                    wsum = Form1.TextBox7.Text
                    wcount = Form1.TextBox8.Text

                    If Form1.CheckBox1.Checked = False Then
                        ' A wedge counts when its trend is within 90 of the slope azimuth and it
                        ' plunges no steeper than the face but at least as steep as the friction
                        ' angle.
                        If (dint <= 90 And failore <= tfad And failore >= fa) Then
                            nwedge = nwedge + 1
                        End If
                        If (dint > 90 And failore > tfad And failore < fa) Then
                            nwedge = nwedge
                        End If

                    ElseIf Form1.CheckBox1.Checked = True Then
                        If (dint <= 90 And failore <= tfad And failore >= fa) Then
                            Dim w As Double
                            ' Weighted count scaled by the TextBox7 / TextBox8 ratio. TextBox8 of
                            ' zero with weighting on is stopped at the start of this handler.
                            w = ((wsum / wcount) * wtoen)
                            nwedge = nwedge + w
                        End If
                        If (dint > 90 And failore > tfad And failore < fa) Then
                            nwedge = nwedge
                        End If

                    End If
                End While

                Dim wip As Double
                ' ntotal and the index are zero when intdata.txt is empty.
                wip = nwedge / Math.Max(ntotal, 1)

                ' fa rarely lands on faf, e.g. fai 5 and faf 30 plot 5, 15, 25 and the bar stops
                ' at 83. A range ending at 0 shows 100.
                ProgressBar1.Value = If(faf = 0, 100, fa / faf * 100)
                Chart1.Series("Wedge Failure Index").Points.AddXY(CDbl(fa), CDbl(wip))

                Finally
                sys.Close()
                sys1.Close()
                sy.Close()
                End Try
            Next fa

            'Plotting planar failure data
            For fa = fai To faf Step 10
                Dim n, nptotal, nplane As Double
                nptotal = 0
                nplane = 0
                For j = 0 To Form1.DataGridView1.RowCount - 2
                    Dim cdd, cdi, cdose As Double
                    Dim pfailore, dint, tfa As Double
                    nptotal = nptotal + 1
                    cdd = Form1.DataGridView1.Rows(j).Cells("DataGridViewTextBoxColumn1").Value
                    cdi = Form1.DataGridView1.Rows(j).Cells("DataGridViewTextBoxColumn2").Value
                    If (Math.Abs(asdd - cdd) <= 180) Then
                        dint = Math.Abs(asdd - cdd)
                    ElseIf (Math.Abs(asdd - cdd) > 180) Then
                        dint = Math.Abs(Math.Abs(asdd - cdd) - 360)
                    End If
                    Dim rdint, rasdi, rfa, rtfa As Double
                    rdint = dint * Math.PI / 180
                    rasdi = asdi * Math.PI / 180
                    ' Apparent slope dip in the joint's dip direction. Planes must lie within 20
                    ' degrees of the slope azimuth.
                    tfa = Math.Atan(Math.Tan(rasdi) * Math.Cos(rdint))
                    pfailore = tfa * 180 / Math.PI

                    If Form1.CheckBox1.Checked = False Then
                        If (dint <= 20 And cdi <= pfailore And cdi >= fa) Then
                            nplane = nplane + 1
                        Else
                            nplane = nplane
                        End If
                    ElseIf Form1.CheckBox1.Checked = True Then
                        If cdd <= 180 Then
                            cdd = cdd + 180
                        ElseIf cdd > 180 Then
                            cdd = cdd - 180
                        End If
                        cdi = 90 - cdi
                        Dim rcdd, rcdi, rcdip, rcddd As Double
                        rcdd = cdd * Math.PI / 180
                        rcdi = cdi * Math.PI / 180
                        rcdip = scdd * Math.PI / 180
                        rcddd = scdi * Math.PI / 180
                        Dim wtoe As Double
                        wtoe = 1 / Math.Abs(Math.Cos(rcdd - rcdip) * Math.Cos(rcdi) * Math.Cos(rcddd) + Math.Sin(rcdi) * Math.Sin(rcddd))
                        Dim wip As Double
                        ' Normalises by mean weight, e.g. weights 1, 2, 3 give G / G1 = 0.5,
                        ' scaling them to 0.5, 1, 1.5.
                        wip = ((G / G1) * (wtoe))
                        ' cdi was turned into the pole plunge above. The test needs the joint dip,
                        ' so it is read again.
                        cdi = Form1.DataGridView1.Rows(j).Cells("DataGridViewTextBoxColumn2").Value

                        If (dint <= 20 And cdi <= pfailore And cdi >= fa) Then
                            nplane = nplane + wip
                        Else
                            nplane = nplane
                        End If
                    End If
                Next j
                Dim pip As Double
                pip = nplane / nptotal

                Chart1.Series("Plane Failure Index").Points.AddXY(CDbl(fa), CDbl(pip))
            Next fa

            ' Plotting toppling failure data


            For fa = fai To faf Step 10
                Dim n, nptotal, ntotal, nwedge, nplane As Double
                Dim crest, cdd, cdi, cdose As Double
                Dim topfailore, diff As Double
                Dim trueangle, toplimit, dd, w, asw, res, tfa As Double
                nplane = 0
                ntotal = 0
                For j = 0 To Form1.DataGridView1.RowCount - 2
                    ntotal = ntotal + 1
                    cdd = Form1.DataGridView1.Rows(j).Cells("DataGridViewTextBoxColumn1").Value
                    cdi = Form1.DataGridView1.Rows(j).Cells("DataGridViewTextBoxColumn2").Value
                    ' Toppling limit before direction correction, e.g. fa 30 and slope 60 give 60.
                    diff = (90 + fa) - asdi
                    ' dd is the direction opposite the slope azimuth, kept in 0 to 360.
                    If asdd + 180 <= 360 Then
                        dd = asdd + 180
                    ElseIf asdd + 180 > 360 Then
                        dd = Math.Abs(360 - (asdd + 180))
                    End If
                    If (Math.Abs(cdd - dd) <= 180) Then
                        w = Math.Abs(cdd - dd)
                    ElseIf (Math.Abs(cdd - dd) > 180) Then
                        w = Math.Abs(Math.Abs(cdd - dd) - 360)
                    End If
                    asw = w * Math.PI / 180
                    tfa = diff * Math.PI / 180
                    ' Reduces the limit by the cosine of the joint's offset from dd.
                    trueangle = Math.Atan(Math.Tan(tfa) * Math.Cos(Math.Abs(asw)))
                    toplimit = Math.Abs(trueangle * 180 / Math.PI)
                    ' A limit above 90 (a face flatter than the friction angle) is kept, so nothing topples.
                    If diff > 90 Then toplimit = diff

                    If Form1.CheckBox1.Checked = False Then
                        ' The raw difference is not wrapped. Joints within 30 degrees of opposite
                        ' the slope pass, e.g. slope 350 and joint 160 give 190.
                        If Math.Abs(asdd - cdd) <= 210 And Math.Abs(asdd - cdd) >= 150 And cdi >= toplimit Then
                            nplane = nplane + 1
                        Else
                            nplane = nplane
                        End If
                    ElseIf Form1.CheckBox1.Checked = True Then
                        If cdd <= 180 Then
                            cdd = cdd + 180
                        ElseIf cdd > 180 Then
                            cdd = cdd - 180
                        End If
                        cdi = 90 - cdi
                        Dim rcdd, rcdi, rcdip, rcddd As Double
                        rcdd = cdd * Math.PI / 180
                        rcdi = cdi * Math.PI / 180
                        rcdip = scdd * Math.PI / 180
                        rcddd = scdi * Math.PI / 180
                        Dim wtoe As Double
                        wtoe = 1 / Math.Abs(Math.Cos(rcdd - rcdip) * Math.Cos(rcdi) * Math.Cos(rcddd) + Math.Sin(rcdi) * Math.Sin(rcddd))
                        Dim wip As Double
                        wip = ((G / G1) * (wtoe))
                        ' Restores the grid values overwritten by the pole conversion.
                        cdd = Form1.DataGridView1.Rows(j).Cells("DataGridViewTextBoxColumn1").Value
                        cdi = Form1.DataGridView1.Rows(j).Cells("DataGridViewTextBoxColumn2").Value
                        If Math.Abs(asdd - cdd) <= 210 And Math.Abs(asdd - cdd) >= 150 And cdi >= toplimit Then
                            nplane = nplane + wip
                        Else
                            nplane = nplane
                        End If
                    End If

                Next j

                Dim pip As Double
                ' Divides by every joint row, not only those facing into the slope.
                pip = nplane / ntotal


                Chart1.Series("Toppling Failure Index").Points.AddXY(CDbl(fa), CDbl(pip))
            Next fa

        End If
    End Sub

    Private Sub Form9_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The filter must be set before ShowDialog to restrict the choice to .bmp.
        SaveFileDialog1.Filter = "bitmap file(*.bmp)|*.bmp"
        Dim result As DialogResult = SaveFileDialog1.ShowDialog()
        If result = DialogResult.OK Then
            SaveFileDialog1.Filter = "bitmap file(*.bmp)|*.bmp"
            Chart1.SaveImage(SaveFileDialog1.FileName, System.Drawing.Imaging.ImageFormat.Bmp)
        End If
    End Sub
End Class
