Partial Class frmLedgerReconcileBegin
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbAccount As ctlADOFillCombo
    Friend WithEvents txtBeginBal As System.Windows.Forms.TextBox
    Friend WithEvents txtEndingBal As System.Windows.Forms.TextBox
    Friend WithEvents btnBegin As System.Windows.Forms.Button
    Friend WithEvents dtpDate As ctlDateEditor
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLedgerReconcileBegin))
        Me.cbAccount = New ctlADOFillCombo
        Me.lblAccount = New System.Windows.Forms.Label
        Me.lblDate = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtBeginBal = New System.Windows.Forms.TextBox
        Me.txtEndingBal = New System.Windows.Forms.TextBox
        Me.btnBegin = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.dtpDate = New ctlDateEditor
        Me.btnHelp = New System.Windows.Forms.Button
        CType(Me.dtpDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cbAccount
        '
        Me.cbAccount.Colors = False
        Me.cbAccount.Location = New System.Drawing.Point(120, 16)
        Me.cbAccount.Name = "cbAccount"
        Me.cbAccount.RequireListEntry = False
        Me.cbAccount.Size = New System.Drawing.Size(208, 21)
        Me.cbAccount.TabIndex = 0
        Me.cbAccount.Value = ""
        '
        'lblAccount
        '
        Me.lblAccount.Location = New System.Drawing.Point(16, 16)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(88, 21)
        Me.lblAccount.TabIndex = 1
        Me.lblAccount.Text = "Account:"
        Me.lblAccount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDate
        '
        Me.lblDate.Location = New System.Drawing.Point(16, 48)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(88, 21)
        Me.lblDate.TabIndex = 7
        Me.lblDate.Text = "Statement date:"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 21)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Beginning balance:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 120)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 21)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Ending balance:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBeginBal
        '
        Me.txtBeginBal.Location = New System.Drawing.Point(120, 88)
        Me.txtBeginBal.Name = "txtBeginBal"
        Me.txtBeginBal.Size = New System.Drawing.Size(96, 20)
        Me.txtBeginBal.TabIndex = 2
        Me.txtBeginBal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEndingBal
        '
        Me.txtEndingBal.Location = New System.Drawing.Point(120, 120)
        Me.txtEndingBal.Name = "txtEndingBal"
        Me.txtEndingBal.Size = New System.Drawing.Size(96, 20)
        Me.txtEndingBal.TabIndex = 3
        Me.txtEndingBal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnBegin
        '
        Me.btnBegin.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBegin.Location = New System.Drawing.Point(176, 192)
        Me.btnBegin.Name = "btnBegin"
        Me.btnBegin.Size = New System.Drawing.Size(72, 24)
        Me.btnBegin.TabIndex = 4
        Me.btnBegin.Text = "Begin"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(256, 192)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'dtpDate
        '
        Me.dtpDate.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
        Me.dtpDate.GridObject = Nothing
        Me.dtpDate.Location = New System.Drawing.Point(120, 48)
        Me.dtpDate.MaskInput = ""
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(96, 21)
        Me.dtpDate.TabIndex = 1
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(19, 192)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(67, 24)
        Me.btnHelp.TabIndex = 10
        Me.btnHelp.TabStop = False
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'frmLedgerReconcileBegin
        '
        Me.AcceptButton = Me.btnBegin
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(346, 224)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnBegin)
        Me.Controls.Add(Me.txtEndingBal)
        Me.Controls.Add(Me.txtBeginBal)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.cbAccount)
        Me.Controls.Add(Me.lblAccount)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmLedgerReconcileBegin"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reconcile Account"
        CType(Me.dtpDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
