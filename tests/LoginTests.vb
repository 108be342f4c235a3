Public Class LoginTests

    ' A new login window, shown with these stored credentials and AutoStart off.
    Private Function LoginWindow(Optional username As String = "", Optional password As String = "") As frmLogin
        ' Assigning Nothing to a My.Forms default instance makes the next access build a new form,
        ' so no fields or handlers carry over from an earlier test.
        My.Forms.frmLogin = Nothing
        My.Forms.frmMain = Nothing
        ' Cleared so the check on values.username after Show can only pass if loading the form set
        ' it.
        values.username = Nothing
        My.Settings.Username = username
        My.Settings.Password = password
        My.Settings.AutoStart = False
        My.Settings.Save()
        ' Show runs the form's load code; the open Dialogs answers any box that code raises, so
        ' the test does not hang.
        Using dialogs As New Dialogs()
            My.Forms.frmLogin.Show()
        End Using
        Return My.Forms.frmLogin
    End Function

    <Fact>
    Public Sub StartFillsInTheStoredCredentials()
        Dim login = LoginWindow("stored@example.test", "stored-pw")
        Assert.Equal("stored@example.test", login.txtUsername.Text)
        Assert.Equal("stored-pw", login.txtPassword.Text)
        Assert.Equal("stored@example.test", values.username)
    End Sub

    <Fact>
    Public Sub LoginWithAnEmptyFieldFetchesNothing()
        Dim login = LoginWindow()
        login.txtUsername.Text = "someone"
        Using dialogs As New Dialogs()
            ' Only the username is filled, so the click shows one message box, which Dialogs
            ' answers with OK.
            login.btnLogin.PerformClick()
            Assert.Equal({"Please enter a username and/or password"}, dialogs.Texts)
        End Using
        Assert.Equal("", login.txtAccount.Text)
        Assert.True(login.Visible)
    End Sub

    <Fact>
    Public Sub GetAnAccountChecksThePasswordsThenCreatesItOnce()
        Dim email = Guid.NewGuid().ToString("N") & "@example.test"
        Dim login = LoginWindow()
        ' The three answers fill the email, password and confirmation input boxes, so Texts(3) is
        ' the fourth dialog, the mismatch message.
        Using dialogs As New Dialogs(email, "first", "second")
            ClickLink(login.lblSignUp)
            Assert.Equal(4, dialogs.Texts.Count)
            Assert.StartsWith("Passwords don't match", dialogs.Texts(3))
        End Using
        Assert.Equal("", login.txtUsername.Text)
        ' With the network down (a proxy that refuses) the server's error is shown instead of a crash.
        Dim proxy = Net.WebRequest.DefaultWebProxy
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:1")
        Try
            Using dialogs As New Dialogs(email, "salt&pepper", "salt&pepper")
                ClickLink(login.lblSignUp)
                Assert.StartsWith("Error while creating the account.", dialogs.Texts(3))
            End Using
        Finally
            Net.WebRequest.DefaultWebProxy = proxy
        End Try
        ' Nothing was asked for the mismatch or without a network, so the same email is still new.
        Using dialogs As New Dialogs(email, "salt&pepper", "salt&pepper")
            ClickLink(login.lblSignUp)
            Assert.StartsWith("Account created successfuly.", dialogs.Texts(3))
        End Using
        Assert.Equal(email, login.txtUsername.Text)
        Assert.Equal("salt&pepper", login.txtPassword.Text)
        ' The account holds the whole password, "&" included.
        Assert.Equal("salt&pepper", values.LoadeSiteContent("https://app.accounts.example/ad_clients/" & email & ".cnf").Split({vbCrLf}, StringSplitOptions.None)(3))
        Using dialogs As New Dialogs(email, "other", "other")
            ClickLink(login.lblSignUp)
            Assert.Equal("Account with this email address already exists.", dialogs.Texts(3))
        End Using
    End Sub

    <Fact>
    Public Sub LoginRefusesUnknownUsersWrongPasswordsAndExpiredTrials()
        Dim email = Guid.NewGuid().ToString("N") & "@example.test"
        Call New Net.WebClient().DownloadString("https://app.accounts.example/WebHookSubscribe.aspx?email=" & email & "&p=right")
        Dim login = LoginWindow()
        login.txtUsername.Text = "unknown-" & email
        login.txtPassword.Text = "right"
        Using dialogs As New Dialogs()
            login.btnLogin.PerformClick()
            Assert.Equal({"Incorrect account username and/or password."}, dialogs.Texts)
        End Using
        login.txtUsername.Text = email
        For Each password In {"wrong", "right"}
            login.txtPassword.Text = password
            Using dialogs As New Dialogs()
                ' The purchase page's Process.Start throws under Mono, after the message.
                Assert.Throws(Of ComponentModel.Win32Exception)(Sub() login.btnLogin.PerformClick())
                Assert.Equal(password = "wrong", dialogs.Texts(0).StartsWith("Incorrect password."))
                Assert.StartsWith("Your trial has expired.", dialogs.Texts.Last())
            End Using
            Assert.True(values.TrialExpired)
        Next
        ' An expired trial never shows the main window, and the stored username stays the empty
        ' one LoginWindow saved.
        Assert.False(My.Forms.frmMain.Visible)
        Assert.Equal("", My.Settings.Username)
    End Sub
End Class
