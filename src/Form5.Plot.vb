' Validates the slope, scan-line and discontinuity inputs on Form1, then draws a lower-hemisphere
' equal-angle stereonet into a new 510×510 bitmap shown in PictureBox1. The checked radio button
' picks one of six plots: poles, dip vectors, plane and toppling failure, a toppling overlay,
' pairwise intersections, or wedge failure. Points of trend t and plunge p are placed 224·tan((90
' − p)/2) px from the centre (244, 244), with north up. The plane/toppling and wedge modes also
' score planes or intersection lines against the slope azimuth, slope angle and friction angle,
' optionally weighted by orientation to the scan line, and print the index. The analysis modes and
' the toppling overlay then add the friction ring, the slope-face trace and limit lines, and
' Form6's planes as labelled great circles; the wedge mode reads its intersections from three text
' files in step.
Imports System.IO
Imports System.Math

Partial Public Class Form5
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole plot on one click: validate first, then branch on the checked radio button.
    ''' Each branch builds its own Bitmap and Graphics and disposes the old PictureBox image before
    ''' showing the new one. Everything is recomputed from the Form1 and Form6 grids and text boxes
    ''' at click time. Only the picture, ProgressBar1 and the legend text boxes on this form keep
    ''' anything between clicks.
    ''' </summary>
    Private Sub Button6_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim ii, m1, m As Integer
        ' j1, irow and data_plot are Doubles used as grid row indexes and converted on each
        ' access. When a For loop over the rows ends, its counter holds one past the last index,
        ' and the legend reuses that value as N.
        Dim j1, irow, data_plot As Double
        Dim dir, dd, sym, a, al, aa, ak, r, r1, r1w As Double
        ' Pixel positions are Integers, so each Double position is rounded when it is assigned:
        ' 176.3 becomes 176. The drawing calls therefore receive whole pixels.
        Dim div_x, div_y, div_x1, div_y1, dx, dy, div_x_extension, div_y_extension As Integer
        Dim adip_dir, adip, intercept, slope_sym As Double
        Dim dip_dir, slope_angle, frict_angle, slope_bisector As Double
        Dim a_rad, draw_normal, angle_mid, l_rad, a2_rad, n_rad, alpha_rad, alpha11, alpha3 As Double

        ' Commits the cell being edited on Form1's grid, so the checks and plots read what was
        ' typed rather than the last committed value.
        Form1.DataGridView1.EndEdit()

        'Checking Data Entry Error Start

        If CheckBox1.Checked = True Then
            If Form1.TextBox5.Text = String.Empty Or (Form1.TextBox6.Text = String.Empty) Then
                MsgBox("Enter scan line trend and plunge in 'Data Entry Page'!")
                Exit Sub
            ElseIf Not IsNumeric(Form1.TextBox5.Text) Or Not IsNumeric(Form1.TextBox6.Text) Then
                MsgBox("Enter numeric values for scan line trend and plunge!")
                Exit Sub
            ElseIf Form1.TextBox5.Text > 360 Or Form1.TextBox5.Text < 0 Or Form1.TextBox6.Text < 0 Or Form1.TextBox6.Text > 90 Then
                MsgBox("Invalid scan line trend and plunge!")
                Exit Sub
            End If
        End If

        ' These three inputs are checked whichever mode is selected. Azimuth must lie in 0–360,
        ' and slope and friction angle in 0–90, both ends included. As with the scan line, the
        ' order is empty, then non-numeric, then range, and the first failure ends the Sub.
        If Form1.TextBox1.Text = String.Empty Or Form1.TextBox2.Text = String.Empty Or Form1.TextBox3.Text = String.Empty Then
            MsgBox("Enter slope azimuth, slope angle, and friction angle!")
            Exit Sub
        ElseIf IsNumeric(Form1.TextBox1.Text) = False Or IsNumeric(Form1.TextBox2.Text) = False Or IsNumeric(Form1.TextBox3.Text) = False Then
            MsgBox("Enter numeric values for slope azimuth, slope angle, and friction angle!")
            Exit Sub
        ElseIf Form1.TextBox1.Text > 360 Or Form1.TextBox1.Text < 0 Or Form1.TextBox2.Text < 0 Or Form1.TextBox2.Text > 90 Or Form1.TextBox3.Text < 0 Or Form1.TextBox3.Text > 90 Then
            MsgBox("Invalid slope azimuth, slope angle, and friction angle!")
            Exit Sub
        End If
        ' Rows 0 to RowCount − 2 are checked, which leaves out the grid's last row. The first row
        ' that is empty, non-numeric or out of range stops the Sub. Column 1 is read as dip
        ' direction, column 2 as dip and column 3 as a symbol code.
        For ii = 0 To Form1.DataGridView1.RowCount - 2
            If Form1.DataGridView1.Rows(ii).Cells("DataGridViewTextBoxColumn1").Value = String.Empty _
                   Or Form1.DataGridView1.Rows(ii).Cells("DataGridViewTextBoxColumn2").Value = String.Empty _
                   Or Form1.DataGridView1.Rows(ii).Cells("DataGridViewTextBoxColumn3").Value = String.Empty Then
                MsgBox("There is an empty row other than the last row!")
                Exit Sub

            ElseIf IsNumeric(Form1.DataGridView1.Rows(ii).Cells("DataGridViewTextBoxColumn1").Value) = False _
                     Or IsNumeric(Form1.DataGridView1.Rows(ii).Cells("DataGridViewTextBoxColumn2").Value) = False _
                     Or IsNumeric(Form1.DataGridView1.Rows(ii).Cells("DataGridViewTextBoxColumn3").Value) = False Then
                MsgBox("Enter numeric values for Dip Direction, Dip or Symbol Code!")
                Exit Sub
            ElseIf Form1.DataGridView1.Rows(ii).Cells("DataGridViewTextBoxColumn1").Value > 360 Or Form1.DataGridView1.Rows(ii).Cells("DataGridViewTextBoxColumn2").Value > 90 Or Form1.DataGridView1.Rows(ii).Cells("DataGridViewTextBoxColumn3").Value > 6 Then
                MsgBox("Invalid Dip Direction Dip and/or Symbol Code Entered!!" & Form1.DataGridView1.Rows(ii).Cells("DataGridViewTextBoxColumn1").Value & "," & Form1.DataGridView1.Rows(ii).Cells("DataGridViewTextBoxColumn2").Value & "," & Form1.DataGridView1.Rows(ii).Cells("DataGridViewTextBoxColumn3").Value)
                Exit Sub
            End If

        Next

        'Checking Data Entry Error Ends
        'Mean Planes Starts
        If RadioButton1.Checked = True Then
            'Generate Blank Stereonet
            Dim Bitmap1 As New Bitmap(510, 510)
            Dim graphics1 As Graphics = Graphics.FromImage(Bitmap1)
            Dim p As New SolidBrush(Color.Black)
            graphics1.Clear(Color.White)
            ' The 448-pixel circle at (20, 20) is the primitive circle: centre (244, 244), radius
            ' 224. The projection radius used below is 224·tan of half the angle from vertical. A
            ' vertical line therefore lands at the centre and a horizontal line on this circle.
            graphics1.DrawEllipse(Pens.Black, 20, 20, 448, 448)
            ' The old image is disposed before the new bitmap replaces it. The new bitmap is
            ' assigned now and drawn into afterwards through graphics1, so the picture box holds
            ' the same object that receives the markers.
            If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
            PictureBox1.Image = Bitmap1

            ' Shows a message for each row whose dip direction or dip is empty, but does not stop
            ' the plot. The loop below still runs over every row up to RowCount − 2.
            For m1 = 0 To Form1.DataGridView1.RowCount - 2
                If Form1.DataGridView1.Rows(m1).Cells("DataGridViewTextBoxColumn1").Value = String.Empty _
                      Or Form1.DataGridView1.Rows(m1).Cells("DataGridViewTextBoxColumn2").Value = String.Empty Then
                    MsgBox("Enter data in all rows except the last row. Delete empty rows. Cursor should be in the last empty row!")
                End If
            Next
            For j1 = 0 To Form1.DataGridView1.RowCount - 2

                dir = Form1.DataGridView1.Rows(j1).Cells("DataGridViewTextBoxColumn1").Value
                dd = Form1.DataGridView1.Rows(j1).Cells("DataGridViewTextBoxColumn2").Value
                sym = Form1.DataGridView1.Rows(j1).Cells("DataGridViewTextBoxColumn3").Value
                ' A pole points away from the dip direction, so 180 is added or subtracted to keep
                ' the trend in 0–360. For example, 30 becomes 210, 200 becomes 20, and 180 becomes
                ' 360 rather than 0, which plots in the same place.
                If dir <= 180 Then
                    dir = dir + 180
                ElseIf dir > 180 Then
                    dir = dir - 180
                End If

                ' A pole plunges 90 − dip, so half its angle from vertical is dip/2. For dip
                ' direction 30 and dip 60: trend 210, a = 30, r = 224·tan 30° ≈ 129.3. A
                ' horizontal plane (dip 0) puts its pole at the centre; a vertical plane (dip 90)
                ' puts it on the primitive.
                a = dd / 2
                al = dir * (Pi / 180)
                aa = dd * (Pi / 180)
                ak = a * (Pi / 180)

                r = 224 * Tan(ak)

                ' Codes 1–3 draw a 6×6 square, circle or filled square whose corner is shifted 3
                ' px up and left, so the shape centres on the point. Codes 4–6 draw a plus, an X
                ' or both around the exact point. Any other code draws nothing but the row still
                ' counts in N.
                If sym = 1 Then
                    ' Screen y grows downward, so the north part cos(trend)·r is subtracted from
                    ' 244 and the east part sin(trend)·r is added to x. For the example: y = 244 +
                    ' 112.0 − 3 = 353 and x = 244 − 64.7 − 3 ≈ 176.
                    div_y = 244 - Cos(al) * r - 3
                    div_x = Sin(al) * r + 244 - 3
                    graphics1.DrawRectangle(Pens.Black, div_x, div_y, 6, 6)

                ElseIf sym = 2 Then
                    div_y = 244 - Cos(al) * r - 3
                    div_x = Sin(al) * r + 244 - 3
                    graphics1.DrawEllipse(Pens.Black, div_x, div_y, 6, 6)

                ElseIf sym = 3 Then
                    div_y = 244 - Cos(al) * r - 3
                    div_x = Sin(al) * r + 244 - 3
                    graphics1.FillRectangle(p, div_x, div_y, 6, 6)
                ElseIf sym = 4 Then
                    div_y = 244 - Cos(al) * r
                    div_x = Sin(al) * r + 244
                    graphics1.DrawLine(Pens.Black, div_x, div_y - 3, div_x, div_y + 3)
                    graphics1.DrawLine(Pens.Black, div_x - 3, div_y, div_x + 3, div_y)
                ElseIf sym = 5 Then
                    div_y = 244 - Cos(al) * r
                    div_x = Sin(al) * r + 244
                    graphics1.DrawLine(Pens.Black, div_x - 2, div_y - 2, div_x + 2, div_y + 2)
                    graphics1.DrawLine(Pens.Black, div_x - 2, div_y + 2, div_x + 2, div_y - 2)
                ElseIf sym = 6 Then
                    r = 224 * Tan(ak)
                    div_y = 244 - Cos(al) * r
                    div_x = Sin(al) * r + 244
                    graphics1.DrawLine(Pens.Black, div_x - 2, div_y - 2, div_x + 2, div_y + 2)
                    graphics1.DrawLine(Pens.Black, div_x - 2, div_y + 2, div_x + 2, div_y - 2)
                    graphics1.DrawLine(Pens.Black, div_x - 2, div_y, div_x + 2, div_y)
                    graphics1.DrawLine(Pens.Black, div_x, div_y - 2, div_x, div_y + 2)
                End If

                ' The j1 > 1 guard means the division only runs when RowCount − 2 is at least 2,
                ' so the denominator is never zero. The last row gives exactly 100. With 11 grid
                ' rows, row 5 sets 5/9·100 ≈ 56.
                If j1 > 1 Then
                    ProgressBar1.Value = j1 / (Form1.DataGridView1.RowCount - 2) * 100
                End If

            Next
            ' After the loop j1 equals RowCount − 1, the number of rows plotted: 11 grid rows give
            ' N=10.
            TextBox6.Text = "N=" & j1
            TextBox13.Text = "Poles"
            ' Copies the legend strings into the bitmap, using each text box's Location as bitmap
            ' coordinates. The text therefore lands at the same offsets as the boxes on the form.
            graphics1.DrawString(TextBox13.Text, TextBox6.Font, p, TextBox13.Location)
            graphics1.DrawString(TextBox6.Text, TextBox6.Font, p, TextBox6.Location)
            graphics1.DrawString("Lower Hemisphere-Equal Angle Projection", TextBox2.Font, p, TextBox2.Location)
            ' Four 4-pixel ticks stick out from the primitive at north, south, west and east, and
            ' the letters are placed beside them. This border block is repeated in each mode.
            graphics1.DrawLine(Pens.Black, 244, 20, 244, 16)
            graphics1.DrawLine(Pens.Black, 244, 468, 244, 472)
            graphics1.DrawLine(Pens.Black, 20, 244, 16, 244)
            graphics1.DrawLine(Pens.Black, 468, 244, 472, 244)
            graphics1.DrawString("N", TextBox6.Font, p, 239, 4)
            graphics1.DrawString("W", TextBox6.Font, p, 3, 238)
            graphics1.DrawString("E", TextBox6.Font, p, 472, 238)
            graphics1.DrawString("S", TextBox6.Font, p, 238, 474)
            ' Releases the Graphics and the brush. The bitmap stays alive as PictureBox1's image
            ' until the next click disposes it.
            graphics1.Dispose()
            p.Dispose()
        ElseIf RadioButton2.Checked = True Then

            Dim Bitmap2 As New Bitmap(510, 510)
            Dim graphics2 As Graphics = Graphics.FromImage(Bitmap2)
            Dim p2 As New SolidBrush(Color.Black)
            graphics2.Clear(Color.White)
            graphics2.DrawEllipse(Pens.Black, 20, 20, 448, 448)
            If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
            PictureBox1.Image = Bitmap2
            For m1 = 0 To Form1.DataGridView1.RowCount - 2
                If Form1.DataGridView1.Rows(m1).Cells("DataGridViewTextBoxColumn1").Value = String.Empty _
                     Or Form1.DataGridView1.Rows(m1).Cells("DataGridViewTextBoxColumn2").Value = String.Empty Then
                    MsgBox("Enter data in all rows except the last row. Delete empty rows. Cursor should be in the last empty row!")
                End If
            Next

            For j1 = 0 To Form1.DataGridView1.RowCount - 2

                dir = Form1.DataGridView1.Rows(j1).Cells("DataGridViewTextBoxColumn1").Value
                dd = Form1.DataGridView1.Rows(j1).Cells("DataGridViewTextBoxColumn2").Value
                sym = Form1.DataGridView1.Rows(j1).Cells("DataGridViewTextBoxColumn3").Value

                ' A dip vector is the line straight down the dip: its trend equals the dip
                ' direction, so there is no 180° turn, and its plunge equals the dip. For dip
                ' direction 30 and dip 60: a = 15, r = 224·tan 15° ≈ 60.0, and the 6×6 marker's
                ' corner is about (271, 189). Dip 90 plots at the centre; dip 0 plots on the
                ' primitive.
                a = (90 - dd) / 2
                al = dir * (Pi / 180)
                aa = dd * (Pi / 180)
                ak = a * (Pi / 180)

                r = 224 * Tan(ak)

                If sym = 1 Then
                    div_y = 244 - Cos(al) * r - 3
                    div_x = Sin(al) * r + 244 - 3
                    graphics2.DrawRectangle(Pens.Black, div_x, div_y, 6, 6)
                ElseIf sym = 2 Then
                    div_y = 244 - Cos(al) * r - 3
                    div_x = Sin(al) * r + 244 - 3
                    graphics2.DrawEllipse(Pens.Black, div_x, div_y, 6, 6)
                ElseIf sym = 3 Then
                    div_y = 244 - Cos(al) * r - 3
                    div_x = Sin(al) * r + 244 - 3
                    graphics2.FillRectangle(p2, div_x, div_y, 6, 6)
                ElseIf sym = 4 Then
                    div_y = 244 - Cos(al) * r
                    div_x = Sin(al) * r + 244
                    graphics2.DrawLine(Pens.Black, div_x, div_y - 3, div_x, div_y + 3)
                    graphics2.DrawLine(Pens.Black, div_x - 3, div_y, div_x + 3, div_y)
                ElseIf sym = 5 Then
                    div_y = 244 - Cos(al) * r
                    div_x = Sin(al) * r + 244
                    graphics2.DrawLine(Pens.Black, div_x - 2, div_y - 2, div_x + 2, div_y + 2)
                    graphics2.DrawLine(Pens.Black, div_x - 2, div_y + 2, div_x + 2, div_y - 2)
                ElseIf sym = 6 Then
                    r = 224 * Tan(ak)
                    div_y = 244 - Cos(al) * r
                    div_x = Sin(al) * r + 244
                    graphics2.DrawLine(Pens.Black, div_x - 2, div_y - 2, div_x + 2, div_y + 2)
                    graphics2.DrawLine(Pens.Black, div_x - 2, div_y + 2, div_x + 2, div_y - 2)
                    graphics2.DrawLine(Pens.Black, div_x - 2, div_y, div_x + 2, div_y)
                    graphics2.DrawLine(Pens.Black, div_x, div_y - 2, div_x, div_y + 2)
                End If

                If j1 > 1 Then
                    ProgressBar1.Value = j1 / (Form1.DataGridView1.RowCount - 2) * 100
                End If

            Next
            ' Same count as in the poles mode, RowCount − 1 after the loop. The legend strings are
            ' drawn in a different order, but to the same places.
            TextBox6.Text = "N=" & j1
            TextBox13.Text = "Dip Vectors"
            graphics2.DrawString(TextBox6.Text, TextBox6.Font, p2, TextBox6.Location)
            graphics2.DrawString(TextBox13.Text, TextBox6.Font, p2, TextBox13.Location)
            graphics2.DrawString("Lower Hemisphere-Equal Angle Projection", TextBox2.Font, p2, TextBox2.Location)
            graphics2.DrawLine(Pens.Black, 244, 20, 244, 16)
            graphics2.DrawLine(Pens.Black, 244, 468, 244, 472)
            graphics2.DrawLine(Pens.Black, 20, 244, 16, 244)
            graphics2.DrawLine(Pens.Black, 468, 244, 472, 244)
            graphics2.DrawString("N", TextBox6.Font, p2, 239, 4)
            graphics2.DrawString("W", TextBox6.Font, p2, 3, 238)
            graphics2.DrawString("E", TextBox6.Font, p2, 472, 238)
            graphics2.DrawString("S", TextBox6.Font, p2, 238, 474)
            graphics2.Dispose()
            p2.Dispose()
        ElseIf RadioButton3.Checked = True Then

            'Generate Blank Stereonet
            Dim Bitmap1 As New Bitmap(510, 510)
            Dim graphics1 As Graphics = Graphics.FromImage(Bitmap1)
            ' p1 (red) is kept for the labels of Form6's planes drawn at the end. The black brush
            ' p is created below for markers and legend text.
            Dim p1 As New SolidBrush(Color.Red)
            Dim ct, ct1 As Integer
            Dim i1, iz As Double
            Dim scanline_trend, scanline_plunge, Vector_Freq, Sum1, totalCount As Double
            Dim adip_dir_rad, adip_rad, scanline_trend_rad, scanline_plunge_pole_rad, adist11, adist1 As Double
            Dim angle_diff, angle_diff_rad, slope_rad, Slope_Bisector_Alpha, Slope_Bisector_Dip As Double
            Dim psi_rad, psi_rad1, dip_dir_opp, lang_rad, SlopeWedgeAlpha1, SlopeWedgePhi1 As Double
            Dim sum, next_sum1, cfe1, tfi1 As Double

            ' ct and ct1 count the rows scored for the plane and toppling indices. Both rise once
            ' per row in the same loop, so both end equal to the number of rows read.
            ct = 0
            ct1 = 0
            i1 = 0

            'Scan line weighting
            If CheckBox1.Checked = True Then
                ' The scan line's trend and plunge come from Form1's text boxes, which were
                ' range-checked at the start. They stay fixed for both passes over the rows.
                scanline_trend = Form1.TextBox5.Text
                scanline_plunge = Form1.TextBox6.Text
                Vector_Freq = 0
                Sum1 = 0
                totalCount = 0
                ' This first pass only sums the raw weights into Sum1 and counts the rows into
                ' totalCount. The scoring pass needs both totals before it can normalise any
                ' single row's weight.
                For iz = 0 To Form1.DataGridView1.RowCount - 2
                    adip_dir = Form1.DataGridView1.Rows(iz).Cells("DataGridViewTextBoxColumn1").Value
                    adip = Form1.DataGridView1.Rows(iz).Cells("DataGridViewTextBoxColumn2").Value

                    ' The plane's dip direction is turned 180° and its dip replaced by 90 − dip,
                    ' giving the pole's trend and plunge. The weight is therefore computed for the
                    ' pole, not for the dip vector that gets plotted.
                    If adip_dir <= 180 Then
                        adip_dir = adip_dir + 180
                    ElseIf adip_dir > 180 Then
                        adip_dir = adip_dir - 180
                    End If

                    adip = 90 - adip

                    adip_dir_rad = adip_dir * (Pi / 180)
                    adip_rad = adip * (Pi / 180)
                    scanline_trend_rad = scanline_trend * (Pi / 180)
                    scanline_plunge_pole_rad = scanline_plunge * (Pi / 180)

                    Vector_Freq = 1 / Abs((Cos(adip_dir_rad - scanline_trend_rad) * Cos(adip_rad) * Cos(scanline_plunge_pole_rad)) + (Sin(adip_rad) * Sin(scanline_plunge_pole_rad)))
                    Sum1 = Vector_Freq + Sum1
                    totalCount = totalCount + 1
                Next
            End If

            ' The slope inputs are read here as numbers. Later blocks reread the same text boxes
            ' into these variables before each overlay, because dip_dir and slope_angle are
            ' overwritten in between.
            dip_dir = Form1.TextBox1.Text
            slope_angle = Form1.TextBox2.Text
            frict_angle = Form1.TextBox3.Text

            Dim p As New SolidBrush(Color.Black)

            ' Commits any edit in Form6's grid before its rows are read for the great circles at
            ' the end.
            Form6.DataGridView1.EndEdit()

            ' Generate Blank Stereonet
            graphics1.Clear(Color.White)
            graphics1.DrawEllipse(Pens.Black, 20, 20, 448, 448)
            If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
            PictureBox1.Image = Bitmap1


            ' i1 becomes 1 when any slope input is empty. That path shows a message and skips the
            ' scoring, the legend, all overlays and the Form6 planes, leaving only the blank
            ' circle in the picture.
            If Form1.TextBox1.Text = String.Empty Or Form1.TextBox2.Text = String.Empty Or Form1.TextBox3.Text = String.Empty Then
                i1 = i1 + 1
            End If
            If i1 >= 1 Then
                MsgBox("Enter slope azimuth, slope angle, and friction angle!")
            ElseIf i1 = 0 Then
                adist11 = 0
                next_sum1 = 0

                ' One pass plots each plane as a dip vector and scores it for both plane and
                ' toppling failure. The weighted branches depend on Sum1 and totalCount from the
                ' first pass, which must already be complete.
                For irow = 0 To Form1.DataGridView1.RowCount - 2
                    adip_dir = Form1.DataGridView1.Rows(irow).Cells("DataGridViewTextBoxColumn1").Value
                    adip = Form1.DataGridView1.Rows(irow).Cells("DataGridViewTextBoxColumn2").Value
                    intercept = Form1.DataGridView1.Rows(irow).Cells("DataGridViewTextBoxColumn3").Value

                    ct = ct + 1
                    ct1 = ct1 + 1

                    ' The marker is placed as in the dip-vector mode: trend = dip direction,
                    ' radius 224·tan((90 − dip)/2). The third grid column, read into intercept,
                    ' picks the symbol.
                    a = (90 - adip) / 2
                    al = adip_dir * (Pi / 180)
                    aa = adip * (Pi / 180)
                    ak = a * (Pi / 180)

                    r = 224 * Tan(ak)

                    If intercept = 1 Then
                        dy = 244 - Cos(al) * r - 3
                        dx = Sin(al) * r + 244 - 3
                        graphics1.DrawRectangle(Pens.Black, dx, dy, 6, 6)
                    ElseIf intercept = 2 Then
                        dy = 244 - Cos(al) * r - 3
                        dx = Sin(al) * r + 244 - 3
                        graphics1.DrawEllipse(Pens.Black, dx, dy, 6, 6)
                    ElseIf intercept = 3 Then
                        dy = 244 - Cos(al) * r - 3
                        dx = Sin(al) * r + 244 - 3
                        graphics1.FillRectangle(p, dx, dy, 6, 6)
                    ElseIf intercept = 4 Then
                        dy = 244 - Cos(al) * r
                        dx = Sin(al) * r + 244
                        graphics1.DrawLine(Pens.Black, dx, dy - 3, dx, dy + 3)
                        graphics1.DrawLine(Pens.Black, dx - 3, dy, dx + 3, dy)
                    ElseIf intercept = 5 Then
                        dy = 244 - Cos(al) * r
                        dx = Sin(al) * r + 244
                        graphics1.DrawLine(Pens.Black, dx - 2, dy - 2, dx + 2, dy + 2)
                        graphics1.DrawLine(Pens.Black, dx - 2, dy + 2, dx + 2, dy - 2)
                    ElseIf intercept = 6 Then
                        r = 224 * Tan(ak)
                        dy = 244 - Cos(al) * r
                        dx = Sin(al) * r + 244
                        graphics1.DrawLine(Pens.Black, dx - 2, dy - 2, dx + 2, dy + 2)
                        graphics1.DrawLine(Pens.Black, dx - 2, dy + 2, dx + 2, dy - 2)
                        graphics1.DrawLine(Pens.Black, dx - 2, dy, dx + 2, dy)
                        graphics1.DrawLine(Pens.Black, dx, dy - 2, dx, dy + 2)
                    End If
                    'Progressbar
                    If irow > 1 Then
                        ' Same guard as in the other modes: the bar is updated from row 2 on and
                        ' reaches 100 at the last row.
                        ProgressBar1.Value = irow / (Form1.DataGridView1.RowCount - 2) * 100
                    End If
                    'End of Progressbar

                    ' Plane failure
                    If Abs(dip_dir - adip_dir) <= 180 Then
                        ' angle_diff is the smaller angle between the slope's and the plane's dip
                        ' directions, in 0–180. For slope 350 and plane 10, the difference of 340
                        ' becomes |340 − 360| = 20.
                        angle_diff = Abs(dip_dir - adip_dir)
                    ElseIf Abs(dip_dir - adip_dir) > 180 Then
                        angle_diff = Abs(Abs(dip_dir - adip_dir) - 360)
                    End If

                    angle_diff_rad = angle_diff * (Pi / 180)
                    slope_rad = slope_angle * (Pi / 180)

                    ' This is the apparent dip of the slope face, measured in the plane's dip
                    ' direction: atan(tan slope · cos angle_diff). Slope 60° with angle_diff 10°
                    ' gives atan(1.732·0.985) ≈ 59.6°. At angle_diff 90 it falls to 0, and beyond
                    ' 90 the Abs makes it positive again.
                    Slope_Bisector_Alpha = Atan(Tan(slope_rad) * Cos(angle_diff_rad))
                    Slope_Bisector_Dip = Abs(Slope_Bisector_Alpha * 57.29577951308232)

                    If CheckBox1.Checked = False Then
                        ' A plane counts for plane failure when it dips within 20° of the slope's
                        ' direction, is no steeper than the slope's apparent dip, and is at least
                        ' as steep as the friction angle. Slope 120/60, friction 30, plane 130/45:
                        ' angle_diff 10, and 45 ≤ 59.6 and 45 ≥ 30, so sum rises by 1.
                        If angle_diff <= 20 And adip <= Slope_Bisector_Dip And adip >= frict_angle Then
                            sum = sum + 1
                        Else
                            sum = sum
                        End If

                    ElseIf CheckBox1.Checked = True Then
                        ' The pole's trend and plunge are rebuilt here with the same formula as
                        ' the first pass, so the weight matches the one summed into Sum1. This
                        ' overwrites adip_dir and adip.
                        If adip_dir <= 180 Then
                            adip_dir = adip_dir + 180
                        ElseIf adip_dir > 180 Then
                            adip_dir = adip_dir - 180
                        End If

                        adip = 90 - adip

                        adip_dir_rad = adip_dir * (Pi / 180)
                        adip_rad = adip * (Pi / 180)
                        scanline_trend_rad = scanline_trend * (Pi / 180)
                        scanline_plunge_pole_rad = scanline_plunge * (Pi / 180)

                        adist11 = 1 / Abs((Cos(adip_dir_rad - scanline_trend_rad) * Cos(adip_rad) * Cos(scanline_plunge_pole_rad)) + (Sin(adip_rad) * Sin(scanline_plunge_pole_rad)))
                        ' Scaling by totalCount/Sum1 makes the weights of all rows add up to the
                        ' row count. With the two rows from the first pass (weights 2 and 1, Sum1
                        ' = 3, totalCount = 2), the scaled weights are 4/3 and 2/3.
                        adist1 = totalCount / Sum1 * adist11

                        ' adip now holds 90 − dip, so the grid's dip is read again before the
                        ' failure test. angle_diff was computed earlier from the unturned
                        ' direction and needs no reread.
                        adip = Form1.DataGridView1.Rows(irow).Cells("DataGridViewTextBoxColumn2").Value

                        If angle_diff <= 20 And adip <= Slope_Bisector_Dip And adip >= frict_angle Then
                            sum = sum + adist1
                        Else
                            sum = sum
                        End If

                        ' Cleared so the toppling branch computes its own weight from scratch.
                        adist1 = 0
                        adist11 = 0
                    End If

                    ' Toppling failure
                    psi_rad = 90 + frict_angle - slope_angle

                    ' dip_dir_opp is the direction opposite the slope's dip direction, kept within
                    ' 0–360. Slope 120 gives 300, slope 250 gives |360 − 430| = 70, and slope 180
                    ' gives 360.
                    If (dip_dir + 180) <= 360 Then
                        dip_dir_opp = dip_dir + 180
                    ElseIf (dip_dir + 180) > 360 Then
                        dip_dir_opp = Abs(360 - (dip_dir + 180))
                    End If


                    ' lang_rad, which holds degrees here despite its name, is the smaller angle
                    ' between adip_dir and the opposite direction. adip_dir is used as it stands
                    ' at this point: the grid value when weighting is off, and the value turned by
                    ' 180° in the plane branch above when weighting is on.
                    If Abs(adip_dir - dip_dir_opp) <= 180 Then
                        lang_rad = Abs(adip_dir - dip_dir_opp)
                    ElseIf Abs(adip_dir - dip_dir_opp) > 180 Then
                        lang_rad = Abs(Abs(adip_dir - dip_dir_opp) - 360)
                    End If

                    l_rad = lang_rad * (Pi / 180)
                    psi_rad1 = psi_rad * (Pi / 180)


                    ' psi_rad, also in degrees despite its name, is 90 + friction − slope. The
                    ' limit is the apparent dip, along adip_dir, of a plane dipping psi toward the
                    ' opposite direction. Slope 60 and friction 30 give psi = 60; a plane 10° off
                    ' the opposite direction then gives atan(1.732·0.985) ≈ 59.6°.
                    SlopeWedgeAlpha1 = Atan(Tan(psi_rad1) * Cos(Abs(l_rad)))

                    SlopeWedgePhi1 = Abs(SlopeWedgeAlpha1 * 57.29577951308232)
                    ' A limit above 90 (a face flatter than the friction angle) is kept, so nothing topples.
                    If psi_rad > 90 Then SlopeWedgePhi1 = psi_rad

                    If CheckBox1.Checked = False Then
                        ' A plane counts for toppling when the raw difference between the slope's
                        ' and the plane's dip directions lies in 150–210, which equals the wrapped
                        ' angle being at least 150. It must also dip at least SlopeWedgePhi1.
                        ' Slope 120/60, friction 30, plane 290/70: difference 170 and 70 ≥ 59.6,
                        ' so next_sum1 rises by 1.
                        If Abs(dip_dir - adip_dir) <= 210 And Abs(dip_dir - adip_dir) >= 150 And adip >= SlopeWedgePhi1 Then
                            next_sum1 = next_sum1 + 1
                        Else
                            next_sum1 = next_sum1
                        End If
                    ElseIf CheckBox1.Checked = True Then
                        ' The weight is rebuilt from the grid values, with the pole turned 180°
                        ' and plunge 90 − dip as in the first pass, so it matches the weight
                        ' summed into Sum1.
                        adip_dir = Form1.DataGridView1.Rows(irow).Cells("DataGridViewTextBoxColumn1").Value
                        adip = Form1.DataGridView1.Rows(irow).Cells("DataGridViewTextBoxColumn2").Value

                        If adip_dir <= 180 Then
                            adip_dir = adip_dir + 180
                        ElseIf adip_dir > 180 Then
                            adip_dir = adip_dir - 180
                        End If


                        adip = 90 - adip

                        adip_dir_rad = adip_dir * (Pi / 180)
                        adip_rad = adip * (Pi / 180)
                        scanline_trend_rad = scanline_trend * (Pi / 180)
                        scanline_plunge_pole_rad = scanline_plunge * (Pi / 180)

                        adist11 = 1 / Abs((Cos(adip_dir_rad - scanline_trend_rad) * Cos(adip_rad) * Cos(scanline_plunge_pole_rad)) + (Sin(adip_rad) * Sin(scanline_plunge_pole_rad)))
                        adist1 = totalCount / Sum1 * adist11

                        ' Both values are reread so the toppling test compares the grid's dip
                        ' direction and dip, not the pole values just used for the weight.
                        adip_dir = Form1.DataGridView1.Rows(irow).Cells("DataGridViewTextBoxColumn1").Value
                        adip = Form1.DataGridView1.Rows(irow).Cells("DataGridViewTextBoxColumn2").Value

                        If Abs(dip_dir - adip_dir) <= 210 And Abs(dip_dir - adip_dir) >= 150 And adip >= SlopeWedgePhi1 Then
                            next_sum1 = next_sum1 + adist1
                        Else
                            next_sum1 = next_sum1
                        End If
                    End If

                Next

                ' Plane Failure Index
                cfe1 = Round(sum / ct, 2)

                ' Toppling Failure Index
                tfi1 = Round(next_sum1 / ct1, 2)

                ' Each index is the counted, or weighted, share of rows, rounded to two places: 3
                ' of 10 rows gives 0.3. The scaled weights add up to the row count, so the
                ' weighted index also stays within 0–1 while every weight is finite. With no data
                ' rows ct is 0, and the index reads NaN.
                TextBox15.Text = "Plane Failure Index=" & cfe1
                TextBox12.Text = "Toppling Failure Index=" & tfi1

                ' irow now equals RowCount − 1, the number of rows read. TextBox6 is then drawn
                ' twice at the same spot.
                TextBox6.Text = "N=" & irow
                TextBox13.Text = "Dip Vectors"
                graphics1.DrawString(TextBox12.Text, TextBox6.Font, p, TextBox12.Location)
                graphics1.DrawString(TextBox15.Text, TextBox6.Font, p, TextBox15.Location)
                graphics1.DrawString(TextBox13.Text, TextBox6.Font, p, TextBox13.Location)
                graphics1.DrawString(TextBox6.Text, TextBox6.Font, p, TextBox6.Location)
                graphics1.DrawString(TextBox6.Text, TextBox6.Font, p, TextBox6.Location)
                graphics1.DrawString("Lower Hemisphere-Equal Angle Projection", TextBox2.Font, p, TextBox2.Location)
                graphics1.DrawLine(Pens.Black, 244, 20, 244, 16)
                graphics1.DrawLine(Pens.Black, 244, 468, 244, 472)
                graphics1.DrawLine(Pens.Black, 20, 244, 16, 244)
                graphics1.DrawLine(Pens.Black, 468, 244, 472, 244)
                graphics1.DrawString("N", TextBox6.Font, p, 239, 4)
                graphics1.DrawString("W", TextBox6.Font, p, 3, 238)
                graphics1.DrawString("E", TextBox6.Font, p, 472, 238)
                graphics1.DrawString("S", TextBox6.Font, p, 238, 474)
                ' Assigns the same bitmap again; the overlays that follow draw into that same
                ' object.
                PictureBox1.Image = Bitmap1

                ' Draw Normal All
                dip_dir = 0
                ' This ring uses the friction angle from TextBox3, held in slope_angle. Dip
                ' vectors plunging at the friction angle land on it, at radius 224·tan((90 −
                ' φ)/2), which is 129.3 px for φ = 30. Steeper lines plot inside the ring. About
                ' 3600 dots are drawn 0.1° apart.
                slope_angle = Form1.TextBox3.Text
                For a_rad = 0 To 360 Step 0.1
                    draw_normal = dip_dir + a_rad
                    l_rad = dip_dir * (Pi / 180)
                    a2_rad = slope_angle * (Pi / 180)
                    n_rad = draw_normal * (Pi / 180)
                    a = (90 - slope_angle) / 2
                    ak = a * (Pi / 180)

                    r = 224 * Tan(ak)

                    div_y1 = 244 - Cos(n_rad) * r
                    div_x1 = Sin(n_rad) * r + 244

                    graphics1.DrawEllipse(Pens.Green, div_x1, div_y1, 2, 2)
                Next

                ' Draw Center Bisector (270 and 90)
                dip_dir = Form1.TextBox1.Text
                slope_angle = Form1.TextBox2.Text
                frict_angle = Form1.TextBox3.Text

                ' A vertical face would give an apparent dip near 90 at almost every azimuth,
                ' putting almost every dot at the centre. Using 89.5 lets the trace open out
                ' toward its ends.
                If slope_angle = 90 Then
                    slope_angle = 89.5
                End If

                ' Traces the slope face through its apparent-dip lines: at an offset of 0.1 to 90°
                ' from the dip direction, plunge = atan(tan slope · cos offset). For slope 120/60,
                ' near 0 offset the dot is 60 px out along 120; at 90 the trace reaches the
                ' primitive at 210. About 8990 dots are drawn per side, 0.01° apart.
                For a_rad = 0.1 To 90 Step 0.01
                    draw_normal = dip_dir + a_rad
                    angle_mid = Abs(dip_dir - draw_normal)

                    l_rad = dip_dir * (Pi / 180)
                    a2_rad = slope_angle * (Pi / 180)
                    n_rad = draw_normal * (Pi / 180)
                    alpha_rad = angle_mid * (Pi / 180)

                    alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                    alpha3 = alpha11 * 57.29577951308232

                    a = (90 - alpha3) / 2
                    ak = a * (Pi / 180)
                    r = 224 * Tan(ak)

                    div_y = 244 - Cos(n_rad) * r
                    div_x = Sin(n_rad) * r + 244

                    graphics1.DrawEllipse(Pens.Red, div_x, div_y, 2, 2)

                Next


                ' The same trace on the other side of the dip direction, so the face runs from one
                ' side of the primitive to the other.
                For a_rad = 0.1 To 90 Step 0.01
                    draw_normal = dip_dir - a_rad
                    angle_mid = Abs(dip_dir - draw_normal)

                    l_rad = dip_dir * (Pi / 180)
                    a2_rad = slope_angle * (Pi / 180)
                    n_rad = draw_normal * (Pi / 180)
                    alpha_rad = angle_mid * (Pi / 180)

                    alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                    alpha3 = alpha11 * 57.29577951308232

                    a = (90 - alpha3) / 2
                    ak = a * (Pi / 180)
                    r = 224 * Tan(ak)

                    div_y = 244 - Cos(n_rad) * r
                    div_x = Sin(n_rad) * r + 244

                    graphics1.DrawEllipse(Pens.Red, div_x, div_y, 2, 2)

                Next


                ' Draw Center Bisector (0 and 180)
                dip_dir = Form1.TextBox1.Text
                slope_angle = Form1.TextBox2.Text
                frict_angle = Form1.TextBox3.Text

                ' Every 5° from 0.1 to 85.1, a red dot is placed on the face trace. Where the face
                ' is steeper than the friction angle, a black line joins that dot to the friction
                ' ring along the same azimuth. Slope 120/60, friction 30, offset 30.1: the face
                ' dips about 56.3°, so the line runs from about 68 px to 129.3 px.
                For a_rad = 0.1 To 90 Step 5
                    draw_normal = dip_dir + a_rad
                    angle_mid = Abs(dip_dir - draw_normal)

                    l_rad = dip_dir * (Pi / 180)
                    a2_rad = slope_angle * (Pi / 180)
                    n_rad = draw_normal * (Pi / 180)
                    alpha_rad = angle_mid * (Pi / 180)

                    alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                    alpha3 = alpha11 * 57.29577951308232

                    a = (90 - alpha3) / 2
                    ak = a * (Pi / 180)
                    r = 224 * Tan(ak)

                    div_y = 244 - Cos(n_rad) * r
                    div_x = Sin(n_rad) * r + 244

                    graphics1.DrawEllipse(Pens.Red, div_x, div_y, 2, 2)

                    ' The apparent dip must exceed the friction angle for a line to be drawn, so
                    ' the spokes fade out where the face becomes flatter than φ.
                    If frict_angle < alpha3 Then

                        a = (90 - frict_angle) / 2
                        ak = a * (Pi / 180)
                        r1 = 224 * Tan(ak)
                        div_y1 = 244 - Cos(n_rad) * r1
                        div_x1 = Sin(n_rad) * r1 + 244
                        graphics1.DrawLine(Pens.Black, div_x, div_y, div_x1, div_y1)

                    End If

                Next

                ' This loop starts at 5 rather than 0.1, so the mirrored side gets spokes at 5, 10
                ' and so on up to 90.
                For a_rad = 5 To 90 Step 5
                    draw_normal = dip_dir - a_rad
                    angle_mid = Abs(dip_dir - draw_normal)

                    l_rad = dip_dir * (Pi / 180)
                    a2_rad = slope_angle * (Pi / 180)
                    n_rad = draw_normal * (Pi / 180)
                    alpha_rad = angle_mid * (Pi / 180)

                    alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                    alpha3 = alpha11 * 57.29577951308232

                    a = (90 - alpha3) / 2
                    ak = a * (Pi / 180)
                    r = 224 * Tan(ak)

                    div_y = 244 - Cos(n_rad) * r
                    div_x = Sin(n_rad) * r + 244

                    graphics1.DrawEllipse(Pens.Red, div_x, div_y, 2, 2)

                    If frict_angle < alpha3 Then

                        a = (90 - frict_angle) / 2
                        ak = a * (Pi / 180)
                        r1 = 224 * Tan(ak)
                        div_y1 = 244 - Cos(n_rad) * r1
                        div_x1 = Sin(n_rad) * r1 + 244
                        graphics1.DrawLine(Pens.Black, div_x, div_y, div_x1, div_y1)

                    End If

                Next


                ' Draw the friction angle
                dip_dir = Form1.TextBox1.Text
                slope_angle = Form1.TextBox2.Text
                frict_angle = Form1.TextBox3.Text

                ' A dense band of green lines from 20 to 21° on each side of the slope's dip
                ' direction marks the ±20° window of the plane-failure test. The lines run from
                ' the face trace to the friction ring only where the face is steeper than φ, and
                ' no dots are drawn here.
                For a_rad = 20 To 21 Step 0.01
                    draw_normal = dip_dir + a_rad
                    angle_mid = Abs(dip_dir - draw_normal)

                    l_rad = dip_dir * (Pi / 180)
                    a2_rad = slope_angle * (Pi / 180)
                    n_rad = draw_normal * (Pi / 180)
                    alpha_rad = angle_mid * (Pi / 180)

                    alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                    alpha3 = alpha11 * 57.29577951308232

                    a = (90 - alpha3) / 2
                    ak = a * (Pi / 180)
                    r = 224 * Tan(ak)

                    div_y = 244 - Cos(n_rad) * r
                    div_x = Sin(n_rad) * r + 244


                    If frict_angle < alpha3 Then

                        a = (90 - frict_angle) / 2
                        ak = a * (Pi / 180)
                        r1 = 224 * Tan(ak)
                        div_y1 = 244 - Cos(n_rad) * r1
                        div_x1 = Sin(n_rad) * r1 + 244
                        graphics1.DrawLine(Pens.Green, div_x, div_y, div_x1, div_y1)

                    End If

                Next

                For a_rad = 20 To 21 Step 0.01
                    draw_normal = dip_dir - a_rad
                    angle_mid = Abs(dip_dir - draw_normal)

                    l_rad = dip_dir * (Pi / 180)
                    a2_rad = slope_angle * (Pi / 180)
                    n_rad = draw_normal * (Pi / 180)
                    alpha_rad = angle_mid * (Pi / 180)

                    alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                    alpha3 = alpha11 * 57.29577951308232

                    a = (90 - alpha3) / 2
                    ak = a * (Pi / 180)
                    r = 224 * Tan(ak)

                    div_y = 244 - Cos(n_rad) * r
                    div_x = Sin(n_rad) * r + 244

                    If frict_angle < alpha3 Then

                        a = (90 - frict_angle) / 2
                        ak = a * (Pi / 180)
                        r1 = 224 * Tan(ak)
                        div_y1 = 244 - Cos(n_rad) * r1
                        div_x1 = Sin(n_rad) * r1 + 244
                        graphics1.DrawLine(Pens.Green, div_x, div_y, div_x1, div_y1)

                    End If

                Next


                ' Draw the maximum slope dip line
                dip_dir = Form1.TextBox1.Text
                slope_angle = Form1.TextBox2.Text
                ' slope_bisector is loaded with the friction angle, so 90 + slope_bisector −
                ' slope_angle reproduces the toppling psi. The block runs only when the slope is
                ' steeper than the friction angle, which keeps psi below 90.
                slope_bisector = Form1.TextBox3.Text

                If slope_angle > slope_bisector Then

                    For a_rad = 0.1 To 30 Step 0.01
                        draw_normal = dip_dir + 180 + a_rad
                        angle_mid = Abs(a_rad)

                        l_rad = dip_dir * (Pi / 180)
                        ' Traces, within 30° of the direction opposite the slope, the apparent
                        ' dips of a plane dipping psi toward that direction. Slope 60, friction
                        ' 30: psi = 60, and at 30° off the plunge is atan(1.732·0.866) ≈ 56.3°,
                        ' about 67.8 px from the centre.
                        a2_rad = (90 + slope_bisector - slope_angle) * (Pi / 180)
                        n_rad = draw_normal * (Pi / 180)
                        alpha_rad = angle_mid * (Pi / 180)

                        alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                        alpha3 = alpha11 * 57.29577951308232

                        a = (90 - alpha3) / 2
                        ak = a * (Pi / 180)
                        r = 224 * Tan(ak)

                        div_y = 244 - Cos(n_rad) * r
                        div_x = Sin(n_rad) * r + 244

                        graphics1.DrawEllipse(Pens.Green, div_x, div_y, 2, 2)

                    Next

                    For a_rad = 0.1 To 30 Step 0.01
                        draw_normal = dip_dir + 180 - a_rad
                        angle_mid = Abs(a_rad)

                        l_rad = dip_dir * (Pi / 180)
                        a2_rad = (90 + slope_bisector - slope_angle) * (Pi / 180)
                        n_rad = draw_normal * (Pi / 180)
                        alpha_rad = angle_mid * (Pi / 180)

                        alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                        alpha3 = alpha11 * 57.29577951308232

                        a = (90 - alpha3) / 2
                        ak = a * (Pi / 180)
                        r = 224 * Tan(ak)

                        div_y = 244 - Cos(n_rad) * r
                        div_x = Sin(n_rad) * r + 244

                        graphics1.DrawEllipse(Pens.Green, div_x, div_y, 2, 2)

                    Next

                    dip_dir = Form1.TextBox1.Text
                    slope_angle = Form1.TextBox2.Text
                    slope_bisector = Form1.TextBox3.Text
                    ' The two radial dotted lines lie at the opposite direction ±30°, the edges of
                    ' the 150–210 window in the toppling test. Each reaches from the centre to the
                    ' trace's end radius, capped at the primitive.
                    draw_normal = dip_dir + 180 - 30
                    angle_mid = Abs(30)

                    l_rad = dip_dir * (Pi / 180)
                    a2_rad = (90 + slope_bisector - slope_angle) * (Pi / 180)
                    n_rad = draw_normal * (Pi / 180)
                    alpha_rad = angle_mid * (Pi / 180)

                    alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                    alpha3 = alpha11 * 57.29577951308232

                    a = (90 - alpha3) / 2
                    ak = a * (Pi / 180)
                    r1w = 224 * Tan(ak)

                    If r1w > 224 Then

                        r1w = 224
                    End If

                    ' n_rad still holds the direction computed just above, so every dot lies on
                    ' one radial line. The radius advances 0.1 px per dot.
                    For r = 0.1 To r1w Step 0.1


                        draw_normal = dip_dir + 180 - 30
                        div_y_extension = 244 - Cos(n_rad) * r
                        div_x_extension = Sin(n_rad) * r + 244
                        graphics1.DrawEllipse(Pens.Green, div_x_extension, div_y_extension, 2, 2)
                    Next

                    dip_dir = Form1.TextBox1.Text
                    slope_angle = Form1.TextBox2.Text
                    slope_bisector = Form1.TextBox3.Text
                    draw_normal = dip_dir + 180 + 30
                    angle_mid = Abs(30)

                    l_rad = dip_dir * (Pi / 180)
                    a2_rad = (90 + slope_bisector - slope_angle) * (Pi / 180)
                    n_rad = draw_normal * (Pi / 180)
                    alpha_rad = angle_mid * (Pi / 180)

                    alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                    alpha3 = alpha11 * 57.29577951308232

                    a = (90 - alpha3) / 2
                    ak = a * (Pi / 180)
                    r1w = 224 * Tan(ak)

                    If r1w > 224 Then

                        r1w = 224
                    End If

                    ' With no Step, the radius advances 1 px per dot, so this line has about a
                    ' tenth as many dots as the −30° line.
                    For r = 0.1 To r1w

                        draw_normal = dip_dir + 180 + 30
                        n_rad = draw_normal * (Pi / 180)
                        div_y_extension = 244 - Cos(n_rad) * r
                        div_x_extension = Sin(n_rad) * r + 244
                        graphics1.DrawEllipse(Pens.Green, div_x_extension, div_y_extension, 2, 2)

                    Next

                    ' Draw the friction segments
                    dip_dir = Form1.TextBox1.Text
                    slope_angle = Form1.TextBox2.Text
                    slope_bisector = Form1.TextBox3.Text
                    ' Black spokes run from the centre to the trace every 5° from 0 to 30 on this
                    ' side of the opposite direction, seven per side, with the radius capped at
                    ' 224.
                    For a_rad = 0 To 30 Step 5

                        draw_normal = dip_dir + 180 - a_rad
                        angle_mid = Abs(a_rad)

                        l_rad = dip_dir * (Pi / 180)
                        a2_rad = (90 + slope_bisector - slope_angle) * (Pi / 180)
                        n_rad = draw_normal * (Pi / 180)
                        alpha_rad = angle_mid * (Pi / 180)

                        alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                        alpha3 = alpha11 * 57.29577951308232

                        a = (90 - alpha3) / 2
                        ak = a * (Pi / 180)
                        r = 224 * Tan(ak)
                        If r > 224 Then
                            r = 224
                        End If

                        div_y = 244 - Cos(n_rad) * r
                        div_x = Sin(n_rad) * r + 244

                        ' The spokes and the trace together outline the toppling zone around the
                        ' direction opposite the slope.
                        graphics1.DrawLine(Pens.Black, 244, 244, div_x, div_y)
                    Next

                    dip_dir = Form1.TextBox1.Text
                    slope_angle = Form1.TextBox2.Text
                    slope_bisector = Form1.TextBox3.Text
                    For a_rad = 0 To 30 Step 5

                        draw_normal = dip_dir + 180 + a_rad
                        angle_mid = Abs(a_rad)

                        l_rad = dip_dir * (Pi / 180)
                        a2_rad = (90 + slope_bisector - slope_angle) * (Pi / 180)
                        n_rad = draw_normal * (Pi / 180)
                        alpha_rad = angle_mid * (Pi / 180)

                        alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                        alpha3 = alpha11 * 57.29577951308232

                        a = (90 - alpha3) / 2
                        ak = a * (Pi / 180)
                        r = 224 * Tan(ak)
                        If r > 224 Then
                            r = 224
                        End If

                        div_y = 244 - Cos(n_rad) * r
                        div_x = Sin(n_rad) * r + 244

                        graphics1.DrawLine(Pens.Black, 244, 244, div_x, div_y)
                    Next


                End If
                ''''''****************Draw Data


                For m = 0 To Form6.DataGridView1.RowCount - 1

                    ' Form6's rows are read up to RowCount − 1, which includes the grid's last
                    ' row, unlike the Form1 loops. Column1 and Column2 are taken as a plane's dip
                    ' direction and dip, and pass through ToString before the numeric conversion.
                    dir = Form6.DataGridView1.Rows(m).Cells("Column1").Value.ToString
                    dd = Form6.DataGridView1.Rows(m).Cells("Column2").Value.ToString


                    ' Draws each Form6 plane as a blue great circle, using the same apparent-dip
                    ' trace as the slope face. The trace covers 0 to 90° on each side of the
                    ' plane's dip direction in 0.01° steps, about 9000 dots per side.
                    For a_rad = 0 To 90 Step 0.01
                        draw_normal = dir + a_rad
                        angle_mid = Abs(dir - draw_normal)

                        l_rad = dir * (Pi / 180)
                        a2_rad = dd * (Pi / 180)
                        n_rad = draw_normal * (Pi / 180)
                        alpha_rad = angle_mid * (Pi / 180)

                        alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                        alpha3 = alpha11 * 57.29577951308232

                        a = (90 - alpha3) / 2
                        ak = a * (Pi / 180)
                        r = 224 * Tan(ak)

                        div_y = 244 - Cos(n_rad) * r
                        div_x = Sin(n_rad) * r + 244

                        graphics1.DrawEllipse(Pens.Blue, div_x, div_y, 2, 2)
                    Next

                    For a_rad = 0 To 90 Step 0.01
                        draw_normal = dir - a_rad
                        angle_mid = Abs(dir - draw_normal)

                        l_rad = dir * (Pi / 180)
                        a2_rad = dd * (Pi / 180)
                        n_rad = draw_normal * (Pi / 180)
                        alpha_rad = angle_mid * (Pi / 180)

                        alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                        alpha3 = alpha11 * 57.29577951308232

                        a = (90 - alpha3) / 2
                        ak = a * (Pi / 180)
                        r = 224 * Tan(ak)

                        div_y = 244 - Cos(n_rad) * r
                        div_x = Sin(n_rad) * r + 244

                        graphics1.DrawEllipse(Pens.Blue, div_x, div_y, 2, 2)
                    Next

                Next

                '******************
                For data_plot = 0 To Form6.DataGridView1.RowCount - 1
                    ' Places each Form6 plane's dip vector and writes its Column3 text in red,
                    ' starting 6 px up and left of the marker corner. The zero-size ellipses mark
                    ' the point itself.
                    adip_dir = Form6.DataGridView1.Rows(data_plot).Cells("Column1").Value

                    adip = Form6.DataGridView1.Rows(data_plot).Cells("Column2").Value

                    a = (90 - adip) / 2
                    al = adip_dir * (Pi / 180)
                    aa = adip * (Pi / 180)
                    ak = a * (Pi / 180)

                    r = 224 * Tan(ak)

                    dy = 244 - Cos(al) * r - 3
                    dx = Sin(al) * r + 244 - 3

                    graphics1.DrawEllipse(Pens.Blue, dx, dy, 0, 0)
                    graphics1.DrawEllipse(Pens.Blue, dx, dy, 0, 0)
                    graphics1.DrawEllipse(Pens.Blue, dx, dy, 0, 0)
                    graphics1.DrawString(Form6.DataGridView1.Rows(data_plot).Cells("Column3").Value, TextBox11.Font, p1, dx - 6, dy - 6)
                Next
            End If

            ' Releases the Graphics and both brushes; the bitmap stays as the picture.
            graphics1.Dispose()
            p1.Dispose()
            p.Dispose()
        ElseIf RadioButton4.Checked = True Then
            'Toppling Failure Starts
            'Generate Blank Stereonet
            Dim Bitmap1 As New Bitmap(510, 510)
            Dim graphics1 As Graphics = Graphics.FromImage(Bitmap1)
            Dim p1 As New SolidBrush(Color.Red)
            ' j plays the same part as i1 in the plane/toppling mode. It becomes 1 when a slope
            ' input is empty, which skips the pole plot and the overlays.
            Dim j As Double = 0
            Dim p As New SolidBrush(Color.Black)
            Form6.DataGridView1.EndEdit()
            graphics1.Clear(Color.White)
            graphics1.DrawEllipse(Pens.Black, 20, 20, 448, 448)
            If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
            PictureBox1.Image = Bitmap1


            If Form1.TextBox1.Text = String.Empty Or Form1.TextBox2.Text = String.Empty Or Form1.TextBox3.Text = String.Empty Then
                j = j + 1
            End If
            If j >= 1 Then
                MsgBox("Enter slope azimuth, slope angle, and friction angle!")
            ElseIf j = 0 Then


                ' Plots each plane as a pole, as in the poles mode. No failure index is computed
                ' in this mode.
                For irow = 0 To Form1.DataGridView1.RowCount - 2
                    adip_dir = Form1.DataGridView1.Rows(irow).Cells("DataGridViewTextBoxColumn1").Value
                    adip = Form1.DataGridView1.Rows(irow).Cells("DataGridViewTextBoxColumn2").Value
                    slope_sym = Form1.DataGridView1.Rows(irow).Cells("DataGridViewTextBoxColumn3").Value

                    If adip_dir <= 180 Then
                        adip_dir = adip_dir + 180
                    ElseIf adip_dir > 180 Then
                        adip_dir = adip_dir - 180
                    End If


                    ' The pole radius comes from dip/2, as in the poles mode: dip 60 gives r ≈
                    ' 129.3, after the dip direction has been turned by 180°.
                    a = adip / 2
                    al = adip_dir * (Pi / 180)
                    aa = adip * (Pi / 180)
                    ak = a * (Pi / 180)

                    r = 224 * Tan(ak)

                    If slope_sym = 1 Then
                        dy = 244 - Cos(al) * r - 3
                        dx = Sin(al) * r + 244 - 3
                        graphics1.DrawRectangle(Pens.Black, dx, dy, 6, 6)
                    ElseIf slope_sym = 2 Then
                        dy = 244 - Cos(al) * r - 3
                        dx = Sin(al) * r + 244 - 3
                        graphics1.DrawEllipse(Pens.Black, dx, dy, 6, 6)
                    ElseIf slope_sym = 3 Then
                        dy = 244 - Cos(al) * r - 3
                        dx = Sin(al) * r + 244 - 3
                        graphics1.FillRectangle(p, dx, dy, 6, 6)
                    ElseIf slope_sym = 4 Then
                        dy = 244 - Cos(al) * r
                        dx = Sin(al) * r + 244
                        graphics1.DrawLine(Pens.Black, dx, dy - 3, dx, dy + 3)
                        graphics1.DrawLine(Pens.Black, dx - 3, dy, dx + 3, dy)
                    ElseIf slope_sym = 5 Then
                        dy = 244 - Cos(al) * r
                        dx = Sin(al) * r + 244
                        graphics1.DrawLine(Pens.Black, dx - 2, dy - 2, dx + 2, dy + 2)
                        graphics1.DrawLine(Pens.Black, dx - 2, dy + 2, dx + 2, dy - 2)
                    ElseIf slope_sym = 6 Then
                        r = 224 * Tan(ak)
                        dy = 244 - Cos(al) * r
                        dx = Sin(al) * r + 244
                        graphics1.DrawLine(Pens.Black, dx - 2, dy - 2, dx + 2, dy + 2)
                        graphics1.DrawLine(Pens.Black, dx - 2, dy + 2, dx + 2, dy - 2)
                        graphics1.DrawLine(Pens.Black, dx - 2, dy, dx + 2, dy)
                        graphics1.DrawLine(Pens.Black, dx, dy - 2, dx, dy + 2)
                    End If
                    'for progressbar starts
                    If irow > 1 Then
                        ProgressBar1.Value = irow / (Form1.DataGridView1.RowCount - 2) * 100
                    End If
                    'for progressbar ends
                Next

                ' irow equals RowCount − 1 here, the number of poles plotted.
                TextBox6.Text = "N=" & irow
                TextBox13.Text = "Poles"
                graphics1.DrawString(TextBox13.Text, TextBox6.Font, p, TextBox13.Location)
                graphics1.DrawString(TextBox6.Text, TextBox6.Font, p, TextBox6.Location)
                graphics1.DrawString(TextBox6.Text, TextBox6.Font, p, TextBox6.Location)
                graphics1.DrawString("Lower Hemisphere-Equal Angle Projection", TextBox2.Font, p, TextBox2.Location)
                graphics1.DrawLine(Pens.Black, 244, 20, 244, 16)
                graphics1.DrawLine(Pens.Black, 244, 468, 244, 472)
                graphics1.DrawLine(Pens.Black, 20, 244, 16, 244)
                graphics1.DrawLine(Pens.Black, 468, 244, 472, 244)
                graphics1.DrawString("N", TextBox6.Font, p, 239, 4)
                graphics1.DrawString("W", TextBox6.Font, p, 3, 238)
                graphics1.DrawString("E", TextBox6.Font, p, 472, 238)
                graphics1.DrawString("S", TextBox6.Font, p, 238, 474)
                PictureBox1.Image = Bitmap1

                ' Draw Normal All
                dip_dir = 0
                ' Same friction ring as in the plane/toppling mode, drawn from the TextBox3
                ' friction angle.
                slope_angle = Form1.TextBox3.Text
                For a_rad = 0 To 360 Step 0.1
                    draw_normal = dip_dir + a_rad
                    l_rad = dip_dir * (Pi / 180)
                    a2_rad = slope_angle * (Pi / 180)
                    n_rad = draw_normal * (Pi / 180)
                    a = (90 - slope_angle) / 2
                    ak = a * (Pi / 180)

                    r = 224 * Tan(ak)

                    div_y1 = 244 - Cos(n_rad) * r
                    div_x1 = Sin(n_rad) * r + 244

                    graphics1.DrawEllipse(Pens.Green, div_x1, div_y1, 2, 2)
                Next

                ' Draw Center Bisector (270 and 90)
                dip_dir = Form1.TextBox1.Text
                slope_angle = Form1.TextBox2.Text
                frict_angle = Form1.TextBox3.Text

                ' This traces the slope face as dip vectors, with a vertical face drawn at 89.5°
                ' as in the other modes.
                If slope_angle = 90 Then
                    slope_angle = 89.5
                End If
                For a_rad = 0.1 To 90 Step 0.01
                    draw_normal = dip_dir + a_rad
                    angle_mid = Abs(dip_dir - draw_normal)

                    l_rad = dip_dir * (Pi / 180)
                    a2_rad = slope_angle * (Pi / 180)
                    n_rad = draw_normal * (Pi / 180)
                    alpha_rad = angle_mid * (Pi / 180)

                    alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                    alpha3 = alpha11 * 57.29577951308232

                    a = (90 - alpha3) / 2
                    ak = a * (Pi / 180)
                    r = 224 * Tan(ak)

                    div_y = 244 - Cos(n_rad) * r
                    div_x = Sin(n_rad) * r + 244

                    graphics1.DrawEllipse(Pens.Red, div_x, div_y, 2, 2)

                Next


                For a_rad = 0.1 To 90 Step 0.01
                    draw_normal = dip_dir - a_rad
                    angle_mid = Abs(dip_dir - draw_normal)

                    l_rad = dip_dir * (Pi / 180)
                    a2_rad = slope_angle * (Pi / 180)
                    n_rad = draw_normal * (Pi / 180)
                    alpha_rad = angle_mid * (Pi / 180)

                    alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                    alpha3 = alpha11 * 57.29577951308232

                    a = (90 - alpha3) / 2
                    ak = a * (Pi / 180)
                    r = 224 * Tan(ak)

                    div_y = 244 - Cos(n_rad) * r
                    div_x = Sin(n_rad) * r + 244

                    graphics1.DrawEllipse(Pens.Red, div_x, div_y, 2, 2)

                Next


                ' Draw Center Bisector (0 and 180)
                dip_dir = Form1.TextBox1.Text
                slope_angle = Form1.TextBox2.Text
                frict_angle = Form1.TextBox3.Text

                ' Same 5° spokes between the face trace and the friction ring as in the
                ' plane/toppling mode.
                For a_rad = 0.1 To 90 Step 5
                    draw_normal = dip_dir + a_rad
                    angle_mid = Abs(dip_dir - draw_normal)

                    l_rad = dip_dir * (Pi / 180)
                    a2_rad = slope_angle * (Pi / 180)
                    n_rad = draw_normal * (Pi / 180)
                    alpha_rad = angle_mid * (Pi / 180)

                    alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                    alpha3 = alpha11 * 57.29577951308232

                    a = (90 - alpha3) / 2
                    ak = a * (Pi / 180)
                    r = 224 * Tan(ak)

                    div_y = 244 - Cos(n_rad) * r
                    div_x = Sin(n_rad) * r + 244

                    graphics1.DrawEllipse(Pens.Red, div_x, div_y, 2, 2)

                    If frict_angle < alpha3 Then

                        a = (90 - frict_angle) / 2
                        ak = a * (Pi / 180)
                        r1 = 224 * Tan(ak)
                        div_y1 = 244 - Cos(n_rad) * r1
                        div_x1 = Sin(n_rad) * r1 + 244
                        graphics1.DrawLine(Pens.Black, div_x, div_y, div_x1, div_y1)

                    End If

                Next

                For a_rad = 5 To 90 Step 5
                    draw_normal = dip_dir - a_rad
                    angle_mid = Abs(dip_dir - draw_normal)

                    l_rad = dip_dir * (Pi / 180)
                    a2_rad = slope_angle * (Pi / 180)
                    n_rad = draw_normal * (Pi / 180)
                    alpha_rad = angle_mid * (Pi / 180)

                    alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                    alpha3 = alpha11 * 57.29577951308232

                    a = (90 - alpha3) / 2
                    ak = a * (Pi / 180)
                    r = 224 * Tan(ak)

                    div_y = 244 - Cos(n_rad) * r
                    div_x = Sin(n_rad) * r + 244

                    graphics1.DrawEllipse(Pens.Red, div_x, div_y, 2, 2)

                    If frict_angle < alpha3 Then

                        a = (90 - frict_angle) / 2
                        ak = a * (Pi / 180)
                        r1 = 224 * Tan(ak)
                        div_y1 = 244 - Cos(n_rad) * r1
                        div_x1 = Sin(n_rad) * r1 + 244
                        graphics1.DrawLine(Pens.Black, div_x, div_y, div_x1, div_y1)

                    End If

                Next


                ' Draw the friction angle
                dip_dir = Form1.TextBox1.Text
                slope_angle = Form1.TextBox2.Text
                frict_angle = Form1.TextBox3.Text

                ' Same 20–21° green band as in the plane/toppling mode, marking the ±20°
                ' plane-failure window.
                For a_rad = 20 To 21 Step 0.01
                    draw_normal = dip_dir + a_rad
                    angle_mid = Abs(dip_dir - draw_normal)

                    l_rad = dip_dir * (Pi / 180)
                    a2_rad = slope_angle * (Pi / 180)
                    n_rad = draw_normal * (Pi / 180)
                    alpha_rad = angle_mid * (Pi / 180)

                    alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                    alpha3 = alpha11 * 57.29577951308232

                    a = (90 - alpha3) / 2
                    ak = a * (Pi / 180)
                    r = 224 * Tan(ak)

                    div_y = 244 - Cos(n_rad) * r
                    div_x = Sin(n_rad) * r + 244


                    If frict_angle < alpha3 Then

                        a = (90 - frict_angle) / 2
                        ak = a * (Pi / 180)
                        r1 = 224 * Tan(ak)
                        div_y1 = 244 - Cos(n_rad) * r1
                        div_x1 = Sin(n_rad) * r1 + 244
                        graphics1.DrawLine(Pens.Green, div_x, div_y, div_x1, div_y1)

                    End If

                Next

                For a_rad = 20 To 21 Step 0.01
                    draw_normal = dip_dir - a_rad
                    angle_mid = Abs(dip_dir - draw_normal)

                    l_rad = dip_dir * (Pi / 180)
                    a2_rad = slope_angle * (Pi / 180)
                    n_rad = draw_normal * (Pi / 180)
                    alpha_rad = angle_mid * (Pi / 180)

                    alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                    alpha3 = alpha11 * 57.29577951308232

                    a = (90 - alpha3) / 2
                    ak = a * (Pi / 180)
                    r = 224 * Tan(ak)

                    div_y = 244 - Cos(n_rad) * r
                    div_x = Sin(n_rad) * r + 244

                    If frict_angle < alpha3 Then

                        a = (90 - frict_angle) / 2
                        ak = a * (Pi / 180)
                        r1 = 224 * Tan(ak)
                        div_y1 = 244 - Cos(n_rad) * r1
                        div_x1 = Sin(n_rad) * r1 + 244
                        graphics1.DrawLine(Pens.Green, div_x, div_y, div_x1, div_y1)

                    End If

                Next


                ' Draw the maximum slope dip line
                dip_dir = Form1.TextBox1.Text
                slope_angle = Form1.TextBox2.Text
                slope_bisector = Form1.TextBox3.Text

                ' Drawn only when the slope is steeper than the friction angle: the ±30° toppling
                ' limits around the opposite direction, with their radial lines and spokes.
                If slope_angle > slope_bisector Then

                    For a_rad = 0.1 To 30 Step 0.01
                        draw_normal = dip_dir + 180 + a_rad
                        angle_mid = Abs(a_rad)

                        l_rad = dip_dir * (Pi / 180)
                        a2_rad = (90 + slope_bisector - slope_angle) * (Pi / 180)
                        n_rad = draw_normal * (Pi / 180)
                        alpha_rad = angle_mid * (Pi / 180)

                        alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                        alpha3 = alpha11 * 57.29577951308232

                        a = (90 - alpha3) / 2
                        ak = a * (Pi / 180)
                        r = 224 * Tan(ak)

                        div_y = 244 - Cos(n_rad) * r
                        div_x = Sin(n_rad) * r + 244

                        graphics1.DrawEllipse(Pens.Green, div_x, div_y, 2, 2)

                    Next

                    For a_rad = 0.1 To 30 Step 0.01
                        draw_normal = dip_dir + 180 - a_rad
                        angle_mid = Abs(a_rad)

                        l_rad = dip_dir * (Pi / 180)
                        a2_rad = (90 + slope_bisector - slope_angle) * (Pi / 180)
                        n_rad = draw_normal * (Pi / 180)
                        alpha_rad = angle_mid * (Pi / 180)

                        alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                        alpha3 = alpha11 * 57.29577951308232

                        a = (90 - alpha3) / 2
                        ak = a * (Pi / 180)
                        r = 224 * Tan(ak)

                        div_y = 244 - Cos(n_rad) * r
                        div_x = Sin(n_rad) * r + 244

                        graphics1.DrawEllipse(Pens.Green, div_x, div_y, 2, 2)

                    Next

                    dip_dir = Form1.TextBox1.Text
                    slope_angle = Form1.TextBox2.Text
                    slope_bisector = Form1.TextBox3.Text
                    draw_normal = dip_dir + 180 - 30
                    angle_mid = Abs(30)

                    l_rad = dip_dir * (Pi / 180)
                    a2_rad = (90 + slope_bisector - slope_angle) * (Pi / 180)
                    n_rad = draw_normal * (Pi / 180)
                    alpha_rad = angle_mid * (Pi / 180)

                    alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                    alpha3 = alpha11 * 57.29577951308232

                    a = (90 - alpha3) / 2
                    ak = a * (Pi / 180)
                    r1w = 224 * Tan(ak)

                    If r1w > 224 Then

                        r1w = 224
                    End If

                    ' Same radial dotted line at the opposite direction −30° as above, 0.1 px per
                    ' dot along the direction left in n_rad.
                    For r = 0.1 To r1w Step 0.1


                        draw_normal = dip_dir + 180 - 30
                        div_y_extension = 244 - Cos(n_rad) * r
                        div_x_extension = Sin(n_rad) * r + 244
                        graphics1.DrawEllipse(Pens.Green, div_x_extension, div_y_extension, 2, 2)
                    Next

                    dip_dir = Form1.TextBox1.Text
                    slope_angle = Form1.TextBox2.Text
                    slope_bisector = Form1.TextBox3.Text
                    draw_normal = dip_dir + 180 + 30
                    angle_mid = Abs(30)

                    l_rad = dip_dir * (Pi / 180)
                    a2_rad = (90 + slope_bisector - slope_angle) * (Pi / 180)
                    n_rad = draw_normal * (Pi / 180)
                    alpha_rad = angle_mid * (Pi / 180)

                    alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                    alpha3 = alpha11 * 57.29577951308232

                    a = (90 - alpha3) / 2
                    ak = a * (Pi / 180)
                    r1w = 224 * Tan(ak)

                    If r1w > 224 Then

                        r1w = 224
                    End If

                    For r = 0.1 To r1w

                        draw_normal = dip_dir + 180 + 30
                        n_rad = draw_normal * (Pi / 180)
                        div_y_extension = 244 - Cos(n_rad) * r
                        div_x_extension = Sin(n_rad) * r + 244
                        graphics1.DrawEllipse(Pens.Green, div_x_extension, div_y_extension, 2, 2)

                    Next

                    ' Draw the friction segments
                    dip_dir = Form1.TextBox1.Text
                    slope_angle = Form1.TextBox2.Text
                    slope_bisector = Form1.TextBox3.Text
                    For a_rad = 0 To 30 Step 5

                        draw_normal = dip_dir + 180 - a_rad
                        angle_mid = Abs(a_rad)

                        l_rad = dip_dir * (Pi / 180)
                        a2_rad = (90 + slope_bisector - slope_angle) * (Pi / 180)
                        n_rad = draw_normal * (Pi / 180)
                        alpha_rad = angle_mid * (Pi / 180)

                        alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                        alpha3 = alpha11 * 57.29577951308232

                        a = (90 - alpha3) / 2
                        ak = a * (Pi / 180)
                        r = 224 * Tan(ak)
                        If r > 224 Then
                            r = 224
                        End If

                        div_y = 244 - Cos(n_rad) * r
                        div_x = Sin(n_rad) * r + 244

                        graphics1.DrawLine(Pens.Black, 244, 244, div_x, div_y)
                    Next

                    dip_dir = Form1.TextBox1.Text
                    slope_angle = Form1.TextBox2.Text
                    slope_bisector = Form1.TextBox3.Text
                    For a_rad = 0 To 30 Step 5

                        draw_normal = dip_dir + 180 + a_rad
                        angle_mid = Abs(a_rad)

                        l_rad = dip_dir * (Pi / 180)
                        a2_rad = (90 + slope_bisector - slope_angle) * (Pi / 180)
                        n_rad = draw_normal * (Pi / 180)
                        alpha_rad = angle_mid * (Pi / 180)

                        alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                        alpha3 = alpha11 * 57.29577951308232

                        a = (90 - alpha3) / 2
                        ak = a * (Pi / 180)
                        r = 224 * Tan(ak)
                        If r > 224 Then
                            r = 224
                        End If

                        div_y = 244 - Cos(n_rad) * r
                        div_x = Sin(n_rad) * r + 244

                        graphics1.DrawLine(Pens.Black, 244, 244, div_x, div_y)
                    Next


                End If
            End If
            'Toppling failure ends

            ''''''****************Draw Data


            For m = 0 To Form6.DataGridView1.RowCount - 1

                ' This Form6 loop sits after the End If of the slope-input test, so the great
                ' circles and labels are drawn even when that test shows its message.
                dir = Form6.DataGridView1.Rows(m).Cells("Column1").Value.ToString
                dd = Form6.DataGridView1.Rows(m).Cells("Column2").Value.ToString


                For a_rad = 0 To 90 Step 0.01
                    draw_normal = dir + a_rad
                    angle_mid = Abs(dir - draw_normal)

                    l_rad = dir * (Pi / 180)
                    a2_rad = dd * (Pi / 180)
                    n_rad = draw_normal * (Pi / 180)
                    alpha_rad = angle_mid * (Pi / 180)

                    alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                    alpha3 = alpha11 * 57.29577951308232

                    a = (90 - alpha3) / 2
                    ak = a * (Pi / 180)
                    r = 224 * Tan(ak)

                    div_y = 244 - Cos(n_rad) * r
                    div_x = Sin(n_rad) * r + 244

                    graphics1.DrawEllipse(Pens.Blue, div_x, div_y, 2, 2)
                Next

                For a_rad = 0 To 90 Step 0.01
                    draw_normal = dir - a_rad
                    angle_mid = Abs(dir - draw_normal)

                    l_rad = dir * (Pi / 180)
                    a2_rad = dd * (Pi / 180)
                    n_rad = draw_normal * (Pi / 180)
                    alpha_rad = angle_mid * (Pi / 180)

                    alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                    alpha3 = alpha11 * 57.29577951308232

                    a = (90 - alpha3) / 2
                    ak = a * (Pi / 180)
                    r = 224 * Tan(ak)

                    div_y = 244 - Cos(n_rad) * r
                    div_x = Sin(n_rad) * r + 244

                    graphics1.DrawEllipse(Pens.Blue, div_x, div_y, 2, 2)
                Next

            Next

            '******************
            For data_plot = 0 To Form6.DataGridView1.RowCount - 1
                ' Labels each Form6 plane at its dip vector, as in the plane/toppling mode.
                adip_dir = Form6.DataGridView1.Rows(data_plot).Cells("Column1").Value

                adip = Form6.DataGridView1.Rows(data_plot).Cells("Column2").Value

                a = (90 - adip) / 2
                al = adip_dir * (Pi / 180)
                aa = adip * (Pi / 180)
                ak = a * (Pi / 180)

                r = 224 * Tan(ak)

                dy = 244 - Cos(al) * r - 3
                dx = Sin(al) * r + 244 - 3

                graphics1.DrawEllipse(Pens.Blue, dx, dy, 0, 0)
                graphics1.DrawEllipse(Pens.Blue, dx, dy, 0, 0)
                graphics1.DrawEllipse(Pens.Blue, dx, dy, 0, 0)
                graphics1.DrawString(Form6.DataGridView1.Rows(data_plot).Cells("Column3").Value, TextBox11.Font, p1, dx - 6, dy - 6)
            Next

            ' Releases the Graphics and both brushes; the bitmap remains as the picture.
            graphics1.Dispose()
            p1.Dispose()
            p.Dispose()
        ElseIf RadioButton6.Checked = True Then
            'Generate Blank Stereonet
            Dim Bitmap1 As New Bitmap(510, 510)
            Dim graphics1 As Graphics = Graphics.FromImage(Bitmap1)
            Dim p As New SolidBrush(Color.Black)

            graphics1.Clear(Color.White)
            graphics1.DrawEllipse(Pens.Black, 20, 20, 448, 448)
            If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
            PictureBox1.Image = Bitmap1


            For m1 = 0 To Form1.DataGridView1.RowCount - 2

                If Form1.DataGridView1.Rows(m1).Cells("DataGridViewTextBoxColumn1").Value = String.Empty _
                     Or Form1.DataGridView1.Rows(m1).Cells("DataGridViewTextBoxColumn2").Value = String.Empty Then
                    MsgBox("Enter data in all rows except the last row. Delete empty rows. Cursor should be in the last empty row!")
                End If
            Next


            ' mu1 counts the intersections plotted and mu22 the pairs tried; both start at 0 for
            ' this click.
            Dim mu1, n1, mu22 As Integer
            Dim k11 As Double
            Dim adip11, adip12, adip21, adip22, a11, a12, d11, d12, ax, ay, az, dipdir1, plunge1, dipdir As Double
            Dim RUA11, theta11, phi11, qw11 As Double
            Dim xp11, yp11 As Integer
            mu1 = 0
            mu22 = 0
            'To perform calculations for Line of Intersection
            For k11 = 0 To Form1.DataGridView1.RowCount() - 3

                adip11 = Form1.DataGridView1.Rows(k11).Cells("DataGridViewTextBoxColumn1").Value
                adip12 = Form1.DataGridView1.Rows(k11).Cells("DataGridViewTextBoxColumn2").Value

                ' Only the first plane of a pair is range-checked here. A failing row shows a
                ' message and its pairs are skipped, but the loop carries on.
                If adip12 > 90 Or adip11 > 360 Then
                    MsgBox("Invalid Data Entered!!" & adip11, adip12)

                Else
                    For n1 = k11 + 1 To Form1.DataGridView1.RowCount - 2
                        adip21 = Form1.DataGridView1.Rows(n1).Cells("DataGridViewTextBoxColumn1").Value
                        adip22 = Form1.DataGridView1.Rows(n1).Cells("DataGridViewTextBoxColumn2").Value

                        a11 = adip11 * (Pi / 180)
                        a12 = adip12 * (Pi / 180)

                        d11 = adip21 * (Pi / 180)
                        d12 = adip22 * (Pi / 180)
                        mu22 += 1
                        ' ax, ay and az form a vector along the line common to both planes. It is
                        ' built from the two dip directions (a11, d11) and dips (a12, d12). Planes
                        ' 90/45 and 180/45 give (−0.5, −0.5, 0.5).
                        ax = -1 * (Cos(a11) * Sin(a12) * Cos(d12)) + (Cos(a12) * Cos(d11) * Sin(d12))
                        ay = -1 * (Sin(a11) * Sin(a12) * Cos(d12)) + (Cos(a12) * Sin(d11) * Sin(d12))
                        az = -1 * (Sin(a11) * Sin(a12) * Cos(d11) * Sin(d12)) + (Cos(a11) * Sin(a12) * Sin(d11) * Sin(d12))

                        ' The raw angle comes from ax/ay and is only known to within ±90°; the
                        ' sign table below moves it into the right quadrant. When ay is 0 the
                        ' ratio is infinite and Atan returns ±90.
                        dipdir1 = Atan(ax / ay) * (180 / Pi)

                        ' The plunge is the vector's angle to the horizontal, from |az| over the
                        ' vector's length: for the example, asin(0.5/0.866) ≈ 35.3°. Two identical
                        ' planes give a zero vector, 0/0, and a NaN plunge.
                        plunge1 = Asin(Abs(az) / Sqrt(ax ^ 2 + ay ^ 2 + az ^ 2)) * (180 / Pi)


                        ' The eight sign cases turn the raw angle into a trend. For the example,
                        ' ax < 0, ay < 0 and az > 0 give 180 − 45 = 135, so the line plunges 35.3°
                        ' toward 135. If any component is exactly 0, no case matches and dipdir
                        ' keeps its value from the previous pair, 0 for the first.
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

                        ' Only lines with a plunge above 0 are plotted and counted in mu1; a NaN
                        ' plunge fails this test too. The marker is a 6×6 circle centred on the
                        ' point.
                        If plunge1 > 0 Then
                            RUA11 = (90 - plunge1) / 2
                            theta11 = dipdir * (Pi / 180)
                            alpha11 = plunge1 * (Pi / 180)
                            phi11 = RUA11 * (Pi / 180)
                            ' Radius from (90 − plunge)/2: a plunge of 35.3 gives 224·tan 27.4° ≈
                            ' 116, which puts the example's marker corner at about (323, 323).
                            qw11 = 224 * Tan(phi11)
                            yp11 = 244 - Cos(theta11) * qw11 - 3
                            xp11 = Sin(theta11) * qw11 + 244 - 3

                            graphics1.DrawEllipse(Pens.Black, xp11, yp11, 6, 6)
                            mu1 += 1

                        End If
                        ' Progress is the number of pairs tried over n(n − 1)/2, with n = RowCount
                        ' − 1. Five data rows give 10 pairs, so the fourth pair sets the bar to
                        ' 40.
                        ProgressBar1.Value = mu22 / (((Form1.DataGridView1.RowCount - 1) ^ 2 - (Form1.DataGridView1.RowCount - 1)) * 0.5) * 100
                    Next n1
                End If
            Next k11


            ' N counts only the plotted intersections, not every pair tried.
            TextBox6.Text = "N=" & mu1
            TextBox14.Text = "Intersection Plunges"
            graphics1.DrawString(TextBox6.Text, TextBox6.Font, p, TextBox6.Location)
            graphics1.DrawString(TextBox14.Text, TextBox6.Font, p, TextBox14.Location)

            graphics1.DrawString("Lower Hemisphere-Equal Angle Projection", TextBox2.Font, p, TextBox2.Location)
            graphics1.DrawLine(Pens.Black, 244, 20, 244, 16)
            graphics1.DrawLine(Pens.Black, 244, 468, 244, 472)
            graphics1.DrawLine(Pens.Black, 20, 244, 16, 244)
            graphics1.DrawLine(Pens.Black, 468, 244, 472, 244)
            graphics1.DrawString("N", TextBox6.Font, p, 239, 4)
            graphics1.DrawString("W", TextBox6.Font, p, 3, 238)
            graphics1.DrawString("E", TextBox6.Font, p, 472, 238)
            graphics1.DrawString("S", TextBox6.Font, p, 238, 474)
            graphics1.Dispose()
            p.Dispose()
        ElseIf RadioButton7.Checked = True Then
            'Wedge Failure Starts

            'Generate Blank Stereonet
            Dim Bitmap1 As New Bitmap(510, 510)
            Dim graphics1 As Graphics = Graphics.FromImage(Bitmap1)
            Dim p1 As New SolidBrush(Color.Red)
            ' ct counts the lines read from the files, and sum holds the counted, or weighted,
            ' intersections; both start at 0.
            Dim ct, sum As Double
            Dim slope_azim1, slope_angle1, frict_angle1 As Double
            Dim inx, int_trend, int_plunge, int_weight As Double
            Dim totalCount, Sum1, adist1 As Double
            Dim angle_diff, angle_diff_rad, slope_rad, Slope_Bisector_Alpha, Slope_Bisector_Dip As Double
            Dim wfi As Single
            ct = 0
            sum = 0
            ' The slope inputs are read at the top of this mode; they were range-checked at the
            ' start of the Sub.
            slope_azim1 = Form1.TextBox1.Text
            slope_angle1 = Form1.TextBox2.Text
            frict_angle1 = Form1.TextBox3.Text
            Dim p As New SolidBrush(Color.Black)

            Form6.DataGridView1.EndEdit()

            ' Generate Blank Stereonet
            graphics1.Clear(Color.White)
            graphics1.DrawEllipse(Pens.Black, 20, 20, 448, 448)
            If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
            PictureBox1.Image = Bitmap1

            ' With weighting on, TextBox8 supplies the summed weight used as a divisor below.
            ' A 0 there, or a TextBox7 or TextBox8 that is not a number, stops the Sub before any
            ' file is opened.
            If Not IsNumeric(Form1.TextBox7.Text) Or Not IsNumeric(Form1.TextBox8.Text) OrElse (CheckBox1.Checked = True And Form1.TextBox8.Text = 0) Then
                MsgBox("Refresh Discontinuity Intersection Calculator")
                Exit Sub
            End If
            For m1 = 0 To Form1.DataGridView1.RowCount - 2

                If Form1.DataGridView1.Rows(m1).Cells("DataGridViewTextBoxColumn1").Value = String.Empty _
                         Or Form1.DataGridView1.Rows(m1).Cells("DataGridViewTextBoxColumn2").Value = String.Empty Then
                    MsgBox("Enter data in all rows except the last row. Delete empty rows. Cursor should be in the last empty row!")
                End If
            Next

            ' inx is still 0 here, so this reads the first data row. A dip over 90 or a direction
            ' over 360 shows a message and skips the file reading and the index.
            adip_dir = Form1.DataGridView1.Rows(inx).Cells("DataGridViewTextBoxColumn1").Value
            adip = Form1.DataGridView1.Rows(inx).Cells("DataGridViewTextBoxColumn2").Value

            If adip > 90 Or adip_dir > 360 Then
                MsgBox("Invalid Data Entered!!" & adip_dir, adip)
            Else
                'Code to Input Line of Intersection
                Dim intdata As New StreamReader("C:\dipanalystdat\intdata.txt")
                ' Line k of intdata.txt, intdata1.txt and wi.txt together give the trend, plunge
                ' and weight of one intersection line. The three readers advance in step, and the
                ' Finally block below closes all three.
                Dim intdata1 As New StreamReader("C:\dipanalystdat\intdata1.txt")
                Dim wi As New StreamReader("C:\dipanalystdat\wi.txt")
                Try

                ' Reading stops when intdata.txt has no more characters, so that file's line count
                ' sets how many intersections are scored.
                Do Until intdata.Peek() = -1
                    int_trend = intdata.ReadLine()
                    int_plunge = intdata1.ReadLine()
                    int_weight = wi.ReadLine()
                    ct = ct + 1
                    inx = inx + 1

                    ' Lines with a plunge above 0 are drawn as 6×6 circles using the intersection
                    ' mode's projection. Every line read, plotted or not, counts in ct and is
                    ' scored.
                    If int_plunge > 0 Then
                        a = (90 - int_plunge) / 2
                        al = int_trend * (Pi / 180)
                        aa = int_plunge * (Pi / 180)
                        ak = a * (Pi / 180)
                        r = 224 * Tan(ak)
                        dy = 244 - Cos(al) * r - 3
                        dx = Sin(al) * r + 244 - 3
                        graphics1.DrawEllipse(Pens.Black, dx, dy, 6, 6)
                    End If

                    slope_rad = slope_angle1 * (Pi / 180)

                    ' The smaller angle between the slope azimuth and the intersection trend, in
                    ' 0–180, wrapped as in the plane test.
                    If Abs(slope_azim1 - int_trend) <= 180 Then
                        angle_diff = Abs(slope_azim1 - int_trend)
                    ElseIf Abs(slope_azim1 - int_trend) > 180 Then
                        angle_diff = Abs(Abs(slope_azim1 - int_trend) - 360)
                    End If

                    angle_diff_rad = angle_diff * (Pi / 180)
                    ' Apparent slope dip along the intersection's trend: slope 60 and a 30°
                    ' difference give atan(1.732·0.866) ≈ 56.3°.
                    Slope_Bisector_Alpha = Atan(Tan(slope_rad) * Cos(angle_diff_rad))
                    Slope_Bisector_Dip = Abs(Slope_Bisector_Alpha * 57.29577951308232)

                    ' totalCount and Sum1 come from TextBox7 and TextBox8 and are the same on
                    ' every pass. The weight count/sum·w is normalised by the same rule as the
                    ' plane-failure index.
                    totalCount = Form1.TextBox7.Text
                    Sum1 = Form1.TextBox8.Text

                    If CheckBox1.Checked = False Then
                        If angle_diff <= 90 And int_plunge <= Slope_Bisector_Dip And int_plunge >= frict_angle1 Then
                            sum = sum + 1
                        End If
                        If angle_diff > 90 And int_plunge > Slope_Bisector_Dip And int_plunge < frict_angle1 Then
                            sum = sum
                        End If
                    ElseIf CheckBox1.Checked = True Then
                        If angle_diff <= 90 And int_plunge <= Slope_Bisector_Dip And int_plunge >= frict_angle1 Then
                            ' With weighting on, a counted line adds its file weight scaled by
                            ' TextBox7/TextBox8. A count of 10, a summed weight of 20 and a weight
                            ' of 3 add 1.5.
                            adist1 = totalCount / Sum1 * int_weight
                            sum = sum + adist1
                        End If
                        If angle_diff > 90 And int_plunge > Slope_Bisector_Dip And int_plunge < frict_angle1 Then
                            sum = sum
                        End If
                    End If

                    ' Progress is ct over the pair count n(n − 1)/2 of the current grid, with
                    ' n = RowCount − 1. It reaches 100 when the file holds exactly one line
                    ' per pair, and stays there when it holds more.
                    ProgressBar1.Value = Min(100, ct / (((Form1.DataGridView1.RowCount - 1) ^ 2 - (Form1.DataGridView1.RowCount - 1)) * 0.5) * 100)
                Loop

                ' Wedge Failure Index
                wfi = Round(sum / Max(ct, 1), 2)
                ' The wedge index is the weighted count over the lines read, rounded to two
                ' places in a Single: 4 of 10 gives 0.4. An empty intdata.txt leaves ct and the
                ' index at 0.
                TextBox12.Text = "Wedge Failure Index=" & wfi
                Finally
                ' Closes the three readers whether the loop ended normally or by an exception.
                intdata.Close()
                intdata1.Close()
                wi.Close()
                End Try
            End If

            'Drawing Line of Intersection

            TextBox6.Text = "N=" & ct
            ' N here is ct, the number of lines read from the files, including those not plotted.
            TextBox14.Text = "Intersection Plunges"
            graphics1.DrawString(TextBox6.Text, TextBox6.Font, p, TextBox6.Location)
            graphics1.DrawString(TextBox12.Text, TextBox6.Font, p, TextBox12.Location)
            graphics1.DrawString(TextBox14.Text, TextBox6.Font, p, TextBox14.Location)
            graphics1.DrawString("Lower Hemisphere-Equal Angle Projection", TextBox2.Font, p, TextBox2.Location)
            graphics1.DrawLine(Pens.Black, 244, 20, 244, 16)
            graphics1.DrawLine(Pens.Black, 244, 468, 244, 472)
            graphics1.DrawLine(Pens.Black, 20, 244, 16, 244)
            graphics1.DrawLine(Pens.Black, 468, 244, 472, 244)
            graphics1.DrawString("N", TextBox6.Font, p, 239, 4)
            graphics1.DrawString("W", TextBox6.Font, p, 3, 238)
            graphics1.DrawString("E", TextBox6.Font, p, 472, 238)
            graphics1.DrawString("S", TextBox6.Font, p, 238, 474)
            PictureBox1.Image = Bitmap1

            ' Draw Normal All
            dip_dir = 0
            ' The overlays from here on repeat those of the plane/toppling mode with the same
            ' inputs. They are drawn whether or not the first-row check above passed.
            slope_angle = Form1.TextBox3.Text
            For a_rad = 0 To 360 Step 0.1
                draw_normal = dip_dir + a_rad
                l_rad = dip_dir * (Pi / 180)
                a2_rad = slope_angle * (Pi / 180)
                n_rad = draw_normal * (Pi / 180)
                a = (90 - slope_angle) / 2
                ak = a * (Pi / 180)

                r = 224 * Tan(ak)

                div_y1 = 244 - Cos(n_rad) * r
                div_x1 = Sin(n_rad) * r + 244

                graphics1.DrawEllipse(Pens.Green, div_x1, div_y1, 2, 2)
            Next

            ' Draw Center Bisector (270 and 90)
            dip_dir = Form1.TextBox1.Text
            slope_angle = Form1.TextBox2.Text
            frict_angle = Form1.TextBox3.Text

            ' As in the other modes, a vertical face is traced at 89.5 so its dots do not collapse
            ' onto the centre.
            If slope_angle = 90 Then
                slope_angle = 89.5
            End If

            For a_rad = 0.1 To 90 Step 0.01
                draw_normal = dip_dir + a_rad
                angle_mid = Abs(dip_dir - draw_normal)

                l_rad = dip_dir * (Pi / 180)
                a2_rad = slope_angle * (Pi / 180)
                n_rad = draw_normal * (Pi / 180)
                alpha_rad = angle_mid * (Pi / 180)

                alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                alpha3 = alpha11 * 57.29577951308232

                a = (90 - alpha3) / 2
                ak = a * (Pi / 180)
                r = 224 * Tan(ak)

                div_y = 244 - Cos(n_rad) * r
                div_x = Sin(n_rad) * r + 244

                graphics1.DrawEllipse(Pens.Red, div_x, div_y, 2, 2)

            Next


            For a_rad = 0.1 To 90 Step 0.01
                draw_normal = dip_dir - a_rad
                angle_mid = Abs(dip_dir - draw_normal)

                l_rad = dip_dir * (Pi / 180)
                a2_rad = slope_angle * (Pi / 180)
                n_rad = draw_normal * (Pi / 180)
                alpha_rad = angle_mid * (Pi / 180)

                alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                alpha3 = alpha11 * 57.29577951308232

                a = (90 - alpha3) / 2
                ak = a * (Pi / 180)
                r = 224 * Tan(ak)

                div_y = 244 - Cos(n_rad) * r
                div_x = Sin(n_rad) * r + 244

                graphics1.DrawEllipse(Pens.Red, div_x, div_y, 2, 2)

            Next


            ' Draw Center Bisector (0 and 180)
            dip_dir = Form1.TextBox1.Text
            slope_angle = Form1.TextBox2.Text
            frict_angle = Form1.TextBox3.Text

            ' Same 5° spokes from the face trace to the friction ring where the face is steeper
            ' than φ.
            For a_rad = 0.1 To 90 Step 5
                draw_normal = dip_dir + a_rad
                angle_mid = Abs(dip_dir - draw_normal)

                l_rad = dip_dir * (Pi / 180)
                a2_rad = slope_angle * (Pi / 180)
                n_rad = draw_normal * (Pi / 180)
                alpha_rad = angle_mid * (Pi / 180)

                alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                alpha3 = alpha11 * 57.29577951308232

                a = (90 - alpha3) / 2
                ak = a * (Pi / 180)
                r = 224 * Tan(ak)

                div_y = 244 - Cos(n_rad) * r
                div_x = Sin(n_rad) * r + 244

                graphics1.DrawEllipse(Pens.Red, div_x, div_y, 2, 2)

                If frict_angle < alpha3 Then

                    a = (90 - frict_angle) / 2
                    ak = a * (Pi / 180)
                    r1 = 224 * Tan(ak)
                    div_y1 = 244 - Cos(n_rad) * r1
                    div_x1 = Sin(n_rad) * r1 + 244
                    graphics1.DrawLine(Pens.Black, div_x, div_y, div_x1, div_y1)

                End If

            Next

            For a_rad = 5 To 90 Step 5
                draw_normal = dip_dir - a_rad
                angle_mid = Abs(dip_dir - draw_normal)

                l_rad = dip_dir * (Pi / 180)
                a2_rad = slope_angle * (Pi / 180)
                n_rad = draw_normal * (Pi / 180)
                alpha_rad = angle_mid * (Pi / 180)

                alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                alpha3 = alpha11 * 57.29577951308232

                a = (90 - alpha3) / 2
                ak = a * (Pi / 180)
                r = 224 * Tan(ak)

                div_y = 244 - Cos(n_rad) * r
                div_x = Sin(n_rad) * r + 244

                graphics1.DrawEllipse(Pens.Red, div_x, div_y, 2, 2)

                If frict_angle < alpha3 Then

                    a = (90 - frict_angle) / 2
                    ak = a * (Pi / 180)
                    r1 = 224 * Tan(ak)
                    div_y1 = 244 - Cos(n_rad) * r1
                    div_x1 = Sin(n_rad) * r1 + 244
                    graphics1.DrawLine(Pens.Black, div_x, div_y, div_x1, div_y1)

                End If

            Next


            ' Draw the friction angle
            dip_dir = Form1.TextBox1.Text
            slope_angle = Form1.TextBox2.Text
            frict_angle = Form1.TextBox3.Text

            ' Same 20–21° green band on each side of the slope's dip direction.
            For a_rad = 20 To 21 Step 0.01
                draw_normal = dip_dir + a_rad
                angle_mid = Abs(dip_dir - draw_normal)

                l_rad = dip_dir * (Pi / 180)
                a2_rad = slope_angle * (Pi / 180)
                n_rad = draw_normal * (Pi / 180)
                alpha_rad = angle_mid * (Pi / 180)

                alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                alpha3 = alpha11 * 57.29577951308232

                a = (90 - alpha3) / 2
                ak = a * (Pi / 180)
                r = 224 * Tan(ak)

                div_y = 244 - Cos(n_rad) * r
                div_x = Sin(n_rad) * r + 244


                If frict_angle < alpha3 Then

                    a = (90 - frict_angle) / 2
                    ak = a * (Pi / 180)
                    r1 = 224 * Tan(ak)
                    div_y1 = 244 - Cos(n_rad) * r1
                    div_x1 = Sin(n_rad) * r1 + 244
                    graphics1.DrawLine(Pens.Green, div_x, div_y, div_x1, div_y1)

                End If

            Next

            For a_rad = 20 To 21 Step 0.01
                draw_normal = dip_dir - a_rad
                angle_mid = Abs(dip_dir - draw_normal)

                l_rad = dip_dir * (Pi / 180)
                a2_rad = slope_angle * (Pi / 180)
                n_rad = draw_normal * (Pi / 180)
                alpha_rad = angle_mid * (Pi / 180)

                alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                alpha3 = alpha11 * 57.29577951308232

                a = (90 - alpha3) / 2
                ak = a * (Pi / 180)
                r = 224 * Tan(ak)

                div_y = 244 - Cos(n_rad) * r
                div_x = Sin(n_rad) * r + 244

                If frict_angle < alpha3 Then

                    a = (90 - frict_angle) / 2
                    ak = a * (Pi / 180)
                    r1 = 224 * Tan(ak)
                    div_y1 = 244 - Cos(n_rad) * r1
                    div_x1 = Sin(n_rad) * r1 + 244
                    graphics1.DrawLine(Pens.Green, div_x, div_y, div_x1, div_y1)

                End If

            Next


            ' Draw the maximum slope dip line
            dip_dir = Form1.TextBox1.Text
            slope_angle = Form1.TextBox2.Text
            slope_bisector = Form1.TextBox3.Text

            ' The toppling limits are drawn here too, and only when the slope is steeper than the
            ' friction angle.
            If slope_angle > slope_bisector Then

                For a_rad = 0.1 To 30 Step 0.01
                    draw_normal = dip_dir + 180 + a_rad
                    angle_mid = Abs(a_rad)

                    l_rad = dip_dir * (Pi / 180)
                    a2_rad = (90 + slope_bisector - slope_angle) * (Pi / 180)
                    n_rad = draw_normal * (Pi / 180)
                    alpha_rad = angle_mid * (Pi / 180)

                    alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                    alpha3 = alpha11 * 57.29577951308232

                    a = (90 - alpha3) / 2
                    ak = a * (Pi / 180)
                    r = 224 * Tan(ak)

                    div_y = 244 - Cos(n_rad) * r
                    div_x = Sin(n_rad) * r + 244

                    graphics1.DrawEllipse(Pens.Green, div_x, div_y, 2, 2)

                Next

                For a_rad = 0.1 To 30 Step 0.01
                    draw_normal = dip_dir + 180 - a_rad
                    angle_mid = Abs(a_rad)

                    l_rad = dip_dir * (Pi / 180)
                    a2_rad = (90 + slope_bisector - slope_angle) * (Pi / 180)
                    n_rad = draw_normal * (Pi / 180)
                    alpha_rad = angle_mid * (Pi / 180)

                    alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                    alpha3 = alpha11 * 57.29577951308232

                    a = (90 - alpha3) / 2
                    ak = a * (Pi / 180)
                    r = 224 * Tan(ak)

                    div_y = 244 - Cos(n_rad) * r
                    div_x = Sin(n_rad) * r + 244

                    graphics1.DrawEllipse(Pens.Green, div_x, div_y, 2, 2)

                Next

                dip_dir = Form1.TextBox1.Text
                slope_angle = Form1.TextBox2.Text
                slope_bisector = Form1.TextBox3.Text
                draw_normal = dip_dir + 180 - 30
                angle_mid = Abs(30)

                l_rad = dip_dir * (Pi / 180)
                a2_rad = (90 + slope_bisector - slope_angle) * (Pi / 180)
                n_rad = draw_normal * (Pi / 180)
                alpha_rad = angle_mid * (Pi / 180)

                alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                alpha3 = alpha11 * 57.29577951308232

                a = (90 - alpha3) / 2
                ak = a * (Pi / 180)
                r1w = 224 * Tan(ak)

                If r1w > 224 Then

                    r1w = 224
                End If

                ' Radial dotted line at the opposite direction −30°, 0.1 px per dot, capped at the
                ' primitive.
                For r = 0.1 To r1w Step 0.1


                    draw_normal = dip_dir + 180 - 30
                    div_y_extension = 244 - Cos(n_rad) * r
                    div_x_extension = Sin(n_rad) * r + 244
                    graphics1.DrawEllipse(Pens.Green, div_x_extension, div_y_extension, 2, 2)
                Next

                dip_dir = Form1.TextBox1.Text
                slope_angle = Form1.TextBox2.Text
                slope_bisector = Form1.TextBox3.Text
                draw_normal = dip_dir + 180 + 30
                angle_mid = Abs(30)

                l_rad = dip_dir * (Pi / 180)
                a2_rad = (90 + slope_bisector - slope_angle) * (Pi / 180)
                n_rad = draw_normal * (Pi / 180)
                alpha_rad = angle_mid * (Pi / 180)

                alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                alpha3 = alpha11 * 57.29577951308232

                a = (90 - alpha3) / 2
                ak = a * (Pi / 180)
                r1w = 224 * Tan(ak)

                If r1w > 224 Then

                    r1w = 224
                End If

                For r = 0.1 To r1w

                    draw_normal = dip_dir + 180 + 30
                    n_rad = draw_normal * (Pi / 180)
                    div_y_extension = 244 - Cos(n_rad) * r
                    div_x_extension = Sin(n_rad) * r + 244
                    graphics1.DrawEllipse(Pens.Green, div_x_extension, div_y_extension, 2, 2)

                Next

                ' Draw the friction segments
                dip_dir = Form1.TextBox1.Text
                slope_angle = Form1.TextBox2.Text
                slope_bisector = Form1.TextBox3.Text
                ' Black spokes every 5° from 0 to 30 on each side of the opposite direction, as in
                ' the other modes.
                For a_rad = 0 To 30 Step 5

                    draw_normal = dip_dir + 180 - a_rad
                    angle_mid = Abs(a_rad)

                    l_rad = dip_dir * (Pi / 180)
                    a2_rad = (90 + slope_bisector - slope_angle) * (Pi / 180)
                    n_rad = draw_normal * (Pi / 180)
                    alpha_rad = angle_mid * (Pi / 180)

                    alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                    alpha3 = alpha11 * 57.29577951308232

                    a = (90 - alpha3) / 2
                    ak = a * (Pi / 180)
                    r = 224 * Tan(ak)
                    If r > 224 Then
                        r = 224
                    End If

                    div_y = 244 - Cos(n_rad) * r
                    div_x = Sin(n_rad) * r + 244

                    graphics1.DrawLine(Pens.Black, 244, 244, div_x, div_y)
                Next

                dip_dir = Form1.TextBox1.Text
                slope_angle = Form1.TextBox2.Text
                slope_bisector = Form1.TextBox3.Text
                For a_rad = 0 To 30 Step 5

                    draw_normal = dip_dir + 180 + a_rad
                    angle_mid = Abs(a_rad)

                    l_rad = dip_dir * (Pi / 180)
                    a2_rad = (90 + slope_bisector - slope_angle) * (Pi / 180)
                    n_rad = draw_normal * (Pi / 180)
                    alpha_rad = angle_mid * (Pi / 180)

                    alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                    alpha3 = alpha11 * 57.29577951308232

                    a = (90 - alpha3) / 2
                    ak = a * (Pi / 180)
                    r = 224 * Tan(ak)
                    If r > 224 Then
                        r = 224
                    End If

                    div_y = 244 - Cos(n_rad) * r
                    div_x = Sin(n_rad) * r + 244

                    graphics1.DrawLine(Pens.Black, 244, 244, div_x, div_y)
                Next


            End If
            ''''''****************Draw Data


            For m = 0 To Form6.DataGridView1.RowCount - 1

                ' Form6's planes are drawn as blue great circles, reading up to RowCount − 1 as in
                ' the other analysis modes.
                dir = Form6.DataGridView1.Rows(m).Cells("Column1").Value.ToString
                dd = Form6.DataGridView1.Rows(m).Cells("Column2").Value.ToString


                For a_rad = 0 To 90 Step 0.01
                    draw_normal = dir + a_rad
                    angle_mid = Abs(dir - draw_normal)

                    l_rad = dir * (Pi / 180)
                    a2_rad = dd * (Pi / 180)
                    n_rad = draw_normal * (Pi / 180)
                    alpha_rad = angle_mid * (Pi / 180)

                    alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                    alpha3 = alpha11 * 57.29577951308232

                    a = (90 - alpha3) / 2
                    ak = a * (Pi / 180)
                    r = 224 * Tan(ak)

                    div_y = 244 - Cos(n_rad) * r
                    div_x = Sin(n_rad) * r + 244

                    graphics1.DrawEllipse(Pens.Blue, div_x, div_y, 2, 2)
                Next

                For a_rad = 0 To 90 Step 0.01
                    draw_normal = dir - a_rad
                    angle_mid = Abs(dir - draw_normal)

                    l_rad = dir * (Pi / 180)
                    a2_rad = dd * (Pi / 180)
                    n_rad = draw_normal * (Pi / 180)
                    alpha_rad = angle_mid * (Pi / 180)

                    alpha11 = Atan(Tan(a2_rad) * Cos(Abs(alpha_rad)))
                    alpha3 = alpha11 * 57.29577951308232

                    a = (90 - alpha3) / 2
                    ak = a * (Pi / 180)
                    r = 224 * Tan(ak)

                    div_y = 244 - Cos(n_rad) * r
                    div_x = Sin(n_rad) * r + 244

                    graphics1.DrawEllipse(Pens.Blue, div_x, div_y, 2, 2)
                Next

            Next

            '******************
            For data_plot = 0 To Form6.DataGridView1.RowCount - 1
                ' Labels each Form6 plane at its dip vector with its Column3 text in red.
                adip_dir = Form6.DataGridView1.Rows(data_plot).Cells("Column1").Value

                adip = Form6.DataGridView1.Rows(data_plot).Cells("Column2").Value

                a = (90 - adip) / 2
                al = adip_dir * (Pi / 180)
                aa = adip * (Pi / 180)
                ak = a * (Pi / 180)

                r = 224 * Tan(ak)

                dy = 244 - Cos(al) * r - 3
                dx = Sin(al) * r + 244 - 3

                graphics1.DrawEllipse(Pens.Blue, dx, dy, 0, 0)
                graphics1.DrawEllipse(Pens.Blue, dx, dy, 0, 0)
                graphics1.DrawEllipse(Pens.Blue, dx, dy, 0, 0)
                graphics1.DrawString(Form6.DataGridView1.Rows(data_plot).Cells("Column3").Value, TextBox11.Font, p1, dx - 6, dy - 6)
            Next
            'Wedge Failure Ends
            graphics1.Dispose()
            ' Releases both brushes after the Graphics; the bitmap stays as PictureBox1's image.
            p1.Dispose()
            p.Dispose()
        End If

    End Sub
End Class
