' Defines the shape of a message envelope for XmlSerializer. Routing, identity and connection
' values become attributes of an "envelope" root element, and the message text is carried
' separately in escmsg.
Imports System.Xml
Imports C1.C1Zip
Imports System.Xml.XPath
Imports System.Xml.Serialization


<Serializable()>
<XmlRoot("envelope")>
Public Class Envelope
    <XmlAttribute> Public Property Credential As String = ""
    <XmlAttribute> Public Property ToServerID As String = ""
    <XmlAttribute> Public Property ToClientID As String = ""
    <XmlAttribute> Public Property FromClientID As String = ""
    <XmlAttribute> Public Property ClientType As Integer = 100
    <XmlAttribute> Public Property Ticket As String = ""
    <XmlAttribute> Public Property AutoConnect As Boolean = False
    <XmlAttribute> Public Property ConnectionContext As String = ""
    Private _escmsg As String = ""
    ''' <summary>
    ''' escmsg has no XmlAttribute, so it is serialized as a child element named escmsg rather than
    ''' as an attribute.
    ''' </summary>
    Public Property escmsg As String
        Get
            Return _escmsg
        End Get
        Set(value As String)
            _escmsg = value
        End Set
    End Property

End Class
