' Draws an equal-angle lower-hemisphere net of poles into a 510 by 510 bitmap shown in
' PictureBox1, lets the user pick a cluster of poles with an elliptical selection, and sends the
' cluster's mean orientation and spread to Form6. Button4 builds an empty labelled net, Button5
' rebuilds the net from the rows of Form1.DataGridView1 and works out the statistics, and Button1
' writes the current bitmap to a BMP file. Both drawing handlers dispose the old image before
' installing the new one, so PictureBox1.Image holds the last bitmap built. The net's circle has
' centre (244, 244) and radius 224 pixels, constants that the plotting formulas repeat. Button5
' reads the selection corners from TextBox1, TextBox3, TextBox4 and TextBox5, and when CheckBox1
' is checked it also reads a scan line trend and plunge from Form1.TextBox5 and Form1.TextBox6.
Partial Public Class Form5
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the bitmap made by Button4 or Button5, and Button1 saves that bitmap, so Button1
    ''' expects one of them to have run first.
    ''' </summary>
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Button5 writes the selected count here, and the text is also drawn into the bitmap at this
    ''' box's location.
    ''' </summary>
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Only its Font and Location are used, to place the projection title in the bitmap.
    ''' </summary>
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Supplies the font for the compass letters and labels, and Button5 overwrites its text with
    ''' the row count before drawing it.
    ''' </summary>
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Saves only what was drawn into the bitmap, so the outline from the Paint handler is not in
    ''' the file. Button4's bitmap therefore saves without the circle, while Button5's bitmap
    ''' includes it.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        SaveFileDialog1.Filter = "bitmap file(*.bmp)|*.bmp"
        Dim myresult As DialogResult
        myresult = SaveFileDialog1.ShowDialog()
        If myresult = DialogResult.OK Then
            SaveFileDialog1.Filter = "bitmap file(*.bmp)|*.bmp"
            PictureBox1.Image.Save(SaveFileDialog1.FileName, System.Drawing.Imaging.ImageFormat.Bmp)

        End If
    End Sub


    ''' <summary>
    ''' Traces the primitive circle over the image on every repaint, using the same 20,20,448,448
    ''' box as Button5's plot.
    ''' </summary>
    Private Sub PictureBox1_Paint1(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint

        Dim myPen As Pen = New Pen(Color.Black)
        e.Graphics.DrawEllipse(myPen, New Rectangle(20, 20, 448, 448))
        myPen.Dispose()


    End Sub

    ''' <summary>
    ''' Resets the display to an empty net with a title, four ticks and N, E, S, W labels, and no
    ''' poles.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim MyBitmap As Bitmap = New Bitmap(510, 510)
        Dim g As Graphics = Graphics.FromImage(MyBitmap)
        Dim MyBrush As SolidBrush = New SolidBrush(Color.Black)
        ' The previous bitmap is disposed here, so nothing may keep using it after this point.
        If Me.PictureBox1.Image IsNot Nothing Then Me.PictureBox1.Image.Dispose()
        Me.PictureBox1.Image = MyBitmap
        g.Clear(Color.White)
        g.DrawString("Lower Hemisphere-Equal Angle Projection", Me.TextBox2.Font, MyBrush, Me.TextBox2.Location)
        ' Each tick runs 4 pixels outward from the circle's edge (20 or 468) on the axis through
        ' the centre at 244.
        g.DrawLine(System.Drawing.Pens.Black, 244, 20, 244, 16)
        g.DrawLine(System.Drawing.Pens.Black, 244, 468, 244, 472)
        g.DrawLine(System.Drawing.Pens.Black, 20, 244, 16, 244)
        g.DrawLine(System.Drawing.Pens.Black, 468, 244, 472, 244)


        g.DrawString("N", Me.TextBox6.Font, MyBrush, 239, 4)
        g.DrawString("W", Me.TextBox6.Font, MyBrush, 3, 238)
        g.DrawString("E", Me.TextBox6.Font, MyBrush, 472, 238)
        g.DrawString("S", Me.TextBox6.Font, MyBrush, 238, 474)
        ' Only the Graphics object and the brush are released, because the bitmap now belongs to
        ' PictureBox1.
        g.Dispose()
        MyBrush.Dispose()

    End Sub

    ''' <summary>
    ''' Makes three passes over the grid rows. The first plots every pole, the second (only with
    ''' CheckBox1 checked) totals the raw scan line weights of the selected poles, and the third
    ''' sums the weighted vectors of the selected poles to get the mean, the count k and the k
    ''' estimate.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim MyBitmap As Bitmap = New Bitmap(510, 510)
        Dim MyBrush As SolidBrush = New SolidBrush(Color.Black)
        Dim g As Graphics = Graphics.FromImage(MyBitmap)

        Dim dipDirection, dip, vectorNorth, vectorEast, halfDip, symbol, vectorDown As Double
        Dim centreX, centreY, boxWidth, boxHeight As Integer
        Dim k As Integer

        ' The picture is replaced before any input is checked, so an early exit below leaves just
        ' the bare circle on screen.
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = MyBitmap
        g.Clear(Color.White)
        g.DrawEllipse(System.Drawing.Pens.Black, 20, 20, 448, 448)
        Dim i As Double
        Dim azimuthRad As Double
        Dim dipRad As Double
        Dim halfDipRad, poleTrendRad, polePlungeRad As Double
        Dim scanTrendRad, scanPlungeRad, scaledWeight, radius As Double
        ' Short storage makes CShort round the mean to whole degrees, so the Math.Round calls when
        ' filling Form6 change nothing.
        Dim meanTrend, meanPlunge As Short
        Dim rawWeight As Double
        Dim poleY As Short
        Dim poleX As Integer
        Dim markerY, markerX As Integer
        Dim selectedCount As Double
        Dim weightSum, selectedWeight As Double
        Dim scanTrend, scanPlunge As Double
        Dim sumNorth, sumEast, sumDown, resultantSquared As Double
        Dim meanNorth, meanEast, meanDown As Double
        Dim kValue As Double
        Dim invalid As Boolean

        If Me.CheckBox1.Checked Then
            invalid = (Form1.TextBox5.Text = String.Empty) Or (Form1.TextBox6.Text = String.Empty)
            If invalid Then MsgBox("Enter scan line trend and plunge in 'Data Entry Page'!") : Exit Sub
            invalid = Not IsNumeric(Form1.TextBox5.Text) Or Not IsNumeric(Form1.TextBox6.Text)
            If invalid Then MsgBox("Enter numeric values for scan line trend and plunge!") : Exit Sub
            ' With string operands against numbers, the comparisons are numeric; trend must lie in
            ' 0 to 360 and plunge in 0 to 90, both inclusive.
            invalid = (Form1.TextBox5.Text > 360 Or Form1.TextBox5.Text < 0) Or (Form1.TextBox6.Text < 0 Or Form1.TextBox6.Text > 90)
            If invalid Then MsgBox("Invalid scan line trend and plunge!") : Exit Sub

        End If

        invalid = (Me.TextBox1.Text = String.Empty) Or (Me.TextBox3.Text = String.Empty) Or (Me.TextBox4.Text = String.Empty) Or (Me.TextBox5.Text = String.Empty)
        If invalid = True Then MsgBox("Make a Selection!!") : Exit Sub

        ' The texts are converted implicitly to Integer, and are taken as the press and release
        ' corners of the dragged box.
        Dim pressX As Integer = Me.TextBox1.Text
        Dim pressY As Integer = Me.TextBox3.Text
        Dim releaseX As Integer = Me.TextBox4.Text
        Dim releaseY As Integer = Me.TextBox5.Text

        ' Normalising lets a drag go in any direction. For example, press (300,100) and release
        ' (200,160) give width 100, height 60 and corner (200,100), so the centre is (250,130).
        boxWidth = Math.Abs(releaseX - pressX)
        boxHeight = Math.Abs(releaseY - pressY)
        pressX = Math.Min(pressX, releaseX)
        pressY = Math.Min(pressY, releaseY)

        ' Centre of the selection rectangle, from its upper-left corner. Width and height are taken
        ' as absolute values.
        centreX = CInt(Math.Abs(pressX + boxWidth / 2))
        centreY = CInt(Math.Abs(pressY + boxHeight / 2))
        ' The selection region is this ellipse inscribed in the box, not the box itself.
        g.DrawEllipse(System.Drawing.Pens.Red, pressX, pressY, boxWidth, boxHeight)

        ' The loop stops one short of RowCount, so the grid's last row is never read. After the
        ' loop, i is one past the last index, which equals the number of rows read.
        For i = 0 To Form1.DataGridView1.RowCount - 2

            ' Columns 1, 2 and 3 hold dip direction, dip and a symbol code from 1 to 6. Any other
            ' code plots nothing.
            dipDirection = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value
            dip = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value
            symbol = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn3").Value
            halfDip = dip / 2
            ' Adding or subtracting 180 gives the pole azimuth opposite the dip direction. Sin and
            ' cos ignore going past 0 or 360, so 90 becomes -90, which equals 270.
            If dipDirection >= 180 Then
                dipDirection = dipDirection + 180
            ElseIf dipDirection < 180 Then
                dipDirection = dipDirection - 180
            End If
            azimuthRad = dipDirection * (Math.PI / 180)
            dipRad = dip * (Math.PI / 180)
            halfDipRad = halfDip * (Math.PI / 180)
            ' Equal-angle radius for a pole. Dip 0 plots at the centre, dip 90 lands on the circle
            ' (tan 45° = 1), and dip 60 gives 224·tan 30° ≈ 129.3 pixels.
            radius = 224 * Math.Tan(halfDipRad)
            If symbol = 1 Then
                ' North is up and east is right, so y falls with cos and x grows with sin. The
                ' extra -3 moves to the top-left corner of the 6 by 6 marker so the marker is
                ' centred on the pole. Dip direction 90 with dip 60 lands at x ≈ 114.7, y = 244,
                ' west of the centre.
                markerY = CInt(244 - Math.Cos(azimuthRad) * radius - 3)
                markerX = CInt(Math.Sin(azimuthRad) * radius + 244 - 3)
                g.DrawRectangle(System.Drawing.Pens.Black, markerX, markerY, 6, 6)
            ElseIf symbol = 2 Then
                markerY = CInt(244 - Math.Cos(azimuthRad) * radius - 3)
                markerX = CInt(Math.Sin(azimuthRad) * radius + 244 - 3)
                g.DrawEllipse(System.Drawing.Pens.Black, markerX, markerY, 6, 6)
            ElseIf symbol = 3 Then
                markerY = CInt(244 - Math.Cos(azimuthRad) * radius - 3)
                markerX = CInt(Math.Sin(azimuthRad) * radius + 244 - 3)
                g.FillRectangle(MyBrush, markerX, markerY, 6, 6)
            ElseIf symbol = 4 Then
                markerY = CInt(244 - Math.Cos(azimuthRad) * radius)
                markerX = CInt(Math.Sin(azimuthRad) * radius + 244)
                g.DrawLine(Pens.Black, markerX, markerY - 3, markerX, markerY + 3)
                g.DrawLine(Pens.Black, markerX - 3, markerY, markerX + 3, markerY)
            ElseIf symbol = 5 Then
                markerY = CInt(244 - Math.Cos(azimuthRad) * radius)
                markerX = CInt(Math.Sin(azimuthRad) * radius + 244)
                g.DrawLine(Pens.Black, markerX - 2, markerY - 2, markerX + 2, markerY + 2)
                g.DrawLine(Pens.Black, markerX - 2, markerY + 2, markerX + 2, markerY - 2)
            ElseIf symbol = 6 Then
                markerY = CInt(244 - Math.Cos(azimuthRad) * radius)
                markerX = CInt(Math.Sin(azimuthRad) * radius + 244)
                g.DrawLine(Pens.Black, markerX - 2, markerY - 2, markerX + 2, markerY + 2)
                g.DrawLine(Pens.Black, markerX - 2, markerY + 2, markerX + 2, markerY - 2)
                g.DrawLine(Pens.Black, markerX - 2, markerY, markerX + 2, markerY)
                g.DrawLine(Pens.Black, markerX, markerY - 2, markerX, markerY + 2)
            End If
        Next

        selectedCount = 0
        weightSum = 0
        selectedWeight = 0
        ' This pass only sums raw weights, because the normalising factor selectedCount /
        ' weightSum must be known before any weighted vector is added.
        If Me.CheckBox1.Checked Then
            scanTrend = Form1.TextBox5.Text
            scanPlunge = Form1.TextBox6.Text
            For i = 0 To Form1.DataGridView1.RowCount - 2
                dipDirection = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value
                dip = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value

                halfDip = dip / 2
                If dipDirection >= 180 Then
                    dipDirection = dipDirection + 180
                ElseIf dipDirection < 180 Then
                    dipDirection = dipDirection - 180
                End If
                azimuthRad = dipDirection * (Math.PI / 180)
                dipRad = dip * (Math.PI / 180)
                halfDipRad = halfDip * (Math.PI / 180)
                radius = 224 * Math.Tan(halfDipRad)

                ' The pole position is worked out exactly as for the markers but without the
                ' corner offset, so the hit test uses the marker centre.
                poleY = CShort(244 - Math.Cos(azimuthRad) * radius)
                poleX = CInt(Math.Sin(azimuthRad) * radius + 244)
                ' Ellipse test: a normalised distance of at most 1 from the centre (centreX,
                ' centreY) means the pole lies inside the outlined selection. x is scaled by the
                ' width and y by the height.
                If ((poleX - centreX) ^ 2 / (boxWidth / 2) ^ 2 + (poleY - centreY) ^ 2 / (boxHeight / 2) ^ 2) <= 1 Then
                    g.DrawEllipse(System.Drawing.Pens.Red, poleX - 2, poleY - 2, 4, 4)
                    ' The raw row values are read again for the pole's own trend. Unlike the plot,
                    ' 180 goes to 360 here, and the trend stays within 0 to 360.
                    dipDirection = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value
                    dip = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value
                    If dipDirection <= 180 Then
                        dipDirection = dipDirection + 180

                    ElseIf dipDirection > 180 Then
                        dipDirection = dipDirection - 180
                    End If

                    ' The pole's plunge is the complement of the plane's dip.
                    dip = 90 - dip

                    poleTrendRad = dipDirection * (Math.PI / 180)
                    polePlungeRad = dip * (Math.PI / 180)
                    scanTrendRad = scanTrend * (Math.PI / 180)
                    scanPlungeRad = scanPlunge * (Math.PI / 180)
                    ' The raw scan-line weight is 1 over the absolute cosine between the pole
                    ' (trend poleTrendRad, plunge polePlungeRad) and the scan line. A pole parallel
                    ' to the line gets 1, and one at 60° to it gets 2. This pass only builds the sum
                    ' and count used later to normalise.
                    selectedWeight = 1 / Math.Abs(Math.Cos(poleTrendRad - scanTrendRad) * Math.Cos(polePlungeRad) * Math.Cos(scanPlungeRad) + Math.Sin(polePlungeRad) * Math.Sin(scanPlungeRad))
                    weightSum = selectedWeight + weightSum
                    ' selectedCount counts the same poles that k counts in the next pass, since
                    ' both use the identical ellipse test.
                    selectedCount = selectedCount + 1
                End If
            Next
        End If
        k = 0
        sumNorth = 0
        sumEast = 0
        sumDown = 0
        scaledWeight = 0


        For i = 0 To Form1.DataGridView1.RowCount - 2
            dipDirection = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value
            dip = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value
            halfDip = dip / 2
            If dipDirection >= 180 Then
                dipDirection = dipDirection + 180
            ElseIf dipDirection < 180 Then
                dipDirection = dipDirection - 180
            End If
            azimuthRad = dipDirection * (Math.PI / 180)
            dipRad = dip * (Math.PI / 180)
            halfDipRad = halfDip * (Math.PI / 180)
            radius = 224 * Math.Tan(halfDipRad)
            poleY = CShort(244 - Math.Cos(azimuthRad) * radius)
            poleX = CInt(Math.Sin(azimuthRad) * radius + 244)
            ' A zero width or height divides by zero here. The result is infinite or NaN, so no
            ' pole passes and k stays 0.
            If ((poleX - centreX) ^ 2 / (boxWidth / 2) ^ 2 + (poleY - centreY) ^ 2 / (boxHeight / 2) ^ 2) <= 1 Then
                g.DrawEllipse(System.Drawing.Pens.Red, poleX - 2, poleY - 2, 4, 4)
                k = k + 1
                If Me.CheckBox1.Checked = False Then
                    scaledWeight = 1
                ElseIf Me.CheckBox1.Checked Then
                    dipDirection = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn1").Value
                    dip = Form1.DataGridView1.Rows(i).Cells("DataGridViewTextBoxColumn2").Value

                    If dipDirection <= 180 Then
                        dipDirection = dipDirection + 180
                    ElseIf dipDirection > 180 Then
                        dipDirection = dipDirection - 180
                    End If

                    dip = 90 - dip

                    poleTrendRad = dipDirection * (Math.PI / 180)
                    polePlungeRad = dip * (Math.PI / 180)
                    scanTrendRad = scanTrend * (Math.PI / 180)
                    scanPlungeRad = scanPlunge * (Math.PI / 180)
                    rawWeight = 1 / Math.Abs(Math.Cos(poleTrendRad - scanTrendRad) * Math.Cos(polePlungeRad) * Math.Cos(scanPlungeRad) + Math.Sin(polePlungeRad) * Math.Sin(scanPlungeRad))
                    scaledWeight = selectedCount / weightSum * rawWeight
                End If

                ' azimuthRad and dipRad come from the start of this iteration, so the pole trend
                ' and plunge worked out in the branch above change only the weight, not the
                ' vector.
                vectorNorth = scaledWeight * Math.Cos(dipRad) * Math.Cos(azimuthRad)
                vectorEast = scaledWeight * Math.Cos(dipRad) * Math.Sin(azimuthRad)
                vectorDown = scaledWeight * Math.Sin(dipRad)

                sumNorth = vectorNorth + sumNorth
                sumEast = vectorEast + sumEast
                sumDown = vectorDown + sumDown

                ' The running sum is renormalised after every selected pole, so after the last one
                ' the values describe the unit mean of them all. Its length before normalising is
                ' R.
                resultantSquared = Math.Pow(sumNorth, 2) + Math.Pow(sumEast, 2) + Math.Pow(sumDown, 2)
                meanNorth = 1 / Math.Sqrt(resultantSquared) * sumNorth
                meanEast = 1 / Math.Sqrt(resultantSquared) * sumEast
                meanDown = 1 / Math.Sqrt(resultantSquared) * sumDown

                meanTrend = CShort(180 / Math.PI * Math.Atan(meanEast / meanNorth))

                meanPlunge = CShort(180 / Math.PI * Math.Asin(meanDown))

                ' Each branch gives the azimuth opposite the resultant's horizontal direction,
                ' which reverses the ±180 applied to every row. A resultant toward azimuth 150
                ' (N<0, E>0) gives Atan -30, and adding 360 makes 330. An exactly zero component
                ' matches no branch and keeps the raw Atan value.
                If meanNorth > 0 And meanEast > 0 Then
                    meanTrend = meanTrend + 180
                ElseIf meanNorth < 0 And meanEast > 0 Then
                    meanTrend = meanTrend + 360
                ElseIf meanNorth < 0 And meanEast < 0 Then
                    meanTrend = meanTrend
                ElseIf meanNorth > 0 And meanEast < 0 Then
                    meanTrend = meanTrend + 180
                End If
            End If
            ' This runs for every row, so the final text uses the last k and R. k equals R when
            ' all the vectors are parallel, or when nothing is selected (0 = 0); that case shows
            ' NA instead of dividing by zero. For example, k = 10 and R = 9.5 give 9 / 0.5 = 18.
            If k = Math.Sqrt(resultantSquared) Then
                Me.TextBox9.Text = "k = NA"
            Else
                kValue = Math.Round((k - 1) / (k - Math.Sqrt(resultantSquared)), 1)
                Me.TextBox9.Text = "k =" & kValue
            End If
        Next

        Me.TextBox12.Text = "Total Selected=" & k
        ' i is the loop variable left one past the last index, so N is the number of data rows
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
        ' Every successful selection appends one numbered row to Form6 and copies Form1's first
        ' three text boxes into it.
        Form6.Show()
        Form6.TextBox1.Text = Form1.TextBox1.Text
        Form6.TextBox2.Text = Form1.TextBox2.Text
        Form6.TextBox3.Text = Form1.TextBox3.Text
        Dim n As Integer
        n = Form6.DataGridView1.Rows.Add
        Form6.DataGridView1.Rows(n).Cells(0).Value = n + 1
        Form6.DataGridView1.Rows(n).Cells(1).Value = Math.Round(meanTrend, 1)
        Form6.DataGridView1.Rows(n).Cells(2).Value = Math.Round(meanPlunge, 1)
        ' Share of rows selected, in percent. For example, 12 of 80 rows gives 15.
        Form6.DataGridView1.Rows(n).Cells(3).Value = Math.Round(k / i * 100, 1)
        Form6.DataGridView1.Rows(n).Cells(4).Value = kValue
        g.Dispose()
        MyBrush.Dispose()
    End Sub


End Class
