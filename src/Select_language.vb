''' <summary>
''' First window. Form1, Form2 and Password read the chosen language from ComboBox1. It is only
''' hidden, so that choice stays readable, and Form1's "Select another language" shows it again.
''' </summary>
Public Class Select_language

    Private Sub Select_language_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The password is asked first when one is stored and the user did not ask to remember it.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Hide()
        If My.Settings.Password <> "" And My.Settings.RememberPassword = False Then
            Password.Show()
        Else
            Form1.Show()
        End If
    End Sub
End Class
