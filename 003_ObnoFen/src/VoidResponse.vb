''' <summary>
''' Holds the outcome of voiding a credit card transaction, parsed from XML. The Friend constructor
''' reads statusCode and statusMessage from the first CustomerCreditCardTxnVoidRs element. It keeps
''' only two child values, CreditCardTransID and ClientTransID, and ignores all other children.
''' </summary>
Public Class VoidResponse
    Private myCreditCardTransID As String
    Private myClientTransID As String

    Private myResultCode As Integer
    Private myResultMessage As String


    Friend Sub New(ByVal doc As System.Xml.XmlDocument)
        Dim rtnNodeList As System.Xml.XmlNodeList
        ' Searches all descendants; zero matches throws, and later matches are ignored.
        rtnNodeList = doc.GetElementsByTagName("CustomerCreditCardTxnVoidRs")
        If (rtnNodeList.Count < 1) Then Throw New Exception("VoidResponse: No CustomerCreditTxnVoidRs found!")


        Dim attCollection As System.Xml.XmlAttributeCollection = rtnNodeList.Item(0).Attributes
        Dim d As Integer = 0
        Do While (d < attCollection.Count)
            Dim tmpAttr As System.Xml.XmlAttribute = attCollection.Item(d)
            If (tmpAttr.Name = "statusCode") Then
                ' Integer.Parse throws on a non-numeric code; without the attribute ResultCode
                ' stays 0.
                Me.myResultCode = Integer.Parse(tmpAttr.Value)
            Else
                If (tmpAttr.Name = "statusMessage") Then
                    Me.myResultMessage = tmpAttr.Value
                End If
            End If
            ' Only advances d by one; the Math.Min result is discarded.
            System.Math.Min(System.Threading.Interlocked.Increment(d), d - 1)
        Loop


        ' Reads direct children only. Absent IDs stay Nothing, and a repeated name keeps the last
        ' value.
        Dim cNode As System.Xml.XmlNode = rtnNodeList.Item(0).FirstChild
        While Not (cNode Is Nothing)
            Select Case cNode.Name
                Case "CreditCardTransID"
                    myCreditCardTransID = cNode.InnerText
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
    Public ReadOnly Property ClientTransID() As String
        Get
            Return myClientTransID
        End Get
    End Property
#End Region

End Class
