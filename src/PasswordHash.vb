Imports System.Security.Cryptography

''' <summary>
''' My.Settings.Password holds a salted PBKDF2 hash of the protection password, "salt:hash" in
''' Base64, so the settings file never shows the password itself. An empty value still means no
''' password.
''' </summary>
Public Module PasswordHash
    Private Const Iterations As Integer = 100000

    Public Function HashPassword(password As String) As String
        Using pbkdf2 As New Rfc2898DeriveBytes(password, 16, Iterations, HashAlgorithmName.SHA256)
            Return Convert.ToBase64String(pbkdf2.Salt) & ":" & Convert.ToBase64String(pbkdf2.GetBytes(32))
        End Using
    End Function

    ''' <summary>
    ''' A stored value that is not "salt:hash" was saved as the password itself by an earlier
    ''' version, and is compared as it is.
    ''' </summary>
    Public Function PasswordMatches(password As String, stored As String) As Boolean
        Dim parts() As String = stored.Split(":"c)
        If parts.Length <> 2 OrElse parts(0).Length <> 24 OrElse parts(1).Length <> 44 Then Return password = stored
        Using pbkdf2 As New Rfc2898DeriveBytes(password, Convert.FromBase64String(parts(0)), Iterations, HashAlgorithmName.SHA256)
            Return Convert.ToBase64String(pbkdf2.GetBytes(32)) = parts(1)
        End Using
    End Function
End Module
