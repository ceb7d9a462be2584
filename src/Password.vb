''' <summary>
''' Checks the typed password against the stored one through PasswordMatches and reports the result
''' in the language chosen on Select_language; on success it saves the remember-password choice and
''' shows Form1.
''' </summary>
Public Class Password

    Private ReadOnly Property SelectedLanguage As String
        Get
            ' Read on each access, so messages follow whatever is currently selected; any item
            ' other than English or Italiano shows no message.
            Return Select_language.ComboBox1.SelectedItem
        End Get
    End Property

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If PasswordMatches(TextBox1.Text, My.Settings.Password) Then
            If SelectedLanguage = "English" Then
                MsgBox("The password is correct.", vbInformation)
            ElseIf SelectedLanguage = "Italiano" Then
                MsgBox("La password è corretta.", vbInformation)
            End If
            ' The choice is saved only after a correct password.
            If CheckBox1.Checked = True Then
                My.Settings.RememberPassword = True
                My.Settings.Save()
            Else
                My.Settings.RememberPassword = False
                My.Settings.Save()
            End If
            Form1.Show()
        Else
            If SelectedLanguage = "English" Then
                MsgBox("The password is wrong.", vbCritical)
            ElseIf SelectedLanguage = "Italiano" Then
                MsgBox("La password è sbagliata.", vbCritical)
            End If
            ' A wrong entry is cleared for retyping, and settings stay unchanged.
            TextBox1.Clear()
        End If
    End Sub
End Class
