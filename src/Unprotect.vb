''' <summary>
''' Clears the protection once the typed text passes PasswordMatches against My.Settings.Password,
''' saving the empty setting; a wrong entry only empties the field, and an empty one gets a message.
''' </summary>
Public Class Unprotect

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If TextBox1.Text = "" Then
            MsgBox("Please enter the password.", vbCritical)
        ElseIf PasswordMatches(TextBox1.Text, My.Settings.Password) Then
            My.Settings.Password = ""
            My.Settings.Save()
            ' With no password left there is nothing to remember, so MenuItem23 is unchecked and
            ' disabled.
            Form1.MenuItem23.Checked = False
            Form1.MenuItem23.Enabled = False
            MsgBox("The processes are now unprotected.", vbInformation)
            Me.Close()
        Else
            MsgBox("The password is wrong.", vbCritical)
            TextBox1.Clear()
        End If
    End Sub
End Class
