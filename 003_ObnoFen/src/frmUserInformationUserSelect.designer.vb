<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserInformationUserSelect
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUserInformationUserSelect))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbUser = New ObnoFen.ctlADOFillCombo()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmcOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(252, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select a user to base this user's security settings on."
        '
        'cbUser
        '
        Me.cbUser.Colors = False
        Me.cbUser.FormattingEnabled = True
        Me.cbUser.Location = New System.Drawing.Point(15, 25)
        Me.cbUser.Name = "cbUser"
        Me.cbUser.RequireListEntry = False
        Me.cbUser.Size = New System.Drawing.Size(249, 21)
        Me.cbUser.TabIndex = 1
        Me.cbUser.Value = ""
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(15, 52)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(75, 23)
        Me.cmdHelp.TabIndex = 2
        Me.cmdHelp.TabStop = False
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmcOK
        '
        Me.cmcOK.Location = New System.Drawing.Point(115, 52)
        Me.cmcOK.Name = "cmcOK"
        Me.cmcOK.Size = New System.Drawing.Size(75, 23)
        Me.cmcOK.TabIndex = 3
        Me.cmcOK.Text = "OK"
        Me.cmcOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(191, 52)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmUserInformationUserSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(279, 86)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmcOK)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cbUser)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmUserInformationUserSelect"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select User"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbUser As ObnoFen.ctlADOFillCombo
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents cmcOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
