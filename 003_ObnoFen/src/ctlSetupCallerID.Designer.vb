<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlSetupCallerID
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

    Friend WithEvents chkCallerIdEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents chkPopUpTheCustomer As System.Windows.Forms.CheckBox
    Friend WithEvents lblComPort As System.Windows.Forms.Label
    Friend WithEvents txtComPort As System.Windows.Forms.TextBox
    Friend WithEvents lblBaudRate As System.Windows.Forms.Label
    Friend WithEvents txtBaudRate As System.Windows.Forms.TextBox
    Friend WithEvents lblDataBits As System.Windows.Forms.Label
    Friend WithEvents txtDataBits As System.Windows.Forms.TextBox
    Friend WithEvents lblParity As System.Windows.Forms.Label
    Friend WithEvents txtParity As System.Windows.Forms.TextBox
    Friend WithEvents lblStopBits As System.Windows.Forms.Label
    Friend WithEvents txtStopBits As System.Windows.Forms.TextBox
    Friend WithEvents lblIpAddress As System.Windows.Forms.Label
    Friend WithEvents txtIpAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblTcpPort As System.Windows.Forms.Label
    Friend WithEvents txtTcpPort As System.Windows.Forms.TextBox
    Friend WithEvents lblUdpPort As System.Windows.Forms.Label
    Friend WithEvents txtUdpPort As System.Windows.Forms.TextBox
    Friend WithEvents lblTapiDevice As System.Windows.Forms.Label
    Friend WithEvents txtTapiDevice As System.Windows.Forms.TextBox
    Friend WithEvents chkLogInformationalMessages As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkCallerIdEnabled = New System.Windows.Forms.CheckBox()
        Me.chkPopUpTheCustomer = New System.Windows.Forms.CheckBox()
        Me.lblComPort = New System.Windows.Forms.Label()
        Me.txtComPort = New System.Windows.Forms.TextBox()
        Me.lblBaudRate = New System.Windows.Forms.Label()
        Me.txtBaudRate = New System.Windows.Forms.TextBox()
        Me.lblDataBits = New System.Windows.Forms.Label()
        Me.txtDataBits = New System.Windows.Forms.TextBox()
        Me.lblParity = New System.Windows.Forms.Label()
        Me.txtParity = New System.Windows.Forms.TextBox()
        Me.lblStopBits = New System.Windows.Forms.Label()
        Me.txtStopBits = New System.Windows.Forms.TextBox()
        Me.lblIpAddress = New System.Windows.Forms.Label()
        Me.txtIpAddress = New System.Windows.Forms.TextBox()
        Me.lblTcpPort = New System.Windows.Forms.Label()
        Me.txtTcpPort = New System.Windows.Forms.TextBox()
        Me.lblUdpPort = New System.Windows.Forms.Label()
        Me.txtUdpPort = New System.Windows.Forms.TextBox()
        Me.lblTapiDevice = New System.Windows.Forms.Label()
        Me.txtTapiDevice = New System.Windows.Forms.TextBox()
        Me.chkLogInformationalMessages = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'chkCallerIdEnabled
        '
        Me.chkCallerIdEnabled.Text = "Caller ID Enabled"
        Me.chkCallerIdEnabled.Location = New System.Drawing.Point(8, 10)
        Me.chkCallerIdEnabled.Name = "chkCallerIdEnabled"
        Me.chkCallerIdEnabled.Size = New System.Drawing.Size(300, 20)
        Me.chkCallerIdEnabled.TabIndex = 0
        '
        'chkPopUpTheCustomer
        '
        Me.chkPopUpTheCustomer.Text = "Pop Up The Customer"
        Me.chkPopUpTheCustomer.Location = New System.Drawing.Point(8, 36)
        Me.chkPopUpTheCustomer.Name = "chkPopUpTheCustomer"
        Me.chkPopUpTheCustomer.Size = New System.Drawing.Size(300, 20)
        Me.chkPopUpTheCustomer.TabIndex = 1
        '
        'lblComPort
        '
        Me.lblComPort.Text = "Com Port"
        Me.lblComPort.Location = New System.Drawing.Point(8, 65)
        Me.lblComPort.Name = "lblComPort"
        Me.lblComPort.Size = New System.Drawing.Size(140, 16)
        Me.lblComPort.TabIndex = 2
        '
        'txtComPort
        '
        Me.txtComPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtComPort.Location = New System.Drawing.Point(158, 62)
        Me.txtComPort.Name = "txtComPort"
        Me.txtComPort.Size = New System.Drawing.Size(160, 20)
        Me.txtComPort.TabIndex = 3
        '
        'lblBaudRate
        '
        Me.lblBaudRate.Text = "Baud Rate"
        Me.lblBaudRate.Location = New System.Drawing.Point(8, 91)
        Me.lblBaudRate.Name = "lblBaudRate"
        Me.lblBaudRate.Size = New System.Drawing.Size(140, 16)
        Me.lblBaudRate.TabIndex = 4
        '
        'txtBaudRate
        '
        Me.txtBaudRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBaudRate.Location = New System.Drawing.Point(158, 88)
        Me.txtBaudRate.Name = "txtBaudRate"
        Me.txtBaudRate.Size = New System.Drawing.Size(160, 20)
        Me.txtBaudRate.TabIndex = 5
        '
        'lblDataBits
        '
        Me.lblDataBits.Text = "Data Bits"
        Me.lblDataBits.Location = New System.Drawing.Point(8, 117)
        Me.lblDataBits.Name = "lblDataBits"
        Me.lblDataBits.Size = New System.Drawing.Size(140, 16)
        Me.lblDataBits.TabIndex = 6
        '
        'txtDataBits
        '
        Me.txtDataBits.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDataBits.Location = New System.Drawing.Point(158, 114)
        Me.txtDataBits.Name = "txtDataBits"
        Me.txtDataBits.Size = New System.Drawing.Size(160, 20)
        Me.txtDataBits.TabIndex = 7
        '
        'lblParity
        '
        Me.lblParity.Text = "Parity"
        Me.lblParity.Location = New System.Drawing.Point(8, 143)
        Me.lblParity.Name = "lblParity"
        Me.lblParity.Size = New System.Drawing.Size(140, 16)
        Me.lblParity.TabIndex = 8
        '
        'txtParity
        '
        Me.txtParity.Location = New System.Drawing.Point(158, 140)
        Me.txtParity.Name = "txtParity"
        Me.txtParity.Size = New System.Drawing.Size(160, 20)
        Me.txtParity.TabIndex = 9
        '
        'lblStopBits
        '
        Me.lblStopBits.Text = "Stop Bits"
        Me.lblStopBits.Location = New System.Drawing.Point(8, 169)
        Me.lblStopBits.Name = "lblStopBits"
        Me.lblStopBits.Size = New System.Drawing.Size(140, 16)
        Me.lblStopBits.TabIndex = 10
        '
        'txtStopBits
        '
        Me.txtStopBits.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtStopBits.Location = New System.Drawing.Point(158, 166)
        Me.txtStopBits.Name = "txtStopBits"
        Me.txtStopBits.Size = New System.Drawing.Size(160, 20)
        Me.txtStopBits.TabIndex = 11
        '
        'lblIpAddress
        '
        Me.lblIpAddress.Text = "IP Address"
        Me.lblIpAddress.Location = New System.Drawing.Point(8, 195)
        Me.lblIpAddress.Name = "lblIpAddress"
        Me.lblIpAddress.Size = New System.Drawing.Size(140, 16)
        Me.lblIpAddress.TabIndex = 12
        '
        'txtIpAddress
        '
        Me.txtIpAddress.Location = New System.Drawing.Point(158, 192)
        Me.txtIpAddress.Name = "txtIpAddress"
        Me.txtIpAddress.Size = New System.Drawing.Size(160, 20)
        Me.txtIpAddress.TabIndex = 13
        '
        'lblTcpPort
        '
        Me.lblTcpPort.Text = "TCP Port"
        Me.lblTcpPort.Location = New System.Drawing.Point(8, 221)
        Me.lblTcpPort.Name = "lblTcpPort"
        Me.lblTcpPort.Size = New System.Drawing.Size(140, 16)
        Me.lblTcpPort.TabIndex = 14
        '
        'txtTcpPort
        '
        Me.txtTcpPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTcpPort.Location = New System.Drawing.Point(158, 218)
        Me.txtTcpPort.Name = "txtTcpPort"
        Me.txtTcpPort.Size = New System.Drawing.Size(160, 20)
        Me.txtTcpPort.TabIndex = 15
        '
        'lblUdpPort
        '
        Me.lblUdpPort.Text = "UDP Port"
        Me.lblUdpPort.Location = New System.Drawing.Point(8, 247)
        Me.lblUdpPort.Name = "lblUdpPort"
        Me.lblUdpPort.Size = New System.Drawing.Size(140, 16)
        Me.lblUdpPort.TabIndex = 16
        '
        'txtUdpPort
        '
        Me.txtUdpPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtUdpPort.Location = New System.Drawing.Point(158, 244)
        Me.txtUdpPort.Name = "txtUdpPort"
        Me.txtUdpPort.Size = New System.Drawing.Size(160, 20)
        Me.txtUdpPort.TabIndex = 17
        '
        'lblTapiDevice
        '
        Me.lblTapiDevice.Text = "TAPI Device"
        Me.lblTapiDevice.Location = New System.Drawing.Point(8, 273)
        Me.lblTapiDevice.Name = "lblTapiDevice"
        Me.lblTapiDevice.Size = New System.Drawing.Size(140, 16)
        Me.lblTapiDevice.TabIndex = 18
        '
        'txtTapiDevice
        '
        Me.txtTapiDevice.Location = New System.Drawing.Point(158, 270)
        Me.txtTapiDevice.Name = "txtTapiDevice"
        Me.txtTapiDevice.Size = New System.Drawing.Size(160, 20)
        Me.txtTapiDevice.TabIndex = 19
        '
        'chkLogInformationalMessages
        '
        Me.chkLogInformationalMessages.Text = "Log Informational Messages"
        Me.chkLogInformationalMessages.Location = New System.Drawing.Point(8, 296)
        Me.chkLogInformationalMessages.Name = "chkLogInformationalMessages"
        Me.chkLogInformationalMessages.Size = New System.Drawing.Size(300, 20)
        Me.chkLogInformationalMessages.TabIndex = 20
        '
        'ctlSetupCallerID
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkCallerIdEnabled)
        Me.Controls.Add(Me.chkPopUpTheCustomer)
        Me.Controls.Add(Me.lblComPort)
        Me.Controls.Add(Me.txtComPort)
        Me.Controls.Add(Me.lblBaudRate)
        Me.Controls.Add(Me.txtBaudRate)
        Me.Controls.Add(Me.lblDataBits)
        Me.Controls.Add(Me.txtDataBits)
        Me.Controls.Add(Me.lblParity)
        Me.Controls.Add(Me.txtParity)
        Me.Controls.Add(Me.lblStopBits)
        Me.Controls.Add(Me.txtStopBits)
        Me.Controls.Add(Me.lblIpAddress)
        Me.Controls.Add(Me.txtIpAddress)
        Me.Controls.Add(Me.lblTcpPort)
        Me.Controls.Add(Me.txtTcpPort)
        Me.Controls.Add(Me.lblUdpPort)
        Me.Controls.Add(Me.txtUdpPort)
        Me.Controls.Add(Me.lblTapiDevice)
        Me.Controls.Add(Me.txtTapiDevice)
        Me.Controls.Add(Me.chkLogInformationalMessages)
        Me.Name = "ctlSetupCallerID"
        Me.Size = New System.Drawing.Size(338, 332)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
