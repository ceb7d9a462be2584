Imports ProcessEnder

''' <summary>
''' Tests that set, check, remember and remove the protection password through Form1's menu, the
''' start's Password form and the protect and unprotect dialogs. Each test starts with no stored
''' password and RememberPassword False, and its settings are restored afterwards. After the forms
''' close, Settings.Reload re-reads the saved file, so the checks see what was written and not what
''' is only held in memory.
''' </summary>
Public Class PasswordTests
    Inherits ProgramTest

    ''' <summary>Each empty field, then passwords that differ, then the same ones.</summary>
    <Theory>
    <InlineData("English", "Please enter the password and the confirm password.", "Please enter the confirm password.", "Please enter the password.", "The passwords does not match.", "The processes are now protected.")>
    <InlineData("Italiano", "Scrivere la password e la conferma password.", "Scrivere la conferma password.", "Scrivere la password.", "Le password non corrispondono.", "I processi sono ora protetti.")>
    Sub ProtectStoresAPasswordGivenTwice(language As String, ParamArray expected As String())
        OnUiThread(Sub(forms)
                       Dim main As Form1 = Start(forms, language)
                       ' Without a password, only protecting is offered.
                       Assert.True(main.MenuItem16.Enabled)
                       Assert.False(main.MenuItem21.Enabled Or main.MenuItem23.Enabled)
                       Fill(Sub(dialog)
                                Dim first As TextBox = dialog.Controls("TextBox1"), second As TextBox = dialog.Controls("TextBox2")
                                ' Five tries, each pressing Button1 once and so showing one
                                ' message box, which is why a Reply is queued before every click.
                                For Each pair In {({"", ""}), ({"secret", ""}), ({"", "secret"}), ({"secret", "other"}), ({"secret", "secret"})}
                                    first.Text = pair(0)
                                    second.Text = pair(1)
                                    Reply(DialogResult.OK)
                                    CType(dialog.Controls("Button1"), Button).PerformClick()
                                    ' After passwords that differ, both fields are emptied.
                                    If pair(1) = "other" Then Assert.Equal("", first.Text & second.Text)
                                Next
                            End Sub)
                       main.MenuItem16.PerformClick()
                       Assert.True(main.MenuItem23.Enabled)
                   End Sub)
        Assert.Equal(expected, Messages)
        Settings.Reload()
        ' The stored value is the hash from HashPassword, not the plain text.
        Assert.DoesNotContain("secret", Settings.Password)
        Assert.True(PasswordMatches("secret", Settings.Password))
    End Sub

    ''' <summary>An empty field, a wrong password (field cleared), then the stored one.</summary>
    <Theory>
    <InlineData("English", "The password is correct.", "Please enter the password.", "The password is wrong.", "The processes are now unprotected.")>
    <InlineData("Italiano", "La password è corretta.", "Scrivere la password.", "La password è sbagliata.", "I processi sono ora sprotetti.")>
    Sub UnprotectRemovesThePasswordOnlyWhenItIsGiven(language As String, ParamArray expected As String())
        ' Stored hashed, so PasswordMatches takes its PBKDF2 path here.
        Settings.Password = HashPassword("secret")
        OnUiThread(Sub(forms)
                       Start(forms, language)
                       ' A stored password and RememberPassword False make the start show the
                       ' Password form; its "correct" message is the first one expected.
                       EnterPassword(forms, "secret", False)
                       Dim main As Form1 = forms.Form1
                       Assert.False(main.MenuItem16.Enabled)
                       Assert.True(main.MenuItem21.Enabled And main.MenuItem23.Enabled)
                       Fill(Sub(dialog)
                                Dim field As TextBox = dialog.Controls("TextBox1")
                                For Each given In {"", "wrong", "secret"}
                                    field.Text = given
                                    Reply(DialogResult.OK)
                                    CType(dialog.Controls("Button1"), Button).PerformClick()
                                    ' A wrong password empties the field.
                                    If given = "wrong" Then Assert.Equal("", field.Text)
                                Next
                            End Sub)
                       main.MenuItem21.PerformClick()
                       ' Unprotecting disables MenuItem23 and unchecks it.
                       Assert.False(main.MenuItem23.Enabled Or main.MenuItem23.Checked)
                   End Sub)
        Assert.Equal(expected, Messages)
        Settings.Reload()
        Assert.Equal("", Settings.Password)
    End Sub

    ''' <summary>The password here is stored as an earlier version saved it, as it is.</summary>
    <Fact>
    Sub StartAsksTheStoredPasswordUntilItIsRemembered()
        ' Not in "salt:hash" form, so PasswordMatches compares it as plain text.
        Settings.Password = "secret"
        OnUiThread(Sub(forms)
                       Start(forms, "English")
                       Assert.True(forms.Password.Visible)
                       ' Form1 does not open while the password is still unanswered.
                       Assert.Empty(Application.OpenForms.OfType(Of Form1)())
                       EnterPassword(forms, "wrong", True)
                       Assert.Equal("", forms.Password.TextBox1.Text)
                       Assert.Empty(Application.OpenForms.OfType(Of Form1)())
                       ' With remember checked, Form1 opens with MenuItem23 already checked.
                       EnterPassword(forms, "secret", True)
                       Assert.True(forms.Form1.Visible)
                       Assert.True(forms.Form1.MenuItem23.Checked)
                   End Sub)
        Settings.Reload()
        Assert.True(Settings.RememberPassword)
        ' A new UI thread gives new default form instances, so this is a fresh start that now
        ' skips the Password form.
        OnUiThread(Sub(forms)
                       Assert.True(Start(forms, "English").Visible)
                       Assert.Empty(Application.OpenForms.OfType(Of Password)())
                   End Sub)
        ' Messages collects from both runs; the second run adds none.
        Assert.Equal({"The password is wrong.", "The password is correct."}, Messages)
    End Sub

    <Fact>
    Sub RememberThePasswordTogglesAndSaves()
        Settings.Password = "secret"
        OnUiThread(Sub(forms)
                       Start(forms, "English")
                       EnterPassword(forms, "secret", False)
                       Dim item As MenuItem = forms.Form1.MenuItem23
                       ' RememberPassword starts False, so the first click turns it on and the
                       ' second off, each click saving it.
                       For Each remembered In {True, False}
                           item.PerformClick()
                           Settings.Reload()
                           Assert.Equal(remembered, item.Checked)
                           Assert.Equal(remembered, Settings.RememberPassword)
                       Next
                   End Sub)
    End Sub
End Class
