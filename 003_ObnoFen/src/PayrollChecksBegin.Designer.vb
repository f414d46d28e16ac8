<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PayrollChecksBegin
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
        Me.lblAccount = New System.Windows.Forms.Label
        Me.cbAccount = New ObnoFen.ctlADOFillCombo
        Me.lblPayPeriod = New System.Windows.Forms.Label
        Me.cbPayPeriod = New System.Windows.Forms.ComboBox
        Me.lblFrom = New System.Windows.Forms.Label
        Me.dtFrom = New ObnoFen.ctlDateEditor
        Me.lblTo = New System.Windows.Forms.Label
        Me.dtTo = New ObnoFen.ctlDateEditor
        Me.lblCheck = New System.Windows.Forms.Label
        Me.dtCheck = New ObnoFen.ctlDateEditor
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        CType(Me.dtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblAccount
        '
        Me.lblAccount.Location = New System.Drawing.Point(12, 14)
        Me.lblAccount.Size = New System.Drawing.Size(115, 20)
        Me.lblAccount.TabIndex = 0
        Me.lblAccount.Text = "Bank account"
        Me.lblAccount.Name = "lblAccount"
        '
        'cbAccount
        '
        Me.cbAccount.Location = New System.Drawing.Point(130, 12)
        Me.cbAccount.Size = New System.Drawing.Size(250, 21)
        Me.cbAccount.TabIndex = 1
        Me.cbAccount.Name = "cbAccount"
        '
        'lblPayPeriod
        '
        Me.lblPayPeriod.Location = New System.Drawing.Point(12, 42)
        Me.lblPayPeriod.Size = New System.Drawing.Size(115, 20)
        Me.lblPayPeriod.TabIndex = 2
        Me.lblPayPeriod.Text = "Pay period"
        Me.lblPayPeriod.Name = "lblPayPeriod"
        '
        'cbPayPeriod
        '
        Me.cbPayPeriod.Location = New System.Drawing.Point(130, 40)
        Me.cbPayPeriod.Size = New System.Drawing.Size(150, 21)
        Me.cbPayPeriod.TabIndex = 3
        Me.cbPayPeriod.Name = "cbPayPeriod"
        '
        'lblFrom
        '
        Me.lblFrom.Location = New System.Drawing.Point(12, 70)
        Me.lblFrom.Size = New System.Drawing.Size(115, 20)
        Me.lblFrom.TabIndex = 4
        Me.lblFrom.Text = "Period from"
        Me.lblFrom.Name = "lblFrom"
        '
        'dtFrom
        '
        Me.dtFrom.Location = New System.Drawing.Point(130, 68)
        Me.dtFrom.Size = New System.Drawing.Size(110, 21)
        Me.dtFrom.TabIndex = 5
        Me.dtFrom.Name = "dtFrom"
        '
        'lblTo
        '
        Me.lblTo.Location = New System.Drawing.Point(12, 98)
        Me.lblTo.Size = New System.Drawing.Size(115, 20)
        Me.lblTo.TabIndex = 6
        Me.lblTo.Text = "Period to"
        Me.lblTo.Name = "lblTo"
        '
        'dtTo
        '
        Me.dtTo.Location = New System.Drawing.Point(130, 96)
        Me.dtTo.Size = New System.Drawing.Size(110, 21)
        Me.dtTo.TabIndex = 7
        Me.dtTo.Name = "dtTo"
        '
        'lblCheck
        '
        Me.lblCheck.Location = New System.Drawing.Point(12, 126)
        Me.lblCheck.Size = New System.Drawing.Size(115, 20)
        Me.lblCheck.TabIndex = 8
        Me.lblCheck.Text = "Check date"
        Me.lblCheck.Name = "lblCheck"
        '
        'dtCheck
        '
        Me.dtCheck.Location = New System.Drawing.Point(130, 124)
        Me.dtCheck.Size = New System.Drawing.Size(110, 21)
        Me.dtCheck.TabIndex = 9
        Me.dtCheck.Name = "dtCheck"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(312, 162)
        Me.btnOK.Size = New System.Drawing.Size(75, 27)
        Me.btnOK.TabIndex = 10
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        Me.btnOK.Name = "btnOK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(393, 162)
        Me.btnCancel.Size = New System.Drawing.Size(75, 27)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        '
        'PayrollChecksBegin
        '
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 202)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.dtCheck)
        Me.Controls.Add(Me.lblCheck)
        Me.Controls.Add(Me.dtTo)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.dtFrom)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.cbPayPeriod)
        Me.Controls.Add(Me.lblPayPeriod)
        Me.Controls.Add(Me.cbAccount)
        Me.Controls.Add(Me.lblAccount)
        Me.Name = "PayrollChecksBegin"
        Me.Text = "Process Payroll"
        CType(Me.dtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtCheck, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents cbAccount As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblPayPeriod As System.Windows.Forms.Label
    Friend WithEvents cbPayPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents dtFrom As ObnoFen.ctlDateEditor
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents dtTo As ObnoFen.ctlDateEditor
    Friend WithEvents lblCheck As System.Windows.Forms.Label
    Friend WithEvents dtCheck As ObnoFen.ctlDateEditor
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
