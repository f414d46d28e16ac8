<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmLedgerCloseFiscalYear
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
        Me.lblInfo = New System.Windows.Forms.Label
        Me.lblFiscal = New System.Windows.Forms.Label
        Me.cbFiscal = New System.Windows.Forms.ComboBox
        Me.lblRetained = New System.Windows.Forms.Label
        Me.txtRetained = New System.Windows.Forms.TextBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(12, 10)
        Me.lblInfo.Size = New System.Drawing.Size(356, 40)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = "Closing a fiscal year opens the next one and carries the balances of the balance-sheet accounts into it; income and expense go to retained earnings."
        Me.lblInfo.Name = "lblInfo"
        '
        'lblFiscal
        '
        Me.lblFiscal.Location = New System.Drawing.Point(12, 60)
        Me.lblFiscal.Size = New System.Drawing.Size(150, 20)
        Me.lblFiscal.TabIndex = 1
        Me.lblFiscal.Text = "Fiscal year to close"
        Me.lblFiscal.Name = "lblFiscal"
        '
        'cbFiscal
        '
        Me.cbFiscal.Location = New System.Drawing.Point(170, 58)
        Me.cbFiscal.Size = New System.Drawing.Size(198, 21)
        Me.cbFiscal.TabIndex = 2
        Me.cbFiscal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFiscal.Name = "cbFiscal"
        '
        'lblRetained
        '
        Me.lblRetained.Location = New System.Drawing.Point(12, 90)
        Me.lblRetained.Size = New System.Drawing.Size(150, 20)
        Me.lblRetained.TabIndex = 3
        Me.lblRetained.Text = "Retained earnings account"
        Me.lblRetained.Name = "lblRetained"
        '
        'txtRetained
        '
        Me.txtRetained.Location = New System.Drawing.Point(170, 88)
        Me.txtRetained.Size = New System.Drawing.Size(110, 20)
        Me.txtRetained.TabIndex = 4
        Me.txtRetained.Name = "txtRetained"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(212, 130)
        Me.btnClose.Size = New System.Drawing.Size(75, 27)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "C&lose Year"
        Me.btnClose.UseVisualStyleBackColor = True
        Me.btnClose.Name = "btnClose"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(293, 130)
        Me.btnCancel.Size = New System.Drawing.Size(75, 27)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        '
        'frmLedgerCloseFiscalYear
        '
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(380, 170)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.txtRetained)
        Me.Controls.Add(Me.lblRetained)
        Me.Controls.Add(Me.cbFiscal)
        Me.Controls.Add(Me.lblFiscal)
        Me.Controls.Add(Me.lblInfo)
        Me.Name = "frmLedgerCloseFiscalYear"
        Me.Text = "Close Fiscal Year"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents lblFiscal As System.Windows.Forms.Label
    Friend WithEvents cbFiscal As System.Windows.Forms.ComboBox
    Friend WithEvents lblRetained As System.Windows.Forms.Label
    Friend WithEvents txtRetained As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
