''' <summary>
''' The Caller ID page of System Setup (this workstation): the device calls come in on.
''' </summary>
Public Class ctlSetupCallerID

    ''' <summary>
    ''' Kept from SetProperties, but every field on this page reads and writes the workstation's
    ''' LocalProperties instead.
    ''' </summary>
    Private m_Prop As ESCProperties
    ''' <summary>
    ''' Save does not check this flag, because this page holds no company-wide settings.
    ''' </summary>
    Public Property UpdateSystemProperties As Boolean = False

    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Prop = Prop
        ' The serial settings, network address and ports, and telephony device are shown as text
        ' boxes. The numeric ones are converted with CStr.
        chkCallerIdEnabled.Checked = SolveTia.ESCBase.ESCBase.LocalProperties.CallerIDEnabled
        chkPopUpTheCustomer.Checked = SolveTia.ESCBase.ESCBase.LocalProperties.CallerIDPopup
        txtComPort.Text = CStr(SolveTia.ESCBase.ESCBase.LocalProperties.CallerIDComPort)
        txtBaudRate.Text = CStr(SolveTia.ESCBase.ESCBase.LocalProperties.CallerIDBaudRate)
        txtDataBits.Text = CStr(SolveTia.ESCBase.ESCBase.LocalProperties.CallerIDDatabits)
        txtParity.Text = SolveTia.ESCBase.ESCBase.LocalProperties.CallerIDParity
        txtStopBits.Text = CStr(SolveTia.ESCBase.ESCBase.LocalProperties.CallerIDStopBits)
        txtIpAddress.Text = SolveTia.ESCBase.ESCBase.LocalProperties.CallerIDIPAddr
        txtTcpPort.Text = CStr(SolveTia.ESCBase.ESCBase.LocalProperties.CallerIDTCPPort)
        txtUdpPort.Text = CStr(SolveTia.ESCBase.ESCBase.LocalProperties.CallerIDUDPPort)
        txtTapiDevice.Text = SolveTia.ESCBase.ESCBase.LocalProperties.CallerIDTAPIDevice
        chkLogInformationalMessages.Checked = SolveTia.ESCBase.ESCBase.LocalProperties.CallerIDLogInformationalMessages
    End Sub

    ''' <summary>This workstation's settings (written to its file by frmSetupESC).</summary>
    Public Sub Save()
        SolveTia.ESCBase.ESCBase.LocalProperties.CallerIDEnabled = chkCallerIdEnabled.Checked
        SolveTia.ESCBase.ESCBase.LocalProperties.CallerIDPopup = chkPopUpTheCustomer.Checked
        ' Numeric boxes go through Val and then CInt. "2400 baud" stores 2400, text that starts
        ' with letters stores 0, and a number beyond the Integer range makes CInt throw.
        SolveTia.ESCBase.ESCBase.LocalProperties.CallerIDComPort = CInt(Val(txtComPort.Text))
        SolveTia.ESCBase.ESCBase.LocalProperties.CallerIDBaudRate = CInt(Val(txtBaudRate.Text))
        SolveTia.ESCBase.ESCBase.LocalProperties.CallerIDDatabits = CInt(Val(txtDataBits.Text))
        ' Text values are trimmed of surrounding spaces before they are stored.
        SolveTia.ESCBase.ESCBase.LocalProperties.CallerIDParity = txtParity.Text.Trim
        SolveTia.ESCBase.ESCBase.LocalProperties.CallerIDStopBits = CInt(Val(txtStopBits.Text))
        SolveTia.ESCBase.ESCBase.LocalProperties.CallerIDIPAddr = txtIpAddress.Text.Trim
        SolveTia.ESCBase.ESCBase.LocalProperties.CallerIDTCPPort = CInt(Val(txtTcpPort.Text))
        SolveTia.ESCBase.ESCBase.LocalProperties.CallerIDUDPPort = CInt(Val(txtUdpPort.Text))
        SolveTia.ESCBase.ESCBase.LocalProperties.CallerIDTAPIDevice = txtTapiDevice.Text.Trim
        SolveTia.ESCBase.ESCBase.LocalProperties.CallerIDLogInformationalMessages = chkLogInformationalMessages.Checked
    End Sub

End Class
