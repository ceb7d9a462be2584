''' <summary>
''' Runs the same password-setting flow as Protect, with Italian messages. The hashed password is
''' saved, and Form1's MenuItem23 is then enabled and checked according to the stored password and
''' RememberPassword.
''' </summary>
Public Class ProtectIT

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Blank fields are rejected before comparing, so two empty entries are never accepted as a
        ' match.
        If TextBox1.Text = "" And TextBox2.Text = "" Then
            MsgBox("Scrivere la password e la conferma password.", vbCritical)
        ElseIf TextBox2.Text = "" Then
            MsgBox("Scrivere la conferma password.", vbCritical)
        ElseIf TextBox1.Text = "" Then
            MsgBox("Scrivere la password.", vbCritical)
        ElseIf TextBox2.Text = TextBox1.Text Then
            My.Settings.Password = HashPassword(TextBox1.Text)
            My.Settings.Save()
            ' If the saved hash is empty, the menu item is unchecked and disabled instead.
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
            MsgBox("I processi sono ora protetti.", vbInformation)
            ' Closing happens only after a successful save.
            Me.Close()
        ElseIf TextBox2.Text <> TextBox1.Text Then
            MsgBox("Le password non corrispondono.", vbCritical)
            TextBox1.Clear()
            TextBox2.Clear()
        End If
    End Sub
End Class
