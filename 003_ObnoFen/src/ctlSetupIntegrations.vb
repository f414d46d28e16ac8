''' <summary>
''' The integrations page of System Setup: American Home Shield work orders, PayPal and the web services.
''' </summary>
Public Class ctlSetupIntegrations

    ''' <summary>
    ''' Store read by SetProperties and written by Save.
    ''' </summary>
    Private m_Prop As ESCProperties
    Public Property UpdateSystemProperties As Boolean = False

    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Prop = Prop
        ' Three groups share this page and one UpdateSystemProperties flag: the AHS account with
        ' its mail intake, the payment account, and the web-site keys.
        With m_Prop
            txtAhsCompanyId.Text = .Value(ESCPropertiesBase.eProperties.propAHSCompanyID)
            txtAhsUserId.Text = .Value(ESCPropertiesBase.eProperties.propAHSUserID)
            txtAhsPassword.Text = .Value(ESCPropertiesBase.eProperties.propAHSPassword)
            txtAhsCustomer.Text = .Value(ESCPropertiesBase.eProperties.propAHSCustomer)
            txtAhsFromName.Text = .Value(ESCPropertiesBase.eProperties.propAHSEmailFromName)
            txtAhsFromAddress.Text = .Value(ESCPropertiesBase.eProperties.propAHSEmailFromAddress)
            txtAhsPopServer.Text = .Value(ESCPropertiesBase.eProperties.propAHSPopServer)
            ' The POP port is the only Integer in the AHS group. Everything else there is text or
            ' a flag.
            txtAhsPopPort.Text = CStr(.ValueInt(ESCPropertiesBase.eProperties.propAHSPOPPort))
            txtAhsPopUser.Text = .Value(ESCPropertiesBase.eProperties.propAHSPopUser)
            txtAhsPopPassword.Text = .Value(ESCPropertiesBase.eProperties.propAHSPopPassword)
            ' The AHS mailbox has its own SSL and STARTTLS flags, separate from the SMTP ones on
            ' the e-mail page.
            chkAhsUseSsl.Checked = .ValueBool(ESCPropertiesBase.eProperties.propAHSUseSSL)
            chkAhsUseStarttls.Checked = .ValueBool(ESCPropertiesBase.eProperties.propAHSUseStartTLS)
            ' Forwarding addresses for messages that were processed and for messages that failed.
            txtForwardProcessedTo.Text = .Value(ESCPropertiesBase.eProperties.propAHSProcessedForward)
            txtForwardErrorsTo.Text = .Value(ESCPropertiesBase.eProperties.propAHSErrorForward)
            ' The payment account and logo address are kept as text.
            txtPaypalAccount.Text = .Value(ESCPropertiesBase.eProperties.propPayPalAccount)
            txtPaypalLogoUrl.Text = .Value(ESCPropertiesBase.eProperties.propPayPalLogoURL)
            ' The web-site key, name and site ID are stored as text.
            txtWebSiteKey.Text = .Value(ESCPropertiesBase.eProperties.propMWKey)
            txtWebSiteName.Text = .Value(ESCPropertiesBase.eProperties.propMWName)
            txtWebSiteId.Text = .Value(ESCPropertiesBase.eProperties.propMWSiteID)
        End With
    End Sub

    ''' <summary>Nothing is written unless UpdateSystemProperties is set.</summary>
    Public Sub Save()
        ' None of the three groups is written when the flag is off.
        If UpdateSystemProperties Then
            With m_Prop
                .ValueStr(ESCPropertiesBase.eProperties.propAHSCompanyID) = txtAhsCompanyId.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propAHSUserID) = txtAhsUserId.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propAHSPassword) = txtAhsPassword.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propAHSCustomer) = txtAhsCustomer.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propAHSEmailFromName) = txtAhsFromName.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propAHSEmailFromAddress) = txtAhsFromAddress.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propAHSPopServer) = txtAhsPopServer.Text.Trim
                ' Val then CInt: "995" stores 995, and a blank or non-numeric box stores 0.
                .ValueInt(ESCPropertiesBase.eProperties.propAHSPOPPort) = CInt(Val(txtAhsPopPort.Text))
                .ValueStr(ESCPropertiesBase.eProperties.propAHSPopUser) = txtAhsPopUser.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propAHSPopPassword) = txtAhsPopPassword.Text.Trim
                .ValueBool(ESCPropertiesBase.eProperties.propAHSUseSSL) = chkAhsUseSsl.Checked
                .ValueBool(ESCPropertiesBase.eProperties.propAHSUseStartTLS) = chkAhsUseStarttls.Checked
                ' The forwarding addresses are trimmed and stored without any format check.
                .ValueStr(ESCPropertiesBase.eProperties.propAHSProcessedForward) = txtForwardProcessedTo.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propAHSErrorForward) = txtForwardErrorsTo.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propPayPalAccount) = txtPaypalAccount.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propPayPalLogoURL) = txtPaypalLogoUrl.Text.Trim
                ' The web-site values are written last, in the same order they are loaded.
                .ValueStr(ESCPropertiesBase.eProperties.propMWKey) = txtWebSiteKey.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propMWName) = txtWebSiteName.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propMWSiteID) = txtWebSiteId.Text.Trim
            End With
        End If
    End Sub

End Class
