' Checks a cut slope against a table of joint sets for plane, toppling and wedge failure, and
' draws the same criteria on an equal-angle stereonet. Both the analysis and the drawing read
' slope azimuth, slope angle and friction angle from TextBox1 to TextBox3, and the sets from
' DataGridView1 (dip direction, dip, set number, Fisher's K, percent). The analysis writes its
' report to test.txt and then reads the whole file back into TextBox11. Button1 joins
' Form2.TextBox7 and that text into Form8.TextBox1, so the analysis has to run first for the
' report to carry results. The plot is drawn on a new bitmap handed to Form5's picture box.
Imports System.IO

Public Class Form6

    Private Sub Button1_Click_3(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim rowIndex As Integer = DataGridView1.Rows.Add()
        DataGridView1.Rows(rowIndex).Cells(0).Value = "a"
        DataGridView1.Rows(rowIndex).Cells(1).Value = Math.PI
        DataGridView1.Rows(rowIndex).Cells(2).Value = rowIndex + 1

    End Sub
    ''' <summary>
    ''' Validates the three slope inputs and every grid row, then writes the report in four
    ''' sections: the echoed joint sets, single sets that fail by sliding, single sets that topple,
    ''' and pairs whose intersection line gives a wedge. Each failure section prints "None" when its
    ''' counter stays zero. The writer is opened before validation, so each exit path closes it: the
    ''' row checks close it before Exit Sub, and the message-box branches reach the final Close.
    ''' </summary>
    Private Sub wedgfailure_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles wedgfailure.Click

        Dim MeandipDirectionbed As Double
        Dim meandipdirection As Double
        Dim meandip As Double
        Dim meandipDirection1 As Double
        Dim meandip1 As Double
        Dim pq1 As Double
        Dim pq2 As Double
        Dim leftangle As Double
        Dim leftRa As Double
        Dim angleofdipdirection As Double
        Dim rightdipdirection As Double
        Dim rightdip As Double
        Dim rightdip1 As Double
        Dim U As String
        Dim V As String
        Dim setNo As Double
        Dim PA As Double
        Dim angleRake As Double
        Dim sink As Integer
        Dim j As Integer
        Dim i As Integer
        Dim k As Double
        Dim m As Integer
        Dim slopeAzimuth As Double
        Dim slopeAngle As Double
        Dim wselectedDipdirec As String
        Dim wjointsetno As String
        Dim wselectedDip As String
        Dim wpercent As String
        Dim lcount As Double
        Dim setNo1 As Double
        Dim pq3 As Double
        Dim fisherK As String
        Dim X8 As Integer
        Dim pq4 As Double
        Dim pq5 As Double
        Dim setNo2 As Double
        Dim wselecteddipRad As Double
        Dim angleofintside As Double
        Dim angleBed As Double
        Dim angleBed1 As Double
        Dim angleRakeRa As Double
        Dim frictionAngle As Double
        Dim x3 As Double
        Dim x4 As Double
        Dim x5 As Double
        Dim wjointdirect1 As Double
        Dim wjointdirect2 As Double
        Dim wjointdip As Double
        Dim difangle As Double
        Dim angleMeanDirectjoint1I As Double
        Dim angleMeanDirectjoint2I As Double

        ' Opens test.txt relative to the current working directory, replacing any earlier report.
        Dim ww As New System.IO.StreamWriter("test.txt")
        Dim planecount As Integer = 0
        Dim topplecount As Integer = 0
        Dim X71 As Integer = 0
        'start
        lcount = 0
        X8 = 0
        ' Commits any cell still being edited, so the checks and calculations below see its value.
        DataGridView1.EndEdit()
        'check for input error
        If TextBox1.Text = String.Empty Or TextBox2.Text = String.Empty Or TextBox3.Text = String.Empty Then
            MsgBox("Enter slope azimuth, slope angle, and friction angle!")
        ElseIf Not IsNumeric(TextBox1.Text) Or Not IsNumeric(TextBox2.Text) Or Not IsNumeric(TextBox3.Text) Then
            MsgBox("Enter numeric values for slope azimuth, slope angle, and friction angle!")
        ElseIf (TextBox1.Text > 360 Or TextBox1.Text < 0) Or (TextBox2.Text < 0 Or TextBox2.Text > 90) Or (TextBox3.Text < 0 Or TextBox3.Text > 90) Then
            MsgBox("Invalid slope azimuth, slope angle, and friction angle!")
        Else
            ' Every row must hold numeric values in all five columns. The first bad row shows a
            ' message, closes the writer and abandons the run before anything is written.
            For i = 0 To DataGridView1.RowCount - 1
                If Not IsNumeric(DataGridView1.Rows(i).Cells("Column1").Value) Or Not IsNumeric(DataGridView1.Rows(i).Cells("Column2").Value) _
                  Or Not IsNumeric(DataGridView1.Rows(i).Cells("Column3").Value) Or Not IsNumeric(DataGridView1.Rows(i).Cells("Column4").Value) _
                  Or Not IsNumeric(DataGridView1.Rows(i).Cells("Column5").Value) Then
                    MsgBox("Missing data or non numeric data entered!")

                    ww.Close()
                    Exit Sub
                End If
                ' Only upper limits are checked here: a dip direction above 360 or a dip above 90
                ' aborts the run and shows the offending pair.
                If DataGridView1.Rows(i).Cells("Column1").Value > 360 Or DataGridView1.Rows(i).Cells("Column2").Value > 90 Then
                    MsgBox("Invalid Dip Direction and/or Dip Entered!!" & DataGridView1.Rows(i).Cells("Column1").Value.ToString & "," & DataGridView1.Rows(i).Cells("Column2").Value.ToString)

                    ww.Close()
                    Exit Sub
                End If
            Next
            'get number of data
            U = ""
            V = ""
            ' The loop leaves sink one past its last value, that is Form1's RowCount minus 1, and
            ' that number is reported as the count of data. For example, 11 rows give a loop of 0
            ' to 9 and sink = 10; with one row the loop does not run and sink stays 0.
            For sink = 0 To (Form1.DataGridView1.RowCount - 2)
                U = Form1.DataGridView1.Rows(sink).Cells("DataGridViewTextBoxColumn1").Value.ToString
                V = Form1.DataGridView1.Rows(sink).Cells("DataGridViewTextBoxColumn2").Value.ToString
            Next
            ' By the form's labels, TextBox1 is the slope azimuth, TextBox2 the slope angle and
            ' TextBox3 the friction angle.
            slopeAzimuth = TextBox1.Text
            slopeAngle = TextBox2.Text
            frictionAngle = TextBox3.Text

            ww.WriteLine("No. of Data =" & sink)
            'start print selected joint set
            ww.WriteLine("Selected Joint Sets")
            For i = 0 To DataGridView1.RowCount - 1
                wselectedDipdirec = DataGridView1.Rows(i).Cells("Column1").Value.ToString
                wselectedDip = DataGridView1.Rows(i).Cells("Column2").Value.ToString
                wjointsetno = DataGridView1.Rows(i).Cells("Column3").Value.ToString
                fisherK = DataGridView1.Rows(i).Cells("Column4").Value.ToString
                wpercent = DataGridView1.Rows(i).Cells("Column5").Value.ToString
                ww.WriteLine("Joint Set No. = " & wjointsetno & ",Mean Dip Direction = " & wselectedDipdirec & ",Mean Dip = " & wselectedDip & ",% = " & wpercent & ",Fisher's K = " & fisherK)
            Next


            'start looping for all planar joint set analysis
            'First condition
            ww.WriteLine("Plane Failure Sets")
            ' A set is listed for plane failure when its dip direction lies within 20° of the
            ' slope azimuth, it dips no steeper than the face's apparent dip in that direction,
            ' and it dips no flatter than the friction angle.
            For j = 0 To DataGridView1.RowCount - 1
                MeandipDirectionbed = DataGridView1.Rows(j).Cells("Column1").Value
                meandip = DataGridView1.Rows(j).Cells("Column2").Value
                setNo = DataGridView1.Rows(j).Cells("Column3").Value

                ' Folds the raw azimuth difference into 0 to 180 so the wrap at north is handled:
                ' slope 350 and joint 010 give |340| > 180, so 360 - 340 = 20. The two branches
                ' cover every case, so angleofdipdirection is always set.
                If (Math.Abs(slopeAzimuth - MeandipDirectionbed) <= 180) Then
                    angleofdipdirection = Math.Abs(slopeAzimuth - MeandipDirectionbed)
                ElseIf (Math.Abs(slopeAzimuth - MeandipDirectionbed) > 180) Then
                    angleofdipdirection = Math.Abs(Math.Abs(slopeAzimuth - MeandipDirectionbed) - 360)
                End If
                angleRake = angleofdipdirection * Math.PI / 180
                angleofintside = slopeAngle * Math.PI / 180
                ' Apparent dip of the slope face along the joint's dip direction, atan(tan(slope)
                ' × cos(offset)). Example: slope 60° and offset 20° give 1.732 × 0.940 = 1.628, so
                ' about 58.4°; a joint dipping 45° with friction 30° is then listed.
                angleBed = Math.Atan(Math.Tan(angleofintside) * Math.Cos(angleRake))
                angleBed1 = Math.Abs(angleBed * 180 / Math.PI)
                If angleofdipdirection <= 20 And meandip <= angleBed1 And meandip >= frictionAngle Then
                    ww.WriteLine(setNo)
                    planecount = planecount + 1
                End If
            Next
            If planecount = 0 Then
                ww.WriteLine("None")
            End If
            'second condition
            ww.WriteLine("Toppling Failure Sets")
            ' A set is listed for toppling when it dips roughly against the slope and at least as
            ' steeply as the limit 90 + friction − slope angle. That limit is taken as an apparent
            ' dip along the angle between the set and the direction opposite the slope.
            For j = 0 To DataGridView1.RowCount - 1
                MeandipDirectionbed = DataGridView1.Rows(j).Cells("Column1").Value
                meandip = DataGridView1.Rows(j).Cells("Column2").Value
                setNo = DataGridView1.Rows(j).Cells("Column3").Value
                leftangle = 90 + frictionAngle - slopeAngle
                ' Reverse of the slope azimuth, wrapped past 360: azimuth 270 gives 450, so |360 −
                ' 450| = 90. Azimuth 180 gives 360 rather than 0, which the folding below treats
                ' the same.
                If (slopeAzimuth + 180) <= 360 Then
                    rightdipdirection = slopeAzimuth + 180
                ElseIf (slopeAzimuth + 180) > 360 Then
                    rightdipdirection = Math.Abs(360 - (slopeAzimuth + 180))
                End If
                ' PA is the folded 0 to 180 angle between the set's dip direction and that reverse
                ' direction, found the same way as in the plane check.
                If Math.Abs(MeandipDirectionbed - rightdipdirection) <= 180 Then
                    PA = Math.Abs(MeandipDirectionbed - rightdipdirection)
                ElseIf Math.Abs(MeandipDirectionbed - rightdipdirection) > 180 Then
                    PA = Math.Abs(Math.Abs(MeandipDirectionbed - rightdipdirection) - 360)
                End If
                angleRakeRa = PA * Math.PI / 180
                leftRa = leftangle * Math.PI / 180
                ' Example: slope 60° and friction 30° give a limit of 60°; at PA = 10°, tan 60 ×
                ' cos 10 = 1.706, so the set must dip at least about 59.6°. Abs is needed because
                ' atan returns -90 to 90, and a limit over 90 has a negative tangent.
                rightdip = Math.Atan(Math.Tan(leftRa) * Math.Cos(Math.Abs(angleRakeRa)))
                rightdip1 = Math.Abs(rightdip * 180 / Math.PI)
                ' A limit above 90 (a face flatter than the friction angle) is kept, so nothing topples.
                If leftangle > 90 Then rightdip1 = leftangle
                ' An unfolded difference between 150 and 210 is the same as a folded difference of
                ' 150 to 180, i.e. a dip direction within 30° of the reverse of the slope. For
                ' example, slope 350 and set 160 give 190 and pass.
                If Math.Abs(slopeAzimuth - MeandipDirectionbed) <= 210 And Math.Abs(slopeAzimuth - MeandipDirectionbed) >= 150 And meandip >= rightdip1 Then
                    ww.WriteLine(setNo)
                    topplecount = topplecount + 1
                End If
            Next
            If topplecount = 0 Then
                ww.WriteLine("None")
            End If
            'third condition
            ww.WriteLine("Wedge Failure Sets")
            ' Every unordered pair of rows is tried once: k runs to the second-last row and m over
            ' the rows after it, so n sets give n(n−1)/2 pairs. With a single row nothing is
            ' tested.
            For k = 0 To (DataGridView1.RowCount - 2)
                meandipDirection1 = DataGridView1.Rows(k).Cells("Column1").Value
                meandip1 = DataGridView1.Rows(k).Cells("Column2").Value
                setNo1 = DataGridView1.Rows(k).Cells("Column3").Value
                For m = (k + 1) To DataGridView1.RowCount - 1
                    meandipdirection = DataGridView1.Rows(m).Cells("Column1").Value
                    meandip = DataGridView1.Rows(m).Cells("Column2").Value
                    setNo2 = DataGridView1.Rows(m).Cells("Column3").Value
                    pq1 = meandipDirection1 * Math.PI / 180
                    pq2 = meandip1 * Math.PI / 180
                    pq3 = meandipdirection * Math.PI / 180
                    pq4 = meandip * Math.PI / 180
                    pq5 = slopeAngle * Math.PI / 180
                    wselecteddipRad = frictionAngle * Math.PI / 180
                    ' x5, x3 and x4 are the components of the cross product of the two planes'
                    ' normals, a vector along their line of intersection. x5 is its east part, x3
                    ' its negated north part and x4 its upward part, so the plunge is asin(|x4| /
                    ' length).
                    x5 = (Math.Cos(pq1) * Math.Sin(pq2) * Math.Cos(pq4)) * -1 + Math.Cos(pq2) * Math.Cos(pq3) * Math.Sin(pq4)
                    x3 = (Math.Sin(pq1) * Math.Sin(pq2) * Math.Cos(pq4)) * -1 + Math.Cos(pq2) * Math.Sin(pq3) * Math.Sin(pq4)
                    x4 = (Math.Sin(pq1) * Math.Sin(pq2) * Math.Cos(pq3) * Math.Sin(pq4)) * -1 + Math.Cos(pq1) * Math.Sin(pq2) * Math.Sin(pq3) * Math.Sin(pq4)
                    ' atan only gives -90 to 90, and it divides by x3, so a zero x3 yields an
                    ' infinity or NaN rather than an error.
                    wjointdirect1 = Math.Atan(x5 / x3) * 180 / Math.PI
                    wjointdip = Math.Asin(Math.Abs(x4) / (Math.Sqrt(x5 ^ 2 + x3 ^ 2 + x4 ^ 2))) * 180 / Math.PI
                    ' The eight sign cases turn that angle into the 0 to 360 trend of the
                    ' downward-plunging end of the line; when x4 > 0 the vector points up and its
                    ' reverse is used. If any component is exactly zero, no case matches and
                    ' wjointdirect2 keeps its value from the previous pair, or 0 for the first.
                    ' Example: sets 030/60 and 120/60 give x5 ≈ −0.59, x3 ≈ 0.16 and x4 = 0.75, so
                    ' atan = −75, the trend is 75 and the plunge is about 50.8°.
                    If x5 > 0 And x3 > 0 And x4 < 0 Then
                        wjointdirect2 = 180 - wjointdirect1
                    ElseIf x5 < 0 And x3 < 0 And x4 > 0 Then
                        wjointdirect2 = 180 - wjointdirect1
                    ElseIf x5 < 0 And x3 > 0 And x4 < 0 Then
                        wjointdirect2 = 180 - wjointdirect1
                    ElseIf x5 > 0 And x3 < 0 And x4 > 0 Then
                        wjointdirect2 = 180 - wjointdirect1
                    ElseIf x5 > 0 And x3 > 0 And x4 > 0 Then
                        wjointdirect2 = 360 - wjointdirect1
                    ElseIf x5 < 0 And x3 < 0 And x4 < 0 Then
                        wjointdirect2 = 360 - wjointdirect1
                    ElseIf x5 < 0 And x3 > 0 And x4 > 0 Then
                        wjointdirect2 = -1 * wjointdirect1
                    ElseIf x5 > 0 And x3 < 0 And x4 < 0 Then
                        wjointdirect2 = -1 * wjointdirect1
                    End If
                    If (Math.Abs(meandipDirection1 - meandipdirection) <= 180) Then
                        difangle = Math.Abs(meandipDirection1 - meandipdirection)
                    ElseIf (Math.Abs(meandipDirection1 - meandipdirection) > 180) Then
                        difangle = Math.Abs(Math.Abs(meandipDirection1 - meandipdirection) - 360)
                    End If
                    If (Math.Abs(meandipDirection1 - wjointdirect2) <= 180) Then
                        angleMeanDirectjoint1I = Math.Abs(meandipDirection1 - wjointdirect2)
                    ElseIf (Math.Abs(meandipDirection1 - wjointdirect2) > 180) Then
                        angleMeanDirectjoint1I = Math.Abs(Math.Abs(meandipDirection1 - wjointdirect2) - 360)
                    End If
                    If (Math.Abs(meandipdirection - wjointdirect2) <= 180) Then
                        angleMeanDirectjoint2I = Math.Abs(meandipdirection - wjointdirect2)
                    ElseIf (Math.Abs(meandipdirection - wjointdirect2) > 180) Then
                        angleMeanDirectjoint2I = Math.Abs(Math.Abs(meandipdirection - wjointdirect2) - 360)
                    End If
                    If (Math.Abs(slopeAzimuth - wjointdirect2) <= 180) Then
                        angleofdipdirection = Math.Abs(slopeAzimuth - wjointdirect2)
                    ElseIf (Math.Abs(slopeAzimuth - wjointdirect2) > 180) Then
                        angleofdipdirection = Math.Abs(Math.Abs(slopeAzimuth - wjointdirect2) - 360)
                    End If
                    'remember this
                    X8 = X8 + 1
                    angleRake = angleofdipdirection * Math.PI / 180
                    angleBed = Math.Atan(Math.Tan(pq5) * Math.Cos(angleRake))
                    angleBed1 = Math.Abs(angleBed * 180 / Math.PI)
                    ' A pair is listed when the intersection trends within 90° of the slope
                    ' azimuth and plunges between the friction angle and the face's apparent dip
                    ' along that trend. Continuing the example with slope 080/65 and friction 30°:
                    ' an offset of 5° gives about 64.9°, and 50.8° lies between 30 and 64.9, so
                    ' the pair is written as set/set.
                    If angleofdipdirection <= 90 And wjointdip <= angleBed1 And wjointdip >= frictionAngle Then
                        X71 = X71 + 1
                        ww.WriteLine(setNo1 & "/" & setNo2)
                    End If

                Next
            Next
            If X71 = 0 Then
                ww.WriteLine("None")
            End If
            ' The writer must be closed before the file is reopened, so its buffered text is on
            ' disk when ReadToEnd copies the whole report into TextBox11.
            ww.Close()
            Dim trans As New System.IO.StreamReader("test.txt")
            TextBox11.Text = trans.ReadToEnd
            trans.Close()
        End If
        ww.Close()
    End Sub

    Private Sub Button1_Click_4(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Uses the default instances of Form8 and Form2; it only sets the text and does not show
        ' Form8.
        Form8.TextBox1.Text = Form2.TextBox7.Text + vbCrLf + TextBox11.Text
    End Sub

    ''' <summary>
    ''' Shows Form5 and draws an equal-angle lower-hemisphere net. The primitive circle has centre
    ''' (244, 244) and radius 224. A dip δ plots at 224 × tan((90 − δ)/2) from the centre, and a
    ''' trend θ sets X = 244 + r sin θ and Y = 244 − r cos θ, so north is up. Dip 0 lands on the
    ''' rim, 90 at the centre, and 60 at about 60 pixels.
    ''' </summary>
    Private Sub Button2_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Form5.Show()
        Dim bm As New Bitmap(510, 510)
        Dim g As Graphics = Graphics.FromImage(bm)
        Dim redBrush As New SolidBrush(Color.Red)
        Dim va As Double
        'draw ellipse
        Dim blackBrush As SolidBrush = New SolidBrush(Color.Black)
        Dim slopeang As Double
        Dim dy As Double
        Dim dy1 As Double
        Dim dy2 As Double
        Dim ang As Double
        Dim ang1 As Double
        Dim t1 As Double
        Dim t3 As Double
        Dim t2 As Double
        Dim JointsetAzi As Double
        Dim JointsetDir As Double
        Dim slopangle As Double
        Dim fricAngle As Double
        Dim t4 As Double
        Dim toel As Double
        Dim toel1 As Double
        Dim toel2 As Double
        Dim PA As Double
        Dim X1 As Integer
        Dim Y1 As Integer
        Dim X2 As Integer
        Dim Y2 As Integer
        Dim l0 As Double
        Dim t0 As Integer
        Dim k As Double
        g.Clear(Color.White)
        g.DrawEllipse(Pens.Black, 20, 20, 448, 448)
        ' The previous plot's bitmap is disposed before the new one replaces it. The new bitmap
        ' stays with the picture box, which is why only the Graphics and brushes are disposed at
        ' the end.
        If Form5.PictureBox1.Image IsNot Nothing Then Form5.PictureBox1.Image.Dispose()
        Form5.PictureBox1.Image = bm

        ' The guard reads this form's boxes, which everything drawn below reads.
        If TextBox1.Text = String.Empty Or TextBox2.Text = String.Empty Or TextBox3.Text = String.Empty Then
            va = va + 1
        End If
        If va >= 1 Then
            MsgBox("Enter slope azimuth, slope angle, and friction angle!")
        ElseIf Not IsNumeric(TextBox1.Text) Or Not IsNumeric(TextBox2.Text) Or Not IsNumeric(TextBox3.Text) Then
            MsgBox("Enter numeric values for slope azimuth, slope angle, and friction angle!")
        ElseIf va = 0 Then
            For l0 = 0 To (Form1.DataGridView1.RowCount - 2)
                JointsetAzi = Form1.DataGridView1.Rows(l0).Cells("DataGridViewTextBoxColumn1").Value
                JointsetDir = Form1.DataGridView1.Rows(l0).Cells("DataGridViewTextBoxColumn2").Value
            Next

            Form5.TextBox13.Text = ""
            g.DrawString(Form5.TextBox13.Text, Form5.TextBox6.Font, blackBrush, Form5.TextBox13.Location)
            g.DrawString(Form5.TextBox6.Text, Form5.TextBox6.Font, blackBrush, Form5.TextBox6.Location)
            g.DrawString(Form5.TextBox6.Text, Form5.TextBox6.Font, blackBrush, Form5.TextBox6.Location)

            g.DrawString("Lower Hemisphere-Equal Angle Projection", Form5.TextBox2.Font, blackBrush, Form5.TextBox2.Location)

            ' Short ticks just outside the circle, which spans 20 to 468 on both axes, at north,
            ' south, west and east.
            g.DrawLine(Pens.Black, 244, 20, 244, 16)
            g.DrawLine(Pens.Black, 244, 468, 244, 472)
            g.DrawLine(Pens.Black, 20, 244, 16, 244)
            g.DrawLine(Pens.Black, 468, 244, 472, 244)

            g.DrawString("N", Form5.TextBox6.Font, blackBrush, 239, 4)
            g.DrawString("W", Form5.TextBox6.Font, blackBrush, 3, 238)
            g.DrawString("E", Form5.TextBox6.Font, blackBrush, 472, 238)
            g.DrawString("S", Form5.TextBox6.Font, blackBrush, 238, 474)
            Form5.PictureBox1.Image = bm
            slopeang = 0
            ' TextBox3 is the friction angle, so this loop plots a full circle of radius 224 ×
            ' tan((90 − φ)/2), the friction circle; φ = 30 gives about 129 pixels. Points inside
            ' it dip more steeply than φ.
            slopangle = TextBox3.Text
            For t1 = 0 To 360 Step 0.1
                ang = slopeang + t1
                ang1 = slopeang * Math.PI / 180
                t3 = slopangle * Math.PI / 180
                t2 = ang * Math.PI / 180
                t4 = (90 - slopangle) / 2
                toel = t4 * Math.PI / 180
                dy = 224 * Math.Tan(toel)
                ' Assigning to Integer rounds the position to a whole pixel.
                Y1 = (Math.Cos(t2) * dy) * -1 + 244
                X1 = 244 + Math.Sin(t2) * dy
                g.DrawEllipse(Pens.Green, X1, Y1, 2, 2)
            Next
            slopeang = TextBox1.Text
            slopangle = TextBox2.Text
            fricAngle = TextBox3.Text
            ' A vertical face is drawn as 89.5°, which keeps the tangent in the apparent-dip
            ' formula away from its limit at 90°.
            If slopangle = 90 Then
                slopangle = 89.5
            End If
            'negative first part
            For t1 = 0.1 To 90 Step 0.01
                ang = slopeang + t1
                PA = Math.Abs(slopeang - ang)
                ang1 = slopeang * Math.PI / 180
                t3 = slopangle * Math.PI / 180
                t2 = ang * Math.PI / 180
                toel = PA * Math.PI / 180
                t4 = Math.Atan(Math.Tan(t3) * Math.Cos(Math.Abs(toel)))
                toel1 = t4 * 180 / Math.PI
                'plot beta line
                t4 = (90 - toel1) / 2
                toel = t4 * Math.PI / 180
                dy = 224 * Math.Tan(toel)
                Y1 = (Math.Cos(t2) * dy) * -1 + 244
                X1 = 244 + Math.Sin(t2) * dy
                g.DrawEllipse(Pens.Red, X1, Y1, 2, 2)
            Next

            'negative second par
            For t1 = 0.1 To 90 Step 0.01
                ang = slopeang - t1
                PA = Math.Abs(slopeang - ang)
                ang1 = slopeang * Math.PI / 180
                t3 = slopangle * Math.PI / 180
                t2 = ang * Math.PI / 180
                toel = PA * Math.PI / 180
                t4 = Math.Atan(Math.Tan(t3) * Math.Cos(Math.Abs(toel)))
                toel1 = t4 * 180 / Math.PI
                'plot beta line
                t4 = (90 - toel1) / 2
                toel = t4 * Math.PI / 180
                dy = 224 * Math.Tan(toel)
                Y1 = (Math.Cos(t2) * dy) * -1 + 244
                X1 = 244 + Math.Sin(t2) * dy
                g.DrawEllipse(Pens.Red, X1, Y1, 2, 2)
            Next

            slopeang = TextBox1.Text
            slopangle = TextBox2.Text
            fricAngle = TextBox3.Text
            'double lined first part
            For t1 = 0.1 To 90 Step 5
                ang = slopeang + t1
                PA = Math.Abs(slopeang - ang)
                ang1 = slopeang * Math.PI / 180
                t3 = slopangle * Math.PI / 180
                t2 = ang * Math.PI / 180
                toel = PA * Math.PI / 180
                t4 = Math.Atan(Math.Tan(t3) * Math.Cos(Math.Abs(toel)))
                toel1 = t4 * 180 / Math.PI

                'plot beta line
                t4 = (90 - toel1) / 2
                toel = t4 * Math.PI / 180
                dy = 224 * Math.Tan(toel)
                Y1 = (Math.Cos(t2) * dy) * -1 + 244
                X1 = 244 + Math.Sin(t2) * dy
                g.DrawEllipse(Pens.Red, X1, Y1, 2, 2)
                If fricAngle < toel1 Then

                    t4 = (90 - fricAngle) / 2
                    toel = t4 * Math.PI / 180
                    dy1 = 224 * Math.Tan(toel)
                    Y2 = (Math.Cos(t2) * dy1) * -1 + 244
                    X2 = 244 + Math.Sin(t2) * dy1
                    g.DrawLine(Pens.Black, X1, Y1, X2, Y2)
                End If

            Next
            For t1 = 5 To 90 Step 5
                ang = slopeang - t1
                PA = Math.Abs(slopeang - ang)
                ang1 = slopeang * Math.PI / 180
                t3 = slopangle * Math.PI / 180
                t2 = ang * Math.PI / 180
                toel = PA * Math.PI / 180
                t4 = Math.Atan(Math.Tan(t3) * Math.Cos(Math.Abs(toel)))
                toel1 = t4 * 180 / Math.PI
                t4 = (90 - toel1) / 2
                toel = t4 * Math.PI / 180
                dy = 224 * Math.Tan(toel)
                Y1 = (Math.Cos(t2) * dy) * -1 + 244
                X1 = 244 + Math.Sin(t2) * dy
                g.DrawEllipse(Pens.Red, X1, Y1, 2, 2)
                If fricAngle < toel1 Then

                    t4 = (90 - fricAngle) / 2
                    toel = t4 * Math.PI / 180
                    dy1 = 224 * Math.Tan(toel)
                    Y2 = (Math.Cos(t2) * dy1) * -1 + 244
                    X2 = 244 + Math.Sin(t2) * dy1
                    g.DrawLine(Pens.Black, X1, Y1, X2, Y2)
                End If
            Next

            slopeang = TextBox1.Text
            slopangle = TextBox2.Text
            fricAngle = TextBox3.Text
            ' Offsets 20 to 21 on each side, in 0.01 steps, draw a thick green bar between the
            ' face and the friction circle at ±20°, the lateral limit the plane-failure check
            ' applies.
            For t1 = 20 To 21 Step 0.01
                'third line next run joint angle
                ang = slopeang + t1
                PA = Math.Abs(slopeang - ang)
                ang1 = slopeang * Math.PI / 180
                t3 = slopangle * Math.PI / 180
                t2 = ang * Math.PI / 180
                toel = PA * Math.PI / 180
                t4 = Math.Atan(Math.Tan(t3) * Math.Cos(Math.Abs(toel)))
                toel1 = t4 * 180 / Math.PI
                t4 = (90 - toel1) / 2
                toel = t4 * Math.PI / 180
                dy = 224 * Math.Tan(toel)

                Y1 = (Math.Cos(t2) * dy) * -1 + 244
                X1 = 244 + Math.Sin(t2) * dy
                If fricAngle < toel1 Then

                    t4 = (90 - fricAngle) / 2
                    toel = t4 * Math.PI / 180
                    dy1 = 224 * Math.Tan(toel)
                    Y2 = (Math.Cos(t2) * dy1) * -1 + 244
                    X2 = 244 + Math.Sin(t2) * dy1
                    g.DrawLine(Pens.Green, X1, Y1, X2, Y2)

                End If
            Next
            For t1 = 20 To 21 Step 0.01
                'third line next run joint angle
                ang = slopeang - t1
                PA = Math.Abs(slopeang - ang)
                ang1 = slopeang * Math.PI / 180
                t3 = slopangle * Math.PI / 180
                t2 = ang * Math.PI / 180
                toel = PA * Math.PI / 180
                t4 = Math.Atan(Math.Tan(t3) * Math.Cos(Math.Abs(toel)))
                toel1 = t4 * 180 / Math.PI
                t4 = (90 - toel1) / 2
                toel = t4 * Math.PI / 180
                dy = 224 * Math.Tan(toel)

                Y1 = (Math.Cos(t2) * dy) * -1 + 244
                X1 = 244 + Math.Sin(t2) * dy
                If fricAngle < toel1 Then

                    t4 = (90 - fricAngle) / 2
                    toel = t4 * Math.PI / 180
                    dy1 = 224 * Math.Tan(toel)
                    Y2 = (Math.Cos(t2) * dy1) * -1 + 244
                    X2 = 244 + Math.Sin(t2) * dy1
                    g.DrawLine(Pens.Green, X1, Y1, X2, Y2)

                End If
            Next

            slopeang = TextBox1.Text
            slopangle = TextBox2.Text
            fricAngle = TextBox3.Text
            'double lined first part mirror
            For t1 = 0.1 To 30 Step 0.01
                ang = slopeang + 180 + t1
                PA = Math.Abs(t1)
                ang1 = slopeang * Math.PI / 180
                t3 = (90 + fricAngle - slopangle) * Math.PI / 180
                t2 = ang * Math.PI / 180
                toel = PA * Math.PI / 180
                t4 = Math.Atan(Math.Tan(t3) * Math.Cos(Math.Abs(toel)))
                toel1 = t4 * 180 / Math.PI
                'plot beta line
                t4 = (90 - toel1) / 2
                toel = t4 * Math.PI / 180
                dy = 224 * Math.Tan(toel)
                Y1 = (Math.Cos(t2) * dy) * -1 + 244
                X1 = 244 + Math.Sin(t2) * dy
                g.DrawEllipse(Pens.Green, X1, Y1, 2, 2)
            Next
            For t1 = 0.1 To 30 Step 0.01
                ang = slopeang + 180 - t1
                PA = Math.Abs(t1)
                ang1 = slopeang * Math.PI / 180
                t3 = (90 + fricAngle - slopangle) * Math.PI / 180
                t2 = ang * Math.PI / 180
                toel = PA * Math.PI / 180
                t4 = Math.Atan(Math.Tan(t3) * Math.Cos(Math.Abs(toel)))
                toel1 = t4 * 180 / Math.PI
                'plot beta line
                t4 = (90 - toel1) / 2
                toel = t4 * Math.PI / 180
                dy = 224 * Math.Tan(toel)
                Y1 = (Math.Cos(t2) * dy) * -1 + 244
                X1 = 244 + Math.Sin(t2) * dy
                g.DrawEllipse(Pens.Green, X1, Y1, 2, 2)
            Next

            slopeang = TextBox1.Text
            slopangle = TextBox2.Text
            fricAngle = TextBox3.Text
            ' Radial line at the reverse azimuth minus 30°, drawn as dots from the centre out to
            ' the limit curve's radius at that edge. With the +30° line below, it bounds the
            ' toppling zone that matches the 150 to 210 window.
            ang = slopeang + 180 - 30
            PA = Math.Abs(30)
            ang1 = slopeang * Math.PI / 180
            t3 = (90 + fricAngle - slopangle) * Math.PI / 180
            t2 = ang * Math.PI / 180
            toel = PA * Math.PI / 180
            t4 = Math.Atan(Math.Tan(t3) * Math.Cos(Math.Abs(toel)))
            toel1 = t4 * 180 / Math.PI
            'plot beta line
            t4 = (90 - toel1) / 2
            toel = t4 * Math.PI / 180
            dy1 = 224 * Math.Tan(toel)
            ' A limit above 90° gives a negative apparent dip, so tan((90 − dip)/2) exceeds 1 and
            ' the radius exceeds 224; it is held at the rim instead.
            If (dy1 > 224) Then
                dy1 = 224
            End If
            For dy = 0.1 To dy1 Step 0.1
                ang = slopeang + 180 - 30
                Y1 = (Math.Cos(t2) * dy) * -1 + 244
                X1 = 244 + Math.Sin(t2) * dy
                g.DrawEllipse(Pens.Green, X1, Y1, 2, 2)
            Next

            slopeang = TextBox1.Text
            slopangle = TextBox2.Text
            fricAngle = TextBox3.Text
            ang = slopeang + 180 + 30
            PA = Math.Abs(30)
            ang1 = slopeang * Math.PI / 180
            t3 = (90 + fricAngle - slopangle) * Math.PI / 180
            t2 = ang * Math.PI / 180
            toel = PA * Math.PI / 180
            t4 = Math.Atan(Math.Tan(t3) * Math.Cos(Math.Abs(toel)))
            toel1 = t4 * 180 / Math.PI
            'plot beta line
            t4 = (90 - toel1) / 2
            toel = t4 * Math.PI / 180
            dy2 = 224 * Math.Tan(toel)
            If (dy2 > 224) Then
                dy2 = 224
            End If
            ' No Step is given, so these dots are 1 pixel apart rather than 0.1.
            For dy = 0.1 To dy2

                ang = slopeang + 180 + 30
                t2 = ang * Math.PI / 180
                Y1 = (Math.Cos(t2) * dy) * -1 + 244
                X1 = 244 + Math.Sin(t2) * dy
                g.DrawEllipse(Pens.Green, X1, Y1, 2, 2)
            Next

            slopeang = TextBox1.Text
            slopangle = TextBox2.Text
            fricAngle = TextBox3.Text
            ' Spokes from the centre to the limit curve every 5° across the 30° either side of the
            ' reverse azimuth, hatching the toppling zone. The radius is clamped to the rim as
            ' above.
            For t1 = 0 To 30 Step 5
                ang = slopeang + 180 - t1
                PA = Math.Abs(t1)
                ang1 = slopeang * Math.PI / 180
                t3 = (90 + fricAngle - slopangle) * Math.PI / 180
                t2 = ang * Math.PI / 180
                toel = PA * Math.PI / 180
                t4 = Math.Atan(Math.Tan(t3) * Math.Cos(Math.Abs(toel)))
                toel1 = t4 * 180 / Math.PI
                'plot beta line
                t4 = (90 - toel1) / 2
                toel = t4 * Math.PI / 180
                dy = 224 * Math.Tan(toel)
                If (dy > 224) Then
                    dy = 224
                End If
                Y1 = (Math.Cos(t2) * dy) * -1 + 244
                X1 = 244 + Math.Sin(t2) * dy
                g.DrawLine(Pens.Black, 244, 244, X1, Y1)
            Next
            slopeang = TextBox1.Text
            slopangle = TextBox2.Text
            fricAngle = TextBox3.Text
            For t1 = 0 To 30 Step 5
                ang = slopeang + 180 + t1
                PA = Math.Abs(t1)
                ang1 = slopeang * Math.PI / 180
                t3 = (90 + fricAngle - slopangle) * Math.PI / 180
                t2 = ang * Math.PI / 180
                toel = PA * Math.PI / 180
                t4 = Math.Atan(Math.Tan(t3) * Math.Cos(Math.Abs(toel)))
                toel1 = t4 * 180 / Math.PI
                'plot beta line
                t4 = (90 - toel1) / 2
                toel = t4 * Math.PI / 180
                dy = 224 * Math.Tan(toel)
                If (dy > 224) Then
                    dy = 224
                End If
                Y1 = (Math.Cos(t2) * dy) * -1 + 244
                X1 = 244 + Math.Sin(t2) * dy
                g.DrawLine(Pens.Black, 244, 244, X1, Y1)
            Next
        End If



        ' Lies outside the guard, so this runs whatever the text-box checks decided. Each grid
        ' row's great circle is traced in blue in the same way as the face circle, with the set's
        ' dip standing in for the slope angle.
        For t0 = 0 To DataGridView1.RowCount - 1
            slopeang = DataGridView1.Rows(t0).Cells("Column1").Value.ToString
            slopangle = DataGridView1.Rows(t0).Cells("Column2").Value.ToString
            If slopangle = 90 Then
                slopangle = 89.5
            End If
            For t1 = 0 To 90 Step 0.01
                ang = slopeang + t1
                PA = Math.Abs(slopeang - ang)
                ang1 = slopeang * Math.PI / 180
                t3 = slopangle * Math.PI / 180
                t2 = ang * Math.PI / 180
                toel = PA * Math.PI / 180
                t4 = Math.Atan(Math.Tan(t3) * Math.Cos(Math.Abs(toel)))
                toel1 = t4 * 180 / Math.PI
                'plot beta line
                t4 = (90 - toel1) / 2
                toel = t4 * Math.PI / 180
                dy = 224 * Math.Tan(toel)
                Y1 = (Math.Cos(t2) * dy) * -1 + 244
                X1 = 244 + Math.Sin(t2) * dy
                g.DrawEllipse(Pens.Blue, X1, Y1, 2, 2)
            Next
            For t1 = 0 To 90 Step 0.01
                ang = slopeang - t1
                PA = Math.Abs(slopeang - ang)
                ang1 = slopeang * Math.PI / 180
                t3 = slopangle * Math.PI / 180
                t2 = ang * Math.PI / 180
                toel = PA * Math.PI / 180
                t4 = Math.Atan(Math.Tan(t3) * Math.Cos(Math.Abs(toel)))
                toel1 = t4 * 180 / Math.PI
                'plot beta line
                t4 = (90 - toel1) / 2
                toel = t4 * Math.PI / 180
                dy = 224 * Math.Tan(toel)
                Y1 = (Math.Cos(t2) * dy) * -1 + 244
                X1 = 244 + Math.Sin(t2) * dy
                g.DrawEllipse(Pens.Blue, X1, Y1, 2, 2)
            Next
        Next

        ' plot point pole
        For k = 0 To DataGridView1.RowCount - 1
            ' Marks each set at its dip direction and at the radius its dip gives, the same point
            ' where its great circle lies closest to the centre. The −3 shifts the mark, and the
            ' −6 places the set-number label up and to the left of it.
            JointsetAzi = DataGridView1.Rows(k).Cells("Column1").Value
            JointsetDir = DataGridView1.Rows(k).Cells("Column2").Value
            t4 = (90 - JointsetDir) / 2
            toel = JointsetAzi * Math.PI / 180
            toel1 = JointsetDir * Math.PI / 180
            toel2 = t4 * Math.PI / 180
            dy = 224 * Math.Tan(toel2)
            Y1 = (Math.Cos(toel) * dy) * -1 + 244 - 3
            X1 = 244 + Math.Sin(toel) * dy - 3
            g.DrawEllipse(Pens.Blue, X1, Y1, 0, 0)
            g.DrawEllipse(Pens.Blue, X1, Y1, 0, 0)
            g.DrawEllipse(Pens.Blue, X1, Y1, 0, 0)
            g.DrawString(DataGridView1.Rows(k).Cells("Column3").Value, TextBox11.Font, redBrush, X1 - 6, Y1 - 6)
        Next
        ' The bitmap is not disposed here because Form5's picture box is displaying it.
        g.Dispose()
        redBrush.Dispose()
        blackBrush.Dispose()
    End Sub

    Private Sub Form6_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub


End Class
