<Assembly: Apartment(System.Threading.ApartmentState.STA)>

''' <summary>
''' The program's default form instances, a way to fill Form1's grid, and a way to run a click
''' that shows message boxes: each box is read and closed while the click waits on it.
''' </summary>
Friend Module Ui

    Friend ReadOnly Property Forms As DipAnalyst.My.MyProject.MyForms
        Get
            Return DipAnalyst.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>
    ''' Runs the action and returns the text of every message box it showed. A file dialog that
    ''' it opens gets saveAs typed into its file name box and its Save button clicked.
    ''' </summary>
    Friend Function Messages(ByVal action As Action, Optional ByVal saveAs As String = Nothing) As List(Of String)
        Const Hidden = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim seen As New List(Of String)
        Dim timer As New Timer With {.Interval = 20}
        AddHandler timer.Tick, Sub()
                                   For Each open In Application.OpenForms.Cast(Of Form)().ToList()
                                       If open.GetType().DeclaringType Is GetType(MessageBox) Then
                                           seen.Add(CStr(open.GetType().GetField("msgbox_text", Hidden).GetValue(open)))
                                           open.Close()
                                       ElseIf open.GetType().DeclaringType Is GetType(CommonDialog) Then
                                           Dim dialog = open.GetType().GetField("owner", Hidden).GetValue(open)
                                           CType(GetType(FileDialog).GetField("fileNameComboBox", Hidden).GetValue(dialog), ComboBox).Text = saveAs
                                           CType(GetType(FileDialog).GetField("openSaveButton", Hidden).GetValue(dialog), Button).PerformClick()
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
        Return seen
    End Function

    ''' <summary>Raises a mouse event (MouseDown, MouseMove, MouseClick, ...) on a control at x, y, as the pointer would.</summary>
    Friend Sub Mouse(ByVal control As Control, ByVal kind As String, ByVal x As Integer, ByVal y As Integer)
        GetType(Control).GetMethod("On" & kind, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
            .Invoke(control, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
    End Sub

    ''' <summary>The points of an image drawn in this colour.</summary>
    Friend Function Pixels(ByVal image As Image, ByVal colour As Color) As List(Of Point)
        Dim found As New List(Of Point)
        Dim bitmap = CType(image, Bitmap)
        For x = 0 To bitmap.Width - 1
            For y = 0 To bitmap.Height - 1
                If bitmap.GetPixel(x, y).ToArgb() = colour.ToArgb() Then found.Add(New Point(x, y))
            Next
        Next
        Return found
    End Function

    ''' <summary>Shows the Data Entry Page with these rows (dip direction, dip, symbol code) and slope values.</summary>
    Friend Function DataEntry(ByVal rows As Double(,), Optional ByVal azimuth As String = "180", Optional ByVal angle As String = "60", Optional ByVal friction As String = "30") As DipAnalyst.Form1
        Dim page = Forms.Form1
        page.Show()
        page.CheckBox1.Checked = False
        page.DataGridView1.Rows.Clear()
        For r = 0 To rows.GetUpperBound(0)
            page.DataGridView1.Rows.Add(rows(r, 0).ToString(), rows(r, 1).ToString(), rows(r, 2).ToString())
        Next
        page.TextBox1.Text = azimuth
        page.TextBox2.Text = angle
        page.TextBox3.Text = friction
        Return page
    End Function
End Module

''' <summary>Closes every window a test left open, so that each test starts on fresh default instances.</summary>
Public MustInherit Class UiTest

    <TearDown> Public Sub CloseWindows()
        For Each open In Application.OpenForms.Cast(Of Form)().ToList()
            open.Close()
        Next
    End Sub
End Class
