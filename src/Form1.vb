''' <summary>
''' Data Entry Page: the discontinuity grid and the slope and scan-line values that the other
''' windows read, and a button that opens each of them.
''' </summary>
Public Class Form1

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Form5.Show()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Form2.Show()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Form3.Show()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Form4.Show()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Form9.Show()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Form6.Show()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Plane.Show()
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Form8.Show()
    End Sub

    ''' <summary>
    ''' Discontinuity Intersection Calculator: writes the line of intersection of every pair of data
    ''' rows i < j, one line per pair, as trend to intdata.txt, plunge to intdata1.txt and raw
    ''' scan-line weight to wi.txt. TextBox7 gets the number of lines and TextBox8 the sum of the
    ''' weights, so that TextBox7 / TextBox8 x weight averages 1.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim i, j, count As Integer
        Dim a11, a12, d11, d12, ax, ay, az, dipdir1, plunge1, dipdir, weight, sumw As Double
        DataGridView1.EndEdit()

        If CheckBox1.Checked = True Then
            If TextBox5.Text = String.Empty Or TextBox6.Text = String.Empty Then
                MsgBox("Enter scan line trend and plunge!")
                Exit Sub
            ElseIf Not IsNumeric(TextBox5.Text) Or Not IsNumeric(TextBox6.Text) Then
                MsgBox("Enter numeric values for scan line trend and plunge!")
                Exit Sub
            ElseIf TextBox5.Text > 360 Or TextBox5.Text < 0 Or TextBox6.Text < 0 Or TextBox6.Text > 90 Then
                MsgBox("Invalid scan line trend and plunge!")
                Exit Sub
            End If
        End If
        For i = 0 To DataGridView1.RowCount - 2
            If DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value = String.Empty Or DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value = String.Empty Then
                MsgBox("Missing Dip Direction, Dip data!")
                Exit Sub
            End If
            If Not IsNumeric(DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value) Or Not IsNumeric(DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value) Then
                MsgBox("Enter numeric values for Dip Direction and Dip!")
                Exit Sub
            End If
            If DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value > 360 Or DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value > 90 Or DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value < 0 Or DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value < 0 Then
                MsgBox("Invalid Dip Direction and/or Dip Entered!!" & DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value & "," & DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value)
                Exit Sub
            End If
        Next i

        Dim intdata As New System.IO.StreamWriter("C:\dipanalystdat\intdata.txt")
        Dim intdata1 As New System.IO.StreamWriter("C:\dipanalystdat\intdata1.txt")
        Dim wi As New System.IO.StreamWriter("C:\dipanalystdat\wi.txt")
        ' Each row's scan-line weight, worked out once; with weighting off no scan line is read
        ' and every weight is 0.
        Dim weights(DataGridView1.RowCount - 2) As Double
        If CheckBox1.Checked = True Then
            For i = 0 To DataGridView1.RowCount - 2
                weights(i) = ScanLineWeight(i)
            Next i
        End If
        count = 0
        sumw = 0
        For i = 0 To DataGridView1.RowCount - 3
            For j = i + 1 To DataGridView1.RowCount - 2
                a11 = CDbl(DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value) * (Math.PI / 180)
                a12 = CDbl(DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value) * (Math.PI / 180)
                d11 = CDbl(DataGridView1.Rows(j).Cells("DataGridViewTextBoxColumn1").Value) * (Math.PI / 180)
                d12 = CDbl(DataGridView1.Rows(j).Cells("DataGridViewTextBoxColumn2").Value) * (Math.PI / 180)
                ' The same cross product and quadrant table as the stereonet's Intersections mode.
                ' A vector that comes out exactly zero (two horizontal planes) gives a NaN plunge,
                ' and a vector with a zero component keeps the previous pair's trend.
                ax = -1 * (Math.Cos(a11) * Math.Sin(a12) * Math.Cos(d12)) + (Math.Cos(a12) * Math.Cos(d11) * Math.Sin(d12))
                ay = -1 * (Math.Sin(a11) * Math.Sin(a12) * Math.Cos(d12)) + (Math.Cos(a12) * Math.Sin(d11) * Math.Sin(d12))
                az = -1 * (Math.Sin(a11) * Math.Sin(a12) * Math.Cos(d11) * Math.Sin(d12)) + (Math.Cos(a11) * Math.Sin(a12) * Math.Sin(d11) * Math.Sin(d12))
                dipdir1 = Math.Atan(ax / ay) * (180 / Math.PI)
                plunge1 = Math.Asin(Math.Abs(az) / Math.Sqrt(ax ^ 2 + ay ^ 2 + az ^ 2)) * (180 / Math.PI)
                If ax > 0 And ay > 0 And az < 0 Then
                    dipdir = 180 - dipdir1
                ElseIf ax < 0 And ay < 0 And az > 0 Then
                    dipdir = 180 - dipdir1
                ElseIf ax < 0 And ay > 0 And az < 0 Then
                    dipdir = 180 - dipdir1
                ElseIf ax > 0 And ay < 0 And az > 0 Then
                    dipdir = 180 - dipdir1
                ElseIf ax > 0 And ay > 0 And az > 0 Then
                    dipdir = 360 - dipdir1
                ElseIf ax < 0 And ay < 0 And az < 0 Then
                    dipdir = 360 - dipdir1
                ElseIf ax < 0 And ay > 0 And az > 0 Then
                    dipdir = -1 * dipdir1
                ElseIf ax > 0 And ay < 0 And az < 0 Then
                    dipdir = -1 * dipdir1
                End If

                weight = weights(i) * weights(j)
                intdata.WriteLine(dipdir)
                intdata1.WriteLine(plunge1)
                wi.WriteLine(weight)
                count = count + 1
                sumw = sumw + weight
            Next j
        Next i
        intdata.Close()
        intdata1.Close()
        wi.Close()
        TextBox7.Text = count
        TextBox8.Text = sumw
    End Sub

    ''' <summary>
    ''' 1/|cos| of the angle between a row's pole and the scan line (TextBox5 trend, TextBox6
    ''' plunge), the weight that the other forms give one plane.
    ''' </summary>
    Private Function ScanLineWeight(ByVal row As Integer) As Double
        Dim dipdoof, dip, psi, plunge As Double
        dipdoof = CDbl(DataGridView1.Rows(row).Cells("DataGridViewTextBoxColumn1").Value)
        dip = CDbl(DataGridView1.Rows(row).Cells("DataGridViewTextBoxColumn2").Value)
        psi = CDbl(TextBox5.Text)
        plunge = CDbl(TextBox6.Text)
        If dipdoof <= 180 Then
            dipdoof = dipdoof + 180
        ElseIf dipdoof > 180 Then
            dipdoof = dipdoof - 180
        End If
        dip = 90 - dip
        Return 1 / Math.Abs((Math.Cos((dipdoof - psi) * (Math.PI / 180)) * Math.Cos(dip * (Math.PI / 180)) * Math.Cos(plunge * (Math.PI / 180))) + (Math.Sin(dip * (Math.PI / 180)) * Math.Sin(plunge * (Math.PI / 180))))
    End Function
End Class
