' Turns a credit-card authorization reply XML document into read-only values. The constructor
' finds the first CustomerCreditCardAuthRs element and reads its status attributes into the result
' code and message. It then walks that element's direct children to fill the transaction fields.
' The properties only return what was captured.
Imports System.Xml

Public Class AuthResponse

    Private myCreditCardTransID As String
    Private myAuthorizationCode As String
    Private myAVSStreet As String
    Private myAVSZip As String
    Private myCardSecurityCodeMatch As String
    Private myClientTransID As String
    Private myResultCode As Integer
    Private myResultMessage As String

    ''' <summary>
    ''' Only code in this assembly can build one. A field whose element or attribute is absent stays
    ''' Nothing, and ResultCode stays 0.
    ''' </summary>
    Friend Sub New(ByVal doc As XmlDocument)
        Dim rsList As XmlNodeList = doc.GetElementsByTagName("CustomerCreditCardAuthRs")
        ' Any later CustomerCreditCardAuthRs elements are ignored, because only item 0 is read.
        If rsList.Count < 1 Then : Throw New Exception("AuthResponse: No CustomerCreditCardAuthRs found!") : End If

        Dim rootAttrs As XmlAttributeCollection = rsList.Item(0).Attributes
        Dim i As Integer = 0
        While i < rootAttrs.Count
            Dim attr As XmlAttribute = rootAttrs.Item(i)
            If attr.Name = "statusCode" Then
                ' Integer.Parse throws on a non-numeric statusCode, which aborts construction.
                myResultCode = Integer.Parse(attr.Value)
            ElseIf attr.Name = "statusMessage" Then
                myResultMessage = attr.Value
            End If
            ' Interlocked.Increment raises i and returns the new value. The i - 1 is then read as
            ' the old value, so Math.Max yields i + 1 and the loop advances by one.
            i = Math.Max(System.Threading.Interlocked.Increment(i), i - 1)
        End While

        Dim node As XmlNode = rsList.Item(0).FirstChild
        While Not node Is Nothing
            ' Unlisted names are skipped. A repeated name keeps the last sibling's text.
            Select Case node.Name
                Case "CreditCardTransID" : myCreditCardTransID = node.InnerText
                Case "AuthorizationCode" : myAuthorizationCode = node.InnerText
                Case "AVSStreet" : myAVSStreet = node.InnerText
                Case "AVSZip" : myAVSZip = node.InnerText
                Case "CardSecurityCodeMatch" : myCardSecurityCodeMatch = node.InnerText
                Case "ClientTransID" : myClientTransID = node.InnerText
            End Select
            node = node.NextSibling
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
    Public ReadOnly Property ClientTransID() As String
        Get
            Return myClientTransID
        End Get
    End Property

End Class
