' Main window of a DNS-based content blocker: it points each network adapter that is up at one
' filtering DNS server, and can undo that. Connecting fetches the server address as text from the
' web, checks that it parses as an IP address, then clears and rewrites adapter DNS settings with
' wmic and netsh and flushes the resolver cache with ipconfig. A master password, saved in
' My.Settings only as a salted PBKDF2 hash, is created on the first connect and must be re-entered
' to disconnect. In trial mode an hourly timer resets the adapters and ends the program once the
' expiry date has passed. Closing the window only hides it to the tray.
Imports System.Net
Imports System.Net.NetworkInformation
Imports Microsoft.Win32

Public Class frmMain
    ''' <summary>
    ''' Opened by lblSupport. frmMain_Load replaces it with the trial instructions page when running
    ''' as a trial.
    ''' </summary>
    Private SupportURL As String = "https://www.filter-vendor.example/stop-porn/best-porn-blocker/vpn-instructions/"
    Private AppVersion As String = "2.1 |"
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Trial mode turns off autostart and frmOptions' time restriction before the form is
        ' shown, so the user cannot enable them.
        If values.IsItTrial Then
            checkAutostart.Checked = False
            checkAutostart.Enabled = False
            frmOptions.chkTimeRestriction.Enabled = False
            lblVersion.Text = AppVersion & " (Limited Trial)"
            lblInfo1.Text = lblInfo1.Text & " This feature is disabled in the trial version."
            SupportURL = "https://www.filter-vendor.example/stop-porn/best-porn-blocker/free-instructions/"
            ' 3,600,000 ms is 60 × 60 × 1000, one hour between expiry checks.
            tmrTrialLimit.Interval = 3600000 'check every hour to see if trial has elapsed
            tmrTrialLimit.Enabled = True
            If My.Settings.ShowTrialWarning Then
                MessageBox.Show("Welcome to NordaVan." & Environment.NewLine & Environment.NewLine & "In the trial version, the productivity mode, as well as the usage of different kinds of content blocking levels is disabled." & Environment.NewLine & Environment.NewLine & "At the end of the trial, if you like our software, you can subscribe for the full version on our website." & Environment.NewLine & Environment.NewLine & "Your trial expires on: " & values.TrialExpirationDate)
                Process.Start("https://www.filter-vendor.example")
            End If
        Else
            lblVersion.Text = AppVersion
        End If
        ' When trial mode finds the flag False, it is set back to True and saved, so the next
        ' trial launch shows the welcome warning again.
        If My.Settings.ShowTrialWarning = False And values.IsItTrial = True Then
            My.Settings.ShowTrialWarning = True
            My.Settings.Save()
        End If
    End Sub

    Private Sub lblSupport_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblSupport.LinkClicked
        Process.Start(SupportURL)
    End Sub
    Private Sub lblNetworkAdapters_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblNetworkAdapters.LinkClicked
        Process.Start("NCPA.cpl")
    End Sub

    Private Sub mainTrayIcon_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles mainTrayIcon.MouseDoubleClick
        Show()
    End Sub

    Private Sub OpenAD_Click(sender As Object, e As EventArgs) Handles OpenAD.Click
        Show()
    End Sub

    ''' <summary>
    ''' End is needed here because frmMain_FormClosing cancels every close, so closing the window
    ''' never stops the process.
    ''' </summary>
    Private Sub ExitAD_Click(sender As Object, e As EventArgs) Handles ExitAD.Click
        End
    End Sub

    Public Sub UpdateListView(message As String)
        ' Add returns the new ListViewItem, whose text becomes the timestamp column; the message
        ' goes into the second column.
        ListView1.Items.Add(DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss")).SubItems.Add(message)
        ' The item was just added, so Count - 1 is always a valid index here.
        ListView1.TopItem = ListView1.Items.Item(ListView1.Items.Count - 1)   'scroll to bottom
    End Sub

    Private Sub btnConnectDNS_Click(sender As Object, e As EventArgs) Handles btnConnectDNS.Click
        ListView1.Items.Clear()
        UpdateListView("Start connection...")
        Try
            UpdateListView("Username and password are OK")
            My.Settings.Username = values.username
            My.Settings.Password = values.password
            My.Settings.Save()

            ' An empty setting means no master password has been created yet.
            If My.Settings.DisconnectPassword = "" Then
                Dim master_password_prompt As String = "Please enter a master password that you can later use to disable the NordaVan Blocker service:"
                Dim title = "NordaVan Master Password"
                Dim master_password = InputBox(master_password_prompt, title)
                Dim reenter_master_password_prompt As String = "Please confirm your master password:"
                Dim reenter_master_password = InputBox(reenter_master_password_prompt, title)
                ' A mismatch or either entry left empty rejects the password. Nothing is saved and
                ' ConnectDNS is not called, so the next click asks again.
                If master_password <> reenter_master_password Or master_password = "" Or reenter_master_password = "" Then
                    MsgBox("You've entered an invalid confirmation master password. Please try to create a new master password.")
                    UpdateListView("Invalid master password process creation.")
                Else
                    UpdateListView("Master password has been created.")
                    My.Settings.DisconnectPassword = HashMasterPassword(master_password)
                    My.Settings.Save()
                    ConnectDNS()
                    btnConnectDNS.Text = "Reconnect"
                End If
            Else
                ConnectDNS()
                btnConnectDNS.Text = "Reconnect"
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Public Sub ConnectDNS()
        Dim DNS As String
        ' Trial and full versions read the server address from different text files.
        If Not values.IsItTrial Then
            DNS = values.LoadeSiteContent("https://filter-vendor.example/download/dns.txt")
        Else
            DNS = values.LoadeSiteContent("https://filter-vendor.example/download/dns_server.txt")
        End If
        Dim dnsAddress As IPAddress = Nothing
        If DNS Is Nothing OrElse Not IPAddress.TryParse(DNS.Trim(), dnsAddress) Then
            UpdateListView("Invalid DNS server address.")
            Exit Sub
        End If
        ' The text is rebuilt from the parsed address, so only address characters are placed into
        ' the command lines below.
        DNS = dnsAddress.ToString()
        Try

            Dim cleardns As New Process
            ' An empty server list clears the statically set DNS servers on IP-enabled adapters
            ' before the new one is added.
            Dim cleardns_info As New ProcessStartInfo("wmic", "nicconfig where (IPEnabled=TRUE) call SetDNSServerSearchOrder ()")
            cleardns.StartInfo = cleardns_info
            cleardns.StartInfo.UseShellExecute = False
            cleardns.StartInfo.RedirectStandardOutput = True
            cleardns.Start()
            cleardns.WaitForExit()
            UpdateListView("Cleared previous DNS servers.")

            ' Only adapters that are up get the address, added through netsh at index 1 so it is
            ' tried first.
            For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces
                If nic.OperationalStatus = OperationalStatus.Up Then
                    Dim myProcess As New Process
                    Dim PsI As New ProcessStartInfo("netsh", "interface ip add dns name=""" & nic.Name & """ " & DNS & " 1")
                    myProcess.StartInfo = PsI
                    myProcess.StartInfo.UseShellExecute = False
                    myProcess.StartInfo.RedirectStandardOutput = True
                    myProcess.Start()
                    myProcess.WaitForExit()
                    UpdateListView(nic.Name & " connected to NordaVan.")
                End If
            Next
        Catch ex As Exception
            ' An error here is shown but does not stop the wmic step that follows.
            MessageBox.Show(ex.ToString())
        End Try

        Try
            Dim myProcess As New Process
            ' The same address is passed as both primary and secondary server, so a fallback still
            ' goes to the filter.
            Dim PsI As New ProcessStartInfo("wmic", "nicconfig where (IPEnabled=TRUE) call SetDNSServerSearchOrder (""" & DNS & """, """ & DNS & """)")

            'I put the first DNS as primary and the second as the the second one that will be used when the first DNS server does
            myProcess.StartInfo = PsI
            myProcess.StartInfo.UseShellExecute = False
            myProcess.StartInfo.RedirectStandardOutput = True
            myProcess.Start()
            myProcess.WaitForExit()
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
            ' If this step fails, the method returns before the cache flush and the success
            ' messages.
            Exit Sub
        End Try
        FlushDnsCache()

        UpdateListView("Content blocking has been activated.")
        UpdateListView("Thank you for the support <3")
    End Sub


    ''' <summary>
    ''' WaitForExit keeps callers in order, so their later log lines appear only after the flush has
    ''' finished.
    ''' </summary>
    Public Sub FlushDnsCache()
        Dim proc As New Process
        proc.StartInfo.FileName = "ipconfig"
        proc.StartInfo.Arguments = "/flushdns "
        proc.StartInfo.UseShellExecute = False
        proc.StartInfo.RedirectStandardOutput = True
        proc.Start()
        proc.WaitForExit()
    End Sub

    ''' <summary>
    ''' The master password is stored only as "salt:hash" in Base64 (PBKDF2 with SHA-256). A new
    ''' salt is made unless a stored value gives it, so the result equals that stored value only
    ''' for the same password.
    ''' </summary>
    Private Function HashMasterPassword(master_password As String, Optional stored As String = "") As String
        ' With no stored value, the throwaway Rfc2898DeriveBytes supplies a random 16-byte salt.
        ' Otherwise the Base64 text before the first colon is decoded and reused.
        Dim salt = If(stored = "", New System.Security.Cryptography.Rfc2898DeriveBytes(master_password, 16).Salt, Convert.FromBase64String(stored.Split(":"c)(0)))
        Using pbkdf2 As New System.Security.Cryptography.Rfc2898DeriveBytes(master_password, salt, 100000, System.Security.Cryptography.HashAlgorithmName.SHA256)
            ' The result is 32 derived bytes after 100,000 iterations, saved beside its salt so a
            ' later check can recompute the same value.
            Return Convert.ToBase64String(salt) & ":" & Convert.ToBase64String(pbkdf2.GetBytes(32))
        End Using
    End Function

    Private Sub btnDisconnectDNS_Click(sender As Object, e As EventArgs) Handles btnDisconnectDNS.Click
        ListView1.Items.Clear()
        UpdateListView("Begin disconnection...")

        ' When no master password was ever created, disconnecting needs none.
        If My.Settings.DisconnectPassword <> "" Then
            Dim master_password_prompt As String = "Please enter your master password in order to disconnect NordaVan from your computer:"
            Dim title = "NordaVan Master Password"
            Dim input_master_password = InputBox(master_password_prompt, title)
            ' Rehashing the input with the stored salt gives a string equal to the stored one only
            ' when the password matches.
            If HashMasterPassword(input_master_password, My.Settings.DisconnectPassword) = My.Settings.DisconnectPassword Then
                DisconnectDNS(False)
            Else
                MessageBox.Show("Invalid master password. Please try again.")
                UpdateListView("Invalid master password.")
            End If
        Else
            DisconnectDNS(False)
        End If
    End Sub

    ''' <summary>
    ''' False asks about each adapter that is up. True, used on trial expiry, skips prompts and
    ''' resets only a fixed set of common adapter names.
    ''' </summary>
    Public Sub DisconnectDNS(full_reset As Boolean)
        Try
            For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces
                If nic.OperationalStatus = OperationalStatus.Up Then
                    If full_reset = False Then
                        ' Answering No leaves that adapter's DNS servers unchanged and moves on.
                        Dim res = MsgBox("Would you to disable NordaVan for the following network connection: " & nic.Name, MsgBoxStyle.Information + MsgBoxStyle.YesNo, "NordaVan")
                        Select Case res
                            Case MsgBoxResult.Yes
                                Dim myProcess As New Process
                                Dim PsI As New ProcessStartInfo("netsh", "dnsclient delete dnsserver """ & nic.Name & """ all")
                                myProcess.StartInfo = PsI
                                myProcess.StartInfo.UseShellExecute = False
                                myProcess.StartInfo.RedirectStandardOutput = True
                                myProcess.Start()
                                myProcess.WaitForExit()
                                UpdateListView(nic.Name & " has been disconnected.")
                            Case MsgBoxResult.No
                        End Select
                    Else
                        ' Adapters with any other name keep their DNS servers during a full reset.
                        If nic.Name = "Ethernet" Or nic.Name = "Local Area Connection" Or nic.Name = "Wi-Fi" Or nic.Name = "Ethernet0" Then
                            Dim myProcess As New Process
                            Dim PsI As New ProcessStartInfo("netsh", "dnsclient delete dnsserver """ & nic.Name & """ all")
                            myProcess.StartInfo = PsI
                            myProcess.StartInfo.UseShellExecute = False
                            myProcess.StartInfo.RedirectStandardOutput = True
                            myProcess.Start()
                            myProcess.WaitForExit()
                            UpdateListView(nic.Name & " has been disconnected.")
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try

        ' The flush runs even when the loop threw, so cached lookups from the filter are dropped
        ' in either case.
        FlushDnsCache()
    End Sub

    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Cancelling keeps the process and its timers alive; the window comes back through the
        ' tray icon or its Open menu item.
        e.Cancel = True
        Me.Hide()
        mainTrayIcon.BalloonTipText = "Nordavan is minimized"
        mainTrayIcon.BalloonTipTitle = "Nordavan"
        mainTrayIcon.ShowBalloonTip(2)
    End Sub

    Private Sub btnSettings_Click(sender As Object, e As EventArgs) Handles btnSettings.Click
        frmOptions.Show()
    End Sub

    Private Sub tmrTrialLimit_Tick(sender As Object, e As EventArgs) Handles tmrTrialLimit.Tick
        ' Compare is below zero only when the expiry date is earlier than today. Ticks on the
        ' expiry day itself do nothing, and the first tick on the next day triggers the reset.
        If DateTime.Compare(values.TrialExpirationDate, DateTime.Today) < 0 Then
            ' The timer is stopped first so no further tick runs while the message box below is
            ' open.
            tmrTrialLimit.Enabled = False
            DisconnectDNS(True)
            values.TrialExpired = True
            MessageBox.Show("Your NordaVan trial has expired, and adult material is no longer blocked." & Environment.NewLine & Environment.NewLine & "Please purchase a full license at filter-vendor.example", "NordaVan", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Process.Start("https://www.filter-vendor.example/stop-porn/best-porn-blocker/")
            End
        End If
    End Sub

    Private Sub tmrCleanup_Tick(sender As Object, e As EventArgs) Handles tmrCleanup.Tick
        ' Each tick hides the login form, which stays loaded.
        frmLogin.Hide()
    End Sub

    Private Sub btnLogOut_Click(sender As Object, e As EventArgs) Handles btnLogOut.Click
        ' Only the saved password is cleared, so the next start needs it entered again while the
        ' username stays stored.
        My.Settings.Password = ""
        My.Settings.Save()
        End
    End Sub
End Class
