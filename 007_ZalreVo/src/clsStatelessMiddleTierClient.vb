' Sends one XML request per call to a middle-tier server over a fresh TCP connection and waits for
' the matching reply. Transaction drives the sequence. ConnectToServer tries the primary address,
' first as a literal IP and then by DNS, tries DNS once more after a second, and then falls back
' to the backup. The request is wrapped with credential, IDs and a ticket and written by Send.
' WaitForDataArrival polls the stream while GetData and SplitMessageFromBuffer cut complete
' envelopes out of m_szIncomingBuffer, and the accepted message is kept in m_szBuffer for
' decompression. The socket is closed after every transaction, and a ConnectionNotFound reply
' leads to one more attempt against the backup only, while ProcessIncoming separately updates
' credential and login state from login and logoff messages.
Imports System.Threading
Imports System.Net.Sockets
Imports System.Text
Imports System.Net
Imports System.Xml

Public Class clsStatelessMiddleTierClient
    Implements IDisposable

    ''' <summary>
    ''' Outcomes of WaitForDataArrival, also kept in LastTransactionReturnCode; Transaction maps
    ''' them onto its Boolean result.
    ''' </summary>
    Public Enum ReturnCode As Short
        Timeout
        Success
        ServerConnectResponse
        ServerDisconnectResponse
        ConnectionNotFound
        ExceptionThrown
    End Enum

    ''' <summary>
    ''' Read size for one GetData call; the byte array uses this as its upper bound, so it holds
    ''' BUFFERSIZE + 1 bytes.
    ''' </summary>
    Private Const BUFFERSIZE As Long = 131072 '=128K
    ''' <summary>
    ''' Primary host, tried first as a literal IP when it has four dot-separated parts and then
    ''' through DNS.
    ''' </summary>
    Protected m_szIPAddress As String = "primary.middletier.example" 'real production machine
    Protected m_iPort As Integer = 6090
    ''' <summary>
    ''' Backup host, used when the primary cannot be reached or when the retry after
    ''' ConnectionNotFound skips the primary; it is likewise tried as a literal IP first and then
    ''' through DNS.
    ''' </summary>
    Protected m_szBackupIPAddress As String = "alternate.middletier.example" 'backup address
    Protected m_iBackupPort As Integer = 6090
    ''' <summary>
    ''' Created per transaction by ConnectToServer and released by CloseServerConnection, so it is
    ''' Nothing between calls and after a failed connect.
    ''' </summary>
    Protected m_objClient As TcpClient = Nothing
    Protected m_szServerID As String = ""
    Protected m_szClientID As String = ""
    Protected m_szCredential As String = ""
    Private m_bConnectedToServer As Boolean = False
    Private m_bLoggedIntoServer As Boolean = False
    Private m_szTransactionError As String = ""
    Protected m_eClientType As modMiddleTierServer.MiddleTierClientType = modMiddleTierServer.MiddleTierClientType.ESCFrontOfficeAccountManager
    ''' <summary>
    ''' Reply wait limit in seconds, handed to WaitForDataArrival.
    ''' </summary>
    Private m_iTimeout As Integer = 120
    ''' <summary>
    ''' Raw text read from the socket that has not yet been cut into a complete envelope; nothing
    ''' clears it between transactions, so leftover text carries into the next wait.
    ''' </summary>
    Private m_szIncomingBuffer As String = ""
    ''' <summary>
    ''' Last accepted message, possibly still compressed; Transaction decompresses it into the
    ''' caller's result.
    ''' </summary>
    Private m_szBuffer As String = ""
    Private m_bConnectedToMiddleTier As Boolean = False
    Private m_bConnectedToConnectionsServer As Boolean = False
    Protected m_objStream As Sockets.NetworkStream = Nothing

    Public Property ClientType() As modMiddleTierServer.MiddleTierClientType
        Get
            Return m_eClientType
        End Get
        Set(ByVal value As modMiddleTierServer.MiddleTierClientType)
            m_eClientType = value
        End Set
    End Property

    ReadOnly Property ConnectedToMiddleTier() As Boolean
        Get
            Return m_bConnectedToMiddleTier
        End Get
    End Property

    ReadOnly Property TransactionError() As String
        Get
            Return m_szTransactionError
        End Get
    End Property

    ReadOnly Property ConnectedToConnectionsServer() As Boolean
        Get
            Return m_bConnectedToConnectionsServer
        End Get
    End Property

    Public Property IPAddress() As String
        Get
            Return m_szIPAddress
        End Get
        Set(ByVal value As String)
            m_szIPAddress = value
        End Set
    End Property

    Public Property BackupIPAddress() As String
        Get
            Return m_szBackupIPAddress
        End Get
        Set(ByVal value As String)
            m_szBackupIPAddress = value
        End Set
    End Property

    Public Property BackupPort() As Integer
        Get
            Return m_iBackupPort
        End Get
        Set(ByVal value As Integer)
            m_iBackupPort = value
        End Set
    End Property

    Public Property Port() As Integer
        Get
            Return m_iPort
        End Get
        Set(ByVal value As Integer)
            m_iPort = value
        End Set
    End Property

    ''' <summary>
    ''' The setter stores the ID without surrounding whitespace or leading zeros, so " 0042 "
    ''' becomes "42", and ProcessIncoming compares incoming ToServerID values against this stored
    ''' form.
    ''' </summary>
    Public Property ServerID() As String
        Get
            Return m_szServerID
        End Get
        Set(ByVal value As String)
            m_szServerID = value.Trim.TrimStart("0"c)
        End Set
    End Property

    Public Property ClientID() As String
        Get
            Return m_szClientID
        End Get
        Set(ByVal value As String)
            m_szClientID = value
        End Set
    End Property

    Public Property Credential() As String
        Get
            Return m_szCredential
        End Get
        Set(ByVal value As String)
            m_szCredential = value
        End Set
    End Property

    ''' <summary>
    ''' Set by ConnectToServer and true once a TCP connection to the primary or the backup is open.
    ''' </summary>
    Protected Property ConnectedToServer() As Boolean
        Get
            Return m_bConnectedToServer
        End Get
        Set(ByVal value As Boolean)
            m_bConnectedToServer = value
        End Set
    End Property

    ''' <summary>
    ''' Changed only by ProcessIncoming on login and logoff responses.
    ''' </summary>
    Protected Property LoggedIntoServer() As Boolean
        Get
            Return m_bLoggedIntoServer
        End Get
        Set(ByVal value As Boolean)
            m_bLoggedIntoServer = value
        End Set
    End Property

    Public Property Timeout() As Integer
        Get
            Return m_iTimeout
        End Get
        Set(ByVal value As Integer)
            m_iTimeout = value
        End Set
    End Property

    ''' <summary>
    ''' Releases the stream and the client through CloseServerConnection.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CloseServerConnection()
    End Sub

    ''' <summary>
    ''' Opens a new TCP connection and its stream and returns whether any address accepted;
    ''' bSkipPrimary goes straight to the backup, which Transaction uses for its single retry.
    ''' </summary>
    Protected Overridable Function ConnectToServer(Optional ByVal bSkipPrimary As Boolean = False) As Boolean
        ConnectedToServer = False

        Dim szError As String = ""

        Try
            ' With no client, or no bytes waiting on the current one, a new TcpClient is made;
            ' otherwise the existing client is closed and kept.
            If m_objClient Is Nothing OrElse (Not m_objClient.Available) Then
                m_objClient = New TcpClient()
            Else
                Try
                    m_objClient.Close()
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
            szError = "Unable to connect to server - Error allocating client: " & ex.Message
            ConnectToServer = False
            Exit Function
        End Try


        ' The primary is skipped when requested or when its trimmed address has four or fewer
        ' characters.
        If bSkipPrimary = False AndAlso Trim(m_szIPAddress).Length > 4 Then
            ' Four dotted parts suggest an IPv4 literal; a host name with four labels makes
            ' IPAddress.Parse throw, which is caught, and the DNS attempt below takes over.
            If m_szIPAddress.Split("."c).Length = 4 Then 'Try by IP
                Try
                    Dim objIpAddress As System.Net.IPAddress = System.Net.IPAddress.Parse(m_szIPAddress)
                    Dim remoteEndPoint As New IPEndPoint(objIpAddress, m_iPort)
                    m_objClient.Connect(remoteEndPoint)
                    ConnectedToServer = True
                Catch ex As Exception
                    szError = "Primary IP: " & ex.Message
                    WriteTrace(m_szServerID, "Connect To Primary by IP " & m_szIPAddress, ex.Message)
                End Try
            End If

            If ConnectedToServer = False Then
                Try
                    szError &= vbCrLf & "Primary DNS: "
                    ' Each resolved address is tried in turn, stopping at the first that accepts;
                    ' a failed lookup lands in the outer Catch.
                    For Each ad As System.Net.IPAddress In Dns.GetHostEntry(m_szIPAddress).AddressList
                        Dim remoteEndPoint As New IPEndPoint(ad, m_iPort)

                        Try
                            m_objClient.Connect(remoteEndPoint)
                            ConnectedToServer = True
                            Exit For

                        Catch ex As SocketException
                            szError &= ex.Message & vbCrLf
                            WriteTrace(m_szServerID, "Connect To Primary by DNS " & m_szIPAddress, "SocketErrorCode: " & ex.SocketErrorCode.ToString & ", NativeErrorCode: " & ex.NativeErrorCode.ToString & vbCrLf & vbCrLf & ex.Message)

                        Catch ex As Exception
                            szError &= ex.Message & vbCrLf
                            WriteTrace(m_szServerID, "Connect To Primary by DNS " & m_szIPAddress, ex.Message)
                        End Try
                    Next

                Catch ex As Exception
                    szError &= ex.Message & vbCrLf
                End Try
            End If
        End If

        ' Second DNS round for the primary after a one-second pause; this condition checks only
        ' bSkipPrimary and not the address length.
        If ConnectedToServer = False And bSkipPrimary = False Then 'Try once more

            Thread.Sleep(1000)
            Try
                szError &= vbCrLf & "Primary DNS: "
                For Each ad As System.Net.IPAddress In Dns.GetHostEntry(m_szIPAddress).AddressList
                    Dim remoteEndPoint As New IPEndPoint(ad, m_iPort)

                    Try
                        m_objClient.Connect(remoteEndPoint)
                        ConnectedToServer = True
                        Exit For

                    Catch ex As SocketException
                        szError &= ex.Message & vbCrLf
                        WriteTrace(m_szServerID, "Connect To Primary by DNS " & m_szIPAddress, "SocketErrorCode: " & ex.SocketErrorCode.ToString & ", NativeErrorCode: " & ex.NativeErrorCode.ToString & vbCrLf & vbCrLf & ex.Message)

                    Catch ex As Exception
                        szError &= ex.Message & vbCrLf
                        WriteTrace(m_szServerID, "Connect To Primary by DNS " & m_szIPAddress, ex.Message)
                    End Try
                Next

            Catch ex As Exception
                szError &= ex.Message & vbCrLf
            End Try
        End If

        ' The backup is tried only while still unconnected and when its trimmed address is longer
        ' than four characters, in the same literal-IP-then-DNS order but without a pause or
        ' repeat.
        If ConnectedToServer = False And Trim(m_szBackupIPAddress).Length > 4 Then
            Try 'Now try the backup
                Dim objIpAddress As System.Net.IPAddress = System.Net.IPAddress.Parse(m_szBackupIPAddress)
                Dim remoteEndPoint As New IPEndPoint(objIpAddress, m_iBackupPort)

                m_objClient.Connect(remoteEndPoint)
                ConnectedToServer = True
            Catch ex As Exception
                szError = "Primary IP: " & ex.Message
                WriteTrace(m_szServerID, "Connect To Alternate by IP " & m_szBackupIPAddress, ex.Message)
            End Try

            If ConnectedToServer = False Then
                Try 'Now try the backup
                    szError &= vbCrLf & "Primary DNS: "
                    For Each ad As System.Net.IPAddress In Dns.GetHostEntry(m_szBackupIPAddress).AddressList
                        Dim remoteEndPoint As New IPEndPoint(ad, m_iBackupPort)

                        Try
                            m_objClient.Connect(remoteEndPoint)
                            ConnectedToServer = True
                            Exit For

                        Catch ex As Exception
                            szError &= ex.Message & vbCrLf
                            WriteTrace(m_szServerID, "Connect To Alternate by DNS " & m_szBackupIPAddress, ex.Message)
                        End Try
                    Next

                Catch ex As Exception
                    szError &= ex.Message & vbCrLf
                End Try
            End If
        End If

        ' On failure the client reference is dropped so the next call builds a fresh one; on
        ' success the stream used by Send, GetData and WaitForDataArrival is taken here.
        If ConnectedToServer = False Then
            m_objClient = Nothing
            WriteTrace(m_szServerID, "ConnectedToServer", "False")
        Else
            m_objStream = m_objClient.GetStream()
            szError = ""
            WriteTrace(m_szServerID, "ConnectedToServer", "True")
        End If

        Return ConnectedToServer

    End Function

    ''' <summary>
    ''' Closes the stream before the client and clears both; On Error Resume Next keeps it running
    ''' when either one is already closed, which happens when Transaction closes before its retry
    ''' and again at its end.
    ''' </summary>
    Private Sub CloseServerConnection()
        On Error Resume Next

        If m_objStream IsNot Nothing Then
            m_objStream.Close()
        End If

        If m_objClient IsNot Nothing Then
            m_objClient.Close()
        End If

        m_objStream = Nothing
        m_objClient = Nothing

    End Sub

    ''' <summary>
    ''' Applies login state from one raw message, acting only on an envelope addressed to this
    ''' ServerID and ClientID.
    ''' </summary>
    Public Overridable Sub ProcessIncoming(ByVal szMessage As String)
        'Assumes the client will check for deaths and loggedoff logged onreq perhaps

        Dim szToServerID As String = ""
        Dim szToClientID As String = ""
        Dim szCredential As String = ""
        Dim szAction As String = ""
        Dim doc As New XmlDocument

        doc.LoadXml(szMessage)

        ' When the text begins with an XML declaration, the first child is that declaration node,
        ' named "xml", and the envelope is the second child.
        Dim root As XmlNode = doc.ChildNodes(0)

        If root.Name = "xml" Then
            root = doc.ChildNodes(1)
        End If

        If root.Name = "envelope" Then
            szCredential = Trim(root.Attributes("Credential").Value).ToLower
            szToServerID = Trim(root.Attributes("ToServerID").Value).ToLower
            szToClientID = Trim(root.Attributes("ToClientID").Value).ToLower

            ' The attributes were lowercased but the stored IDs are not, so a match needs the
            ' stored IDs to be lowercase already; the stored ServerID has also lost its leading
            ' zeros while the attribute keeps any it has.
            If szToServerID = Me.ServerID And szToClientID = Me.ClientID Then

                root = root.FirstChild

                If root.Name = "escmsg" Then
                    szAction = Trim(root.Attributes("action").Value).ToLower

                    ' Any other action is ignored here.
                    Select Case szAction
                        Case "serverconnectresponse" 'Login response
                            'validate credentials (trust for now)
                            Credential = szCredential
                            LoggedIntoServer = True
                        Case "serverdisconnectresponse" 'We got a LoggedOff (login failed, length exceeded, etc)
                            Credential = ""
                            LoggedIntoServer = False
                    End Select
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs one request and reply on its own connection. It returns True for Success and also for
    ''' Timeout, and False for connect or send failure, login or logoff responses, exceptions, and a
    ''' ConnectionNotFound that cannot be retried.
    ''' </summary>
    Public Function Transaction(ByVal szOutgoingXML As String, ByRef szIncomingXML As String, Optional ByVal bCompress As Boolean = False, Optional ByVal szWaitFor As String = "", Optional ByVal bSkipPrimary As Boolean = False) As Boolean

        Dim bRet As Boolean = False
        Dim sbOutgoingXML As StringBuilder
        Dim szTicket As String
        Dim eReturnCode As ReturnCode

        ' The error text and both connection flags are reset per call, so they describe only the
        ' latest transaction.
        m_szTransactionError = ""

        Try
            m_bConnectedToConnectionsServer = False
            m_bConnectedToMiddleTier = False
            ' The raw XML is kept because szOutgoingXML is overwritten with the wrapped form
            ' below, and the backup retry must wrap the raw request again with a new ticket.
            sbOutgoingXML = New StringBuilder(szOutgoingXML)

            ' Stays Nothing when the connect or send step fails, which separates those cases from
            ' a received return code.
            LastTransactionReturnCode = Nothing

            If ConnectToServer(bSkipPrimary) Then

                ' The ticket goes both into the wrapper and to WaitForDataArrival, which uses it
                ' to select the reply with the same Ticket attribute when szWaitFor is given.
                szTicket = GenerateMessageTicket()

                szOutgoingXML = StandardMessageWrap(sbOutgoingXML.ToString(), m_szCredential, m_szServerID, "", m_szClientID, "", m_eClientType, bCompress, szTicket, True, "")

                If Send(szOutgoingXML) Then

                    eReturnCode = WaitForDataArrival(m_iTimeout, szWaitFor, szTicket)

                    LastTransactionReturnCode = eReturnCode

                    WriteTrace(m_szServerID, "Connected", "ReturnCode: " & eReturnCode.ToString)
                    WriteTrace(m_szServerID, "Connected", "Transaction Error: " & m_szTransactionError)

                    ' With a backup address set, the connection is closed and the call repeats
                    ' with bSkipPrimary True; that inner call takes the next branch on another
                    ' ConnectionNotFound, so the retry happens at most once.
                    If eReturnCode = ReturnCode.ConnectionNotFound And bSkipPrimary = False Then
                        'Device is not connected to the primary
                        If String.IsNullOrEmpty(BackupIPAddress) Then
                            bRet = False
                        Else
                            CloseServerConnection()
                            bRet = Transaction(sbOutgoingXML.ToString, szIncomingXML, bCompress, szWaitFor, True)
                        End If

                    ElseIf eReturnCode = ReturnCode.ConnectionNotFound And bSkipPrimary = True Then
                        'Report no connection found
                        bRet = False

                    ElseIf eReturnCode <> ReturnCode.Timeout And eReturnCode <> ReturnCode.ConnectionNotFound Then
                        ' Reached for every code except Timeout and ConnectionNotFound, so
                        ' szIncomingXML is filled before any code-specific handling.
                        szIncomingXML = modZip.DecompressXML(m_szBuffer)
                        ' A login reply leaves the result False; its Result element is read, and
                        ' any value other than exactly "Success" becomes TransactionError.
                        If eReturnCode = ReturnCode.ServerConnectResponse Then
                            WriteTrace(m_szServerID, "Valid Response", szIncomingXML)
                            'Check for success
                            Dim doc As New XmlDocument
                            Dim objNode As XmlNode

                            doc.LoadXml(szIncomingXML)

                            objNode = doc.ChildNodes(0)

                            ' Skips the declaration node in the same way ProcessIncoming does.
                            If objNode.Name = "xml" Then
                                objNode = objNode.NextSibling
                            End If


                            If objNode.Name = "envelope" Then
                                objNode = objNode.FirstChild
                                If Trim(objNode.Attributes("action").Value).ToLower = "serverconnectresponse" Then
                                    Dim szResult As String

                                    szResult = objNode.Item("Result").InnerText.Trim

                                    If szResult <> "Success" Then
                                        m_szTransactionError = szResult
                                        WriteTrace(m_szServerID, "Valid Response, Login Error", szResult)
                                    End If

                                End If

                            End If
                        ElseIf eReturnCode = ReturnCode.ServerDisconnectResponse Then
                        Else
                            ' Only Success, meaning a reply matched by szWaitFor and ticket or any
                            ' message when szWaitFor is empty, yields True and sets
                            ' ConnectedToConnectionsServer.
                            If eReturnCode = ReturnCode.Success Then
                                bRet = True
                                m_bConnectedToConnectionsServer = True
                                WriteTrace(m_szServerID, "Connected", "Success")
                            ElseIf eReturnCode = ReturnCode.ExceptionThrown Then
                                WriteTrace(m_szServerID, "Connected", "ExceptionThrown")
                            End If
                        End If

                    Else 'we got nothing back
                        ' Only Timeout reaches here, and szIncomingXML keeps whatever the caller
                        ' passed in.
                        bRet = True

                    End If

                End If

                ' Closing after every exchange means no connection is held between calls.
                CloseServerConnection()
            Else

                WriteTrace(m_szServerID, "Could not connect to server", m_szTransactionError)

            End If

            Return bRet

        Catch ex As Exception
            ' Any exception, including a parse error on the login reply, yields False with its
            ' message in TransactionError.
            m_szTransactionError = "Transaction Error:" & ex.Message
            WriteTrace(m_szServerID, "Transaction Error", ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Blocks until the stream delivers bytes and decodes them with the system default encoding,
    ''' the same encoding Send uses.
    ''' </summary>
    Private Function GetData() As String
        Dim returnData As Byte() = New [Byte](BUFFERSIZE) {}
        Dim numBytesRead As Integer = m_objStream.Read(returnData, 0, returnData.Length)
        Return Encoding.Default.GetString(returnData, 0, numBytesRead)
    End Function


    ''' <summary>
    ''' Polls the stream every 10 ms and splits one envelope per read. Non-empty messages other than
    ''' Ping and Pong are checked in order: login reply, logoff reply, ConnectionNotFound, then any
    ''' message when szWaitFor is empty, otherwise one whose escmsg action equals szWaitFor and,
    ''' when a ticket is given, whose Ticket attribute equals it. A message matching none of these
    ''' is dropped.
    ''' </summary>
    Private Function WaitForDataArrival(ByVal waitSeconds As Long, ByVal szWaitFor As String, ByVal szTicket As String) As ReturnCode
        'Wait for new incoming data
        Dim waitSince As DateTime
        Dim szMessage As String
        Dim eRet As ReturnCode

        Try
            waitSince = Now
            eRet = ReturnCode.Timeout
            Do
                ' Only one envelope is split per read, so a second complete envelope delivered in
                ' the same read remains in m_szIncomingBuffer until more data arrives.
                Do While m_objStream.DataAvailable
                    Me.m_szIncomingBuffer &= Me.GetData
                    szMessage = SplitMessageFromBuffer(m_szIncomingBuffer)
                    ' Ping and Pong are detected as quoted substrings anywhere in the message.
                    If szMessage <> "" And InStr(szMessage, """Ping""") = 0 And InStr(szMessage, """Pong""") = 0 Then
                        If InStr(szMessage, "<escmsg action=""ServerConnectResponse""") <> 0 Then 'Success
                            m_szBuffer = szMessage
                            eRet = ReturnCode.ServerConnectResponse
                            GoTo ExitFunction
                        ElseIf InStr(szMessage, "<escmsg action=""ServerDisconnectResponse""") <> 0 Then 'Success
                            m_szBuffer = szMessage
                            eRet = ReturnCode.ServerDisconnectResponse
                            GoTo ExitFunction
                        ElseIf InStr(szMessage, "<escmsg action=""ConnectionNotFoundResponse""") <> 0 Then
                            m_szBuffer = szMessage
                            eRet = ReturnCode.ConnectionNotFound
                            GoTo ExitFunction
                        ElseIf szWaitFor = "" Then
                            m_szBuffer = szMessage
                            eRet = ReturnCode.Success
                            GoTo ExitFunction
                        ElseIf InStr(szMessage, "<escmsg action=""" & szWaitFor & """") Then
                            If szTicket = "" Then
                                m_szBuffer = szMessage
                                eRet = ReturnCode.Success
                                GoTo ExitFunction
                            ElseIf InStr(szMessage, "Ticket=""" & szTicket & """") Then
                                m_szBuffer = szMessage
                                eRet = ReturnCode.Success
                                GoTo ExitFunction
                            End If
                        End If
                    End If
                Loop
                ' The pause keeps polling from spinning; DateDiff below counts second boundaries
                ' crossed, so with waitSeconds 120 the loop ends at the 121st boundary, between
                ' 120 and 121 seconds after starting.
                Threading.Thread.Sleep(10)
            Loop Until (DateDiff(DateInterval.Second, waitSince, Now) > waitSeconds)

            ' Reaching here means the deadline passed without an accepted message.
            eRet = ReturnCode.Timeout

ExitFunction:
            Return eRet

        Catch ex As Exception
            ' Read or split errors end the wait with ExceptionThrown and put the message in
            ' TransactionError.
            m_szTransactionError = "Waiting for response error:" & ex.Message
            WriteTrace(m_szServerID, "WaitForDataArrival Failed", ex.Message)
            Return ReturnCode.ExceptionThrown
        End Try

    End Function

    ''' <summary>
    ''' Writes the whole string in one call using the system default encoding; a write error is
    ''' traced and returns False rather than throwing.
    ''' </summary>
    Private Function Send(ByVal s As String) As Boolean

        Dim outStream As Byte() = Encoding.Default.GetBytes(s)

        Try
            m_objStream.Write(outStream, 0, outStream.Length)
        Catch ex As Exception
            WriteTrace(m_szServerID, "Send Failed", ex.Message)
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Cuts the first complete envelope off the front of szBuffer and returns it, leaving the rest
    ''' in szBuffer. It returns an empty string and leaves szBuffer unchanged when the trimmed
    ''' buffer does not start with the exact 38-character UTF-8 XML declaration or no closing
    ''' envelope tag has arrived yet.
    ''' </summary>
    Public Function SplitMessageFromBuffer(ByRef szBuffer As String) As String
        Dim lPos As Integer
        Dim szMessage As String

        If szBuffer.Trim = "" Then
            Return ""
        End If

        ' One-based position taken in the untrimmed buffer, so the Left and Mid offsets below
        ' refer to the same text, including any leading whitespace.
        lPos = InStr(szBuffer, "</envelope>")

        If Left(szBuffer.Trim, 38) = "<?xml version=""1.0"" encoding=""UTF-8""?>" And lPos > 0 Then
            ' The closing tag is 11 characters long: if it starts at position 50, the message is
            ' characters 1 to 60 and the remainder starts at 61, where Mid returns an empty string
            ' when nothing follows.
            szMessage = Left(szBuffer, lPos + 10)
            Try
                szBuffer = Mid(szBuffer, lPos + 11)
            Catch ex As Exception
                szBuffer = ""
            End Try

            Return szMessage
        Else

            Return ""
        End If

    End Function

    ''' <summary>
    ''' Nothing until the reply wait of the latest transaction finishes.
    ''' </summary>
    Public Property LastTransactionReturnCode As ReturnCode?

    ''' <summary>
    ''' Empty here; calls inside this class bind to this member rather than the module's WriteTrace,
    ''' so a derived class overrides it to capture traces.
    ''' </summary>
    Public Overridable Sub WriteTrace(ByVal szServerID As String, ByVal szArea As String, ByVal szDetails As String)

    End Sub

End Class
