''' <summary>
''' Turns an XML reply to a credit card charge into a read-only object. The Friend constructor can
''' only be called from inside this assembly. It finds the first CustomerCreditCardChargeRs element,
''' reads its statusCode and statusMessage attributes, and then copies the text of recognized direct
''' child elements into the matching string fields. Every other member is a getter over a field set
''' once in the constructor, so the object does not change after it is built. Fields whose element
''' is absent stay Nothing.
''' </summary>
Public Class ChargeResponse
    Private myCreditCardTransID As String
    Private myAuthorizationCode As String
    Private myAVSStreet As String
    Private myAVSZip As String
    Private myCardSecurityCodeMatch As String
    Private myMerchantAccountNumber As String
    Private myReconBatchID As String
    Private myPaymentGroupingCode As String
    Private myPaymentStatus As String
    Private myTxnAuthorizationTime As String
    Private myTxnAuthorizationStamp As String
    Private myClientTransID As String

    ''' <summary>
    ''' Holds the parsed statusCode attribute. A missing attribute leaves the Integer default of 0,
    ''' which looks the same as a reply that really sent 0.
    ''' </summary>
    Private myResultCode As Integer
    Private myResultMessage As String


    Friend Sub New(ByVal doc As System.Xml.XmlDocument)
        Dim rtnNodeList As System.Xml.XmlNodeList
        ' GetElementsByTagName searches every descendant, not just the root, so the element may be
        ' nested anywhere. When several match, only Item(0), the first in document order, is read.
        rtnNodeList = doc.GetElementsByTagName("CustomerCreditCardChargeRs")
        If (rtnNodeList.Count < 1) Then Throw New Exception("ChargeResponse: No CustomerCreditCardChargeRs found!")


        Dim attCollection As System.Xml.XmlAttributeCollection = rtnNodeList.Item(0).Attributes
        Dim d As Integer = 0
        ' Attributes are matched by exact, case-sensitive name, and others are ignored.
        ' Integer.Parse throws on a non-numeric or out-of-range statusCode, which aborts
        ' construction. For statusCode="10" the loop sets ResultCode to 10.
        Do While (d < attCollection.Count)
            Dim tmpAttr As System.Xml.XmlAttribute = attCollection.Item(d)
            If (tmpAttr.Name = "statusCode") Then
                Me.myResultCode = Integer.Parse(tmpAttr.Value)
            Else
                If (tmpAttr.Name = "statusMessage") Then
                    Me.myResultMessage = tmpAttr.Value
                End If
            End If
            ' Interlocked.Increment adds one to d and the Math.Min result is discarded, so this
            ' line only advances the loop index by one.
            System.Math.Min(System.Threading.Interlocked.Increment(d), d - 1)
        Loop


        ' Walks only direct children through NextSibling, so values nested deeper are not found.
        ' Text, whitespace and comment nodes match no Case because their names begin with #.
        Dim cNode As System.Xml.XmlNode = rtnNodeList.Item(0).FirstChild
        While Not (cNode Is Nothing)
            Select Case cNode.Name
                Case "CreditCardTransID"
                    ' InnerText joins the text of all descendants into one string. If a child name
                    ' repeats, the last occurrence wins because each assignment overwrites the one
                    ' before.
                    myCreditCardTransID = cNode.InnerText
                Case "AuthorizationCode"
                    myAuthorizationCode = cNode.InnerText
                Case "AVSStreet"
                    myAVSStreet = cNode.InnerText
                Case "AVSZip"
                    myAVSZip = cNode.InnerText
                Case "CardSecurityCodeMatch"
                    myCardSecurityCodeMatch = cNode.InnerText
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
    Public ReadOnly Property AuthorizationCode() As String
        Get
            Return myAuthorizationCode
        End Get
    End Property
    Public ReadOnly Property AVSStreet() As String
        Get
            Return myAVSStreet
        End Get
    End Property
    Public ReadOnly Property AVSZip() As String
        Get
            Return myAVSZip
        End Get
    End Property
    Public ReadOnly Property CardSecurityCodeMatch() As String
        Get
            Return myCardSecurityCodeMatch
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
