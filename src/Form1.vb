''' <summary>
''' Lists running processes twice, by name with a responding flag in ListBox1 and by PID in
''' ListBox2, and ends the selected ones by launching taskkill through Shell. Form1_Load and
''' MenuItem5_Click build both lists from one Process.GetProcesses snapshot, in the language read
''' from the Select_language combo box. Name commands cut the image name out of each ListBox1 entry
''' and try it with .exe, .bat and .com, while PID commands cut the number out of each ListBox2
''' entry; the forced variants add /f. Buttons and several menu items only forward to these commands
''' through PerformClick. The SAL flag decides whether closing the form ends the whole application.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Set to True before this form is closed for a language change, so that Form1_FormClosing
    ''' leaves the application running; it reads and writes the SAL field.
    ''' </summary>
    Public Property SelectAnotherLanguage As Boolean
        Get
            Return SAL
        End Get
        Set(value As Boolean)
            SAL = value
        End Set
    End Property
    ''' <summary>
    ''' Backing field of SelectAnotherLanguage. It is False by default, and while it is False any
    ''' close of this form ends the application.
    ''' </summary>
    Private SAL As Boolean
    ''' <summary>
    ''' Read again on every use rather than cached, so each handler branches on whatever the
    ''' Select_language combo box holds at that moment. Handlers compare it to exactly "English" or
    ''' "Italiano", and most of them do no language-specific work for any other item.
    ''' </summary>
    Private ReadOnly Property SelectedLanguage As String
        Get
            Return Select_language.ComboBox1.SelectedItem
        End Get
    End Property
    ''' <summary>
    ''' Runs on every close of this form, whether it comes from the user or from Me.Close in
    ''' MenuItem8_Click.
    ''' </summary>
    Private Sub Form1_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' End stops the whole application at once. Only SAL being True, as MenuItem8_Click sets
        ' it, gets past this line, which lets a language change close this form and show
        ' Select_language instead.
        If SAL = False Then End
    End Sub
    ''' <summary>
    ''' Fills both lists, translates the captions when Italian is chosen, and sets the enabled state
    ''' of the subprogram and password menu items from the file system and the saved settings.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Both lists are cleared first so that they hold exactly one snapshot. MenuItem5_Click
        ' repeats this same clear-and-fill sequence.
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        ' One snapshot feeds both lists. ListBox2 gets its entry before Responding is read, so a
        ' failure inside the Try after that point leaves the process in ListBox2 only.
        Dim Processes() As Process = Process.GetProcesses()
        For Each p As Process In Processes
            Try
                ' Built as PID, colon, space, name. The PID commands cut at the first colon, and
                ' that is always the one right after the number, because a PID has no colon in it.
                ListBox2.Items.Add(p.Id & ": " & p.ProcessName)
                ' Responding only picks the Yes or No wording. Both branches build the same
                ' name-first layout.
                If p.Responding Then
                    ' ListBox1 text begins with ProcessName and then ": ". The name commands cut the
                    ' name back out of this text by character count, or at ": Responds"/": Risponde".
                    If SelectedLanguage = "English" Then
                        ListBox1.Items.Add(p.ProcessName & ": " & "Responds: Yes, PID: " & p.Id)
                    ElseIf SelectedLanguage = "Italiano" Then
                        ListBox1.Items.Add(p.ProcessName & ": " & "Risponde: Sì, PID: " & p.Id)
                    End If
                Else
                    ' When the language is neither English nor Italiano, no ListBox1 entry is
                    ' added for this process, but its ListBox2 entry stays.
                    If SelectedLanguage = "English" Then
                        ListBox1.Items.Add(p.ProcessName & ": " & "Responds: No, PID: " & p.Id)
                    ElseIf SelectedLanguage = "Italiano" Then
                        ListBox1.Items.Add(p.ProcessName & ": " & "Risponde: No, PID: " & p.Id)
                    End If
                End If
            Catch ex As InvalidOperationException
                ' Under Mono a process that ends after the snapshot has no name left to read. It
                ' is not listed, as in a snapshot taken a moment later.
            End Try
        Next
        Me.Show()
        ' Only Italian gets translated captions here. For any other language the captions set
        ' elsewhere stay unchanged.
        If SelectedLanguage = "Italiano" Then
            MenuItem1.Text = "Processo"
            MenuItem4.Text = "Lista processi"
            Label1.Text = "Processi attivi:"
            MenuItem2.Text = "Termina"
            MenuItem3.Text = "Avvia"
            Button1.Text = "Termina"
            Button2.Text = "Avvia"
            MenuItem5.Text = "Aggiorna"
            Label2.Text = "Nota: Si possono anche selezionare più processi (anche i PID) da terminare. Alcuni processi non sono veri e devono essere terminati con il PID."
            MenuItem7.Text = "Lingua"
            MenuItem8.Text = "Seleziona un'altra lingua"
            MenuItem9.Text = "Forza il termine di un processo"
            Label3.Text = "PID attivi:"
            Button4.Text = "Forza il termine"
            Button7.Text = "Forza il termine con PID"
            Button6.Text = "Termina con PID"
            MenuItem16.Text = "Proteggete i vostri processi dai termini inappropriati"
            MenuItem21.Text = "Sproteggete i vostri processi dai termini inappropriati"
            MenuItem6.Text = "Sottoprogrammi"
        End If
        ' The subfolder part is stripped from the current directory and then appended again, so
        ' both a root R and R\Subprograms\WordLengthCalculator yield
        ' R\Subprograms\WordLengthCalculator as the folder tested.
        If FileIO.FileSystem.DirectoryExists(FileIO.FileSystem.CurrentDirectory.Replace("\Subprograms\WordLengthCalculator", "") & "\Subprograms\WordLengthCalculator") Then
            ' MenuItem10_Click launches the executable from this same derived folder, so the menu
            ' item is offered only when the folder is there.
            MenuItem10.Enabled = True
        Else
            MenuItem10.Enabled = False
        End If
        ' With no password stored, only the protect command is offered. With one stored, only the
        ' unprotect command is offered, so after loading the two menu items are never enabled
        ' together.
        If My.Settings.Password = "" Then
            MenuItem21.Enabled = False
            MenuItem16.Enabled = True
        Else
            MenuItem16.Enabled = False
            MenuItem21.Enabled = True
        End If
        ' The remember-password toggle only applies while a password is stored. It is disabled and
        ' unchecked when none exists; otherwise its check mirrors the saved RememberPassword
        ' value, and MenuItem23_Click keeps the two in step from then on.
        If My.Settings.Password <> "" Then
            MenuItem23.Enabled = True
            If My.Settings.RememberPassword Then
                MenuItem23.Checked = True
            Else
                MenuItem23.Checked = False
            End If
        Else
            MenuItem23.Checked = False
            MenuItem23.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Refresh: repeats the Form1_Load list building without the caption or menu updates. Any
    ''' change to the entry layout must be made in both places, because the cut rules in the end
    ''' commands depend on that layout.
    ''' </summary>
    Private Sub MenuItem5_Click(sender As System.Object, e As System.EventArgs) Handles MenuItem5.Click
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        Dim Processes() As Process = Process.GetProcesses()
        For Each p As Process In Processes
            Try
                ListBox2.Items.Add(p.Id & ": " & p.ProcessName)
                If p.Responding Then
                    If SelectedLanguage = "English" Then
                        ListBox1.Items.Add(p.ProcessName & ": " & "Responds: Yes, PID: " & p.Id)
                    ElseIf SelectedLanguage = "Italiano" Then
                        ListBox1.Items.Add(p.ProcessName & ": " & "Risponde: Sì, PID: " & p.Id)
                    End If
                Else
                    If SelectedLanguage = "English" Then
                        ListBox1.Items.Add(p.ProcessName & ": " & "Responds: No, PID: " & p.Id)
                    ElseIf SelectedLanguage = "Italiano" Then
                        ListBox1.Items.Add(p.ProcessName & ": " & "Risponde: No, PID: " & p.Id)
                    End If
                End If
            Catch ex As InvalidOperationException
                ' Under Mono a process that ends after the snapshot has no name left to read. It
                ' is not listed, as in a snapshot taken a moment later.
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Enables the name commands whenever ListBox1 has a selection, and colours their buttons by
    ''' how much of the list is selected.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ' SelectedItem is Nothing when nothing is selected, and VB string comparison treats
        ' Nothing as equal to the empty string. The test is therefore False in that case, and the
        ' commands are disabled.
        If ListBox1.SelectedItem <> "" Then
            MenuItem2.Enabled = True
            MenuItem17.Enabled = True
            Button1.Enabled = True
            Button4.Enabled = True
            MenuItem9.Enabled = True
            MenuItem18.Enabled = True
            ' Red marks the case where every entry is selected, which is the same test that
            ' MenuItem2_Click and MenuItem9_Click use for their end-all prompt. With a one-entry
            ' list and that entry selected, the buttons turn red, yet those handlers take their
            ' single-entry branch because they check it first.
            If ListBox1.SelectedItems.Count = ListBox1.Items.Count Then
                Button1.BackColor = Color.Red
                Button4.BackColor = Color.Red
            Else
                ' Otherwise the plain end button is green and the forced one is orange.
                Button1.BackColor = Color.LimeGreen
                Button4.BackColor = Color.Orange
            End If
        Else
            MenuItem2.Enabled = False
            MenuItem17.Enabled = False
            Button1.Enabled = False
            Button4.Enabled = False
            MenuItem9.Enabled = False
            MenuItem18.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Ends the selected ListBox1 processes by image name. Form3 is shown modally and the rest runs
    ''' only when its OK member is True afterwards. The single-entry, all-entries and
    ''' several-entries cases are tested in that order, and each one asks for its own confirmation.
    ''' </summary>
    Private Sub MenuItem2_Click(sender As System.Object, e As System.EventArgs) Handles MenuItem2.Click
        If SelectedLanguage = "English" Then
            ' The label is set before ShowDialog so that the dialog asks its question in the
            ' chosen language.
            Form3.Label1.Text = "How many letters is long the process's name?"
            Form3.ShowDialog()
            If Form3.OK Then
                ' Digits must not exceed the item text length, or Substring throws
                ' ArgumentOutOfRangeException. It must equal the name length to target the right
                ' image. For example, "notepad: Responds: Yes, PID: 42" with Digits 7 gives
                ' "notepad", then "notepad.exe". Digits 4 would give "note". Digits is used for a
                ' single entry only: several entries are each cut at their own ": Responds", as
                ' their names can differ in length.
                Dim Digits As Integer = Form3.digits
                ' One selection is tested first, so a list whose single entry is selected never
                ' reaches the all-processes prompt.
                If ListBox1.SelectedItems.Count = 1 Then
                    If MsgBox("Are you sure to end this process? If you end a system process, your computer will crash.", MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        ' Shell returns without waiting for taskkill, so the entry is removed
                        ' below whether or not the process actually ended. The name is tried as
                        ' .exe, .bat and .com in turn, because taskkill /im matches the whole
                        ' image name including its extension.
                        Shell("taskkill /im """ & ListBox1.SelectedItem.ToString.Substring(0, Digits) & ".exe""", AppWinStyle.MinimizedFocus)
                        Shell("taskkill /im """ & ListBox1.SelectedItem.ToString.Substring(0, Digits) & ".bat""", AppWinStyle.MinimizedFocus)
                        Shell("taskkill /im """ & ListBox1.SelectedItem.ToString.Substring(0, Digits) & ".com""", AppWinStyle.MinimizedFocus)
                        ' Removes the entry only from ListBox1. The same process keeps its
                        ' ListBox2 entry until the lists are refreshed.
                        ListBox1.Items.Remove(ListBox1.SelectedItem)
                    End If
                ElseIf ListBox1.SelectedItems.Count = ListBox1.Items.Count Then
                    If MsgBox("Are you sure to end ALL processes? If you click Yes, your computer will crash.", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
                        ' Walks the selection from last to first. Removing an entry from Items
                        ' also drops it from SelectedItems, and going downward means each removal
                        ' only shifts positions already visited; with three selected entries, i
                        ' takes 2, 1, 0.
                        For i As Integer = ListBox1.SelectedItems.Count - 1 To 0 Step -1
                            ' Each entry is cut at its own ": Responds". For "notepad: Responds:
                            ' No, PID: 42", IndexOf gives 7 and the name is "notepad". This branch
                            ' therefore relies on the list having been built in English.
                            Shell("taskkill /im """ & ListBox1.SelectedItems(i).ToString.Substring(0, ListBox1.SelectedItems(i).ToString.IndexOf(": Responds")) & ".exe""", AppWinStyle.MinimizedFocus)
                            Shell("taskkill /im """ & ListBox1.SelectedItems(i).ToString.Substring(0, ListBox1.SelectedItems(i).ToString.IndexOf(": Responds")) & ".bat""", AppWinStyle.MinimizedFocus)
                            Shell("taskkill /im """ & ListBox1.SelectedItems(i).ToString.Substring(0, ListBox1.SelectedItems(i).ToString.IndexOf(": Responds")) & ".com""", AppWinStyle.MinimizedFocus)
                            ListBox1.Items.Remove(ListBox1.SelectedItems(i))
                        Next
                    End If
                ElseIf ListBox1.SelectedItems.Count > 1 Then
                    ' Same loop as the all-entries case; only the wording of the confirmation
                    ' differs.
                    If MsgBox("Are you sure to end these processes? If you end a system process, your computer will crash.", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        For i As Integer = ListBox1.SelectedItems.Count - 1 To 0 Step -1
                            Shell("taskkill /im """ & ListBox1.SelectedItems(i).ToString.Substring(0, ListBox1.SelectedItems(i).ToString.IndexOf(": Responds")) & ".exe""", AppWinStyle.MinimizedFocus)
                            Shell("taskkill /im """ & ListBox1.SelectedItems(i).ToString.Substring(0, ListBox1.SelectedItems(i).ToString.IndexOf(": Responds")) & ".bat""", AppWinStyle.MinimizedFocus)
                            Shell("taskkill /im """ & ListBox1.SelectedItems(i).ToString.Substring(0, ListBox1.SelectedItems(i).ToString.IndexOf(": Responds")) & ".com""", AppWinStyle.MinimizedFocus)
                            ListBox1.Items.Remove(ListBox1.SelectedItems(i))
                        Next
                    End If
                End If
            End If
        ElseIf SelectedLanguage = "Italiano" Then
            ' Italian mirror of the branch above, with the same order of cases and the same
            ' single-entry cut, except that several entries are cut at ": Risponde".
            Form3.Label1.Text = "Quante lettere è lungo il nome del processo?"
            Form3.ShowDialog()
            If Form3.OK Then
                Dim Digits As Integer = Form3.digits
                If ListBox1.SelectedItems.Count = 1 Then
                    If MsgBox("Terminare questo processo? Se si termina un processo di sistema, il computer andrà in crash.", MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        Shell("taskkill /im """ & ListBox1.SelectedItem.ToString.Substring(0, Digits) & ".exe""", AppWinStyle.MinimizedFocus)
                        Shell("taskkill /im """ & ListBox1.SelectedItem.ToString.Substring(0, Digits) & ".bat""", AppWinStyle.MinimizedFocus)
                        Shell("taskkill /im """ & ListBox1.SelectedItem.ToString.Substring(0, Digits) & ".com""", AppWinStyle.MinimizedFocus)
                        ListBox1.Items.Remove(ListBox1.SelectedItem)
                    End If
                ElseIf ListBox1.SelectedItems.Count = ListBox1.Items.Count Then
                    If MsgBox("Terminare TUTTI i processi? Se si clicca Sì, il computer andrà in crash.", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
                        For i As Integer = ListBox1.SelectedItems.Count - 1 To 0 Step -1
                            ' In the Italian layout the name also comes before the marker:
                            ' "notepad: Risponde: Sì, PID: 42" gives index 7 and the name
                            ' "notepad".
                            Shell("taskkill /im """ & ListBox1.SelectedItems(i).ToString.Substring(0, ListBox1.SelectedItems(i).ToString.IndexOf(": Risponde")) & ".exe""", AppWinStyle.MinimizedFocus)
                            Shell("taskkill /im """ & ListBox1.SelectedItems(i).ToString.Substring(0, ListBox1.SelectedItems(i).ToString.IndexOf(": Risponde")) & ".bat""", AppWinStyle.MinimizedFocus)
                            Shell("taskkill /im """ & ListBox1.SelectedItems(i).ToString.Substring(0, ListBox1.SelectedItems(i).ToString.IndexOf(": Risponde")) & ".com""", AppWinStyle.MinimizedFocus)
                            ListBox1.Items.Remove(ListBox1.SelectedItems(i))
                        Next
                    End If
                ElseIf ListBox1.SelectedItems.Count > 1 Then
                    If MsgBox("Terminare questi processi? Se si termina un processo di sistema, il computer andrà in crash.", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        For i As Integer = ListBox1.SelectedItems.Count - 1 To 0 Step -1
                            Shell("taskkill /im """ & ListBox1.SelectedItems(i).ToString.Substring(0, ListBox1.SelectedItems(i).ToString.IndexOf(": Risponde")) & ".exe""", AppWinStyle.MinimizedFocus)
                            Shell("taskkill /im """ & ListBox1.SelectedItems(i).ToString.Substring(0, ListBox1.SelectedItems(i).ToString.IndexOf(": Risponde")) & ".bat""", AppWinStyle.MinimizedFocus)
                            Shell("taskkill /im """ & ListBox1.SelectedItems(i).ToString.Substring(0, ListBox1.SelectedItems(i).ToString.IndexOf(": Risponde")) & ".com""", AppWinStyle.MinimizedFocus)
                            ListBox1.Items.Remove(ListBox1.SelectedItems(i))
                        Next
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens Form2 modally; Button2 forwards here.
    ''' </summary>
    Private Sub MenuItem3_Click(sender As System.Object, e As System.EventArgs) Handles MenuItem3.Click
        Form2.ShowDialog()
    End Sub
    ''' <summary>
    ''' Button1 and MenuItem17 both route to MenuItem2_Click, so the end-by-name logic exists only
    ''' once per language.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        MenuItem2.PerformClick()
    End Sub
    Private Sub MenuItem6_Click(sender As System.Object, e As System.EventArgs)
        If SelectedLanguage = "English" Then
            If MsgBox("Are you sure to end ALL processes? If you click Yes, your computer will crash.", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
                For i As Integer = 0 To ListBox1.SelectedItems.Count - 1
                    Shell("taskkill /im """ & ListBox1.SelectedItems(i) & ".exe""", AppWinStyle.MinimizedFocus)
                    Shell("taskkill /im """ & ListBox1.SelectedItems(i) & ".bat""", AppWinStyle.MinimizedFocus)
                    Shell("taskkill /im """ & ListBox1.SelectedItems(i) & ".com""", AppWinStyle.MinimizedFocus)
                    ListBox1.Items.Remove(ListBox1.SelectedItems)
                Next
            End If
        Else
            If MsgBox("Terminare TUTTI i processi? Se si clicca Sì, il computer andrà in crash.", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
                For i As Integer = 0 To ListBox1.SelectedItems.Count - 1
                    Shell("taskkill /im """ & ListBox1.SelectedItems(i) & ".exe""", AppWinStyle.MinimizedFocus)
                    Shell("taskkill /im """ & ListBox1.SelectedItems(i) & ".bat""", AppWinStyle.MinimizedFocus)
                    Shell("taskkill /im """ & ListBox1.SelectedItems(i) & ".com""", AppWinStyle.MinimizedFocus)
                    ListBox1.Items.Remove(ListBox1.SelectedItems)
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Order matters. The flag must be True before Close, because Close raises FormClosing, which
    ''' would otherwise End the application before Select_language could be shown.
    ''' </summary>
    Private Sub MenuItem8_Click(sender As System.Object, e As System.EventArgs) Handles MenuItem8.Click
        SelectAnotherLanguage = True
        Me.Close()
        Select_language.Show()
    End Sub
    ''' <summary>
    ''' Forced variant of MenuItem2_Click: it keeps the same order of cases and the same cut rules,
    ''' and appends /f to each taskkill call so that the processes are ended forcefully. Button4 and
    ''' MenuItem18 forward here.
    ''' </summary>
    Private Sub MenuItem9_Click(sender As System.Object, e As System.EventArgs) Handles MenuItem9.Click
        If SelectedLanguage = "English" Then
            Form3.Label1.Text = "How many letters is long the process's name?"
            Form3.ShowDialog()
            If Form3.OK Then
                Dim Digits As Integer = Form3.digits
                If ListBox1.SelectedItems.Count = 1 Then
                    If MsgBox("Are you sure to force end this process? If you end a system process, your computer will crash.", MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        ' /f is placed after the closing quote of the image name, so taskkill
                        ' reads it as a separate switch and not as part of the name.
                        Shell("taskkill /im """ & ListBox1.SelectedItem.ToString.Substring(0, Digits) & ".exe"" /f", AppWinStyle.MinimizedFocus)
                        Shell("taskkill /im """ & ListBox1.SelectedItem.ToString.Substring(0, Digits) & ".bat"" /f", AppWinStyle.MinimizedFocus)
                        Shell("taskkill /im """ & ListBox1.SelectedItem.ToString.Substring(0, Digits) & ".com"" /f", AppWinStyle.MinimizedFocus)
                        ListBox1.Items.Remove(ListBox1.SelectedItem)
                    End If
                ElseIf ListBox1.SelectedItems.Count = ListBox1.Items.Count Then
                    If MsgBox("Are you sure to force end ALL processes? If you click Yes, your computer will crash.", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
                        ' Same downward walk as in MenuItem2_Click, for the same reason: removals
                        ' must not shift entries that have not been visited yet.
                        For i As Integer = ListBox1.SelectedItems.Count - 1 To 0 Step -1
                            Shell("taskkill /im """ & ListBox1.SelectedItems(i).ToString.Substring(0, ListBox1.SelectedItems(i).ToString.IndexOf(": Responds")) & ".exe"" /f", AppWinStyle.MinimizedFocus)
                            Shell("taskkill /im """ & ListBox1.SelectedItems(i).ToString.Substring(0, ListBox1.SelectedItems(i).ToString.IndexOf(": Responds")) & ".bat"" /f", AppWinStyle.MinimizedFocus)
                            Shell("taskkill /im """ & ListBox1.SelectedItems(i).ToString.Substring(0, ListBox1.SelectedItems(i).ToString.IndexOf(": Responds")) & ".com"" /f", AppWinStyle.MinimizedFocus)
                            ListBox1.Items.Remove(ListBox1.SelectedItems(i))
                        Next
                    End If
                ElseIf ListBox1.SelectedItems.Count > 1 Then
                    If MsgBox("Are you sure to force end these processes? If you end a system process, your computer will crash.", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        For i As Integer = ListBox1.SelectedItems.Count - 1 To 0 Step -1
                            Shell("taskkill /im """ & ListBox1.SelectedItems(i).ToString.Substring(0, ListBox1.SelectedItems(i).ToString.IndexOf(": Responds")) & ".exe"" /f", AppWinStyle.MinimizedFocus)
                            Shell("taskkill /im """ & ListBox1.SelectedItems(i).ToString.Substring(0, ListBox1.SelectedItems(i).ToString.IndexOf(": Responds")) & ".bat"" /f", AppWinStyle.MinimizedFocus)
                            Shell("taskkill /im """ & ListBox1.SelectedItems(i).ToString.Substring(0, ListBox1.SelectedItems(i).ToString.IndexOf(": Responds")) & ".com"" /f", AppWinStyle.MinimizedFocus)
                            ListBox1.Items.Remove(ListBox1.SelectedItems(i))
                        Next
                    End If
                End If
            End If
        ElseIf SelectedLanguage = "Italiano" Then
            ' Italian mirror of the forced branch above; several entries are cut at ": Risponde"
            ' instead.
            Form3.Label1.Text = "Quante lettere è lungo il nome del processo?"
            Form3.ShowDialog()
            If Form3.OK Then
                Dim Digits As Integer = Form3.digits
                If ListBox1.SelectedItems.Count = 1 Then
                    If MsgBox("Forzare il termine di questo processo? Se si termina un processo di sistema, il computer andrà in crash.", MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        Shell("taskkill /im """ & ListBox1.SelectedItem.ToString.Substring(0, Digits) & ".exe"" /f", AppWinStyle.MinimizedFocus)
                        Shell("taskkill /im """ & ListBox1.SelectedItem.ToString.Substring(0, Digits) & ".bat"" /f", AppWinStyle.MinimizedFocus)
                        Shell("taskkill /im """ & ListBox1.SelectedItem.ToString.Substring(0, Digits) & ".com"" /f", AppWinStyle.MinimizedFocus)
                        ListBox1.Items.Remove(ListBox1.SelectedItem)
                    End If
                ElseIf ListBox1.SelectedItems.Count = ListBox1.Items.Count Then
                    If MsgBox("Forzare il termine di TUTTI i processi? Se si clicca Sì, il computer andrà in crash.", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
                        For i As Integer = ListBox1.SelectedItems.Count - 1 To 0 Step -1
                            Shell("taskkill /im """ & ListBox1.SelectedItems(i).ToString.Substring(0, ListBox1.SelectedItems(i).ToString.IndexOf(": Risponde")) & ".exe"" /f", AppWinStyle.MinimizedFocus)
                            Shell("taskkill /im """ & ListBox1.SelectedItems(i).ToString.Substring(0, ListBox1.SelectedItems(i).ToString.IndexOf(": Risponde")) & ".bat"" /f", AppWinStyle.MinimizedFocus)
                            Shell("taskkill /im """ & ListBox1.SelectedItems(i).ToString.Substring(0, ListBox1.SelectedItems(i).ToString.IndexOf(": Risponde")) & ".com"" /f", AppWinStyle.MinimizedFocus)
                            ListBox1.Items.Remove(ListBox1.SelectedItems(i))
                        Next
                    End If
                ElseIf ListBox1.SelectedItems.Count > 1 Then
                    If MsgBox("Forzare il termine di questi processi? Se si termina un processo di sistema, il computer andrà in crash.", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        For i As Integer = ListBox1.SelectedItems.Count - 1 To 0 Step -1
                            Shell("taskkill /im """ & ListBox1.SelectedItems(i).ToString.Substring(0, ListBox1.SelectedItems(i).ToString.IndexOf(": Risponde")) & ".exe"" /f", AppWinStyle.MinimizedFocus)
                            Shell("taskkill /im """ & ListBox1.SelectedItems(i).ToString.Substring(0, ListBox1.SelectedItems(i).ToString.IndexOf(": Risponde")) & ".bat"" /f", AppWinStyle.MinimizedFocus)
                            Shell("taskkill /im """ & ListBox1.SelectedItems(i).ToString.Substring(0, ListBox1.SelectedItems(i).ToString.IndexOf(": Risponde")) & ".com"" /f", AppWinStyle.MinimizedFocus)
                            ListBox1.Items.Remove(ListBox1.SelectedItems(i))
                        Next
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Button4 and MenuItem18 both route to MenuItem9_Click.
    ''' </summary>
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        MenuItem9.PerformClick()
    End Sub
    ''' <summary>
    ''' Ends ListBox2 processes by PID. ListBox2 text starts with the PID, so Digits must equal the
    ''' PID's digit count. For example, "1234: notepad" with Digits 4 gives "1234", while Digits 3
    ''' would give "123", a different PID. Several entries are each cut at their own ":", as their
    ''' PIDs can differ in digit count. Button6 and MenuItem19 forward here.
    ''' </summary>
    Private Sub MenuItem12_Click(sender As System.Object, e As System.EventArgs) Handles MenuItem12.Click
        If SelectedLanguage = "English" Then
            ' Asks for the digit count of the PID rather than the length of the name. The label
            ' wording is the only setup difference from the name commands.
            Form3.Label1.Text = "How many digits is long the PID?"
            Form3.ShowDialog()
            If Form3.OK Then
                Dim Digits As Integer = Form3.digits
                If ListBox2.SelectedItems.Count = 1 Then
                    ' The same substring is shown in the prompt and passed to taskkill, so the
                    ' user sees the exact PID that will be ended before confirming.
                    If MsgBox("Are you sure to end with PID " & ListBox2.SelectedItem.ToString.Substring(0, Digits) & " this process? If you end a system process, your computer will crash.", MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        ' taskkill /pid names one process directly, unlike /im, so a single call
                        ' is enough and no extensions are tried.
                        Shell("taskkill /pid " & ListBox2.SelectedItem.ToString.Substring(0, Digits), AppWinStyle.MinimizedFocus)
                        ' Only ListBox2 is updated; the matching ListBox1 entry stays until a
                        ' refresh.
                        ListBox2.Items.Remove(ListBox2.SelectedItem)
                    End If
                ElseIf ListBox2.SelectedItems.Count = ListBox2.Items.Count Then
                    If MsgBox("Are you sure to end with PID ALL processes? If you click Yes, your computer will crash.", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
                        For i As Integer = ListBox2.SelectedItems.Count - 1 To 0 Step -1
                            ' For "1234: notepad", IndexOf(":") is 4 and the PID passed on is
                            ' "1234".
                            Shell("taskkill /pid " & ListBox2.SelectedItems(i).ToString.Substring(0, ListBox2.SelectedItems(i).ToString.IndexOf(":")), AppWinStyle.MinimizedFocus)
                            ListBox2.Items.Remove(ListBox2.SelectedItems(i))
                        Next
                    End If
                ElseIf ListBox2.SelectedItems.Count > 1 Then
                    If MsgBox("Are you sure to end with PID these processes? If you end a system process, your computer will crash.", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        For i As Integer = ListBox2.SelectedItems.Count - 1 To 0 Step -1
                            Shell("taskkill /pid " & ListBox2.SelectedItems(i).ToString.Substring(0, ListBox2.SelectedItems(i).ToString.IndexOf(":")), AppWinStyle.MinimizedFocus)
                            ListBox2.Items.Remove(ListBox2.SelectedItems(i))
                        Next
                    End If
                End If
            End If
        ElseIf SelectedLanguage = "Italiano" Then
            ' Italian mirror of the branch above, with identical cases and cut rules.
            Form3.Label1.Text = "Quante cifre è lungo il PID?"
            Form3.ShowDialog()
            If Form3.OK Then
                Dim Digits As Integer = Form3.digits
                If ListBox2.SelectedItems.Count = 1 Then
                    If MsgBox("Terminare con PID " & ListBox2.SelectedItem.ToString.Substring(0, Digits) & " questo processo? Se si termina un processo di sistema, il computer andrà in crash.", MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        Shell("taskkill /pid " & ListBox2.SelectedItem.ToString.Substring(0, Digits), AppWinStyle.MinimizedFocus)
                        ListBox2.Items.Remove(ListBox2.SelectedItem)
                    End If
                ElseIf ListBox2.SelectedItems.Count = ListBox2.Items.Count Then
                    If MsgBox("Terminare con PID TUTTI i processi? Se si clicca Sì, il computer andrà in crash.", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
                        For i As Integer = ListBox2.SelectedItems.Count - 1 To 0 Step -1
                            Shell("taskkill /pid " & ListBox2.SelectedItems(i).ToString.Substring(0, ListBox2.SelectedItems(i).ToString.IndexOf(":")), AppWinStyle.MinimizedFocus)
                            ListBox2.Items.Remove(ListBox2.SelectedItems(i))
                        Next
                    End If
                ElseIf ListBox2.SelectedItems.Count > 1 Then
                    If MsgBox("Terminare con PID questi processi? Se si termina un processo di sistema, il computer andrà in crash.", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        For i As Integer = ListBox2.SelectedItems.Count - 1 To 0 Step -1
                            Shell("taskkill /pid " & ListBox2.SelectedItems(i).ToString.Substring(0, ListBox2.SelectedItems(i).ToString.IndexOf(":")), AppWinStyle.MinimizedFocus)
                            ListBox2.Items.Remove(ListBox2.SelectedItems(i))
                        Next
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Applies the same rules as ListBox1_SelectedIndexChanged to the PID commands and their
    ''' buttons, including the Nothing-equals-empty test on SelectedItem.
    ''' </summary>
    Private Sub ListBox2_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ListBox2.SelectedIndexChanged
        If ListBox2.SelectedItem <> "" Then
            MenuItem12.Enabled = True
            MenuItem19.Enabled = True
            Button6.Enabled = True
            Button7.Enabled = True
            MenuItem11.Enabled = True
            MenuItem20.Enabled = True
            ' Red again means every entry is selected, matching the end-all test in
            ' MenuItem12_Click and MenuItem11_Click.
            If ListBox2.SelectedItems.Count = ListBox2.Items.Count Then
                Button6.BackColor = Color.Red
                Button7.BackColor = Color.Red
            Else
                Button6.BackColor = Color.LimeGreen
                Button7.BackColor = Color.Orange
            End If
        Else
            MenuItem12.Enabled = False
            MenuItem19.Enabled = False
            Button6.Enabled = False
            Button7.Enabled = False
            MenuItem11.Enabled = False
            MenuItem20.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Button6 routes to MenuItem12_Click, the plain PID command.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As System.EventArgs) Handles Button6.Click
        MenuItem12.PerformClick()
    End Sub
    ''' <summary>
    ''' Button7 and MenuItem20 both route to MenuItem11_Click, the forced PID command.
    ''' </summary>
    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        MenuItem11.PerformClick()
    End Sub
    ''' <summary>
    ''' Forced variant of MenuItem12_Click: it keeps the same cases and the same cut rules, and adds
    ''' /f after the PID.
    ''' </summary>
    Private Sub MenuItem11_Click(sender As System.Object, e As System.EventArgs) Handles MenuItem11.Click
        If SelectedLanguage = "English" Then
            Form3.Label1.Text = "How many digits is long the PID?"
            Form3.ShowDialog()
            If Form3.OK Then
                Dim Digits As Integer = Form3.digits
                If ListBox2.SelectedItems.Count = 1 Then
                    If MsgBox("Are you sure to force end with PID " & ListBox2.SelectedItem.ToString.Substring(0, Digits) & " this process? If you end a system process, your computer will crash.", MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        ' /f follows the PID as a separate switch, so taskkill ends the process
                        ' forcefully.
                        Shell("taskkill /pid " & ListBox2.SelectedItem.ToString.Substring(0, Digits) & " /f", AppWinStyle.MinimizedFocus)
                        ListBox2.Items.Remove(ListBox2.SelectedItem)
                    End If
                ElseIf ListBox2.SelectedItems.Count = ListBox2.Items.Count Then
                    If MsgBox("Are you sure to force end with PID ALL processes? If you click Yes, your computer will crash.", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
                        For i As Integer = ListBox2.SelectedItems.Count - 1 To 0 Step -1
                            ' Cut at the first colon as in MenuItem12_Click, so "1234: notepad"
                            ' again yields "1234".
                            Shell("taskkill /pid " & ListBox2.SelectedItems(i).ToString.Substring(0, ListBox2.SelectedItems(i).ToString.IndexOf(":")) & " /f", AppWinStyle.MinimizedFocus)
                            ListBox2.Items.Remove(ListBox2.SelectedItems(i))
                        Next
                    End If
                ElseIf ListBox2.SelectedItems.Count > 1 Then
                    If MsgBox("Are you sure to force end with PID these processes? If you end a system process, your computer will crash.", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        For i As Integer = ListBox2.SelectedItems.Count - 1 To 0 Step -1
                            Shell("taskkill /pid " & ListBox2.SelectedItems(i).ToString.Substring(0, ListBox2.SelectedItems(i).ToString.IndexOf(":")) & " /f", AppWinStyle.MinimizedFocus)
                            ListBox2.Items.Remove(ListBox2.SelectedItems(i))
                        Next
                    End If
                End If
            End If
        ElseIf SelectedLanguage = "Italiano" Then
            ' Italian mirror of the forced branch above.
            Form3.Label1.Text = "Quante cifre è lungo il PID?"
            Form3.ShowDialog()
            If Form3.OK Then
                Dim Digits As Integer = Form3.digits
                If ListBox2.SelectedItems.Count = 1 Then
                    If MsgBox("Forzare il termine con PID " & ListBox2.SelectedItem.ToString.Substring(0, Digits) & " di questo processo? Se si termina un processo di sistema, il computer andrà in crash.", MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        Shell("taskkill /pid " & ListBox2.SelectedItem.ToString.Substring(0, Digits) & " /f", AppWinStyle.MinimizedFocus)
                        ListBox2.Items.Remove(ListBox2.SelectedItem)
                    End If
                ElseIf ListBox2.SelectedItems.Count = ListBox2.Items.Count Then
                    If MsgBox("Forzare il termine con PID di TUTTI i processi? Se si clicca Sì, il computer andrà in crash.", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
                        For i As Integer = ListBox2.SelectedItems.Count - 1 To 0 Step -1
                            Shell("taskkill /pid " & ListBox2.SelectedItems(i).ToString.Substring(0, ListBox2.SelectedItems(i).ToString.IndexOf(":")) & " /f", AppWinStyle.MinimizedFocus)
                            ListBox2.Items.Remove(ListBox2.SelectedItems(i))
                        Next
                    End If
                ElseIf ListBox2.SelectedItems.Count > 1 Then
                    If MsgBox("Forzare il termine con PID di questi processi? Se si termina un processo di sistema, il computer andrà in crash.", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        For i As Integer = ListBox2.SelectedItems.Count - 1 To 0 Step -1
                            Shell("taskkill /pid " & ListBox2.SelectedItems(i).ToString.Substring(0, ListBox2.SelectedItems(i).ToString.IndexOf(":")) & " /f", AppWinStyle.MinimizedFocus)
                            ListBox2.Items.Remove(ListBox2.SelectedItems(i))
                        Next
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds the same path as the directory check in Form1_Load, so it works whether the current
    ''' directory is the program root or the WordLengthCalculator folder itself.
    ''' </summary>
    Private Sub MenuItem10_Click(sender As System.Object, e As System.EventArgs) Handles MenuItem10.Click
        Shell(FileIO.FileSystem.CurrentDirectory.Replace("\Subprograms\WordLengthCalculator", "") & "\Subprograms\WordLengthCalculator\WordLengthCalculator.exe", AppWinStyle.MinimizedFocus)
    End Sub
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        MenuItem3.PerformClick()
    End Sub
    ''' <summary>
    ''' Opens the English or the Italian protect dialog. For any other language nothing opens.
    ''' </summary>
    Private Sub MenuItem16_Click(sender As System.Object, e As System.EventArgs) Handles MenuItem16.Click
        If SelectedLanguage = "English" Then
            Protect.ShowDialog()
        ElseIf SelectedLanguage = "Italiano" Then
            ProtectIT.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Menu route to the end-by-name command.
    ''' </summary>
    Private Sub MenuItem17_Click(sender As System.Object, e As System.EventArgs) Handles MenuItem17.Click
        MenuItem2.PerformClick()
    End Sub

    ''' <summary>
    ''' Menu route to the forced end-by-name command.
    ''' </summary>
    Private Sub MenuItem18_Click(sender As System.Object, e As System.EventArgs) Handles MenuItem18.Click
        MenuItem9.PerformClick()
    End Sub
    ''' <summary>
    ''' Menu route to the plain PID command.
    ''' </summary>
    Private Sub MenuItem19_Click(sender As System.Object, e As System.EventArgs) Handles MenuItem19.Click
        MenuItem12.PerformClick()
    End Sub
    ''' <summary>
    ''' Menu route to the forced PID command.
    ''' </summary>
    Private Sub MenuItem20_Click(sender As System.Object, e As System.EventArgs) Handles MenuItem20.Click
        MenuItem11.PerformClick()
    End Sub
    ''' <summary>
    ''' Unprotect counterpart of MenuItem16_Click, with the same choice of dialog by language.
    ''' </summary>
    Private Sub MenuItem21_Click(sender As System.Object, e As System.EventArgs) Handles MenuItem21.Click
        If SelectedLanguage = "English" Then
            Unprotect.ShowDialog()
        ElseIf SelectedLanguage = "Italiano" Then
            UnprotectIT.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Flips the check mark and writes the new value to RememberPassword, saving at once so that
    ''' the choice survives a restart. Form1_Load reads it back into the check mark.
    ''' </summary>
    Private Sub MenuItem23_Click(sender As System.Object, e As System.EventArgs) Handles MenuItem23.Click
        If MenuItem23.Checked = False Then
            MenuItem23.Checked = True
            My.Settings.RememberPassword = True
            My.Settings.Save()
        Else
            MenuItem23.Checked = False
            My.Settings.RememberPassword = False
            My.Settings.Save()
        End If
    End Sub
End Class
