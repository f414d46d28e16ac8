' Sends a batch of QBXML requests to QuickBooks one at a time and reports each reply through
' events. Callers set up the instance with the Set methods and TimeOutSegs, then call
' ProcessRequest. ProcessRequest splits the request text at each closing QBXML tag and sends each
' chunk either to a COM request processor with a session ticket or over a TCP client that stays
' open between requests. It checks each reply for parse and status errors, raises RequestComplete
' for each chunk and raises AllRequestsComplete at the end. All traffic and errors are appended to
' a log file.
Imports System.IO

Public Class QBConnect

    ''' <summary>
    ''' Raised once per request chunk; Parameter is the value from SetParameter, passed back
    ''' unchanged so handlers can tell batches apart.
    ''' </summary>
    Public Event RequestComplete(ByVal Reply As String, ByVal ErrorCode As Integer, ByVal ErrorDescription As String, ByVal Parameter As String)
    Public Event AllRequestsComplete()

    Private m_Properties As ESCProperties
    ''' <summary>
    ''' Parses each successful reply; it must be set through SetXMLObject before a reply arrives,
    ''' because ProcessRequest uses it without a null check.
    ''' </summary>
    Private m_objXML As IXMLTools
    ''' <summary>
    ''' These hold the outcome of the most recent request only; ProcessRequest resets the code and
    ''' description for each chunk, so after a batch the properties describe its last request.
    ''' </summary>
    Private varErrorDescription As String
    Private varErrorCode As Integer
    Private varReply As String
    Private m_QBXML As Object
    Private m_szTicket As String
    ''' <summary>
    ''' Multiplied by 30 to give the wait value passed to WaitForDataArrival; left at its default of
    ''' 0, the wait value is 0.
    ''' </summary>
    Private varTimeoutSegs As Integer
    ''' <summary>
    ''' Pending request text; ProcessRequest consumes it from the front, one QBXML document per loop
    ''' pass.
    ''' </summary>
    Private m_szXML As String

    ''' <summary>
    ''' Kept open across requests and calls in the QBConnect mode; created only when needed and
    ''' released by CloseConnection.
    ''' </summary>
    Private m_objClient As TCPClientExt
    Private m_szParameter As String = ""
    ''' <summary>
    ''' Default TCP port, replaced in New by the value in QBPort.ini when that file can be read.
    ''' </summary>
    Private m_Port As Integer = 6050

    ''' <summary>
    ''' After this, the next TCP-mode request opens a fresh connection.
    ''' </summary>
    Public Sub CloseConnection()
        If m_objClient IsNot Nothing Then
            m_objClient.Close()
            m_objClient = Nothing
        End If
    End Sub

    Public Sub SetXMLObject(ByRef XMLObj As IXMLTools)
        m_objXML = XMLObj
    End Sub

    Public Sub SetParameter(ByVal Parameter As String)
        m_szParameter = Parameter
    End Sub


    Public Sub SetProperties(ByRef PropertiesObject As ESCProperties)
        m_Properties = PropertiesObject
    End Sub

    Public Sub SetQBXMLObject(ByRef QBXML As Object)
        m_QBXML = QBXML
    End Sub

    Public Sub SetTicket(ByVal Ticket As String)
        m_szTicket = Ticket
    End Sub

    Public Sub SetRequestXML(ByVal XML As String)
        m_szXML = XML
    End Sub

    Public ReadOnly Property ErrorDescription() As String
        Get
            Return varErrorDescription
        End Get
    End Property

    Public ReadOnly Property ErrorCode() As Integer
        Get
            Return varErrorCode
        End Get
    End Property

    Public ReadOnly Property Reply() As String
        Get
            Return varReply
        End Get
    End Property

    Public Sub ProcessRequest()

        Dim intPos As Integer
        Dim szXML As String
        Dim b As Boolean
        Dim ex As Exception

        ' m_szXML must hold a string from SetRequestXML before this runs; an empty string goes
        ' straight to AllRequestsComplete.
        Do While m_szXML.Length <> 0

            varErrorCode = 0
            varErrorDescription = ""

            ' The separator is the 8-character closing tag plus CR LF, 10 characters in all. If
            ' the tag is found at position 5, Mid keeps characters 1 to 14, tag and line break
            ' included, and the remaining text starts at 15.
            intPos = InStr(m_szXML, "</QBXML>" & vbCrLf)
            If intPos > 0 Then

                szXML = Mid(m_szXML, 1, intPos + 9)
                m_szXML = Mid(m_szXML, intPos + 10)

                SendToLog(szXML)

                ' The connection mode is read from the local user properties for each chunk.
                Select Case SolveTia.ESCBase.ESCBase.LocalProperties.QuickBooksConnectInt

                    Case SolveTia.Models.PropertiesLocalUserModel.QuickBooksConnectEnum.QuickBooksConnectDirect
                        varReply = ProcessRequestDirect(szXML, varErrorCode, varErrorDescription)

                    Case SolveTia.Models.PropertiesLocalUserModel.QuickBooksConnectEnum.QuickBooksConnectQBConnect

                        ' b starts True so that an already open client is used without
                        ' reconnecting.
                        b = True
                        If m_objClient Is Nothing Then
                            m_objClient = New TCPClientExt
                            b = m_objClient.ConnectToServer(SolveTia.ESCBase.ESCBase.Properties.QuickBooksServer, m_Port)
                        End If

                        If b Then

                            ' A failed send is taken to mean the kept connection dropped: a new
                            ' client is connected and the chunk is sent once more. A second
                            ' failure sets -99 and skips the wait.
                            Try
                                m_objClient.Send(szXML)
                            Catch ex
                                Try
                                    m_objClient = New TCPClientExt
                                    b = m_objClient.ConnectToServer(SolveTia.ESCBase.ESCBase.Properties.QuickBooksServer, m_Port)
                                    If b Then
                                        m_objClient.Send(szXML)
                                    Else
                                        varErrorCode = -99
                                        varErrorDescription = "Could not transmit xml to server: Could not connect to the server"
                                        b = False
                                    End If
                                Catch ex
                                    varErrorCode = -99
                                    varErrorDescription = "Could not transmit xml to server: " & ex.Message
                                    b = False
                                End Try
                            End Try

                            If b Then
                                ' The reply is read until a closing tag followed by LF alone,
                                ' unlike the CR LF used to split requests.
                                If Not m_objClient.WaitForDataArrival(30 * varTimeoutSegs, "</QBXML>" & vbLf, varReply) Then
                                    varErrorCode = -99
                                    varErrorDescription = "Time out while waiting for reply from the server"
                                End If
                            End If

                        Else
                            varErrorCode = -99
                            varErrorDescription = "Could not connect to QuickBooks server"
                        End If

                End Select

                ' Failed requests are logged along with any reply text present; an empty reply
                ' without an error skips parsing and is reported as it is.
                If varErrorCode <> 0 Then
                    SendToLog("*** " & varErrorCode & " " & varErrorDescription)
                    SendToLog(varReply)
                ElseIf Len(varReply) > 0 Then

                    ' The declaration is exactly 22 characters, so Mid from 23 keeps what follows
                    ' it; a declaration written any other way is left for the parser.
                    If Mid(varReply, 1, 22) = "<?xml version=""1.0"" ?>" Then
                        varReply = Mid(varReply, 23)
                    End If

                    With m_objXML
                        .Doc = varReply
                        ' A parse failure is reported as -99 with the parser's message; only
                        ' well-formed replies have their status code checked.
                        If .ErrorDescription.Length > 0 Then
                            varErrorDescription = .ErrorDescription
                            varErrorCode = -99
                            SendToLog("** Misformatted XML **")
                            SendToLog(varReply)
                        Else
                            ' TagName is cleared before StatusCode is read; a nonzero status
                            ' becomes this request's error code and message.
                            .TagName = ""
                            If .StatusCode <> 0 Then
                                varErrorDescription = .StatusMessage
                                varErrorCode = .StatusCode
                                SendToLog("*** " & varErrorCode & " " & varErrorDescription)
                            End If
                        End If
                    End With

                End If

                RaiseEvent RequestComplete(varReply, varErrorCode, varErrorDescription, m_szParameter)

            Else
                ' Trailing text without the separator is dropped and raises no RequestComplete,
                ' which also ends the loop.
                m_szXML = ""
            End If

        Loop

        RaiseEvent AllRequestsComplete()

    End Sub


    Private Function ProcessRequestDirect(ByVal xml As String, ByRef ErrNo As Integer, ByRef ErrDesc As String) As String
        ' On Error Resume Next keeps a COM failure from propagating. The Err fields are cleared
        ' before the call, copied to ErrNo and ErrDesc after it, and cleared again. A failed call
        ' leaves the return value at its default.
        On Error Resume Next
        Err.Number = 0
        Err.Description = ""
        ProcessRequestDirect = m_QBXML.ProcessRequest(m_szTicket, xml)
        ErrNo = Err.Number
        ErrDesc = Err.Description
        Err.Number = 0
    End Function

    Public Property TimeOutSegs() As Integer
        Get
            TimeOutSegs = varTimeoutSegs
        End Get
        Set(ByVal value As Integer)
            varTimeoutSegs = value
        End Set
    End Property

    Public Sub SendToLog(ByVal st As String)
        Try
            ' The log is opened in append mode and closed on every call, so each line is written
            ' out before the next request; any I/O error is swallowed.
            Dim LogFile As New StreamWriter(ApplicationDataPath() & "\QBXML.LOG", True)
            LogFile.WriteLine(st)
            LogFile.Flush()
            LogFile.Close()
            LogFile = Nothing
        Catch ex As Exception
            'Log will not raise any error
        End Try
    End Sub

    Public Sub New()
        Try
            ' Only the first line of QBPort.ini is read; a missing file, or text that cannot be
            ' converted to a number, leaves the port at 6050.
            If Len(Dir(ApplicationDataPath() & "\QBPort.ini", FileAttribute.Normal)) > 0 Then
                Dim objReader As New BinaryStreamReader(ApplicationDataPath() & "\QBPort.ini")
                Dim szPort As String = objReader.Readline()
                objReader.Close()
                m_Port = CInt(Int(szPort))
            Else
                m_Port = 6050
            End If
        Catch ex As Exception
            m_Port = 6050
        End Try
    End Sub

End Class
