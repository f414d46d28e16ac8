<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlSetupAgreements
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
        Me.tc = New System.Windows.Forms.TabControl
        Me.tabGeneral = New System.Windows.Forms.TabPage
        Me.Label12 = New System.Windows.Forms.Label
        Me.tbCounter = New System.Windows.Forms.TextBox
        Me.chkInvoiceAmountPerTask = New System.Windows.Forms.CheckBox
        Me.cbPriority = New ObnoFen.ctlADOFillCombo
        Me.Label11 = New System.Windows.Forms.Label
        Me.tbSAEstMarkup = New ObnoFen.ctlFloatingText
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.cbEstimateCost = New System.Windows.Forms.ComboBox
        Me.chkSAPostHold = New System.Windows.Forms.CheckBox
        Me.chkSAAutoUpd = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cbNumberMethod = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cbDefaultTech = New ObnoFen.ctlADOFillCombo
        Me.Label1 = New System.Windows.Forms.Label
        Me.cbDefaultDept = New ObnoFen.ctlADOFillCombo
        Me.tabUsage = New System.Windows.Forms.TabPage
        Me.pnlUsage = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.cbMCBillOverage = New ObnoFen.ctlADOFillCombo
        Me.Label5 = New System.Windows.Forms.Label
        Me.cbUsage2Code = New ObnoFen.ctlADOFillCombo
        Me.Label6 = New System.Windows.Forms.Label
        Me.tbDefUsageLb2 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cbUsage1Code = New ObnoFen.ctlADOFillCombo
        Me.Label7 = New System.Windows.Forms.Label
        Me.tbDefUsageLb = New System.Windows.Forms.TextBox
        Me.chkMeterRead = New System.Windows.Forms.CheckBox
        Me.chkUsageOn = New System.Windows.Forms.CheckBox
        Me.tc.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.tabUsage.SuspendLayout()
        Me.pnlUsage.SuspendLayout()
        Me.SuspendLayout()
        '
        'tc
        '
        Me.tc.Controls.Add(Me.tabGeneral)
        Me.tc.Controls.Add(Me.tabUsage)
        Me.tc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tc.Location = New System.Drawing.Point(0, 0)
        Me.tc.Name = "tc"
        Me.tc.SelectedIndex = 0
        Me.tc.Size = New System.Drawing.Size(501, 355)
        Me.tc.TabIndex = 1
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.Label12)
        Me.tabGeneral.Controls.Add(Me.tbCounter)
        Me.tabGeneral.Controls.Add(Me.chkInvoiceAmountPerTask)
        Me.tabGeneral.Controls.Add(Me.cbPriority)
        Me.tabGeneral.Controls.Add(Me.Label11)
        Me.tabGeneral.Controls.Add(Me.tbSAEstMarkup)
        Me.tabGeneral.Controls.Add(Me.Label10)
        Me.tabGeneral.Controls.Add(Me.Label9)
        Me.tabGeneral.Controls.Add(Me.cbEstimateCost)
        Me.tabGeneral.Controls.Add(Me.chkSAPostHold)
        Me.tabGeneral.Controls.Add(Me.chkSAAutoUpd)
        Me.tabGeneral.Controls.Add(Me.Label3)
        Me.tabGeneral.Controls.Add(Me.cbNumberMethod)
        Me.tabGeneral.Controls.Add(Me.Label2)
        Me.tabGeneral.Controls.Add(Me.cbDefaultTech)
        Me.tabGeneral.Controls.Add(Me.Label1)
        Me.tabGeneral.Controls.Add(Me.cbDefaultDept)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeneral.Size = New System.Drawing.Size(493, 329)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "General"
        Me.tabGeneral.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(15, 33)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(83, 13)
        Me.Label12.TabIndex = 34
        Me.Label12.Text = "Starting Counter"
        '
        'tbCounter
        '
        Me.tbCounter.Location = New System.Drawing.Point(154, 30)
        Me.tbCounter.MaxLength = 7
        Me.tbCounter.Name = "tbCounter"
        Me.tbCounter.Size = New System.Drawing.Size(175, 20)
        Me.tbCounter.TabIndex = 33
        '
        'chkInvoiceAmountPerTask
        '
        Me.chkInvoiceAmountPerTask.AutoSize = True
        Me.chkInvoiceAmountPerTask.Location = New System.Drawing.Point(154, 263)
        Me.chkInvoiceAmountPerTask.Name = "chkInvoiceAmountPerTask"
        Me.chkInvoiceAmountPerTask.Size = New System.Drawing.Size(179, 17)
        Me.chkInvoiceAmountPerTask.TabIndex = 8
        Me.chkInvoiceAmountPerTask.Text = "Allow Invoice Amounts Per Task"
        Me.chkInvoiceAmountPerTask.UseVisualStyleBackColor = True
        '
        'cbPriority
        '
        Me.cbPriority.Colors = False
        Me.cbPriority.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbPriority.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPriority.FormattingEnabled = True
        Me.cbPriority.Location = New System.Drawing.Point(154, 110)
        Me.cbPriority.Name = "cbPriority"
        Me.cbPriority.RequireListEntry = False
        Me.cbPriority.Size = New System.Drawing.Size(175, 21)
        Me.cbPriority.TabIndex = 2
        Me.cbPriority.Value = ""
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(15, 113)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(38, 13)
        Me.Label11.TabIndex = 32
        Me.Label11.Text = "Priority"
        '
        'tbSAEstMarkup
        '
        Me.tbSAEstMarkup.Digits = 2
        Me.tbSAEstMarkup.FormatString = ""
        Me.tbSAEstMarkup.Location = New System.Drawing.Point(154, 237)
        Me.tbSAEstMarkup.Name = "tbSAEstMarkup"
        Me.tbSAEstMarkup.Size = New System.Drawing.Size(111, 20)
        Me.tbSAEstMarkup.TabIndex = 7
        Me.tbSAEstMarkup.Text = "0.00"
        Me.tbSAEstMarkup.Value = 0.0R
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(15, 240)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(134, 13)
        Me.Label10.TabIndex = 30
        Me.Label10.Text = "Default Estimate Markup %"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(15, 213)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(108, 13)
        Me.Label9.TabIndex = 28
        Me.Label9.Text = "Estimate Cost Default"
        '
        'cbEstimateCost
        '
        Me.cbEstimateCost.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbEstimateCost.FormattingEnabled = True
        Me.cbEstimateCost.Items.AddRange(New Object() {"Average Cost", "Last Purchase Price"})
        Me.cbEstimateCost.Location = New System.Drawing.Point(154, 210)
        Me.cbEstimateCost.Name = "cbEstimateCost"
        Me.cbEstimateCost.Size = New System.Drawing.Size(111, 21)
        Me.cbEstimateCost.TabIndex = 6
        '
        'chkSAPostHold
        '
        Me.chkSAPostHold.AutoSize = True
        Me.chkSAPostHold.Location = New System.Drawing.Point(154, 187)
        Me.chkSAPostHold.Name = "chkSAPostHold"
        Me.chkSAPostHold.Size = New System.Drawing.Size(247, 17)
        Me.chkSAPostHold.TabIndex = 5
        Me.chkSAPostHold.Text = "Put posted service agreement invoices on hold"
        Me.chkSAPostHold.UseVisualStyleBackColor = True
        '
        'chkSAAutoUpd
        '
        Me.chkSAAutoUpd.AutoSize = True
        Me.chkSAAutoUpd.Location = New System.Drawing.Point(154, 164)
        Me.chkSAAutoUpd.Name = "chkSAAutoUpd"
        Me.chkSAAutoUpd.Size = New System.Drawing.Size(327, 17)
        Me.chkSAAutoUpd.TabIndex = 4
        Me.chkSAAutoUpd.Text = "Auto-update renewal date/expiration date when paying invoices"
        Me.chkSAAutoUpd.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 140)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 13)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "Type of Dispatch Number"
        '
        'cbNumberMethod
        '
        Me.cbNumberMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbNumberMethod.FormattingEnabled = True
        Me.cbNumberMethod.Items.AddRange(New Object() {"Customer Number + Date", "Sequential Number"})
        Me.cbNumberMethod.Location = New System.Drawing.Point(154, 137)
        Me.cbNumberMethod.Name = "cbNumberMethod"
        Me.cbNumberMethod.Size = New System.Drawing.Size(175, 21)
        Me.cbNumberMethod.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 86)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 13)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Default Technician"
        '
        'cbDefaultTech
        '
        Me.cbDefaultTech.Colors = False
        Me.cbDefaultTech.FormattingEnabled = True
        Me.cbDefaultTech.Location = New System.Drawing.Point(154, 83)
        Me.cbDefaultTech.Name = "cbDefaultTech"
        Me.cbDefaultTech.RequireListEntry = False
        Me.cbDefaultTech.Size = New System.Drawing.Size(175, 21)
        Me.cbDefaultTech.TabIndex = 1
        Me.cbDefaultTech.Value = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 59)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 13)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Default Department"
        '
        'cbDefaultDept
        '
        Me.cbDefaultDept.Colors = False
        Me.cbDefaultDept.FormattingEnabled = True
        Me.cbDefaultDept.Location = New System.Drawing.Point(154, 56)
        Me.cbDefaultDept.Name = "cbDefaultDept"
        Me.cbDefaultDept.RequireListEntry = False
        Me.cbDefaultDept.Size = New System.Drawing.Size(175, 21)
        Me.cbDefaultDept.TabIndex = 0
        Me.cbDefaultDept.Value = ""
        '
        'tabUsage
        '
        Me.tabUsage.Controls.Add(Me.pnlUsage)
        Me.tabUsage.Controls.Add(Me.chkUsageOn)
        Me.tabUsage.Location = New System.Drawing.Point(4, 22)
        Me.tabUsage.Name = "tabUsage"
        Me.tabUsage.Padding = New System.Windows.Forms.Padding(3)
        Me.tabUsage.Size = New System.Drawing.Size(493, 329)
        Me.tabUsage.TabIndex = 1
        Me.tabUsage.Text = "Usage"
        Me.tabUsage.UseVisualStyleBackColor = True
        '
        'pnlUsage
        '
        Me.pnlUsage.Controls.Add(Me.Label8)
        Me.pnlUsage.Controls.Add(Me.cbMCBillOverage)
        Me.pnlUsage.Controls.Add(Me.Label5)
        Me.pnlUsage.Controls.Add(Me.cbUsage2Code)
        Me.pnlUsage.Controls.Add(Me.Label6)
        Me.pnlUsage.Controls.Add(Me.tbDefUsageLb2)
        Me.pnlUsage.Controls.Add(Me.Label4)
        Me.pnlUsage.Controls.Add(Me.cbUsage1Code)
        Me.pnlUsage.Controls.Add(Me.Label7)
        Me.pnlUsage.Controls.Add(Me.tbDefUsageLb)
        Me.pnlUsage.Controls.Add(Me.chkMeterRead)
        Me.pnlUsage.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlUsage.Location = New System.Drawing.Point(3, 44)
        Me.pnlUsage.Name = "pnlUsage"
        Me.pnlUsage.Size = New System.Drawing.Size(487, 282)
        Me.pnlUsage.TabIndex = 1
        Me.pnlUsage.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(13, 177)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(106, 13)
        Me.Label8.TabIndex = 36
        Me.Label8.Text = "Overage Billing Code"
        '
        'cbMCBillOverage
        '
        Me.cbMCBillOverage.Colors = False
        Me.cbMCBillOverage.FormattingEnabled = True
        Me.cbMCBillOverage.Location = New System.Drawing.Point(155, 174)
        Me.cbMCBillOverage.Name = "cbMCBillOverage"
        Me.cbMCBillOverage.RequireListEntry = False
        Me.cbMCBillOverage.Size = New System.Drawing.Size(175, 21)
        Me.cbMCBillOverage.TabIndex = 5
        Me.cbMCBillOverage.Value = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 141)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 13)
        Me.Label5.TabIndex = 34
        Me.Label5.Text = "Usage 2 History Code"
        '
        'cbUsage2Code
        '
        Me.cbUsage2Code.Colors = False
        Me.cbUsage2Code.FormattingEnabled = True
        Me.cbUsage2Code.Location = New System.Drawing.Point(155, 138)
        Me.cbUsage2Code.Name = "cbUsage2Code"
        Me.cbUsage2Code.RequireListEntry = False
        Me.cbUsage2Code.Size = New System.Drawing.Size(175, 21)
        Me.cbUsage2Code.TabIndex = 4
        Me.cbUsage2Code.Value = ""
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 115)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(113, 13)
        Me.Label6.TabIndex = 32
        Me.Label6.Text = "Default Usage 2 Label"
        '
        'tbDefUsageLb2
        '
        Me.tbDefUsageLb2.Location = New System.Drawing.Point(155, 112)
        Me.tbDefUsageLb2.MaxLength = 20
        Me.tbDefUsageLb2.Name = "tbDefUsageLb2"
        Me.tbDefUsageLb2.Size = New System.Drawing.Size(175, 20)
        Me.tbDefUsageLb2.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 79)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(101, 13)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "Usage History Code"
        '
        'cbUsage1Code
        '
        Me.cbUsage1Code.Colors = False
        Me.cbUsage1Code.FormattingEnabled = True
        Me.cbUsage1Code.Location = New System.Drawing.Point(155, 76)
        Me.cbUsage1Code.Name = "cbUsage1Code"
        Me.cbUsage1Code.RequireListEntry = False
        Me.cbUsage1Code.Size = New System.Drawing.Size(175, 21)
        Me.cbUsage1Code.TabIndex = 2
        Me.cbUsage1Code.Value = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(13, 53)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(104, 13)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "Default Usage Label"
        '
        'tbDefUsageLb
        '
        Me.tbDefUsageLb.Location = New System.Drawing.Point(155, 50)
        Me.tbDefUsageLb.MaxLength = 20
        Me.tbDefUsageLb.Name = "tbDefUsageLb"
        Me.tbDefUsageLb.Size = New System.Drawing.Size(175, 20)
        Me.tbDefUsageLb.TabIndex = 1
        '
        'chkMeterRead
        '
        Me.chkMeterRead.AutoSize = True
        Me.chkMeterRead.Location = New System.Drawing.Point(155, 13)
        Me.chkMeterRead.Name = "chkMeterRead"
        Me.chkMeterRead.Size = New System.Drawing.Size(169, 17)
        Me.chkMeterRead.TabIndex = 0
        Me.chkMeterRead.Text = "Enter usage as meter readings"
        Me.chkMeterRead.UseVisualStyleBackColor = True
        '
        'chkUsageOn
        '
        Me.chkUsageOn.AutoSize = True
        Me.chkUsageOn.Location = New System.Drawing.Point(158, 21)
        Me.chkUsageOn.Name = "chkUsageOn"
        Me.chkUsageOn.Size = New System.Drawing.Size(220, 17)
        Me.chkUsageOn.TabIndex = 0
        Me.chkUsageOn.Text = "Track usage through service agreements"
        Me.chkUsageOn.UseVisualStyleBackColor = True
        '
        'ctlSetupAgreements
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Controls.Add(Me.tc)
        Me.Name = "ctlSetupAgreements"
        Me.Size = New System.Drawing.Size(501, 355)
        Me.tc.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.tabGeneral.PerformLayout()
        Me.tabUsage.ResumeLayout(False)
        Me.tabUsage.PerformLayout()
        Me.pnlUsage.ResumeLayout(False)
        Me.pnlUsage.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tc As System.Windows.Forms.TabControl
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tbSAEstMarkup As ObnoFen.ctlFloatingText
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cbEstimateCost As System.Windows.Forms.ComboBox
    Friend WithEvents chkSAPostHold As System.Windows.Forms.CheckBox
    Friend WithEvents chkSAAutoUpd As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbNumberMethod As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbDefaultTech As ObnoFen.ctlADOFillCombo
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbDefaultDept As ObnoFen.ctlADOFillCombo
    Friend WithEvents tabUsage As System.Windows.Forms.TabPage
    Friend WithEvents pnlUsage As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cbMCBillOverage As ObnoFen.ctlADOFillCombo
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cbUsage2Code As ObnoFen.ctlADOFillCombo
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tbDefUsageLb2 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbUsage1Code As ObnoFen.ctlADOFillCombo
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tbDefUsageLb As System.Windows.Forms.TextBox
    Friend WithEvents chkMeterRead As System.Windows.Forms.CheckBox
    Friend WithEvents chkUsageOn As System.Windows.Forms.CheckBox
    Friend WithEvents cbPriority As ObnoFen.ctlADOFillCombo
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkInvoiceAmountPerTask As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents tbCounter As System.Windows.Forms.TextBox

End Class
