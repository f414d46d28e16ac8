<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlSetupSystemAccounts
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
    Me.Label13 = New System.Windows.Forms.Label()
    Me.Label8 = New System.Windows.Forms.Label()
    Me.Label12 = New System.Windows.Forms.Label()
    Me.Label7 = New System.Windows.Forms.Label()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.Label11 = New System.Windows.Forms.Label()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.Label9 = New System.Windows.Forms.Label()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.Label10 = New System.Windows.Forms.Label()
    Me.lblWarrantyReserve = New System.Windows.Forms.Label()
    Me.Label14 = New System.Windows.Forms.Label()
    Me.cbWarrantyHolding = New ObnoFen.ctlADOFillCombo()
    Me.cbWarrantyReserve = New ObnoFen.ctlADOFillCombo()
    Me.cbAgreementReserveIncome = New ObnoFen.ctlADOFillCombo()
    Me.cbDiscountsTaken = New ObnoFen.ctlADOFillCombo()
    Me.cbAgreementReserve = New ObnoFen.ctlADOFillCombo()
    Me.cbRetainedEarnings = New ObnoFen.ctlADOFillCombo()
    Me.cbNetProfitAccount = New ObnoFen.ctlADOFillCombo()
    Me.cbPayrollChecking = New ObnoFen.ctlADOFillCombo()
    Me.cbInvPurchCR = New ObnoFen.ctlADOFillCombo()
    Me.cbInvCostDB = New ObnoFen.ctlADOFillCombo()
    Me.cbInvCostCR = New ObnoFen.ctlADOFillCombo()
    Me.cbRecLateDebit = New ObnoFen.ctlADOFillCombo()
    Me.cbRecTrade = New ObnoFen.ctlADOFillCombo()
    Me.cbDefRecAccount = New ObnoFen.ctlADOFillCombo()
    Me.cbUndepositedFunds = New ObnoFen.ctlADOFillCombo()
    Me.Label15 = New System.Windows.Forms.Label()
    Me.cbDDAllocAcount = New ObnoFen.ctlADOFillCombo()
    Me.SuspendLayout()
    '
    'Label13
    '
    Me.Label13.AutoSize = True
    Me.Label13.Location = New System.Drawing.Point(12, 333)
    Me.Label13.Name = "Label13"
    Me.Label13.Size = New System.Drawing.Size(139, 13)
    Me.Label13.TabIndex = 52
    Me.Label13.Text = "Agreement Reserve Income"
    '
    'Label8
    '
    Me.Label8.AutoSize = True
    Me.Label8.Location = New System.Drawing.Point(12, 183)
    Me.Label8.Name = "Label8"
    Me.Label8.Size = New System.Drawing.Size(134, 13)
    Me.Label8.TabIndex = 47
    Me.Label8.Text = "Payables Discounts Taken"
    '
    'Label12
    '
    Me.Label12.AutoSize = True
    Me.Label12.Location = New System.Drawing.Point(12, 308)
    Me.Label12.Name = "Label12"
    Me.Label12.Size = New System.Drawing.Size(101, 13)
    Me.Label12.TabIndex = 51
    Me.Label12.Text = "Agreement Reserve"
    '
    'Label7
    '
    Me.Label7.AutoSize = True
    Me.Label7.Location = New System.Drawing.Point(12, 158)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(93, 13)
    Me.Label7.TabIndex = 46
    Me.Label7.Text = "Accounts Payable"
    '
    'Label6
    '
    Me.Label6.AutoSize = True
    Me.Label6.Location = New System.Drawing.Point(12, 133)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(71, 13)
    Me.Label6.TabIndex = 45
    Me.Label6.Text = "Cost Account"
    '
    'Label5
    '
    Me.Label5.AutoSize = True
    Me.Label5.Location = New System.Drawing.Point(12, 108)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(94, 13)
    Me.Label5.TabIndex = 44
    Me.Label5.Text = "Inventory Account"
    '
    'Label11
    '
    Me.Label11.AutoSize = True
    Me.Label11.Location = New System.Drawing.Point(12, 258)
    Me.Label11.Name = "Label11"
    Me.Label11.Size = New System.Drawing.Size(129, 13)
    Me.Label11.TabIndex = 50
    Me.Label11.Text = "Payroll Checking Account"
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(12, 83)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(158, 13)
    Me.Label4.TabIndex = 43
    Me.Label4.Text = "Credit Account for Late Charges"
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(12, 58)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(171, 13)
    Me.Label3.TabIndex = 42
    Me.Label3.Text = "Debit Account for Trade Discounts"
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(12, 8)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(104, 13)
    Me.Label2.TabIndex = 41
    Me.Label2.Text = "Account Receivable"
    '
    'Label9
    '
    Me.Label9.AutoSize = True
    Me.Label9.Location = New System.Drawing.Point(12, 208)
    Me.Label9.Name = "Label9"
    Me.Label9.Size = New System.Drawing.Size(137, 13)
    Me.Label9.TabIndex = 48
    Me.Label9.Text = "Retained Earnings Account"
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(12, 33)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(142, 13)
    Me.Label1.TabIndex = 38
    Me.Label1.Text = "Undeposited Funds Account"
    '
    'Label10
    '
    Me.Label10.AutoSize = True
    Me.Label10.Location = New System.Drawing.Point(12, 233)
    Me.Label10.Name = "Label10"
    Me.Label10.Size = New System.Drawing.Size(94, 13)
    Me.Label10.TabIndex = 49
    Me.Label10.Text = "Net Profit Account"
    '
    'lblWarrantyReserve
    '
    Me.lblWarrantyReserve.AutoSize = True
    Me.lblWarrantyReserve.Location = New System.Drawing.Point(12, 383)
    Me.lblWarrantyReserve.Name = "lblWarrantyReserve"
    Me.lblWarrantyReserve.Size = New System.Drawing.Size(173, 13)
    Me.lblWarrantyReserve.TabIndex = 54
    Me.lblWarrantyReserve.Text = "Warranty Reserve Liability Account"
    '
    'Label14
    '
    Me.Label14.AutoSize = True
    Me.Label14.Location = New System.Drawing.Point(12, 358)
    Me.Label14.Name = "Label14"
    Me.Label14.Size = New System.Drawing.Size(175, 13)
    Me.Label14.TabIndex = 56
    Me.Label14.Text = "Warranty Reserve Holding Account"
    '
    'cbWarrantyHolding
    '
    Me.cbWarrantyHolding.Colors = False
    Me.cbWarrantyHolding.FormattingEnabled = True
    Me.cbWarrantyHolding.Location = New System.Drawing.Point(217, 355)
    Me.cbWarrantyHolding.Name = "cbWarrantyHolding"
    Me.cbWarrantyHolding.RequireListEntry = False
    Me.cbWarrantyHolding.Size = New System.Drawing.Size(271, 21)
    Me.cbWarrantyHolding.TabIndex = 14
    Me.cbWarrantyHolding.Value = ""
    '
    'cbWarrantyReserve
    '
    Me.cbWarrantyReserve.Colors = False
    Me.cbWarrantyReserve.FormattingEnabled = True
    Me.cbWarrantyReserve.Location = New System.Drawing.Point(217, 380)
    Me.cbWarrantyReserve.Name = "cbWarrantyReserve"
    Me.cbWarrantyReserve.RequireListEntry = False
    Me.cbWarrantyReserve.Size = New System.Drawing.Size(271, 21)
    Me.cbWarrantyReserve.TabIndex = 15
    Me.cbWarrantyReserve.Value = ""
    '
    'cbAgreementReserveIncome
    '
    Me.cbAgreementReserveIncome.Colors = False
    Me.cbAgreementReserveIncome.FormattingEnabled = True
    Me.cbAgreementReserveIncome.Location = New System.Drawing.Point(217, 330)
    Me.cbAgreementReserveIncome.Name = "cbAgreementReserveIncome"
    Me.cbAgreementReserveIncome.RequireListEntry = False
    Me.cbAgreementReserveIncome.Size = New System.Drawing.Size(271, 21)
    Me.cbAgreementReserveIncome.TabIndex = 13
    Me.cbAgreementReserveIncome.Value = ""
    '
    'cbDiscountsTaken
    '
    Me.cbDiscountsTaken.Colors = False
    Me.cbDiscountsTaken.FormattingEnabled = True
    Me.cbDiscountsTaken.Location = New System.Drawing.Point(217, 180)
    Me.cbDiscountsTaken.Name = "cbDiscountsTaken"
    Me.cbDiscountsTaken.RequireListEntry = False
    Me.cbDiscountsTaken.Size = New System.Drawing.Size(271, 21)
    Me.cbDiscountsTaken.TabIndex = 7
    Me.cbDiscountsTaken.Value = ""
    '
    'cbAgreementReserve
    '
    Me.cbAgreementReserve.Colors = False
    Me.cbAgreementReserve.FormattingEnabled = True
    Me.cbAgreementReserve.Location = New System.Drawing.Point(217, 305)
    Me.cbAgreementReserve.Name = "cbAgreementReserve"
    Me.cbAgreementReserve.RequireListEntry = False
    Me.cbAgreementReserve.Size = New System.Drawing.Size(271, 21)
    Me.cbAgreementReserve.TabIndex = 12
    Me.cbAgreementReserve.Value = ""
    '
    'cbRetainedEarnings
    '
    Me.cbRetainedEarnings.Colors = False
    Me.cbRetainedEarnings.FormattingEnabled = True
    Me.cbRetainedEarnings.Location = New System.Drawing.Point(217, 205)
    Me.cbRetainedEarnings.Name = "cbRetainedEarnings"
    Me.cbRetainedEarnings.RequireListEntry = False
    Me.cbRetainedEarnings.Size = New System.Drawing.Size(271, 21)
    Me.cbRetainedEarnings.TabIndex = 8
    Me.cbRetainedEarnings.Value = ""
    '
    'cbNetProfitAccount
    '
    Me.cbNetProfitAccount.Colors = False
    Me.cbNetProfitAccount.FormattingEnabled = True
    Me.cbNetProfitAccount.Location = New System.Drawing.Point(217, 230)
    Me.cbNetProfitAccount.Name = "cbNetProfitAccount"
    Me.cbNetProfitAccount.RequireListEntry = False
    Me.cbNetProfitAccount.Size = New System.Drawing.Size(271, 21)
    Me.cbNetProfitAccount.TabIndex = 9
    Me.cbNetProfitAccount.Value = ""
    '
    'cbPayrollChecking
    '
    Me.cbPayrollChecking.Colors = False
    Me.cbPayrollChecking.FormattingEnabled = True
    Me.cbPayrollChecking.Location = New System.Drawing.Point(217, 255)
    Me.cbPayrollChecking.Name = "cbPayrollChecking"
    Me.cbPayrollChecking.RequireListEntry = False
    Me.cbPayrollChecking.Size = New System.Drawing.Size(271, 21)
    Me.cbPayrollChecking.TabIndex = 10
    Me.cbPayrollChecking.Value = ""
    '
    'cbInvPurchCR
    '
    Me.cbInvPurchCR.Colors = False
    Me.cbInvPurchCR.FormattingEnabled = True
    Me.cbInvPurchCR.Location = New System.Drawing.Point(217, 155)
    Me.cbInvPurchCR.Name = "cbInvPurchCR"
    Me.cbInvPurchCR.RequireListEntry = False
    Me.cbInvPurchCR.Size = New System.Drawing.Size(271, 21)
    Me.cbInvPurchCR.TabIndex = 6
    Me.cbInvPurchCR.Value = ""
    '
    'cbInvCostDB
    '
    Me.cbInvCostDB.Colors = False
    Me.cbInvCostDB.FormattingEnabled = True
    Me.cbInvCostDB.Location = New System.Drawing.Point(217, 130)
    Me.cbInvCostDB.Name = "cbInvCostDB"
    Me.cbInvCostDB.RequireListEntry = False
    Me.cbInvCostDB.Size = New System.Drawing.Size(271, 21)
    Me.cbInvCostDB.TabIndex = 5
    Me.cbInvCostDB.Value = ""
    '
    'cbInvCostCR
    '
    Me.cbInvCostCR.Colors = False
    Me.cbInvCostCR.FormattingEnabled = True
    Me.cbInvCostCR.Location = New System.Drawing.Point(217, 105)
    Me.cbInvCostCR.Name = "cbInvCostCR"
    Me.cbInvCostCR.RequireListEntry = False
    Me.cbInvCostCR.Size = New System.Drawing.Size(271, 21)
    Me.cbInvCostCR.TabIndex = 4
    Me.cbInvCostCR.Value = ""
    '
    'cbRecLateDebit
    '
    Me.cbRecLateDebit.Colors = False
    Me.cbRecLateDebit.FormattingEnabled = True
    Me.cbRecLateDebit.Location = New System.Drawing.Point(217, 80)
    Me.cbRecLateDebit.Name = "cbRecLateDebit"
    Me.cbRecLateDebit.RequireListEntry = False
    Me.cbRecLateDebit.Size = New System.Drawing.Size(271, 21)
    Me.cbRecLateDebit.TabIndex = 3
    Me.cbRecLateDebit.Value = ""
    '
    'cbRecTrade
    '
    Me.cbRecTrade.Colors = False
    Me.cbRecTrade.FormattingEnabled = True
    Me.cbRecTrade.Location = New System.Drawing.Point(217, 55)
    Me.cbRecTrade.Name = "cbRecTrade"
    Me.cbRecTrade.RequireListEntry = False
    Me.cbRecTrade.Size = New System.Drawing.Size(271, 21)
    Me.cbRecTrade.TabIndex = 2
    Me.cbRecTrade.Value = ""
    '
    'cbDefRecAccount
    '
    Me.cbDefRecAccount.Colors = False
    Me.cbDefRecAccount.FormattingEnabled = True
    Me.cbDefRecAccount.Location = New System.Drawing.Point(217, 5)
    Me.cbDefRecAccount.Name = "cbDefRecAccount"
    Me.cbDefRecAccount.RequireListEntry = False
    Me.cbDefRecAccount.Size = New System.Drawing.Size(271, 21)
    Me.cbDefRecAccount.TabIndex = 0
    Me.cbDefRecAccount.Value = ""
    '
    'cbUndepositedFunds
    '
    Me.cbUndepositedFunds.Colors = False
    Me.cbUndepositedFunds.FormattingEnabled = True
    Me.cbUndepositedFunds.Location = New System.Drawing.Point(217, 30)
    Me.cbUndepositedFunds.Name = "cbUndepositedFunds"
    Me.cbUndepositedFunds.RequireListEntry = False
    Me.cbUndepositedFunds.Size = New System.Drawing.Size(271, 21)
    Me.cbUndepositedFunds.TabIndex = 1
    Me.cbUndepositedFunds.Value = ""
    '
    'Label15
    '
    Me.Label15.AutoSize = True
    Me.Label15.Location = New System.Drawing.Point(12, 283)
    Me.Label15.Name = "Label15"
    Me.Label15.Size = New System.Drawing.Size(166, 13)
    Me.Label15.TabIndex = 58
    Me.Label15.Text = "Direct Deposit Allocation Account"
    '
    'cbDDAllocAcount
    '
    Me.cbDDAllocAcount.Colors = False
    Me.cbDDAllocAcount.FormattingEnabled = True
    Me.cbDDAllocAcount.Location = New System.Drawing.Point(217, 280)
    Me.cbDDAllocAcount.Name = "cbDDAllocAcount"
    Me.cbDDAllocAcount.RequireListEntry = False
    Me.cbDDAllocAcount.Size = New System.Drawing.Size(271, 21)
    Me.cbDDAllocAcount.TabIndex = 11
    Me.cbDDAllocAcount.Value = ""
    '
    'ctlSetupSystemAccounts
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.Controls.Add(Me.Label15)
    Me.Controls.Add(Me.cbDDAllocAcount)
    Me.Controls.Add(Me.Label14)
    Me.Controls.Add(Me.cbWarrantyHolding)
    Me.Controls.Add(Me.lblWarrantyReserve)
    Me.Controls.Add(Me.cbWarrantyReserve)
    Me.Controls.Add(Me.Label13)
    Me.Controls.Add(Me.cbAgreementReserveIncome)
    Me.Controls.Add(Me.Label8)
    Me.Controls.Add(Me.Label12)
    Me.Controls.Add(Me.Label7)
    Me.Controls.Add(Me.cbDiscountsTaken)
    Me.Controls.Add(Me.cbAgreementReserve)
    Me.Controls.Add(Me.Label6)
    Me.Controls.Add(Me.cbRetainedEarnings)
    Me.Controls.Add(Me.Label5)
    Me.Controls.Add(Me.Label11)
    Me.Controls.Add(Me.Label4)
    Me.Controls.Add(Me.cbNetProfitAccount)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.cbPayrollChecking)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.Label9)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.Label10)
    Me.Controls.Add(Me.cbInvPurchCR)
    Me.Controls.Add(Me.cbInvCostDB)
    Me.Controls.Add(Me.cbInvCostCR)
    Me.Controls.Add(Me.cbRecLateDebit)
    Me.Controls.Add(Me.cbRecTrade)
    Me.Controls.Add(Me.cbDefRecAccount)
    Me.Controls.Add(Me.cbUndepositedFunds)
    Me.Name = "ctlSetupSystemAccounts"
    Me.Size = New System.Drawing.Size(501, 412)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents Label13 As System.Windows.Forms.Label
  Friend WithEvents cbAgreementReserveIncome As ObnoFen.ctlADOFillCombo
  Friend WithEvents Label8 As System.Windows.Forms.Label
  Friend WithEvents Label12 As System.Windows.Forms.Label
  Friend WithEvents Label7 As System.Windows.Forms.Label
  Friend WithEvents cbDiscountsTaken As ObnoFen.ctlADOFillCombo
  Friend WithEvents cbAgreementReserve As ObnoFen.ctlADOFillCombo
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents cbRetainedEarnings As ObnoFen.ctlADOFillCombo
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents Label11 As System.Windows.Forms.Label
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents cbNetProfitAccount As ObnoFen.ctlADOFillCombo
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents cbPayrollChecking As ObnoFen.ctlADOFillCombo
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents Label9 As System.Windows.Forms.Label
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents Label10 As System.Windows.Forms.Label
  Friend WithEvents cbInvPurchCR As ObnoFen.ctlADOFillCombo
  Friend WithEvents cbInvCostDB As ObnoFen.ctlADOFillCombo
  Friend WithEvents cbInvCostCR As ObnoFen.ctlADOFillCombo
  Friend WithEvents cbRecLateDebit As ObnoFen.ctlADOFillCombo
  Friend WithEvents cbRecTrade As ObnoFen.ctlADOFillCombo
  Friend WithEvents cbDefRecAccount As ObnoFen.ctlADOFillCombo
  Friend WithEvents cbUndepositedFunds As ObnoFen.ctlADOFillCombo
  Friend WithEvents lblWarrantyReserve As System.Windows.Forms.Label
  Friend WithEvents cbWarrantyReserve As ObnoFen.ctlADOFillCombo
  Friend WithEvents Label14 As System.Windows.Forms.Label
  Friend WithEvents cbWarrantyHolding As ObnoFen.ctlADOFillCombo
  Friend WithEvents Label15 As System.Windows.Forms.Label
  Friend WithEvents cbDDAllocAcount As ObnoFen.ctlADOFillCombo

End Class
