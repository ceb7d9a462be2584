Imports System.IO
Imports System.Reflection
Imports ProcessEnder

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Base of the tests. It drives the program's own forms on a UI thread of their own, answers their
''' modal dialogs from a timer, starts throwaway processes and ends only those, and puts the
''' settings and the current folder back as it found them.
''' </summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Friend Shared ReadOnly Settings As ProcessEnder.My.MySettings = ProcessEnder.My.MySettings.Default
    Private ReadOnly SavedPassword As String = Settings.Password
    Private ReadOnly SavedRememberPassword As Boolean = Settings.RememberPassword
    Private ReadOnly SavedDirectory As String = Environment.CurrentDirectory
    Friend ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "ProcessEnderTest" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Started As New List(Of Process)
    Private ReadOnly Answers As New Queue(Of Action(Of Form))
    Friend ReadOnly Messages As New List(Of String)

    Protected Sub New()
        Directory.CreateDirectory(Folder)
        Settings.Password = ""
        Settings.RememberPassword = False
    End Sub

    ''' <summary>A copy of sleep under a new unique name, short enough to be the whole process name.</summary>
    Friend Function NewProgram(Optional length As Integer = 12) As String
        Dim program As String = Path.Combine(Folder, "pe" & Guid.NewGuid().ToString("N").Substring(0, length - 2))
        File.Copy("/bin/sleep", program)
        Return program
    End Function

    ''' <summary>Starts a throwaway process and waits until it lists under its own name.</summary>
    Friend Function StartThrowaway(Optional length As Integer = 12) As Process
        Dim p As Process = Process.Start(NewProgram(length), "600")
        Started.Add(p)
        WaitFor(Function() Process.GetProcessById(p.Id).ProcessName = ProgramName(p))
        Return p
    End Function

    Friend Shared Function ProgramName(p As Process) As String
        Return Path.GetFileName(p.StartInfo.FileName)
    End Function

    ''' <summary>The entries Form1 lists for p: ListBox1 "name: Responds: No, PID: id", ListBox2 "id: name".</summary>
    Friend Shared Function NameEntry(p As Process, Optional responds As String = "Responds") As String
        Return ProgramName(p) & ": " & responds & ": No, PID: " & p.Id
    End Function

    Friend Shared Function PidEntry(p As Process) As String
        Return p.Id & ": " & ProgramName(p)
    End Function

    Friend Shared Sub WaitFor(condition As Func(Of Boolean))
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Do Until condition()
            If watch.Elapsed.TotalSeconds > 20 Then Throw New TimeoutException()
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>The next modal dialog is a message box: its text goes to Messages and button is pressed.</summary>
    Friend Sub Reply(button As DialogResult)
        Fill(Sub(box)
                 Messages.Add(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
                 box.DialogResult = button
             End Sub)
    End Sub

    ''' <summary>The next modal dialog is Form3: number is given and confirmed.</summary>
    Friend Sub GiveNumber(number As Integer)
        Fill(Sub(dialog)
                 CType(dialog, Form3).NumericUpDown1.Value = number
                 CType(dialog, Form3).Button1.PerformClick()
             End Sub)
    End Sub

    ''' <summary>The next modal dialog is handed to answer, which fills and closes it.</summary>
    Friend Sub Fill(answer As Action(Of Form))
        Answers.Enqueue(answer)
    End Sub

    ''' <summary>
    ''' Runs body on a new STA thread, so VB's default form instances are new for each run, as at a
    ''' start of the program. A dialog nobody expected is closed and fails the test.
    ''' </summary>
    Friend Sub OnUiThread(body As Action(Of ProcessEnder.My.MyProject.MyForms))
        Dim failure As Exception = Nothing
        Dim ui As New Thread(
            Sub()
                Dim timer As New System.Windows.Forms.Timer With {.Interval = 100}
                ' A dialog stays visible for a moment after its answer, and while a dialog that its
                ' answer opened is up; it counts again once hidden. Answers run from the dialog's own
                ' message loop, so that the timer keeps answering the dialogs they open.
                Dim answered As New List(Of Form)
                Dim hidden As EventHandler = Sub(dialog, e) If Not CType(dialog, Form).Visible Then answered.Remove(dialog)
                AddHandler timer.Tick,
                    Sub()
                        Dim dialog As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not answered.Contains(f))
                        If dialog Is Nothing Then Return
                        answered.Add(dialog)
                        RemoveHandler dialog.VisibleChanged, hidden
                        AddHandler dialog.VisibleChanged, hidden
                        Dim answer As Action(Of Form) = If(Answers.Count = 0, Sub(unexpected) Throw New Exception("Unexpected dialog: " & unexpected.Text), Answers.Dequeue())
                        dialog.BeginInvoke(Sub()
                                               Try
                                                   answer(dialog)
                                               Catch ex As Exception
                                                   failure = If(failure, ex)
                                                   dialog.Close()
                                               End Try
                                           End Sub)
                    End Sub
                timer.Start()
                Try
                    body(ProcessEnder.My.MyProject.Forms)
                Catch ex As Exception
                    failure = If(failure, ex)
                Finally
                    timer.Dispose()
                    For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If TypeOf f Is Form1 Then CType(f, Form1).SelectAnotherLanguage = True
                        f.Dispose()
                    Next
                End Try
            End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        If Not ui.Join(60000) Then Throw New TimeoutException("The forms did not return.")
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
        Assert.Empty(Answers)
    End Sub

    ''' <summary>Opens Form1 as a user does: language chosen in Select_language, then its button.</summary>
    Friend Shared Function Start(forms As ProcessEnder.My.MyProject.MyForms, language As String) As Form1
        forms.Select_language.Show()
        forms.Select_language.ComboBox1.SelectedItem = language
        forms.Select_language.Button1.PerformClick()
        Return forms.Form1
    End Function

    ''' <summary>Answers the Password form that the start opened, and its message box.</summary>
    Friend Sub EnterPassword(forms As ProcessEnder.My.MyProject.MyForms, password As String, remember As Boolean)
        forms.Password.TextBox1.Text = password
        forms.Password.CheckBox1.Checked = remember
        Reply(DialogResult.OK)
        forms.Password.Button1.PerformClick()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each p As Process In Started
            If Not p.HasExited Then p.Kill()
        Next
        ' The taskkill runs that Form1 started end before the next test, so that each test sees
        ' only its own.
        WaitFor(Function() Process.GetProcessesByName("taskkill").Length = 0)
        Environment.CurrentDirectory = SavedDirectory
        Settings.Password = SavedPassword
        Settings.RememberPassword = SavedRememberPassword
        Settings.Save()
        Directory.Delete(Folder, True)
    End Sub
End Class
