''' <summary>
''' Read-only result of one capture reply, built only inside this assembly: the status, the
''' transaction ID and the authorization code the gateway returns for the captured charge.
''' </summary>
Public Class CaptureResponse
    Private myCreditCardTransID As String
    Private myAuthorizationCode As String
    Private myResultCode As Integer
    Private myResultMessage As String

    ''' <summary>
    ''' Reads the first CustomerCreditCardCaptureRs element of the gateway reply and throws when the
    ''' reply has none.
    ''' </summary>
    Friend Sub New(ByVal doc As System.Xml.XmlDocument)
        Dim rtnNodeList As System.Xml.XmlNodeList = doc.GetElementsByTagName("CustomerCreditCardCaptureRs")
        If (rtnNodeList.Count < 1) Then Throw New Exception("CaptureResponse: No CustomerCreditCardCaptureRs found!")
        For Each tmpAttr As System.Xml.XmlAttribute In rtnNodeList.Item(0).Attributes
            If tmpAttr.Name = "statusCode" Then
                ' Integer.Parse throws on a non-numeric status. With no statusCode attribute,
                ' ResultCode stays 0.
                myResultCode = Integer.Parse(tmpAttr.Value)
            ElseIf tmpAttr.Name = "statusMessage" Then
                myResultMessage = tmpAttr.Value
            End If
        Next
        ' Only direct children of the element are read, and unknown elements are skipped. A
        ' missing transaction ID or authorization code leaves its property as Nothing.
        Dim cNode As System.Xml.XmlNode = rtnNodeList.Item(0).FirstChild
        While Not (cNode Is Nothing)
            Select Case cNode.Name
                Case "CreditCardTransID"
                    myCreditCardTransID = cNode.InnerText
                Case "AuthorizationCode"
                    myAuthorizationCode = cNode.InnerText
            End Select
            cNode = cNode.NextSibling
        End While
    End Sub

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
End Class
