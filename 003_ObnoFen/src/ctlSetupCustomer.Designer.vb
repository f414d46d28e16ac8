<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlSetupCustomer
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
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tbLabel8 = New System.Windows.Forms.TextBox()
        Me.tbLabel7 = New System.Windows.Forms.TextBox()
        Me.tbLabel6 = New System.Windows.Forms.TextBox()
        Me.tbLabel5 = New System.Windows.Forms.TextBox()
        Me.tbLabel4 = New System.Windows.Forms.TextBox()
        Me.tbLabel3 = New System.Windows.Forms.TextBox()
        Me.tbLabel2 = New System.Windows.Forms.TextBox()
        Me.tbLabel1 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tbPhone4 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tbPhone3 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tbPhone2 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tbPhone1 = New System.Windows.Forms.TextBox()
        Me.tbTripCharge = New ObnoFen.ctlFloatingText()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tbLateCharge = New ObnoFen.ctlFloatingText()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbTerms = New ObnoFen.ctlADOFillCombo()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbLaborRate = New ObnoFen.ctlADOFillCombo()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbTaxCode = New ObnoFen.ctlADOFillCombo()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pnlSystem = New System.Windows.Forms.Panel()
        Me.pnlSystem.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(348, 17)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(114, 30)
        Me.Label10.TabIndex = 62
        Me.Label10.Text = "Selections for phone label pull-down list"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tbLabel8
        '
        Me.tbLabel8.Location = New System.Drawing.Point(351, 231)
        Me.tbLabel8.MaxLength = 12
        Me.tbLabel8.Name = "tbLabel8"
        Me.tbLabel8.Size = New System.Drawing.Size(111, 20)
        Me.tbLabel8.TabIndex = 56
        '
        'tbLabel7
        '
        Me.tbLabel7.Location = New System.Drawing.Point(351, 205)
        Me.tbLabel7.MaxLength = 12
        Me.tbLabel7.Name = "tbLabel7"
        Me.tbLabel7.Size = New System.Drawing.Size(111, 20)
        Me.tbLabel7.TabIndex = 55
        '
        'tbLabel6
        '
        Me.tbLabel6.Location = New System.Drawing.Point(351, 180)
        Me.tbLabel6.MaxLength = 12
        Me.tbLabel6.Name = "tbLabel6"
        Me.tbLabel6.Size = New System.Drawing.Size(111, 20)
        Me.tbLabel6.TabIndex = 53
        '
        'tbLabel5
        '
        Me.tbLabel5.Location = New System.Drawing.Point(351, 154)
        Me.tbLabel5.MaxLength = 12
        Me.tbLabel5.Name = "tbLabel5"
        Me.tbLabel5.Size = New System.Drawing.Size(111, 20)
        Me.tbLabel5.TabIndex = 52
        '
        'tbLabel4
        '
        Me.tbLabel4.Location = New System.Drawing.Point(351, 128)
        Me.tbLabel4.MaxLength = 12
        Me.tbLabel4.Name = "tbLabel4"
        Me.tbLabel4.Size = New System.Drawing.Size(111, 20)
        Me.tbLabel4.TabIndex = 50
        '
        'tbLabel3
        '
        Me.tbLabel3.Location = New System.Drawing.Point(351, 102)
        Me.tbLabel3.MaxLength = 12
        Me.tbLabel3.Name = "tbLabel3"
        Me.tbLabel3.Size = New System.Drawing.Size(111, 20)
        Me.tbLabel3.TabIndex = 48
        '
        'tbLabel2
        '
        Me.tbLabel2.Location = New System.Drawing.Point(351, 76)
        Me.tbLabel2.MaxLength = 12
        Me.tbLabel2.Name = "tbLabel2"
        Me.tbLabel2.Size = New System.Drawing.Size(111, 20)
        Me.tbLabel2.TabIndex = 47
        '
        'tbLabel1
        '
        Me.tbLabel1.Location = New System.Drawing.Point(351, 50)
        Me.tbLabel1.MaxLength = 12
        Me.tbLabel1.Name = "tbLabel1"
        Me.tbLabel1.Size = New System.Drawing.Size(111, 20)
        Me.tbLabel1.TabIndex = 46
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(26, 264)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(113, 13)
        Me.Label9.TabIndex = 61
        Me.Label9.Text = "Phone 4 Default Label"
        '
        'tbPhone4
        '
        Me.tbPhone4.Location = New System.Drawing.Point(166, 261)
        Me.tbPhone4.MaxLength = 12
        Me.tbPhone4.Name = "tbPhone4"
        Me.tbPhone4.Size = New System.Drawing.Size(111, 20)
        Me.tbPhone4.TabIndex = 44
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(26, 238)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(113, 13)
        Me.Label8.TabIndex = 60
        Me.Label8.Text = "Phone 3 Default Label"
        '
        'tbPhone3
        '
        Me.tbPhone3.Location = New System.Drawing.Point(166, 235)
        Me.tbPhone3.MaxLength = 12
        Me.tbPhone3.Name = "tbPhone3"
        Me.tbPhone3.Size = New System.Drawing.Size(111, 20)
        Me.tbPhone3.TabIndex = 43
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(26, 212)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(113, 13)
        Me.Label7.TabIndex = 59
        Me.Label7.Text = "Phone 2 Default Label"
        '
        'tbPhone2
        '
        Me.tbPhone2.Location = New System.Drawing.Point(166, 209)
        Me.tbPhone2.MaxLength = 12
        Me.tbPhone2.Name = "tbPhone2"
        Me.tbPhone2.Size = New System.Drawing.Size(111, 20)
        Me.tbPhone2.TabIndex = 42
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(26, 186)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(113, 13)
        Me.Label6.TabIndex = 58
        Me.Label6.Text = "Phone 1 Default Label"
        '
        'tbPhone1
        '
        Me.tbPhone1.Location = New System.Drawing.Point(166, 183)
        Me.tbPhone1.MaxLength = 12
        Me.tbPhone1.Name = "tbPhone1"
        Me.tbPhone1.Size = New System.Drawing.Size(111, 20)
        Me.tbPhone1.TabIndex = 41
        '
        'tbTripCharge
        '
        Me.tbTripCharge.Digits = 2
        Me.tbTripCharge.FormatString = ""
        Me.tbTripCharge.Location = New System.Drawing.Point(166, 157)
        Me.tbTripCharge.Name = "tbTripCharge"
        Me.tbTripCharge.Size = New System.Drawing.Size(111, 20)
        Me.tbTripCharge.TabIndex = 40
        Me.tbTripCharge.Text = "0.00"
        Me.tbTripCharge.Value = 0.0R
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(26, 160)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(99, 13)
        Me.Label5.TabIndex = 57
        Me.Label5.Text = "Default Trip Charge"
        '
        'tbLateCharge
        '
        Me.tbLateCharge.Digits = 2
        Me.tbLateCharge.FormatString = ""
        Me.tbLateCharge.Location = New System.Drawing.Point(166, 50)
        Me.tbLateCharge.Name = "tbLateCharge"
        Me.tbLateCharge.Size = New System.Drawing.Size(111, 20)
        Me.tbLateCharge.TabIndex = 36
        Me.tbLateCharge.Text = "0.00"
        Me.tbLateCharge.Value = 0.0R
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(27, 133)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 13)
        Me.Label3.TabIndex = 54
        Me.Label3.Text = "Default Terms"
        '
        'cbTerms
        '
        Me.cbTerms.Colors = False
        Me.cbTerms.FormattingEnabled = True
        Me.cbTerms.Location = New System.Drawing.Point(166, 130)
        Me.cbTerms.Name = "cbTerms"
        Me.cbTerms.RequireListEntry = False
        Me.cbTerms.Size = New System.Drawing.Size(111, 21)
        Me.cbTerms.TabIndex = 39
        Me.cbTerms.Value = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(27, 106)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 13)
        Me.Label2.TabIndex = 51
        Me.Label2.Text = "Default Labor Rate"
        '
        'cbLaborRate
        '
        Me.cbLaborRate.Colors = False
        Me.cbLaborRate.FormattingEnabled = True
        Me.cbLaborRate.Location = New System.Drawing.Point(166, 103)
        Me.cbLaborRate.Name = "cbLaborRate"
        Me.cbLaborRate.RequireListEntry = False
        Me.cbLaborRate.Size = New System.Drawing.Size(111, 21)
        Me.cbLaborRate.TabIndex = 38
        Me.cbLaborRate.Value = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(27, 79)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 49
        Me.Label1.Text = "Default Tax Code"
        '
        'cbTaxCode
        '
        Me.cbTaxCode.Colors = False
        Me.cbTaxCode.FormattingEnabled = True
        Me.cbTaxCode.Location = New System.Drawing.Point(166, 76)
        Me.cbTaxCode.Name = "cbTaxCode"
        Me.cbTaxCode.RequireListEntry = False
        Me.cbTaxCode.Size = New System.Drawing.Size(111, 21)
        Me.cbTaxCode.TabIndex = 37
        Me.cbTaxCode.Value = ""
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(26, 53)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(110, 13)
        Me.Label4.TabIndex = 45
        Me.Label4.Text = "Default Late Charge%"
        '
        'pnlSystem
        '
        Me.pnlSystem.Controls.Add(Me.Label10)
        Me.pnlSystem.Controls.Add(Me.Label4)
        Me.pnlSystem.Controls.Add(Me.tbLabel8)
        Me.pnlSystem.Controls.Add(Me.cbTaxCode)
        Me.pnlSystem.Controls.Add(Me.tbLabel7)
        Me.pnlSystem.Controls.Add(Me.Label1)
        Me.pnlSystem.Controls.Add(Me.tbLabel6)
        Me.pnlSystem.Controls.Add(Me.cbLaborRate)
        Me.pnlSystem.Controls.Add(Me.tbLabel5)
        Me.pnlSystem.Controls.Add(Me.Label2)
        Me.pnlSystem.Controls.Add(Me.tbLabel4)
        Me.pnlSystem.Controls.Add(Me.cbTerms)
        Me.pnlSystem.Controls.Add(Me.tbLabel3)
        Me.pnlSystem.Controls.Add(Me.Label3)
        Me.pnlSystem.Controls.Add(Me.tbLabel2)
        Me.pnlSystem.Controls.Add(Me.tbLateCharge)
        Me.pnlSystem.Controls.Add(Me.tbLabel1)
        Me.pnlSystem.Controls.Add(Me.Label5)
        Me.pnlSystem.Controls.Add(Me.Label9)
        Me.pnlSystem.Controls.Add(Me.tbTripCharge)
        Me.pnlSystem.Controls.Add(Me.tbPhone4)
        Me.pnlSystem.Controls.Add(Me.tbPhone1)
        Me.pnlSystem.Controls.Add(Me.Label8)
        Me.pnlSystem.Controls.Add(Me.Label6)
        Me.pnlSystem.Controls.Add(Me.tbPhone3)
        Me.pnlSystem.Controls.Add(Me.tbPhone2)
        Me.pnlSystem.Controls.Add(Me.Label7)
        Me.pnlSystem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSystem.Location = New System.Drawing.Point(0, 0)
        Me.pnlSystem.Name = "pnlSystem"
        Me.pnlSystem.Size = New System.Drawing.Size(501, 355)
        Me.pnlSystem.TabIndex = 0
        '
        'ctlSetupCustomer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Controls.Add(Me.pnlSystem)
        Me.Name = "ctlSetupCustomer"
        Me.Size = New System.Drawing.Size(501, 355)
        Me.pnlSystem.ResumeLayout(False)
        Me.pnlSystem.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents tbLabel8 As System.Windows.Forms.TextBox
    Friend WithEvents tbLabel7 As System.Windows.Forms.TextBox
    Friend WithEvents tbLabel6 As System.Windows.Forms.TextBox
    Friend WithEvents tbLabel5 As System.Windows.Forms.TextBox
    Friend WithEvents tbLabel4 As System.Windows.Forms.TextBox
    Friend WithEvents tbLabel3 As System.Windows.Forms.TextBox
    Friend WithEvents tbLabel2 As System.Windows.Forms.TextBox
    Friend WithEvents tbLabel1 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents tbPhone4 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents tbPhone3 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tbPhone2 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tbPhone1 As System.Windows.Forms.TextBox
    Friend WithEvents tbTripCharge As ObnoFen.ctlFloatingText
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tbLateCharge As ObnoFen.ctlFloatingText
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbTerms As ObnoFen.ctlADOFillCombo
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbLaborRate As ObnoFen.ctlADOFillCombo
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbTaxCode As ObnoFen.ctlADOFillCombo
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pnlSystem As System.Windows.Forms.Panel

End Class
