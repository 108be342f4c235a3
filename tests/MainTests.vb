''' <summary>
''' These tests cover the main window's trial and full-version setup and its DNS connect and
''' disconnect buttons. MainWindow resets the main and options forms, sets the trial flags in values
''' and clears the settings that trigger prompts. It then shows a new main form, so its load code
''' runs with those values. Connect and disconnect are checked through StandIns: each up adapter's
''' DNS list and the flush count in the state folder, and the log column of the main window's list.
''' Dialogs supplies the master passwords and the per-adapter confirmations.
''' </summary>
Public Class MainTests

    Private Function MainWindow(trial As Boolean) As BriviTec.frmMain
        My.Forms.frmMain = Nothing
        ' Reset with frmMain, so the options form checked later is the one this main window's load
        ' configured.
        My.Forms.frmOptions = Nothing
        values.IsItTrial = trial
        ' A date a week ahead keeps the trial unexpired.
        values.TrialExpirationDate = Date.Today.AddDays(7)
        ' Turned off here so TrialLoadsLimited can see the trial load turn it back on.
        My.Settings.ShowTrialWarning = False
        ' An empty master password makes Connect ask for a new one, which is what the mismatch
        ' test answers.
        My.Settings.DisconnectPassword = ""
        Dim main = My.Forms.frmMain
        main.Show()
        Return main
    End Function

    <Fact>
    Public Sub FullVersionLoads()
        Dim main = MainWindow(False)
        Assert.Equal("2.1 |", main.lblVersion.Text)
        Assert.True(main.checkAutostart.Enabled)
        Assert.True(My.Forms.frmOptions.chkTimeRestriction.Enabled)
        Assert.False(main.tmrTrialLimit.Enabled)
    End Sub

    <Fact>
    Public Sub TrialLoadsLimited()
        Dim main = MainWindow(True)
        Assert.Equal("2.1 | (Limited Trial)", main.lblVersion.Text)
        Assert.False(main.checkAutostart.Enabled)
        Assert.False(main.checkAutostart.Checked)
        Assert.False(My.Forms.frmOptions.chkTimeRestriction.Enabled)
        Assert.EndsWith(" This feature is disabled in the trial version.", main.lblInfo1.Text)
        Assert.True(main.tmrTrialLimit.Enabled)
        ' 3,600,000 ms is one hour.
        Assert.Equal(3600000, main.tmrTrialLimit.Interval)
        Assert.True(My.Settings.ShowTrialWarning)
    End Sub

    <Fact>
    Public Sub SettingsButtonShowsTheOptions()
        Dim main = MainWindow(False)
        main.btnSettings.PerformClick()
        Assert.True(My.Forms.frmOptions.Visible)
        Assert.Equal("Settings", My.Forms.frmOptions.Text)
    End Sub

    <Fact>
    Public Sub ConnectWithAMismatchedMasterPasswordConnectsNothing()
        Dim main = MainWindow(False)
        ' Two input boxes take the new and confirmation passwords, so Texts(2) is the third
        ' dialog, the error message.
        Using dialogs As New Dialogs("master", "other")
            main.btnConnectDNS.PerformClick()
            Assert.StartsWith("You've entered an invalid confirmation master password", dialogs.Texts(2))
        End Using
        Assert.Equal("Invalid master password process creation.", LogOf(main).Last())
        ' The mismatch stores no password, and the button keeps its caption.
        Assert.Equal("", My.Settings.DisconnectPassword)
        Assert.Equal("Connect", main.btnConnectDNS.Text)
    End Sub

    <Theory>
    <InlineData(False, "dns.txt")>
    <InlineData(True, "dns_server.txt")>
    Public Sub ConnectPutsTheFilterFirstOnEachUpAdapter(trial As Boolean, file As String)
        ' The expected filter address is the trimmed text of the downloaded file: dns.txt for the
        ' full version, dns_server.txt for the trial.
        Dim address = IO.File.ReadAllText(Download(file)).Trim()
        Dim main = MainWindow(trial)
        ' A master password is already set, so Connect opens no input box, and none is answered
        ' here.
        My.Settings.DisconnectPassword = "master"
        ' With no arguments each adapter's list starts empty.
        SetDnsLists()
        Dim flushed = Flushes()
        main.btnConnectDNS.PerformClick()
        Assert.NotEmpty(UpAdapters())
        ' The filter address must come first and be followed by at least one more entry.
        Assert.All(DnsLists(), Sub(list) Assert.StartsWith(address & ",", list))
        ' A single flush for the whole connect, not one per adapter.
        Assert.Equal(flushed + 1, Flushes())
        Assert.Contains("Content blocking has been activated.", LogOf(main))
        Assert.Equal("Reconnect", main.btnConnectDNS.Text)
    End Sub

    <Fact>
    Public Sub ConnectToADownloadThatIsNoAddressTouchesNoAdapter()
        ' The published text is kept so the Finally can restore it for the tests that read the
        ' same file.
        Dim file = Download("dns.txt"), published = IO.File.ReadAllText(file)
        Dim main = MainWindow(False)
        My.Settings.DisconnectPassword = "master"
        ' A marker address that shows whether any adapter's list was rewritten.
        SetDnsLists("127.0.0.9")
        Dim flushed = Flushes()
        IO.File.WriteAllText(file, "no address")
        Try
            main.btnConnectDNS.PerformClick()
        Finally
            IO.File.WriteAllText(file, published)
        End Try
        Assert.Contains("Invalid DNS server address.", LogOf(main))
        Assert.All(DnsLists(), Sub(list) Assert.Equal("127.0.0.9", list))
        Assert.Equal(flushed, Flushes())
    End Sub

    <Fact>
    Public Sub DisconnectAsksTheMasterPasswordThenEachAdapter()
        Dim main = MainWindow(False)
        ' With no master password set, both answers create it as "master".
        Using dialogs As New Dialogs("master", "master")
            main.btnConnectDNS.PerformClick()
        End Using
        ' The settings file keeps no trace of the master password itself.
        Assert.DoesNotContain("master", My.Settings.DisconnectPassword)
        SetDnsLists("127.0.0.9")
        Dim flushed = Flushes()
        ' Texts(1) is the message shown after the first input box.
        Using dialogs As New Dialogs("wrong")
            main.btnDisconnectDNS.PerformClick()
            Assert.Equal("Invalid master password. Please try again.", dialogs.Texts(1))
        End Using
        Assert.All(DnsLists(), Sub(list) Assert.Equal("127.0.0.9", list))
        ' After the master password, one "Yes" per up adapter answers each adapter's confirmation.
        Using dialogs As New Dialogs({"master"}.Concat(UpAdapters().Select(Function(adapter) "Yes")).ToArray())
            main.btnDisconnectDNS.PerformClick()
        End Using
        Assert.All(DnsLists(), Sub(list) Assert.Equal("", list))
        Assert.Equal(flushed + 1, Flushes())
        Assert.All(UpAdapters(), Sub(adapter) Assert.Contains(adapter & " has been disconnected.", LogOf(main)))
    End Sub
End Class
