<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBillingCodes
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBillingCodes))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbBType = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtRate = New ObnoFen.ctlFloatingText()
        Me.cbIncomeAccount = New ObnoFen.ctlADOFillCombo()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbCostCreditAccount = New ObnoFen.ctlADOFillCombo()
        Me.cbCostDebitAccount = New ObnoFen.ctlADOFillCombo()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkPostToHistory = New System.Windows.Forms.CheckBox()
        Me.chkNonTaxable = New System.Windows.Forms.CheckBox()
        Me.txtBCost = New ObnoFen.ctlFloatingText()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtOverhead = New ObnoFen.ctlFloatingText()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtBPrice = New ObnoFen.ctlFloatingText()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblLaborNote = New System.Windows.Forms.Label()
        Me.chkActive = New System.Windows.Forms.CheckBox()
        Me.tbSpiffValue = New ObnoFen.ctlFloatingText()
        Me.lblSpiffValue = New System.Windows.Forms.Label()
        Me.lblSpiffMethod = New System.Windows.Forms.Label()
        Me.cbSpiffMethod = New ObnoFen.ctlAutoFillCombo()
        Me.chkCaculateCommissions = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Code"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCode
        '
        Me.txtCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCode.Location = New System.Drawing.Point(115, 12)
        Me.txtCode.MaxLength = 15
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(100, 20)
        Me.txtCode.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Description"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDescription
        '
        Me.txtDescription.AcceptsReturn = True
        Me.txtDescription.Location = New System.Drawing.Point(115, 36)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.Size = New System.Drawing.Size(344, 41)
        Me.txtDescription.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 86)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Type"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbBType
        '
        Me.cbBType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBType.FormattingEnabled = True
        Me.cbBType.Items.AddRange(New Object() {"Labor", "Material", "Equipment", "Contract", "Discount", "Helper", "Other", "Mat Markup", "Equip Markup", "Other Markup", "Contr Markup", "Agreement"})
        Me.cbBType.Location = New System.Drawing.Point(115, 83)
        Me.cbBType.Name = "cbBType"
        Me.cbBType.Size = New System.Drawing.Size(100, 21)
        Me.cbBType.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 113)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Rate (Price)"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRate
        '
        Me.txtRate.Digits = 2
        Me.txtRate.FormatString = ""
        Me.txtRate.Location = New System.Drawing.Point(115, 110)
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(100, 20)
        Me.txtRate.TabIndex = 5
        Me.txtRate.Text = "0.00"
        Me.txtRate.Value = 0.0R
        '
        'cbIncomeAccount
        '
        Me.cbIncomeAccount.Colors = False
        Me.cbIncomeAccount.FormattingEnabled = True
        Me.cbIncomeAccount.Location = New System.Drawing.Point(115, 136)
        Me.cbIncomeAccount.Name = "cbIncomeAccount"
        Me.cbIncomeAccount.RequireListEntry = False
        Me.cbIncomeAccount.Size = New System.Drawing.Size(344, 21)
        Me.cbIncomeAccount.TabIndex = 6
        Me.cbIncomeAccount.Value = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 139)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Income Account"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbCostCreditAccount
        '
        Me.cbCostCreditAccount.Colors = False
        Me.cbCostCreditAccount.FormattingEnabled = True
        Me.cbCostCreditAccount.Location = New System.Drawing.Point(115, 188)
        Me.cbCostCreditAccount.Name = "cbCostCreditAccount"
        Me.cbCostCreditAccount.RequireListEntry = False
        Me.cbCostCreditAccount.Size = New System.Drawing.Size(344, 21)
        Me.cbCostCreditAccount.TabIndex = 8
        Me.cbCostCreditAccount.Value = ""
        '
        'cbCostDebitAccount
        '
        Me.cbCostDebitAccount.Colors = False
        Me.cbCostDebitAccount.FormattingEnabled = True
        Me.cbCostDebitAccount.Location = New System.Drawing.Point(115, 161)
        Me.cbCostDebitAccount.Name = "cbCostDebitAccount"
        Me.cbCostDebitAccount.RequireListEntry = False
        Me.cbCostDebitAccount.Size = New System.Drawing.Size(344, 21)
        Me.cbCostDebitAccount.TabIndex = 7
        Me.cbCostDebitAccount.Value = ""
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 164)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(99, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Cost Debit Account"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 191)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(101, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Cost Credit Account"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPostToHistory
        '
        Me.chkPostToHistory.AutoSize = True
        Me.chkPostToHistory.Location = New System.Drawing.Point(115, 215)
        Me.chkPostToHistory.Name = "chkPostToHistory"
        Me.chkPostToHistory.Size = New System.Drawing.Size(98, 17)
        Me.chkPostToHistory.TabIndex = 9
        Me.chkPostToHistory.Text = "Post To History"
        Me.chkPostToHistory.UseVisualStyleBackColor = True
        '
        'chkNonTaxable
        '
        Me.chkNonTaxable.AutoSize = True
        Me.chkNonTaxable.Location = New System.Drawing.Point(115, 238)
        Me.chkNonTaxable.Name = "chkNonTaxable"
        Me.chkNonTaxable.Size = New System.Drawing.Size(87, 17)
        Me.chkNonTaxable.TabIndex = 10
        Me.chkNonTaxable.Text = "Non Taxable"
        Me.chkNonTaxable.UseVisualStyleBackColor = True
        '
        'txtBCost
        '
        Me.txtBCost.Digits = 2
        Me.txtBCost.FormatString = ""
        Me.txtBCost.Location = New System.Drawing.Point(115, 261)
        Me.txtBCost.Name = "txtBCost"
        Me.txtBCost.Size = New System.Drawing.Size(100, 20)
        Me.txtBCost.TabIndex = 11
        Me.txtBCost.Text = "0.00"
        Me.txtBCost.Value = 0.0R
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(9, 264)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(55, 13)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Base Cost"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(9, 290)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(65, 13)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Overhead %"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtOverhead
        '
        Me.txtOverhead.Digits = 2
        Me.txtOverhead.FormatString = ""
        Me.txtOverhead.Location = New System.Drawing.Point(115, 287)
        Me.txtOverhead.Name = "txtOverhead"
        Me.txtOverhead.Size = New System.Drawing.Size(100, 20)
        Me.txtOverhead.TabIndex = 12
        Me.txtOverhead.Text = "0.00"
        Me.txtOverhead.Value = 0.0R
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(9, 316)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(28, 13)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "Cost"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBPrice
        '
        Me.txtBPrice.Digits = 2
        Me.txtBPrice.FormatString = ""
        Me.txtBPrice.Location = New System.Drawing.Point(115, 313)
        Me.txtBPrice.Name = "txtBPrice"
        Me.txtBPrice.ReadOnly = True
        Me.txtBPrice.Size = New System.Drawing.Size(100, 20)
        Me.txtBPrice.TabIndex = 13
        Me.txtBPrice.Text = "0.00"
        Me.txtBPrice.Value = 0.0R
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(12, 396)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(64, 24)
        Me.btnHelp.TabIndex = 16
        Me.btnHelp.TabStop = False
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(400, 396)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 24)
        Me.btnCancel.TabIndex = 18
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(330, 396)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(64, 24)
        Me.btnOK.TabIndex = 17
        Me.btnOK.Text = "OK"
        '
        'lblLaborNote
        '
        Me.lblLaborNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLaborNote.Location = New System.Drawing.Point(12, 347)
        Me.lblLaborNote.Name = "lblLaborNote"
        Me.lblLaborNote.Size = New System.Drawing.Size(452, 34)
        Me.lblLaborNote.TabIndex = 27
        Me.lblLaborNote.Text = "Note:  If you want the labor amount to default to the customers labor rate, set t" & _
    "he Rate field to 0.00.  "
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.Checked = True
        Me.chkActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActive.Location = New System.Drawing.Point(248, 15)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(56, 17)
        Me.chkActive.TabIndex = 2
        Me.chkActive.Text = "Active"
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'tbSpiffValue
        '
        Me.tbSpiffValue.Digits = 2
        Me.tbSpiffValue.FormatString = ""
        Me.tbSpiffValue.Location = New System.Drawing.Point(313, 287)
        Me.tbSpiffValue.Name = "tbSpiffValue"
        Me.tbSpiffValue.Size = New System.Drawing.Size(146, 20)
        Me.tbSpiffValue.TabIndex = 15
        Me.tbSpiffValue.Text = "0.00"
        Me.tbSpiffValue.Value = 0.0R
        '
        'lblSpiffValue
        '
        Me.lblSpiffValue.AutoSize = True
        Me.lblSpiffValue.Location = New System.Drawing.Point(228, 290)
        Me.lblSpiffValue.Name = "lblSpiffValue"
        Me.lblSpiffValue.Size = New System.Drawing.Size(58, 13)
        Me.lblSpiffValue.TabIndex = 304
        Me.lblSpiffValue.Text = "Spiff Value"
        '
        'lblSpiffMethod
        '
        Me.lblSpiffMethod.AutoSize = True
        Me.lblSpiffMethod.Location = New System.Drawing.Point(228, 264)
        Me.lblSpiffMethod.Name = "lblSpiffMethod"
        Me.lblSpiffMethod.Size = New System.Drawing.Size(67, 13)
        Me.lblSpiffMethod.TabIndex = 303
        Me.lblSpiffMethod.Text = "Spiff Method"
        '
        'cbSpiffMethod
        '
        Me.cbSpiffMethod.Colors = False
        Me.cbSpiffMethod.FormattingEnabled = True
        Me.cbSpiffMethod.Location = New System.Drawing.Point(313, 260)
        Me.cbSpiffMethod.Name = "cbSpiffMethod"
        Me.cbSpiffMethod.RequireListEntry = True
        Me.cbSpiffMethod.Size = New System.Drawing.Size(146, 21)
        Me.cbSpiffMethod.TabIndex = 14
        Me.cbSpiffMethod.Value = ""
        '
        'chkCaculateCommissions
        '
        Me.chkCaculateCommissions.AutoSize = True
        Me.chkCaculateCommissions.Location = New System.Drawing.Point(313, 313)
        Me.chkCaculateCommissions.Name = "chkCaculateCommissions"
        Me.chkCaculateCommissions.Size = New System.Drawing.Size(133, 17)
        Me.chkCaculateCommissions.TabIndex = 305
        Me.chkCaculateCommissions.Text = "Calculate Commissions"
        Me.chkCaculateCommissions.UseVisualStyleBackColor = True
        '
        'frmBillingCodes
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(474, 428)
        Me.Controls.Add(Me.chkCaculateCommissions)
        Me.Controls.Add(Me.tbSpiffValue)
        Me.Controls.Add(Me.lblSpiffValue)
        Me.Controls.Add(Me.lblSpiffMethod)
        Me.Controls.Add(Me.cbSpiffMethod)
        Me.Controls.Add(Me.chkActive)
        Me.Controls.Add(Me.lblLaborNote)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtBPrice)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtOverhead)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtBCost)
        Me.Controls.Add(Me.chkNonTaxable)
        Me.Controls.Add(Me.chkPostToHistory)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cbCostDebitAccount)
        Me.Controls.Add(Me.cbCostCreditAccount)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cbIncomeAccount)
        Me.Controls.Add(Me.txtRate)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cbBType)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmBillingCodes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enter Billing Codes"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbBType As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtRate As ObnoFen.ctlFloatingText
    Friend WithEvents cbIncomeAccount As ObnoFen.ctlADOFillCombo
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cbCostCreditAccount As ObnoFen.ctlADOFillCombo
    Friend WithEvents cbCostDebitAccount As ObnoFen.ctlADOFillCombo
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkPostToHistory As System.Windows.Forms.CheckBox
    Friend WithEvents chkNonTaxable As System.Windows.Forms.CheckBox
    Friend WithEvents txtBCost As ObnoFen.ctlFloatingText
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtOverhead As ObnoFen.ctlFloatingText
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtBPrice As ObnoFen.ctlFloatingText
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblLaborNote As System.Windows.Forms.Label
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents tbSpiffValue As ObnoFen.ctlFloatingText
    Friend WithEvents lblSpiffValue As System.Windows.Forms.Label
    Friend WithEvents lblSpiffMethod As System.Windows.Forms.Label
    Friend WithEvents cbSpiffMethod As ObnoFen.ctlAutoFillCombo
    Friend WithEvents chkCaculateCommissions As System.Windows.Forms.CheckBox
End Class
