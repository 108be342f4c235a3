Imports System.Security.Principal

''' <summary>
''' Login form that checks the typed credentials against a per-user account file downloaded from the
''' server, offers sign-up, and hands over to frmMain once all checks pass.
''' </summary>
Public Class frmLogin
    Private Sub btnLogin_Click(sender As Object, e As EventArgs) Handles btnLogin.Click
        Call StartLogin()
    End Sub
    Sub StartLogin()
        ' Clears the shared flags first, because they live in a module and would otherwise keep
        ' the results of an earlier attempt.
        IsItTrial = False
        TrialExpired = False
        PasswordOK = False
        AccountOK = False
        If txtUsername.Text = "" Or txtPassword.Text = "" Then
            MessageBox.Show("Please enter a username and/or password", "NordaVan", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            '   Try Get account information from WebServer
            Try
                txtAccount.Text = LoadeSiteContent("https://app.accounts.example/ad_clients/" & txtUsername.Text & ".cnf")

                ' Check whether the account is a Trial account
                If txtAccount.Lines(0).Contains("trial") Then
                    ' Account is a trial account. Set variable.
                    IsItTrial = True
                End If

                'If account is a TRIAL, get Expiration date
                If IsItTrial = True Then
                    ' The date must match dd/MM/yyyy exactly, for example 05/03/2025. Any other
                    ' format throws and ends up in the catch block.
                    TrialExpirationDate = DateTime.ParseExact(txtAccount.Lines(6), "dd/MM/yyyy", Nothing)
                End If

                ' This is a plain, case-sensitive string comparison with the stored line.
                ' PasswordOK stays False on a mismatch.
                If txtPassword.Text <> txtAccount.Lines(3) Then
                    MessageBox.Show("Incorrect password. Please try to re-enter your password and click the 'Connect' button.", "NordaVan", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    PasswordOK = True
                End If

                ' Only the exact text "disabled" blocks the account. Any other value on that line
                ' counts as active.
                If txtAccount.Lines(4) = "disabled" Then
                    MessageBox.Show("Account is disabled. If this is an error, please contact our support or renew your subscription.", "NordaVan", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    AccountOK = True
                End If
            ' Error catching: if can't access account file, the username does not exist
            Catch ex As Exception
                MessageBox.Show("Incorrect account username and/or password.", "NordaVan", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

        'Check if Trial has expired
        If IsItTrial = True Then
            ' The comparison is strict. With an end date of 05/03 the trial still works on 05/03
            ' and counts as expired from 06/03.
            If TrialExpirationDate < Date.Today Then
                TrialExpired = True
                MessageBox.Show("Your trial has expired. Please purchase a full license at NordaVan.com", "NordaVan", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Opens the purchase page in the default browser after the expiry message.
                System.Diagnostics.Process.Start("https://www.nordavan.com/stop-porn/best-porn-blocker/")
            End If
        End If

        Try
            ' All three results must agree. A failed download leaves PasswordOK and AccountOK
            ' False, so nothing is saved or opened.
            If PasswordOK = True And AccountOK = True And TrialExpired = False Then
                ' Saves the credentials so frmLogin_Load can prefill them, and auto-login, on the
                ' next start.
                My.Settings.Username = txtUsername.Text
                My.Settings.Password = txtPassword.Text
                My.Settings.Save()
                ' Copies the credentials into the module fields, where other forms can read them.
                username = txtUsername.Text
                password = txtPassword.Text
                frmMain.Show()
                ' Hides the form instead of closing it, so the form object stays alive behind
                ' frmMain.
                Me.Hide()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Private Sub lblForgotPassword_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblForgotPassword.LinkClicked
        Process.Start("https://www.nordavan.com/contact/")
    End Sub

    Private Sub lblSignUp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblSignUp.LinkClicked

        Dim EmailPrompt As String = "Please enter your email address (used to confirm the account):"
        Dim PasswordPrompt As String = "Please enter a password for your account:"
        Dim ConfirmPrompt As String = "Please confirm your password:"
        Dim Title As String = "NordaVan"

        Dim FirstPassword As String, SecondPassword As String

        ' InputBox returns an empty string when cancelled, so cancelling any prompt is caught by
        ' the check below.
        email = InputBox(EmailPrompt, Title)
        FirstPassword = InputBox(PasswordPrompt, Title)
        SecondPassword = InputBox(ConfirmPrompt, Title)

        If FirstPassword <> SecondPassword Or FirstPassword = "" Or SecondPassword = "" Or email = "" Then
            MessageBox.Show("Passwords don't match or you've entered an invalid email/password. Please try again.", "NordaVan", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim webclient As New Net.WebClient()
            Dim response_status As String = Nothing
            Try
                ' Both values are escaped, so characters such as @, & or spaces cannot break the
                ' query string.
                webclient.DownloadData("https://app.accounts.example/WebHookSubscribe.aspx?email=" + Uri.EscapeDataString(email) + "&p=" & Uri.EscapeDataString(FirstPassword))
                ' The server reports the outcome in a custom ADStatus response header, not in the
                ' body.
                response_status = webclient.ResponseHeaders.Get("ADStatus")
            Catch ex As Exception
                ' No answer from the server: the error message below is shown.
            End Try
            ' response_status is still Nothing if the request threw, so that case falls through to
            ' the generic error message.
            If response_status = "OK" Then
                MessageBox.Show("Account created successfuly." + Environment.NewLine + "Username: " + email + Environment.NewLine + "Password: " & FirstPassword, "NordaVan", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The email doubles as the username. Prefilling both fields lets the user log in
                ' straight away.
                txtUsername.Text = email
                txtPassword.Text = FirstPassword
            Else
                If response_status = "account_exists" Then
                    MessageBox.Show("Account with this email address already exists.", "NordaVan", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Error while creating the account. Please visit NordaVan.com or contact our support team for more information.", "NordaVan", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

        End If

    End Sub

    Private Sub frmLogin_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            'Check if application is run with adminsitrative rights. This is required to change the DNS settings.
            Dim windowsIdentity As WindowsIdentity = WindowsIdentity.GetCurrent()
            Dim windowsPrincipal As WindowsPrincipal = New WindowsPrincipal(windowsIdentity)
            ' Only warns. Loading continues even without administrator rights.
            If Not windowsPrincipal.IsInRole(WindowsBuiltInRole.Administrator) Then
                MessageBox.Show("NordaVan requires launching the application as administrator in order to connect your computer to our network" & Environment.NewLine & "Please exit the app and try to re-launch as administrator.", "NordaVan", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            'Do nothing
        End Try

        'Update settings if new release
        If My.Settings.UpgradeRequired Then
            ' Pulls saved values over from the previous version's settings. Clearing the flag
            ' makes this run once per new version.
            My.Settings.Upgrade()
            My.Settings.UpgradeRequired = False
            My.Settings.Save()
        End If

        'Check if credentials are stored, if so: start
        If Not My.Settings.Username.Equals("") Then
            txtUsername.Text = My.Settings.Username
            txtPassword.Text = My.Settings.Password
            username = txtUsername.Text
            password = txtPassword.Text

            'Start automatically
            If My.Settings.AutoStart = True Then
                ' Minimized before the automatic login. If the login fails, the form simply stays
                ' minimized with its error messages.
                Me.WindowState = FormWindowState.Minimized
                Call StartLogin()
            End If

        End If

    End Sub

    Private Sub lblVisitHomepage_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblVisitHomepage.LinkClicked
        Process.Start("https://www.nordavan.com/")
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        End
    End Sub
End Class
