<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLedgerPaySalesTax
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cbVendor As ctlADOFillCombo
    Friend WithEvents dtpDate As ctlDateEditor
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents cbReportingType As ObnoFen.ctlAutoFillCombo
    Friend WithEvents Label10 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLedgerPaySalesTax))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnBegin = New System.Windows.Forms.Button()
        Me.cbVendor = New ObnoFen.ctlADOFillCombo()
        Me.dtpDate = New ObnoFen.ctlDateEditor()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.cbReportingType = New ObnoFen.ctlAutoFillCombo()
        Me.Label10 = New System.Windows.Forms.Label()
        CType(Me.dtpDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select Tax Vendor to Pay"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 21)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Pay Tax Through"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(384, 134)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'btnBegin
        '
        Me.btnBegin.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBegin.Location = New System.Drawing.Point(304, 134)
        Me.btnBegin.Name = "btnBegin"
        Me.btnBegin.Size = New System.Drawing.Size(72, 24)
        Me.btnBegin.TabIndex = 2
        Me.btnBegin.Text = "Begin"
        '
        'cbVendor
        '
        Me.cbVendor.Colors = False
        Me.cbVendor.FormattingEnabled = True
        Me.cbVendor.Location = New System.Drawing.Point(152, 17)
        Me.cbVendor.Name = "cbVendor"
        Me.cbVendor.RequireListEntry = False
        Me.cbVendor.Size = New System.Drawing.Size(304, 21)
        Me.cbVendor.TabIndex = 0
        Me.cbVendor.Value = ""
        '
        'dtpDate
        '
        Me.dtpDate.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
        Me.dtpDate.GridObject = Nothing
        Me.dtpDate.Location = New System.Drawing.Point(152, 71)
        Me.dtpDate.MaskInput = ""
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(98, 21)
        Me.dtpDate.TabIndex = 2
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(19, 134)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(65, 23)
        Me.btnHelp.TabIndex = 7
        Me.btnHelp.TabStop = False
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'cbReportingType
        '
        Me.cbReportingType.Colors = False
        Me.cbReportingType.FormattingEnabled = True
        Me.cbReportingType.Location = New System.Drawing.Point(152, 44)
        Me.cbReportingType.Name = "cbReportingType"
        Me.cbReportingType.RequireListEntry = False
        Me.cbReportingType.Size = New System.Drawing.Size(304, 21)
        Me.cbReportingType.TabIndex = 1
        Me.cbReportingType.Value = ""
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 47)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(31, 13)
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "Type"
        '
        'frmLedgerPaySalesTax
        '
        Me.AcceptButton = Me.btnBegin
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(474, 167)
        Me.Controls.Add(Me.cbReportingType)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.cbVendor)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnBegin)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmLedgerPaySalesTax"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pay Tax"
        CType(Me.dtpDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnBegin As System.Windows.Forms.Button
End Class
