''' <summary>
''' The e-mail page of System Setup: the SMTP server the program sends through and the senders of notices and purchase orders.
''' </summary>
Public Class ctlSetupEmail

    ''' <summary>
    ''' Store read by SetProperties and written by Save.
    ''' </summary>
    Private m_Prop As ESCProperties
    Public Property UpdateSystemProperties As Boolean = False

    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Prop = Prop
        With m_Prop
            txtSmtpServer.Text = .Value(ESCPropertiesBase.eProperties.propSMTPServer)
            ' The port is an Integer property shown as text and parsed back in Save.
            txtPort.Text = CStr(.ValueInt(ESCPropertiesBase.eProperties.propSMTPPort))
            txtUserName.Text = .Value(ESCPropertiesBase.eProperties.propSMTPServerUser)
            txtPassword.Text = .Value(ESCPropertiesBase.eProperties.propSMTPServerPW)
            txtLoginMethod.Text = .Value(ESCPropertiesBase.eProperties.propSMTPLoginMethod)
            ' SSL and STARTTLS are separate flags, and the page lets both be checked at once.
            chkUseSsl.Checked = .ValueBool(ESCPropertiesBase.eProperties.propSMTPUseSSL)
            chkUseStarttls.Checked = .ValueBool(ESCPropertiesBase.eProperties.propSMTPUseStartTLS)
            ' There are two sender identities, one for notices and one for purchase orders, each a
            ' name and address pair.
            txtNoticesFromName.Text = .Value(ESCPropertiesBase.eProperties.propSMTPNotifyUser)
            txtNoticesFromAddress.Text = .Value(ESCPropertiesBase.eProperties.propSMTPNotifyAddr)
            txtPurchaseOrdersFromName.Text = .Value(ESCPropertiesBase.eProperties.propSMTPPOUser)
            txtPurchaseOrdersFromAddress.Text = .Value(ESCPropertiesBase.eProperties.propSMTPPOAddr)
            chkSendMeACopy.Checked = .ValueBool(ESCPropertiesBase.eProperties.propSendECopyBool)
        End With
    End Sub

    ''' <summary>Nothing is written unless UpdateSystemProperties is set.</summary>
    Public Sub Save()
        If UpdateSystemProperties Then
            With m_Prop
                .ValueStr(ESCPropertiesBase.eProperties.propSMTPServer) = txtSmtpServer.Text.Trim
                ' Val followed by CInt: "587" stores 587, a blank box stores 0, and "25.6" is
                ' rounded by CInt to 26.
                .ValueInt(ESCPropertiesBase.eProperties.propSMTPPort) = CInt(Val(txtPort.Text))
                .ValueStr(ESCPropertiesBase.eProperties.propSMTPServerUser) = txtUserName.Text.Trim
                ' Like the other text fields, the password is trimmed before it is stored.
                .ValueStr(ESCPropertiesBase.eProperties.propSMTPServerPW) = txtPassword.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propSMTPLoginMethod) = txtLoginMethod.Text.Trim
                .ValueBool(ESCPropertiesBase.eProperties.propSMTPUseSSL) = chkUseSsl.Checked
                .ValueBool(ESCPropertiesBase.eProperties.propSMTPUseStartTLS) = chkUseStarttls.Checked
                ' Sender names and addresses are stored trimmed, as typed. Nothing checks the
                ' address format.
                .ValueStr(ESCPropertiesBase.eProperties.propSMTPNotifyUser) = txtNoticesFromName.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propSMTPNotifyAddr) = txtNoticesFromAddress.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propSMTPPOUser) = txtPurchaseOrdersFromName.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propSMTPPOAddr) = txtPurchaseOrdersFromAddress.Text.Trim
                ' The copy-to-sender flag is saved next to the server settings under the same
                ' flag.
                .ValueBool(ESCPropertiesBase.eProperties.propSendECopyBool) = chkSendMeACopy.Checked
            End With
        End If
    End Sub

End Class
