' Stand-in for Windows's taskkill, which this machine does not have. It handles only the calls
' that ProcessEnder's Form1 makes:
'   taskkill /im NAME.exe|.bat|.com [/f]  ends every process whose Process.ProcessName is NAME
'   taskkill /pid N [/f]                  ends process N
' Without /f a process gets SIGTERM, with /f SIGKILL. Nothing matching: a message and exit code 128.
Module Taskkill
    Private Declare Function kill Lib "libc" (pid As Integer, signal As Integer) As Integer
    Private Const SIGKILL As Integer = 9
    Private Const SIGTERM As Integer = 15

    Function Main(args As String()) As Integer
        Dim targets As New List(Of Process)
        If args(0) = "/im" Then
            Dim name As String = args(1)
            For Each extension In {".exe", ".bat", ".com"}
                If name.EndsWith(extension) Then name = name.Substring(0, name.Length - extension.Length)
            Next
            targets.AddRange(Process.GetProcessesByName(name))
        ElseIf args(0) = "/pid" Then
            targets.AddRange(Process.GetProcesses().Where(Function(p) p.Id.ToString() = args(1)))
        End If
        If targets.Count = 0 Then
            Console.Error.WriteLine("ERROR: The process """ & args(1) & """ not found.")
            Return 128
        End If
        For Each p In targets
            kill(p.Id, If(args.Contains("/f"), SIGKILL, SIGTERM))
            Console.WriteLine("SUCCESS: Sent the end signal to the process with PID " & p.Id & ".")
        Next
        Return 0
    End Function
End Module
