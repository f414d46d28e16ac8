<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PayablesPayBills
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PayablesPayBills))
        Me.lblAccount = New System.Windows.Forms.Label
        Me.cbAccount = New ObnoFen.ctlADOFillCombo
        Me.lblDate = New System.Windows.Forms.Label
        Me.dtpDate = New ObnoFen.ctlDateEditor
        Me.fgBills = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lblTotal = New System.Windows.Forms.Label
        Me.btnPay = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        CType(Me.dtpDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgBills, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblAccount
        '
        Me.lblAccount.Location = New System.Drawing.Point(8, 12)
        Me.lblAccount.Size = New System.Drawing.Size(90, 20)
        Me.lblAccount.TabIndex = 0
        Me.lblAccount.Text = "Pay from"
        Me.lblAccount.Name = "lblAccount"
        '
        'cbAccount
        '
        Me.cbAccount.Location = New System.Drawing.Point(100, 10)
        Me.cbAccount.Size = New System.Drawing.Size(220, 21)
        Me.cbAccount.TabIndex = 1
        Me.cbAccount.Name = "cbAccount"
        '
        'lblDate
        '
        Me.lblDate.Location = New System.Drawing.Point(340, 12)
        Me.lblDate.Size = New System.Drawing.Size(80, 20)
        Me.lblDate.TabIndex = 2
        Me.lblDate.Text = "Check date"
        Me.lblDate.Name = "lblDate"
        '
        'dtpDate
        '
        Me.dtpDate.Location = New System.Drawing.Point(424, 10)
        Me.dtpDate.Size = New System.Drawing.Size(110, 21)
        Me.dtpDate.TabIndex = 3
        Me.dtpDate.Name = "dtpDate"
        '
        'fgBills
        '
        Me.fgBills.Location = New System.Drawing.Point(8, 40)
        Me.fgBills.Size = New System.Drawing.Size(604, 320)
        Me.fgBills.TabIndex = 4
        Me.fgBills.ColumnInfo = resources.GetString("fgBills.ColumnInfo")
        Me.fgBills.Rows.Count = 1
        Me.fgBills.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgBills.Name = "fgBills"
        '
        'lblTotal
        '
        Me.lblTotal.Location = New System.Drawing.Point(8, 372)
        Me.lblTotal.Size = New System.Drawing.Size(300, 20)
        Me.lblTotal.TabIndex = 5
        Me.lblTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotal.Name = "lblTotal"
        '
        'btnPay
        '
        Me.btnPay.Location = New System.Drawing.Point(456, 382)
        Me.btnPay.Size = New System.Drawing.Size(75, 27)
        Me.btnPay.TabIndex = 6
        Me.btnPay.Text = "&Pay"
        Me.btnPay.UseVisualStyleBackColor = True
        Me.btnPay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPay.Name = "btnPay"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(537, 382)
        Me.btnCancel.Size = New System.Drawing.Size(75, 27)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Name = "btnCancel"
        '
        'PayablesPayBills
        '
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(620, 420)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnPay)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.fgBills)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.cbAccount)
        Me.Controls.Add(Me.lblAccount)
        Me.Name = "PayablesPayBills"
        Me.Text = "Pay Bills"
        CType(Me.dtpDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgBills, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents cbAccount As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpDate As ObnoFen.ctlDateEditor
    Friend WithEvents fgBills As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents btnPay As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
