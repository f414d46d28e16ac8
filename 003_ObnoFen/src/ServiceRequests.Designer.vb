<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ServiceRequests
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.tbCode = New System.Windows.Forms.TextBox()
        Me.lblDesc = New System.Windows.Forms.Label()
        Me.tbDesc = New System.Windows.Forms.TextBox()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.tbTime = New System.Windows.Forms.TextBox()
        Me.lblSkill = New System.Windows.Forms.Label()
        Me.tbSkill = New System.Windows.Forms.TextBox()
        Me.lblLongDesc = New System.Windows.Forms.Label()
        Me.tbLongDesc = New System.Windows.Forms.TextBox()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblCode
        '
        Me.lblCode.AutoSize = True
        Me.lblCode.Location = New System.Drawing.Point(12, 15)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Text = "Code"
        '
        'tbCode
        '
        Me.tbCode.MaxLength = 7
        Me.tbCode.Location = New System.Drawing.Point(120, 12)
        Me.tbCode.Name = "tbCode"
        Me.tbCode.Size = New System.Drawing.Size(220, 21)
        Me.tbCode.TabIndex = 0
        '
        'lblDesc
        '
        Me.lblDesc.AutoSize = True
        Me.lblDesc.Location = New System.Drawing.Point(12, 42)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Text = "Description"
        '
        'tbDesc
        '
        Me.tbDesc.MaxLength = 30
        Me.tbDesc.Location = New System.Drawing.Point(120, 39)
        Me.tbDesc.Name = "tbDesc"
        Me.tbDesc.Size = New System.Drawing.Size(220, 21)
        Me.tbDesc.TabIndex = 1
        '
        'lblTime
        '
        Me.lblTime.AutoSize = True
        Me.lblTime.Location = New System.Drawing.Point(12, 69)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Text = "Minutes"
        '
        'tbTime
        '
        Me.tbTime.MaxLength = 3
        Me.tbTime.Location = New System.Drawing.Point(120, 66)
        Me.tbTime.Name = "tbTime"
        Me.tbTime.Size = New System.Drawing.Size(220, 21)
        Me.tbTime.TabIndex = 2
        '
        'lblSkill
        '
        Me.lblSkill.AutoSize = True
        Me.lblSkill.Location = New System.Drawing.Point(12, 96)
        Me.lblSkill.Name = "lblSkill"
        Me.lblSkill.Text = "Skill"
        '
        'tbSkill
        '
        Me.tbSkill.MaxLength = 2
        Me.tbSkill.Location = New System.Drawing.Point(120, 93)
        Me.tbSkill.Name = "tbSkill"
        Me.tbSkill.Size = New System.Drawing.Size(220, 21)
        Me.tbSkill.TabIndex = 3
        '
        'lblLongDesc
        '
        Me.lblLongDesc.AutoSize = True
        Me.lblLongDesc.Location = New System.Drawing.Point(12, 123)
        Me.lblLongDesc.Name = "lblLongDesc"
        Me.lblLongDesc.Text = "Long description"
        '
        'tbLongDesc
        '
        Me.tbLongDesc.Multiline = True
        Me.tbLongDesc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbLongDesc.Location = New System.Drawing.Point(120, 120)
        Me.tbLongDesc.Name = "tbLongDesc"
        Me.tbLongDesc.Size = New System.Drawing.Size(220, 90)
        Me.tbLongDesc.TabIndex = 4
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(12, 224)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(64, 24)
        Me.btnHelp.TabIndex = 7
        Me.btnHelp.Text = "Help"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(184, 224)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 24)
        Me.cmdOK.TabIndex = 5
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(265, 224)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 24)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "Cancel"
        '
        'ServiceRequests
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(356, 260)
        Me.Controls.Add(Me.tbCode)
        Me.Controls.Add(Me.lblCode)
        Me.Controls.Add(Me.tbDesc)
        Me.Controls.Add(Me.lblDesc)
        Me.Controls.Add(Me.tbTime)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.tbSkill)
        Me.Controls.Add(Me.lblSkill)
        Me.Controls.Add(Me.tbLongDesc)
        Me.Controls.Add(Me.lblLongDesc)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ServiceRequests"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Enter Service Request"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents tbCode As System.Windows.Forms.TextBox
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents tbDesc As System.Windows.Forms.TextBox
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents tbTime As System.Windows.Forms.TextBox
    Friend WithEvents lblSkill As System.Windows.Forms.Label
    Friend WithEvents tbSkill As System.Windows.Forms.TextBox
    Friend WithEvents lblLongDesc As System.Windows.Forms.Label
    Friend WithEvents tbLongDesc As System.Windows.Forms.TextBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

End Class
