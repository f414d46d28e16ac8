<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmChartOfAccounts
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
        Me.lblAccount = New System.Windows.Forms.Label
        Me.tbAccount = New System.Windows.Forms.TextBox
        Me.lblDesc = New System.Windows.Forms.Label
        Me.tbDesc = New System.Windows.Forms.TextBox
        Me.lblCategory = New System.Windows.Forms.Label
        Me.cbCategory = New System.Windows.Forms.ComboBox
        Me.lblParent = New System.Windows.Forms.Label
        Me.cbParent = New ObnoFen.ctlADOFillCombo
        Me.lblVendor = New System.Windows.Forms.Label
        Me.cbVendor = New ObnoFen.ctlADOFillCombo
        Me.chkTotaling = New System.Windows.Forms.CheckBox
        Me.chkActive = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblAccount
        '
        Me.lblAccount.Location = New System.Drawing.Point(12, 14)
        Me.lblAccount.Size = New System.Drawing.Size(115, 20)
        Me.lblAccount.TabIndex = 0
        Me.lblAccount.Text = "Account number"
        Me.lblAccount.Name = "lblAccount"
        '
        'tbAccount
        '
        Me.tbAccount.Location = New System.Drawing.Point(130, 12)
        Me.tbAccount.Size = New System.Drawing.Size(150, 21)
        Me.tbAccount.TabIndex = 1
        Me.tbAccount.Name = "tbAccount"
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
        'lblCategory
        '
        Me.lblCategory.Location = New System.Drawing.Point(12, 70)
        Me.lblCategory.Size = New System.Drawing.Size(115, 20)
        Me.lblCategory.TabIndex = 4
        Me.lblCategory.Text = "Category"
        Me.lblCategory.Name = "lblCategory"
        '
        'cbCategory
        '
        Me.cbCategory.Location = New System.Drawing.Point(130, 68)
        Me.cbCategory.Size = New System.Drawing.Size(250, 21)
        Me.cbCategory.TabIndex = 5
        Me.cbCategory.Name = "cbCategory"
        '
        'lblParent
        '
        Me.lblParent.Location = New System.Drawing.Point(12, 98)
        Me.lblParent.Size = New System.Drawing.Size(115, 20)
        Me.lblParent.TabIndex = 6
        Me.lblParent.Text = "Subaccount of"
        Me.lblParent.Name = "lblParent"
        '
        'cbParent
        '
        Me.cbParent.Location = New System.Drawing.Point(130, 96)
        Me.cbParent.Size = New System.Drawing.Size(250, 21)
        Me.cbParent.TabIndex = 7
        Me.cbParent.Name = "cbParent"
        '
        'lblVendor
        '
        Me.lblVendor.Location = New System.Drawing.Point(12, 126)
        Me.lblVendor.Size = New System.Drawing.Size(115, 20)
        Me.lblVendor.TabIndex = 8
        Me.lblVendor.Text = "Accrual vendor"
        Me.lblVendor.Name = "lblVendor"
        '
        'cbVendor
        '
        Me.cbVendor.Location = New System.Drawing.Point(130, 124)
        Me.cbVendor.Size = New System.Drawing.Size(250, 21)
        Me.cbVendor.TabIndex = 9
        Me.cbVendor.Name = "cbVendor"
        '
        'chkTotaling
        '
        Me.chkTotaling.Location = New System.Drawing.Point(130, 152)
        Me.chkTotaling.Size = New System.Drawing.Size(250, 20)
        Me.chkTotaling.TabIndex = 10
        Me.chkTotaling.Text = "Totaling account"
        Me.chkTotaling.Name = "chkTotaling"
        '
        'chkActive
        '
        Me.chkActive.Location = New System.Drawing.Point(130, 180)
        Me.chkActive.Size = New System.Drawing.Size(250, 20)
        Me.chkActive.TabIndex = 11
        Me.chkActive.Text = "Active"
        Me.chkActive.Name = "chkActive"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(312, 218)
        Me.btnOK.Size = New System.Drawing.Size(75, 27)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        Me.btnOK.Name = "btnOK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(393, 218)
        Me.btnCancel.Size = New System.Drawing.Size(75, 27)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        '
        'frmChartOfAccounts
        '
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 258)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.chkActive)
        Me.Controls.Add(Me.chkTotaling)
        Me.Controls.Add(Me.cbVendor)
        Me.Controls.Add(Me.lblVendor)
        Me.Controls.Add(Me.cbParent)
        Me.Controls.Add(Me.lblParent)
        Me.Controls.Add(Me.cbCategory)
        Me.Controls.Add(Me.lblCategory)
        Me.Controls.Add(Me.tbDesc)
        Me.Controls.Add(Me.lblDesc)
        Me.Controls.Add(Me.tbAccount)
        Me.Controls.Add(Me.lblAccount)
        Me.Name = "frmChartOfAccounts"
        Me.Text = "Account"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents tbAccount As System.Windows.Forms.TextBox
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents tbDesc As System.Windows.Forms.TextBox
    Friend WithEvents lblCategory As System.Windows.Forms.Label
    Friend WithEvents cbCategory As System.Windows.Forms.ComboBox
    Friend WithEvents lblParent As System.Windows.Forms.Label
    Friend WithEvents cbParent As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblVendor As System.Windows.Forms.Label
    Friend WithEvents cbVendor As ObnoFen.ctlADOFillCombo
    Friend WithEvents chkTotaling As System.Windows.Forms.CheckBox
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
