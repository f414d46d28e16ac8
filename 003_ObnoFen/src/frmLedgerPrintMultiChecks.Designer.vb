<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLedgerPrintMultiChecks
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	Friend WithEvents txtCkNo As System.Windows.Forms.TextBox
	Friend WithEvents lblCkNo As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents fgJournal As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents btnPrint As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnSelectAll As System.Windows.Forms.Button
	Friend WithEvents cbBankAccount As ctlADOFillCombo
	Friend WithEvents lblAccount As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents lblSelected As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents cbPrinters As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrinters As System.Windows.Forms.Label
	Friend WithEvents lblBalance As System.Windows.Forms.Label
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLedgerPrintMultiChecks))
        Me.txtCkNo = New System.Windows.Forms.TextBox
        Me.lblCkNo = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.fgJournal = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSelectAll = New System.Windows.Forms.Button
        Me.cbBankAccount = New ctlADOFillCombo
        Me.lblAccount = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblSelected = New System.Windows.Forms.Label
        Me.lblBalance = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.cbPrinters = New System.Windows.Forms.ComboBox
        Me.lblPrinters = New System.Windows.Forms.Label
        CType(Me.fgJournal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtCkNo
        '
        Me.txtCkNo.Location = New System.Drawing.Point(152, 35)
        Me.txtCkNo.MaxLength = 15
        Me.txtCkNo.Name = "txtCkNo"
        Me.txtCkNo.Size = New System.Drawing.Size(96, 20)
        Me.txtCkNo.TabIndex = 1
        '
        'lblCkNo
        '
        Me.lblCkNo.Location = New System.Drawing.Point(8, 37)
        Me.lblCkNo.Name = "lblCkNo"
        Me.lblCkNo.Size = New System.Drawing.Size(144, 15)
        Me.lblCkNo.TabIndex = 8
        Me.lblCkNo.Text = "Starting check number:"
        Me.lblCkNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 85)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(328, 21)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Select checks to print"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'fgJournal
        '
        Me.fgJournal.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgJournal.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.fgJournal.ColumnInfo = resources.GetString("fgJournal.ColumnInfo")
        Me.fgJournal.ExtendLastCol = True
        Me.fgJournal.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.fgJournal.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgJournal.Location = New System.Drawing.Point(8, 109)
        Me.fgJournal.Name = "fgJournal"
        Me.fgJournal.Rows.Count = 1
        Me.fgJournal.Rows.DefaultSize = 17
        Me.fgJournal.Size = New System.Drawing.Size(488, 184)
        Me.fgJournal.StyleInfo = resources.GetString("fgJournal.StyleInfo")
        Me.fgJournal.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.fgJournal.TabIndex = 3
        '
        'btnPrint
        '
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrint.Location = New System.Drawing.Point(344, 344)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(72, 24)
        Me.btnPrint.TabIndex = 5
        Me.btnPrint.Text = "Print"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(424, 344)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'btnSelectAll
        '
        Me.btnSelectAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSelectAll.Location = New System.Drawing.Point(81, 344)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(88, 24)
        Me.btnSelectAll.TabIndex = 4
        Me.btnSelectAll.Text = "Select All"
        '
        'cbBankAccount
        '
        Me.cbBankAccount.Colors = False
        Me.cbBankAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBankAccount.Location = New System.Drawing.Point(152, 8)
        Me.cbBankAccount.Name = "cbBankAccount"
        Me.cbBankAccount.RequireListEntry = False
        Me.cbBankAccount.Size = New System.Drawing.Size(344, 21)
        Me.cbBankAccount.TabIndex = 0
        Me.cbBankAccount.Value = ""
        '
        'lblAccount
        '
        Me.lblAccount.Location = New System.Drawing.Point(8, 8)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(88, 21)
        Me.lblAccount.TabIndex = 10
        Me.lblAccount.Text = "Bank Account"
        Me.lblAccount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(224, 296)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 16)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Account Balance:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(224, 320)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 16)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Total Selected:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSelected
        '
        Me.lblSelected.Location = New System.Drawing.Point(344, 320)
        Me.lblSelected.Name = "lblSelected"
        Me.lblSelected.Size = New System.Drawing.Size(72, 16)
        Me.lblSelected.TabIndex = 14
        Me.lblSelected.Text = "0.00"
        Me.lblSelected.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBalance
        '
        Me.lblBalance.Location = New System.Drawing.Point(344, 296)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Size = New System.Drawing.Size(72, 16)
        Me.lblBalance.TabIndex = 13
        Me.lblBalance.Text = "0.00"
        Me.lblBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(8, 344)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(67, 24)
        Me.btnHelp.TabIndex = 15
        Me.btnHelp.TabStop = False
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'cbPrinters
        '
        Me.cbPrinters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPrinters.FormattingEnabled = True
        Me.cbPrinters.Location = New System.Drawing.Point(152, 61)
        Me.cbPrinters.Name = "cbPrinters"
        Me.cbPrinters.Size = New System.Drawing.Size(342, 21)
        Me.cbPrinters.TabIndex = 2
        '
        'lblPrinters
        '
        Me.lblPrinters.AutoSize = True
        Me.lblPrinters.Location = New System.Drawing.Point(8, 64)
        Me.lblPrinters.Name = "lblPrinters"
        Me.lblPrinters.Size = New System.Drawing.Size(37, 13)
        Me.lblPrinters.TabIndex = 16
        Me.lblPrinters.Text = "Printer"
        '
        'frmLedgerPrintMultiChecks
        '
        Me.AcceptButton = Me.btnPrint
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(506, 376)
        Me.Controls.Add(Me.cbPrinters)
        Me.Controls.Add(Me.lblPrinters)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.lblSelected)
        Me.Controls.Add(Me.lblBalance)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbBankAccount)
        Me.Controls.Add(Me.lblAccount)
        Me.Controls.Add(Me.btnSelectAll)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.fgJournal)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtCkNo)
        Me.Controls.Add(Me.lblCkNo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmLedgerPrintMultiChecks"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Print Checks"
        CType(Me.fgJournal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
