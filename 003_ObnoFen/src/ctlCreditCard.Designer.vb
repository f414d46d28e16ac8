<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlCreditCard
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlCreditCard))
        Me.cmdSwipe = New System.Windows.Forms.Button()
        Me.tbAuthorization = New System.Windows.Forms.TextBox()
        Me.tbName = New System.Windows.Forms.TextBox()
        Me.lblAuth = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ctlToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tbSecurity = New System.Windows.Forms.TextBox()
        Me.lblSecurity = New System.Windows.Forms.Label()
        Me.tbBillingZip = New System.Windows.Forms.TextBox()
        Me.lblBillingZip = New System.Windows.Forms.Label()
        Me.tbExpireMonth = New System.Windows.Forms.TextBox()
        Me.tbExpireYear = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pnlCreditCardInfo = New System.Windows.Forms.Panel()
        Me.pnlAuth = New System.Windows.Forms.Panel()
        Me.picCreditCard = New ObnoFen.CreditCardImage()
        Me.cbNumber = New ObnoFen.ctlADOFillCombo()
        Me.pnlCreditCardInfo.SuspendLayout()
        Me.pnlAuth.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSwipe
        '
        Me.cmdSwipe.Image = CType(resources.GetObject("cmdSwipe.Image"), System.Drawing.Image)
        Me.cmdSwipe.Location = New System.Drawing.Point(288, 4)
        Me.cmdSwipe.Name = "cmdSwipe"
        Me.cmdSwipe.Size = New System.Drawing.Size(25, 23)
        Me.cmdSwipe.TabIndex = 1
        Me.cmdSwipe.TabStop = False
        Me.cmdSwipe.Text = "..."
        Me.ctlToolTip.SetToolTip(Me.cmdSwipe, "Click to swipe credit card")
        Me.cmdSwipe.UseVisualStyleBackColor = True
        '
        'tbAuthorization
        '
        Me.tbAuthorization.Location = New System.Drawing.Point(112, 6)
        Me.tbAuthorization.MaxLength = 15
        Me.tbAuthorization.Name = "tbAuthorization"
        Me.tbAuthorization.Size = New System.Drawing.Size(112, 20)
        Me.tbAuthorization.TabIndex = 0
        '
        'tbName
        '
        Me.tbName.Location = New System.Drawing.Point(112, 33)
        Me.tbName.MaxLength = 30
        Me.tbName.Name = "tbName"
        Me.tbName.Size = New System.Drawing.Size(201, 20)
        Me.tbName.TabIndex = 2
        '
        'lblAuth
        '
        Me.lblAuth.AutoSize = True
        Me.lblAuth.Location = New System.Drawing.Point(0, 9)
        Me.lblAuth.Name = "lblAuth"
        Me.lblAuth.Size = New System.Drawing.Size(106, 13)
        Me.lblAuth.TabIndex = 6
        Me.lblAuth.Text = "Authorization number"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(0, 63)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Expiration date"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(0, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Credit card number"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(0, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Name on card"
        '
        'tbSecurity
        '
        Me.tbSecurity.Location = New System.Drawing.Point(112, 112)
        Me.tbSecurity.MaxLength = 4
        Me.tbSecurity.Name = "tbSecurity"
        Me.tbSecurity.Size = New System.Drawing.Size(112, 20)
        Me.tbSecurity.TabIndex = 6
        '
        'lblSecurity
        '
        Me.lblSecurity.AutoSize = True
        Me.lblSecurity.Location = New System.Drawing.Point(0, 114)
        Me.lblSecurity.Name = "lblSecurity"
        Me.lblSecurity.Size = New System.Drawing.Size(72, 13)
        Me.lblSecurity.TabIndex = 11
        Me.lblSecurity.Text = "Security code"
        '
        'tbBillingZip
        '
        Me.tbBillingZip.Location = New System.Drawing.Point(112, 86)
        Me.tbBillingZip.MaxLength = 15
        Me.tbBillingZip.Name = "tbBillingZip"
        Me.tbBillingZip.Size = New System.Drawing.Size(112, 20)
        Me.tbBillingZip.TabIndex = 5
        '
        'lblBillingZip
        '
        Me.lblBillingZip.AutoSize = True
        Me.lblBillingZip.Location = New System.Drawing.Point(0, 88)
        Me.lblBillingZip.Name = "lblBillingZip"
        Me.lblBillingZip.Size = New System.Drawing.Size(77, 13)
        Me.lblBillingZip.TabIndex = 13
        Me.lblBillingZip.Text = "Billing zip code"
        '
        'tbExpireMonth
        '
        Me.tbExpireMonth.Location = New System.Drawing.Point(112, 60)
        Me.tbExpireMonth.MaxLength = 2
        Me.tbExpireMonth.Name = "tbExpireMonth"
        Me.tbExpireMonth.Size = New System.Drawing.Size(33, 20)
        Me.tbExpireMonth.TabIndex = 3
        '
        'tbExpireYear
        '
        Me.tbExpireYear.Location = New System.Drawing.Point(169, 60)
        Me.tbExpireYear.MaxLength = 4
        Me.tbExpireYear.Name = "tbExpireYear"
        Me.tbExpireYear.Size = New System.Drawing.Size(55, 20)
        Me.tbExpireYear.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(151, 63)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(12, 13)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "/"
        '
        'pnlCreditCardInfo
        '
        Me.pnlCreditCardInfo.Controls.Add(Me.Label2)
        Me.pnlCreditCardInfo.Controls.Add(Me.picCreditCard)
        Me.pnlCreditCardInfo.Controls.Add(Me.Label1)
        Me.pnlCreditCardInfo.Controls.Add(Me.tbBillingZip)
        Me.pnlCreditCardInfo.Controls.Add(Me.Label3)
        Me.pnlCreditCardInfo.Controls.Add(Me.lblBillingZip)
        Me.pnlCreditCardInfo.Controls.Add(Me.tbName)
        Me.pnlCreditCardInfo.Controls.Add(Me.tbSecurity)
        Me.pnlCreditCardInfo.Controls.Add(Me.cbNumber)
        Me.pnlCreditCardInfo.Controls.Add(Me.lblSecurity)
        Me.pnlCreditCardInfo.Controls.Add(Me.cmdSwipe)
        Me.pnlCreditCardInfo.Controls.Add(Me.Label5)
        Me.pnlCreditCardInfo.Controls.Add(Me.tbExpireMonth)
        Me.pnlCreditCardInfo.Controls.Add(Me.tbExpireYear)
        Me.pnlCreditCardInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCreditCardInfo.Location = New System.Drawing.Point(0, 0)
        Me.pnlCreditCardInfo.Name = "pnlCreditCardInfo"
        Me.pnlCreditCardInfo.Size = New System.Drawing.Size(327, 133)
        Me.pnlCreditCardInfo.TabIndex = 0
        '
        'pnlAuth
        '
        Me.pnlAuth.Controls.Add(Me.tbAuthorization)
        Me.pnlAuth.Controls.Add(Me.lblAuth)
        Me.pnlAuth.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAuth.Location = New System.Drawing.Point(0, 133)
        Me.pnlAuth.Name = "pnlAuth"
        Me.pnlAuth.Size = New System.Drawing.Size(327, 34)
        Me.pnlAuth.TabIndex = 1
        '
        'picCreditCard
        '
        Me.picCreditCard.Location = New System.Drawing.Point(233, 59)
        Me.picCreditCard.Name = "picCreditCard"
        Me.picCreditCard.Size = New System.Drawing.Size(76, 65)
        Me.picCreditCard.TabIndex = 9
        Me.picCreditCard.TabStop = False
        Me.picCreditCard.Visible = False
        '
        'cbNumber
        '
        Me.cbNumber.Colors = False
        Me.cbNumber.FormattingEnabled = True
        Me.cbNumber.Location = New System.Drawing.Point(112, 5)
        Me.cbNumber.Name = "cbNumber"
        Me.cbNumber.RequireListEntry = False
        Me.cbNumber.Size = New System.Drawing.Size(170, 21)
        Me.cbNumber.TabIndex = 0
        Me.cbNumber.Value = ""
        '
        'ctlCreditCard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlAuth)
        Me.Controls.Add(Me.pnlCreditCardInfo)
        Me.Name = "ctlCreditCard"
        Me.Size = New System.Drawing.Size(327, 182)
        Me.pnlCreditCardInfo.ResumeLayout(False)
        Me.pnlCreditCardInfo.PerformLayout()
        Me.pnlAuth.ResumeLayout(False)
        Me.pnlAuth.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdSwipe As System.Windows.Forms.Button
    Friend WithEvents cbNumber As ObnoFen.ctlADOFillCombo
    Friend WithEvents tbAuthorization As System.Windows.Forms.TextBox
    Friend WithEvents tbName As System.Windows.Forms.TextBox
    Friend WithEvents lblAuth As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents picCreditCard As ObnoFen.CreditCardImage
    Friend WithEvents ctlToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents tbSecurity As System.Windows.Forms.TextBox
    Friend WithEvents lblSecurity As System.Windows.Forms.Label
    Friend WithEvents tbBillingZip As System.Windows.Forms.TextBox
    Friend WithEvents lblBillingZip As System.Windows.Forms.Label
    Friend WithEvents tbExpireMonth As System.Windows.Forms.TextBox
    Friend WithEvents tbExpireYear As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents pnlCreditCardInfo As System.Windows.Forms.Panel
    Friend WithEvents pnlAuth As System.Windows.Forms.Panel

End Class
