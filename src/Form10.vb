''' <summary>
''' Gates entry to Form1 behind a registration code that depends on the calendar quarter and the
''' current year. Each quarter has its own expected code: a stored setting value divided by the
''' current year, with the quotient held as text. Each quarter also has its own setting that records
''' an accepted code. On load, a recorded code that matches the current quarter's expected code
''' opens Form1 at once. Otherwise the user types a code and ticks the terms box, and a matching
''' code is saved before Form1 opens modally. Because the year is the divisor, a recorded code stops
''' matching once the year changes.
''' </summary>
Public Class Form10

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim correct_code1, correct_code2, correct_code3, correct_code4 As String
        ' The division yields a Double that is then turned into text, so TextBox1 must hold
        ' exactly that text. For example, a stored value equal to twice the year gives "2".
        correct_code1 = My.Settings.Setting / Date.Now.Year
        correct_code2 = My.Settings.Setting3 / Date.Now.Year
        correct_code3 = My.Settings.Setting5 / Date.Now.Year
        correct_code4 = My.Settings.Setting7 / Date.Now.Year

        ' Months 1 to 3 form the first quarter, and the later blocks cover 4 to 6, 7 to 9 and 10
        ' to 12. Their ranges do not overlap, so at most one block acts per click.
        If Date.Now.Month <= 3 Then
            If TextBox1.Text = correct_code1 And CheckBox1.Checked = True Then
                ' Recording the code lets Form10_Load skip this screen on later starts in the same
                ' quarter and year.
                My.Settings.Setting1 = correct_code1
                My.Settings.Save()
                ' ShowDialog blocks until Form1 is closed, and only then does this form close.
                Form1.ShowDialog()
                Me.Close()
            ElseIf TextBox1.Text <> correct_code1 Then
                MsgBox("The registration code is invalid!!")
            ElseIf CheckBox1.Checked = False Then
                MsgBox("You have not agreed to the terms of use!!")
            End If
        End If
        If Date.Now.Month > 3 And Date.Now.Month <= 6 Then
            If TextBox1.Text = correct_code2 And CheckBox1.Checked = True Then
                My.Settings.Setting4 = correct_code2
                My.Settings.Save()
                Form1.ShowDialog()
                Me.Close()
            ElseIf TextBox1.Text <> correct_code2 Then
                MsgBox("The registration code is invalid!!")
            ElseIf CheckBox1.Checked = False Then
                MsgBox("You have not agreed to the terms of use!!")
            End If
        End If
        If Date.Now.Month > 6 And Date.Now.Month <= 9 Then
            If TextBox1.Text = correct_code3 And CheckBox1.Checked = True Then
                My.Settings.Setting6 = correct_code3
                My.Settings.Save()
                Form1.ShowDialog()
                Me.Close()
            ElseIf TextBox1.Text <> correct_code3 Then
                MsgBox("The registration code is invalid!!")
            ElseIf CheckBox1.Checked = False Then
                MsgBox("You have not agreed to the terms of use!!")
            End If
        End If
        If Date.Now.Month > 9 And Date.Now.Month <= 12 Then
            If TextBox1.Text = correct_code4 And CheckBox1.Checked = True Then
                My.Settings.Setting8 = correct_code4
                My.Settings.Save()
                Form1.ShowDialog()
                Me.Close()
            ElseIf TextBox1.Text <> correct_code4 Then
                MsgBox("The registration code is invalid!!")
            ElseIf CheckBox1.Checked = False Then
                MsgBox("You have not agreed to the terms of use!!")
            End If
        End If

    End Sub

    Private Sub Form10_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim correct_code1, correct_code2, correct_code3, correct_code4 As String
        correct_code1 = My.Settings.Setting / Date.Now.Year
        correct_code2 = My.Settings.Setting3 / Date.Now.Year
        correct_code3 = My.Settings.Setting5 / Date.Now.Year
        correct_code4 = My.Settings.Setting7 / Date.Now.Year

        ' Each quarter is checked against its own recorded setting, so a code accepted in one
        ' quarter does not unlock another.
        If Date.Now.Month <= 3 And My.Settings.Setting1 = correct_code1 Then
            Form1.ShowDialog()
            Me.Dispose()
        ElseIf Date.Now.Month > 3 And Date.Now.Month <= 6 And My.Settings.Setting4 = correct_code2 Then
            Form1.ShowDialog()
            Me.Dispose()
        ElseIf Date.Now.Month > 6 And Date.Now.Month <= 9 And My.Settings.Setting6 = correct_code3 Then
            Form1.ShowDialog()
            Me.Dispose()
        ElseIf Date.Now.Month > 9 And Date.Now.Month <= 12 And My.Settings.Setting8 = correct_code4 Then
            Form1.ShowDialog()
            Me.Dispose()
        End If
    End Sub
End Class
