''' <summary>
''' Checks two start-up windows built as fresh instances rather than the default ones: the Data
''' Entry Page opens with empty counts and an empty grid, and a wrong registration code shows one
''' message, opens no Form1 and leaves the registration window visible.
''' </summary>
Public Class StartTests
    Inherits UiTest

    <Test> Public Sub DataEntryPageOpensWithNoIntersectionsCounted()
        ' Using disposes this separate instance at the end, so the Forms.Form1 default that the
        ' other tests fill is never touched.
        Using page As New DipAnalyst.Form1()
            page.Show()
            Assert.AreEqual("Data Entry Page", page.Text)
            Assert.AreEqual("0", page.TextBox7.Text)
            Assert.AreEqual("0", page.TextBox8.Text)
            Assert.AreEqual(1, page.DataGridView1.RowCount, "only the grid's new-row line")
        End Using
    End Sub

    <Test> Public Sub RegistrationRefusesAWrongCodeAndKeepsTheDataEntryPageClosed()
        Using registration As New DipAnalyst.Form10()
            registration.Show()
            registration.TextBox1.Text = "not-a-code"
            registration.CheckBox1.Checked = True
            Dim shown = Messages(Sub() registration.Button1.PerformClick())
            CollectionAssert.AreEqual({"The registration code is invalid!!"}, shown)
            Assert.IsFalse(Application.OpenForms.OfType(Of DipAnalyst.Form1)().Any())
            Assert.IsTrue(registration.Visible)
        End Using
    End Sub
End Class
