<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlSetupEmail
    Inherits System.Windows.Forms.UserControl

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

    Friend WithEvents lblSmtpServer As System.Windows.Forms.Label
    Friend WithEvents txtSmtpServer As System.Windows.Forms.TextBox
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblLoginMethod As System.Windows.Forms.Label
    Friend WithEvents txtLoginMethod As System.Windows.Forms.TextBox
    Friend WithEvents chkUseSsl As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseStarttls As System.Windows.Forms.CheckBox
    Friend WithEvents lblNoticesFromName As System.Windows.Forms.Label
    Friend WithEvents txtNoticesFromName As System.Windows.Forms.TextBox
    Friend WithEvents lblNoticesFromAddress As System.Windows.Forms.Label
    Friend WithEvents txtNoticesFromAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblPurchaseOrdersFromName As System.Windows.Forms.Label
    Friend WithEvents txtPurchaseOrdersFromName As System.Windows.Forms.TextBox
    Friend WithEvents lblPurchaseOrdersFromAddress As System.Windows.Forms.Label
    Friend WithEvents txtPurchaseOrdersFromAddress As System.Windows.Forms.TextBox
    Friend WithEvents chkSendMeACopy As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblSmtpServer = New System.Windows.Forms.Label()
        Me.txtSmtpServer = New System.Windows.Forms.TextBox()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblLoginMethod = New System.Windows.Forms.Label()
        Me.txtLoginMethod = New System.Windows.Forms.TextBox()
        Me.chkUseSsl = New System.Windows.Forms.CheckBox()
        Me.chkUseStarttls = New System.Windows.Forms.CheckBox()
        Me.lblNoticesFromName = New System.Windows.Forms.Label()
        Me.txtNoticesFromName = New System.Windows.Forms.TextBox()
        Me.lblNoticesFromAddress = New System.Windows.Forms.Label()
        Me.txtNoticesFromAddress = New System.Windows.Forms.TextBox()
        Me.lblPurchaseOrdersFromName = New System.Windows.Forms.Label()
        Me.txtPurchaseOrdersFromName = New System.Windows.Forms.TextBox()
        Me.lblPurchaseOrdersFromAddress = New System.Windows.Forms.Label()
        Me.txtPurchaseOrdersFromAddress = New System.Windows.Forms.TextBox()
        Me.chkSendMeACopy = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'lblSmtpServer
        '
        Me.lblSmtpServer.Text = "SMTP Server"
        Me.lblSmtpServer.Location = New System.Drawing.Point(8, 13)
        Me.lblSmtpServer.Name = "lblSmtpServer"
        Me.lblSmtpServer.Size = New System.Drawing.Size(140, 16)
        Me.lblSmtpServer.TabIndex = 0
        '
        'txtSmtpServer
        '
        Me.txtSmtpServer.Location = New System.Drawing.Point(158, 10)
        Me.txtSmtpServer.Name = "txtSmtpServer"
        Me.txtSmtpServer.Size = New System.Drawing.Size(160, 20)
        Me.txtSmtpServer.TabIndex = 1
        '
        'lblPort
        '
        Me.lblPort.Text = "Port"
        Me.lblPort.Location = New System.Drawing.Point(8, 39)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(140, 16)
        Me.lblPort.TabIndex = 2
        '
        'txtPort
        '
        Me.txtPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPort.Location = New System.Drawing.Point(158, 36)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(160, 20)
        Me.txtPort.TabIndex = 3
        '
        'lblUserName
        '
        Me.lblUserName.Text = "User Name"
        Me.lblUserName.Location = New System.Drawing.Point(8, 65)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(140, 16)
        Me.lblUserName.TabIndex = 4
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(158, 62)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(160, 20)
        Me.txtUserName.TabIndex = 5
        '
        'lblPassword
        '
        Me.lblPassword.Text = "Password"
        Me.lblPassword.Location = New System.Drawing.Point(8, 91)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(140, 16)
        Me.lblPassword.TabIndex = 6
        '
        'txtPassword
        '
        Me.txtPassword.PasswordChar = "*"c
        Me.txtPassword.Location = New System.Drawing.Point(158, 88)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(160, 20)
        Me.txtPassword.TabIndex = 7
        '
        'lblLoginMethod
        '
        Me.lblLoginMethod.Text = "Login Method"
        Me.lblLoginMethod.Location = New System.Drawing.Point(8, 117)
        Me.lblLoginMethod.Name = "lblLoginMethod"
        Me.lblLoginMethod.Size = New System.Drawing.Size(140, 16)
        Me.lblLoginMethod.TabIndex = 8
        '
        'txtLoginMethod
        '
        Me.txtLoginMethod.Location = New System.Drawing.Point(158, 114)
        Me.txtLoginMethod.Name = "txtLoginMethod"
        Me.txtLoginMethod.Size = New System.Drawing.Size(160, 20)
        Me.txtLoginMethod.TabIndex = 9
        '
        'chkUseSsl
        '
        Me.chkUseSsl.Text = "Use SSL"
        Me.chkUseSsl.Location = New System.Drawing.Point(8, 140)
        Me.chkUseSsl.Name = "chkUseSsl"
        Me.chkUseSsl.Size = New System.Drawing.Size(300, 20)
        Me.chkUseSsl.TabIndex = 10
        '
        'chkUseStarttls
        '
        Me.chkUseStarttls.Text = "Use STARTTLS"
        Me.chkUseStarttls.Location = New System.Drawing.Point(8, 166)
        Me.chkUseStarttls.Name = "chkUseStarttls"
        Me.chkUseStarttls.Size = New System.Drawing.Size(300, 20)
        Me.chkUseStarttls.TabIndex = 11
        '
        'lblNoticesFromName
        '
        Me.lblNoticesFromName.Text = "Notices From Name"
        Me.lblNoticesFromName.Location = New System.Drawing.Point(8, 195)
        Me.lblNoticesFromName.Name = "lblNoticesFromName"
        Me.lblNoticesFromName.Size = New System.Drawing.Size(140, 16)
        Me.lblNoticesFromName.TabIndex = 12
        '
        'txtNoticesFromName
        '
        Me.txtNoticesFromName.Location = New System.Drawing.Point(158, 192)
        Me.txtNoticesFromName.Name = "txtNoticesFromName"
        Me.txtNoticesFromName.Size = New System.Drawing.Size(160, 20)
        Me.txtNoticesFromName.TabIndex = 13
        '
        'lblNoticesFromAddress
        '
        Me.lblNoticesFromAddress.Text = "Notices From Address"
        Me.lblNoticesFromAddress.Location = New System.Drawing.Point(8, 221)
        Me.lblNoticesFromAddress.Name = "lblNoticesFromAddress"
        Me.lblNoticesFromAddress.Size = New System.Drawing.Size(140, 16)
        Me.lblNoticesFromAddress.TabIndex = 14
        '
        'txtNoticesFromAddress
        '
        Me.txtNoticesFromAddress.Location = New System.Drawing.Point(158, 218)
        Me.txtNoticesFromAddress.Name = "txtNoticesFromAddress"
        Me.txtNoticesFromAddress.Size = New System.Drawing.Size(160, 20)
        Me.txtNoticesFromAddress.TabIndex = 15
        '
        'lblPurchaseOrdersFromName
        '
        Me.lblPurchaseOrdersFromName.Text = "Purchase Orders From Name"
        Me.lblPurchaseOrdersFromName.Location = New System.Drawing.Point(8, 247)
        Me.lblPurchaseOrdersFromName.Name = "lblPurchaseOrdersFromName"
        Me.lblPurchaseOrdersFromName.Size = New System.Drawing.Size(140, 16)
        Me.lblPurchaseOrdersFromName.TabIndex = 16
        '
        'txtPurchaseOrdersFromName
        '
        Me.txtPurchaseOrdersFromName.Location = New System.Drawing.Point(158, 244)
        Me.txtPurchaseOrdersFromName.Name = "txtPurchaseOrdersFromName"
        Me.txtPurchaseOrdersFromName.Size = New System.Drawing.Size(160, 20)
        Me.txtPurchaseOrdersFromName.TabIndex = 17
        '
        'lblPurchaseOrdersFromAddress
        '
        Me.lblPurchaseOrdersFromAddress.Text = "Purchase Orders From Address"
        Me.lblPurchaseOrdersFromAddress.Location = New System.Drawing.Point(8, 273)
        Me.lblPurchaseOrdersFromAddress.Name = "lblPurchaseOrdersFromAddress"
        Me.lblPurchaseOrdersFromAddress.Size = New System.Drawing.Size(140, 16)
        Me.lblPurchaseOrdersFromAddress.TabIndex = 18
        '
        'txtPurchaseOrdersFromAddress
        '
        Me.txtPurchaseOrdersFromAddress.Location = New System.Drawing.Point(158, 270)
        Me.txtPurchaseOrdersFromAddress.Name = "txtPurchaseOrdersFromAddress"
        Me.txtPurchaseOrdersFromAddress.Size = New System.Drawing.Size(160, 20)
        Me.txtPurchaseOrdersFromAddress.TabIndex = 19
        '
        'chkSendMeACopy
        '
        Me.chkSendMeACopy.Text = "Send Me A Copy"
        Me.chkSendMeACopy.Location = New System.Drawing.Point(8, 296)
        Me.chkSendMeACopy.Name = "chkSendMeACopy"
        Me.chkSendMeACopy.Size = New System.Drawing.Size(300, 20)
        Me.chkSendMeACopy.TabIndex = 20
        '
        'ctlSetupEmail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblSmtpServer)
        Me.Controls.Add(Me.txtSmtpServer)
        Me.Controls.Add(Me.lblPort)
        Me.Controls.Add(Me.txtPort)
        Me.Controls.Add(Me.lblUserName)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.lblLoginMethod)
        Me.Controls.Add(Me.txtLoginMethod)
        Me.Controls.Add(Me.chkUseSsl)
        Me.Controls.Add(Me.chkUseStarttls)
        Me.Controls.Add(Me.lblNoticesFromName)
        Me.Controls.Add(Me.txtNoticesFromName)
        Me.Controls.Add(Me.lblNoticesFromAddress)
        Me.Controls.Add(Me.txtNoticesFromAddress)
        Me.Controls.Add(Me.lblPurchaseOrdersFromName)
        Me.Controls.Add(Me.txtPurchaseOrdersFromName)
        Me.Controls.Add(Me.lblPurchaseOrdersFromAddress)
        Me.Controls.Add(Me.txtPurchaseOrdersFromAddress)
        Me.Controls.Add(Me.chkSendMeACopy)
        Me.Name = "ctlSetupEmail"
        Me.Size = New System.Drawing.Size(338, 332)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
