' Receives caller-ID records from one of four sources (a serial port, a TCP connection, a TAPI
' helper form or UDP datagrams), normalises them and re-raises them as events such as
' CallReceived, CallTerminated and CallAnswered. Setting Port, IPAddress or UDPClientPort, or
' calling EnableTAPI, picks the source, and the last of these wins. Start then builds the tray
' icon and form when ShowForm is True and opens the chosen connection. Serial and UDP text goes
' through ProcessIncomingCallString, TCP records are split on "|" inside the reader thread, and
' the TAPI form calls back into the TAPICall methods. Dispose closes the connection and releases
' the icon and form.
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports System.Text

Public Class CallerID

    Private Const MediaAudio As Integer = &H8
    Private Const MediaModem As Integer = &H10
    Private Const MediaFax As Integer = &H20
    Private Const MediaVideo As Integer = &H8000

#Region "Constants"
    ''' <summary>
    ''' Chooses which System.Text.Encoding UDPReceive uses to turn a datagram into text. The field
    ''' m_eUDPEncode defaults to ASCII, and this class has no setter for it.
    ''' </summary>
    Private Enum EncodingType
        [Default]
        ASCII
        Unicode
        UTF7
        UTF8
    End Enum

    ''' <summary>
    ''' Records which source OpenConnection and CloseConnection act on. eNone, the starting value,
    ''' makes Start return False without opening anything.
    ''' </summary>
    Private Enum eCallerIDConnetionMethod
        eNone
        eTCPIP
        eSerial
        eTAPI
        eUDP
    End Enum
#End Region

#Region "EventHandlers"
    ''' <summary>
    ''' Signals the start of an inbound call. It is raised by IncomingCall for serial, UDP and TCP
    ''' input and by TAPICallReceived. The phone number has been passed through FixPhone, so it
    ''' holds at most ten digits.
    ''' </summary>
    Public Event CallReceived(ByVal szLine As String, _
                              ByVal szName As String, _
                              ByVal szPhoneNumber As String, _
                              ByVal szDate As String, _
                              ByVal szTime As String)
    ''' <summary>
    ''' Signals the end of a call. It is raised by CallCompleted for serial, UDP and TCP input and
    ''' by TAPICallCompleted, with the number cut down by FixPhone.
    ''' </summary>
    Public Event CallTerminated(ByVal szLine As String, _
                                ByVal szName As String, _
                                ByVal szPhoneNumber As String, _
                                ByVal szDate As String, _
                                ByVal szTime As String)
    ''' <summary>
    ''' Raised after a tray-icon click, once BeforeCallFormDisplayed has been raised and the ringing
    ''' animation has stopped.
    ''' </summary>
    Public Event NotifyIconClicked()

    ''' <summary>
    ''' Carries any tray menu choice other than "Show", which m_objNotify_OnMenuSelection handles
    ''' itself.
    ''' </summary>
    Public Event NotifyIconMenuSelection(ByVal szSelection As String)
    ''' <summary>
    ''' Relays a click on a call in the form, adding the customer key that SetCallInformation handed
    ''' to the form.
    ''' </summary>
    Public Event CallClicked(ByVal szLine As String, _
                             ByVal szName As String, _
                             ByVal szPhoneNumber As String, _
                             ByVal szDate As String, _
                             ByVal szTime As String, _
                             ByVal szCustKey As String)
    ''' <summary>
    ''' Raised only for TCP records whose sixth field is "Answered" and from TAPICallConnected. The
    ''' TAPI path passes the number on without FixPhone.
    ''' </summary>
    Public Event CallAnswered(ByVal szLine As String, _
                             ByVal szName As String, _
                             ByVal szPhoneNumber As String, _
                             ByVal szDate As String, _
                             ByVal szTime As String)
    ''' <summary>
    ''' Raised once for each failed TCP connect step in ConnectToServer, so a single connection
    ''' attempt can raise it several times.
    ''' </summary>
    Public Event TCPIPConnectionError(ByVal szError As String)
    ''' <summary>
    ''' Carries text before any parsing. TCP raises it with the whole block read from the stream,
    ''' and ProcessIncomingCallString raises it with its untouched input.
    ''' </summary>
    Public Event CallReceivedRaw(ByVal s As String)
    ''' <summary>
    ''' Raised for records whose type is not "I" and whose start/end marker is "S". Only the line or
    ''' port is passed.
    ''' </summary>
    Public Event CallOriginated(ByVal szLine As String)
    Public Event BeforeCallFormDisplayed()
    Public Event AfterCallFormDisplayed()
    ''' <summary>
    ''' Raised by every Log call with the message already prefixed by the time, whether or not it
    ''' also reaches the event log.
    ''' </summary>
    Public Event LogEvent(ByVal szMessage As String, ByVal bError As Boolean)
#End Region


#Region "RS232 Local Data"
    ''' <summary>
    ''' COM port number that OpenConnection turns into a port name. For example, 3 becomes "COM3".
    ''' </summary>
    Private m_iPort As Integer = 1
    Private m_iBaudRate As Integer = 9600
    Private m_iDataBits As Integer = 8
    Private m_stopBits As StopBits = System.IO.Ports.StopBits.One
    Private m_parity As Parity = System.IO.Ports.Parity.None
    ''' <summary>
    ''' Passed straight to SerialPort.ReadTimeout and WriteTimeout, which take milliseconds, so the
    ''' default of 1000 is one second.
    ''' </summary>
    Private m_iTimeout As Integer = 1000
    Private m_bRS232ConnectionActive As Boolean = False
    ''' <summary>
    ''' Holds the exception message from the last failed serial open and is cleared at the start of
    ''' each serial open. Read it through PortError after Start returns False.
    ''' </summary>
    Private m_szPortError As String = ""
    Private m_szBuffer As String
    ''' <summary>
    ''' Declared WithEvents so that m_objRS232_DataReceived receives the port's DataReceived
    ''' notifications.
    ''' </summary>
    Private WithEvents m_objRS232 As SerialPort = Nothing
#End Region

#Region "TCPIP Local Data"
    Private m_szIPAddress As String = ""
    Private m_iTCPIPPort As Integer = 6100
    ''' <summary>
    ''' Shared by the reader thread and the helper methods. Those methods serialise access to the
    ''' stream by locking on this object with Monitor.
    ''' </summary>
    Private m_objTCPIPClient As TcpClient = Nothing
    ''' <summary>
    ''' Runs TCPIPThreadProc, which loops until CloseConnection aborts it.
    ''' </summary>
    Private m_thdTCPIPThread As Thread = Nothing
#End Region

#Region "TAPI Local Data"
    ''' <summary>
    ''' TAPI helper form created by EnableTAPI. It supplies DeviceList, and it calls back into the
    ''' TAPICall methods and TAPILog.
    ''' </summary>
    Private WithEvents m_objTAPI As frmCallerIDTAPI = Nothing
    Private m_szTapiDevice As String = ""
    ''' <summary>
    ''' Holds the result of SelectDevice from the last TAPI open and is exposed through TAPIRunning.
    ''' </summary>
    Private m_bRunning As Boolean = False
    ''' <summary>
    ''' Holds the last TCP connection error message. ConnectToServer clears it on each attempt, and
    ''' TCPIPThreadProc writes it to the event log when a connect fails.
    ''' </summary>
    Private m_szTAPIConnectionErrorDescription As String = ""
#End Region

#Region "UPD Data"
    ''' <summary>
    ''' Fixed to Udp here. Any other value makes InitializeUDPClient and UDPReceive throw "Protocol
    ''' not supported".
    ''' </summary>
    Private m_objUPDProtocol As ProtocolType = ProtocolType.Udp
    ''' <summary>
    ''' Holds the most recently started receive thread. Each thread handles one datagram and then
    ''' starts the next, so StopUDPThread aborts whichever is current.
    ''' </summary>
    Private m_threadUDPReceive As Threading.Thread
    ''' <summary>
    ''' Local port that the UdpClient binds to when it is first created. The default is 3520.
    ''' </summary>
    Private m_iUDPClientPort As Integer = 3520
    Private m_eUDPEncode As EncodingType = EncodingType.ASCII
    Private m_objUDPClient As UdpClient
    ''' <summary>
    ''' Starts as "any address, port 0". UdpClient.Receive overwrites it with the endpoint of each
    ''' datagram's sender.
    ''' </summary>
    Private m_objUDPServer As IPEndPoint = New IPEndPoint(System.Net.IPAddress.Any, 0)
    ''' <summary>
    ''' Byte count of the most recent datagram.
    ''' </summary>
    Private m_iUDPBytesReceived As Integer = 0
#End Region

#Region "Global Variables"
    Private m_eConnectionMethod As eCallerIDConnetionMethod = eCallerIDConnetionMethod.eNone
    ''' <summary>
    ''' When True, Start builds the form and tray icon. SetCallInformation, ShowCallInfoWindow,
    ''' StopNotifyIconAnimation and the tray handlers use them directly, so call those only after
    ''' Start has run with this set to True.
    ''' </summary>
    Private m_bShowForm As Boolean = True
    ''' <summary>
    ''' When True, Log also writes non-error messages to the event log, and the TCP reader writes
    ''' one entry per record.
    ''' </summary>
    Private m_bLogAllMessages As Boolean = False
#End Region


#Region "Form Data"
    Private WithEvents m_frmCallerID As frmCallerID = Nothing
    Private WithEvents m_objNotify As SystemTrayNotifyIcon = Nothing

#End Region

#Region "Constructor"
    Public Sub New()
        m_frmCallerID = Nothing
        m_objNotify = Nothing
    End Sub
#End Region

#Region "Dispose"
    ''' <summary>
    ''' Releases resources in this order: the connection for the current method, then the tray icon,
    ''' then the form. Each step has its own Try, so a failure shows a message box and the remaining
    ''' steps still run.
    ''' </summary>
    Public Sub Dispose()

        'Delayed is okay .. can be enabled again on object creation
        Try
            ' Acts on m_eConnectionMethod, so only the resources of the current source are
            ' released.
            CloseConnection()
        Catch ex As Exception
            ShowMessageBox("Error closing connection: " & ex.Message, _
                           MsgBoxStyle.Exclamation, _
                           "Caller ID Dispose")
        End Try

        'Kill Notification icon
        Try
            If m_objNotify IsNot Nothing Then
                m_objNotify.Dispose()
            End If
            m_objNotify = Nothing
        Catch ex As Exception
            ShowMessageBox("Error disposing notify: " & ex.Message, _
                           MsgBoxStyle.Exclamation, _
                           "Caller ID Dispose")
        End Try

        'Close down Caller ID Window
        Try
            If Not m_frmCallerID Is Nothing Then
                m_frmCallerID.Dispose()
            End If
            m_frmCallerID = Nothing
        Catch ex As Exception
            ShowMessageBox("Error disposing caller ID: " & ex.Message, _
                           MsgBoxStyle.Exclamation, _
                           "Caller ID Dispose")
        End Try



    End Sub
#End Region

#Region "Properties"

    Public Property LogAllMessages() As Boolean
        Get
            Return m_bLogAllMessages
        End Get
        Set(value As Boolean)
            m_bLogAllMessages = value
        End Set
    End Property

    ''' <summary>
    ''' Set the port the CallerID monitor is to monitor
    ''' </summary>
    Public Property Port() As Integer
        Get
            Port = m_iPort
        End Get
        Set(ByVal Value As Integer)
            ' Setting Port switches the source to serial and overrides an earlier IPAddress,
            ' UDPClientPort or EnableTAPI choice. Set the property that selects the source last.
            m_iPort = Value
            m_eConnectionMethod = eCallerIDConnetionMethod.eSerial
        End Set
    End Property

    ''' <summary>
    ''' Set the baude rate the CallerID monitor is to monitor at
    ''' </summary>
    Public Property BaudRate() As Integer
        Get
            BaudRate = m_iBaudRate
        End Get

        Set(ByVal Value As Integer)
            m_iBaudRate = Value
        End Set
    End Property

    ''' <summary>
    ''' Set the number of Data bits.
    ''' </summary>
    Public Property DataBits() As Integer
        Get
            DataBits = m_iDataBits
        End Get

        Set(ByVal Value As Integer)
            m_iDataBits = Value
        End Set
    End Property

    ''' <summary>
    ''' Set the number of stop bits.
    ''' </summary>
    Public Property StopBits() As Integer
        Get
            ' m_stopBits is only ever assigned One or Two, by its default and by this setter, so
            ' this getter returns 1 or 2.
            Dim res As Integer
            Select Case (m_stopBits)
                Case System.IO.Ports.StopBits.One
                    res = 1
                Case System.IO.Ports.StopBits.Two
                    res = 2
            End Select

            Return res
        End Get

        Set(ByVal Value As Integer)
            ' Any value other than 1 or 2, such as 0 or 3, falls back to one stop bit.
            Select Case Value
                Case 1
                    m_stopBits = System.IO.Ports.StopBits.One
                Case 2
                    m_stopBits = System.IO.Ports.StopBits.Two
                Case Else
                    m_stopBits = System.IO.Ports.StopBits.One
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Set the Parity
    ''' </summary>
    Public Property Parity() As String
        Get
            ' The setter never assigns Space, so this getter yields "O", "E", "M" or "N".
            Select Case (m_parity)
                Case System.IO.Ports.Parity.Odd
                    Return "O"
                Case System.IO.Ports.Parity.Even
                    Return "E"
                Case System.IO.Ports.Parity.Mark
                    Return "M"
                Case System.IO.Ports.Parity.None
                    Return "N"
                Case Else
                    Return ""
            End Select

        End Get

        Set(ByVal Value As String)
            ' The match is case-sensitive. For example, "o" or "S" falls to Case Else and gives no
            ' parity.
            Select Case Value
                Case "O"
                    m_parity = System.IO.Ports.Parity.Odd
                Case "E"
                    m_parity = System.IO.Ports.Parity.Even
                Case "M"
                    m_parity = System.IO.Ports.Parity.Mark
                Case "N"
                    m_parity = System.IO.Ports.Parity.None
                Case Else
                    m_parity = System.IO.Ports.Parity.None
            End Select

        End Set

    End Property
    ''' <summary>
    ''' Set the number of seconds before we decide the port has timed out
    ''' </summary>
    Public Property Timeout() As Integer
        Get
            Timeout = m_iTimeout
        End Get

        Set(ByVal Value As Integer)
            m_iTimeout = Value
        End Set
    End Property

    ''' <summary>
    ''' Get the com port error
    ''' </summary>
    Public ReadOnly Property PortError() As String
        Get
            ' Holds the message recorded by OpenConnection when a serial open fails.
            PortError = m_szPortError
        End Get
    End Property
    
    ''' <summary>
    ''' Set the IP Address the CallerID monitor is connecting to
    ''' </summary>
    Public Property IPAddress() As String
        Get
            IPAddress = m_szIPAddress
        End Get
        Set(ByVal Value As String)
            ' Accepts either a literal IP address or a host name, because ConnectToServer tries
            ' IPAddress.Parse first and then DNS. Setting it switches the source to TCP.
            m_szIPAddress = Value
            m_eConnectionMethod = eCallerIDConnetionMethod.eTCPIP
        End Set
    End Property

    ''' <summary>
    ''' Set the TCP/IP Port the CallerID monitor is connecting to
    ''' </summary>
    Public Property TCPIPPort() As Integer
        Get
            TCPIPPort = m_iTCPIPPort
        End Get

        Set(ByVal Value As Integer)
            m_iTCPIPPort = Value
        End Set
    End Property

    ''' <summary>
    ''' Set if the window is displayed when a call comes in
    ''' </summary>
    Public Property ShowForm() As Boolean
        Get
            Return m_bShowForm
        End Get
        Set(ByVal value As Boolean)
            m_bShowForm = value
        End Set
    End Property
#End Region

#Region "TAPI Properties"

    ''' <summary>
    ''' Is TAPI running or not
    ''' </summary>
    Public ReadOnly Property TAPIRunning() As Boolean
        Get
            Return m_bRunning
        End Get
    End Property

    '''<summary>
    ''' Set The Tapi Device to monitor
    ''' </summary>
    Public Property TAPIDevice() As String
        Get
            TAPIDevice = m_szTapiDevice
        End Get
        Set(ByVal Value As String)
            m_szTapiDevice = Value
        End Set
    End Property

    ''' <summary>
    ''' Get the list of modems
    ''' </summary>
    Public ReadOnly Property TAPIDeviceList() As String()
        Get
            ' Returns Nothing until EnableTAPI has created the helper form.
            If m_objTAPI Is Nothing Then
                Return Nothing
            Else
                Return m_objTAPI.DeviceList
            End If
        End Get

    End Property

#End Region

#Region "UDP Properties"

    Public Property UDPClientPort() As Integer
        Get
            Return m_iUDPClientPort
        End Get
        Set(ByVal value As Integer)
            ' Setting the UDP port switches the source to UDP. The new port takes effect only when
            ' a fresh UdpClient is created.
            m_iUDPClientPort = value
            m_eConnectionMethod = eCallerIDConnetionMethod.eUDP
        End Set
    End Property


#End Region

#Region "Start/End"
    ''' <summary>
    ''' Builds the tray icon and form only when ShowForm is True, then opens the connection. The
    ''' form is shown only if OpenConnection succeeds. The Boolean result is OpenConnection's
    ''' result, and exceptions that OpenConnection rethrows reach the caller.
    ''' </summary>
    Public Function Start() As Boolean

        If m_bShowForm = True Then

            m_frmCallerID = New frmCallerID()
            ' Animation frames for the tray icon: nine copies of the PhoneNormal image (indices 0
            ' to 8), followed by PhoneLeft and PhoneRight images at indices 9 to 16.
            Dim rgIcon(17) As Icon
            rgIcon(0) = GetEmbeddedIcon("PhoneNormal.ico")
            rgIcon(1) = GetEmbeddedIcon("PhoneNormal.ico")
            rgIcon(2) = GetEmbeddedIcon("PhoneNormal.ico")
            rgIcon(3) = GetEmbeddedIcon("PhoneNormal.ico")
            rgIcon(4) = GetEmbeddedIcon("PhoneNormal.ico")
            rgIcon(5) = GetEmbeddedIcon("PhoneNormal.ico")
            rgIcon(6) = GetEmbeddedIcon("PhoneNormal.ico")
            rgIcon(7) = GetEmbeddedIcon("PhoneNormal.ico")
            rgIcon(8) = GetEmbeddedIcon("PhoneNormal.ico")
            rgIcon(9) = GetEmbeddedIcon("PhoneLeft.ico")
            rgIcon(10) = GetEmbeddedIcon("PhoneRight.ico")
            rgIcon(11) = GetEmbeddedIcon("PhoneRight.ico")
            rgIcon(12) = GetEmbeddedIcon("PhoneLeft.ico")
            rgIcon(13) = GetEmbeddedIcon("PhoneRight.ico")
            rgIcon(14) = GetEmbeddedIcon("PhoneLeft.ico")
            rgIcon(15) = GetEmbeddedIcon("PhoneRight.ico")
            rgIcon(16) = GetEmbeddedIcon("PhoneLeft.ico")

            ' The first frame serves as the resting icon, and the whole array is handed over as
            ' the animation frames.
            m_objNotify = New SystemTrayNotifyIcon(True, _
                                                   "ESC Phone Monitor", _
                                                       rgIcon(0), _
                                                       rgIcon)

            m_objNotify.AnimateTime = 50

            ' "Show" is handled inside m_objNotify_OnMenuSelection. Any other option added later
            ' would reach callers through NotifyIconMenuSelection.
            m_objNotify.AddContextMenuOption("Show")

        End If

        ' For TCP and UDP, True means only that the background thread started, not that any data
        ' source has been reached.
        If OpenConnection() Then
            
            If m_bShowForm = True Then
                m_frmCallerID.Show()
            End If

            Return True
        Else
            Return False
        End If

    End Function
#End Region

#Region "Enable"
    ''' <summary>
    ''' Switches the source to TAPI and creates the helper form with a back-reference to this
    ''' object, so it can call TAPICallReceived and the related methods. Call it before Start and
    ''' before reading TAPIDeviceList. Failures in Init are logged and rethrown as a new exception
    ''' that carries only the message text.
    ''' </summary>
    Public Sub EnableTAPI()
        Try
            m_eConnectionMethod = eCallerIDConnetionMethod.eTAPI
            m_objTAPI = New frmCallerIDTAPI

            With m_objTAPI
                .ParentObject = Me
                .Init()
            End With
        Catch ex As Exception
            Dim ex2 As String = "Error Enabling TAPI:" & ex.Message
            Log(ex2, True)
            Throw New Exception(ex2)
        End Try
    End Sub
#End Region

#Region "Open Connection"
    ''' <summary>
    ''' Dispatches on m_eConnectionMethod. The serial and TAPI branches open synchronously and
    ''' report the real outcome. The TCP and UDP branches return as soon as their thread starts.
    ''' Unexpected exceptions are logged as errors and rethrown with a prefix.
    ''' </summary>
    Private Function OpenConnection() As Boolean
        Try

            Select Case m_eConnectionMethod

                Case eCallerIDConnetionMethod.eNone
                    Return False

                Case eCallerIDConnetionMethod.eSerial

                    m_szPortError = ""
                    ' A new SerialPort is created on every open, replacing any earlier instance in
                    ' m_objRS232.
                    m_objRS232 = New SerialPort
                    Try

                        With m_objRS232
                            ' Trim removes nothing from an integer's text, so the name is "COM"
                            ' followed directly by the number.
                            .PortName = "COM" & m_iPort.ToString.Trim()
                            .BaudRate = m_iBaudRate
                            .DataBits = m_iDataBits
                            .StopBits = m_stopBits
                            .Parity = m_parity
                            .WriteTimeout = m_iTimeout
                            .ReadTimeout = m_iTimeout

                            If .IsOpen Then .Close()

                            .Open()
                            ' DTR and RTS are raised only after Open, because the port must be
                            ' open before these lines are driven.
                            .DtrEnable = True
                            .RtsEnable = True

                            ' Writes "R" and then "O", each followed by a one-second sleep. This
                            ' makes Start block for about two seconds on the serial path.
                            .Write("R")
                            Thread.Sleep(1000)

                            .Write("O")
                            Thread.Sleep(1000)
                        End With

                        ' Reached only when every step above succeeded. Any exception instead
                        ' leaves the flag False and puts its message in m_szPortError.
                        m_bRS232ConnectionActive = True

                    Catch ex As Exception
                        m_szPortError = ex.Message
                        m_bRS232ConnectionActive = False
                    End Try

                    Return m_bRS232ConnectionActive

                Case eCallerIDConnetionMethod.eTAPI
                    With m_objTAPI
                        ' Uses m_objTAPI without a check, so EnableTAPI must have run first. The
                        ' Boolean from SelectDevice becomes m_bRunning, which TAPIRunning reports.
                        m_bRunning = .SelectDevice(m_szTapiDevice)

                        If m_bRunning = False Then
                            Log("Unable to start TAPI monitoring.  Device: " & m_szTapiDevice & " Error:" & .ErrorDescription, True)
                        Else
                            Log("TAPI monitoring started.  Device: " & m_szTapiDevice, False)
                        End If
                    End With

                    Return m_bRunning

                Case eCallerIDConnetionMethod.eTCPIP
                    Try

                        ' The thread runs TCPIPThreadProc, which connects, reads and reconnects on
                        ' its own. This branch therefore returns True at once, before any connect
                        ' attempt.
                        m_thdTCPIPThread = New Thread(AddressOf TCPIPThreadProc)
                        m_thdTCPIPThread.Name = "CalledIDThread"
                        m_thdTCPIPThread.Priority = ThreadPriority.Normal
                        m_thdTCPIPThread.Start()
                        Return True
                    Catch ex As Exception
                        Return False
                    End Try

                Case eCallerIDConnetionMethod.eUDP
                    Try
                        ' Binds the UdpClient and starts the first receive thread. A bind failure,
                        ' for example when the port is already in use, makes this branch return
                        ' False.
                        StartUDPThread()
                        Return True
                    Catch ex As Exception
                        Return False
                    End Try

            End Select

            ' Reached only if m_eConnectionMethod holds a value outside the five Case branches,
            ' each of which returns above.
            Return False

        Catch ex As Exception
            Dim ex2 As String = "Error Opening Caller ID Connection:" & ex.Message
            Log(ex2, True)
            Throw New Exception(ex2)
        End Try
    End Function

#End Region


#Region "Close Connection"
    ''' <summary>
    ''' Releases only what belongs to the current source. The serial branch exits early when no port
    ''' was ever created.
    ''' </summary>
    Private Sub CloseConnection()
        Select Case m_eConnectionMethod

            Case eCallerIDConnetionMethod.eNone
                'do nothing

            Case eCallerIDConnetionMethod.eSerial
                If m_objRS232 Is Nothing Then Exit Sub

                Try
                    m_objRS232.Close()
                Catch ex As Exception
                End Try

                m_objRS232 = Nothing
                m_bRS232ConnectionActive = False

            Case eCallerIDConnetionMethod.eTAPI
                If Not m_objTAPI Is Nothing Then
                    m_objTAPI.Dispose()
                    m_objTAPI = Nothing
                End If

            Case eCallerIDConnetionMethod.eTCPIP
                If m_thdTCPIPThread IsNot Nothing Then
                    ' The reader thread is stopped before the client is closed. Otherwise its loop
                    ' would reconnect after its five-second pause.
                    m_thdTCPIPThread.Abort()
                    m_thdTCPIPThread = Nothing
                End If

                'Kill off the TCP/IP Client
                If Not m_objTCPIPClient Is Nothing Then
                    m_objTCPIPClient.Close()
                    m_objTCPIPClient = Nothing
                End If

            Case eCallerIDConnetionMethod.eUDP
                StopUDPThread()

        End Select
    End Sub
#End Region

#Region "UDP"

    ''' <summary>
    ''' Creates the UdpClient only if none exists, bound to m_iUDPClientPort. It is reused until
    ''' StopUDPThread closes it and sets it to Nothing.
    ''' </summary>
    Private Sub InitializeUDPClient()
        Select Case m_objUPDProtocol
            Case ProtocolType.Udp
                If m_objUDPClient Is Nothing Then
                    m_objUDPClient = New UdpClient(m_iUDPClientPort)
                End If
            Case Else
                Throw New Exception("Protocol not supported")
        End Select
    End Sub

    ''' <summary>
    ''' Each call starts one new thread, and that thread handles one datagram. UDPReceive calls this
    ''' again at its end, which keeps reception going as a chain of threads.
    ''' </summary>
    Private Sub InitializeUDPThread()
        Try

            m_threadUDPReceive = New Threading.Thread(AddressOf UDPReceive)
            m_threadUDPReceive.Start()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The client must exist before the thread starts, because UDPReceive calls Receive on it
    ''' immediately.
    ''' </summary>
    Private Sub StartUDPThread()
        InitializeUDPClient()
        InitializeUDPThread()
    End Sub

    ''' <summary>
    ''' Closing the client makes a pending Receive fail. UDPReceive's Catch then exits without
    ''' starting another thread, so the chain ends. Any error here is ignored.
    ''' </summary>
    Private Sub StopUDPThread()
        Try

            m_threadUDPReceive.Abort()

            If m_objUDPClient IsNot Nothing Then
                m_objUDPClient.Close()
                m_objUDPClient = Nothing
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Blocks for one datagram, drops every byte before the first "$", decodes the rest with the
    ''' chosen encoding and passes it to ProcessIncomingCallString, then starts the next receive
    ''' thread. A failed Receive ends the chain without logging.
    ''' </summary>
    Private Sub UDPReceive()

        Dim rec() As Byte
        Try
            Select Case m_objUPDProtocol
                Case ProtocolType.Udp
                    rec = m_objUDPClient.Receive(m_objUDPServer)
                    m_iUDPBytesReceived = rec.Length
                Case Else
                    Throw New Exception("Protocol not supported")
            End Select
        Catch ex As Exception
            Exit Sub
        End Try
        'rec(0) is the start of text, rec(0)  = 2 is control



        Dim iStartByte As Integer = 0
        ' Finds the index of the first "$". For a datagram that begins with byte 2 followed by
        ' "$01 I S ...", iStartByte is 1. With no "$" at all, iStartByte ends at rec.Length and
        ' nothing is copied.
        For Each b As Byte In rec
            If b = &H24 Then '$ sign - start of string
                Exit For
            End If
            iStartByte = iStartByte + 1
        Next
        ' rec2 has rec.Length + 1 elements, and the tail left unused by the copy stays zero. Those
        ' zero bytes decode to null characters, which ProcessIncomingCallString strips. A datagram
        ' without "$" therefore decodes to nulls only and is logged as Unknown Format.
        Dim rec2() As Byte = New Byte(rec.Length) {}
        Array.Copy(rec, iStartByte, rec2, 0, rec.Length - iStartByte)

        Dim szBuffer As String = ""

        Select Case m_eUDPEncode
            Case EncodingType.Default
                szBuffer = Encoding.[Default].GetString(rec2)
            Case EncodingType.ASCII
                szBuffer = Encoding.ASCII.GetString(rec2)
            Case EncodingType.Unicode
                szBuffer = Encoding.Unicode.GetString(rec2)
            Case EncodingType.UTF7
                szBuffer = Encoding.UTF7.GetString(rec2)
            Case EncodingType.UTF8
                szBuffer = Encoding.UTF8.GetString(rec2)
            Case Else
                Throw New Exception("Bad Encoding")
        End Select

        ProcessIncomingCallString(szBuffer)

        ' The next receive thread starts only after parsing returns, so datagrams are handled one
        ' at a time in arrival order.
        InitializeUDPThread()


    End Sub
#End Region

#Region "TCP/IP"

    ''' <summary>
    ''' Runs for the life of the connection. The outer loop connects, the inner loop reads until an
    ''' error or a silent spell, and every disconnect or failed connect is followed by a five-second
    ''' pause and a new attempt.
    ''' </summary>
    Private Sub TCPIPThreadProc()
        While True

            If ConnectToServer() Then

                Dim iLastData As DateTime = Now

                'Spend all our time reading data from the server
                'then process the data
                While True

                    ' WaitForDataArrival polls until more than 30 seconds have passed, which in
                    ' practice is about 31 seconds. Receiving data resets iLastData, the reference
                    ' for the 60-second cutoff below.
                    If WaitForDataArrival(30) Then
                        iLastData = Now

                        Dim szData As String = GetDataFromServer()

                        ' A block whose text is exactly "Ping" is dropped without raising any
                        ' event.
                        If szData = "Ping" Then
                            'This is just data so we can discard it and re-wait for data
                        Else

                            Dim rgData As String()

                            Log("Raising event CallReceivedRaw(" & szData & ")", False)
                            RaiseEvent CallReceivedRaw(szData)
                            Log("Event Complete CallReceivedRaw(" & szData & ")", False)
                            ' Expected fields are line, name, number, date, time and status, in
                            ' that order. For example, "3|A|B|C|D|Completed" goes to CallCompleted
                            ' with line "3".
                            rgData = szData.Split("|")

                            Try


                                ' A block with fewer than six fields throws here. The Catch writes
                                ' it to the event log and leaves the inner loop, which closes the
                                ' connection and reconnects.
                                If rgData(5) = "Answered" Then
                                    Log("Raising event CallAnswered(" & rgData(0) & "," & rgData(1) & "," & rgData(2) & "," & rgData(3) & "," & rgData(4) & ")", False)
                                    RaiseEvent CallAnswered(rgData(0), rgData(1), rgData(2), rgData(3), rgData(4))
                                    Log("Event Complete CallAnswered(" & rgData(0) & "," & rgData(1) & "," & rgData(2) & "," & rgData(3) & "," & rgData(4) & ")", False)
                                    If m_bLogAllMessages = True Then
                                        WriteToEventLog("TCP/IP Answered  " & rgData(0) & " " & rgData(1) & " " & rgData(2), "ESC Caller ID Service", EventLogEntryType.Information, "ESC Caller ID Service")
                                    End If
                                ElseIf rgData(5) = "Completed" Then
                                    CallCompleted(rgData(0), rgData(1), rgData(2), rgData(3), rgData(4))
                                    If m_bLogAllMessages = True Then
                                        WriteToEventLog("TCP/IP Complete  " & rgData(0) & " " & rgData(1) & " " & rgData(2), "ESC Caller ID Service", EventLogEntryType.Information, "ESC Caller ID Service")
                                    End If
                                Else
                                    ' Any status other than "Answered" or "Completed", including
                                    ' an empty one, counts as an incoming call.
                                    IncomingCall(rgData(0), rgData(1), rgData(2), rgData(3), rgData(4))
                                    If m_bLogAllMessages = True Then
                                        WriteToEventLog("TCP/IP Incoming call  " & rgData(0) & " " & rgData(1) & " " & rgData(2), "ESC Caller ID Service", EventLogEntryType.Information, "ESC Caller ID Service")
                                    End If
                                End If
                            Catch ex As Exception
                                WriteToEventLog("TCP/IP Incoming error. Error:" & ex.Message & " Raw Data:" & szData, "ESC Caller ID Service", EventLogEntryType.Error, "ESC Caller ID Service")
                                Exit While
                            End Try

                        End If

                        ' Watch out for lack of data for over 60 
                    Else

                        ' When no data arrives within the wait, "Ping" is written under the client
                        ' lock. A failed write releases the lock and drops the connection.
                        System.Threading.Monitor.Enter(m_objTCPIPClient)
                        Try
                            Dim rgData() As Byte = Text.Encoding.Default.GetBytes("Ping")
                            Me.m_objTCPIPClient.GetStream.Write(rgData, 0, rgData.Length)
                        Catch ex As Exception
                            System.Threading.Monitor.Exit(m_objTCPIPClient)
                            Exit While
                        End Try
                        System.Threading.Monitor.Exit(m_objTCPIPClient)

                    End If

                    ' A ping does not reset iLastData. If the server sends nothing, a wait ends at
                    ' about 31 seconds, a second wait at about 62 seconds, and this test then ends
                    ' the connection, so a silent connection is recycled roughly every minute.
                    If DateTime.Compare(iLastData.AddSeconds(60), Now) < 0 Then
                        Exit While
                    End If
                    Thread.Sleep(250)

                End While

                ' Closes the stream and the client and sets the client to Nothing, so
                ' ConnectToServer creates a new TcpClient on the next pass.
                CloseServerConnection()

            Else
                ' Writes the error recorded by ConnectToServer, which is empty when the address
                ' was too short to try.
                WriteToEventLog("Unable to connect via TCP/IP to Caller ID Service. Error:" & m_szTAPIConnectionErrorDescription, "ESC Caller ID Service", EventLogEntryType.Error, "ESC Caller ID Service")
            End If

            Thread.Sleep(5000)

        End While
    End Sub

    ''' <summary>
    ''' Usually m_objTCPIPClient is Nothing on entry, because CloseServerConnection and failed
    ''' attempts clear it, so a new TcpClient is created. Returns True only after a successful
    ''' Connect.
    ''' </summary>
    Private Function ConnectToServer() As Boolean
        Dim bConnected As Boolean = False
        m_szTAPIConnectionErrorDescription = ""


        Try
            If m_objTCPIPClient Is Nothing Then
                m_objTCPIPClient = New TcpClient

            Else

                Try
                    m_objTCPIPClient.Close()
                Catch ex As Exception
                End Try

            End If

        Catch ex As Exception
            m_szTAPIConnectionErrorDescription = ex.Message
            Return False
        End Try

        ' Addresses of four characters or fewer after trimming are not tried at all. For example,
        ' "" or "abcd" gives False without raising TCPIPConnectionError.
        If Trim(m_szIPAddress).Length > 4 Then

            Try
                ' A literal address is tried first. A host name fails this Parse, which raises
                ' TCPIPConnectionError once before DNS resolution is tried below.
                Dim objIP As System.Net.IPAddress = System.Net.IPAddress.Parse(m_szIPAddress)

                Dim objIPep As New System.Net.IPEndPoint(objIP, m_iTCPIPPort)
                m_objTCPIPClient.Connect(objIPep)

                bConnected = True

            Catch ex2 As Exception

                bConnected = False
                m_szTAPIConnectionErrorDescription = ex2.Message
                Log("Raising Event TCPIPConnectionError(" & ex2.Message & ")", True)
                RaiseEvent TCPIPConnectionError(ex2.Message)
                Log("Event Complete TCPIPConnectionError(" & ex2.Message & ")", True)

            End Try

            If bConnected = False Then

                Try

                    Dim objHostInfo As IPHostEntry = Dns.GetHostEntry(m_szIPAddress)

                    Dim objIP As System.Net.IPAddress
                    ' Tries each resolved address in turn and stops at the first one that
                    ' connects. Every failed address raises its own TCPIPConnectionError.
                    For Each objIP In objHostInfo.AddressList
                        Dim objIPep As New System.Net.IPEndPoint(objIP, Me.m_iTCPIPPort)

                        Try
                            m_objTCPIPClient.Connect(objIPep)
                            bConnected = True
                            Exit For

                        Catch ex2 As Exception
                            m_szTAPIConnectionErrorDescription = ex2.Message
                            Log("Raising Event TCPIPConnectionError(" & ex2.Message & ")", True)
                            RaiseEvent TCPIPConnectionError(ex2.Message)
                            Log("Event Complete TCPIPConnectionError(" & ex2.Message & ")", True)
                        End Try


                    Next

                Catch ex3 As Exception
                    m_szTAPIConnectionErrorDescription = ex3.Message
                    Log("Raising Event TCPIPConnectionError(" & ex3.Message & ")", True)
                    RaiseEvent TCPIPConnectionError(ex3.Message)
                    Log("Event Complete TCPIPConnectionError(" & ex3.Message & ")", True)
                End Try

            End If

        End If

        ' After a failure the client is cleared, so the next attempt starts from a new TcpClient.
        If bConnected = False Then
            m_objTCPIPClient = Nothing
        End If

        Return bConnected

    End Function

    ''' <summary>
    ''' Public, so callers can drop the current TCP connection. While the reader thread is running,
    ''' it reconnects after its pause. The field is set to Nothing even when closing throws.
    ''' </summary>
    Public Sub CloseServerConnection()
        If m_objTCPIPClient IsNot Nothing Then

            Try
                'When the socket is not connected, GetStream returns Nothing 
                'so we close the socket here rather than in the arbitrary earlier close
                'routine, as the socket only needs closing once.
                'See Bug#3134

                Monitor.Enter(m_objTCPIPClient)
                ' Both closes happen inside the client lock so they cannot interleave with a read,
                ' a wait or a ping on the same stream.
                m_objTCPIPClient.GetStream.Close()
                m_objTCPIPClient.Close()
                Monitor.Exit(m_objTCPIPClient)

            Catch ex As Exception
                'Ignore any errors on closing in case the server closed the connection

            End Try
            m_objTCPIPClient = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Encodes with Encoding.Default and writes under the client lock. Exceptions propagate to the
    ''' caller, so the returned value is True whenever the method returns.
    ''' </summary>
    Private Function SendDataToServer(ByVal szXML As String) As Boolean
        Dim bReturn As Boolean = True

        Dim rgData() As Byte = Text.Encoding.Default.GetBytes(szXML.ToCharArray())
        Monitor.Enter(m_objTCPIPClient)
        m_objTCPIPClient.GetStream.Write(rgData, 0, rgData.Length)
        Monitor.Exit(m_objTCPIPClient)

        Return bReturn
    End Function

    ''' <summary>
    ''' Performs a single Read of up to 32,767 bytes and decodes them with Encoding.Default.
    ''' Whatever that one read returns is treated as one block. Any failure yields "".
    ''' </summary>
    Private Function GetDataFromServer() As String
        Dim szResponse As String = ""

        Try
            Dim rgData(32767) As Byte

            Monitor.Enter(m_objTCPIPClient)
            Try
                Dim iByteCount As Integer = m_objTCPIPClient.GetStream.Read(rgData, 0, rgData.Length - 1)
                szResponse = System.Text.Encoding.Default.GetString(rgData, 0, iByteCount)
            Catch ex As Exception
            Finally
                Monitor.Exit(m_objTCPIPClient)
            End Try

        Catch ex As Exception
        End Try


        Return szResponse
    End Function

    ''' <summary>
    ''' Polls DataAvailable every 500 ms while holding the client lock, and gives up once DateDiff
    ''' reports more than waitSeconds whole seconds. If the client is Nothing or its stream cannot
    ''' be obtained, the Catch returns False.
    ''' </summary>
    Private Function WaitForDataArrival(ByVal waitSeconds As Long) As Boolean
        Try
            Dim iStart As DateTime = Now

            Monitor.Enter(m_objTCPIPClient)
            While m_objTCPIPClient.GetStream.DataAvailable = False
                Thread.Sleep(500)

                Dim iDuration = DateDiff(DateInterval.Second, iStart, Now)

                If iDuration > waitSeconds Then
                    'time has expired
                    Monitor.Exit(m_objTCPIPClient)
                    Return False
                End If
            End While

            Dim bDataAvailable As Boolean = m_objTCPIPClient.GetStream.DataAvailable
            Monitor.Exit(m_objTCPIPClient)
            Return bDataAvailable

        Catch ex As Exception
            If m_objTCPIPClient IsNot Nothing Then
                Monitor.Exit(m_objTCPIPClient)
            End If
            Return False

        End Try
    End Function
#End Region

#Region "ProcessIncomingCallString"
    ''' <summary>
    ''' Cleans the text, then splits it on runs of spaces. Ten or more tokens select the first
    ''' record layout, five to nine the second, and fewer are logged as an unknown format. Public,
    ''' so callers can feed records from elsewhere; serial and UDP input arrive here.
    ''' </summary>
    Public Sub ProcessIncomingCallString(ByVal szIncoming As String)

        RaiseEvent CallReceivedRaw(szIncoming)
        Log("ProcessIncomingCallString incoming '" & szIncoming, False)

        'See if there is a CRLF in the middle of the name - remove it if there is
        szIncoming = szIncoming.Replace(ControlChars.CrLf, "")
        szIncoming = szIncoming.Replace(ControlChars.Lf, "")
        szIncoming = szIncoming.Replace(ControlChars.Cr, "")
        szIncoming = szIncoming.Replace(ControlChars.NullChar, "")

        ' Removes every character outside the 7-bit ASCII range, so accented letters in names are
        ' lost rather than kept.
        szIncoming = System.Text.RegularExpressions.Regex.Replace(szIncoming, "[^\u0000-\u007F]", "")

        ' Turns a space after a colon or slash into "0". For example, "10: 5 PM" becomes "10:05
        ' PM", so padded fields do not split into extra tokens.
        szIncoming = szIncoming.Replace(": ", ":0")
        szIncoming = szIncoming.Replace("/ ", "/0")

        Dim szFormatted As String = szIncoming.Trim()

        ' Replaces runs of 20 spaces down to 1 space, longest first, so each run becomes a single
        ' "~". For example, "A   B C" becomes "A~B~C". Going shortest first would turn three
        ' spaces into "~~~" and create empty tokens.
        For iCount As Integer = 20 To 1 Step -1
            Dim szBuilder As String = ""
            Dim szPad As String = szBuilder.PadLeft(iCount, " ")
            szFormatted = szFormatted.Replace(szPad, "~")
        Next

        ' A run of more than 20 spaces leaves "~~" and therefore an empty token. For example, 25
        ' spaces become "~" followed by a "~" for the remaining 5.
        Dim rgTokens As String() = szFormatted.Split("~")

        ' Token layout for this format: 0 port, 1 type, 2 start or end marker, 3 an integer
        ' checked with CInt, 4 and 5 further fields, 6 date, 7 time, 8 AM or PM, 9 phone, and 10
        ' onward the name. A non-numeric token 3 throws and is logged with no event raised.
        If rgTokens.Length >= 10 Then
            'incoming is the 'cp3k' type format
            Log("ProcessIncomingCallString - CallerID.com Format", False)
            Try
                Dim szPort As String = rgTokens(0)
                ' A port such as "$01" is cut to its last two characters, giving "01".
                If Left(szPort, 1) = "$" Then
                    szPort = Right(szPort, 2)
                End If
                Dim szType As String = rgTokens(1)
                Dim szIncomingStart As String = rgTokens(2)
                Dim iBearer As Integer = CInt(rgTokens(3))
                Dim szCallerNumber As String = rgTokens(4)
                Dim szCallerPort As String = rgTokens(5)
                Dim szMonth As String = rgTokens(6)
                Dim szTime As String = rgTokens(7)
                Dim szPeriod As String = rgTokens(8)

                Dim szPhone As String = rgTokens(9)

                Dim szName As String
                ' With exactly ten tokens there is no index 10, so the name becomes "UNKNOWN".
                Try
                    szName = rgTokens(10)
                Catch ex2 As Exception
                    szName = "UNKNOWN"
                End Try
                'Just in case they have 3 chars for the month - Bug 3571
                If rgTokens.Length > 11 Then
                    ' A name that contained spaces arrives as several tokens, which are rejoined
                    ' with single spaces. For example, tokens "SMITH" and "JOHN" give "SMITH
                    ' JOHN".
                    For iCount As Integer = 11 To rgTokens.Length - 1
                        szName = szName & " " & rgTokens(iCount)
                    Next
                End If

                Log("Valid incoming call:", False)
                Log("   Date:" & szMonth, False)
                Log("   Time:" & szTime & " " & szPeriod, False)
                Log("   Number:" & szPhone, False)
                Log("   Name:" & szName, False)

                ' Type "I" with "S" goes to IncomingCall, and with "E" to CallCompleted. Any other
                ' type with "S" raises CallOriginated with only the port, and with "E" goes to
                ' CallCompleted. Any other marker is logged as an error and raises nothing.
                If szType = "I" Then
                    If szIncomingStart = "S" Then
                        Log("Raising event IncomingCall(" & szPort & ")", False)
                        IncomingCall(szPort, szName, szPhone, szMonth, szTime & " " & szPeriod)
                        Log("Event Complete IncomingCall(" & szPort & ")", False)
                    ElseIf szIncomingStart = "E" Then
                        Log("Raising event CallCompleted(" & szPort & ")", False)
                        CallCompleted(szPort, szName, szPhone, szMonth, szTime & " " & szPeriod)
                        Log("Event Complete CallCompleted(" & szPort & ")", False)
                    Else
                        'dont raise a call received or call completed event
                        Log("Unknown Start/End  " & szIncoming, True)
                    End If
                Else
                    If szIncomingStart = "S" Then
                        Log("Raising event CallOriginated(" & szPort & ")", False)
                        RaiseEvent CallOriginated(szPort)
                        Log("Event Complete CallOriginated(" & szPort & ")", False)
                    ElseIf szIncomingStart = "E" Then
                        Log("Raising event CallCompleted(" & szPort & "," & szName & "," & szPhone & "," & szMonth & "," & szTime & " " & szPeriod & ")", False)
                        CallCompleted(szPort, szName, szPhone, szMonth, szTime & " " & szPeriod)
                        Log("Event Complete CallCompleted(" & szPort & "," & szName & "," & szPhone & "," & szMonth & "," & szTime & " " & szPeriod & ")", False)
                    Else
                        'dont raise a call received or call completed event
                        Log("Unknown Start/End  " & szIncoming, True)
                    End If
                End If
            Catch ex As Exception
                Log("Exception processing caller.id format. Error:" & ex.Message, True)
            End Try

        ElseIf rgTokens.Length >= 5 Then
            'incoming is the 'TCI type format
            Log("ProcessIncomingCallString - TCI Format", False)
            Try

                ' Token layout for this format: 0 port, 1 date, 2 time, 3 AM or PM, 4 phone, and 5
                ' onward the name. With exactly five tokens, index 5 throws, the failure is logged
                ' and no event is raised.
                Dim szPort As String = rgTokens(0)
                If Left(szPort, 1) = "$" Then
                    szPort = Right(szPort, 2)
                End If
                ' Normalises the port through an integer, so "$01" becomes "01" and then "1". A
                ' non-numeric port throws and the record is dropped with a log entry.
                szPort = CInt(szPort).ToString()

                ' Spaces inside the date token are removed, so "1 2" becomes "12".
                Dim szMonth As String = rgTokens(1).Replace(" ", "").Trim()
                Dim szTime As String = rgTokens(2).Trim().Replace(": ", ":0")
                Dim szPeriod As String = rgTokens(3).Trim()
                Dim szPhone As String = rgTokens(4).Trim()

                Dim szName As String = rgTokens(5).Trim()
                'Just in case they have 3 chars for the month - Bug 3571
                If rgTokens.Length > 5 Then
                    For iCount As Integer = 6 To rgTokens.Length - 1
                        szName = szName & " " & rgTokens(iCount)
                    Next
                End If

                Log("Valid incoming call:", False)
                Log("   Date:" & szMonth, False)
                Log("   Time:" & szTime & " " & szPeriod, False)
                Log("   Number:" & szPhone, False)
                Log("   Name:" & szName, False)

                ' This format carries no start or end marker, so every record becomes CallReceived
                ' and never CallTerminated.
                IncomingCall(szPort, szName, szPhone, szMonth, szTime & " " & szPeriod)
            Catch ex As Exception
                Log("Exception processing TCI format. Error:" & ex.Message, True)
            End Try
        Else
            Log("ProcessIncomingCallString - Unknown Format", True)

        End If

        Log("ProcessIncomingCallString - Complete", False)

    End Sub
#End Region

#Region "Private Incoming Call"
    ''' <summary>
    ''' Common exit for serial, UDP and TCP starts. It trims each field, reduces the number with
    ''' FixPhone and raises CallReceived between two log entries.
    ''' </summary>
    Private Sub IncomingCall(ByVal szLine As String, _
                          ByVal szName As String, _
                          ByVal szPhoneNumber As String, _
                          ByVal szDate As String, _
                          ByVal szTime As String)

        szLine = szLine.Trim()
        szName = szName.Trim()
        szPhoneNumber = FixPhone(szPhoneNumber)
        szDate = szDate.Trim()
        szTime = szTime.Trim()

        Log("Raising Event CallReceived(" & szLine & ", " & szName & ", " & szPhoneNumber & ")", False)
        RaiseEvent CallReceived(szLine, szName, szPhoneNumber, szDate, szTime)
        Log("Event Complete CallReceived(" & szLine & ", " & szName & ", " & szPhoneNumber & ")", False)

    End Sub
#End Region

#Region "Set Call Information"

    ''' <summary>
    ''' Fills the form with a call and starts the tray icon ringing. Null or empty arguments become
    ''' "" before trimming. Requires that Start ran with ShowForm True, since the form and icon are
    ''' used directly.
    ''' </summary>
    Public Sub SetCallInformation(ByVal szLine As String, _
                                  ByVal szName As String, _
                                  ByVal szPhoneNumber As String, _
                                  ByVal szDate As String, _
                                  ByVal szTime As String, _
                                  ByVal szFullName As String, _
                                  ByVal szCustKey As String)

        Log("Entering SetCallInformation", False)
        If String.IsNullOrEmpty(szLine) = True Then
            szLine = ""
        End If

        If String.IsNullOrEmpty(szName) = True Then
            szName = ""
        End If

        If String.IsNullOrEmpty(szPhoneNumber) = True Then
            szPhoneNumber = ""
        End If

        If String.IsNullOrEmpty(szDate) = True Then
            szDate = ""
        End If

        If String.IsNullOrEmpty(szTime) = True Then
            szTime = ""
        End If

        szLine = szLine.Trim()
        szName = szName.Trim()
        szPhoneNumber = FixPhone(szPhoneNumber)
        szDate = szDate.Trim()
        szTime = szTime.Trim()

        'If they accept the multiple matches then set the TX full name and customer key
        If Not szFullName = "" And Not szCustKey = "" Then
            szName = szFullName
        End If

        Log("Calling CallReceived", False)
        ' The customer key goes to the form even when the full name was not applied. The form
        ' later hands it back through CallClicked.
        m_frmCallerID.CallReceived(szLine, ConvertProper(szName), szPhoneNumber, szDate, szTime, szCustKey)

        ' Animate is called only when the icon is idle, so a second call while ringing does not
        ' restart the animation.
        If m_objNotify.Animating = False Then
            Log("Not animating - so start the phone ringing", False)
            m_objNotify.Animate()
        Else
            Log("Phone is currently animating - so nothing else to do", False)
        End If

        Log("Exiting SetCallInformation", False)
    End Sub

#End Region

#Region "Call Completed"

    ''' <summary>
    ''' Mirrors IncomingCall, with the same trimming and FixPhone step, but raises CallTerminated.
    ''' </summary>
    Private Sub CallCompleted(ByVal szLine As String, _
                             ByVal szName As String, _
                             ByVal szPhoneNumber As String, _
                             ByVal szDate As String, _
                             ByVal szTime As String)

        szLine = szLine.Trim()
        szName = szName.Trim()
        szPhoneNumber = FixPhone(szPhoneNumber)
        szDate = szDate.Trim()
        szTime = szTime.Trim()

        Log("Raising Event CallTerminated(" & szLine & ", " & szName & ", " & szPhoneNumber & ")", False)
        RaiseEvent CallTerminated(szLine, szName, szPhoneNumber, szDate, szTime)
        Log("Event Complete CallTerminated(" & szLine & ", " & szName & ", " & szPhoneNumber & ")", False)

    End Sub

#End Region

#Region "Notify Icon Clicked"

    Private Sub m_objNotify_OnClick(ByVal sender As Object) Handles m_objNotify.OnClick
        Log("Entering m_objNotify_OnClick", False)

        ' This only raises BeforeCallFormDisplayed. Showing the form is left to
        ' ShowCallInfoWindow.
        DisplayCallInfoWindow()

        ' A click stops the ringing that SetCallInformation started, before callers are told
        ' through NotifyIconClicked.
        If m_objNotify.Animating = True Then
            m_objNotify.StopAnimate()
        End If

        Log("Raising Event NotifyIconClicked", False)
        RaiseEvent NotifyIconClicked()
        Log("Exiting m_objNotify_OnClick", False)
    End Sub

    ''' <summary>
    ''' Lets callers stop the ringing without a click. It uses m_objNotify directly, so Start must
    ''' have created it.
    ''' </summary>
    Public Sub StopNotifyIconAnimation()
        Log("Entering StopNotifyIconAnimation", False)
        If m_objNotify.Animating = True Then
            m_objNotify.StopAnimate()
        End If
        Log("Exiting StopNotifyIconAnimation", False)
    End Sub


#End Region

#Region "Notify Menu Selection"

    Private Sub m_objNotify_OnMenuSelection(ByVal sender As Object, ByVal szSelection As String) Handles m_objNotify.OnMenuSelection
        Log("Entering m_objNotify_OnMenuSelection", False)
        Select Case szSelection
            Case "Show"
                ' "Show" restores the form from minimised and stops the ringing. It raises no
                ' event, unlike every other menu choice.
                m_frmCallerID.WindowState = FormWindowState.Normal
                If m_objNotify.Animating = True Then
                    m_objNotify.StopAnimate()
                End If

            Case Else
                Log("Raising Event NotifyIconMenuSelection(" & szSelection & ")", False)
                RaiseEvent NotifyIconMenuSelection(szSelection)
                Log("Event Complete NotifyIconMenuSelection(" & szSelection & ")", False)
        End Select
        Log("Exiting m_objNotify_OnMenuSelection", False)
    End Sub
#End Region

#Region "CallClicked"

    Private Sub m_frmCallerID_CallClicked(ByVal szLine As String, _
                                          ByVal szName As String, _
                                          ByVal szPhoneNumber As String, _
                                          ByVal szDate As String, _
                                          ByVal szTime As String, _
                                          ByVal szCustKey As String) Handles m_frmCallerID.CallClicked
        Log("Entering m_frmCallerID_CallClicked", False)
        ' The form is minimised before the click is relayed. The number is passed through
        ' FixPhone, so handlers see at most ten digits.
        m_frmCallerID.WindowState = FormWindowState.Minimized
        Log("Raising Event CallClicked(" & szLine & ", " & szName & ", " & FixPhone(szPhoneNumber) & ", " & szDate & ", " & szTime & ", " & szCustKey & ")", False)
        RaiseEvent CallClicked(szLine, szName, FixPhone(szPhoneNumber), szDate, szTime, szCustKey)
        Log("Exiting m_frmCallerID_CallClicked", False)
    End Sub

#End Region

#Region "TAPI Call Completed"
    ''' <summary>
    ''' Called from TAPI class on completed calls
    ''' </summary>
    ''' <param name="szLine">Line that recevied the call</param>
    ''' <param name="szNumber">Number the call came from</param>
    ''' <param name="szName">Name of the caller</param>
    Public Sub TAPICallCompleted(ByVal szLine As String, ByVal szNumber As String, ByVal szName As String)
        ' The date and time come from the local clock at the moment of the call, not from the
        ' line. Exceptions thrown by handlers are caught and logged as non-errors.
        Try
            Log("Raising Event CallTerminated(" & szLine & ", " & szName & ", " & FixPhone(szNumber) & ")", False)
            RaiseEvent CallTerminated(szLine, szName, FixPhone(szNumber), Now.ToShortDateString, Now.ToShortTimeString())
        Catch ex As Exception
            Log("clsCallerID:CallTerminated - Exception:" & ex.Message, False)
        End Try
    End Sub
#End Region

#Region "TAPI Call Received"
    ''' <summary>
    ''' Called from TAPI class on Recevied Calls
    ''' </summary>
    ''' <param name="szLine">Line that recevied the call</param>
    ''' <param name="szNumber">Number the call came from</param>
    ''' <param name="szName">Name of the caller</param>
    Public Sub TAPICallReceived(ByVal szLine As String, ByVal szNumber As String, ByVal szName As String)
        ' As with TAPICallCompleted, the date and time are taken from the local clock. Handler
        ' exceptions are caught and logged without the error flag, so they reach the event log
        ' only when LogAllMessages is True.
        Try
            Log("Raising Event CallReceived(" & szLine & ", " & szName & ", " & FixPhone(szNumber) & ")", False)
            RaiseEvent CallReceived(szLine, szName, FixPhone(szNumber), Now.ToShortDateString, Now.ToShortTimeString())
        Catch ex As Exception
            Log("clsCallerID:TAPICallReceived - Exception:" & ex.Message, False)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Unlike the other TAPI callbacks, this passes the number on as received, without FixPhone.
    ''' Handler exceptions are logged as non-errors.
    ''' </summary>
    Public Sub TAPICallConnected(ByVal szLine As String, ByVal szNumber As String, ByVal szName As String)
        Try

            Log("Raising Event CallAnswered(" & szLine & ", " & szName & ", " & szNumber & ")", False)

            RaiseEvent CallAnswered(szLine, szName, szNumber, Now.ToShortDateString, Now.ToShortTimeString())

        Catch ex As Exception
            Log("clsCallerID:TAPICallConnected - Exception:" & ex.Message, False)
        End Try
    End Sub

#Region "Logging"
    ''' <summary>
    ''' Entry point for the TAPI helper form to write into this object's log with its own error
    ''' flag.
    ''' </summary>
    Public Sub TAPILog(ByVal szMessage As String, ByVal bError As Boolean)
        Log(szMessage, bError)
    End Sub

    Public Sub LogError(ByVal szMessage As String)
        Log(szMessage, True)
    End Sub

    ''' <summary>
    ''' Logs without the error flag, so the message reaches the event log only when LogAllMessages
    ''' is True.
    ''' </summary>
    Public Sub LogWarning(ByVal szMessage As String)
        Log(szMessage, False)
    End Sub

    ''' <summary>
    ''' Prefixes the message with the local time, raises LogEvent and writes to the debug output
    ''' every time. The event log receives error messages always and other messages only when
    ''' LogAllMessages is True. For example, LogWarning("x") with LogAllMessages False raises only
    ''' LogEvent and the debug line.
    ''' </summary>
    Public Sub Log(ByVal szMessage As String, Optional ByVal bError As Boolean = False)
        szMessage = "[" & Now.ToLongTimeString() & "] " & szMessage

        RaiseEvent LogEvent(szMessage, bError)

        Debug.WriteLine("clsCallerID:Log - " & szMessage)

        If m_bLogAllMessages = True Or bError = True Then
            If bError = True Then
                WriteToEventLog(szMessage, "ESC Caller ID Service", EventLogEntryType.Error, "ESC Caller ID Service")
            Else
                WriteToEventLog(szMessage, "ESC Caller ID Service", EventLogEntryType.Information, "ESC Caller ID Service")
            End If
        End If

    End Sub
#End Region

#Region "ShowCallInfoWindow"

    Public Sub DisplayCallInfoWindow()
        'Switched this routine to simply display the window, setting only
        'call information is now done via SetCallInformation

        Log("Raising Event BeforeCallFormDisplayed", False)
        RaiseEvent BeforeCallFormDisplayed()
        Log("Event Complete BeforeCallFormDisplayed", False)
    End Sub


    ''' <summary>
    ''' Restores, shows, raises and focuses the form, in that order, and then raises
    ''' AfterCallFormDisplayed. It needs the form that Start creates when ShowForm is True.
    ''' </summary>
    Public Sub ShowCallInfoWindow()
        m_frmCallerID.WindowState = FormWindowState.Normal
        m_frmCallerID.Show()
        m_frmCallerID.BringToFront()
        m_frmCallerID.Focus()

        Log("Raising Event AfterCallFormDisplayed", False)
        RaiseEvent AfterCallFormDisplayed()
        Log("Event Complete AfterCallFormDisplayed", False)
    End Sub
#End Region

#Region "RS232 Support"

    ''' <summary>
    ''' SerialPort raises DataReceived on a worker thread, so every event raised from serial input
    ''' reaches handlers on that thread. ReadLine blocks until a newline arrives and throws
    ''' TimeoutException after ReadTimeout.
    ''' </summary>
    Private Sub m_objRS232_DataReceived(ByVal sender As Object, _
                                        ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles m_objRS232.DataReceived

        Dim szString As String = m_objRS232.ReadLine()

        ' ReadLine has already dropped the newline. These Replace calls remove any carriage return
        ' or line feed left in the text.
        szString = szString.Replace(Chr(13), "")
        szString = szString.Replace(Chr(10), "")

        ProcessIncomingCallString(szString)

    End Sub

    ''' <summary>
    ''' Keeps only digits and stops at the tenth. For example, "(555) 010-0199 x7" gives
    ''' "5550100199", and "+1 (212) 555-0100" gives "1212555010", losing the final digit to the
    ''' leading 1.
    ''' </summary>
    Public Function FixPhone(ByVal szPhone As String) As String
        Dim szReturn As String = ""

        For Each [cChar] As Char In szPhone.Trim.ToCharArray()
            If Char.IsDigit([cChar]) Then
                szReturn = szReturn & [cChar]
            End If
            If szReturn.Length = 10 Then Exit For
        Next
        Return szReturn
    End Function

#End Region

    ''' <summary>
    ''' The caller's name as the line reports it (often upper case) with each word capitalised.
    ''' </summary>
    Private Function ConvertProper(ByVal szName As String) As String
        ' For example, "SMITH JOHN" becomes "Smith John".
        Return StrConv(szName, VbStrConv.ProperCase)
    End Function

End Class
