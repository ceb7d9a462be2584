''' <summary>
''' Sets a new password from two matching entries and saves the HashPassword result in settings. It
''' then enables or disables Form1's MenuItem23 depending on whether a password is stored, and sets
''' its check from RememberPassword.
''' </summary>
Public Class Protect

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The empty checks come before the match test, because two empty fields would otherwise
        ' match and set a blank password.
        If TextBox1.Text = "" And TextBox2.Text = "" Then
            MsgBox("Please enter the password and the confirm password.", vbCritical)
        ElseIf TextBox2.Text = "" Then
            MsgBox("Please enter the confirm password.", vbCritical)
        ElseIf TextBox1.Text = "" Then
            MsgBox("Please enter the password.", vbCritical)
        ElseIf TextBox2.Text = TextBox1.Text Then
            My.Settings.Password = HashPassword(TextBox1.Text)
            My.Settings.Save()
            ' Tests the stored hash, not the typed text; an empty value unchecks and disables the
            ' menu item.
            If My.Settings.Password <> "" Then
                Form1.MenuItem23.Enabled = True
                If My.Settings.RememberPassword = True Then
                    Form1.MenuItem23.Checked = True
                Else
                    Form1.MenuItem23.Checked = False
                End If
            Else
                Form1.MenuItem23.Checked = False
                Form1.MenuItem23.Enabled = False
            End If
            MsgBox("The processes are now protected.", vbInformation)
            ' The form closes only on success; a mismatch leaves it open with both fields cleared.
            Me.Close()
        ElseIf TextBox2.Text <> TextBox1.Text Then
            MsgBox("The passwords does not match.", vbCritical)
            TextBox1.Clear()
            TextBox2.Clear()
        End If
    End Sub
End Class
