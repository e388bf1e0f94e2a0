''' <summary>
''' Checks the password flow through the default forms and the registry value that StoredPassword
''' reads and writes. With no stored key, the login form asks for a new password. A mismatched pair
''' is refused before the matching pair is stored as its TXT_to_MD5 hash. The login form shows Form1
''' only for the right password, and the wrong one raises a message box answered with OK. Form1's
''' change-password button replaces the stored hash.
''' </summary>
Public Class PasswordTests

    <Fact>
    Sub FirstRunAsksForAPasswordAndRefusesAMismatch()
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(PassKey, False)
        Pass = Nothing
        Ui.Run(Sub() Forms.frmLogin.Show(),
               Enter("secret", "other"), Click("OK"), Enter("secret", "secret"))
        Assert.Equal(TXT_to_MD5("secret"), StoredPassword)
    End Sub

    <Fact>
    Sub LoginOpensTheMainWindowOnlyWithTheRightPassword()
        StoredPassword = TXT_to_MD5("secret")
        Ui.Run(Sub()
                   Forms.frmLogin.Show()
                   Forms.frmLogin.txtPass.Text = "wrong"
                   Forms.frmLogin.btn_Login.PerformClick()
                   Assert.False(Forms.Form1.Visible)
                   Forms.frmLogin.txtPass.Text = "secret"
                   Forms.frmLogin.btn_Login.PerformClick()
                   Assert.True(Forms.Form1.Visible)
               End Sub,
               Click("OK"))
    End Sub

    <Fact>
    Sub ChangePasswordReplacesTheStoredPassword()
        StoredPassword = TXT_to_MD5("old")
        Ui.Run(Sub()
                   Forms.Form1.Show()
                   Forms.Form1.btn_ChangePass.PerformClick()
               End Sub,
               Enter("new", "new"))
        Assert.Equal(TXT_to_MD5("new"), StoredPassword)
    End Sub
End Class
