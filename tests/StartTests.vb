Imports ProcessEnder

Public Class StartTests
    Inherits ProgramTest

    <Theory>
    <InlineData("English", "Responds", "Process")>
    <InlineData("Italiano", "Risponde", "Processo")>
    Sub ChosenLanguageOpensForm1ListingTheProcesses(language As String, responds As String, processMenu As String)
        Dim p As Process = StartThrowaway()
        OnUiThread(Sub(forms)
                       Dim main As Form1 = Start(forms, language)
                       Assert.True(main.Visible)
                       Assert.False(forms.Select_language.Visible)
                       Assert.Contains(PidEntry(p), main.ListBox2.Items.Cast(Of String)())
                       Assert.Contains(NameEntry(p, responds), main.ListBox1.Items.Cast(Of String)())
                       Assert.Equal(processMenu, main.MenuItem1.Text)
                   End Sub)
    End Sub
End Class
