<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ColumnHeader1 As System.Windows.Forms.ColumnHeader
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblInfo1 = New System.Windows.Forms.Label()
        Me.btnDisconnectDNS = New System.Windows.Forms.Button()
        Me.checkAutostart = New System.Windows.Forms.CheckBox()
        Me.txtAccount = New System.Windows.Forms.TextBox()
        Me.btnConnectDNS = New System.Windows.Forms.Button()
        Me.checkDisableDisconnect = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblVersion = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblSupport = New System.Windows.Forms.LinkLabel()
        Me.lblNetworkAdapters = New System.Windows.Forms.LinkLabel()
        Me.mainTrayIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.trayRightClick = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OpenAD = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitAD = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnSettings = New System.Windows.Forms.Button()
        Me.tmrTrialLimit = New System.Windows.Forms.Timer(Me.components)
        Me.pbLogo = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tmrCleanup = New System.Windows.Forms.Timer(Me.components)
        Me.btnLogOut = New System.Windows.Forms.Button()
        ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.trayRightClick.SuspendLayout()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ColumnHeader1
        '
        ColumnHeader1.Text = "Date/Time"
        ColumnHeader1.Width = 122
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblInfo1)
        Me.GroupBox1.Controls.Add(Me.btnDisconnectDNS)
        Me.GroupBox1.Controls.Add(Me.checkAutostart)
        Me.GroupBox1.Controls.Add(Me.txtAccount)
        Me.GroupBox1.Controls.Add(Me.btnConnectDNS)
        Me.GroupBox1.Controls.Add(Me.checkDisableDisconnect)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 152)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(378, 106)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Content Filtering:"
        '
        'lblInfo1
        '
        Me.lblInfo1.AutoSize = True
        Me.lblInfo1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblInfo1.Location = New System.Drawing.Point(17, 70)
        Me.lblInfo1.MaximumSize = New System.Drawing.Size(350, 0)
        Me.lblInfo1.Name = "lblInfo1"
        Me.lblInfo1.Size = New System.Drawing.Size(342, 26)
        Me.lblInfo1.TabIndex = 12
        Me.lblInfo1.Text = "* Productivity mode blocks social media and other distracting non-adult websites."
        '
        'btnDisconnectDNS
        '
        Me.btnDisconnectDNS.Location = New System.Drawing.Point(12, 25)
        Me.btnDisconnectDNS.Name = "btnDisconnectDNS"
        Me.btnDisconnectDNS.Size = New System.Drawing.Size(90, 36)
        Me.btnDisconnectDNS.TabIndex = 6
        Me.btnDisconnectDNS.Text = "Disconnect"
        Me.btnDisconnectDNS.UseVisualStyleBackColor = True
        '
        'checkAutostart
        '
        Me.checkAutostart.AutoSize = True
        Me.checkAutostart.Checked = True
        Me.checkAutostart.CheckState = System.Windows.Forms.CheckState.Checked
        Me.checkAutostart.Location = New System.Drawing.Point(257, 46)
        Me.checkAutostart.Name = "checkAutostart"
        Me.checkAutostart.Size = New System.Drawing.Size(115, 17)
        Me.checkAutostart.TabIndex = 11
        Me.checkAutostart.Text = "Use nearest server"
        Me.checkAutostart.UseVisualStyleBackColor = True
        '
        'txtAccount
        '
        Me.txtAccount.Location = New System.Drawing.Point(-60, 18)
        Me.txtAccount.Multiline = True
        Me.txtAccount.Name = "txtAccount"
        Me.txtAccount.Size = New System.Drawing.Size(94, 44)
        Me.txtAccount.TabIndex = 5
        Me.txtAccount.Visible = False
        '
        'btnConnectDNS
        '
        Me.btnConnectDNS.Location = New System.Drawing.Point(107, 25)
        Me.btnConnectDNS.Name = "btnConnectDNS"
        Me.btnConnectDNS.Size = New System.Drawing.Size(145, 36)
        Me.btnConnectDNS.TabIndex = 1
        Me.btnConnectDNS.Text = "Connect"
        Me.btnConnectDNS.UseVisualStyleBackColor = True
        '
        'checkDisableDisconnect
        '
        Me.checkDisableDisconnect.AutoSize = True
        Me.checkDisableDisconnect.Enabled = False
        Me.checkDisableDisconnect.Location = New System.Drawing.Point(257, 26)
        Me.checkDisableDisconnect.Name = "checkDisableDisconnect"
        Me.checkDisableDisconnect.Size = New System.Drawing.Size(110, 17)
        Me.checkDisableDisconnect.TabIndex = 8
        Me.checkDisableDisconnect.Text = "Productivity mode"
        Me.ToolTip1.SetToolTip(Me.checkDisableDisconnect, "This feature is disabled in the trial version.")
        Me.checkDisableDisconnect.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ListView1)
        Me.GroupBox3.Controls.Add(Me.lblNetworkAdapters)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 265)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(378, 155)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Connection Log:"
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {ColumnHeader1, Me.ColumnHeader2})
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(9, 18)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(362, 130)
        Me.ListView1.TabIndex = 0
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Information"
        Me.ColumnHeader2.Width = 232
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.lblVersion})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 457)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(400, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 6
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(48, 17)
        Me.ToolStripStatusLabel1.Text = "Version:"
        '
        'lblVersion
        '
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(28, 17)
        Me.lblVersion.Text = "2.1 |"
        '
        'lblSupport
        '
        Me.lblSupport.AutoSize = True
        Me.lblSupport.Location = New System.Drawing.Point(77, 462)
        Me.lblSupport.Name = "lblSupport"
        Me.lblSupport.Size = New System.Drawing.Size(44, 13)
        Me.lblSupport.TabIndex = 9
        Me.lblSupport.TabStop = True
        Me.lblSupport.Text = "Support"
        '
        'lblNetworkAdapters
        '
        Me.lblNetworkAdapters.AutoSize = True
        Me.lblNetworkAdapters.Location = New System.Drawing.Point(257, -5)
        Me.lblNetworkAdapters.Name = "lblNetworkAdapters"
        Me.lblNetworkAdapters.Size = New System.Drawing.Size(121, 13)
        Me.lblNetworkAdapters.TabIndex = 10
        Me.lblNetworkAdapters.TabStop = True
        Me.lblNetworkAdapters.Text = "Open Network Adapters"
        Me.lblNetworkAdapters.Visible = False
        '
        'mainTrayIcon
        '
        Me.mainTrayIcon.ContextMenuStrip = Me.trayRightClick
        Me.mainTrayIcon.Icon = CType(resources.GetObject("mainTrayIcon.Icon"), System.Drawing.Icon)
        Me.mainTrayIcon.Text = "NordaVan"
        Me.mainTrayIcon.Visible = True
        '
        'trayRightClick
        '
        Me.trayRightClick.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenAD, Me.ExitAD})
        Me.trayRightClick.Name = "trayRightClick"
        Me.trayRightClick.Size = New System.Drawing.Size(183, 48)
        '
        'OpenAD
        '
        Me.OpenAD.Name = "OpenAD"
        Me.OpenAD.Size = New System.Drawing.Size(182, 22)
        Me.OpenAD.Text = "Open Nordavan"
        Me.OpenAD.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'ExitAD
        '
        Me.ExitAD.Name = "ExitAD"
        Me.ExitAD.Size = New System.Drawing.Size(182, 22)
        Me.ExitAD.Text = "Exit Nordavan"
        '
        'btnSettings
        '
        Me.btnSettings.Location = New System.Drawing.Point(281, 424)
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Size = New System.Drawing.Size(109, 28)
        Me.btnSettings.TabIndex = 11
        Me.btnSettings.Text = "Settings"
        Me.btnSettings.UseVisualStyleBackColor = True
        '
        'tmrTrialLimit
        '
        Me.tmrTrialLimit.Interval = 1000
        '
        'pbLogo
        '
        Me.pbLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbLogo.Image = My.Resources.Resources.ad_logo_4
        Me.pbLogo.Location = New System.Drawing.Point(9, 9)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(380, 130)
        Me.pbLogo.TabIndex = 7
        Me.pbLogo.TabStop = False
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = False
        '
        'tmrCleanup
        '
        Me.tmrCleanup.Enabled = True
        Me.tmrCleanup.Interval = 1000
        '
        'btnLogOut
        '
        Me.btnLogOut.Location = New System.Drawing.Point(197, 424)
        Me.btnLogOut.Name = "btnLogOut"
        Me.btnLogOut.Size = New System.Drawing.Size(78, 28)
        Me.btnLogOut.TabIndex = 12
        Me.btnLogOut.Text = "Log out"
        Me.btnLogOut.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 479)
        Me.Controls.Add(Me.btnLogOut)
        Me.Controls.Add(Me.btnSettings)
        Me.Controls.Add(Me.lblSupport)
        Me.Controls.Add(Me.pbLogo)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "NordaVan Porn Blocker"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.trayRightClick.ResumeLayout(False)
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents ListView1 As ListView
    Friend WithEvents ColumnHeader2 As ColumnHeader
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents lblVersion As ToolStripStatusLabel
    Friend WithEvents pbLogo As PictureBox
    Friend WithEvents checkDisableDisconnect As CheckBox
    Friend WithEvents lblSupport As LinkLabel
    Friend WithEvents lblNetworkAdapters As LinkLabel
    Friend WithEvents checkAutostart As CheckBox
    Friend WithEvents mainTrayIcon As NotifyIcon
    Friend WithEvents trayRightClick As ContextMenuStrip
    Friend WithEvents OpenAD As ToolStripMenuItem
    Friend WithEvents ExitAD As ToolStripMenuItem
    Friend WithEvents btnConnectDNS As Button
    Friend WithEvents txtAccount As TextBox
    Friend WithEvents btnDisconnectDNS As Button
    Friend WithEvents btnSettings As Button
    Friend WithEvents lblInfo1 As Label
    Friend WithEvents tmrTrialLimit As Timer
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents tmrCleanup As Timer
    Friend WithEvents btnLogOut As Button
End Class
