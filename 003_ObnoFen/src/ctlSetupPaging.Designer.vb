<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlSetupPaging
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

    Friend WithEvents lblPagingMailAddress As System.Windows.Forms.Label
    Friend WithEvents txtPagingMailAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblPagingMailLogon As System.Windows.Forms.Label
    Friend WithEvents txtPagingMailLogon As System.Windows.Forms.TextBox
    Friend WithEvents lblModemPort As System.Windows.Forms.Label
    Friend WithEvents txtModemPort As System.Windows.Forms.TextBox
    Friend WithEvents lblBaudRate As System.Windows.Forms.Label
    Friend WithEvents txtBaudRate As System.Windows.Forms.TextBox
    Friend WithEvents lblDialString As System.Windows.Forms.Label
    Friend WithEvents txtDialString As System.Windows.Forms.TextBox
    Friend WithEvents lblModemInit As System.Windows.Forms.Label
    Friend WithEvents txtModemInit As System.Windows.Forms.TextBox
    Friend WithEvents lblPrefix As System.Windows.Forms.Label
    Friend WithEvents txtPrefix As System.Windows.Forms.TextBox
    Friend WithEvents lblPagingServiceNumber As System.Windows.Forms.Label
    Friend WithEvents txtPagingServiceNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblMaximumCharacters As System.Windows.Forms.Label
    Friend WithEvents txtMaximumCharacters As System.Windows.Forms.TextBox
    Friend WithEvents lblMessageSeparator As System.Windows.Forms.Label
    Friend WithEvents txtMessageSeparator As System.Windows.Forms.TextBox
    Friend WithEvents lblTerminalSettings As System.Windows.Forms.Label
    Friend WithEvents txtTerminalSettings As System.Windows.Forms.TextBox
    Friend WithEvents lblDebugFile As System.Windows.Forms.Label
    Friend WithEvents txtDebugFile As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblPagingMailAddress = New System.Windows.Forms.Label()
        Me.txtPagingMailAddress = New System.Windows.Forms.TextBox()
        Me.lblPagingMailLogon = New System.Windows.Forms.Label()
        Me.txtPagingMailLogon = New System.Windows.Forms.TextBox()
        Me.lblModemPort = New System.Windows.Forms.Label()
        Me.txtModemPort = New System.Windows.Forms.TextBox()
        Me.lblBaudRate = New System.Windows.Forms.Label()
        Me.txtBaudRate = New System.Windows.Forms.TextBox()
        Me.lblDialString = New System.Windows.Forms.Label()
        Me.txtDialString = New System.Windows.Forms.TextBox()
        Me.lblModemInit = New System.Windows.Forms.Label()
        Me.txtModemInit = New System.Windows.Forms.TextBox()
        Me.lblPrefix = New System.Windows.Forms.Label()
        Me.txtPrefix = New System.Windows.Forms.TextBox()
        Me.lblPagingServiceNumber = New System.Windows.Forms.Label()
        Me.txtPagingServiceNumber = New System.Windows.Forms.TextBox()
        Me.lblMaximumCharacters = New System.Windows.Forms.Label()
        Me.txtMaximumCharacters = New System.Windows.Forms.TextBox()
        Me.lblMessageSeparator = New System.Windows.Forms.Label()
        Me.txtMessageSeparator = New System.Windows.Forms.TextBox()
        Me.lblTerminalSettings = New System.Windows.Forms.Label()
        Me.txtTerminalSettings = New System.Windows.Forms.TextBox()
        Me.lblDebugFile = New System.Windows.Forms.Label()
        Me.txtDebugFile = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'lblPagingMailAddress
        '
        Me.lblPagingMailAddress.Text = "Paging Mail Address"
        Me.lblPagingMailAddress.Location = New System.Drawing.Point(8, 13)
        Me.lblPagingMailAddress.Name = "lblPagingMailAddress"
        Me.lblPagingMailAddress.Size = New System.Drawing.Size(140, 16)
        Me.lblPagingMailAddress.TabIndex = 0
        '
        'txtPagingMailAddress
        '
        Me.txtPagingMailAddress.Location = New System.Drawing.Point(158, 10)
        Me.txtPagingMailAddress.Name = "txtPagingMailAddress"
        Me.txtPagingMailAddress.Size = New System.Drawing.Size(160, 20)
        Me.txtPagingMailAddress.TabIndex = 1
        '
        'lblPagingMailLogon
        '
        Me.lblPagingMailLogon.Text = "Paging Mail Logon"
        Me.lblPagingMailLogon.Location = New System.Drawing.Point(8, 39)
        Me.lblPagingMailLogon.Name = "lblPagingMailLogon"
        Me.lblPagingMailLogon.Size = New System.Drawing.Size(140, 16)
        Me.lblPagingMailLogon.TabIndex = 2
        '
        'txtPagingMailLogon
        '
        Me.txtPagingMailLogon.Location = New System.Drawing.Point(158, 36)
        Me.txtPagingMailLogon.Name = "txtPagingMailLogon"
        Me.txtPagingMailLogon.Size = New System.Drawing.Size(160, 20)
        Me.txtPagingMailLogon.TabIndex = 3
        '
        'lblModemPort
        '
        Me.lblModemPort.Text = "Modem Port"
        Me.lblModemPort.Location = New System.Drawing.Point(8, 65)
        Me.lblModemPort.Name = "lblModemPort"
        Me.lblModemPort.Size = New System.Drawing.Size(140, 16)
        Me.lblModemPort.TabIndex = 4
        '
        'txtModemPort
        '
        Me.txtModemPort.Location = New System.Drawing.Point(158, 62)
        Me.txtModemPort.Name = "txtModemPort"
        Me.txtModemPort.Size = New System.Drawing.Size(160, 20)
        Me.txtModemPort.TabIndex = 5
        '
        'lblBaudRate
        '
        Me.lblBaudRate.Text = "Baud Rate"
        Me.lblBaudRate.Location = New System.Drawing.Point(8, 91)
        Me.lblBaudRate.Name = "lblBaudRate"
        Me.lblBaudRate.Size = New System.Drawing.Size(140, 16)
        Me.lblBaudRate.TabIndex = 6
        '
        'txtBaudRate
        '
        Me.txtBaudRate.Location = New System.Drawing.Point(158, 88)
        Me.txtBaudRate.Name = "txtBaudRate"
        Me.txtBaudRate.Size = New System.Drawing.Size(160, 20)
        Me.txtBaudRate.TabIndex = 7
        '
        'lblDialString
        '
        Me.lblDialString.Text = "Dial String"
        Me.lblDialString.Location = New System.Drawing.Point(8, 117)
        Me.lblDialString.Name = "lblDialString"
        Me.lblDialString.Size = New System.Drawing.Size(140, 16)
        Me.lblDialString.TabIndex = 8
        '
        'txtDialString
        '
        Me.txtDialString.Location = New System.Drawing.Point(158, 114)
        Me.txtDialString.Name = "txtDialString"
        Me.txtDialString.Size = New System.Drawing.Size(160, 20)
        Me.txtDialString.TabIndex = 9
        '
        'lblModemInit
        '
        Me.lblModemInit.Text = "Modem Init"
        Me.lblModemInit.Location = New System.Drawing.Point(8, 143)
        Me.lblModemInit.Name = "lblModemInit"
        Me.lblModemInit.Size = New System.Drawing.Size(140, 16)
        Me.lblModemInit.TabIndex = 10
        '
        'txtModemInit
        '
        Me.txtModemInit.Location = New System.Drawing.Point(158, 140)
        Me.txtModemInit.Name = "txtModemInit"
        Me.txtModemInit.Size = New System.Drawing.Size(160, 20)
        Me.txtModemInit.TabIndex = 11
        '
        'lblPrefix
        '
        Me.lblPrefix.Text = "Prefix"
        Me.lblPrefix.Location = New System.Drawing.Point(8, 169)
        Me.lblPrefix.Name = "lblPrefix"
        Me.lblPrefix.Size = New System.Drawing.Size(140, 16)
        Me.lblPrefix.TabIndex = 12
        '
        'txtPrefix
        '
        Me.txtPrefix.Location = New System.Drawing.Point(158, 166)
        Me.txtPrefix.Name = "txtPrefix"
        Me.txtPrefix.Size = New System.Drawing.Size(160, 20)
        Me.txtPrefix.TabIndex = 13
        '
        'lblPagingServiceNumber
        '
        Me.lblPagingServiceNumber.Text = "Paging Service Number"
        Me.lblPagingServiceNumber.Location = New System.Drawing.Point(8, 195)
        Me.lblPagingServiceNumber.Name = "lblPagingServiceNumber"
        Me.lblPagingServiceNumber.Size = New System.Drawing.Size(140, 16)
        Me.lblPagingServiceNumber.TabIndex = 14
        '
        'txtPagingServiceNumber
        '
        Me.txtPagingServiceNumber.Location = New System.Drawing.Point(158, 192)
        Me.txtPagingServiceNumber.Name = "txtPagingServiceNumber"
        Me.txtPagingServiceNumber.Size = New System.Drawing.Size(160, 20)
        Me.txtPagingServiceNumber.TabIndex = 15
        '
        'lblMaximumCharacters
        '
        Me.lblMaximumCharacters.Text = "Maximum Characters"
        Me.lblMaximumCharacters.Location = New System.Drawing.Point(8, 221)
        Me.lblMaximumCharacters.Name = "lblMaximumCharacters"
        Me.lblMaximumCharacters.Size = New System.Drawing.Size(140, 16)
        Me.lblMaximumCharacters.TabIndex = 16
        '
        'txtMaximumCharacters
        '
        Me.txtMaximumCharacters.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMaximumCharacters.Location = New System.Drawing.Point(158, 218)
        Me.txtMaximumCharacters.Name = "txtMaximumCharacters"
        Me.txtMaximumCharacters.Size = New System.Drawing.Size(160, 20)
        Me.txtMaximumCharacters.TabIndex = 17
        '
        'lblMessageSeparator
        '
        Me.lblMessageSeparator.Text = "Message Separator"
        Me.lblMessageSeparator.Location = New System.Drawing.Point(8, 247)
        Me.lblMessageSeparator.Name = "lblMessageSeparator"
        Me.lblMessageSeparator.Size = New System.Drawing.Size(140, 16)
        Me.lblMessageSeparator.TabIndex = 18
        '
        'txtMessageSeparator
        '
        Me.txtMessageSeparator.Location = New System.Drawing.Point(158, 244)
        Me.txtMessageSeparator.Name = "txtMessageSeparator"
        Me.txtMessageSeparator.Size = New System.Drawing.Size(160, 20)
        Me.txtMessageSeparator.TabIndex = 19
        '
        'lblTerminalSettings
        '
        Me.lblTerminalSettings.Text = "Terminal Settings"
        Me.lblTerminalSettings.Location = New System.Drawing.Point(8, 273)
        Me.lblTerminalSettings.Name = "lblTerminalSettings"
        Me.lblTerminalSettings.Size = New System.Drawing.Size(140, 16)
        Me.lblTerminalSettings.TabIndex = 20
        '
        'txtTerminalSettings
        '
        Me.txtTerminalSettings.Location = New System.Drawing.Point(158, 270)
        Me.txtTerminalSettings.Name = "txtTerminalSettings"
        Me.txtTerminalSettings.Size = New System.Drawing.Size(160, 20)
        Me.txtTerminalSettings.TabIndex = 21
        '
        'lblDebugFile
        '
        Me.lblDebugFile.Text = "Debug File"
        Me.lblDebugFile.Location = New System.Drawing.Point(8, 299)
        Me.lblDebugFile.Name = "lblDebugFile"
        Me.lblDebugFile.Size = New System.Drawing.Size(140, 16)
        Me.lblDebugFile.TabIndex = 22
        '
        'txtDebugFile
        '
        Me.txtDebugFile.Location = New System.Drawing.Point(158, 296)
        Me.txtDebugFile.Name = "txtDebugFile"
        Me.txtDebugFile.Size = New System.Drawing.Size(160, 20)
        Me.txtDebugFile.TabIndex = 23
        '
        'ctlSetupPaging
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblPagingMailAddress)
        Me.Controls.Add(Me.txtPagingMailAddress)
        Me.Controls.Add(Me.lblPagingMailLogon)
        Me.Controls.Add(Me.txtPagingMailLogon)
        Me.Controls.Add(Me.lblModemPort)
        Me.Controls.Add(Me.txtModemPort)
        Me.Controls.Add(Me.lblBaudRate)
        Me.Controls.Add(Me.txtBaudRate)
        Me.Controls.Add(Me.lblDialString)
        Me.Controls.Add(Me.txtDialString)
        Me.Controls.Add(Me.lblModemInit)
        Me.Controls.Add(Me.txtModemInit)
        Me.Controls.Add(Me.lblPrefix)
        Me.Controls.Add(Me.txtPrefix)
        Me.Controls.Add(Me.lblPagingServiceNumber)
        Me.Controls.Add(Me.txtPagingServiceNumber)
        Me.Controls.Add(Me.lblMaximumCharacters)
        Me.Controls.Add(Me.txtMaximumCharacters)
        Me.Controls.Add(Me.lblMessageSeparator)
        Me.Controls.Add(Me.txtMessageSeparator)
        Me.Controls.Add(Me.lblTerminalSettings)
        Me.Controls.Add(Me.txtTerminalSettings)
        Me.Controls.Add(Me.lblDebugFile)
        Me.Controls.Add(Me.txtDebugFile)
        Me.Name = "ctlSetupPaging"
        Me.Size = New System.Drawing.Size(338, 332)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
