''' <summary>
''' Parses the XML reply to a credit card refund into an immutable result. The Friend constructor
''' takes the first CustomerCreditCardRefundRs element and reads its statusCode and statusMessage
''' attributes. It then copies the text of eight known direct children into string fields that the
''' read-only properties return. Unlike the charge result, it keeps no authorization code or address
''' and security-code match values, because its Select has no case for them.
''' </summary>
Public Class RefundResponse
    Private myCreditCardTransID As String
    Private myMerchantAccountNumber As String
    Private myReconBatchID As String
    Private myPaymentGroupingCode As String
    Private myPaymentStatus As String
    Private myTxnAuthorizationTime As String
    Private myTxnAuthorizationStamp As String
    Private myClientTransID As String

    ''' <summary>
    ''' Zero when statusCode is missing, since the constructor only assigns it on a match.
    ''' </summary>
    Private myResultCode As Integer
    Private myResultMessage As String


    Friend Sub New(ByVal doc As System.Xml.XmlDocument)
        Dim rtnNodeList As System.Xml.XmlNodeList
        rtnNodeList = doc.GetElementsByTagName("CustomerCreditCardRefundRs")
        ' Throws a plain Exception when the document holds no refund element at any depth.
        ' Otherwise only the first match in document order is used.
        If (rtnNodeList.Count < 1) Then Throw New Exception("CaptureResponse: No CustomerCreditCardRefundRs found!")


        Dim attCollection As System.Xml.XmlAttributeCollection = rtnNodeList.Item(0).Attributes
        Dim d As Integer = 0
        ' Checks each attribute by exact name. A non-numeric or overflowing statusCode makes
        ' Integer.Parse throw, so no object is returned.
        Do While (d < attCollection.Count)
            Dim tmpAttr As System.Xml.XmlAttribute = attCollection.Item(d)
            If (tmpAttr.Name = "statusCode") Then
                Me.myResultCode = Integer.Parse(tmpAttr.Value)
            Else
                If (tmpAttr.Name = "statusMessage") Then
                    Me.myResultMessage = tmpAttr.Value
                End If
            End If
            ' Advances d by one; the Min value is computed and thrown away.
            System.Math.Min(System.Threading.Interlocked.Increment(d), d - 1)
        Loop


        Dim cNode As System.Xml.XmlNode = rtnNodeList.Item(0).FirstChild
        ' Scans direct children only, left to right. Unknown names, including #text nodes from
        ' whitespace, match no Case and are skipped, and a repeated name keeps its last value.
        While Not (cNode Is Nothing)
            Select Case cNode.Name
                Case "CreditCardTransID"
                    myCreditCardTransID = cNode.InnerText
                Case "MerchantAccountNumber"
                    myMerchantAccountNumber = cNode.InnerText
                Case "ReconBatchID"
                    myReconBatchID = cNode.InnerText
                Case "PaymentGroupingCode"
                    myPaymentGroupingCode = cNode.InnerText
                Case "PaymentStatus"
                    myPaymentStatus = cNode.InnerText
                Case "TxnAuthorizationTime"
                    myTxnAuthorizationTime = cNode.InnerText
                Case "TxnAuthorizationStamp"
                    myTxnAuthorizationStamp = cNode.InnerText
                Case "ClientTransID"
                    myClientTransID = cNode.InnerText
            End Select
            cNode = cNode.NextSibling
        End While
    End Sub

#Region "Public Properties"
    Public ReadOnly Property ResultCode() As Integer
        Get
            Return myResultCode
        End Get
    End Property
    Public ReadOnly Property ResultMessage() As String
        Get
            Return myResultMessage
        End Get
    End Property
    Public ReadOnly Property CreditCardTransID() As String
        Get
            Return myCreditCardTransID
        End Get
    End Property
    Public ReadOnly Property MerchantAccountNumber() As String
        Get
            Return myMerchantAccountNumber
        End Get
    End Property
    Public ReadOnly Property ReconBatchID() As String
        Get
            Return myReconBatchID
        End Get
    End Property
    Public ReadOnly Property PaymentGroupingCode() As String
        Get
            Return myPaymentGroupingCode
        End Get
    End Property
    Public ReadOnly Property PaymentStatus() As String
        Get
            Return myPaymentStatus
        End Get
    End Property
    Public ReadOnly Property TxnAuthorizationTime() As String
        Get
            Return myTxnAuthorizationTime
        End Get
    End Property
    Public ReadOnly Property TxnAuthorizationStamp() As String
        Get
            Return myTxnAuthorizationStamp
        End Get
    End Property
    Public ReadOnly Property ClientTransID() As String
        Get
            Return myClientTransID
        End Get
    End Property
#End Region

End Class
