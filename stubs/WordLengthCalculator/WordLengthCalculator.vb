' Stand-in for WordLengthCalculator, a separate program that ProcessEnder opens from Subprograms >
' WordLengthCalculator and that is not in this repository: the user types a word and sees how many
' letters it has, the number that ProcessEnder's End dialog asks for.
Public Class WordLengthCalculator
    Inherits Form
    Private WithEvents Word As New TextBox With {.Dock = DockStyle.Top}
    Private ReadOnly Letters As New Label With {.Dock = DockStyle.Fill}

    Public Sub New()
        Text = "WordLengthCalculator"
        ClientSize = New Size(300, 45)
        Controls.Add(Letters)
        Controls.Add(Word)
    End Sub

    Private Sub Word_TextChanged(sender As Object, e As EventArgs) Handles Word.TextChanged
        Letters.Text = "Letters: " & Word.TextLength
    End Sub

    Public Shared Sub Main()
        Application.Run(New WordLengthCalculator())
    End Sub
End Class
