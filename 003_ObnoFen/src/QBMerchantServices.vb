' Sends card payments through a requestor object: authorize, capture, void and refund. A card
' object carries each request's input and gets the results written back into it.
' InitializeConnection builds a sender from an already open database connection, then builds a
' requestor from the app login, the connection ticket, the version, the app ID and the PTC flag.
' UsePTC, ConnectionTicket and ESCVersion are read only at that point, so set them before calling
' it. Every operation clears ErrorMessage, sends one request under a fresh GUID and treats result
' code 0 as success, and appends a log line on every outcome. QBMSCreditCard is the property bag
' those operations read and fill; it starts with empty strings and zeros, or is built from a
' Tender.
Imports System.IO
Imports System.Text
Imports SolveTia

''' <summary>
''' Keeps one sender and one requestor between InitializeConnection and CloseConnection.
''' ErrorMessage always describes only the most recent call, because each public operation blanks it
''' first.
''' </summary>
Public Class QBMerchantServices
    Implements IQBMerchantServices 'wrapper for QBMSRequestor
    ''' <summary>
    ''' Chosen over QB_ESC_APPID only while UsePTC is True; see AppID.
    ''' </summary>
    Private Const QB_ESC_PTC_APPID As String = "YOUR_PTC_APP_ID"
    Private Const QB_ESC_APPID As String = "YOUR_APP_ID"
    Private Const APPLOGIN As String = "YOUR_APP_LOGIN"
    Private Const INSTALLATIONID As String = ""
    Private Const LANGUAGE As String = "English"

    Private Const QB_PTC_CONNECTION_TICKET_URL As String = "https://merchantaccount.ptc.quickbooks.com/j/sdkconnection/connectionList?appid="
    Private Const QB_CONNECTION_TICKET_URL As String = "https://merchantaccount.quickbooks.com/j/sdkconnection/connectionList?appid="
    ''' <summary>
    ''' Passed to the requestor when InitializeConnection runs. Changing it later does not rebuild
    ''' an existing requestor.
    ''' </summary>
    Private m_szConnectionTicket As String = ""

    ''' <summary>
    ''' This one flag selects both the app ID and the connection-ticket URL base, and it is also
    ''' handed to the requestor.
    ''' </summary>
    Private m_bUsePTC As Boolean = False

    ''' <summary>
    ''' Created from m_Conn in InitializeConnection and set back to Nothing by CloseConnection.
    ''' </summary>
    Private m_objSender As QBMSSimpleRequestSender = Nothing

    ''' <summary>
    ''' Every payment call goes through this. It is Nothing until InitializeConnection succeeds and
    ''' again after CloseConnection.
    ''' </summary>
    Private m_objRequestor As QBMSRequestor = Nothing
    Private m_bConnectionInitialized As Boolean = False
    ''' <summary>
    ''' The constructor replaces this default with the application's product version, so "9.0" only
    ''' matters if that assignment is removed.
    ''' </summary>
    Private m_szESCVersion As String = "9.0" 'default to this
    Private m_szErrorMessage As String = "" 'default to this
    ''' <summary>
    ''' Owned by the caller and only handed to the sender. Nothing here opens or closes it.
    ''' </summary>
    Private m_Conn As DatabaseConnection 'alredy open connection

    ''' <summary>
    ''' Only stores the connection and reads the version. No sender or requestor exists until
    ''' InitializeConnection is called.
    ''' </summary>
    Public Sub New(ByRef Conn As DatabaseConnection)
        m_Conn = Conn
        m_szESCVersion = Application.ProductVersion
    End Sub

    ''' <summary>
    ''' Returns the PTC app ID when UsePTC is True and the normal one otherwise. The value is read
    ''' at the moment of the call, so it follows later changes to UsePTC.
    ''' </summary>
    Public ReadOnly Property AppID() As String Implements IQBMerchantServices.AppID
        Get
            If (m_bUsePTC) Then
                Return QB_ESC_PTC_APPID
            End If
            Return QB_ESC_APPID
        End Get
    End Property

    ''' <summary>
    ''' Becomes True only after both the sender and the requestor have been built without an
    ''' exception. CloseConnection sets it back to False.
    ''' </summary>
    Public ReadOnly Property ConnectionInitialized() As Boolean Implements IQBMerchantServices.ConnectionInitialized
        Get
            Return m_bConnectionInitialized
        End Get
    End Property

    ''' <summary>
    ''' The ticket has to be stored here before InitializeConnection, because the requestor is built
    ''' from this value at that point.
    ''' </summary>
    Public Property ConnectionTicket() As String Implements IQBMerchantServices.ConnectionTicket
        Get
            Return m_szConnectionTicket
        End Get
        Set(ByVal Value As String)
            m_szConnectionTicket = Value
        End Set
    End Property

    ''' <summary>
    ''' Flipping this changes AppID and GetConnectionTicketURL right away. An already built
    ''' requestor keeps the flag it was given, until InitializeConnection is called again.
    ''' </summary>
    Public Property UsePTC() As Boolean Implements IQBMerchantServices.UsePTC
        Get
            Return m_bUsePTC
        End Get
        Set(ByVal Value As Boolean)
            m_bUsePTC = Value
        End Set
    End Property

    ''' <summary>
    ''' Joins the chosen base URL with AppID as the value of the trailing appid query parameter. The
    ''' result is typed Object even though both branches build a String.
    ''' </summary>
    Public ReadOnly Property GetConnectionTicketURL() As Object Implements IQBMerchantServices.GetConnectionTicketURL
        Get
            If (m_bUsePTC) Then
                Return QB_PTC_CONNECTION_TICKET_URL + AppID
            End If
            Return QB_CONNECTION_TICKET_URL + AppID
        End Get
    End Property

    ''' <summary>
    ''' Holds the last failure text and is blanked at the start of every operation. After an
    ''' exception it also carries the requestor's LastResult after a "Result:" line.
    ''' </summary>
    Public ReadOnly Property ErrorMessage() As String Implements IQBMerchantServices.ErrorMessage
        Get
            Return m_szErrorMessage
        End Get
    End Property

    ''' <summary>
    ''' Only takes effect if it is set before InitializeConnection, which passes it to the
    ''' requestor.
    ''' </summary>
    Public Property ESCVersion() As String Implements IQBMerchantServices.ESCVersion
        Get
            Return m_szESCVersion
        End Get
        Set(ByVal Value As String)
            m_szESCVersion = Value
        End Set
    End Property

    ''' <summary>
    ''' Drops the sender and requestor references through CloseConnection. The database connection
    ''' passed to the constructor is not touched.
    ''' </summary>
    Public Sub Dispose() Implements IQBMerchantServices.Dispose
        CloseConnection()
    End Sub

    ''' <summary>
    ''' Resets the flag and the error text first, so a failed retry never reports the earlier
    ''' success.
    ''' </summary>
    Public Function InitializeConnection() As Boolean Implements IQBMerchantServices.InitializeConnection
        m_bConnectionInitialized = False
        m_szErrorMessage = ""
        Try
            ' The sender has to exist before the requestor, because the requestor is given it as
            ' the transport for every request.
            m_objSender = New QBMSSimpleRequestSender(m_Conn)
            ' Sent as a desktop app type. Every setting is captured here, which is why UsePTC,
            ' ConnectionTicket and ESCVersion must be set before this call.
            m_objRequestor = New QBMSRequestor(QBMSAppType.Desktop, APPLOGIN, m_szConnectionTicket, INSTALLATIONID, LANGUAGE, AppID, m_szESCVersion, m_objSender, m_bUsePTC)
            m_bConnectionInitialized = True
        Catch ex As Exception
            'set error message
            m_szErrorMessage = ex.Message

            'close connection if error opening
            CloseConnection()
        End Try
        ' False means ErrorMessage holds the exception text and both objects have been cleared.
        Return m_bConnectionInitialized
    End Function

    ''' <summary>
    ''' Drops both objects without sending anything. After this, every payment call needs
    ''' InitializeConnection again.
    ''' </summary>
    Public Sub CloseConnection() Implements IQBMerchantServices.CloseConnection
        m_objRequestor = Nothing
        m_objSender = Nothing
        m_bConnectionInitialized = False
    End Sub

    ''' <summary>
    ''' Voids the transaction named by the card's CreditCardTransID. The card is changed only on
    ''' success: TransRequestID becomes the new GUID and CreditCardTransID is replaced by the
    ''' response's value.
    ''' </summary>
    Public Function Void(ByRef objQBMSCreditCard As IQBMSCreditCard) As Object Implements IQBMerchantServices.Void
        Dim bPass As Boolean = False
        m_szErrorMessage = ""

        Try
            With objQBMSCreditCard
                ' The request ID is kept in a local so that a rejected void leaves the card's
                ' earlier TransRequestID as it was.
                Dim szRequestID As String = System.Guid.NewGuid().ToString()
                Dim objResponse As VoidResponse = m_objRequestor.SendVoidRequest(szRequestID, _
                    .CreditCardTransID, _
                    "")
                .ResultCode = objResponse.ResultCode
                ' Zero is the only result code treated as success. Any other code copies the
                ' response message into both ErrorMessage and LastResponse.
                If (.ResultCode = 0) Then
                    .TransRequestID = szRequestID
                    .LastResponse = objResponse.ResultMessage
                    .CreditCardTransID = objResponse.CreditCardTransID
                    bPass = True
                    ' Logged after the fields are updated, so the log line shows the card's
                    ' current AuthorizationCode.
                    Log(objQBMSCreditCard, "Voided")
                Else
                    bPass = False
                    m_szErrorMessage = objResponse.ResultMessage
                    .LastResponse = objResponse.ResultMessage
                    Log(objQBMSCreditCard, "Void Failed.  Error:" + m_szErrorMessage)
                End If
            End With
        Catch ex As Exception
            'set error message
            m_szErrorMessage = ex.Message + vbNewLine + "Result:" + vbNewLine + m_objRequestor.LastResult

            ' An exception leaves ResultCode and LastResponse as they were before the call. Only
            ' ErrorMessage and the log show it.
            Log(objQBMSCreditCard, "Void Failed.  Error:" + m_szErrorMessage)
        End Try

        ' Returned as a Boolean boxed in the Object result.
        Return bPass
    End Function

    ''' <summary>
    ''' Credits money back to the card. It sends either keyed card data or swiped track data, and on
    ''' success copies the settlement and batch fields from the response into the card.
    ''' </summary>
    Public Function Refund(ByRef objQBMSCreditCard As IQBMSCreditCard) As Object Implements IQBMerchantServices.Refund
        Dim bPass As Boolean = False
        m_szErrorMessage = ""

        Try
            With objQBMSCreditCard
                ' Stored on the card before sending, so the card keeps the new ID even when the
                ' refund fails. Void and Capture differ here: they store it only on success.
                .TransRequestID = System.Guid.NewGuid().ToString()
                Dim objResponse As RefundResponse
                ' An empty Track2Data selects the keyed overload with number, expiry and
                ' card-present flag. Any non-empty value selects the swiped overload, which
                ' ignores CCNum and the expiry fields.
                If (.Track2Data.Length = 0) Then
                    objResponse = m_objRequestor.SendRefundRequest(.TransRequestID, _
                        .CCNum, _
                        .ExpireMonth, _
                        .ExpireYear, _
                        .IsCardPresent, _
                        .Amount.ToString(), _
                        .CCName, _
                        .CCCCode, _
                        .SalesTaxAmount.ToString(), _
                        .IsECommerce)
                Else
                    objResponse = m_objRequestor.SendRefundRequest(.TransRequestID, _
                        .Track2Data, _
                        .Amount.ToString(), _
                        .CCName, _
                        .CCCCode, _
                        .SalesTaxAmount.ToString(), _
                        .IsECommerce)
                End If
                ' ResultCode is written before the branch, so a declined refund still leaves the
                ' gateway's code on the card.
                .ResultCode = objResponse.ResultCode
                If (.ResultCode = 0) Then
                    .LastResponse = objResponse.ResultMessage
                    .CreditCardTransID = objResponse.CreditCardTransID
                    .ClientTransID = objResponse.ClientTransID
                    .MerchantAccountNumber = objResponse.MerchantAccountNumber
                    .PaymentGroupingCode = objResponse.PaymentGroupingCode
                    .PaymentStatus = objResponse.PaymentStatus
                    .ReconBatchID = objResponse.ReconBatchID
                    .TxnAuthorizationStamp = objResponse.TxnAuthorizationStamp
                    .TxnAuthorizationTime = objResponse.TxnAuthorizationTime
                    bPass = True
                    ' The log line uses AuthorizationCode as it stood before the refund, because a
                    ' refund response does not change it.
                    Log(objQBMSCreditCard, "Refunded")
                Else
                    bPass = False
                    m_szErrorMessage = objResponse.ResultMessage
                    .LastResponse = objResponse.ResultMessage
                    Log(objQBMSCreditCard, "Refund Failed.  Error:" + m_szErrorMessage)
                End If
            End With
        Catch ex As Exception
            'set error message
            m_szErrorMessage = ex.Message + vbNewLine + "Result:" + vbNewLine + m_objRequestor.LastResult

            Log(objQBMSCreditCard, "Refund Failed.  Error:" + m_szErrorMessage)
        End Try

        Return bPass
    End Function

    ''' <summary>
    ''' Requests authorization of the card's Amount. Address, zip, security code, e-commerce and
    ''' recurring flags go with the request in both the keyed and the swiped form.
    ''' </summary>
    Public Function Authorize(ByRef objQBMSCreditCard As IQBMSCreditCard) As Boolean Implements IQBMerchantServices.Authorize
        Dim bPass As Boolean = False
        m_szErrorMessage = ""

        Try
            With objQBMSCreditCard
                ' Kept on the card whether or not the authorization succeeds, so a later log or
                ' lookup can use the ID that was actually sent.
                .TransRequestID = System.Guid.NewGuid().ToString()
                Dim objResponse As AuthResponse
                ' Same choice as in Refund: an empty Track2Data means keyed entry, otherwise the
                ' swipe data is sent instead of number and expiry.
                If (.Track2Data.Length = 0) Then
                    objResponse = m_objRequestor.SendAuthRequest(.TransRequestID, _
                        .CCNum, _
                        .ExpireMonth, _
                        .ExpireYear, _
                        .IsCardPresent, _
                        .Amount.ToString(), _
                        .CCName, _
                        .CCAddr, _
                        .CCZip, _
                        .CCCCode, _
                        .SalesTaxAmount.ToString(), _
                        .CSCode, _
                        .IsECommerce, _
                        .IsRecurring)
                Else
                    objResponse = m_objRequestor.SendAuthRequest(.TransRequestID, _
                        .Track2Data, _
                        .Amount.ToString(), _
                        .CCName, _
                        .CCAddr, _
                        .CCZip, _
                        .CCCCode, _
                        .SalesTaxAmount.ToString(), _
                        .CSCode, _
                        .IsECommerce, _
                        .IsRecurring)
                End If
                .ResultCode = objResponse.ResultCode
                ' On success this sets Authorized to True and saves the auth code, the AVS results
                ' and the security-code match from the response. Capture later relies on the saved
                ' CreditCardTransID.
                If (.ResultCode = 0) Then
                    .LastResponse = objResponse.ResultMessage
                    .CreditCardTransID = objResponse.CreditCardTransID
                    .AuthorizationCode = objResponse.AuthorizationCode
                    .AVSStreet = objResponse.AVSStreet
                    .AVSZip = objResponse.AVSZip
                    .CardSecurityCodeMatch = objResponse.CardSecurityCodeMatch
                    .ClientTransID = objResponse.ClientTransID
                    .Authorized = True
                    bPass = True
                    Log(objQBMSCreditCard, "Authorized")
                Else
                    ' Authorized is set to False explicitly, so a card reused after an earlier
                    ' success does not keep a stale True.
                    .Authorized = False
                    bPass = False
                    m_szErrorMessage = objResponse.ResultMessage
                    .LastResponse = objResponse.ResultMessage
                    Log(objQBMSCreditCard, "Authorize Failed.  Error:" + m_szErrorMessage)
                End If
            End With
        Catch ex As Exception
            'set error message
            m_szErrorMessage = ex.Message + vbNewLine + "Result:" + vbNewLine + m_objRequestor.LastResult

            Log(objQBMSCreditCard, "Authorize Failed.  Error:" + m_szErrorMessage)
        End Try

        Return bPass
    End Function

    ''' <summary>
    ''' Captures a prior authorization by its CreditCardTransID for the card's current Amount. That
    ''' amount may differ from the authorized one.
    ''' </summary>
    Public Function Capture(ByRef objQBMSCreditCard As IQBMSCreditCard) As Boolean Implements IQBMerchantServices.Capture
        Dim bPass As Boolean = False
        m_szErrorMessage = ""

        Try
            With objQBMSCreditCard
                ' The code is cleared before sending, so a failed capture leaves the card with an
                ' empty AuthorizationCode. The failure log line therefore shows an empty Auth
                ' field.
                .AuthorizationCode = "" 'capture response does not include Auth Code
                Dim szRequestID As String = System.Guid.NewGuid().ToString()
                Dim objResponse As CaptureResponse = m_objRequestor.SendCaptureRequest(szRequestID, _
                     .CreditCardTransID, .Amount.ToString())
                .ResultCode = objResponse.ResultCode
                ' On success the response's transaction ID and auth code replace the card's
                ' values, and Captured becomes True.
                If (.ResultCode = 0) Then
                    .TransRequestID = szRequestID
                    .LastResponse = objResponse.ResultMessage
                    .CreditCardTransID = objResponse.CreditCardTransID
                    .AuthorizationCode = objResponse.AuthorizationCode
                    .Captured = True
                    bPass = True
                    Log(objQBMSCreditCard, "Captured")
                Else
                    bPass = False
                    m_szErrorMessage = objResponse.ResultMessage
                    .LastResponse = objResponse.ResultMessage
                    ' A rejected capture sets Captured to False. An exception leaves Captured as
                    ' it was.
                    .Captured = False
                    Log(objQBMSCreditCard, "Capture Failed.  Error:" + m_szErrorMessage)
                End If
            End With
        Catch ex As Exception
            'set error message
            m_szErrorMessage = ex.Message + vbNewLine + "Result:" + vbNewLine + m_objRequestor.LastResult

            Log(objQBMSCreditCard, "Capture Failed.  Error:" + m_szErrorMessage)
        End Try

        Return bPass
    End Function

    ''' <summary>
    ''' Pulls the number, auth code, amount and name off the card, so the log shows the card's state
    ''' at the moment of the call.
    ''' </summary>
    Public Sub Log(ByVal objQBMSCreditCard As IQBMSCreditCard, ByVal szMessage As String)
        LogQBMSDirect(objQBMSCreditCard.CCNum, objQBMSCreditCard.AuthorizationCode, objQBMSCreditCard.Amount, szMessage, objQBMSCreditCard.CCName)
    End Sub

    ''' <summary>
    ''' Appends one tab-separated line to QBMS.log in the application data folder. For example, a
    ''' CCNum ending in 5678 with Auth "A1" and Amount 12.5 gives fields like "#:5678", " Auth:A1"
    ''' and " $12.5". Only the last four characters of the number are written.
    ''' </summary>
    Public Sub LogQBMSDirect(ByVal CCNum As String, ByVal Auth As String, ByVal Amount As Double, ByVal szMessage As String, ByVal Name As String)

        'log message to file
        Try
            Dim sTemp As New StringBuilder
            sTemp.Append("[" & Now.ToString & "]" & vbTab)
            ' Strings.Right returns the whole string when it is shorter than four characters.
            sTemp.Append("#:" & Strings.Right(CCNum, 4) & vbTab)
            sTemp.Append(" Auth:" & Auth & vbTab)
            sTemp.Append(" $" + Amount.ToString() + vbTab)
            sTemp.Append(" " + szMessage + vbTab)
            sTemp.Append(Name)

            ' The True argument opens the file in append mode and creates it if it is missing, so
            ' each call adds a line instead of rewriting the log.
            Dim objWriter As New StreamWriter(modUtilsBase.ApplicationDataPath() + "\QBMS.log", True)
            objWriter.WriteLine(sTemp.ToString)
            objWriter.Flush()
            objWriter.Close()
            objWriter.Dispose()
            objWriter = Nothing
        Catch ex As System.Exception
        End Try
    End Sub

End Class
''' <summary>
''' A mutable holder for one card transaction. Callers fill in the input fields, and the service
''' methods write the result codes, IDs and flags back into the same object.
''' </summary>
Public Class QBMSCreditCard
    Implements IQBMSCreditCard
    Private m_iID As Int32
    ''' <summary>
    ''' The amount that is authorized, captured or refunded. The service sends it as text through
    ''' Double.ToString.
    ''' </summary>
    Private m_dblAmout As Double
    ''' <summary>
    ''' Filled by a successful Authorize or Capture. Capture also clears it before sending.
    ''' </summary>
    Private m_szAuthorizationCode As String
    Private m_szAVSStreet As String
    Private m_szAVSZip As String
    Private m_szCardSecurityCodeMatch As String
    Private m_szCCAddr As String
    Private m_szCCCCode As String
    Private m_szCCName As String
    Private m_szCCNum As String
    Private m_szCCZip As String
    Private m_szClientTransID As String
    ''' <summary>
    ''' The gateway's transaction ID. Void and Capture send it, and each successful operation
    ''' replaces it with the ID from the response.
    ''' </summary>
    Private m_szCreditCardTransID As String
    Private m_szCSCode As String
    Private m_szExpireMonth As String
    Private m_szExpireYear As String
    ''' <summary>
    ''' Used only by the keyed forms of Refund and Authorize. FromTender derives it from whether
    ''' track data is present.
    ''' </summary>
    Private m_bIsCardPresent As Boolean
    Private m_bIsECommerce As Boolean
    Private m_bIsRecurring As Boolean
    ''' <summary>
    ''' The message from the latest response, written on both success and decline. An exception does
    ''' not write it.
    ''' </summary>
    Private m_szLastResponse As String
    Private m_dblSalesTaxAmount As Double
    ''' <summary>
    ''' An empty value means keyed entry, and any text means swiped entry. This choice decides which
    ''' requestor overload Refund and Authorize call.
    ''' </summary>
    Private m_szTrack2Data As String
    ''' <summary>
    ''' The GUID of the last request sent. Authorize and Refund set it before sending; Void and
    ''' Capture set it only on success.
    ''' </summary>
    Private m_szTransRequestID As String
    ''' <summary>
    ''' The raw code from the latest response. Zero is the only value the service treats as success.
    ''' </summary>
    Private m_iResultCode As Integer
    Private m_bAuthorized As Boolean
    Private m_bCaptured As Boolean

    Private m_szMerchantAccountNumber As String
    Private m_szPaymentGroupingCode As String
    Private m_szPaymentStatus As String
    Private m_szReconBatchID As String
    Private m_szTxnAuthorizationStamp As String
    Private m_szTxnAuthorizationTime As String

    ''' <summary>
    ''' Every string starts empty, not Nothing, so the Track2Data.Length checks and the log
    ''' concatenations work on a freshly built card.
    ''' </summary>
    Public Sub New()
        m_iID = 0
        m_dblAmout = 0
        m_szAuthorizationCode = ""
        m_szAVSStreet = ""
        m_szAVSZip = ""
        m_szCardSecurityCodeMatch = ""
        m_szCCAddr = ""
        m_szCCCCode = ""
        m_szCCName = ""
        m_szCCNum = ""
        m_szCCZip = ""
        m_szClientTransID = ""
        m_szCreditCardTransID = ""
        m_szCSCode = ""
        m_szExpireMonth = ""
        m_szExpireYear = ""
        m_bIsCardPresent = False
        m_bIsECommerce = False
        m_bIsRecurring = False
        m_szLastResponse = ""
        m_dblSalesTaxAmount = 0
        m_szTrack2Data = ""
        m_szTransRequestID = ""
        m_iResultCode = 0
        m_bAuthorized = False
        m_bCaptured = False
        m_szMerchantAccountNumber = ""
        m_szPaymentGroupingCode = ""
        m_szPaymentStatus = ""
        m_szReconBatchID = ""
        m_szTxnAuthorizationStamp = ""
        m_szTxnAuthorizationTime = ""
    End Sub

    Public Property ID() As Int32 Implements IQBMSCreditCard.ID
        Get
            Return m_iID
        End Get
        Set(ByVal Value As Int32)
            m_iID = Value
        End Set
    End Property

    ''' <summary>
    ''' The value is kept in m_dblAmout and is also what the log line prints after the $ sign.
    ''' </summary>
    Public Property Amount() As Double Implements IQBMSCreditCard.Amount
        Get
            Return m_dblAmout
        End Get
        Set(ByVal Value As Double)
            m_dblAmout = Value
        End Set
    End Property

    Public Property AuthorizationCode() As String Implements IQBMSCreditCard.AuthorizationCode
        Get
            Return m_szAuthorizationCode
        End Get
        Set(ByVal Value As String)
            m_szAuthorizationCode = Value
        End Set
    End Property

    Public Property AVSStreet() As String Implements IQBMSCreditCard.AVSStreet
        Get
            Return m_szAVSStreet
        End Get
        Set(ByVal Value As String)
            m_szAVSStreet = Value
        End Set
    End Property

    Public Property AVSZip() As String Implements IQBMSCreditCard.AVSZip
        Get
            Return m_szAVSZip
        End Get
        Set(ByVal Value As String)
            m_szAVSZip = Value
        End Set
    End Property

    Public Property CardSecurityCodeMatch() As String Implements IQBMSCreditCard.CardSecurityCodeMatch
        Get
            Return m_szCardSecurityCodeMatch
        End Get
        Set(ByVal Value As String)
            m_szCardSecurityCodeMatch = Value
        End Set
    End Property

    Public Property CCAddr() As String Implements IQBMSCreditCard.CCAddr
        Get
            Return m_szCCAddr
        End Get
        Set(ByVal Value As String)
            m_szCCAddr = Value
        End Set
    End Property

    Public Property CCCCode() As String Implements IQBMSCreditCard.CCCCode
        Get
            Return m_szCCCCode
        End Get
        Set(ByVal Value As String)
            m_szCCCCode = Value
        End Set
    End Property

    Public Property CCName() As String Implements IQBMSCreditCard.CCName
        Get
            Return m_szCCName
        End Get
        Set(ByVal Value As String)
            m_szCCName = Value
        End Set
    End Property

    Public Property CCNum() As String Implements IQBMSCreditCard.CCNum
        Get
            Return m_szCCNum
        End Get
        Set(ByVal Value As String)
            m_szCCNum = Value
        End Set
    End Property

    Public Property CCZip() As String Implements IQBMSCreditCard.CCZip
        Get
            Return m_szCCZip
        End Get
        Set(ByVal Value As String)
            m_szCCZip = Value
        End Set
    End Property

    Public Property ClientTransID() As String Implements IQBMSCreditCard.ClientTransID
        Get
            Return m_szClientTransID
        End Get
        Set(ByVal Value As String)
            m_szClientTransID = Value
        End Set
    End Property

    Public Property CreditCardTransID() As String Implements IQBMSCreditCard.CreditCardTransID
        Get
            Return m_szCreditCardTransID
        End Get
        Set(ByVal Value As String)
            m_szCreditCardTransID = Value
        End Set
    End Property

    Public Property CSCode() As String Implements IQBMSCreditCard.CSCode
        Get
            Return m_szCSCode
        End Get
        Set(ByVal Value As String)
            m_szCSCode = Value
        End Set
    End Property

    Public Property ExpireMonth() As String Implements IQBMSCreditCard.ExpireMonth
        Get
            Return m_szExpireMonth
        End Get
        Set(ByVal Value As String)
            m_szExpireMonth = Value
        End Set
    End Property

    Public Property ExpireYear() As String Implements IQBMSCreditCard.ExpireYear
        Get
            Return m_szExpireYear
        End Get
        Set(ByVal Value As String)
            m_szExpireYear = Value
        End Set
    End Property

    Public Property IsCardPresent() As Boolean Implements IQBMSCreditCard.IsCardPresent
        Get
            Return m_bIsCardPresent
        End Get
        Set(ByVal Value As Boolean)
            m_bIsCardPresent = Value
        End Set
    End Property

    Public Property IsECommerce() As Boolean Implements IQBMSCreditCard.IsECommerce
        Get
            Return m_bIsECommerce
        End Get
        Set(ByVal Value As Boolean)
            m_bIsECommerce = Value
        End Set
    End Property

    Public Property IsRecurring() As Boolean Implements IQBMSCreditCard.IsRecurring
        Get
            Return m_bIsRecurring
        End Get
        Set(ByVal Value As Boolean)
            m_bIsRecurring = Value
        End Set
    End Property

    Public Property LastResponse() As String Implements IQBMSCreditCard.LastResponse
        Get
            Return m_szLastResponse
        End Get
        Set(ByVal Value As String)
            m_szLastResponse = Value
        End Set
    End Property

    Public Property SalesTaxAmount() As Double Implements IQBMSCreditCard.SalesTaxAmount
        Get
            Return m_dblSalesTaxAmount
        End Get
        Set(ByVal Value As Double)
            m_dblSalesTaxAmount = Value
        End Set
    End Property

    ''' <summary>
    ''' Refund and Authorize choose the swiped request whenever this has any length. Whitespace
    ''' counts as data here, and only FromTender trims it.
    ''' </summary>
    Public Property Track2Data() As String Implements IQBMSCreditCard.Track2Data
        Get
            Return m_szTrack2Data
        End Get
        Set(ByVal Value As String)
            m_szTrack2Data = Value
        End Set
    End Property

    ''' <summary>
    ''' Written by the service on each send, so a value copied in from elsewhere is overwritten by
    ''' the next Authorize or Refund.
    ''' </summary>
    Public Property TransRequestID() As String Implements IQBMSCreditCard.TransRequestID
        Get
            Return m_szTransRequestID
        End Get
        Set(ByVal Value As String)
            m_szTransRequestID = Value
        End Set
    End Property

    Public Property ResultCode() As Integer Implements IQBMSCreditCard.ResultCode
        Get
            Return m_iResultCode
        End Get
        Set(ByVal Value As Integer)
            m_iResultCode = Value
        End Set
    End Property

    ''' <summary>
    ''' Set only by Authorize, to True on a zero result code and to False on any other code.
    ''' </summary>
    Public Property Authorized() As Boolean Implements IQBMSCreditCard.Authorized
        Get
            Return m_bAuthorized
        End Get
        Set(ByVal Value As Boolean)
            m_bAuthorized = Value
        End Set
    End Property

    ''' <summary>
    ''' Set only by Capture, to True on success and to False on a declined response.
    ''' </summary>
    Public Property Captured() As Boolean Implements IQBMSCreditCard.Captured
        Get
            Return m_bCaptured
        End Get
        Set(ByVal Value As Boolean)
            m_bCaptured = Value
        End Set
    End Property

    Public Property MerchantAccountNumber() As String Implements IQBMSCreditCard.MerchantAccountNumber
        Get
            Return m_szMerchantAccountNumber
        End Get
        Set(ByVal Value As String)
            m_szMerchantAccountNumber = Value
        End Set
    End Property

    Public Property PaymentGroupingCode() As String Implements IQBMSCreditCard.PaymentGroupingCode
        Get
            Return m_szPaymentGroupingCode
        End Get
        Set(ByVal Value As String)
            m_szPaymentGroupingCode = Value
        End Set
    End Property

    Public Property PaymentStatus() As String Implements IQBMSCreditCard.PaymentStatus
        Get
            Return m_szPaymentStatus
        End Get
        Set(ByVal Value As String)
            m_szPaymentStatus = Value
        End Set
    End Property

    Public Property ReconBatchID() As String Implements IQBMSCreditCard.ReconBatchID
        Get
            Return m_szReconBatchID
        End Get
        Set(ByVal Value As String)
            m_szReconBatchID = Value
        End Set
    End Property

    Public Property TxnAuthorizationStamp() As String Implements IQBMSCreditCard.TxnAuthorizationStamp
        Get
            Return m_szTxnAuthorizationStamp
        End Get
        Set(ByVal Value As String)
            m_szTxnAuthorizationStamp = Value
        End Set
    End Property

    Public Property TxnAuthorizationTime() As String Implements IQBMSCreditCard.TxnAuthorizationTime
        Get
            Return m_szTxnAuthorizationTime
        End Get
        Set(ByVal Value As String)
            m_szTxnAuthorizationTime = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds a card from a Tender by copying the name, track data and number with their spaces
    ''' trimmed, along with the zip, security code, auth code, transaction ID and amount.
    ''' </summary>
    Public Shared Function FromTender(ByVal objTender As Tender) As QBMSCreditCard
        Dim objQBMSCreditCard As New QBMSCreditCard()
        With objQBMSCreditCard
            .CCName = objTender.NameCard.Trim()
            .Track2Data = objTender.Track2Data.Trim()
            .CCNum = objTender.CardNumber.Trim()
            ' The card counts as present only when the trimmed track data is non-empty. Track data
            ' of only spaces therefore gives False.
            .IsCardPresent = CBool(IIf(objTender.Track2Data.Trim() <> "", True, False))
            .AVSZip = objTender.BillingZip
            .CSCode = objTender.SecurityCode
            .AuthorizationCode = objTender.Auth
            ' The tender's TransID is carried into TransRequestID. A later Authorize or Refund
            ' replaces it with a new GUID.
            .TransRequestID = objTender.TransID
            Try
                '2/2/07,WithCapture from dbase returns month and year
                .ExpireMonth = CStr(objTender.DepositDate.Month)
                .ExpireYear = CStr(objTender.DepositDate.Year)
            Catch ex As Exception
                'expired card?
            End Try
            ' Amount is copied after the expiry block, so a failure there never leaves the amount
            ' unset.
            .Amount = objTender.Amount
        End With
        Return objQBMSCreditCard
    End Function

End Class
