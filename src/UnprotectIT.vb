''' <summary>
''' Clears the protection once the typed text passes PasswordMatches against My.Settings.Password,
''' saving the empty setting, with Italian messages; a wrong entry only empties the field.
''' </summary>
Public Class UnprotectIT

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If TextBox1.Text = "" Then
            MsgBox("Scrivere la password.", vbCritical)
        ElseIf PasswordMatches(TextBox1.Text, My.Settings.Password) Then
            My.Settings.Password = ""
            My.Settings.Save()
            ' With no password left there is nothing to remember, so MenuItem23 is unchecked and
            ' disabled.
            Form1.MenuItem23.Checked = False
            Form1.MenuItem23.Enabled = False
            MsgBox("I processi sono ora sprotetti.", vbInformation)
            Me.Close()
        Else
            MsgBox("La password è sbagliata.", vbCritical)
            TextBox1.Clear()
        End If
    End Sub
End Class
