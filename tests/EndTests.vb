Imports ProcessEnder

''' <summary>
''' Tests that end processes from Form1's lists by name and by PID, on throwaway copies of sleep.
''' Each test queues its dialog answers before the click that opens the dialogs. The answers are
''' taken in the order the dialogs appear: Form3's number first, then the confirmation message box.
''' The tests then check which processes exited, what the lists still hold and which messages were
''' shown.
''' </summary>
Public Class EndTests
    Inherits ProgramTest

    <Fact>
    Sub EndByNameEndsTheSelectedProcessAndRemovesItsEntry()
        Dim p As Process = StartThrowaway()
        OnUiThread(Sub(forms)
                       Dim main As Form1 = Start(forms, "English")
                       main.ListBox1.SelectedItem = NameEntry(p)
                       ' The number asked for is the length of the program name, 12 for a default
                       ' throwaway, so 12 is given here.
                       GiveNumber(ProgramName(p).Length)
                       Reply(DialogResult.Yes)
                       main.Button1.PerformClick()
                       ' WaitForExit returns False if the process still runs after ten seconds, so
                       ' a process that is never ended fails here rather than hanging.
                       Assert.True(p.WaitForExit(10000))
                       ' The ended process's entry must also leave ListBox1.
                       Assert.DoesNotContain(NameEntry(p), main.ListBox1.Items.Cast(Of String)())
                   End Sub)
        ' Messages is filled on the UI thread and checked only after OnUiThread returns; exactly
        ' this one confirmation may have appeared.
        Assert.Equal({"Are you sure to end this process? If you end a system process, your computer will crash."}, Messages)
    End Sub

    ''' <summary>
    ''' Of three processes in a row the first and the third are selected: both end and leave the list,
    ''' the one between and every other entry stay. The number given fits the first entry at most: the
    ''' third name is longer, and by PID the number is one more than the first PID's digit count.
    ''' </summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Sub ForceEndOfTwoSelectedEndsExactlyThose(byPid As Boolean)
        ' StartThrowaway(15) gives c a 15-character name ("pe" and 13 hex digits), longer than the
        ' 12 of a and b.
        Dim a As Process = StartThrowaway(), b As Process = StartThrowaway(), c As Process = StartThrowaway(15)
        OnUiThread(Sub(forms)
                       Dim main As Form1 = Start(forms, "English")
                       Dim list As ListBox = If(byPid, main.ListBox2, main.ListBox1)
                       Dim entry As Func(Of Process, String) = If(byPid, AddressOf PidEntry, Function(p) NameEntry(p))
                       ' Taken before the selection, from the list as it is, so that everything
                       ' except a and c must still be listed afterwards, b included.
                       Dim others As List(Of String) = list.Items.Cast(Of String)().Except({entry(a), entry(c)}).ToList()
                       list.SelectedItem = entry(a)
                       ' The second assignment adds c to the selection instead of replacing a, as
                       ' the later checks on both processes require.
                       list.SelectedItem = entry(c)
                       ' By PID, a PID of 4321 has 4 digits, so 5 is given; by name, 12 is given.
                       GiveNumber(If(byPid, a.Id.ToString().Length + 1, ProgramName(a).Length))
                       Reply(DialogResult.Yes)
                       ' MenuItem20 force-ends by PID, MenuItem18 by name.
                       If byPid Then main.MenuItem20.PerformClick() Else main.MenuItem18.PerformClick()
                       Assert.True(a.WaitForExit(10000))
                       Assert.True(c.WaitForExit(10000))
                       Assert.Equal(others, list.Items.Cast(Of String)())
                   End Sub)
        ' b sat between a and c in the list but was not selected, so it must still run.
        Assert.False(b.HasExited)
        ' Single also proves that only one message box appeared for both processes.
        Assert.Contains("force end", Messages.Single())
        Assert.Contains("these processes", Messages.Single())
    End Sub

    ''' <summary>No to the confirmation, or Form3 closed without confirming, ends nothing.</summary>
    <Fact>
    Sub NothingEndsWithoutBothConfirmations()
        Dim p As Process = StartThrowaway()
        OnUiThread(Sub(forms)
                       Dim main As Form1 = Start(forms, "English")
                       main.ListBox2.SelectedItem = PidEntry(p)
                       GiveNumber(p.Id.ToString().Length)
                       ' The first attempt passes Form3 but is refused at the confirmation.
                       Reply(DialogResult.No)
                       main.Button6.PerformClick()
                       ' Closing Form3 without Button1 leaves OK False, so the second attempt
                       ' stops before any confirmation.
                       Fill(Sub(dialog) dialog.Close())
                       main.MenuItem12.PerformClick()
                       Assert.Contains(PidEntry(p), main.ListBox2.Items.Cast(Of String)())
                   End Sub)
        ' Only the first attempt's confirmation is recorded, which shows that the second one never
        ' reached a message box.
        Assert.Equal({"Are you sure to end with PID " & p.Id & " this process? If you end a system process, your computer will crash."}, Messages)
        ' Gives an end signal, had one been sent, a second to take effect before the check.
        Thread.Sleep(1000)
        Assert.False(p.HasExited)
    End Sub

    ''' <summary>
    ''' The end commands follow the selection; the buttons turn red when every entry is selected,
    ''' here with the lists holding only this test's entries.
    ''' </summary>
    <Fact>
    Sub EndCommandsFollowTheSelection()
        Dim p As Process = StartThrowaway(), q As Process = StartThrowaway()
        OnUiThread(Sub(forms)
                       Dim main As Form1 = Start(forms, "English")
                       ' With nothing selected, both lists' end commands start disabled.
                       Assert.False(main.MenuItem2.Enabled Or main.MenuItem12.Enabled)
                       main.ListBox1.SelectedItem = NameEntry(p)
                       main.ListBox2.SelectedItem = PidEntry(p)
                       Assert.True(main.MenuItem2.Enabled And main.MenuItem9.Enabled And main.MenuItem17.Enabled And main.MenuItem18.Enabled And main.Button1.Enabled And main.Button4.Enabled)
                       Assert.True(main.MenuItem12.Enabled And main.MenuItem11.Enabled And main.MenuItem19.Enabled And main.MenuItem20.Enabled And main.Button6.Enabled And main.Button7.Enabled)
                       ' With one entry selected among many, Button1 and Button6 are lime green
                       ' and Button4 and Button7 orange.
                       Assert.Equal({Color.LimeGreen, Color.Orange, Color.LimeGreen, Color.Orange}, {main.Button1.BackColor, main.Button4.BackColor, main.Button6.BackColor, main.Button7.BackColor})
                       For Each list As ListBox In {main.ListBox1, main.ListBox2}
                           ' The lists are refilled with only p and q, so selecting both indexes
                           ' selects every entry.
                           list.Items.Clear()
                       Next
                       main.ListBox1.Items.AddRange({NameEntry(p), NameEntry(q)})
                       main.ListBox2.Items.AddRange({PidEntry(p), PidEntry(q)})
                       For i As Integer = 0 To 1
                           main.ListBox1.SetSelected(i, True)
                           main.ListBox2.SetSelected(i, True)
                       Next
                       Assert.Equal({Color.Red, Color.Red, Color.Red, Color.Red}, {main.Button1.BackColor, main.Button4.BackColor, main.Button6.BackColor, main.Button7.BackColor})
                       main.ListBox1.ClearSelected()
                       main.ListBox2.ClearSelected()
                       Assert.False(main.MenuItem2.Enabled Or main.MenuItem9.Enabled Or main.MenuItem17.Enabled Or main.MenuItem18.Enabled Or main.Button1.Enabled Or main.Button4.Enabled)
                       Assert.False(main.MenuItem12.Enabled Or main.MenuItem11.Enabled Or main.MenuItem19.Enabled Or main.MenuItem20.Enabled Or main.Button6.Enabled Or main.Button7.Enabled)
                   End Sub)
    End Sub
End Class
