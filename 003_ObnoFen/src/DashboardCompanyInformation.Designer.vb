<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DashboardCompanyInformation
    Inherits ObnoFen.DashboardPanel

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlContainer = New System.Windows.Forms.Panel
        Me.lblManageAccount = New ActiveLabel
        Me.lblVersionUpdate3 = New ActiveLabel
        Me.lblVersionUpdate2 = New ActiveLabel
        Me.lblVersionUpdate1 = New ActiveLabel
        Me.lblLastBackup = New ActiveLabel
        Me.lblVersion = New ActiveLabel
        Me.lblCompanyName = New ActiveLabel
        Me.pnlContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlContainer
        '
        Me.pnlContainer.BackColor = System.Drawing.Color.White
        Me.pnlContainer.Controls.Add(Me.lblManageAccount)
        Me.pnlContainer.Controls.Add(Me.lblVersionUpdate3)
        Me.pnlContainer.Controls.Add(Me.lblVersionUpdate2)
        Me.pnlContainer.Controls.Add(Me.lblVersionUpdate1)
        Me.pnlContainer.Controls.Add(Me.lblLastBackup)
        Me.pnlContainer.Controls.Add(Me.lblVersion)
        Me.pnlContainer.Controls.Add(Me.lblCompanyName)
        Me.pnlContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContainer.Location = New System.Drawing.Point(15, 31)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(574, 251)
        Me.pnlContainer.TabIndex = 9
        '
        'lblManageAccount
        '
        Me.lblManageAccount.AutoSize = True
        Me.lblManageAccount.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblManageAccount.ForeColor = System.Drawing.Color.Blue
        Me.lblManageAccount.HoverColor = System.Drawing.Color.DarkBlue
        Me.lblManageAccount.Location = New System.Drawing.Point(0, 49)
        Me.lblManageAccount.Name = "lblManageAccount"
        Me.lblManageAccount.Size = New System.Drawing.Size(127, 13)
        Me.lblManageAccount.TabIndex = 8
        Me.lblManageAccount.Text = "Manage dESCO Account"
        '
        'lblVersionUpdate3
        '
        Me.lblVersionUpdate3.AutoSize = True
        Me.lblVersionUpdate3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblVersionUpdate3.ForeColor = System.Drawing.Color.Blue
        Me.lblVersionUpdate3.HoverColor = System.Drawing.Color.DarkBlue
        Me.lblVersionUpdate3.Location = New System.Drawing.Point(0, 98)
        Me.lblVersionUpdate3.Name = "lblVersionUpdate3"
        Me.lblVersionUpdate3.Size = New System.Drawing.Size(72, 13)
        Me.lblVersionUpdate3.TabIndex = 7
        Me.lblVersionUpdate3.Text = "Version Info 3"
        '
        'lblVersionUpdate2
        '
        Me.lblVersionUpdate2.AutoSize = True
        Me.lblVersionUpdate2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblVersionUpdate2.ForeColor = System.Drawing.Color.Blue
        Me.lblVersionUpdate2.HoverColor = System.Drawing.Color.DarkBlue
        Me.lblVersionUpdate2.Location = New System.Drawing.Point(0, 83)
        Me.lblVersionUpdate2.Name = "lblVersionUpdate2"
        Me.lblVersionUpdate2.Size = New System.Drawing.Size(72, 13)
        Me.lblVersionUpdate2.TabIndex = 6
        Me.lblVersionUpdate2.Text = "Version Info 2"
        '
        'lblVersionUpdate1
        '
        Me.lblVersionUpdate1.AutoSize = True
        Me.lblVersionUpdate1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblVersionUpdate1.ForeColor = System.Drawing.Color.Blue
        Me.lblVersionUpdate1.HoverColor = System.Drawing.Color.DarkBlue
        Me.lblVersionUpdate1.Location = New System.Drawing.Point(0, 68)
        Me.lblVersionUpdate1.Name = "lblVersionUpdate1"
        Me.lblVersionUpdate1.Size = New System.Drawing.Size(72, 13)
        Me.lblVersionUpdate1.TabIndex = 5
        Me.lblVersionUpdate1.Text = "Version Info 1"
        '
        'lblLastBackup
        '
        Me.lblLastBackup.AutoSize = True
        Me.lblLastBackup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblLastBackup.ForeColor = System.Drawing.Color.Blue
        Me.lblLastBackup.HoverColor = System.Drawing.Color.DarkBlue
        Me.lblLastBackup.Location = New System.Drawing.Point(0, 33)
        Me.lblLastBackup.Name = "lblLastBackup"
        Me.lblLastBackup.Size = New System.Drawing.Size(119, 13)
        Me.lblLastBackup.TabIndex = 2
        Me.lblLastBackup.Text = "Last Backup: 1/1/1980"
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblVersion.ForeColor = System.Drawing.Color.Blue
        Me.lblVersion.HoverColor = System.Drawing.Color.DarkBlue
        Me.lblVersion.Location = New System.Drawing.Point(0, 18)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(69, 13)
        Me.lblVersion.TabIndex = 1
        Me.lblVersion.Text = "Version 9.0.0"
        '
        'lblCompanyName
        '
        Me.lblCompanyName.AutoSize = True
        Me.lblCompanyName.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCompanyName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompanyName.ForeColor = System.Drawing.Color.Blue
        Me.lblCompanyName.HoverColor = System.Drawing.Color.DarkBlue
        Me.lblCompanyName.Location = New System.Drawing.Point(0, 3)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(129, 13)
        Me.lblCompanyName.TabIndex = 0
        Me.lblCompanyName.Text = "Bob's Company Name"
        '
        'DashboardCompanyInformation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlContainer)
        Me.Name = "DashboardCompanyInformation"
        Me.Controls.SetChildIndex(Me.pnlContainer, 0)
        Me.pnlContainer.ResumeLayout(False)
        Me.pnlContainer.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlContainer As System.Windows.Forms.Panel
    Friend WithEvents lblLastBackup As ActiveLabel
    Friend WithEvents lblVersion As ActiveLabel
    Friend WithEvents lblCompanyName As ActiveLabel
    Friend WithEvents lblVersionUpdate3 As ActiveLabel
    Friend WithEvents lblVersionUpdate2 As ActiveLabel
    Friend WithEvents lblVersionUpdate1 As ActiveLabel
    Friend WithEvents lblManageAccount As ActiveLabel

End Class
