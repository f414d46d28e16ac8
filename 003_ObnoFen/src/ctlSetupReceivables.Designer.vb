<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlSetupReceivables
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
        Me.chkBalanceManual = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.tbFinChgLabel = New System.Windows.Forms.TextBox
        Me.chkShowPaid = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cbDaysDelinquent = New System.Windows.Forms.ComboBox
        Me.tbLateChgBal = New ctlFloatingText
        Me.Label1 = New System.Windows.Forms.Label
        Me.tbLateChgMin = New ctlFloatingText
        Me.Label4 = New System.Windows.Forms.Label
        Me.cbPayMethod = New ctlADOFillCombo
        Me.Label3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'chkBalanceManual
        '
        Me.chkBalanceManual.AutoSize = True
        Me.chkBalanceManual.Location = New System.Drawing.Point(246, 142)
        Me.chkBalanceManual.Name = "chkBalanceManual"
        Me.chkBalanceManual.Size = New System.Drawing.Size(198, 17)
        Me.chkBalanceManual.TabIndex = 35
        Me.chkBalanceManual.Text = "Manually retrieve customer balances"
        Me.chkBalanceManual.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(11, 96)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(182, 13)
        Me.Label7.TabIndex = 34
        Me.Label7.Text = "Finance Charge Label on Statements"
        '
        'tbFinChgLabel
        '
        Me.tbFinChgLabel.Location = New System.Drawing.Point(246, 93)
        Me.tbFinChgLabel.MaxLength = 20
        Me.tbFinChgLabel.Name = "tbFinChgLabel"
        Me.tbFinChgLabel.Size = New System.Drawing.Size(243, 20)
        Me.tbFinChgLabel.TabIndex = 33
        '
        'chkShowPaid
        '
        Me.chkShowPaid.AutoSize = True
        Me.chkShowPaid.Location = New System.Drawing.Point(246, 119)
        Me.chkShowPaid.Name = "chkShowPaid"
        Me.chkShowPaid.Size = New System.Drawing.Size(186, 17)
        Me.chkShowPaid.TabIndex = 32
        Me.chkShowPaid.Text = "Show Paid Invoices on Statement"
        Me.chkShowPaid.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(223, 13)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "Days Delinquent Before Applying Late Charge"
        '
        'cbDaysDelinquent
        '
        Me.cbDaysDelinquent.FormattingEnabled = True
        Me.cbDaysDelinquent.Items.AddRange(New Object() {"30", "60", "90"})
        Me.cbDaysDelinquent.Location = New System.Drawing.Point(246, 66)
        Me.cbDaysDelinquent.Name = "cbDaysDelinquent"
        Me.cbDaysDelinquent.Size = New System.Drawing.Size(243, 21)
        Me.cbDaysDelinquent.TabIndex = 30
        '
        'tbLateChgBal
        '
        Me.tbLateChgBal.Digits = 2
        Me.tbLateChgBal.FormatString = ""
        Me.tbLateChgBal.Location = New System.Drawing.Point(246, 40)
        Me.tbLateChgBal.Name = "tbLateChgBal"
        Me.tbLateChgBal.Size = New System.Drawing.Size(243, 20)
        Me.tbLateChgBal.TabIndex = 28
        Me.tbLateChgBal.Text = "0.00"
        Me.tbLateChgBal.Value = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(192, 13)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Minimum Balance to Apply Late Charge"
        '
        'tbLateChgMin
        '
        Me.tbLateChgMin.Digits = 2
        Me.tbLateChgMin.FormatString = ""
        Me.tbLateChgMin.Location = New System.Drawing.Point(246, 14)
        Me.tbLateChgMin.Name = "tbLateChgMin"
        Me.tbLateChgMin.Size = New System.Drawing.Size(243, 20)
        Me.tbLateChgMin.TabIndex = 26
        Me.tbLateChgMin.Text = "0.00"
        Me.tbLateChgMin.Value = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(109, 13)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "Minimum Late Charge"
        '
        'cbPayMethod
        '
        Me.cbPayMethod.Colors = False
        Me.cbPayMethod.FormattingEnabled = True
        Me.cbPayMethod.Location = New System.Drawing.Point(246, 168)
        Me.cbPayMethod.Name = "cbPayMethod"
        Me.cbPayMethod.RequireListEntry = False
        Me.cbPayMethod.Size = New System.Drawing.Size(243, 21)
        Me.cbPayMethod.TabIndex = 36
        Me.cbPayMethod.Value = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 171)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(209, 13)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = "Payment Method for Applying Prepayments"
        '
        'ctlSetupReceivables
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cbPayMethod)
        Me.Controls.Add(Me.chkBalanceManual)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.tbFinChgLabel)
        Me.Controls.Add(Me.chkShowPaid)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbDaysDelinquent)
        Me.Controls.Add(Me.tbLateChgBal)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tbLateChgMin)
        Me.Controls.Add(Me.Label4)
        Me.Name = "ctlSetupReceivables"
        Me.Size = New System.Drawing.Size(501, 355)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkBalanceManual As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tbFinChgLabel As System.Windows.Forms.TextBox
    Friend WithEvents chkShowPaid As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbDaysDelinquent As System.Windows.Forms.ComboBox
    Friend WithEvents tbLateChgBal As ObnoFen.ctlFloatingText
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbLateChgMin As ObnoFen.ctlFloatingText
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbPayMethod As ObnoFen.ctlADOFillCombo
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
