Option Strict Off
Option Explicit On

Public Class CreditCardCharge
    Implements ICreditCardCharge

    Private m_Prop As ESCProperties
    Private m_NameOnCard As String = ""
    Private m_CardNumber As String = ""
    Private m_ExpireDate As Date
    Private m_AuthCode As String = ""
    Private m_Track2 As String = ""
    Private m_SecurityCode As String = ""
    Private m_BillingZip As String = ""
    Private m_Amount As Double
    Private m_QBMS As QBMerchantServices = Nothing
    Private m_Err As String = ""
    Private m_bQuietMode As Boolean = False
    Private m_szClientTransID As String = ""
    Private m_szCreditCardTransID As String = ""
    Private m_szTransRequestID As String = ""
    Private m_bUsePTC As Boolean = False

    '
    'this property is the amount of the payment to charge the credit card
    Public Property Amount() As Double Implements ICreditCardCharge.Amount
        Get
            Amount = m_Amount
        End Get
        Set(ByVal Value As Double)
            m_Amount = Value
        End Set
    End Property



    '
    'set by the Authorize function, this is the return authorization code
    'but will contain the decline code if the charge was denied.
    Public Property AuthorizationCode() As String Implements ICreditCardCharge.AuthorizationCode
        Get
            AuthorizationCode = m_AuthCode
        End Get
        Set(ByVal Value As String)
            If Not Value Is Nothing Then m_AuthCode = Value Else m_AuthCode = ""
        End Set
    End Property

    '
    'in the case of a credit card charge, this property stores the client
    '   side transaction id from which an EMV Integrated Feature will do a reverse
    Public Property ClientTransID() As String Implements ICreditCardCharge.ClientTransID
        Get
            ClientTransID = m_szClientTransID
        End Get
        Set(ByVal Value As String)
            If Not Value Is Nothing Then m_szClientTransID = Value Else m_szClientTransID = ""
        End Set
    End Property

    '
    'in the case of a credit card charge, this property stores the server
    '   side transaction id from which an EMV Integrated Feature will do a reverse
    Public Property CreditCardTransID() As String Implements ICreditCardCharge.CreditCardTransID
        Get
            CreditCardTransID = m_szCreditCardTransID
        End Get
        Set(ByVal Value As String)
            If Not Value Is Nothing Then m_szCreditCardTransID = Value Else m_szCreditCardTransID = ""
        End Set
    End Property


    '
    'in the case of a credit card charge, this property stores the request id sent to MS
    '   via QBMS, not to be confused with the return transaction ID from MS
    Public Property TransRequestID() As String Implements ICreditCardCharge.TransRequestID
        Get
            TransRequestID = m_szTransRequestID
        End Get
        Set(ByVal Value As String)
            If Not Value Is Nothing Then m_szTransRequestID = Value Else m_szTransRequestID = ""
        End Set
    End Property


    '
    'Call Authorize() to get an authorization code from the credit card company
    'for the charge.
    '
    'The function returns True if the charge was authorized, False if declined
    'or some other error was encountered.
    '
    Private Function Authorize(ByRef CC As QBMSDotNetCOMAppLib.QBMSCreditCard) As Boolean
        Dim bRet As Boolean = True

        ' A card object that already carries an authorization code is refused, so one card object
        ' cannot be authorized twice.
        If CC.AuthorizationCode.Length > 0 Then
            m_Err = "Credit card has already been charged."
            Return False
        End If

        Dim MyCC As QBMSDotNetCOMAppLib.QBMSCreditCard = CC

        ' When called from the public methods, the connection is already open, so this returns
        ' True without reconnecting.
        If OpenQBMSConnection(m_QBMS) Then
            If Not m_QBMS.Authorize(CC) Then
                    m_Err = m_QBMS.ErrorMessage
                    bRet = False
                    m_AuthCode = ""
                Else
                    'save the authorization code
                    m_AuthCode = MyCC.AuthorizationCode
                End If
        End If
        MyCC = Nothing
        Return bRet

    End Function

    '
    'this property should be the credit card number
    Public Property CardNumber() As String Implements ICreditCardCharge.CardNumber
        Get
            CardNumber = m_CardNumber
        End Get
        Set(ByVal Value As String)
            If Not Value Is Nothing Then m_CardNumber = Value Else m_CardNumber = ""
        End Set
    End Property

    '
    'Call Charge() to capture the charge on a card previously authorized.
    Private Function Charge(ByRef CC As QBMSDotNetCOMAppLib.QBMSCreditCard) As Boolean
        Dim bRet As Boolean = True

        ' The caller must have opened m_QBMS first, because this uses it without opening a
        ' connection.
        If Not m_QBMS.Capture(CC) Then
            ' On failure the request id is cleared so it is not mistaken for a captured charge.
            m_szTransRequestID = ""
            m_Err = m_QBMS.ErrorMessage
            bRet = False
        Else
            m_szTransRequestID = CC.TransRequestID
        End If

        Return bRet
    End Function

    '
    'this property should be the credit card expiraton date
    Public Property ExpireDate() As Date Implements ICreditCardCharge.ExpireDate
        Get
            ExpireDate = m_ExpireDate
        End Get
        Set(ByVal Value As Date)
            m_ExpireDate = Value
        End Set
    End Property

    '
    'this property should be the credit card name
    Public Property NameOnCard() As String Implements ICreditCardCharge.NameOnCard
        Get
            NameOnCard = m_NameOnCard
        End Get
        Set(ByVal Value As String)
            If Not Value Is Nothing Then m_NameOnCard = Value Else m_NameOnCard = ""
        End Set
    End Property

    '
    'provide the ESCProperties object to perform the target function
    Public Sub SetProperties(ByRef Prop As ESCProperties) Implements ICreditCardCharge.SetProperties
        m_Prop = Prop
    End Sub


    '
    'Track2 credit card data (from magstripe)
    Public Property Track2Data() As String Implements ICreditCardCharge.Track2Data
        Get
            Track2Data = m_Track2
        End Get
        Set(ByVal Value As String)
            If Not Value Is Nothing Then m_Track2 = Value Else m_Track2 = ""
        End Set
    End Property

    ''' <summary>
    ''' QBMS is passed ByRef so that clearing it here also resets m_QBMS, and the next call builds a
    ''' fresh instance.
    ''' </summary>
    Private Function OpenQBMSConnection(ByRef QBMS As QBMerchantServices) As Boolean

        OpenQBMSConnection = False

        If QBMS Is Nothing Then
            ' m_Prop must already be set through SetProperties, or this line fails.
            QBMS = New QBMerchantServices(m_Prop.ConnectionObject)
        End If
        If Not QBMS.ConnectionInitialized Then
            ' UsePTC and the ticket are applied only when the connection is first initialized.
            ' Changing UsePTC later has no effect on a connection that is already open.
            QBMS.UsePTC = m_bUsePTC
            QBMS.ConnectionTicket = m_Prop.Value(ESCPropertiesBase.eProperties.propQBMSConnTicket)

            If QBMS.InitializeConnection Then
                OpenQBMSConnection = True
            Else
                OpenQBMSConnection = False
                QBMS.Dispose()
                QBMS = Nothing
            End If
        Else
            OpenQBMSConnection = True
        End If

    End Function

    ''' <summary>
    ''' Every public operation closes the connection when done, so no connection is kept between
    ''' calls.
    ''' </summary>
    Private Sub CloseQBMSConnection(ByRef QBMS As QBMerchantServices)
        If Not (QBMS Is Nothing) Then
            QBMS.Dispose()
            QBMS = Nothing
        End If
    End Sub

    '
    'Attempts to get an authorization number from the credit card
    'company indicating that the charge is valid but has not been yet 
    'processed for payment.
    '
    'Returns: True if charge is valid, False if declined.
    '
    'Exception: Throws exceptions on failure. Check error message property
    '           for any error information.
    '
    Public Function AuthorizeOnly() As Boolean Implements ICreditCardCharge.AuthorizeOnly
        Dim bRet As Boolean = True

        If Not m_bQuietMode Then modConnectingToServer.ShowConnectToServerDialog("")

        Dim cc As New QBMSDotNetCOMAppLib.QBMSCreditCard
        With cc
            .CCName = m_NameOnCard
            .CCNum = m_CardNumber
            .Track2Data = m_Track2
            .CSCode = m_SecurityCode
            .AVSZip = m_BillingZip
            ' A non-blank Track2 means the card was swiped, so it is reported as card present. The
            ' Track2Data setter turns Nothing into "", so Trim never runs on a null value.
            .IsCardPresent = IIf(m_Track2.Trim <> "", True, False)

            Try
                .ExpireMonth = m_ExpireDate.Month
                .ExpireYear = m_ExpireDate.Year
            Catch ex As Exception
                'suppress any error here:
                'this is only required for reversing charges,
                '   not authorizing only
            End Try
            .ID = 1

            .Amount = m_Amount


            bRet = OpenQBMSConnection(m_QBMS)
            If bRet Then
                ' Authorize clears m_AuthCode on failure and saves the returned code on success.
                bRet = Authorize(cc)
                ' The transaction ids are copied back even when authorization fails. ChargeOnly
                ' later sends them to capture this authorization.
                m_szClientTransID = .ClientTransID
                m_szCreditCardTransID = .CreditCardTransID
                m_szTransRequestID = .TransRequestID
                CloseQBMSConnection(m_QBMS)
            End If

        End With
        If Not m_bQuietMode Then modConnectingToServer.HideConnectToServerDialog()

        Return bRet
    End Function


    '
    'Attempts to capture a previously authorized charge to receive payment
    'from the credit card. Call AuthorizeOnly() first to get an authorization
    'number from the credit card company.
    '
    'Returns: True on success, False on failure
    '
    'Exception: Throws exceptions on failure. Check error message property
    '           for any error information.
    '
    Public Function ChargeOnly() As Boolean Implements ICreditCardCharge.ChargeOnly
        Dim bRet As Boolean = True

        If Not m_bQuietMode Then modConnectingToServer.ShowConnectToServerDialog("")

        Dim cc As New QBMSDotNetCOMAppLib.QBMSCreditCard
        With cc
            .CCName = m_NameOnCard
            .CCNum = m_CardNumber
            .Track2Data = m_Track2
            .CSCode = m_SecurityCode
            .AVSZip = m_BillingZip
            .IsCardPresent = IIf(m_Track2.Trim <> "", True, False)
            ' The charge is flagged as authorized only if AuthorizationCode is non-empty, whether
            ' it came from AuthorizeOnly or was set directly.
            .Authorized = IIf(m_AuthCode <> "", True, False)
            ' Sending the saved ids lets the capture refer to the earlier authorization, so they
            ' must be kept between AuthorizeOnly and ChargeOnly.
            .ClientTransID = m_szClientTransID
            .CreditCardTransID = m_szCreditCardTransID
            .TransRequestID = m_szTransRequestID

            Try
                .ExpireMonth = m_ExpireDate.Month
                .ExpireYear = m_ExpireDate.Year
            Catch ex As Exception
                'suppress any error here:
                'this is only required for reversing charges,
                '   not authorizing only
            End Try
            .ID = 1

            .Amount = m_Amount


            bRet = OpenQBMSConnection(m_QBMS)
            If bRet Then
                bRet = Charge(cc)
                m_szTransRequestID = .TransRequestID
                CloseQBMSConnection(m_QBMS)
            End If

        End With
        If Not m_bQuietMode Then modConnectingToServer.HideConnectToServerDialog()

        Return bRet

    End Function
    '
    'This function will charge the credit card given the applicable data:
    'card number, exp date, etc. This function does both the authorization
    'and charge capture.
    '
    'Returns True on success, False on failure
    '
    'Exception: Throws exception on failure. Check error message property for error info.
    '
    Public Function ChargeCreditCard() As Boolean Implements ICreditCardCharge.ChargeCreditCard
        Dim bRet As Boolean = True

        If Not m_bQuietMode Then modConnectingToServer.ShowConnectToServerDialog("")

        Dim cc As New QBMSDotNetCOMAppLib.QBMSCreditCard
        With cc
            .CCNum = m_CardNumber
            .CCName = m_NameOnCard
            .Track2Data = m_Track2
            .CSCode = m_SecurityCode
            .AVSZip = m_BillingZip
            .IsCardPresent = IIf(m_Track2.Trim <> "", True, False)
            Try
                .ExpireMonth = m_ExpireDate.Month
                .ExpireYear = m_ExpireDate.Year
            Catch ex As Exception
                'suppress any error here: this is only required for reversing charges, not authorizing only
            End Try
            .ID = 1
            .Amount = m_Amount


            bRet = OpenQBMSConnection(m_QBMS)
            If bRet Then
                ' Authorize and Charge share the same card object, so the capture uses the ids
                ' that the authorization wrote into it.
                bRet = Authorize(cc)

                ' The capture runs only after a successful authorization. The connection is closed
                ' in either case.
                If bRet Then
                    bRet = Charge(cc)
                End If
                CloseQBMSConnection(m_QBMS)
            End If
        End With
        If Not m_bQuietMode Then modConnectingToServer.HideConnectToServerDialog()

        Return bRet
    End Function

    ''' <summary>
    ''' m_Err is set only on failure and never cleared, so after a successful call it may still hold
    ''' an earlier message.
    ''' </summary>
    Public Function ErrorDescription() As String Implements ICreditCardCharge.ErrorDescription
        ErrorDescription = m_Err
    End Function


    ''' <summary>
    ''' When True, the connecting dialog is neither shown nor hidden, so these methods can run
    ''' without any window.
    ''' </summary>
    Public Property QuietMode() As Boolean Implements ICreditCardCharge.QuietMode
        Get
            QuietMode = m_bQuietMode
        End Get
        Set(ByVal Value As Boolean)
            m_bQuietMode = Value
        End Set
    End Property

    Public Property BillingZip() As String Implements ICreditCardCharge.BillingZip
        Get
            Return m_BillingZip
        End Get
        Set(ByVal value As String)
            ' Unlike the other string setters, this one does not turn Nothing into "".
            m_BillingZip = value
        End Set
    End Property
    Public Property SecurityCode() As String Implements ICreditCardCharge.SecurityCode
        Get
            Return m_SecurityCode
        End Get
        Set(ByVal value As String)
            ' Unlike the other string setters, this one does not turn Nothing into "".
            m_SecurityCode = value
        End Set
    End Property

    Public Property UsePTC() As Boolean Implements ICreditCardCharge.UsePTC
        Get
            Return m_bUsePTC
        End Get
        Set(ByVal value As Boolean)
            m_bUsePTC = value
        End Set
    End Property

End Class
