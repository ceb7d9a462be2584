Imports ProcessEnder

''' <summary>
''' Tests of the program's start and of Form1's general commands. They cover the language chosen at
''' the start, the Form2 start dialog, refreshing the lists, changing the language and opening
''' WordLengthCalculator. Processes the tests start outside StartThrowaway are killed by the tests
''' themselves, since Dispose ends only the throwaway ones.
''' </summary>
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
                       ' The entry's word for "Responds" follows the chosen language.
                       Assert.Contains(NameEntry(p, responds), main.ListBox1.Items.Cast(Of String)())
                       Assert.Equal(processMenu, main.MenuItem1.Text)
                   End Sub)
    End Sub

    ''' <summary>An empty field gets a message; a program typed with its arguments starts.</summary>
    <Fact>
    Sub StartRunsTheTypedProgram()
        ' Only the copy's file name is kept, because that is the process name the later search
        ' uses.
        Dim program As String = IO.Path.GetFileName(NewProgram())
        OnUiThread(Sub(forms)
                       ' Queued before Button2 opens Form2, so the timer answers the Form2 dialog
                       ' as soon as it shows.
                       Fill(Sub(dialog)
                                Dim start As Form2 = dialog
                                ' The first click, with the field still empty, shows the message
                                ' box this Reply answers.
                                Reply(DialogResult.OK)
                                start.Button1.PerformClick()
                                ' Shell takes the whole command line, so sleep gets 600 as its
                                ' argument and keeps running.
                                start.TextBox1.Text = IO.Path.Combine(Folder, program) & " 600"
                                start.Button1.PerformClick()
                            End Sub)
                       Start(forms, "English").Button2.PerformClick()
                   End Sub)
        WaitFor(Function() Process.GetProcessesByName(program).Length = 1)
        ' Started through Form2 and not by StartThrowaway, so Dispose would not end it.
        Process.GetProcessesByName(program).Single().Kill()
        Assert.Equal({"Please enter the program to start."}, Messages)
    End Sub

    ''' <summary>Meanwhile short processes start and end, some of them while the list is read.</summary>
    <Fact>
    Sub RefreshListsTheProcessesAgain()
        Dim ended As Process = StartThrowaway()
        OnUiThread(Sub(forms)
                       Dim main As Form1 = Start(forms, "English")
                       Dim started As Process = StartThrowaway()
                       ended.Kill()
                       ended.WaitForExit()
                       ' Runs 2000 short processes, so the refreshes below repeatedly read the
                       ' process table while processes exit.
                       Dim churn As Process = Process.Start("/bin/sh", "-c ""for i in $(seq 2000); do /bin/true; done""")
                       Do
                           main.MenuItem5.PerformClick()
                       Loop Until churn.HasExited
                       Assert.Contains(NameEntry(started), main.ListBox1.Items.Cast(Of String)())
                       Assert.Contains(PidEntry(started), main.ListBox2.Items.Cast(Of String)())
                       ' The killed process must be gone from both lists after the refresh.
                       Assert.DoesNotContain(NameEntry(ended), main.ListBox1.Items.Cast(Of String)())
                       Assert.DoesNotContain(PidEntry(ended), main.ListBox2.Items.Cast(Of String)())
                   End Sub)
    End Sub

    <Fact>
    Sub SelectAnotherLanguageReopensForm1InTheNewOne()
        OnUiThread(Sub(forms)
                       ' MenuItem8 hides Form1 and shows Select_language again.
                       Start(forms, "English").MenuItem8.PerformClick()
                       Assert.True(forms.Select_language.Visible)
                       Dim main As Form1 = Start(forms, "Italiano")
                       Assert.True(main.Visible)
                       Assert.Equal("Lingua", main.MenuItem7.Text)
                       ' Entries listed after the change use the Italian word.
                       Assert.Contains(": Risponde: No, PID: ", main.ListBox1.Items(0))
                   End Sub)
    End Sub

    ''' <summary>MenuItem10 is enabled only where Subprograms\WordLengthCalculator is, and starts it.</summary>
    <Fact>
    Sub WordLengthCalculatorOpensFromItsFolder()
        ' Mono names a program that Shell starts by path after mono-sgen, so its command line tells.
        Dim running As Func(Of IEnumerable(Of Integer)) = Function() Process.GetProcesses().Select(Function(p) p.Id).Where(Function(id) IO.File.Exists("/proc/" & id & "/cmdline") AndAlso IO.File.ReadAllText("/proc/" & id & "/cmdline").Contains("WordLengthCalculator.exe")).ToList()
        ' Taken beforehand, so that only a process this test starts is counted and killed.
        Dim before As IEnumerable(Of Integer) = running()
        ' The test's base folder holds Subprograms\WordLengthCalculator, so MenuItem10 is enabled
        ' there.
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        OnUiThread(Sub(forms)
                       Dim main As Form1 = Start(forms, "English")
                       Assert.True(main.MenuItem10.Enabled)
                       main.MenuItem10.PerformClick()
                   End Sub)
        WaitFor(Function() running().Except(before).Any())
        Process.GetProcessById(running().Except(before).Single()).Kill()
        ' Folder is the test's own empty folder, so a fresh start there must disable MenuItem10;
        ' Dispose restores the folder.
        Environment.CurrentDirectory = Folder
        OnUiThread(Sub(forms) Assert.False(Start(forms, "English").MenuItem10.Enabled))
    End Sub
End Class
