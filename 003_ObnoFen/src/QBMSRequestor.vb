' Turns each card operation (authorization, capture, refund, void) into one XML request document,
' hands its text to the sender given at construction, and parses the reply text into an
' XmlDocument that the matching response class is built from. Every public method goes through
' Send, which fills a sign-on block from the credentials held in the fields and then one request
' element from alternating name/value arguments. The reply text is stored before it is parsed, so
' LastResult shows it even when parsing throws. The constructor sets the fields, and afterwards
' only the reply text changes.
Imports System.Xml

''' <summary>
''' Builds the QBMSXML requests of the card operations QBMerchantServices makes (authorize, capture,
''' refund, void), sends each through the request sender and reads the reply into the matching
''' response class. LastResult keeps the text of the last reply.
''' </summary>
Public Class QBMSRequestor
    ''' <summary>
    ''' Selects the sign-on element in Send: Desktop gives SignonDesktopRq, and any other value
    ''' gives SignonAppCertRq.
    ''' </summary>
    Private m_AppType As QBMSAppType
    ''' <summary>
    ''' Each sign-on value becomes one child of the sign-on element, and a value that is Nothing or
    ''' empty is left out of the request.
    ''' </summary>
    Private m_AppLogin As String
    Private m_ConnectionTicket As String
    Private m_InstallationID As String
    Private m_Language As String
    Private m_AppID As String
    Private m_AppVer As String
    Private m_Sender As QBMSSimpleRequestSender
    Private m_UsePTC As Boolean
    ''' <summary>
    ''' Starts as "" so LastResult is empty, not Nothing, before the first Send.
    ''' </summary>
    Private m_LastResult As String = ""

    Public Sub New(ByVal AppType As QBMSAppType, ByVal AppLogin As String, ByVal ConnectionTicket As String, ByVal InstallationID As String,
                   ByVal Language As String, ByVal AppID As String, ByVal AppVer As String, ByVal Sender As QBMSSimpleRequestSender, ByVal UsePTC As Boolean)
        m_AppType = AppType
        m_AppLogin = AppLogin
        m_ConnectionTicket = ConnectionTicket
        m_InstallationID = InstallationID
        m_Language = Language
        m_AppID = AppID
        m_AppVer = AppVer
        m_Sender = Sender
        m_UsePTC = UsePTC
    End Sub

    Public ReadOnly Property LastResult() As String
        Get
            Return m_LastResult
        End Get
    End Property

    ''' <summary>
    ''' Keyed-card overload. The Boolean flags are always written, as "true" or "false", because
    ''' AddChild only drops empty strings, while a string argument that is empty is left out:
    ''' IsCardPresent False gives &lt;IsCardPresent&gt;false&lt;/IsCardPresent&gt;, and CSCode ""
    ''' writes no CardSecurityCode element.
    ''' </summary>
    Public Function SendAuthRequest(ByVal TransRequestID As String, ByVal CCNum As String, ByVal ExpireMonth As String, ByVal ExpireYear As String, ByVal IsCardPresent As Boolean,
                                    ByVal Amount As String, ByVal CCName As String, ByVal CCAddr As String, ByVal CCZip As String, ByVal CCCCode As String, ByVal SalesTax As String,
                                    ByVal CSCode As String, ByVal IsECommerce As Boolean, ByVal IsRecurring As Boolean) As AuthResponse
        Return New AuthResponse(Send("CustomerCreditCardAuthRq", TransRequestID, "CreditCardNumber", CCNum, "ExpirationMonth", ExpireMonth, "ExpirationYear", ExpireYear,
            "IsCardPresent", IsCardPresent, "Amount", Amount, "NameOnCard", CCName, "CreditCardAddress", CCAddr, "CreditCardPostalCode", CCZip, "CommercialCardCode", CCCCode,
            "SalesTaxAmount", SalesTax, "CardSecurityCode", CSCode, "IsECommerce", IsECommerce, "IsRecurring", IsRecurring))
    End Function

    ''' <summary>
    ''' Swiped-card overload: Track2Data takes the place of the number and expiry, and no
    ''' IsCardPresent element is sent.
    ''' </summary>
    Public Function SendAuthRequest(ByVal TransRequestID As String, ByVal Track2Data As String, ByVal Amount As String, ByVal CCName As String, ByVal CCAddr As String,
                                    ByVal CCZip As String, ByVal CCCCode As String, ByVal SalesTax As String, ByVal CSCode As String, ByVal IsECommerce As Boolean, ByVal IsRecurring As Boolean) As AuthResponse
        Return New AuthResponse(Send("CustomerCreditCardAuthRq", TransRequestID, "Track2Data", Track2Data, "Amount", Amount, "NameOnCard", CCName, "CreditCardAddress", CCAddr,
            "CreditCardPostalCode", CCZip, "CommercialCardCode", CCCCode, "SalesTaxAmount", SalesTax, "CardSecurityCode", CSCode, "IsECommerce", IsECommerce, "IsRecurring", IsRecurring))
    End Function

    ''' <summary>
    ''' Identifies the earlier authorization by CreditCardTransID and sends only it and the amount.
    ''' </summary>
    Public Function SendCaptureRequest(ByVal TransRequestID As String, ByVal CreditCardTransID As String, ByVal Amount As String) As CaptureResponse
        Return New CaptureResponse(Send("CustomerCreditCardCaptureRq", TransRequestID, "CreditCardTransID", CreditCardTransID, "Amount", Amount))
    End Function

    ''' <summary>
    ''' Unlike the authorization, a keyed refund sends no address, postal code or security code.
    ''' </summary>
    Public Function SendRefundRequest(ByVal TransRequestID As String, ByVal CCNum As String, ByVal ExpireMonth As String, ByVal ExpireYear As String, ByVal IsCardPresent As Boolean,
                                      ByVal Amount As String, ByVal CCName As String, ByVal CCCCode As String, ByVal SalesTax As String, ByVal IsECommerce As Boolean) As RefundResponse
        Return New RefundResponse(Send("CustomerCreditCardRefundRq", TransRequestID, "CreditCardNumber", CCNum, "ExpirationMonth", ExpireMonth, "ExpirationYear", ExpireYear,
            "IsCardPresent", IsCardPresent, "Amount", Amount, "NameOnCard", CCName, "CommercialCardCode", CCCCode, "SalesTaxAmount", SalesTax, "IsECommerce", IsECommerce))
    End Function

    Public Function SendRefundRequest(ByVal TransRequestID As String, ByVal Track2Data As String, ByVal Amount As String, ByVal CCName As String, ByVal CCCCode As String,
                                      ByVal SalesTax As String, ByVal IsECommerce As Boolean) As RefundResponse
        Return New RefundResponse(Send("CustomerCreditCardRefundRq", TransRequestID, "Track2Data", Track2Data, "Amount", Amount, "NameOnCard", CCName,
            "CommercialCardCode", CCCCode, "SalesTaxAmount", SalesTax, "IsECommerce", IsECommerce))
    End Function

    ''' <summary>
    ''' The transaction is named by CreditCardTransID, ClientTransID or both; whichever is empty is
    ''' omitted.
    ''' </summary>
    Public Function SendVoidRequest(ByVal TransRequestID As String, ByVal CreditCardTransID As String, ByVal ClientTransID As String) As VoidResponse
        Return New VoidResponse(Send("CustomerCreditCardTxnVoidRq", TransRequestID, "CreditCardTransID", CreditCardTransID, "ClientTransID", ClientTransID))
    End Function

    ''' <summary>
    ''' Writes the sign-on block and one request element whose children are the name/value pairs
    ''' given (empty values are left out), sends it and returns the reply as a document.
    ''' </summary>
    Private Function Send(ByVal RequestName As String, ByVal TransRequestID As String, ByVal ParamArray NameValues() As Object) As XmlDocument
        Dim doc As New XmlDocument
        ' An XML declaration has to be the document's first node, so it is appended before the
        ' processing instruction and the root.
        doc.AppendChild(doc.CreateXmlDeclaration("1.0", "utf-8", Nothing))
        doc.AppendChild(doc.CreateProcessingInstruction("qbmsxml", "version=""4.1"""))
        Dim root As XmlElement = doc.AppendChild(doc.CreateElement("QBMSXML"))
        ' The root holds two sections in this order: the sign-on block, then the message block
        ' with the request.
        Dim signOn As XmlElement = root.AppendChild(doc.CreateElement("SignonMsgsRq"))
        Dim desktop As XmlElement = signOn.AppendChild(doc.CreateElement(IIf(m_AppType = QBMSAppType.Desktop, "SignonDesktopRq", "SignonAppCertRq")))
        ' Local time to the second, with no time-zone offset.
        AddChild(desktop, "ClientDateTime", Now.ToString("yyyy-MM-ddTHH:mm:ss"))
        AddChild(desktop, "ApplicationLogin", m_AppLogin)
        AddChild(desktop, "ConnectionTicket", m_ConnectionTicket)
        AddChild(desktop, "InstallationID", m_InstallationID)
        AddChild(desktop, "Language", m_Language)
        AddChild(desktop, "AppID", m_AppID)
        AddChild(desktop, "AppVer", m_AppVer)
        Dim msgs As XmlElement = root.AppendChild(doc.CreateElement("QBMSXMLMsgsRq"))
        Dim rq As XmlElement = msgs.AppendChild(doc.CreateElement(RequestName))
        ' TransRequestID is always the request's first child, ahead of the name/value pairs.
        AddChild(rq, "TransRequestID", TransRequestID)
        ' Walks the arguments two at a time as name, value. The upper bound Length - 2 skips a
        ' trailing name that has no value: with 5 items, i is 0 and 2, and item 4 is ignored. With
        ' no items, the bound is -2 and the loop does not run.
        For i As Integer = 0 To NameValues.Length - 2 Step 2
            ' Booleans are spelled out in lower case because converting a Boolean to text would
            ' give "True" or "False".
            If TypeOf NameValues(i + 1) Is Boolean Then
                AddChild(rq, NameValues(i), IIf(NameValues(i + 1), "true", "false"))
            Else
                ' Appending "" turns Nothing into an empty string, so a Nothing value is dropped
                ' by AddChild just like "".
                AddChild(rq, NameValues(i), NameValues(i + 1) & "")
            End If
        Next
        ' The raw reply is stored first, so that when LoadXml below throws on a malformed reply,
        ' the text is still available through LastResult.
        m_LastResult = m_Sender.Send(doc.OuterXml)
        Dim reply As New XmlDocument
        ' An XmlException from a malformed reply is not caught here; it reaches the caller of the
        ' SendXxx method.
        reply.LoadXml(m_LastResult)
        Return reply
    End Function

    ''' <summary>
    ''' Only Nothing and "" are skipped; a value of spaces is still written. InnerText escapes
    ''' characters such as &amp; and &lt;.
    ''' </summary>
    Private Shared Sub AddChild(ByVal Parent As XmlElement, ByVal Name As String, ByVal Value As String)
        If String.IsNullOrEmpty(Value) Then Return
        ' The element is created by the parent's own document because a node created by another
        ' XmlDocument cannot be appended to it.
        Parent.AppendChild(Parent.OwnerDocument.CreateElement(Name)).InnerText = Value
    End Sub
End Class
