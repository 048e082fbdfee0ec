' Estimates the factor of safety of a rock slope against sliding on a planar discontinuity, using
' slope geometry, rock and water unit weights, cohesion, friction angle and tension-crack data
' typed into the form. Button1_Click tests one discontinuity whose dip and dip direction come from
' text boxes, and shows a rounded result. Button2_Click applies the same kinematic test and
' formulas to each row of Form1.DataGridView1. It writes one value per passing row to
' c:\dipanalystdat\fs.txt, then reads that file back once per whole-number band to chart a
' percentage distribution. Button9_Click_1 shows and exports that same file, so it reflects the
' latest Button2_Click run. The remaining buttons step single inputs up or down by a user-set
' increment, or change unit captions.
Imports System.IO
''' <summary>
''' The form keeps no fields of its own: every handler reads its inputs from the controls at click
''' time, so editing a box between clicks changes the next result.
''' </summary>
Public Class Plane

    ''' <summary>
    ''' Computes one factor of safety for the discontinuity given by TextBox4 (dip) and TextBox21
    ''' (dip direction), after a kinematic test against the slope face. The checked radio button
    ''' picks one of five formulas, and the rounded result goes to TextBox13. Every rejected-input
    ''' path shows a message and leaves TextBox13 holding whatever it showed before.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' All are Doubles, so assigning TextBox text to them converts with the current culture's
        ' number format, including its decimal separator.
        Dim RockGamma, WaterGamma, friction, cohesion, dip, waterPerc, slopeDip, t, dZ, dW, A, b, Z, X, R, Psi, W, U, V, cracDept, dAngle, dAz, dY, dAngleW, dYw, AngleW, Beta, PsiAz, dZw As Double
        ' The five radio buttons choose the water and tension-crack case; with none checked no
        ' formula applies, so the handler stops before reading any input.
        If RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And _
                RadioButton7.Checked = False And RadioButton8.Checked = False Then
            MsgBox("Please Select Ground Water Condition and Tension Crack Position")
            Exit Sub
        End If
        ' TextBox12 (water percentage) and TextBox14 (crack depth) are required for every case
        ' here, while the water height in TextBox11 is checked later, only inside the two cases
        ' that read it.
        If TextBox15.Text = String.Empty Or TextBox2.Text = String.Empty Or TextBox6.Text = String.Empty Or TextBox21.Text = String.Empty Or _
            TextBox4.Text = String.Empty Or TextBox1.Text = String.Empty Or TextBox2.Text = String.Empty Or TextBox4.Text = String.Empty Or _
            TextBox5.Text = String.Empty Or TextBox6.Text = String.Empty Or TextBox7.Text = String.Empty Or TextBox8.Text = String.Empty Or _
            TextBox12.Text = String.Empty Or TextBox14.Text = String.Empty Then
            MsgBox("Missing Data")
            Exit Sub
        ElseIf Not IsNumeric(TextBox1.Text) Or Not IsNumeric(TextBox2.Text) Or Not IsNumeric(TextBox4.Text) Or Not IsNumeric(TextBox5.Text) Or _
            Not IsNumeric(TextBox6.Text) Or Not IsNumeric(TextBox7.Text) Or Not IsNumeric(TextBox8.Text) Or Not IsNumeric(TextBox12.Text) Or _
            Not IsNumeric(TextBox14.Text) Or Not IsNumeric(TextBox15.Text) Or Not IsNumeric(TextBox21.Text) Then
            ' Reached only when no required box is empty; passing this test means the Double
            ' assignments below receive convertible text.
            MsgBox("Non Numeric Value Entered")
            Exit Sub
        Else
            ' Z divides the crack depth and the cohesion terms below; Double division does not
            ' throw, so a zero slope height turns into Infinity or NaN in the result rather than
            ' an error.
            Z = TextBox1.Text 'slope height
            slopeDip = TextBox2.Text 'slope dip angle
            dip = TextBox4.Text 'joint dip angle=beta
            cohesion = TextBox5.Text 'COHESION BETWEEN SURFACES
            friction = TextBox6.Text 'FRICTION BETWEEN SURFACES
            RockGamma = TextBox7.Text 'DENSITY OF SLOPE ROCK
            WaterGamma = TextBox8.Text 'density of water
            ' Entered as a percentage and divided by 100 in zw and c below, so 50 becomes a factor
            ' of 0.5.
            waterPerc = TextBox12.Text '%age of water in tension crack
            cracDept = TextBox14.Text 'tension crack depth

            ' The constant is pi/180. The degree values stay in dip, slopeDip and friction, and
            ' only these radian copies feed the trigonometric calls.
            dAngle = dip * 0.017453292519943295 'deg2rad(dip)
            dY = slopeDip * 0.017453292519943295 'deg2rad(slopeDip)
            dAngleW = friction * 0.017453292519943295 'deg2rad(friction)

            ' Cosecant and cotangent of the joint dip and slope dip. For example, a 35 degree dip
            ' gives A about 1.743 and b about 1.428, and a 60 degree slope gives X about 0.577. A
            ' dip of 0 makes these infinite.
            A = (1 / Math.Sin(dAngle)) 'csc(dAngle)
            R = (1 / Math.Sin(dY)) 'csc(dY)
            b = (1 / Math.Tan(dAngle)) 'cot(dAngle)
            X = (1 / Math.Tan(dY)) 'cot(dY)

            ' Azimuths are compass bearings in degrees; only their folded difference dZ is used
            ' below.
            dAz = TextBox15.Text 'slope face azimuth
            AngleW = TextBox2.Text 'slope dip angle
            dW = TextBox6.Text 'friction angle between surfaces
            PsiAz = TextBox21.Text 'discontinuity surface azimuth
            Beta = TextBox4.Text 'joint dip angle
            ' Folds the azimuth difference into 0..180 degrees so bearings either side of north
            ' compare correctly: 350 and 10 give |340|, which exceeds 180, so dZ = |340 - 360| =
            ' 20.
            If Math.Abs(dAz - PsiAz) <= 180 Then
                dZ = Math.Abs(dAz - PsiAz)
            ElseIf Math.Abs(dAz - PsiAz) > 180 Then
                dZ = Math.Abs(Math.Abs(dAz - PsiAz) - 360)
            End If
            dZw = dZ * 0.017453292519943295 'deg2rad(dZ)
            dYw = AngleW * 0.017453292519943295 'deg2rad(AngleW)
            ' Psi is the apparent dip of the slope face measured along the discontinuity's dip
            ' direction, atan(tan(slope dip) * cos(dZ)). For a 60 degree face and dZ = 20: 1.732 *
            ' 0.940 = 1.628, and atan of that is about 58.4 degrees.
            Psi = (Math.Atan(Math.Tan(dYw) * Math.Cos(dZw)))
            ' Converted back to degrees to compare with Beta; Abs keeps t non-negative when
            ' cos(dZ) goes negative for dZ above 90.
            t = Math.Abs((Psi) * 57.29577951308232)

            ' Kinematic test, all bounds inclusive: the discontinuity must dip within 20 degrees
            ' of the face direction, no steeper than the apparent face dip t, and at least as
            ' steep as the friction angle. With t near 58.4 and friction 30, a 35 degree joint
            ' passes, a 25 degree joint fails on friction and a 60 degree joint fails against t.
            If dZ <= 20 And Beta <= t And Beta >= dW Then
                ' U and both V candidates depend on the crack-depth ratio cracDept / Z and are
                ' computed before the case is known. For Z = 10, a crack of 2 and a dip of 35: U =
                ' 0.8 * 1.743, which is about 1.395.
                U = (1 - (cracDept / Z)) * A
                ' Candidate V for a crack in the upper surface. For the same inputs with a 60
                ' degree slope: ((1 - 0.04) * 1.428 - 0.577) * sin 35 = 0.794 * 0.574, about
                ' 0.455.
                Dim w1 = ((1 - (Math.Pow((cracDept / Z), 2))) * b - X) * Math.Sin(dAngle)
                Dim w2 = (Math.Pow(1 - (cracDept / Z), 2)) * Math.Cos(dAngle) * (b * Math.Tan(dY) - 1)
                ' CheckBox1 wins when both are ticked, and V keeps its default of 0 when neither
                ' is. Each crack case below rejects both combinations before using V, so a
                ' reported crack result always comes from exactly one box.
                If CheckBox1.Checked = True Then 'for tension crack on upper surface
                    V = w1
                ElseIf CheckBox2.Checked = True Then 'for tension crack on slope surface
                    V = w2
                Else
                    If RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And _
                                RadioButton7.Checked = False And RadioButton8.Checked = False Then
                        MsgBox("Please Select Ground Water Condition")
                        Exit Sub
                    End If
                End If
                ' zw is the water-to-rock unit weight ratio times the filled fraction times the
                ' crack-to-height ratio. With water 10, rock 25, 50 percent, crack 2 and Z 10: 0.4
                ' * 0.5 * 0.2 = 0.04.
                Dim zw As Double = WaterGamma / RockGamma * (waterPerc / 100) * cracDept / Z
                ' This c is a dimensionless water term, not cohesion, which is held in cohesion.
                ' For the same inputs and a 35 degree dip: 0.5 * 0.2 * 0.574, about 0.057.
                Dim c = (waterPerc / 100) * (cracDept / Z) * (Math.Sin(dAngle)) 'waterpercHeight * ztcw * (Math.Sin(Deg2rad(dip)))
                ' Each crack case applies the same guards in order: exactly one crack position,
                ' then every field numeric, then angle ranges. The numeric test includes the step
                ' boxes TextBox3, 16, 17, 18, 22 and 23, so an empty step box also blocks the
                ' calculation.
                If RadioButton4.Checked = True Then ' groundwater along discontinuity and tension crack consider
                    If CheckBox1.Checked = True And CheckBox2.Checked = True Then
                        MsgBox("Please Select One Tension Crack Position")
                        Exit Sub
                    ElseIf CheckBox1.Checked = False And CheckBox2.Checked = False Then
                        MsgBox("Please Select Tension Crack Position")
                        Exit Sub
                    ElseIf Not (IsNumeric(TextBox14.Text)) Or Not (IsNumeric(TextBox12.Text)) Or Not (IsNumeric(TextBox1.Text)) Or Not _
                    (IsNumeric(TextBox2.Text)) Or Not (IsNumeric(TextBox5.Text)) Or Not (IsNumeric(TextBox6.Text)) Or Not (IsNumeric(TextBox7.Text)) Or Not _
                    (IsNumeric(TextBox8.Text)) Or Not (IsNumeric(TextBox15.Text)) Or Not (IsNumeric(TextBox21.Text)) Or Not _
                    (IsNumeric(TextBox4.Text)) Or Not (IsNumeric(TextBox8.Text)) Or Not (IsNumeric(TextBox23.Text)) Or Not _
                    (IsNumeric(TextBox16.Text)) Or Not (IsNumeric(TextBox17.Text)) Or Not (IsNumeric(TextBox18.Text)) Or Not _
                    (IsNumeric(TextBox3.Text)) Or Not (IsNumeric(TextBox22.Text)) Then
                        MsgBox("Non Numeric Value Entered")
                        Exit Sub
                    ElseIf TextBox15.Text > 360 Or TextBox15.Text < 0 Or TextBox2.Text < 0 Or TextBox2.Text > 90 Or TextBox4.Text < 0 Or _
                        TextBox4.Text > 90 Or TextBox6.Text < 0 Or TextBox6.Text > 90 Or TextBox21.Text > 360 Or TextBox21.Text < 0 Then
                        ' Azimuths must lie in 0..360, and slope dip, joint dip and friction in
                        ' 0..90, bounds included; the comparisons convert box text to numbers,
                        ' which the numeric test above guarantees is possible.
                        MsgBox("Invalid slope azimuth, slope angle, or friction angle!")
                        Exit Sub
                    Else
                        'groundwater along discontinuity and tension crack consider
                        'RockGamma = z rock density
                        'dip = beta slope angle
                        'waterPerc water percentage
                        'cohesion = cohesion between surfaces
                        'U = u factors
                        'V = v factor
                        'zw piwg1
                        'z slope hieght
                        'cracDept = ztc tension crack depth
                        'friction = phi angle between surfaces

                        Dim C1 = (2 * cohesion) / (RockGamma * Z) * U 'cohesive force (2c)/(z*rockgamma)*u
                        Dim D1 = (((V * b) - (zw * U) - (zw * c))) * (Math.Tan(dAngleW)) 'water force in tension crack (V*b - zw*U-zw*piwg1)*tan(phi)
                        Dim E1 = V + (zw * c * b) 'driving force for water
                        ' Resisting terms (cohesion C1 plus friction D1) over the driving term E1.
                        ' An E1 of zero yields Infinity or NaN, which Math.Round passes through
                        ' and the box displays as text.
                        Dim Ac As Double = (C1 + D1) / E1
                        ' Math.Round's default rounds midpoints to even, so 1.125 is shown as 1.12
                        ' and 1.135 as 1.14.
                        Ac = Math.Round(Ac, 2)
                        TextBox13.Text = Ac 'factor of safety

                    End If

                ElseIf RadioButton5.Checked = True Then ' groundwater in tension crack only
                    ' Same guard sequence as the case above; only the formula differs.
                    If CheckBox1.Checked = True And CheckBox2.Checked = True Then
                        MsgBox("Please Select One Tension Crack Position")
                        Exit Sub
                    ElseIf CheckBox1.Checked = False And CheckBox2.Checked = False Then
                        MsgBox("Please Select Tension Crack Position")
                        Exit Sub
                    ElseIf Not (IsNumeric(TextBox14.Text)) Or Not (IsNumeric(TextBox12.Text)) Or Not (IsNumeric(TextBox1.Text)) Or Not _
                    (IsNumeric(TextBox2.Text)) Or Not (IsNumeric(TextBox5.Text)) Or Not (IsNumeric(TextBox6.Text)) Or Not (IsNumeric(TextBox7.Text)) Or Not _
                    (IsNumeric(TextBox8.Text)) Or Not (IsNumeric(TextBox15.Text)) Or Not (IsNumeric(TextBox21.Text)) Or Not _
                    (IsNumeric(TextBox4.Text)) Or Not (IsNumeric(TextBox8.Text)) Or Not (IsNumeric(TextBox23.Text)) Or Not _
                    (IsNumeric(TextBox16.Text)) Or Not (IsNumeric(TextBox17.Text)) Or Not (IsNumeric(TextBox18.Text)) Or Not _
                    (IsNumeric(TextBox3.Text)) Or Not (IsNumeric(TextBox22.Text)) Then
                        MsgBox("Non Numeric Value Entered")
                        Exit Sub
                    ElseIf TextBox15.Text > 360 Or TextBox15.Text < 0 Or TextBox2.Text < 0 Or TextBox2.Text > 90 Or TextBox4.Text < 0 Or _
                        TextBox4.Text > 90 Or TextBox6.Text < 0 Or TextBox6.Text > 90 Or TextBox21.Text > 360 Or TextBox21.Text < 0 Then
                        MsgBox("Invalid slope azimuth, slope angle, or friction angle!")
                        Exit Sub
                    Else
                        Dim C1 = (2 * cohesion) / (RockGamma * Z) * (U)
                        ' Identical to the previous case except that the friction term loses only
                        ' zw * c; the zw * U term is absent.
                        Dim D1 = ((V * b) - (zw * c)) * (Math.Tan(dAngleW))
                        Dim E1 = V + (zw * c * b)
                        Dim Ac As Double = (C1 + D1) / E1
                        Ac = Math.Round(Ac, 2)
                        TextBox13.Text = Ac
                    End If

                ElseIf RadioButton3.Checked = True Then ' dry slope with tension crack
                    ' Dry case; the crack position still selects V, so the same position guards
                    ' apply.
                    If CheckBox1.Checked = True And CheckBox2.Checked = True Then
                        MsgBox("Please Select One Tension Crack Position")
                        Exit Sub
                    ElseIf CheckBox1.Checked = False And CheckBox2.Checked = False Then
                        MsgBox("Please Select Tension Crack Position")
                        Exit Sub

                    ElseIf Not (IsNumeric(TextBox14.Text)) Or Not (IsNumeric(TextBox12.Text)) Or Not (IsNumeric(TextBox1.Text)) Or Not _
                    (IsNumeric(TextBox2.Text)) Or Not (IsNumeric(TextBox5.Text)) Or Not (IsNumeric(TextBox6.Text)) Or Not (IsNumeric(TextBox7.Text)) Or Not _
                    (IsNumeric(TextBox8.Text)) Or Not (IsNumeric(TextBox15.Text)) Or Not (IsNumeric(TextBox21.Text)) Or Not _
                    (IsNumeric(TextBox4.Text)) Or Not (IsNumeric(TextBox8.Text)) Or Not (IsNumeric(TextBox23.Text)) Or Not _
                    (IsNumeric(TextBox16.Text)) Or Not (IsNumeric(TextBox17.Text)) Or Not (IsNumeric(TextBox18.Text)) Or Not _
                    (IsNumeric(TextBox3.Text)) Or Not (IsNumeric(TextBox22.Text)) Then
                        MsgBox("Non Numeric Value Entered")
                        Exit Sub
                    ElseIf TextBox15.Text > 360 Or TextBox15.Text < 0 Or TextBox2.Text < 0 Or TextBox2.Text > 90 Or TextBox4.Text < 0 Or _
                        TextBox4.Text > 90 Or TextBox6.Text < 0 Or TextBox6.Text > 90 Or TextBox21.Text > 360 Or TextBox21.Text < 0 Then
                        MsgBox("Invalid slope azimuth, slope angle, or friction angle!")
                        Exit Sub
                    Else
                        ' Dry formula: FS = 2c / (RockGamma * Z) * (U / V) + cot(dip) *
                        ' tan(friction); a V of 0 makes C1 infinite. Worked example with Z 10,
                        ' crack 2, cohesion 10, RockGamma 25, dip 35, slope 60, friction 30 and
                        ' CheckBox1 ticked: C1 = 0.08 * 1.395 / 0.455, about 0.245. D1 = 1.428 *
                        ' 0.577, about 0.825. The box shows 1.07.
                        Dim C1 = (2 * cohesion) / (RockGamma * Z) * (U / V)
                        Dim D1 = b * (Math.Tan(dAngleW))
                        Dim Ac As Double = C1 + D1
                        Ac = Math.Round(Ac, 2)
                        TextBox13.Text = Ac
                    End If

                ElseIf RadioButton7.Checked = True Then ' No tension crack
                    ' Both no-crack cases skip the crack-position checks, so the check boxes have
                    ' no effect on their results.
                    If TextBox11.Text = String.Empty Then
                        MsgBox("Height of Water in Discontinuity Not Specified")
                        Exit Sub
                    ElseIf Not (IsNumeric(TextBox1.Text)) Or Not _
                    (IsNumeric(TextBox2.Text)) Or Not (IsNumeric(TextBox5.Text)) Or Not (IsNumeric(TextBox6.Text)) Or Not (IsNumeric(TextBox7.Text)) Or Not _
                    (IsNumeric(TextBox8.Text)) Or Not (IsNumeric(TextBox15.Text)) Or Not (IsNumeric(TextBox21.Text)) Or Not _
                    (IsNumeric(TextBox4.Text)) Or Not (IsNumeric(TextBox11.Text)) Or Not (IsNumeric(TextBox8.Text)) Or Not (IsNumeric(TextBox23.Text)) Or Not _
                    (IsNumeric(TextBox16.Text)) Or Not (IsNumeric(TextBox17.Text)) Or Not (IsNumeric(TextBox18.Text)) Or Not _
                    (IsNumeric(TextBox3.Text)) Or Not (IsNumeric(TextBox22.Text)) Then
                        MsgBox("Non Numeric Value Entered")
                        Exit Sub
                    ElseIf TextBox15.Text > 360 Or TextBox15.Text < 0 Or TextBox2.Text < 0 Or TextBox2.Text > 90 Or TextBox4.Text < 0 Or _
                        TextBox4.Text > 90 Or TextBox6.Text < 0 Or TextBox6.Text > 90 Or TextBox21.Text > 360 Or TextBox21.Text < 0 Then
                        MsgBox("Invalid slope azimuth, slope angle, or friction angle!")
                        Exit Sub
                    Else
                        'RockGamma = z rock density
                        'dip = beta slope angle
                        'cohesion = cohesion between surfaces
                        'U = u factors
                        'V = v factor
                        'cracDept = ztc tension crack depth
                        'friction = phi angle between surfaces
                        W = TextBox11.Text 'height of ground water
                        ' These cases work in forces. C1 is cohesion times Z / sin(dip), the
                        ' length of a plane at that dip rising through height Z. The term 0.5 *
                        ' RockGamma * Z^2 * (b - X) is the unit weight times the triangular
                        ' cross-section area. Since dip is at most t, and t is at most the slope
                        ' dip, b - X is never negative.
                        Dim C1 = (cohesion * (Z * A))
                        Dim D1 = (0.5 * RockGamma * (Z ^ 2)) * (b - X) * (Math.Cos(dAngle)) * (Math.Tan(dAngleW))
                        Dim E1 = (0.5 * RockGamma * (Z ^ 2)) * (b - X) * (Math.Sin(dAngle))
                        ' Worked with the dry-case inputs: C1 about 174.3, weight about 1250 *
                        ' 0.851 = 1063, D1 about 1063 * 0.819 * 0.577 = 503, and E1 about 1063 *
                        ' 0.574 = 610. That gives FS about 1.11.
                        Dim Ac As Double = (C1 + D1) / E1
                        TextBox13.Text = Math.Round(Ac, 2)

                    End If
                ElseIf RadioButton8.Checked = True Then ' No tension crack
                    ' Same water-height requirement as the case above; only the formula differs.
                    If TextBox11.Text = String.Empty Then
                        MsgBox("Height of Water in Discontinuity Not Specified")
                        Exit Sub
                    ElseIf Not (IsNumeric(TextBox1.Text)) Or Not _
                    (IsNumeric(TextBox2.Text)) Or Not (IsNumeric(TextBox5.Text)) Or Not (IsNumeric(TextBox6.Text)) Or Not (IsNumeric(TextBox7.Text)) Or Not _
                    (IsNumeric(TextBox8.Text)) Or Not (IsNumeric(TextBox15.Text)) Or Not (IsNumeric(TextBox21.Text)) Or Not _
                    (IsNumeric(TextBox4.Text)) Or Not (IsNumeric(TextBox11.Text)) Or Not (IsNumeric(TextBox8.Text)) Or Not (IsNumeric(TextBox23.Text)) Or Not _
                    (IsNumeric(TextBox16.Text)) Or Not (IsNumeric(TextBox17.Text)) Or Not (IsNumeric(TextBox18.Text)) Or Not _
                    (IsNumeric(TextBox3.Text)) Or Not (IsNumeric(TextBox22.Text)) Then
                        MsgBox("Non Numeric Value Entered")
                        Exit Sub
                    ElseIf TextBox15.Text > 360 Or TextBox15.Text < 0 Or TextBox2.Text < 0 Or TextBox2.Text > 90 Or TextBox4.Text < 0 Or _
                        TextBox4.Text > 90 Or TextBox6.Text < 0 Or TextBox6.Text > 90 Or TextBox21.Text > 360 Or TextBox21.Text < 0 Then
                        MsgBox("Invalid slope azimuth, slope angle, or friction angle!")
                        Exit Sub
                    Else
                        'RockGamma = z rock density
                        'dip = beta slope angle
                        'cohesion = cohesion between surfaces
                        'U = u factors
                        'V = v factor
                        'cracDept = ztc tension crack depth
                        'friction = phi angle between surfaces
                        W = TextBox11.Text 'height of ground water
                        Dim C1 = (cohesion * (Z * A))
                        ' CC is taken off the normal term before friction is applied. With
                        ' WaterGamma 10, W 4 and dip 35: 0.25 * 10 * 16 * 1.743, about 69.7. This
                        ' lowers D1 by about 40.3, so the previous example drops to about 1.04.
                        Dim CC = (0.25 * WaterGamma * (W ^ 2)) * A
                        Dim D1 = ((0.5 * RockGamma * (Z ^ 2)) * (b - X) * (Math.Cos(dAngle)) - (CC)) * (Math.Tan(dAngleW))
                        Dim E1 = (0.5 * RockGamma * (Z ^ 2)) * (b - X) * (Math.Sin(dAngle))
                        Dim Ac As Double = (C1 + D1) / E1
                        TextBox13.Text = Math.Round(Ac, 2)
                    End If
                End If

            Else
                ' Shown whenever the kinematic test fails; nothing is written, so TextBox13 keeps
                ' any earlier value.
                MsgBox("Plane Failure Not Kinematically Possible")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Decrements cohesion (TextBox5) by the step in TextBox16. The -= on two strings converts both
    ''' to Double, subtracts, and writes the number back as text. Only emptiness is checked, so
    ''' non-numeric text in either box raises a conversion exception. The result is not clamped at
    ''' zero.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If TextBox5.Text = String.Empty Or TextBox16.Text = String.Empty Then
            MsgBox("Missing Data")
            Exit Sub
        Else
            TextBox5.Text -= TextBox16.Text
        End If

    End Sub

    ''' <summary>
    ''' Uses CDbl on both sides because + on two strings would concatenate them ("5" + "1" gives
    ''' "51"), whereas -= on strings already converts to numbers.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If TextBox5.Text = String.Empty Or TextBox16.Text = String.Empty Then
            MsgBox("Missing Data")
            Exit Sub
        Else
            TextBox5.Text = CDbl(TextBox5.Text) + CDbl(TextBox16.Text)
        End If
    End Sub

    ''' <summary>
    ''' Decrements the friction angle (TextBox6) by the step in TextBox17; the range check at
    ''' calculation time rejects results below 0.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        If TextBox6.Text = String.Empty Or TextBox17.Text = String.Empty Then
            MsgBox("Missing Data")
            Exit Sub
        Else
            TextBox6.Text -= TextBox17.Text
        End If
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Increments the friction angle by the step, with CDbl for the same concatenation reason as
    ''' the cohesion step.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If TextBox6.Text = String.Empty Or TextBox17.Text = String.Empty Then
            MsgBox("Missing Data")
            Exit Sub
        Else
            TextBox6.Text = CDbl(TextBox6.Text) + CDbl(TextBox17.Text)
        End If
    End Sub

    ''' <summary>
    ''' Runs the single-discontinuity analysis for grid rows of Form1.DataGridView1. Column
    ''' DataGridViewTextBoxColumn1 gives the dip direction and DataGridViewTextBoxColumn2 the dip.
    ''' One rounded value per kinematically possible row goes to fs.txt, and the chart then shows
    ''' the share of those values in each whole-number band.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Emptied first, so any early exit leaves the chart blank rather than showing the previous
        ' run.
        Chart1.Series("Factor of Safety Distribution").Points.Clear()
        Dim Fs As Double
        ' The writer is opened, and the file truncated, before any validation, so every Exit Sub
        ' below closes it first. Keep that for any new exit; the Using block also closes it when
        ' an error ends the Sub. The folder c:\dipanalystdat must already exist, because
        ' StreamWriter does not create folders.
        Using fOS As New IO.StreamWriter("c:\dipanalystdat\fs.txt")
        ' Declared outside the row loop, so a variable not reassigned for a row keeps its value
        ' from the previous row.
        Dim RockGamma, WaterGamma, friction, cohesion, dip, waterPerc, slopeDip, t, dZ, dW, A, b, Z, X, R, Psi, W, U, V, cracDept, dAngle, dAz, dY, dAngleW, zw, c, dYw, AngleW, PsiAz, dZw, Ac As Double
        ' counter counts rows that pass the kinematic test and becomes the denominator of every
        ' plotted percentage.
        Dim counter, tcounter As Integer
        counter = 0
        If RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And _
               RadioButton7.Checked = False And RadioButton8.Checked = False Then
            MsgBox("Please Select Ground Water Condition and Tension Crack Position")
            fOS.Close()
            Exit Sub
        End If
        ' TextBox4 and TextBox21 are not required here because dip and dip direction come from the
        ' grid; TextBox12 and TextBox14 are still required for every case.
        If TextBox15.Text = String.Empty Or TextBox2.Text = String.Empty Or TextBox6.Text = String.Empty Or _
              TextBox1.Text = String.Empty Or TextBox2.Text = String.Empty Or TextBox5.Text = String.Empty Or TextBox6.Text = String.Empty Or TextBox7.Text = String.Empty Or _
              TextBox8.Text = String.Empty Or TextBox12.Text = String.Empty Or TextBox14.Text = String.Empty Then
            MsgBox("Missing Data")
            fOS.Close()
            Exit Sub
        ElseIf Not IsNumeric(TextBox1.Text) Or Not IsNumeric(TextBox2.Text) Or Not IsNumeric(TextBox5.Text) Or Not IsNumeric(TextBox6.Text) Or _
            Not IsNumeric(TextBox7.Text) Or Not IsNumeric(TextBox8.Text) Or Not IsNumeric(TextBox12.Text) Or Not IsNumeric(TextBox14.Text) Or _
            Not IsNumeric(TextBox15.Text) Then
            MsgBox("Non Numeric Value Entered")
            fOS.Close()
            Exit Sub
        Else
            ' Both loops stop at RowCount - 2, so the last grid row is never read. Every row is
            ' validated before any is computed, so one bad cell aborts the run with fs.txt already
            ' emptied.
            For tcounter = 0 To Form1.DataGridView1.RowCount - 2
                If Not IsNumeric(Form1.DataGridView1.Rows(tcounter).Cells("DataGridViewTextBoxColumn1").Value) Or Not IsNumeric(Form1.DataGridView1.Rows(tcounter).Cells("DataGridViewTextBoxColumn2").Value) Then
                    MsgBox("Enter numeric values for Dip Direction and Dip!")
                    fOS.Close()
                    Exit Sub
                End If
            Next
            For tcounter = 0 To Form1.DataGridView1.RowCount - 2
                PsiAz = Form1.DataGridView1.Rows(tcounter).Cells("DataGridViewTextBoxColumn1").Value
                dip = Form1.DataGridView1.Rows(tcounter).Cells("DataGridViewTextBoxColumn2").Value
                ' The text boxes are re-read for each row, but nothing in the loop changes them,
                ' so every row uses the same slope, strength and water inputs.
                Z = TextBox1.Text 'slope height
                slopeDip = TextBox2.Text 'slope dip angle
                cohesion = TextBox5.Text 'COHESION BETWEEN SURFACES
                friction = TextBox6.Text 'FRICTION BETWEEN SURFACES
                RockGamma = TextBox7.Text 'DENSITY OF SLOPE ROCK
                WaterGamma = TextBox8.Text 'density of water
                waterPerc = TextBox12.Text '%age of water in tension crack
                cracDept = TextBox14.Text 'tension crack depth
                dAngle = dip * 0.017453292519943295 'deg2rad(dip)
                dY = slopeDip * 0.017453292519943295 'deg2rad(slopeDip)
                dAngleW = friction * 0.017453292519943295 'deg2rad(friction)
                A = (1 / Math.Sin(dAngle)) 'csc(dAngle)
                R = (1 / Math.Sin(dY)) 'csc(dY)
                b = (1 / Math.Tan(dAngle)) 'cot(dAngle)
                X = (1 / Math.Tan(dY)) 'cot(dY)
                dAz = TextBox15.Text 'slope face azimuth
                AngleW = TextBox2.Text 'slope dip angle
                dW = TextBox6.Text 'friction angle between surfaces
                ' Same 0..180 fold as in Button1_Click: bearings 5 and 355 give a dZ of 10.
                If Math.Abs(dAz - PsiAz) <= 180 Then
                    dZ = Math.Abs(dAz - PsiAz)
                ElseIf Math.Abs(dAz - PsiAz) > 180 Then
                    dZ = Math.Abs(Math.Abs(dAz - PsiAz) - 360)
                End If
                dZw = dZ * 0.017453292519943295 'deg2rad(dZ)
                dYw = AngleW * 0.017453292519943295 'deg2rad(AngleW)
                Psi = (Math.Atan(Math.Tan(dYw) * Math.Cos(dZw)))
                t = Math.Abs((Psi) * 57.29577951308232)
                If RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And _
               RadioButton7.Checked = False And RadioButton8.Checked = False Then
                    MsgBox("Please Select Ground Water Condition")
                    fOS.Close()
                    Exit Sub
                End If

                ' Rows failing the kinematic test are skipped silently: nothing is written and
                ' counter does not grow.
                If dZ <= 20 And dip <= t And dip >= dW Then
                    counter += 1
                    U = (1 - (cracDept / Z)) * A
                    Dim w1 = ((1 - (Math.Pow((cracDept / Z), 2))) * b - X) * Math.Sin(dAngle)
                    Dim w2 = (Math.Pow(1 - (cracDept / Z), 2)) * Math.Cos(dAngle) * (b * Math.Tan(dY) - 1)

                    ' With neither box ticked, V keeps the value from the previous passing row (0
                    ' on the first), but the crack cases exit on that combination before V is
                    ' used.
                    If CheckBox1.Checked = True Then 'for tension crack on upper surface
                        V = w1
                    ElseIf CheckBox2.Checked = True Then 'for tension crack on slope surface
                        V = w2
                    End If

                    zw = WaterGamma / RockGamma * (waterPerc / 100) * cracDept / Z
                    c = (waterPerc / 100) * (cracDept / Z) * (Math.Sin(dAngle)) 'waterpercHeight * ztcw * (Math.Sin(Deg2rad(dip)))
                    If RadioButton4.Checked = True Then ' groundwater along discontinuity and tension crack consider
                        If CheckBox1.Checked = True And CheckBox2.Checked = True Then
                            MsgBox("Please Select One Tension Crack Position")
                            fOS.Close()
                            Exit Sub
                        ElseIf CheckBox1.Checked = False And CheckBox2.Checked = False Then
                            MsgBox("Please Select Tension Crack Position")
                            fOS.Close()
                            Exit Sub
                        ElseIf Not (IsNumeric(TextBox14.Text)) Or Not (IsNumeric(TextBox12.Text)) Or Not (IsNumeric(TextBox1.Text)) Or Not _
                            (IsNumeric(TextBox2.Text)) Or Not (IsNumeric(TextBox5.Text)) Or Not (IsNumeric(TextBox6.Text)) Or Not (IsNumeric(TextBox7.Text)) Or Not _
                            (IsNumeric(TextBox8.Text)) Or Not (IsNumeric(TextBox15.Text)) Or Not _
                            (IsNumeric(TextBox8.Text)) Or Not (IsNumeric(TextBox23.Text)) Or Not _
                            (IsNumeric(TextBox16.Text)) Or Not (IsNumeric(TextBox17.Text)) Or Not (IsNumeric(TextBox18.Text)) Or Not _
                            (IsNumeric(TextBox3.Text)) Or Not (IsNumeric(TextBox22.Text)) Then
                            MsgBox("Non Numeric Value Entered")
                            fOS.Close()
                            Exit Sub
                        ElseIf TextBox15.Text > 360 Or TextBox15.Text < 0 Or TextBox2.Text < 0 Or TextBox2.Text > 90 Or TextBox6.Text < 0 Or TextBox6.Text > 90 Then
                            MsgBox("Invalid slope azimuth, slope angle, or friction angle!")
                            fOS.Close()
                            Exit Sub
                        Else
                            'groundwater along discontinuity and tension crack consider
                            'RockGamma = z rock density
                            'dip = beta slope angle
                            'waterPerc water percentage
                            'cohesion = cohesion between surfaces
                            'U = u factors
                            'V = v factor
                            'zw piwg1
                            'z slope hieght
                            'cracDept = ztc tension crack depth
                            'friction = phi angle between surfaces
                            Dim C1 = (2 * cohesion) / (RockGamma * Z) * U 'cohesive force (2c)/(z*rockgamma)*u
                            Dim D1 = (((V * b) - (zw * U) - (zw * c))) * (Math.Tan(dAngleW)) 'water force in tension crack (V*b - zw*U-zw*piwg1)*tan(phi)
                            Dim E1 = V + (zw * c * b) 'driving force for water
                            ' Same formula as in Button1_Click; the value is kept in Ac and
                            ' written after the case block.
                            Ac = (C1 + D1) / E1
                            Ac = Math.Round(Ac, 2)
                        End If

                    ElseIf RadioButton5.Checked = True Then ' groundwater in tension crack only
                        If CheckBox1.Checked = True And CheckBox2.Checked = True Then
                            MsgBox("Please Select One Tension Crack Position")
                            fOS.Close()
                            Exit Sub
                        ElseIf CheckBox1.Checked = False And CheckBox2.Checked = False Then
                            MsgBox("Please Select Tension Crack Position")
                            fOS.Close()
                            Exit Sub
                        ElseIf Not (IsNumeric(TextBox14.Text)) Or Not (IsNumeric(TextBox12.Text)) Or Not (IsNumeric(TextBox1.Text)) Or Not _
                            (IsNumeric(TextBox2.Text)) Or Not (IsNumeric(TextBox5.Text)) Or Not (IsNumeric(TextBox6.Text)) Or Not (IsNumeric(TextBox7.Text)) Or Not _
                            (IsNumeric(TextBox8.Text)) Or Not (IsNumeric(TextBox15.Text)) Or Not _
                            (IsNumeric(TextBox8.Text)) Or Not (IsNumeric(TextBox23.Text)) Or Not _
                            (IsNumeric(TextBox16.Text)) Or Not (IsNumeric(TextBox17.Text)) Or Not (IsNumeric(TextBox18.Text)) Or Not _
                            (IsNumeric(TextBox3.Text)) Or Not (IsNumeric(TextBox22.Text)) Then
                            MsgBox("Non Numeric Value Entered")
                            fOS.Close()
                            Exit Sub
                        ElseIf TextBox15.Text > 360 Or TextBox15.Text < 0 Or TextBox2.Text < 0 Or TextBox2.Text > 90 Or TextBox6.Text < 0 Or TextBox6.Text > 90 Then
                            MsgBox("Invalid slope azimuth, slope angle, or friction angle!")
                            fOS.Close()
                            Exit Sub
                        Else
                            'RockGamma = z rock density
                            'dip = beta slope angle
                            'cohesion = cohesion between surfaces
                            'U = u factors
                            'V = v factor
                            'cracDept = ztc tension crack depth
                            'friction = phi angle between surfaces
                            Dim C1 = (2 * cohesion) / (RockGamma * Z) * (U)
                            ' Water in the crack only: the friction term loses only zw * c, as in
                            ' Button1_Click.
                            Dim D1 = ((V * b) - (zw * c)) * (Math.Tan(dAngleW))
                            Dim E1 = V + (zw * c * b)
                            Ac = (C1 + D1) / E1
                            Ac = Math.Round(Ac, 2)
                        End If

                    ElseIf RadioButton3.Checked = True Then ' dry slope with tension crack
                        If CheckBox1.Checked = True And CheckBox2.Checked = True Then
                            MsgBox("Please Select One Tension Crack Position")
                            fOS.Close()
                            Exit Sub
                        ElseIf CheckBox1.Checked = False And CheckBox2.Checked = False Then
                            MsgBox("Please Select Tension Crack Position")
                            fOS.Close()
                            Exit Sub
                        ElseIf Not (IsNumeric(TextBox14.Text)) Or Not (IsNumeric(TextBox12.Text)) Or Not (IsNumeric(TextBox1.Text)) Or Not _
                            (IsNumeric(TextBox2.Text)) Or Not (IsNumeric(TextBox5.Text)) Or Not (IsNumeric(TextBox6.Text)) Or Not (IsNumeric(TextBox7.Text)) Or Not _
                            (IsNumeric(TextBox8.Text)) Or Not (IsNumeric(TextBox15.Text)) Or Not _
                            (IsNumeric(TextBox8.Text)) Or Not (IsNumeric(TextBox23.Text)) Or Not _
                            (IsNumeric(TextBox16.Text)) Or Not (IsNumeric(TextBox17.Text)) Or Not (IsNumeric(TextBox18.Text)) Or Not _
                            (IsNumeric(TextBox3.Text)) Or Not (IsNumeric(TextBox22.Text)) Then
                            MsgBox("Non Numeric Value Entered")
                            fOS.Close()
                            Exit Sub
                        ElseIf TextBox15.Text > 360 Or TextBox15.Text < 0 Or TextBox2.Text < 0 Or TextBox2.Text > 90 Or TextBox6.Text < 0 Or TextBox6.Text > 90 Then
                            MsgBox("Invalid slope azimuth, slope angle, or friction angle!")
                            fOS.Close()
                            Exit Sub
                        Else
                            ' Dry formula identical to Button1_Click; a V of 0 would make C1
                            ' infinite.
                            Dim C1 = (2 * cohesion) / (RockGamma * Z) * (U / V)
                            Dim D1 = b * (Math.Tan(dAngleW))
                            Ac = C1 + D1
                            Ac = Math.Round(Ac, 2)
                        End If

                    ElseIf RadioButton7.Checked = True Then ' No tension crack
                        If TextBox11.Text = String.Empty Then
                            MsgBox("Height of Water in Discontinuity Not Specified")
                            fOS.Close()
                            Exit Sub
                        ElseIf Not (IsNumeric(TextBox14.Text)) Or Not (IsNumeric(TextBox12.Text)) Or Not (IsNumeric(TextBox1.Text)) Or Not _
                            (IsNumeric(TextBox2.Text)) Or Not (IsNumeric(TextBox5.Text)) Or Not (IsNumeric(TextBox6.Text)) Or Not (IsNumeric(TextBox7.Text)) Or Not _
                            (IsNumeric(TextBox8.Text)) Or Not (IsNumeric(TextBox15.Text)) Or Not _
                            (IsNumeric(TextBox11.Text)) Or Not (IsNumeric(TextBox23.Text)) Or Not _
                            (IsNumeric(TextBox16.Text)) Or Not (IsNumeric(TextBox17.Text)) Or Not (IsNumeric(TextBox18.Text)) Or Not _
                            (IsNumeric(TextBox3.Text)) Or Not (IsNumeric(TextBox22.Text)) Then
                            MsgBox("Non Numeric Value Entered")
                            fOS.Close()
                            Exit Sub
                        ElseIf TextBox15.Text > 360 Or TextBox15.Text < 0 Or TextBox2.Text < 0 Or TextBox2.Text > 90 Or TextBox6.Text < 0 Or TextBox6.Text > 90 Then
                            MsgBox("Invalid slope azimuth, slope angle, or friction angle!")
                            fOS.Close()
                            Exit Sub
                        Else
                            'RockGamma = z rock density
                            'dip = beta slope angle
                            'cohesion = cohesion between surfaces
                            'U = u factors
                            'V = v factor
                            'cracDept = ztc tension crack depth
                            'friction = phi angle between surfaces
                            W = TextBox11.Text 'height of ground water

                            ' Force form without a crack, as in Button1_Click.
                            Dim C1 = (cohesion * (Z * A))
                            Dim D1 = (0.5 * RockGamma * (Z ^ 2)) * (b - X) * (Math.Cos(dAngle)) * (Math.Tan(dAngleW))
                            Dim E1 = (0.5 * RockGamma * (Z ^ 2)) * (b - X) * (Math.Sin(dAngle))
                            Ac = (C1 + D1) / E1
                            Ac = Math.Round(Ac, 2)

                        End If


                    ElseIf RadioButton8.Checked = True Then ' No tension crack
                        If TextBox11.Text = String.Empty Then
                            MsgBox("Height of Water in Discontinuity Not Specified")
                            fOS.Close()
                            Exit Sub
                        ElseIf Not (IsNumeric(TextBox14.Text)) Or Not (IsNumeric(TextBox12.Text)) Or Not (IsNumeric(TextBox1.Text)) Or Not _
                            (IsNumeric(TextBox2.Text)) Or Not (IsNumeric(TextBox5.Text)) Or Not (IsNumeric(TextBox6.Text)) Or Not (IsNumeric(TextBox7.Text)) Or Not _
                            (IsNumeric(TextBox8.Text)) Or Not (IsNumeric(TextBox15.Text)) Or Not _
                            (IsNumeric(TextBox11.Text)) Or Not (IsNumeric(TextBox23.Text)) Or Not _
                            (IsNumeric(TextBox16.Text)) Or Not (IsNumeric(TextBox17.Text)) Or Not (IsNumeric(TextBox18.Text)) Or Not _
                            (IsNumeric(TextBox3.Text)) Or Not (IsNumeric(TextBox22.Text)) Then
                            MsgBox("Non Numeric Value Entered")
                            fOS.Close()
                            Exit Sub
                        ElseIf TextBox15.Text > 360 Or TextBox15.Text < 0 Or TextBox2.Text < 0 Or TextBox2.Text > 90 Or TextBox6.Text < 0 Or TextBox6.Text > 90 Then
                            MsgBox("Invalid slope azimuth, slope angle, or friction angle!")
                            fOS.Close()
                            Exit Sub
                        Else
                            'RockGamma = z rock density
                            'dip = beta slope angle
                            'cohesion = cohesion between surfaces
                            'U = u factors
                            'V = v factor
                            'cracDept = ztc tension crack depth
                            'friction = phi angle between surfaces
                            W = TextBox11.Text 'height of ground water
                            Dim C1 = (cohesion * (Z * A))
                            ' Water force along the plane from the height in TextBox11, subtracted
                            ' from the normal term before friction.
                            Dim CC = (0.25 * WaterGamma * (W ^ 2)) * A
                            Dim D1 = ((0.5 * RockGamma * (Z ^ 2)) * (b - X) * (Math.Cos(dAngle)) - (CC)) * (Math.Tan(dAngleW))
                            Dim E1 = (0.5 * RockGamma * (Z ^ 2)) * (b - X) * (Math.Sin(dAngle))
                            Ac = (C1 + D1) / E1
                            Ac = Math.Round(Ac, 2)
                        End If
                    End If
                    ' One line per passing row, formatted with the current culture; the reader
                    ' below parses it back with the same culture.
                    fOS.WriteLine(Ac)
                End If
            Next
            ' A counter of 0 means no row passed: fs.txt is left empty and the chart stays blank.
            If counter = 0 Then
                MsgBox("No Discontinuity Can Cause Plane failure")
                fOS.Close()
                Exit Sub
            End If

            ' Closing flushes every buffered line before the file is reopened for reading; reading
            ' while the writer still buffers could see a partial file.
            fOS.Close()

            Dim counter1, counter2, cgood As Double
            ' Integer assignment rounds the range limits to whole numbers, for example 2.5 to 2
            ' under round-half-to-even, so every bin is exactly one unit wide.
            Dim maxfs, minfs, fsvalue, countergood As Integer

            counter2 = 0
            counter1 = 0
            ' The range boxes are checked only after fs.txt is complete, so a bad range still
            ' leaves the values saved and viewable through Button9_Click_1.
            If IsNumeric(TextBox24.Text) = False Or IsNumeric(TextBox25.Text) = False Then
                MsgBox("Minimum and Maximum FS Values Should be Numeric!")
            Else


                If TextBox24.Text = String.Empty Or TextBox25.Text = String.Empty Then
                    MsgBox("Provide Minimum and Maximum FS to be Plotted!")
                ElseIf CDbl(TextBox24.Text) < CDbl(TextBox25.Text) Then
                    ' TextBox24 must be at least TextBox25. The loop below therefore runs upward
                    ' from TextBox25's value to TextBox24's, whatever the names maxfs and minfs
                    ' suggest.
                    MsgBox("Invalid FS Range!")
                Else
                    maxfs = TextBox25.Text
                    minfs = TextBox24.Text

                    ' One bin per integer fsvalue, covering fsvalue up to fsvalue + 1. With limits
                    ' 0 and 3 there are four bins: 0-1, 1-2, 2-3 and 3-4.
                    For fsvalue = maxfs To minfs

                        countergood = 0
                        ' Reopened for every bin, so each pass rescans all values from the start
                        ' of the file.
                        Dim readfos As New IO.StreamReader("c:\dipanalystdat\fs.txt")
                        While readfos.Peek <> -1
                            Fs = readfos.ReadLine
                            ' Lower bound inclusive, upper exclusive, so 2.00 falls in the bin
                            ' starting at 2. Values outside the whole range are never counted, so
                            ' the bars need not add up to 100.
                            If Fs < (fsvalue + 1) And Fs >= fsvalue Then
                                countergood += 1

                            End If
                        End While
                        ' A percentage of all passing rows, not just those inside the plotted
                        ' range: 3 of 8 gives 37.5.
                        cgood = Math.Round((countergood / counter) * 100, 2)

                        ' x is the bin centre, for example 1.5 for the 1-2 bin.
                        Chart1.Series("Factor of Safety Distribution").Points.AddXY(fsvalue + 0.5, cgood)
                        readfos.Close()
                        fOS.Close()

                    Next
                End If
            End If
        End If
        End Using


    End Sub

    ''' <summary>
    ''' Decrements the slope dip (TextBox2) by the step in TextBox3 using string -=, which converts
    ''' both to Double.
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        If TextBox2.Text = String.Empty Or TextBox3.Text = String.Empty Then
            MsgBox("Missing Data")
            Exit Sub
        Else
            TextBox2.Text -= TextBox3.Text
        End If
    End Sub

    ''' <summary>
    ''' Increments the slope dip with CDbl so the two texts add rather than concatenate.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        If TextBox2.Text = String.Empty Or TextBox3.Text = String.Empty Then
            MsgBox("Missing Data")
            Exit Sub
        Else
            TextBox2.Text = CDbl(TextBox2.Text) + CDbl(TextBox3.Text)
        End If
    End Sub

    ''' <summary>
    ''' Saves the chart as it currently stands as a BMP; cancelling the dialog writes nothing.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        SaveFileDialog1.Filter = "bitmap file(*.bmp)|*.bmp"
        Dim dlgRes As DialogResult
        dlgRes = SaveFileDialog1.ShowDialog()
        If dlgRes = DialogResult.OK Then
            SaveFileDialog1.Filter = "bitmap file(*.bmp)|*.bmp"
            Chart1.SaveImage(SaveFileDialog1.FileName, System.Drawing.Imaging.ImageFormat.Bmp)
        End If
    End Sub

    ''' <summary>
    ''' Changes only the unit captions; no box values are converted. The formulas combine inputs in
    ''' dimensionless ratios such as cohesion / (RockGamma * Z), so a result depends only on every
    ''' input using the same system.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Label15.Text = "m"
        Label27.Text = "kN/sq.m"
        Label28.Text = "kN/cu.m"
        Label29.Text = "kN/cu.m"
        Label22.Text = "m"
        Label24.Text = "m"
    End Sub

    ''' <summary>
    ''' Imperial captions; as with the metric button, values stay as typed.
    ''' </summary>
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        Label15.Text = "ft"
        Label27.Text = "lbs/sq.ft"
        Label28.Text = "lbs/cu.ft"
        Label29.Text = "lbs/cu.ft"
        Label22.Text = "ft"
        Label24.Text = "ft"
    End Sub

    Private Sub Plane_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Tru As Boolean = True
        ' With CheckBox1 ticked at load, CheckBox2 is disabled; with only CheckBox2 ticked,
        ' CheckBox2 itself is disabled.
        If CheckBox1.Checked = True Then
            CheckBox2.Enabled = False
        ElseIf CheckBox2.Checked = True Then
            CheckBox2.Enabled = False
        ElseIf CheckBox1.Checked = False And CheckBox2.Checked = False Then
            ' In this branch CheckBox2 is unchecked, so Tru And CheckBox2.Checked is False and
            ' CheckBox1 stays unchecked.
            CheckBox1.Checked = Tru And CheckBox2.Checked
        End If
    End Sub

    ''' <summary>
    ''' Decrements the slope face azimuth (TextBox15) by the step in TextBox18; the value is not
    ''' wrapped into 0..360.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If TextBox15.Text = String.Empty Or TextBox18.Text = String.Empty Then
            MsgBox("Missing Data")
            Exit Sub
        Else
            TextBox15.Text -= TextBox18.Text
        End If
    End Sub

    ''' <summary>
    ''' Increments the slope face azimuth with CDbl; passing 360 is caught only by the calculation's
    ''' range checks.
    ''' </summary>
    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        If TextBox15.Text = String.Empty Or TextBox18.Text = String.Empty Then
            MsgBox("Missing Data")
            Exit Sub
        Else
            TextBox15.Text = CDbl(TextBox15.Text) + CDbl(TextBox18.Text)
        End If
    End Sub

    ''' <summary>
    ''' Decrements the discontinuity dip direction (TextBox21) by the step in TextBox22, without
    ''' wrapping.
    ''' </summary>
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        If TextBox21.Text = String.Empty Or TextBox22.Text = String.Empty Then
            MsgBox("Missing Data")
            Exit Sub
        Else
            TextBox21.Text -= TextBox22.Text
        End If
    End Sub

    ''' <summary>
    ''' Increments the discontinuity dip direction with CDbl so the texts add rather than
    ''' concatenate.
    ''' </summary>
    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        If TextBox21.Text = String.Empty Or TextBox22.Text = String.Empty Then
            MsgBox("Missing Data")
            Exit Sub
        Else
            TextBox21.Text = CDbl(TextBox21.Text) + CDbl(TextBox22.Text)
        End If
    End Sub

    ''' <summary>
    ''' Decrements the joint dip (TextBox4) by the step in TextBox23.
    ''' </summary>
    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        If TextBox4.Text = String.Empty Or TextBox23.Text = String.Empty Then
            MsgBox("Missing Data")
            Exit Sub
        Else
            TextBox4.Text -= TextBox23.Text
        End If
    End Sub

    ''' <summary>
    ''' Increments the joint dip with CDbl; values above 90 are rejected only when calculating.
    ''' </summary>
    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        If TextBox4.Text = String.Empty Or TextBox23.Text = String.Empty Then
            MsgBox("Missing Data")
            Exit Sub
        Else
            TextBox4.Text = CDbl(TextBox4.Text) + CDbl(TextBox23.Text)
        End If
    End Sub

    Private Sub TextBox8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox8.TextChanged

    End Sub

    ''' <summary>
    ''' Shows the values from the latest Button2_Click run in TextBox9, then optionally saves them.
    ''' The text box is filled even if the dialog is cancelled. If fs.txt or its folder does not
    ''' exist yet, the StreamReader constructor throws an IO exception.
    ''' </summary>
    Private Sub Button9_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim readfos As New IO.StreamReader("c:\dipanalystdat\fs.txt")
        TextBox9.Text = readfos.ReadToEnd()
        readfos.Close()

        SaveFileDialog1.Filter = "text file(*.txt)|*.txt"
        SaveFileDialog1.OverwritePrompt = True
        Dim dlgRes As DialogResult
        dlgRes = SaveFileDialog1.ShowDialog()
        If dlgRes = DialogResult.OK Then
            ' False means an existing file is overwritten rather than appended to, after the
            ' dialog's OverwritePrompt has asked the user to confirm.
            Dim writen As New IO.StreamWriter(SaveFileDialog1.FileName, False)
            writen.Write(TextBox9.Text)
            writen.Close()
        End If


    End Sub
End Class
