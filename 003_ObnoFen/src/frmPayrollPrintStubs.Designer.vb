<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPayrollPrintStubs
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPayrollPrintStubs))
        Me.cbPrinters = New System.Windows.Forms.ComboBox()
        Me.lblPrinters = New System.Windows.Forms.Label()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.cbBankAccount = New ObnoFen.ctlADOFillCombo()
        Me.lblAccount = New System.Windows.Forms.Label()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.fgJournal = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpCheckDate = New ObnoFen.ctlDateEditor()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkDDOnly = New System.Windows.Forms.CheckBox()
        Me.btnSelectAll = New System.Windows.Forms.Button()
        Me.btnDeselectAll = New System.Windows.Forms.Button()
        CType(Me.fgJournal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpCheckDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cbPrinters
        '
        Me.cbPrinters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPrinters.FormattingEnabled = True
        Me.cbPrinters.Location = New System.Drawing.Point(156, 89)
        Me.cbPrinters.Name = "cbPrinters"
        Me.cbPrinters.Size = New System.Drawing.Size(342, 21)
        Me.cbPrinters.TabIndex = 3
        '
        'lblPrinters
        '
        Me.lblPrinters.AutoSize = True
        Me.lblPrinters.Location = New System.Drawing.Point(12, 92)
        Me.lblPrinters.Name = "lblPrinters"
        Me.lblPrinters.Size = New System.Drawing.Size(37, 13)
        Me.lblPrinters.TabIndex = 26
        Me.lblPrinters.Text = "Printer"
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(12, 348)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(67, 24)
        Me.btnHelp.TabIndex = 5
        Me.btnHelp.TabStop = False
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'cbBankAccount
        '
        Me.cbBankAccount.Colors = False
        Me.cbBankAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBankAccount.Location = New System.Drawing.Point(156, 12)
        Me.cbBankAccount.Name = "cbBankAccount"
        Me.cbBankAccount.RequireListEntry = False
        Me.cbBankAccount.Size = New System.Drawing.Size(344, 21)
        Me.cbBankAccount.TabIndex = 0
        Me.cbBankAccount.Value = ""
        '
        'lblAccount
        '
        Me.lblAccount.Location = New System.Drawing.Point(12, 12)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(88, 21)
        Me.lblAccount.TabIndex = 24
        Me.lblAccount.Text = "Bank Account"
        Me.lblAccount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnPrint
        '
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrint.Location = New System.Drawing.Point(348, 348)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(72, 24)
        Me.btnPrint.TabIndex = 8
        Me.btnPrint.Text = "Print"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(428, 348)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        '
        'fgJournal
        '
        Me.fgJournal.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgJournal.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.fgJournal.ColumnInfo = resources.GetString("fgJournal.ColumnInfo")
        Me.fgJournal.ExtendLastCol = True
        Me.fgJournal.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.fgJournal.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgJournal.Location = New System.Drawing.Point(12, 144)
        Me.fgJournal.Name = "fgJournal"
        Me.fgJournal.Rows.Count = 1
        Me.fgJournal.Rows.DefaultSize = 17
        Me.fgJournal.Size = New System.Drawing.Size(488, 198)
        Me.fgJournal.StyleInfo = resources.GetString("fgJournal.StyleInfo")
        Me.fgJournal.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.fgJournal.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 120)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(328, 21)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Select checks to print"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtpCheckDate
        '
        Me.dtpCheckDate.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.None
        Me.dtpCheckDate.GridObject = Nothing
        Me.dtpCheckDate.Location = New System.Drawing.Point(156, 39)
        Me.dtpCheckDate.MaskInput = ""
        Me.dtpCheckDate.Name = "dtpCheckDate"
        Me.dtpCheckDate.Size = New System.Drawing.Size(135, 21)
        Me.dtpCheckDate.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 13)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Date of check"
        '
        'chkDDOnly
        '
        Me.chkDDOnly.AutoSize = True
        Me.chkDDOnly.Checked = True
        Me.chkDDOnly.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDDOnly.Location = New System.Drawing.Point(156, 66)
        Me.chkDDOnly.Name = "chkDDOnly"
        Me.chkDDOnly.Size = New System.Drawing.Size(229, 17)
        Me.chkDDOnly.TabIndex = 2
        Me.chkDDOnly.Text = "Only print stubs for direct-deposited checks"
        Me.chkDDOnly.UseVisualStyleBackColor = True
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Location = New System.Drawing.Point(140, 348)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(77, 24)
        Me.btnSelectAll.TabIndex = 6
        Me.btnSelectAll.Text = "Select All"
        Me.btnSelectAll.UseVisualStyleBackColor = True
        '
        'btnDeselectAll
        '
        Me.btnDeselectAll.Location = New System.Drawing.Point(223, 348)
        Me.btnDeselectAll.Name = "btnDeselectAll"
        Me.btnDeselectAll.Size = New System.Drawing.Size(77, 24)
        Me.btnDeselectAll.TabIndex = 7
        Me.btnDeselectAll.Text = "Deselect All"
        Me.btnDeselectAll.UseVisualStyleBackColor = True
        '
        'frmPayrollPrintStubs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(511, 379)
        Me.Controls.Add(Me.btnDeselectAll)
        Me.Controls.Add(Me.btnSelectAll)
        Me.Controls.Add(Me.chkDDOnly)
        Me.Controls.Add(Me.dtpCheckDate)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cbPrinters)
        Me.Controls.Add(Me.lblPrinters)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.cbBankAccount)
        Me.Controls.Add(Me.lblAccount)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.fgJournal)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPayrollPrintStubs"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Print Payroll Stubs"
        CType(Me.fgJournal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpCheckDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cbPrinters As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrinters As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents cbBankAccount As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents fgJournal As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpCheckDate As ObnoFen.ctlDateEditor
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkDDOnly As System.Windows.Forms.CheckBox
    Friend WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents btnDeselectAll As System.Windows.Forms.Button
End Class
