''' <summary>
''' The technician paging page of System Setup (this workstation): the mail account or modem that sends pages.
''' </summary>
Public Class ctlSetupPaging

    ''' <summary>
    ''' m_Prop is kept by SetProperties, but both methods read and write the paging values on
    ''' SolveTia.ESCBase.ESCBase.LocalProperties.
    ''' </summary>
    Private m_Prop As ESCProperties
    Public Property UpdateSystemProperties As Boolean = False

    ''' <summary>
    ''' Fills every box from this workstation's LocalProperties. Call it before the page is shown,
    ''' or Save writes back whatever the designer left in the boxes.
    ''' </summary>
    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Prop = Prop
        txtPagingMailAddress.Text = SolveTia.ESCBase.ESCBase.LocalProperties.PageMailAddress
        txtPagingMailLogon.Text = SolveTia.ESCBase.ESCBase.LocalProperties.PageMailLogon
        txtModemPort.Text = SolveTia.ESCBase.ESCBase.LocalProperties.PagePort
        txtBaudRate.Text = SolveTia.ESCBase.ESCBase.LocalProperties.PageBaud
        txtDialString.Text = SolveTia.ESCBase.ESCBase.LocalProperties.PageDialString
        txtModemInit.Text = SolveTia.ESCBase.ESCBase.LocalProperties.PageInit
        txtPrefix.Text = SolveTia.ESCBase.ESCBase.LocalProperties.PagePrefix
        txtPagingServiceNumber.Text = SolveTia.ESCBase.ESCBase.LocalProperties.PageServiceNum
        ' The maximum is held as an integer and shown as its string form.
        txtMaximumCharacters.Text = CStr(SolveTia.ESCBase.ESCBase.LocalProperties.PageMaxCharsInt)
        txtMessageSeparator.Text = SolveTia.ESCBase.ESCBase.LocalProperties.PageMsgSeperator
        txtTerminalSettings.Text = SolveTia.ESCBase.ESCBase.LocalProperties.PageTerms
        txtDebugFile.Text = SolveTia.ESCBase.ESCBase.LocalProperties.PageDebugFile
    End Sub

    ''' <summary>This workstation's settings (written to its file by frmSetupESC).</summary>
    Public Sub Save()
        ' Writes whenever it is called. UpdateSystemProperties is not checked here, unlike on the
        ' progressive billing page. Text values are trimmed before they are stored.
        SolveTia.ESCBase.ESCBase.LocalProperties.PageMailAddress = txtPagingMailAddress.Text.Trim
        SolveTia.ESCBase.ESCBase.LocalProperties.PageMailLogon = txtPagingMailLogon.Text.Trim
        SolveTia.ESCBase.ESCBase.LocalProperties.PagePort = txtModemPort.Text.Trim
        SolveTia.ESCBase.ESCBase.LocalProperties.PageBaud = txtBaudRate.Text.Trim
        SolveTia.ESCBase.ESCBase.LocalProperties.PageDialString = txtDialString.Text.Trim
        SolveTia.ESCBase.ESCBase.LocalProperties.PageInit = txtModemInit.Text.Trim
        SolveTia.ESCBase.ESCBase.LocalProperties.PagePrefix = txtPrefix.Text.Trim
        SolveTia.ESCBase.ESCBase.LocalProperties.PageServiceNum = txtPagingServiceNumber.Text.Trim
        ' Val reads the leading number and ignores the rest. "160 chars" saves 160 and text with
        ' no number saves 0. CInt then rounds a fraction, so 12.5 becomes 12 (banker's rounding).
        SolveTia.ESCBase.ESCBase.LocalProperties.PageMaxCharsInt = CInt(Val(txtMaximumCharacters.Text))
        SolveTia.ESCBase.ESCBase.LocalProperties.PageMsgSeperator = txtMessageSeparator.Text.Trim
        SolveTia.ESCBase.ESCBase.LocalProperties.PageTerms = txtTerminalSettings.Text.Trim
        SolveTia.ESCBase.ESCBase.LocalProperties.PageDebugFile = txtDebugFile.Text.Trim
    End Sub

End Class
