''' <summary>
''' Start dialog. The typed text, a program on PATH or a path with its arguments, is run with
''' Shell, as Form1 runs its commands.
''' </summary>
Public Class Form2

    Private ReadOnly Property SelectedLanguage As String
        Get
            Return Select_language.ComboBox1.SelectedItem
        End Get
    End Property

    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If SelectedLanguage = "Italiano" Then
            Me.Text = "Avvia"
            Label1.Text = "Programma:"
            Button1.Text = "Avvia"
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If TextBox1.Text = "" Then
            If SelectedLanguage = "English" Then
                MsgBox("Please enter the program to start.", vbCritical)
            ElseIf SelectedLanguage = "Italiano" Then
                MsgBox("Scrivere il programma da avviare.", vbCritical)
            End If
        Else
            Shell(TextBox1.Text, AppWinStyle.NormalFocus)
            Me.Close()
        End If
    End Sub
End Class
