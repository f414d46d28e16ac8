' Drives clsMiddleTierTransaction against in-process RelayServer instances on the local machine.
' Each relay is built with port 0 and its port is read back through Port, and CompanyServer is
' registered as the handler that answers. LocalSettings supplies fixed IDs and the loopback
' address and lets each test set the primary and backup ports. The first test checks what the
' relay receives and what comes back. The second registers no handler on the primary, so success
' can only come through the backup.
Imports System.Xml.Linq
Imports MiddleTierRelay
Imports Xunit

Public Class MiddleTierTransactionTests
    Private Class LocalSettings
        Inherits ZalreVo.clsMiddleTierSettingsBase
        ''' <summary>
        ''' The backup and SaaS values start empty, zero or False; each test sets Port, and the
        ''' second also sets the backup address and port.
        ''' </summary>
        Public Overrides Property ServerID As String = "0042"
        Public Overrides Property ClientID As String = "desk1"
        Public Overrides Property ClientType As SolveTia.modMiddleTierServer.MiddleTierClientType = SolveTia.modMiddleTierServer.MiddleTierClientType.ESCFrontOfficeAccountManager
        Public Overrides Property IPAddress As String = "127.0.0.1"
        Public Overrides Property Port As Integer
        Public Overrides Property BackupIPAddress As String = ""
        Public Overrides Property BackupPort As Integer
        Public Overrides Property SaaSServerIPAddress As String = ""
        Public Overrides Property SaaSServerPort As Integer
        Public Overrides Property SaaSEnabled As Boolean
    End Class

    ' A company server that answers a TestRequest with the name it was sent.
    Private Shared Function CompanyServer(szMessage As String) As String
        ' Parses the request as XML and echoes its Name element inside a TestResponse; a request
        ' without a Name element would throw on .Value.
        Dim request As XElement = XElement.Parse(szMessage)
        Return "<escmsg action=""TestResponse""><Hello>" & request.Element("Name").Value & "</Hello></escmsg>"
    End Function

    <Fact>
    Public Sub TransactionSendsTheEnvelopeToTheRelayAndReadsTheReply()
        Using relay As New RelayServer(0)
            Dim szSent As String = ""
            ' The handler is registered under 42 while ServerID is 0042; the test passes only if
            ' the transaction's message reaches this handler.
            relay.Register("42", Function(m)
                                     szSent = m
                                     Return CompanyServer(m)
                                 End Function)
            Dim settings As New LocalSettings With {.Port = relay.Port}
            Dim szReply As String = ""

            Dim ok As Boolean = New ZalreVo.clsMiddleTierTransaction(settings).MiddleTierTransaction(
                "<escmsg action=""TestRequest""><Name>Ann</Name></escmsg>", szReply, "TestResponse")

            Assert.True(ok)
            ' The relay hands the envelope to the handler exactly as it was sent.
            Assert.Equal("<escmsg action=""TestRequest""><Name>Ann</Name></escmsg>", szSent)
            Assert.Contains("<Hello>Ann</Hello>", szReply)
            ' CompanyServer writes no ToClientID, so the reply is addressed to the settings'
            ' ClientID somewhere on its way back.
            Assert.Contains("ToClientID=""desk1""", szReply)
        End Using
    End Sub

    <Fact>
    Public Sub AServerNotOnThePrimaryRelayIsReachedOnTheBackupElseTheTransactionFails()
        Using primary As New RelayServer(0), backup As New RelayServer(0)
            ' Only the backup has a handler for 42.
            backup.Register("42", AddressOf CompanyServer)
            Dim settings As New LocalSettings With {.Port = primary.Port, .BackupIPAddress = "127.0.0.1", .BackupPort = backup.Port}
            Dim szReply As String = ""

            Assert.True(New ZalreVo.clsMiddleTierTransaction(settings).MiddleTierTransaction(
                "<escmsg action=""TestRequest""><Name>Bo</Name></escmsg>", szReply, "TestResponse"))
            Assert.Contains("<Hello>Bo</Hello>", szReply)

            ' With the backup address cleared, the primary is the only route and it has no
            ' handler, so the call fails and leaves szReply empty.
            settings.BackupIPAddress = ""
            szReply = ""
            Assert.False(New ZalreVo.clsMiddleTierTransaction(settings).MiddleTierTransaction(
                "<escmsg action=""TestRequest""><Name>Bo</Name></escmsg>", szReply, "TestResponse"))
            Assert.Equal("", szReply)
        End Using
    End Sub
End Class
