''' <summary>
''' Number dialog of the End commands. The caller sets Label1, shows it with ShowDialog and then
''' reads OK and digits. Button1 closes it with DialogResult OK; any other close leaves OK False.
''' </summary>
Public Class Form3
    Private Sub Form3_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' The same instance is shown again and again, and Mono keeps the last DialogResult.
        If Visible Then DialogResult = DialogResult.None
    End Sub
    Public ReadOnly Property OK As Boolean
        Get
            Return DialogResult = DialogResult.OK
        End Get
    End Property
    Public ReadOnly Property digits As Integer
        Get
            Return NumericUpDown1.Value
        End Get
    End Property
End Class
