Public Class MainTests

    Private Function MainWindow(trial As Boolean) As BriviTec.frmMain
        My.Forms.frmMain = Nothing
        My.Forms.frmOptions = Nothing
        values.IsItTrial = trial
        values.TrialExpirationDate = Date.Today.AddDays(7)
        My.Settings.ShowTrialWarning = False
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
        Assert.Equal(3600000, main.tmrTrialLimit.Interval)
        Assert.True(My.Settings.ShowTrialWarning)
    End Sub

    <Fact>
    Public Sub SettingsButtonShowsTheOptions()
        Dim main = MainWindow(False)
        main.Button1.PerformClick()
        Assert.True(My.Forms.frmOptions.Visible)
        Assert.Equal("Settings", My.Forms.frmOptions.Text)
    End Sub

    <Fact>
    Public Sub ConnectWithAMismatchedMasterPasswordConnectsNothing()
        Dim main = MainWindow(False)
        Using dialogs As New Dialogs("master", "other")
            main.btnConnectDNS.PerformClick()
            Assert.StartsWith("You've entered an invalid confirmation master password", dialogs.Texts(2))
        End Using
        Assert.Equal("Invalid master password process creation.", main.ListView1.Items(main.ListView1.Items.Count - 1).SubItems(1).Text)
        Assert.Equal("", My.Settings.DisconnectPassword)
        Assert.Equal("Connect", main.btnConnectDNS.Text)
    End Sub
End Class
