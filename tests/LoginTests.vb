Public Class LoginTests

    Private Function LoginWindow() As BriviTec.frmLogin
        My.Forms.frmLogin = Nothing
        values.username = Nothing
        My.Settings.AutoStart = False
        My.Settings.Save()
        Return My.Forms.frmLogin
    End Function

    <Fact>
    Public Sub StartFillsInTheStoredCredentials()
        My.Settings.Username = "stored@example.test"
        My.Settings.Password = "stored-pw"
        Dim login = LoginWindow()
        Using dialogs As New Dialogs()
            login.Show()
        End Using
        Assert.Equal("stored@example.test", login.txtUsername.Text)
        Assert.Equal("stored-pw", login.txtPassword.Text)
        Assert.Equal("stored@example.test", values.username)
    End Sub

    <Fact>
    Public Sub LoginWithAnEmptyFieldFetchesNothing()
        My.Settings.Username = ""
        Dim login = LoginWindow()
        login.Show()
        login.txtUsername.Text = "someone"
        Using dialogs As New Dialogs()
            login.btnLogin.PerformClick()
            Assert.Equal({"Please enter a username and/or password"}, dialogs.Texts)
        End Using
        Assert.Equal("", login.txtAccount.Text)
        Assert.True(login.Visible)
    End Sub

    <Fact>
    Public Sub GetAnAccountWithPasswordsThatDifferAsksNothing()
        My.Settings.Username = ""
        Dim login = LoginWindow()
        login.Show()
        Using dialogs As New Dialogs("new@example.test", "first", "second")
            ClickLink(login.lblSignUp)
            Assert.Equal(4, dialogs.Texts.Count)
            Assert.StartsWith("Passwords don't match", dialogs.Texts(3))
        End Using
        Assert.Equal("", login.txtUsername.Text)
    End Sub
End Class
