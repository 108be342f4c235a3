<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmOptions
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
        Me.chkTimeRestriction = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'chkTimeRestriction
        '
        Me.chkTimeRestriction.AutoSize = True
        Me.chkTimeRestriction.Location = New System.Drawing.Point(12, 12)
        Me.chkTimeRestriction.Name = "chkTimeRestriction"
        Me.chkTimeRestriction.Size = New System.Drawing.Size(102, 17)
        Me.chkTimeRestriction.TabIndex = 0
        Me.chkTimeRestriction.Text = "Time restriction"
        Me.chkTimeRestriction.UseVisualStyleBackColor = True
        '
        'frmOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(240, 45)
        Me.Controls.Add(Me.chkTimeRestriction)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents chkTimeRestriction As CheckBox
End Class
