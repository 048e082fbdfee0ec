' Draws a lower-hemisphere equal-angle net of the poles listed in Form1.DataGridView1 and lets the
' user drag out an ellipse to select poles and get their mean orientation and a concentration
' value. The net is a circle of radius 224 centred at pixel (244,244) on a new 510 by 510 bitmap,
' which each press and each click builds again. A mouse press stores its point in TextBox1 and
' TextBox3 and replots the poles. The click that follows reads that point back, uses its own point
' as the opposite corner of the box, and replots with the selected poles ringed in red. Moving the
' mouse shows the orientation under the cursor on Button7 and Button8.
Partial Public Class Form5
    Inherits System.Windows.Forms.Form

    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    ''' <summary>
    ''' TextBox4 and TextBox5 receive the release point of a selection, and TextBox1 and TextBox3
    ''' hold the press point that the click handler reads back.
    ''' </summary>
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Shows the default instance of Form7 and leaves this form open.
        Form7.Show()
    End Sub

    Private Sub PictureBox1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseClick
        Dim x1, y1 As Integer
        Dim a, b As Integer
        Dim azis, akt As Integer
        Dim myBitmap As New Bitmap(510, 510) 'creates new bitmap
        Dim brush1 As SolidBrush = New SolidBrush(Color.Black)
        Dim grafik As Graphics
        Dim symbol As Double
        Dim i As Double
        Dim hesap, hesap2 As Double
        Dim doc As Double
        Dim gun As Short
        Dim dip, dis, nSum, dSum, teta, hand, FF As Double
        Dim new_x_asix, new_y_asix As Integer
        Dim dipDirection As Double
        Dim new_y_asix1 As Short
        Dim baslik As Short
        Dim new_x_asix4 As Integer
        Dim p2, p4, r As Double
        Dim p3 As Integer
        grafik = Graphics.FromImage(myBitmap)
        ' Each event makes a new bitmap, so the previous image is disposed before it is replaced
        ' and earlier bitmaps do not pile up.
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = myBitmap
        grafik.Clear(Color.White) 'background will change to white
        grafik.DrawEllipse(Pens.Black, 20, 20, 448, 448)
        ' Both branches store the click point. A point exactly on the circle, at squared distance
        ' 50176, matches neither branch, so x1 and y1 stay 0.
        If Math.Pow((e.X - 244), 2) + Math.Pow((e.Y - 244), 2) < 224 * 224 Then
            TextBox4.Text = e.X
            TextBox5.Text = e.Y
            x1 = CInt(TextBox4.Text)
            y1 = CInt(TextBox5.Text)
        ElseIf Math.Pow((e.X - 244), 2) + Math.Pow((e.Y - 244), 2) > 224 * 224 Then
            TextBox4.Text = e.X
            TextBox5.Text = e.Y
            x1 = CInt(TextBox4.Text)
            y1 = CInt(TextBox5.Text)
        End If

        ' Reads back the press point stored by the MouseDown handler, so a press must come before
        ' the click. The implicit string-to-Integer conversion needs both boxes to hold whole
        ' numbers.
        akt = TextBox1.Text
        azis = TextBox3.Text
        ' Example: a press at (300,100) and a release at (200,180) give a=100 and b=80, and the
        ' Math.Min lines move the corner to (200,100).
        a = Math.Abs(x1 - akt)
        b = Math.Abs(y1 - azis)
        akt = Math.Min(akt, x1)
        azis = Math.Min(azis, y1)
        'drawing of selection elepsed for area mean
        Dim X As Integer = Math.Abs(akt + a / 2)
        Dim y2 As Integer = Math.Abs(azis + b / 2)

        ' The ellipse extends right and down from the upper-left corner of the dragged box, by
        ' the absolute drag sizes. The test below uses the same box, with centre (akt + a/2,
        ' azis + b/2).
        grafik.DrawEllipse(Pens.Red, akt, azis, a, b)
        For i = 0 To Form1.DataGridView1.RowCount - 2
            ' RowCount - 2 stops one row short of the grid's last row. The cell values convert
            ' implicitly to Double.
            dipDirection = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value
            dip = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value
            symbol = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn3").Value
            p4 = dip / 2
            ' Turning the dip direction by 180 degrees gives the azimuth of the pole, which lies
            ' opposite the dip direction. Adding or subtracting 180 gives the same sine and cosine
            ' below.
            If dipDirection >= 180 Then
                dipDirection = dipDirection + 180
            ElseIf dipDirection < 180 Then
                dipDirection = dipDirection - 180
            End If
            hand = dipDirection * (Math.PI / 180)
            FF = dip * (Math.PI / 180)
            p2 = p4 * (Math.PI / 180)
            ' Equal-angle radius of the pole is 224 times tan(dip/2). Example: dip 60 with dip
            ' direction 90 gives hand = -90 degrees and dis ≈ 129.3, so the pole lands at about
            ' (115,244), west of centre.
            dis = 224 * Math.Tan(p2)
            ' Symbol codes pick the marker: 1 open square, 2 open circle, 3 filled square, 4 plus,
            ' 5 cross, 6 cross over plus. Any other value draws nothing. Codes 1 to 3 move the
            ' corner back by 3 so the 6-pixel marker is centred on the pole.
            If symbol = 1 Then
                ' Cosine is subtracted because screen y grows downward while north is at the top
                ' of the net.
                new_y_asix = 244 - (Math.Cos(hand) * dis) - 3
                new_x_asix = Math.Sin(hand) * dis + 244 - 3
                grafik.DrawRectangle(Pens.Black(), new_x_asix, new_y_asix, 6, 6)
            ElseIf symbol = 2 Then
                new_y_asix = 244 - (Math.Cos(hand) * dis) - 3
                new_x_asix = Math.Sin(hand) * dis + 244 - 3
                grafik.DrawEllipse(Pens.Black(), new_x_asix, new_y_asix, 6, 6)
            ElseIf symbol = 3 Then
                new_y_asix = 244 - (Math.Cos(hand) * dis) - 3
                new_x_asix = Math.Sin(hand) * dis + 244 - 3
                grafik.FillRectangle(brush1, new_x_asix, new_y_asix, 6, 6)
            ElseIf symbol = 4 Then

                new_y_asix = 244 - (Math.Cos(hand) * dis)
                new_x_asix = Math.Sin(hand) * dis + 244
                grafik.DrawLine(Pens.Black(), new_x_asix, new_y_asix - 3, new_x_asix, new_y_asix + 3)
                grafik.DrawLine(Pens.Black(), new_x_asix - 3, new_y_asix, new_x_asix + 3, new_y_asix)
            ElseIf symbol = 5 Then
                new_y_asix = 244 - (Math.Cos(hand) * dis)
                new_x_asix = Math.Sin(hand) * dis + 244
                grafik.DrawLine(Pens.Black(), new_x_asix - 2, new_y_asix - 2, new_x_asix + 2, new_y_asix + 2)
                grafik.DrawLine(Pens.Black(), new_x_asix - 2, new_y_asix + 2, new_x_asix + 2, new_y_asix - 2)

            ElseIf symbol = 6 Then
                new_y_asix = 244 - (Math.Cos(hand) * dis)
                new_x_asix = Math.Sin(hand) * dis + 244
                grafik.DrawLine(Pens.Black(), new_x_asix - 2, new_y_asix - 2, new_x_asix + 2, new_y_asix + 2)
                grafik.DrawLine(Pens.Black(), new_x_asix - 2, new_y_asix + 2, new_x_asix + 2, new_y_asix - 2)
                grafik.DrawLine(Pens.Black(), new_x_asix - 2, new_y_asix, new_x_asix + 2, new_y_asix)
                grafik.DrawLine(Pens.Black(), new_x_asix, new_y_asix - 2, new_x_asix, new_y_asix + 2)

            End If
        Next

        ' Counters and vector sums start from zero on each click, so only the current selection is
        ' averaged.
        p3 = 0
        nSum = 0
        teta = 0
        dSum = 0
        ' This second pass repeats the projection without markers so that each pole's pixel can be
        ' tested against the selection ellipse.
        For i = 0 To Form1.DataGridView1.RowCount - 2
            dipDirection = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value
            dip = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value
            p4 = dip / 2
            If dipDirection >= 180 Then
                dipDirection = dipDirection + 180
            ElseIf dipDirection < 180 Then
                dipDirection = dipDirection - 180
            End If
            hand = dipDirection * (Math.PI / 180)
            FF = dip * (Math.PI / 180)
            p2 = p4 * (Math.PI / 180)
            dis = 224 * Math.Tan(p2)
            new_y_asix1 = 244 - (Math.Cos(hand) * dis)
            new_x_asix4 = Math.Sin(hand) * dis + 244
            ' Standard ellipse test with semi-axes a/2 and b/2 about the box centre. A zero-width
            ' or zero-height box divides by zero in Double arithmetic, giving Infinity or NaN, so
            ' the test fails and nothing is selected.
            If Math.Pow((new_x_asix4 - X), 2) / Math.Pow(a / 2, 2) + Math.Pow((new_y_asix1 - y2), 2) / Math.Pow(b / 2, 2) <= 1 Then
                grafik.DrawEllipse(Pens.Red(), new_x_asix4 - 2, new_y_asix1 - 2, 4, 4)
                p3 = p3 + 1
                'mean dip and dip direction according to spherical method
                Dim n As Double = (Math.Cos(FF) * Math.Cos(hand))
                Dim e1 As Double = (Math.Cos(FF) * Math.Sin(hand))
                Dim d As Double = (Math.Sin(FF))
                nSum = n + nSum
                teta = e1 + teta
                dSum = d + dSum
                ' r is the squared length of the summed vector. Math.Sqrt(r) is the resultant
                ' length, which divides each sum to make the mean a unit vector.
                r = (nSum ^ 2) + (teta ^ 2) + (dSum ^ 2)
                hesap = (1 / Math.Sqrt(r)) * nSum 'mean of north
                hesap2 = (1 / Math.Sqrt(r)) * teta 'mean of east 
                doc = (1 / Math.Sqrt(r)) * dSum 'mean of down
                ' gun is the arctangent of east over north, limited to -90..90 and rounded into a
                ' Short, and the branches below place it in its quadrant. Example: north -0.5 and
                ' east 0.5 give gun = -45, shown as 315.
                gun = 180 / Math.PI * Math.Atan(hesap2 / hesap)
                baslik = 180 / Math.PI * Math.Asin(doc)
                'determination of mean dip direction
                If hesap > 0 And hesap2 > 0 Then
                    TextBox7.Text = "Mean Dip Direction=" + (gun + 180).ToString
                    TextBox8.Text = "Mean Dip=" + (baslik).ToString
                ElseIf hesap < 0 And hesap2 > 0 Then
                    TextBox7.Text = "Mean Dip Direction=" + (gun + 360).ToString
                    TextBox8.Text = "Mean Dip=" + (baslik).ToString
                ElseIf hesap < 0 And hesap2 < 0 Then
                    TextBox7.Text = "Mean Dip Direction=" + (gun).ToString
                    TextBox8.Text = "Mean Dip=" + (baslik).ToString
                ElseIf hesap > 0 And hesap2 < 0 Then
                    TextBox7.Text = "Mean Dip Direction=" + (gun + 180).ToString
                    TextBox8.Text = "Mean Dip=" + (baslik).ToString
                End If
            End If
            ' This runs for every row, selected or not, using the sums so far. The equality guards
            ' the division: with nothing selected, p3 and r are both 0 and NA is shown. Example: 3
            ' poles with resultant length 2.9 give k = 2 / 0.1 = 20.
            If p3 = Math.Sqrt(r) Then
                TextBox9.Text = "k = NA"
            Else
                'calculation of k from spherical method
                Dim k As Double = (p3 - 1) / (p3 - Math.Sqrt(r))
                TextBox9.Text = "k =" + CStr(k)
            End If

        Next
        TextBox12.Text = "Total Selected=" + (p3).ToString
        ' After the loop the Double counter has moved one past its upper bound, so i equals
        ' RowCount - 1. With 5 grid rows this shows N=4, and with fewer than 2 rows it stays 0.
        TextBox6.Text = "N=" + CStr(i)
        TextBox13.Text = "Poles"

        ' The labels are painted into the bitmap at their text boxes' positions, all in TextBox6's
        ' font, so they become part of the image.
        grafik.DrawString(TextBox13.Text, TextBox6.Font, brush1, TextBox13.Location)
        grafik.DrawString(TextBox6.Text, TextBox6.Font, brush1, TextBox6.Location)
        grafik.DrawString(TextBox12.Text, TextBox6.Font, brush1, TextBox12.Location)
        grafik.DrawString("Lower Hemisphere-Equal Angle Projection", TextBox2.Font, brush1, TextBox2.Location)
        ' Four 4-pixel ticks stand just outside the circle at north, south, west and east, with
        ' compass letters beside them.
        grafik.DrawLine(Pens.Black, 244, 20, 244, 16)
        grafik.DrawLine(Pens.Black, 244, 468, 244, 472)
        grafik.DrawLine(Pens.Black, 20, 244, 16, 244)
        grafik.DrawLine(Pens.Black, 468, 244, 472, 244)
        grafik.DrawString("N", TextBox6.Font, brush1, 239, 4)
        grafik.DrawString("W", TextBox6.Font, brush1, 3, 238)
        grafik.DrawString("E", TextBox6.Font, brush1, 472, 238)
        grafik.DrawString("S", TextBox6.Font, brush1, 238, 474)
        ' The graphics object and brush are released here. The bitmap stays with PictureBox1 until
        ' the next press or click replaces it.
        grafik.Dispose()
        brush1.Dispose()
    End Sub

    ''' <summary>
    ''' Starts a selection by clearing the picture, recording the press point and replotting every
    ''' pole in black. This handler draws the title, ticks and compass letters, but not the net
    ''' circle or the count labels.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        Dim x1, y1 As String
        Dim brush1 As SolidBrush = New SolidBrush(Color.Black)
        Dim myBitmap As New Bitmap(510, 510) 'creates new bitmap
        Dim grafik As Graphics
        Dim FF, dis, hand As Double
        Dim FFF As Short
        Dim new_x_asix, new_y_asix As Integer
        Dim baslik As Short
        Dim i, dipDirection As Double
        Dim dip, p4 As Double
        Dim doc As Short
        Dim p2 As Double
        Dim symbol As Double
        grafik = Graphics.FromImage(myBitmap)
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = myBitmap
        grafik.Clear(Color.White) 'background will change to white

        If e.X <> 244 Or e.Y <> 244 Then
            baslik = 180 / Math.PI * Math.Atan((e.X - 244) / (244 - e.Y))
        End If
        doc = 180 / Math.PI * Math.Atan(Math.Sqrt((e.X - 244) ^ 2 + (244 - e.Y) ^ 2) / 224)
        FFF = 90 - 2 * doc

        ' As in the click handler, a press exactly on the circle matches neither branch, so
        ' TextBox1 and TextBox3 keep their previous values.
        If Math.Pow((e.X - 244), 2) + Math.Pow((e.Y - 244), 2) < 224 * 224 Then
            TextBox1.Text = e.X
            TextBox3.Text = e.Y
            x1 = TextBox1.Text
            y1 = TextBox3.Text
        ElseIf Math.Pow((e.X - 244), 2) + Math.Pow((e.Y - 244), 2) > 224 * 224 Then
            TextBox1.Text = e.X
            TextBox3.Text = e.Y
            x1 = TextBox1.Text
            y1 = TextBox3.Text
        End If
        ' draw the point of the polar.
        For i = 0 To Form1.DataGridView1.RowCount - 2
            ' Uses the same projection and markers as the click handler's first loop, so a press
            ' and the click after it draw each pole at the same pixel.
            dipDirection = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value
            dip = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value
            symbol = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn3").Value
            p4 = dip / 2
            If dipDirection >= 180 Then
                dipDirection = dipDirection + 180
            ElseIf dipDirection < 180 Then
                dipDirection = dipDirection - 180
            End If
            hand = dipDirection * (Math.PI / 180)
            FF = dip * (Math.PI / 180)
            p2 = p4 * (Math.PI / 180)
            dis = 224 * Math.Tan(p2)
            If symbol = 1 Then
                new_y_asix = 244 - (Math.Cos(hand) * dis) - 3
                new_x_asix = Math.Sin(hand) * dis + 244 - 3
                grafik.DrawRectangle(Pens.Black(), new_x_asix, new_y_asix, 6, 6)

            ElseIf symbol = 2 Then
                new_y_asix = 244 - (Math.Cos(hand) * dis) - 3
                new_x_asix = Math.Sin(hand) * dis + 244 - 3
                grafik.DrawEllipse(Pens.Black(), new_x_asix, new_y_asix, 6, 6)

            ElseIf symbol = 3 Then
                new_y_asix = 244 - (Math.Cos(hand) * dis) - 3
                new_x_asix = Math.Sin(hand) * dis + 244 - 3
                grafik.FillRectangle(brush1, new_x_asix, new_y_asix, 6, 6)

            ElseIf symbol = 4 Then

                new_y_asix = 244 - (Math.Cos(hand) * dis)
                new_x_asix = Math.Sin(hand) * dis + 244

                grafik.DrawLine(Pens.Black(), new_x_asix, new_y_asix - 3, new_x_asix, new_y_asix + 3)
                grafik.DrawLine(Pens.Black(), new_x_asix - 3, new_y_asix, new_x_asix + 3, new_y_asix)

            ElseIf symbol = 5 Then
                new_y_asix = 244 - (Math.Cos(hand) * dis)
                new_x_asix = Math.Sin(hand) * dis + 244
                grafik.DrawLine(Pens.Black(), new_x_asix - 2, new_y_asix - 2, new_x_asix + 2, new_y_asix + 2)
                grafik.DrawLine(Pens.Black(), new_x_asix - 2, new_y_asix + 2, new_x_asix + 2, new_y_asix - 2)

            ElseIf symbol = 6 Then
                new_y_asix = 244 - (Math.Cos(hand) * dis)
                new_x_asix = Math.Sin(hand) * dis + 244
                grafik.DrawLine(Pens.Black(), new_x_asix - 2, new_y_asix - 2, new_x_asix + 2, new_y_asix + 2)
                grafik.DrawLine(Pens.Black(), new_x_asix - 2, new_y_asix + 2, new_x_asix + 2, new_y_asix - 2)
                grafik.DrawLine(Pens.Black(), new_x_asix - 2, new_y_asix, new_x_asix + 2, new_y_asix)
                grafik.DrawLine(Pens.Black(), new_x_asix, new_y_asix - 2, new_x_asix, new_y_asix + 2)

            End If
        Next
        ' The label text is set here, but this handler does not paint it.
        TextBox13.Text = "Poles"

        grafik.DrawString("Lower Hemisphere-Equal Angle Projection", TextBox2.Font, brush1, TextBox2.Location)
        grafik.DrawLine(Pens.Black, 244, 20, 244, 16)
        grafik.DrawLine(Pens.Black, 244, 468, 244, 472)
        grafik.DrawLine(Pens.Black, 20, 244, 16, 244)
        grafik.DrawLine(Pens.Black, 468, 244, 472, 244)
        grafik.DrawString("N", TextBox6.Font, brush1, 239, 4)
        grafik.DrawString("W", TextBox6.Font, brush1, 3, 238)
        grafik.DrawString("E", TextBox6.Font, brush1, 472, 238)
        grafik.DrawString("S", TextBox6.Font, brush1, 238, 474)
        grafik.Dispose()
        brush1.Dispose()

    End Sub

    ''' <summary>
    ''' Live readout of the orientation under the cursor. The whole row y = 244 is skipped to avoid
    ''' dividing by zero, which leaves the last readout in place.
    ''' </summary>
    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        Dim DipX As Short
        Dim DipY As Double
        If e.Y <> 244 Then
            ' Worked quadrants for offsets of 100 pixels: north-east gives atan(1) = 45;
            ' south-east gives -45 + 180 = 135; south-west gives 45 + 180 = 225; north-west gives
            ' -45 + 360 = 315.
            DipX = 180 / Math.PI * Math.Atan((e.X - 244) / (244 - e.Y))
            ' DipY is half the angle from the centre, so 90 - 2*DipY is shown as dip. Example: 129
            ' pixels from centre gives about 29.9 degrees, which is shown as Dip 30.2.
            DipY = 180 / Math.PI * Math.Atan(Math.Sqrt(Math.Pow((e.X - 244), 2) + Math.Pow((244 - e.Y), 2)) / 224)

            If Math.Pow((e.X - 244), 2) + Math.Pow((e.Y - 244), 2) < 224 * 224 Then
                If e.X >= 244 And e.Y < 244 Then
                    Button7.Text = "Dip Direction:" + DipX.ToString
                    Button8.Text = "Dip:" + CStr(Math.Round(90 - 2 * DipY, 1))
                ElseIf e.X >= 244 And e.Y >= 244 Then
                    Button7.Text = "Dip Direction:" + (DipX + 180).ToString
                    Button8.Text = "Dip:" + CStr(Math.Round(90 - 2 * DipY, 1))
                ElseIf e.X < 244 And e.Y >= 244 Then
                    Button7.Text = "Dip Direction:" + (DipX + 180).ToString
                    Button8.Text = "Dip:" + CStr(Math.Round(90 - 2 * DipY, 1))
                ElseIf e.X < 244 And e.Y < 244 Then
                    Button7.Text = "Dip Direction:" + (DipX + 360).ToString
                    Button8.Text = "Dip:" + CStr(Math.Round(90 - 2 * DipY, 1))
                End If
            ElseIf Math.Pow((e.X - 244), 2) + Math.Pow((e.Y - 244), 2) > 224 * 224 Then
                Button7.Text = ""
                Button8.Text = ""
            End If

        End If

    End Sub
End Class
