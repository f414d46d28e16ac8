<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemorizeTransEdit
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
        Dim _Recur1 As Recur = New Recur
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMemorizeTransEdit))
        Me.txtName = New System.Windows.Forms.TextBox
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.gbRange = New System.Windows.Forms.GroupBox
        Me.tbNext = New System.Windows.Forms.TextBox
        Me.lblNext = New System.Windows.Forms.Label
        Me.tbBalance = New ObnoFen.ctlFloatingText
        Me.Label2 = New System.Windows.Forms.Label
        Me.tbOccurrances = New System.Windows.Forms.TextBox
        Me.dteEndDate = New ObnoFen.ctlDateEditor
        Me.rbDeclining = New System.Windows.Forms.RadioButton
        Me.rbEndDate = New System.Windows.Forms.RadioButton
        Me.rbNOccurrances = New System.Windows.Forms.RadioButton
        Me.rbNoEnd = New System.Windows.Forms.RadioButton
        Me.dteStart = New ObnoFen.ctlDateEditor
        Me.lblStart = New System.Windows.Forms.Label
        Me.chkActive = New System.Windows.Forms.CheckBox
        Me.chkRecurring = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.pnlAgrReserve = New System.Windows.Forms.Panel
        Me.tbAmortAmount = New ObnoFen.ctlFloatingText
        Me.cmdSaveDefaults = New System.Windows.Forms.Button
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.pnlRecur = New System.Windows.Forms.Panel
        Me.ctlMemRecur = New ObnoFen.ctlRecur
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.gbRange.SuspendLayout()
        CType(Me.dteEndDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAgrReserve.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlRecur.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(183, 3)
        Me.txtName.MaxLength = 60
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(342, 20)
        Me.txtName.TabIndex = 0
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(394, 36)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(87, 23)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(173, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Name of the memorized transaction"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(301, 36)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(87, 23)
        Me.cmdOK.TabIndex = 7
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'gbRange
        '
        Me.gbRange.Controls.Add(Me.tbNext)
        Me.gbRange.Controls.Add(Me.lblNext)
        Me.gbRange.Controls.Add(Me.tbBalance)
        Me.gbRange.Controls.Add(Me.Label2)
        Me.gbRange.Controls.Add(Me.tbOccurrances)
        Me.gbRange.Controls.Add(Me.dteEndDate)
        Me.gbRange.Controls.Add(Me.rbDeclining)
        Me.gbRange.Controls.Add(Me.rbEndDate)
        Me.gbRange.Controls.Add(Me.rbNOccurrances)
        Me.gbRange.Controls.Add(Me.rbNoEnd)
        Me.gbRange.Controls.Add(Me.dteStart)
        Me.gbRange.Controls.Add(Me.lblStart)
        Me.gbRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbRange.ForeColor = System.Drawing.Color.RoyalBlue
        Me.gbRange.Location = New System.Drawing.Point(11, 177)
        Me.gbRange.Name = "gbRange"
        Me.gbRange.Size = New System.Drawing.Size(516, 122)
        Me.gbRange.TabIndex = 4
        Me.gbRange.TabStop = False
        Me.gbRange.Text = "Range of Recurrence"
        '
        'tbNext
        '
        Me.tbNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbNext.Location = New System.Drawing.Point(9, 93)
        Me.tbNext.Name = "tbNext"
        Me.tbNext.ReadOnly = True
        Me.tbNext.Size = New System.Drawing.Size(122, 20)
        Me.tbNext.TabIndex = 14
        Me.tbNext.TabStop = False
        '
        'lblNext
        '
        Me.lblNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNext.Location = New System.Drawing.Point(6, 60)
        Me.lblNext.Name = "lblNext"
        Me.lblNext.Size = New System.Drawing.Size(175, 30)
        Me.lblNext.TabIndex = 13
        Me.lblNext.Text = "When posting, the next transaction will be created on:"
        '
        'tbBalance
        '
        Me.tbBalance.Digits = 2
        Me.tbBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbBalance.FormatString = ""
        Me.tbBalance.Location = New System.Drawing.Point(327, 89)
        Me.tbBalance.Name = "tbBalance"
        Me.tbBalance.Size = New System.Drawing.Size(83, 20)
        Me.tbBalance.TabIndex = 12
        Me.tbBalance.Text = "0.00"
        Me.tbBalance.Value = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(417, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "occurrances"
        '
        'tbOccurrances
        '
        Me.tbOccurrances.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbOccurrances.Location = New System.Drawing.Point(327, 44)
        Me.tbOccurrances.Name = "tbOccurrances"
        Me.tbOccurrances.Size = New System.Drawing.Size(85, 20)
        Me.tbOccurrances.TabIndex = 8
        '
        'dteEndDate
        '
        Me.dteEndDate.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
        Me.dteEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dteEndDate.GridObject = Nothing
        Me.dteEndDate.Location = New System.Drawing.Point(327, 66)
        Me.dteEndDate.MaskInput = ""
        Me.dteEndDate.Name = "dteEndDate"
        Me.dteEndDate.Size = New System.Drawing.Size(156, 21)
        Me.dteEndDate.TabIndex = 10
        '
        'rbDeclining
        '
        Me.rbDeclining.AutoSize = True
        Me.rbDeclining.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbDeclining.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbDeclining.Location = New System.Drawing.Point(224, 91)
        Me.rbDeclining.Name = "rbDeclining"
        Me.rbDeclining.Size = New System.Drawing.Size(99, 17)
        Me.rbDeclining.TabIndex = 11
        Me.rbDeclining.Text = "End when zero:"
        Me.rbDeclining.UseVisualStyleBackColor = True
        '
        'rbEndDate
        '
        Me.rbEndDate.AutoSize = True
        Me.rbEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbEndDate.Location = New System.Drawing.Point(224, 68)
        Me.rbEndDate.Name = "rbEndDate"
        Me.rbEndDate.Size = New System.Drawing.Size(61, 17)
        Me.rbEndDate.TabIndex = 9
        Me.rbEndDate.Text = "End by:"
        Me.rbEndDate.UseVisualStyleBackColor = True
        '
        'rbNOccurrances
        '
        Me.rbNOccurrances.AutoSize = True
        Me.rbNOccurrances.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbNOccurrances.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbNOccurrances.Location = New System.Drawing.Point(224, 45)
        Me.rbNOccurrances.Name = "rbNOccurrances"
        Me.rbNOccurrances.Size = New System.Drawing.Size(71, 17)
        Me.rbNOccurrances.TabIndex = 7
        Me.rbNOccurrances.Text = "End after:"
        Me.rbNOccurrances.UseVisualStyleBackColor = True
        '
        'rbNoEnd
        '
        Me.rbNoEnd.AutoSize = True
        Me.rbNoEnd.Checked = True
        Me.rbNoEnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbNoEnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbNoEnd.Location = New System.Drawing.Point(224, 22)
        Me.rbNoEnd.Name = "rbNoEnd"
        Me.rbNoEnd.Size = New System.Drawing.Size(60, 17)
        Me.rbNoEnd.TabIndex = 6
        Me.rbNoEnd.TabStop = True
        Me.rbNoEnd.Text = "No end"
        Me.rbNoEnd.UseVisualStyleBackColor = True
        '
        'dteStart
        '
        Me.dteStart.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
        Me.dteStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dteStart.GridObject = Nothing
        Me.dteStart.Location = New System.Drawing.Point(9, 34)
        Me.dteStart.MaskInput = ""
        Me.dteStart.Name = "dteStart"
        Me.dteStart.Size = New System.Drawing.Size(122, 21)
        Me.dteStart.TabIndex = 5
        '
        'lblStart
        '
        Me.lblStart.AutoSize = True
        Me.lblStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStart.Location = New System.Drawing.Point(6, 18)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(32, 13)
        Me.lblStart.TabIndex = 0
        Me.lblStart.Text = "Start:"
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.Location = New System.Drawing.Point(183, 29)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(56, 17)
        Me.chkActive.TabIndex = 1
        Me.chkActive.Text = "Active"
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'chkRecurring
        '
        Me.chkRecurring.AutoSize = True
        Me.chkRecurring.Location = New System.Drawing.Point(183, 52)
        Me.chkRecurring.Name = "chkRecurring"
        Me.chkRecurring.Size = New System.Drawing.Size(131, 17)
        Me.chkRecurring.TabIndex = 2
        Me.chkRecurring.Text = "Recurring Transaction"
        Me.chkRecurring.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(168, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Amortization transfer amount"
        '
        'pnlAgrReserve
        '
        Me.pnlAgrReserve.Controls.Add(Me.tbAmortAmount)
        Me.pnlAgrReserve.Controls.Add(Me.Label4)
        Me.pnlAgrReserve.Location = New System.Drawing.Point(17, 6)
        Me.pnlAgrReserve.Name = "pnlAgrReserve"
        Me.pnlAgrReserve.Size = New System.Drawing.Size(463, 26)
        Me.pnlAgrReserve.TabIndex = 5
        Me.pnlAgrReserve.Visible = False
        '
        'tbAmortAmount
        '
        Me.tbAmortAmount.Digits = 2
        Me.tbAmortAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbAmortAmount.FormatString = ""
        Me.tbAmortAmount.Location = New System.Drawing.Point(172, 3)
        Me.tbAmortAmount.Name = "tbAmortAmount"
        Me.tbAmortAmount.Size = New System.Drawing.Size(83, 20)
        Me.tbAmortAmount.TabIndex = 0
        Me.tbAmortAmount.Text = "0.00"
        Me.tbAmortAmount.Value = 0
        '
        'cmdSaveDefaults
        '
        Me.cmdSaveDefaults.Location = New System.Drawing.Point(208, 36)
        Me.cmdSaveDefaults.Name = "cmdSaveDefaults"
        Me.cmdSaveDefaults.Size = New System.Drawing.Size(87, 23)
        Me.cmdSaveDefaults.TabIndex = 9
        Me.cmdSaveDefaults.Text = "Save Defaults"
        Me.cmdSaveDefaults.UseVisualStyleBackColor = True
        Me.cmdSaveDefaults.Visible = False
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.cmdOK)
        Me.pnlBottom.Controls.Add(Me.cmdSaveDefaults)
        Me.pnlBottom.Controls.Add(Me.cmdCancel)
        Me.pnlBottom.Controls.Add(Me.pnlAgrReserve)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 394)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(537, 66)
        Me.pnlBottom.TabIndex = 3
        '
        'pnlRecur
        '
        Me.pnlRecur.Controls.Add(Me.ctlMemRecur)
        Me.pnlRecur.Controls.Add(Me.gbRange)
        Me.pnlRecur.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRecur.Location = New System.Drawing.Point(0, 75)
        Me.pnlRecur.Name = "pnlRecur"
        Me.pnlRecur.Size = New System.Drawing.Size(537, 319)
        Me.pnlRecur.TabIndex = 2
        '
        'ctlMemRecur
        '
        Me.ctlMemRecur.AnnualRecurType = ObnoFen.ctlRecur.enumAnnualRecurType.SpecificDate
        Me.ctlMemRecur.DailyInterval = 7
        Me.ctlMemRecur.DailyRecurType = ObnoFen.ctlRecur.enumDailyRecurType.EveryXDays
        Me.ctlMemRecur.DayOfMonth = 12
        Me.ctlMemRecur.DayOfWeekAnnual = "Wednesday"
        Me.ctlMemRecur.DayOfWeekMonthly = "Wednesday"
        Me.ctlMemRecur.DaysAllowed = New Boolean() {False, False, False, True, False, False, False, False}
        Me.ctlMemRecur.EndDate = New Date(2008, 12, 12, 9, 59, 40, 858)
        Me.ctlMemRecur.EndTime = "8:00 AM"
        Me.ctlMemRecur.Location = New System.Drawing.Point(11, 13)
        Me.ctlMemRecur.MaxOccurances = 1
        Me.ctlMemRecur.MonthlyDate = 1
        Me.ctlMemRecur.MonthlyInterval = 1
        Me.ctlMemRecur.MonthlyIntervalRelative = 1
        Me.ctlMemRecur.MonthlyRecurType = ObnoFen.ctlRecur.enumMonthlyRecurType.SpecificDate
        Me.ctlMemRecur.MonthOfYear = "December"
        Me.ctlMemRecur.MonthOfYearAnnual = "December"
        Me.ctlMemRecur.MonthsAllowed = New Boolean(12) {}
        Me.ctlMemRecur.Name = "ctlMemRecur"
        Me.ctlMemRecur.OccuranceOfDayInMonthAnnual = "first"
        Me.ctlMemRecur.OccurrenceOfDayInMonth = "first"
        _Recur1.AnnualRecurType = ObnoFen.Recur.enumAnnualRecurType.SpecificDate
        _Recur1.Balance = 0
        _Recur1.DailyInterval = 7
        _Recur1.DailyRecurType = ObnoFen.Recur.enumDailyRecurType.EveryXDays
        _Recur1.DayOfMonth = 12
        _Recur1.DayOfWeekAnnual = "Wednesday"
        _Recur1.DayOfWeekMonthly = "Wednesday"
        _Recur1.DaysAllowed = New Boolean() {False, False, False, True, False, False, False, False}
        _Recur1.DecliningAmount = 0
        _Recur1.EndDate = New Date(2008, 12, 12, 9, 59, 40, 858)
        _Recur1.EndTime = "8:00 AM"
        _Recur1.MaxOccurances = 1
        _Recur1.MonthlyDate = 1
        _Recur1.MonthlyInterval = 1
        _Recur1.MonthlyIntervalRelative = 1
        _Recur1.MonthlyRecurType = ObnoFen.Recur.enumMonthlyRecurType.SpecificDate
        _Recur1.MonthOfYear = "December"
        _Recur1.MonthOfYearAnnual = "December"
        _Recur1.MonthsAllowed = New Boolean() {False, False, False, False, False, False, False, False, False, False, False, False, False}
        _Recur1.OccuranceOfDayInMonthAnnual = "first"
        _Recur1.OccurrenceOfDayInMonth = "first"
        _Recur1.RecurRange = ObnoFen.Recur.RecurRangeType.EndDate
        _Recur1.RecurType = ObnoFen.Recur.enumRecurType.Daily
        _Recur1.StartDate = New Date(2007, 12, 12, 9, 59, 40, 858)
        _Recur1.StartTime = "8:00 AM"
        _Recur1.WeeklyInterval = 1
        Me.ctlMemRecur.RecurObject = _Recur1
        Me.ctlMemRecur.RecurRange = ObnoFen.ctlRecur.RecurRangeType.EndDate
        Me.ctlMemRecur.RecurType = ObnoFen.ctlRecur.enumRecurType.Daily
        Me.ctlMemRecur.Size = New System.Drawing.Size(522, 158)
        Me.ctlMemRecur.StartDate = New Date(2007, 12, 12, 9, 59, 40, 858)
        Me.ctlMemRecur.StartTime = "8:00 AM"
        Me.ctlMemRecur.TabIndex = 3
        Me.ctlMemRecur.WeeklyInterval = 1
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.txtName)
        Me.pnlTop.Controls.Add(Me.Label1)
        Me.pnlTop.Controls.Add(Me.chkActive)
        Me.pnlTop.Controls.Add(Me.chkRecurring)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(537, 75)
        Me.pnlTop.TabIndex = 1
        '
        'frmMemorizeTransEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(537, 460)
        Me.Controls.Add(Me.pnlRecur)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMemorizeTransEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Memorize Transaction"
        Me.gbRange.ResumeLayout(False)
        Me.gbRange.PerformLayout()
        CType(Me.dteEndDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAgrReserve.ResumeLayout(False)
        Me.pnlAgrReserve.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlRecur.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents ctlMemRecur As ObnoFen.ctlRecur
    Friend WithEvents gbRange As System.Windows.Forms.GroupBox
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents chkRecurring As System.Windows.Forms.CheckBox
    Friend WithEvents rbNoEnd As System.Windows.Forms.RadioButton
    Friend WithEvents dteStart As ObnoFen.ctlDateEditor
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents dteEndDate As ObnoFen.ctlDateEditor
    Friend WithEvents rbDeclining As System.Windows.Forms.RadioButton
    Friend WithEvents rbEndDate As System.Windows.Forms.RadioButton
    Friend WithEvents rbNOccurrances As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbOccurrances As System.Windows.Forms.TextBox
    Friend WithEvents tbBalance As ObnoFen.ctlFloatingText
    Friend WithEvents tbNext As System.Windows.Forms.TextBox
    Friend WithEvents lblNext As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pnlAgrReserve As System.Windows.Forms.Panel
    Friend WithEvents tbAmortAmount As ObnoFen.ctlFloatingText
    Friend WithEvents cmdSaveDefaults As System.Windows.Forms.Button
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlRecur As System.Windows.Forms.Panel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
End Class
