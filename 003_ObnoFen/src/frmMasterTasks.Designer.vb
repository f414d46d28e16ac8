<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmMasterTasks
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
        Me.lblTask = New System.Windows.Forms.Label
        Me.tbTask = New System.Windows.Forms.TextBox
        Me.lblDesc = New System.Windows.Forms.Label
        Me.tbDesc = New System.Windows.Forms.TextBox
        Me.lblTime = New System.Windows.Forms.Label
        Me.tbTime = New System.Windows.Forms.TextBox
        Me.lblSkill = New System.Windows.Forms.Label
        Me.tbSkill = New System.Windows.Forms.TextBox
        Me.lblLongDesc = New System.Windows.Forms.Label
        Me.tbLongDesc = New System.Windows.Forms.TextBox
        Me.chkActive = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblTask
        '
        Me.lblTask.Location = New System.Drawing.Point(12, 14)
        Me.lblTask.Size = New System.Drawing.Size(115, 20)
        Me.lblTask.TabIndex = 0
        Me.lblTask.Text = "Task"
        Me.lblTask.Name = "lblTask"
        '
        'tbTask
        '
        Me.tbTask.Location = New System.Drawing.Point(130, 12)
        Me.tbTask.Size = New System.Drawing.Size(150, 21)
        Me.tbTask.TabIndex = 1
        Me.tbTask.Name = "tbTask"
        '
        'lblDesc
        '
        Me.lblDesc.Location = New System.Drawing.Point(12, 42)
        Me.lblDesc.Size = New System.Drawing.Size(115, 20)
        Me.lblDesc.TabIndex = 2
        Me.lblDesc.Text = "Description"
        Me.lblDesc.Name = "lblDesc"
        '
        'tbDesc
        '
        Me.tbDesc.Location = New System.Drawing.Point(130, 40)
        Me.tbDesc.Size = New System.Drawing.Size(250, 21)
        Me.tbDesc.TabIndex = 3
        Me.tbDesc.Name = "tbDesc"
        '
        'lblTime
        '
        Me.lblTime.Location = New System.Drawing.Point(12, 70)
        Me.lblTime.Size = New System.Drawing.Size(115, 20)
        Me.lblTime.TabIndex = 4
        Me.lblTime.Text = "Time"
        Me.lblTime.Name = "lblTime"
        '
        'tbTime
        '
        Me.tbTime.Location = New System.Drawing.Point(130, 68)
        Me.tbTime.Size = New System.Drawing.Size(80, 21)
        Me.tbTime.TabIndex = 5
        Me.tbTime.Name = "tbTime"
        '
        'lblSkill
        '
        Me.lblSkill.Location = New System.Drawing.Point(12, 98)
        Me.lblSkill.Size = New System.Drawing.Size(115, 20)
        Me.lblSkill.TabIndex = 6
        Me.lblSkill.Text = "Skill"
        Me.lblSkill.Name = "lblSkill"
        '
        'tbSkill
        '
        Me.tbSkill.Location = New System.Drawing.Point(130, 96)
        Me.tbSkill.Size = New System.Drawing.Size(150, 21)
        Me.tbSkill.TabIndex = 7
        Me.tbSkill.Name = "tbSkill"
        '
        'lblLongDesc
        '
        Me.lblLongDesc.Location = New System.Drawing.Point(12, 126)
        Me.lblLongDesc.Size = New System.Drawing.Size(115, 20)
        Me.lblLongDesc.TabIndex = 8
        Me.lblLongDesc.Text = "Details"
        Me.lblLongDesc.Name = "lblLongDesc"
        '
        'tbLongDesc
        '
        Me.tbLongDesc.Location = New System.Drawing.Point(130, 124)
        Me.tbLongDesc.Size = New System.Drawing.Size(250, 60)
        Me.tbLongDesc.TabIndex = 9
        Me.tbLongDesc.Multiline = True
        Me.tbLongDesc.Name = "tbLongDesc"
        '
        'chkActive
        '
        Me.chkActive.Location = New System.Drawing.Point(130, 192)
        Me.chkActive.Size = New System.Drawing.Size(250, 20)
        Me.chkActive.TabIndex = 10
        Me.chkActive.Text = "Active"
        Me.chkActive.Name = "chkActive"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(312, 230)
        Me.btnOK.Size = New System.Drawing.Size(75, 27)
        Me.btnOK.TabIndex = 11
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        Me.btnOK.Name = "btnOK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(393, 230)
        Me.btnCancel.Size = New System.Drawing.Size(75, 27)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        '
        'frmMasterTasks
        '
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 270)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.chkActive)
        Me.Controls.Add(Me.tbLongDesc)
        Me.Controls.Add(Me.lblLongDesc)
        Me.Controls.Add(Me.tbSkill)
        Me.Controls.Add(Me.lblSkill)
        Me.Controls.Add(Me.tbTime)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.tbDesc)
        Me.Controls.Add(Me.lblDesc)
        Me.Controls.Add(Me.tbTask)
        Me.Controls.Add(Me.lblTask)
        Me.Name = "frmMasterTasks"
        Me.Text = "Task"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTask As System.Windows.Forms.Label
    Friend WithEvents tbTask As System.Windows.Forms.TextBox
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents tbDesc As System.Windows.Forms.TextBox
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents tbTime As System.Windows.Forms.TextBox
    Friend WithEvents lblSkill As System.Windows.Forms.Label
    Friend WithEvents tbSkill As System.Windows.Forms.TextBox
    Friend WithEvents lblLongDesc As System.Windows.Forms.Label
    Friend WithEvents tbLongDesc As System.Windows.Forms.TextBox
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
