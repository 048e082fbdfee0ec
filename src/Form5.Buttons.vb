Partial Public Class Form5
    Inherits System.Windows.Forms.Form

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim image As Image
        image = PictureBox1.Image
        SaveFileDialog1.Filter = "bitmap file(*.bmp)|*.bmp"
        Dim myresult As DialogResult
        myresult = SaveFileDialog1.ShowDialog()
        ' Cancelling the dialog writes nothing.
        If myresult = DialogResult.OK Then
            SaveFileDialog1.Filter = "bitmap file(*.bmp)|*.bmp"
            PictureBox1.Image.Save(SaveFileDialog1.FileName, System.Drawing.Imaging.ImageFormat.Bmp)

        End If
    End Sub


    ''' <summary>
    ''' Draws the primitive circle on screen over the current image on every repaint. It is not
    ''' written into the bitmap, so a blank net from Button4 is saved without it.
    ''' </summary>
    Private Sub PictureBox1_Paint1(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint

        Dim myPen As Pen = New Pen(Color.Black)
        Dim k As Integer = 0

        Dim sstring As String = ""
        Dim timage As Image
        timage = PictureBox1.Image
        e.Graphics.DrawEllipse(myPen, New Rectangle(20, 20, 448, 448))
        myPen.Dispose()


    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Blank net: a white bitmap with the title, cardinal labels and 4-pixel ticks just outside
        ' the 448-pixel circle.
        Dim MyBitmap As Bitmap = New Bitmap(510, 510)
        Dim g As Graphics = Graphics.FromImage(MyBitmap)
        Dim MyBrush As SolidBrush = New SolidBrush(Color.Black)
        If Me.PictureBox1.Image IsNot Nothing Then Me.PictureBox1.Image.Dispose()
        Me.PictureBox1.Image = MyBitmap
        g.Clear(Color.White)
        g.DrawString("Lower Hemisphere-Equal Angle Projection", Me.TextBox2.Font, MyBrush, Me.TextBox2.Location)
        g.DrawLine(System.Drawing.Pens.Black, 244, 20, 244, 16)
        g.DrawLine(System.Drawing.Pens.Black, 244, 468, 244, 472)
        g.DrawLine(System.Drawing.Pens.Black, 20, 244, 16, 244)
        g.DrawLine(System.Drawing.Pens.Black, 468, 244, 472, 244)


        g.DrawString("N", Me.TextBox6.Font, MyBrush, 239, 4)
        g.DrawString("W", Me.TextBox6.Font, MyBrush, 3, 238)
        g.DrawString("E", Me.TextBox6.Font, MyBrush, 472, 238)
        g.DrawString("S", Me.TextBox6.Font, MyBrush, 238, 474)
        g.Dispose()
        MyBrush.Dispose()

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim MyBitmap As Bitmap = New Bitmap(510, 510)
        Dim MyBrush As SolidBrush = New SolidBrush(Color.Black)
        Dim g As Graphics = Graphics.FromImage(MyBitmap)

        Dim y0, dd, drplungex, drplungey, drplunge, drdd As Double
        Dim n1, n2, wid, len As Integer
        Dim k As Integer

        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = MyBitmap
        g.Clear(Color.White)
        g.DrawEllipse(System.Drawing.Pens.Black, 20, 20, 448, 448)
        Dim i As Double
        Dim r As Double
        Dim ri As Double
        Dim isme, iAlpha, iBeta As Double
        Dim iOx, iOy, isofta, isoft As Double
        Dim iPx, iPy As Short
        Dim [iN] As Double
        Dim fPpx As Short
        Dim ifhPpy As Integer
        Dim dAzinaly, dbeinaly As Integer
        Dim dcospp As Double
        Dim sdrdda, sdrplunge As Double
        Dim scanTrend, scanPlunge As Double
        Dim dPx, dPy, dPv, dPsum As Double
        Dim dpplanex, dpplaney, dpplanev As Double
        Dim kValue As Double
        Dim jch As Boolean

        ' The bitmap is already cleared with only the circle drawn, so any early exit below leaves
        ' a blank net on screen.
        If Me.CheckBox1.Checked Then
            jch = (Form1.TextBox5.Text = String.Empty) Or (Form1.TextBox6.Text = String.Empty)
            If jch Then MsgBox("Enter scan line trend and plunge in 'Data Entry Page'!") : Exit Sub
            jch = Not IsNumeric(Form1.TextBox5.Text) Or Not IsNumeric(Form1.TextBox6.Text)
            If jch Then MsgBox("Enter numeric values for scan line trend and plunge!") : Exit Sub
            ' The text is compared as numbers. Trend must lie in 0–360 and plunge in 0–90.
            jch = (Form1.TextBox5.Text > 360 Or Form1.TextBox5.Text < 0) Or (Form1.TextBox6.Text < 0 Or Form1.TextBox6.Text > 90)
            If jch Then MsgBox("Invalid scan line trend and plunge!") : Exit Sub

        End If

        jch = (Me.TextBox1.Text = String.Empty) Or (Me.TextBox3.Text = String.Empty) Or (Me.TextBox4.Text = String.Empty) Or (Me.TextBox5.Text = String.Empty)
        If jch = True Then MsgBox("Make a Selection!!") : Exit Sub

        Dim d1 As Integer = Me.TextBox1.Text
        Dim d2 As Integer = Me.TextBox3.Text
        Dim d3 As Integer = Me.TextBox4.Text
        Dim d4 As Integer = Me.TextBox5.Text

        wid = Math.Abs(d3 - d1)
        len = Math.Abs(d4 - d2)
        d1 = Math.Min(d1, d3)
        d2 = Math.Min(d2, d4)

        ' Centre of the selection rectangle, from its upper-left corner. Width and height are taken
        ' as absolute values.
        n1 = CInt(Math.Abs(d1 + wid / 2))
        n2 = CInt(Math.Abs(d2 + len / 2))
        g.DrawEllipse(System.Drawing.Pens.Red, d1, d2, wid, len)

        ' Stops at RowCount − 2, which leaves out the final grid row, the grid's new-entry row
        ' when adding rows is allowed.
        For i = 0 To Form1.DataGridView1.RowCount - 2

            y0 = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value
            dd = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value
            drdd = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn3").Value
            drplunge = dd / 2
            ' Turns the dip direction into the pole trend by adding or subtracting 180°. Going
            ' past 360 changes nothing, because only the sine and cosine of it are used.
            If y0 >= 180 Then
                y0 = y0 + 180
            ElseIf y0 < 180 Then
                y0 = y0 - 180
            End If
            r = y0 * (Math.PI / 180)
            ri = dd * (Math.PI / 180)
            isme = drplunge * (Math.PI / 180)
            ' Equal-angle radius 224·tan(θ/2) from the net centre (244, 244), with θ taken from
            ' the dip column. Example: 90° lands on the 224-pixel primitive circle and 0° lands at
            ' the centre.
            isoft = 224 * Math.Tan(isme)
            ' The third column picks the marker symbol, 1 to 6. Any other value plots no marker,
            ' but the pole is still tested against the selection below.
            If drdd = 1 Then
                ' Screen y grows downward, so north is 244 − cos·R and east is 244 + sin·R. The −3
                ' centres the 6-pixel marker.
                dAzinaly = CInt(244 - Math.Cos(r) * isoft - 3)
                dbeinaly = CInt(Math.Sin(r) * isoft + 244 - 3)
                g.DrawRectangle(System.Drawing.Pens.Black, dbeinaly, dAzinaly, 6, 6)
            ElseIf drdd = 2 Then
                dAzinaly = CInt(244 - Math.Cos(r) * isoft - 3)
                dbeinaly = CInt(Math.Sin(r) * isoft + 244 - 3)
                g.DrawEllipse(System.Drawing.Pens.Black, dbeinaly, dAzinaly, 6, 6)
            ElseIf drdd = 3 Then
                dAzinaly = CInt(244 - Math.Cos(r) * isoft - 3)
                dbeinaly = CInt(Math.Sin(r) * isoft + 244 - 3)
                g.FillRectangle(MyBrush, dbeinaly, dAzinaly, 6, 6)
            ElseIf drdd = 4 Then
                dAzinaly = CInt(244 - Math.Cos(r) * isoft)
                dbeinaly = CInt(Math.Sin(r) * isoft + 244)
                g.DrawLine(Pens.Black, dbeinaly, dAzinaly - 3, dbeinaly, dAzinaly + 3)
                g.DrawLine(Pens.Black, dbeinaly - 3, dAzinaly, dbeinaly + 3, dAzinaly)
            ElseIf drdd = 5 Then
                dAzinaly = CInt(244 - Math.Cos(r) * isoft)
                dbeinaly = CInt(Math.Sin(r) * isoft + 244)
                g.DrawLine(Pens.Black, dbeinaly - 2, dAzinaly - 2, dbeinaly + 2, dAzinaly + 2)
                g.DrawLine(Pens.Black, dbeinaly - 2, dAzinaly + 2, dbeinaly + 2, dAzinaly - 2)
            ElseIf drdd = 6 Then
                dAzinaly = CInt(244 - Math.Cos(r) * isoft)
                dbeinaly = CInt(Math.Sin(r) * isoft + 244)
                g.DrawLine(Pens.Black, dbeinaly - 2, dAzinaly - 2, dbeinaly + 2, dAzinaly + 2)
                g.DrawLine(Pens.Black, dbeinaly - 2, dAzinaly + 2, dbeinaly + 2, dAzinaly - 2)
                g.DrawLine(Pens.Black, dbeinaly - 2, dAzinaly, dbeinaly + 2, dAzinaly)
                g.DrawLine(Pens.Black, dbeinaly, dAzinaly - 2, dbeinaly, dAzinaly + 2)
            End If
        Next

        dcospp = 0
        sdrdda = 0
        sdrplunge = 0
        If Me.CheckBox1.Checked Then
            scanTrend = Form1.TextBox5.Text
            scanPlunge = Form1.TextBox6.Text
            For i = 0 To Form1.DataGridView1.RowCount - 2
                y0 = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value
                dd = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value

                drplunge = dd / 2
                If y0 >= 180 Then
                    y0 = y0 + 180
                ElseIf y0 < 180 Then
                    y0 = y0 - 180
                End If
                r = y0 * (Math.PI / 180)
                ri = dd * (Math.PI / 180)
                isme = drplunge * (Math.PI / 180)
                isoft = 224 * Math.Tan(isme)

                fPpx = CShort(244 - Math.Cos(r) * isoft)
                ifhPpy = CInt(Math.Sin(r) * isoft + 244)
                ' Ellipse test: a normalised distance of at most 1 from the centre (n1, n2) means
                ' the pole lies inside the outlined selection. x is scaled by the width and y by
                ' the height.
                If ((ifhPpy - n1) ^ 2 / (wid / 2) ^ 2 + (fPpx - n2) ^ 2 / (len / 2) ^ 2) <= 1 Then
                    g.DrawEllipse(System.Drawing.Pens.Red, ifhPpy - 2, fPpx - 2, 4, 4)
                    y0 = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value
                    dd = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value
                    If y0 <= 180 Then
                        y0 = y0 + 180

                    ElseIf y0 > 180 Then
                        y0 = y0 - 180
                    End If

                    ' Pole plunge is 90° minus the dip.
                    dd = 90 - dd

                    iAlpha = y0 * (Math.PI / 180)
                    iBeta = dd * (Math.PI / 180)
                    iOx = scanTrend * (Math.PI / 180)
                    iOy = scanPlunge * (Math.PI / 180)
                    ' The raw scan-line weight is 1 over the absolute cosine between the pole
                    ' (trend iAlpha, plunge iBeta) and the scan line. A pole parallel to the line
                    ' gets 1, and one at 60° to it gets 2. This pass only builds the sum and count
                    ' used later to normalise.
                    sdrplunge = 1 / Math.Abs(Math.Cos(iAlpha - iOx) * Math.Cos(iBeta) * Math.Cos(iOy) + Math.Sin(iBeta) * Math.Sin(iOy))
                    sdrdda = sdrplunge + sdrdda
                    dcospp = dcospp + 1
                End If
            Next
        End If
        k = 0
        dPx = 0
        dPy = 0
        dPv = 0
        isofta = 0


        For i = 0 To Form1.DataGridView1.RowCount - 2
            y0 = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value
            dd = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value
            drplunge = dd / 2
            If y0 >= 180 Then
                y0 = y0 + 180
            ElseIf y0 < 180 Then
                y0 = y0 - 180
            End If
            r = y0 * (Math.PI / 180)
            ri = dd * (Math.PI / 180)
            isme = drplunge * (Math.PI / 180)
            isoft = 224 * Math.Tan(isme)
            fPpx = CShort(244 - Math.Cos(r) * isoft)
            ifhPpy = CInt(Math.Sin(r) * isoft + 244)
            If ((ifhPpy - n1) ^ 2 / (wid / 2) ^ 2 + (fPpx - n2) ^ 2 / (len / 2) ^ 2) <= 1 Then
                g.DrawEllipse(System.Drawing.Pens.Red, ifhPpy - 2, fPpx - 2, 4, 4)
                k = k + 1
                If Me.CheckBox1.Checked = False Then
                    isofta = 1
                ElseIf Me.CheckBox1.Checked Then
                    y0 = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value
                    dd = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value

                    If y0 <= 180 Then
                        y0 = y0 + 180
                    ElseIf y0 > 180 Then
                        y0 = y0 - 180
                    End If

                    dd = 90 - dd

                    iAlpha = y0 * (Math.PI / 180)
                    iBeta = dd * (Math.PI / 180)
                    iOx = scanTrend * (Math.PI / 180)
                    iOy = scanPlunge * (Math.PI / 180)
                    [iN] = 1 / Math.Abs(Math.Cos(iAlpha - iOx) * Math.Cos(iBeta) * Math.Cos(iOy) + Math.Sin(iBeta) * Math.Sin(iOy))
                    ' Scales each raw weight by count over sum, so the selected weights average 1.
                    ' Example: raw weights 1 and 3 give 2/4 × 1 = 0.5 and 2/4 × 3 = 1.5.
                    isofta = dcospp / sdrdda * [iN]
                End If

                drplungex = isofta * Math.Cos(ri) * Math.Cos(r)
                drplungey = isofta * Math.Cos(ri) * Math.Sin(r)
                drdd = isofta * Math.Sin(ri)

                dPx = drplungex + dPx
                dPy = drplungey + dPy
                dPv = drdd + dPv

                ' The mean is renormalised after every selected pole. Only the values left after
                ' the loop are reported.
                dPsum = Math.Pow(dPx, 2) + Math.Pow(dPy, 2) + Math.Pow(dPv, 2)
                dpplanex = 1 / Math.Sqrt(dPsum) * dPx
                dpplaney = 1 / Math.Sqrt(dPsum) * dPy
                dpplanev = 1 / Math.Sqrt(dPsum) * dPv

                ' Atan only spans −90° to 90°, so the signs of the x and y components shift the
                ' trend below. A component of exactly zero matches no branch.
                iPx = CShort(180 / Math.PI * Math.Atan(dpplaney / dpplanex))

                iPy = CShort(180 / Math.PI * Math.Asin(dpplanev))

                If dpplanex > 0 And dpplaney > 0 Then
                    iPx = iPx + 180
                ElseIf dpplanex < 0 And dpplaney > 0 Then
                    iPx = iPx + 360
                ElseIf dpplanex < 0 And dpplaney < 0 Then
                    iPx = iPx
                ElseIf dpplanex > 0 And dpplaney < 0 Then
                    iPx = iPx + 180
                End If
            End If
            ' When k equals R (no pole selected yet, or all selected vectors parallel) the formula
            ' would divide by zero, so NA is shown instead.
            If k = Math.Sqrt(dPsum) Then
                Me.TextBox9.Text = "k = NA"
            Else
                ' Concentration estimate (k − 1) / (k − R), where R is the resultant length.
                ' Example: 10 poles with R = 9.5 give 9 / 0.5 = 18. It runs on every row, so the
                ' value left after the last row is the one reported.
                kValue = Math.Round((k - 1) / (k - Math.Sqrt(dPsum)), 1)
                Me.TextBox9.Text = "k =" & kValue
            End If
        Next

        Me.TextBox12.Text = "Total Selected=" & k
        ' After the For loop, i is one past the last index, so it equals the number of data rows
        ' read.
        Me.TextBox6.Text = "N=" & i

        Me.TextBox13.Text = "Poles"

        g.DrawString(Me.TextBox13.Text, Me.TextBox6.Font, MyBrush, Me.TextBox13.Location)
        g.DrawString(Me.TextBox6.Text, Me.TextBox6.Font, MyBrush, Me.TextBox6.Location)
        g.DrawString(Me.TextBox12.Text, Me.TextBox6.Font, MyBrush, Me.TextBox12.Location)
        g.DrawString("Lower Hemisphere-Equal Angle Projection", Me.TextBox2.Font, MyBrush, Me.TextBox2.Location)
        g.DrawLine(System.Drawing.Pens.Black, 244, 20, 244, 16)
        g.DrawLine(System.Drawing.Pens.Black, 244, 468, 244, 472)
        g.DrawLine(System.Drawing.Pens.Black, 20, 244, 16, 244)
        g.DrawLine(System.Drawing.Pens.Black, 468, 244, 472, 244)

        g.DrawString("N", Me.TextBox6.Font, MyBrush, 239, 4)
        g.DrawString("W", Me.TextBox6.Font, MyBrush, 3, 238)
        g.DrawString("E", Me.TextBox6.Font, MyBrush, 472, 238)
        g.DrawString("S", Me.TextBox6.Font, MyBrush, 238, 474)
        ' A selection with no pole in it gives no set.
        If k = 0 Then MsgBox("Make a Selection!!") : Exit Sub
        Form6.Show()
        Form6.TextBox1.Text = Form1.TextBox1.Text
        Form6.TextBox2.Text = Form1.TextBox2.Text
        Form6.TextBox3.Text = Form1.TextBox3.Text
        Dim n As Integer
        n = Form6.DataGridView1.Rows.Add
        Form6.DataGridView1.Rows(n).Cells(0).Value = n + 1
        Form6.DataGridView1.Rows(n).Cells(1).Value = Math.Round(iPx, 1)
        Form6.DataGridView1.Rows(n).Cells(2).Value = Math.Round(iPy, 1)
        ' Share of all data rows that fell in the selection, as a percentage.
        Form6.DataGridView1.Rows(n).Cells(3).Value = Math.Round(k / i * 100, 1)
        Form6.DataGridView1.Rows(n).Cells(4).Value = kValue
        g.Dispose()
        MyBrush.Dispose()
    End Sub


End Class
