<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlSetupIntegrations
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

    Friend WithEvents lblAhsCompanyId As System.Windows.Forms.Label
    Friend WithEvents txtAhsCompanyId As System.Windows.Forms.TextBox
    Friend WithEvents lblAhsUserId As System.Windows.Forms.Label
    Friend WithEvents txtAhsUserId As System.Windows.Forms.TextBox
    Friend WithEvents lblAhsPassword As System.Windows.Forms.Label
    Friend WithEvents txtAhsPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblAhsCustomer As System.Windows.Forms.Label
    Friend WithEvents txtAhsCustomer As System.Windows.Forms.TextBox
    Friend WithEvents lblAhsFromName As System.Windows.Forms.Label
    Friend WithEvents txtAhsFromName As System.Windows.Forms.TextBox
    Friend WithEvents lblAhsFromAddress As System.Windows.Forms.Label
    Friend WithEvents txtAhsFromAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblAhsPopServer As System.Windows.Forms.Label
    Friend WithEvents txtAhsPopServer As System.Windows.Forms.TextBox
    Friend WithEvents lblAhsPopPort As System.Windows.Forms.Label
    Friend WithEvents txtAhsPopPort As System.Windows.Forms.TextBox
    Friend WithEvents lblAhsPopUser As System.Windows.Forms.Label
    Friend WithEvents txtAhsPopUser As System.Windows.Forms.TextBox
    Friend WithEvents lblAhsPopPassword As System.Windows.Forms.Label
    Friend WithEvents txtAhsPopPassword As System.Windows.Forms.TextBox
    Friend WithEvents chkAhsUseSsl As System.Windows.Forms.CheckBox
    Friend WithEvents chkAhsUseStarttls As System.Windows.Forms.CheckBox
    Friend WithEvents lblForwardProcessedTo As System.Windows.Forms.Label
    Friend WithEvents txtForwardProcessedTo As System.Windows.Forms.TextBox
    Friend WithEvents lblForwardErrorsTo As System.Windows.Forms.Label
    Friend WithEvents txtForwardErrorsTo As System.Windows.Forms.TextBox
    Friend WithEvents lblPaypalAccount As System.Windows.Forms.Label
    Friend WithEvents txtPaypalAccount As System.Windows.Forms.TextBox
    Friend WithEvents lblPaypalLogoUrl As System.Windows.Forms.Label
    Friend WithEvents txtPaypalLogoUrl As System.Windows.Forms.TextBox
    Friend WithEvents lblWebSiteKey As System.Windows.Forms.Label
    Friend WithEvents txtWebSiteKey As System.Windows.Forms.TextBox
    Friend WithEvents lblWebSiteName As System.Windows.Forms.Label
    Friend WithEvents txtWebSiteName As System.Windows.Forms.TextBox
    Friend WithEvents lblWebSiteId As System.Windows.Forms.Label
    Friend WithEvents txtWebSiteId As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblAhsCompanyId = New System.Windows.Forms.Label()
        Me.txtAhsCompanyId = New System.Windows.Forms.TextBox()
        Me.lblAhsUserId = New System.Windows.Forms.Label()
        Me.txtAhsUserId = New System.Windows.Forms.TextBox()
        Me.lblAhsPassword = New System.Windows.Forms.Label()
        Me.txtAhsPassword = New System.Windows.Forms.TextBox()
        Me.lblAhsCustomer = New System.Windows.Forms.Label()
        Me.txtAhsCustomer = New System.Windows.Forms.TextBox()
        Me.lblAhsFromName = New System.Windows.Forms.Label()
        Me.txtAhsFromName = New System.Windows.Forms.TextBox()
        Me.lblAhsFromAddress = New System.Windows.Forms.Label()
        Me.txtAhsFromAddress = New System.Windows.Forms.TextBox()
        Me.lblAhsPopServer = New System.Windows.Forms.Label()
        Me.txtAhsPopServer = New System.Windows.Forms.TextBox()
        Me.lblAhsPopPort = New System.Windows.Forms.Label()
        Me.txtAhsPopPort = New System.Windows.Forms.TextBox()
        Me.lblAhsPopUser = New System.Windows.Forms.Label()
        Me.txtAhsPopUser = New System.Windows.Forms.TextBox()
        Me.lblAhsPopPassword = New System.Windows.Forms.Label()
        Me.txtAhsPopPassword = New System.Windows.Forms.TextBox()
        Me.chkAhsUseSsl = New System.Windows.Forms.CheckBox()
        Me.chkAhsUseStarttls = New System.Windows.Forms.CheckBox()
        Me.lblForwardProcessedTo = New System.Windows.Forms.Label()
        Me.txtForwardProcessedTo = New System.Windows.Forms.TextBox()
        Me.lblForwardErrorsTo = New System.Windows.Forms.Label()
        Me.txtForwardErrorsTo = New System.Windows.Forms.TextBox()
        Me.lblPaypalAccount = New System.Windows.Forms.Label()
        Me.txtPaypalAccount = New System.Windows.Forms.TextBox()
        Me.lblPaypalLogoUrl = New System.Windows.Forms.Label()
        Me.txtPaypalLogoUrl = New System.Windows.Forms.TextBox()
        Me.lblWebSiteKey = New System.Windows.Forms.Label()
        Me.txtWebSiteKey = New System.Windows.Forms.TextBox()
        Me.lblWebSiteName = New System.Windows.Forms.Label()
        Me.txtWebSiteName = New System.Windows.Forms.TextBox()
        Me.lblWebSiteId = New System.Windows.Forms.Label()
        Me.txtWebSiteId = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'lblAhsCompanyId
        '
        Me.lblAhsCompanyId.Text = "AHS Company ID"
        Me.lblAhsCompanyId.Location = New System.Drawing.Point(8, 13)
        Me.lblAhsCompanyId.Name = "lblAhsCompanyId"
        Me.lblAhsCompanyId.Size = New System.Drawing.Size(140, 16)
        Me.lblAhsCompanyId.TabIndex = 0
        '
        'txtAhsCompanyId
        '
        Me.txtAhsCompanyId.Location = New System.Drawing.Point(158, 10)
        Me.txtAhsCompanyId.Name = "txtAhsCompanyId"
        Me.txtAhsCompanyId.Size = New System.Drawing.Size(160, 20)
        Me.txtAhsCompanyId.TabIndex = 1
        '
        'lblAhsUserId
        '
        Me.lblAhsUserId.Text = "AHS User ID"
        Me.lblAhsUserId.Location = New System.Drawing.Point(8, 39)
        Me.lblAhsUserId.Name = "lblAhsUserId"
        Me.lblAhsUserId.Size = New System.Drawing.Size(140, 16)
        Me.lblAhsUserId.TabIndex = 2
        '
        'txtAhsUserId
        '
        Me.txtAhsUserId.Location = New System.Drawing.Point(158, 36)
        Me.txtAhsUserId.Name = "txtAhsUserId"
        Me.txtAhsUserId.Size = New System.Drawing.Size(160, 20)
        Me.txtAhsUserId.TabIndex = 3
        '
        'lblAhsPassword
        '
        Me.lblAhsPassword.Text = "AHS Password"
        Me.lblAhsPassword.Location = New System.Drawing.Point(8, 65)
        Me.lblAhsPassword.Name = "lblAhsPassword"
        Me.lblAhsPassword.Size = New System.Drawing.Size(140, 16)
        Me.lblAhsPassword.TabIndex = 4
        '
        'txtAhsPassword
        '
        Me.txtAhsPassword.PasswordChar = "*"c
        Me.txtAhsPassword.Location = New System.Drawing.Point(158, 62)
        Me.txtAhsPassword.Name = "txtAhsPassword"
        Me.txtAhsPassword.Size = New System.Drawing.Size(160, 20)
        Me.txtAhsPassword.TabIndex = 5
        '
        'lblAhsCustomer
        '
        Me.lblAhsCustomer.Text = "AHS Customer"
        Me.lblAhsCustomer.Location = New System.Drawing.Point(8, 91)
        Me.lblAhsCustomer.Name = "lblAhsCustomer"
        Me.lblAhsCustomer.Size = New System.Drawing.Size(140, 16)
        Me.lblAhsCustomer.TabIndex = 6
        '
        'txtAhsCustomer
        '
        Me.txtAhsCustomer.Location = New System.Drawing.Point(158, 88)
        Me.txtAhsCustomer.Name = "txtAhsCustomer"
        Me.txtAhsCustomer.Size = New System.Drawing.Size(160, 20)
        Me.txtAhsCustomer.TabIndex = 7
        '
        'lblAhsFromName
        '
        Me.lblAhsFromName.Text = "AHS From Name"
        Me.lblAhsFromName.Location = New System.Drawing.Point(8, 117)
        Me.lblAhsFromName.Name = "lblAhsFromName"
        Me.lblAhsFromName.Size = New System.Drawing.Size(140, 16)
        Me.lblAhsFromName.TabIndex = 8
        '
        'txtAhsFromName
        '
        Me.txtAhsFromName.Location = New System.Drawing.Point(158, 114)
        Me.txtAhsFromName.Name = "txtAhsFromName"
        Me.txtAhsFromName.Size = New System.Drawing.Size(160, 20)
        Me.txtAhsFromName.TabIndex = 9
        '
        'lblAhsFromAddress
        '
        Me.lblAhsFromAddress.Text = "AHS From Address"
        Me.lblAhsFromAddress.Location = New System.Drawing.Point(8, 143)
        Me.lblAhsFromAddress.Name = "lblAhsFromAddress"
        Me.lblAhsFromAddress.Size = New System.Drawing.Size(140, 16)
        Me.lblAhsFromAddress.TabIndex = 10
        '
        'txtAhsFromAddress
        '
        Me.txtAhsFromAddress.Location = New System.Drawing.Point(158, 140)
        Me.txtAhsFromAddress.Name = "txtAhsFromAddress"
        Me.txtAhsFromAddress.Size = New System.Drawing.Size(160, 20)
        Me.txtAhsFromAddress.TabIndex = 11
        '
        'lblAhsPopServer
        '
        Me.lblAhsPopServer.Text = "AHS POP Server"
        Me.lblAhsPopServer.Location = New System.Drawing.Point(8, 169)
        Me.lblAhsPopServer.Name = "lblAhsPopServer"
        Me.lblAhsPopServer.Size = New System.Drawing.Size(140, 16)
        Me.lblAhsPopServer.TabIndex = 12
        '
        'txtAhsPopServer
        '
        Me.txtAhsPopServer.Location = New System.Drawing.Point(158, 166)
        Me.txtAhsPopServer.Name = "txtAhsPopServer"
        Me.txtAhsPopServer.Size = New System.Drawing.Size(160, 20)
        Me.txtAhsPopServer.TabIndex = 13
        '
        'lblAhsPopPort
        '
        Me.lblAhsPopPort.Text = "AHS POP Port"
        Me.lblAhsPopPort.Location = New System.Drawing.Point(8, 195)
        Me.lblAhsPopPort.Name = "lblAhsPopPort"
        Me.lblAhsPopPort.Size = New System.Drawing.Size(140, 16)
        Me.lblAhsPopPort.TabIndex = 14
        '
        'txtAhsPopPort
        '
        Me.txtAhsPopPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAhsPopPort.Location = New System.Drawing.Point(158, 192)
        Me.txtAhsPopPort.Name = "txtAhsPopPort"
        Me.txtAhsPopPort.Size = New System.Drawing.Size(160, 20)
        Me.txtAhsPopPort.TabIndex = 15
        '
        'lblAhsPopUser
        '
        Me.lblAhsPopUser.Text = "AHS POP User"
        Me.lblAhsPopUser.Location = New System.Drawing.Point(8, 221)
        Me.lblAhsPopUser.Name = "lblAhsPopUser"
        Me.lblAhsPopUser.Size = New System.Drawing.Size(140, 16)
        Me.lblAhsPopUser.TabIndex = 16
        '
        'txtAhsPopUser
        '
        Me.txtAhsPopUser.Location = New System.Drawing.Point(158, 218)
        Me.txtAhsPopUser.Name = "txtAhsPopUser"
        Me.txtAhsPopUser.Size = New System.Drawing.Size(160, 20)
        Me.txtAhsPopUser.TabIndex = 17
        '
        'lblAhsPopPassword
        '
        Me.lblAhsPopPassword.Text = "AHS POP Password"
        Me.lblAhsPopPassword.Location = New System.Drawing.Point(8, 247)
        Me.lblAhsPopPassword.Name = "lblAhsPopPassword"
        Me.lblAhsPopPassword.Size = New System.Drawing.Size(140, 16)
        Me.lblAhsPopPassword.TabIndex = 18
        '
        'txtAhsPopPassword
        '
        Me.txtAhsPopPassword.PasswordChar = "*"c
        Me.txtAhsPopPassword.Location = New System.Drawing.Point(158, 244)
        Me.txtAhsPopPassword.Name = "txtAhsPopPassword"
        Me.txtAhsPopPassword.Size = New System.Drawing.Size(160, 20)
        Me.txtAhsPopPassword.TabIndex = 19
        '
        'chkAhsUseSsl
        '
        Me.chkAhsUseSsl.Text = "AHS Use SSL"
        Me.chkAhsUseSsl.Location = New System.Drawing.Point(338, 10)
        Me.chkAhsUseSsl.Name = "chkAhsUseSsl"
        Me.chkAhsUseSsl.Size = New System.Drawing.Size(300, 20)
        Me.chkAhsUseSsl.TabIndex = 20
        '
        'chkAhsUseStarttls
        '
        Me.chkAhsUseStarttls.Text = "AHS Use STARTTLS"
        Me.chkAhsUseStarttls.Location = New System.Drawing.Point(338, 36)
        Me.chkAhsUseStarttls.Name = "chkAhsUseStarttls"
        Me.chkAhsUseStarttls.Size = New System.Drawing.Size(300, 20)
        Me.chkAhsUseStarttls.TabIndex = 21
        '
        'lblForwardProcessedTo
        '
        Me.lblForwardProcessedTo.Text = "Forward Processed To"
        Me.lblForwardProcessedTo.Location = New System.Drawing.Point(338, 65)
        Me.lblForwardProcessedTo.Name = "lblForwardProcessedTo"
        Me.lblForwardProcessedTo.Size = New System.Drawing.Size(140, 16)
        Me.lblForwardProcessedTo.TabIndex = 22
        '
        'txtForwardProcessedTo
        '
        Me.txtForwardProcessedTo.Location = New System.Drawing.Point(488, 62)
        Me.txtForwardProcessedTo.Name = "txtForwardProcessedTo"
        Me.txtForwardProcessedTo.Size = New System.Drawing.Size(160, 20)
        Me.txtForwardProcessedTo.TabIndex = 23
        '
        'lblForwardErrorsTo
        '
        Me.lblForwardErrorsTo.Text = "Forward Errors To"
        Me.lblForwardErrorsTo.Location = New System.Drawing.Point(338, 91)
        Me.lblForwardErrorsTo.Name = "lblForwardErrorsTo"
        Me.lblForwardErrorsTo.Size = New System.Drawing.Size(140, 16)
        Me.lblForwardErrorsTo.TabIndex = 24
        '
        'txtForwardErrorsTo
        '
        Me.txtForwardErrorsTo.Location = New System.Drawing.Point(488, 88)
        Me.txtForwardErrorsTo.Name = "txtForwardErrorsTo"
        Me.txtForwardErrorsTo.Size = New System.Drawing.Size(160, 20)
        Me.txtForwardErrorsTo.TabIndex = 25
        '
        'lblPaypalAccount
        '
        Me.lblPaypalAccount.Text = "PayPal Account"
        Me.lblPaypalAccount.Location = New System.Drawing.Point(338, 117)
        Me.lblPaypalAccount.Name = "lblPaypalAccount"
        Me.lblPaypalAccount.Size = New System.Drawing.Size(140, 16)
        Me.lblPaypalAccount.TabIndex = 26
        '
        'txtPaypalAccount
        '
        Me.txtPaypalAccount.Location = New System.Drawing.Point(488, 114)
        Me.txtPaypalAccount.Name = "txtPaypalAccount"
        Me.txtPaypalAccount.Size = New System.Drawing.Size(160, 20)
        Me.txtPaypalAccount.TabIndex = 27
        '
        'lblPaypalLogoUrl
        '
        Me.lblPaypalLogoUrl.Text = "PayPal Logo URL"
        Me.lblPaypalLogoUrl.Location = New System.Drawing.Point(338, 143)
        Me.lblPaypalLogoUrl.Name = "lblPaypalLogoUrl"
        Me.lblPaypalLogoUrl.Size = New System.Drawing.Size(140, 16)
        Me.lblPaypalLogoUrl.TabIndex = 28
        '
        'txtPaypalLogoUrl
        '
        Me.txtPaypalLogoUrl.Location = New System.Drawing.Point(488, 140)
        Me.txtPaypalLogoUrl.Name = "txtPaypalLogoUrl"
        Me.txtPaypalLogoUrl.Size = New System.Drawing.Size(160, 20)
        Me.txtPaypalLogoUrl.TabIndex = 29
        '
        'lblWebSiteKey
        '
        Me.lblWebSiteKey.Text = "Web Site Key"
        Me.lblWebSiteKey.Location = New System.Drawing.Point(338, 169)
        Me.lblWebSiteKey.Name = "lblWebSiteKey"
        Me.lblWebSiteKey.Size = New System.Drawing.Size(140, 16)
        Me.lblWebSiteKey.TabIndex = 30
        '
        'txtWebSiteKey
        '
        Me.txtWebSiteKey.Location = New System.Drawing.Point(488, 166)
        Me.txtWebSiteKey.Name = "txtWebSiteKey"
        Me.txtWebSiteKey.Size = New System.Drawing.Size(160, 20)
        Me.txtWebSiteKey.TabIndex = 31
        '
        'lblWebSiteName
        '
        Me.lblWebSiteName.Text = "Web Site Name"
        Me.lblWebSiteName.Location = New System.Drawing.Point(338, 195)
        Me.lblWebSiteName.Name = "lblWebSiteName"
        Me.lblWebSiteName.Size = New System.Drawing.Size(140, 16)
        Me.lblWebSiteName.TabIndex = 32
        '
        'txtWebSiteName
        '
        Me.txtWebSiteName.Location = New System.Drawing.Point(488, 192)
        Me.txtWebSiteName.Name = "txtWebSiteName"
        Me.txtWebSiteName.Size = New System.Drawing.Size(160, 20)
        Me.txtWebSiteName.TabIndex = 33
        '
        'lblWebSiteId
        '
        Me.lblWebSiteId.Text = "Web Site ID"
        Me.lblWebSiteId.Location = New System.Drawing.Point(338, 221)
        Me.lblWebSiteId.Name = "lblWebSiteId"
        Me.lblWebSiteId.Size = New System.Drawing.Size(140, 16)
        Me.lblWebSiteId.TabIndex = 34
        '
        'txtWebSiteId
        '
        Me.txtWebSiteId.Location = New System.Drawing.Point(488, 218)
        Me.txtWebSiteId.Name = "txtWebSiteId"
        Me.txtWebSiteId.Size = New System.Drawing.Size(160, 20)
        Me.txtWebSiteId.TabIndex = 35
        '
        'ctlSetupIntegrations
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblAhsCompanyId)
        Me.Controls.Add(Me.txtAhsCompanyId)
        Me.Controls.Add(Me.lblAhsUserId)
        Me.Controls.Add(Me.txtAhsUserId)
        Me.Controls.Add(Me.lblAhsPassword)
        Me.Controls.Add(Me.txtAhsPassword)
        Me.Controls.Add(Me.lblAhsCustomer)
        Me.Controls.Add(Me.txtAhsCustomer)
        Me.Controls.Add(Me.lblAhsFromName)
        Me.Controls.Add(Me.txtAhsFromName)
        Me.Controls.Add(Me.lblAhsFromAddress)
        Me.Controls.Add(Me.txtAhsFromAddress)
        Me.Controls.Add(Me.lblAhsPopServer)
        Me.Controls.Add(Me.txtAhsPopServer)
        Me.Controls.Add(Me.lblAhsPopPort)
        Me.Controls.Add(Me.txtAhsPopPort)
        Me.Controls.Add(Me.lblAhsPopUser)
        Me.Controls.Add(Me.txtAhsPopUser)
        Me.Controls.Add(Me.lblAhsPopPassword)
        Me.Controls.Add(Me.txtAhsPopPassword)
        Me.Controls.Add(Me.chkAhsUseSsl)
        Me.Controls.Add(Me.chkAhsUseStarttls)
        Me.Controls.Add(Me.lblForwardProcessedTo)
        Me.Controls.Add(Me.txtForwardProcessedTo)
        Me.Controls.Add(Me.lblForwardErrorsTo)
        Me.Controls.Add(Me.txtForwardErrorsTo)
        Me.Controls.Add(Me.lblPaypalAccount)
        Me.Controls.Add(Me.txtPaypalAccount)
        Me.Controls.Add(Me.lblPaypalLogoUrl)
        Me.Controls.Add(Me.txtPaypalLogoUrl)
        Me.Controls.Add(Me.lblWebSiteKey)
        Me.Controls.Add(Me.txtWebSiteKey)
        Me.Controls.Add(Me.lblWebSiteName)
        Me.Controls.Add(Me.txtWebSiteName)
        Me.Controls.Add(Me.lblWebSiteId)
        Me.Controls.Add(Me.txtWebSiteId)
        Me.Name = "ctlSetupIntegrations"
        Me.Size = New System.Drawing.Size(668, 280)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
