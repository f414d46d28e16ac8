' Shows a dialog that waits for one card swipe and exposes the parsed name, number, expiry, type
' and track 2 data through read-only properties. The caller sets DeviceType and, for the serial
' types, the port settings before the form loads, because Load picks its input path from them.
' Keystrokes reach ProcessKeyPreview, which parses when Enter arrives. For the serial types,
' DataReceived buffers text until it ends in "?", ProcessReceived parses it on the UI thread, and
' a 500 ms timer closes the form with OK once m_bValidRead is True. The parse routines write into
' the labels and m_szTrack2Data, which the properties return.
Imports System.IO.Ports

Public Class frmCreditCardSwipe

    Private Const MAGTEK As String = "MagTek"
    Private Const ZEBRA As String = "Zebra"
    Private Const ZEBRA_INIT_MCR As String = "! U1 MCR 800 T1 T2" 'Zebra IP3 setup.
    Private Const ZEBRA_CLOSE_MCR As String = "" 'Zebra IP3 go back to the normal printer mode.
    Private Const PRINTEK As String = "Printek"
    Private Const SERIAL As String = "Serial"

    ''' <summary>
    ''' Set only by the parse routines. ProcessKeyPreview and the timer both close with OK when it
    ''' is True.
    ''' </summary>
    Private m_bValidRead As Boolean = False
    Private m_szTrack2Data As String = ""
    Private m_szDeviceType As String = ""

    Private m_szCardSwipePort As String = ""
    Private m_iCardSwipeBaud As Int32 = 9600
    Private m_iCardSwipeDataBits As Int32 = 1
    Private m_szCardSwipeParity As String = "None"
    Private m_dblCardSwipeStopBits As Double = 1.0

    Private WithEvents m_objCardSwipe As New clsUSBHIDCardSwipe
    ''' <summary>
    ''' Characters gathered by ProcessKeyPreview since the last Enter.
    ''' </summary>
    Private m_szInput As String = ""

    Private WithEvents m_objSerialPort As SerialPort
    Private WithEvents m_objTimer As New System.Windows.Forms.Timer
    ''' <summary>
    ''' Serial text gathered across DataReceived events until a complete swipe ends in "?".
    ''' </summary>
    Private m_szSwipeBuffer As String = ""


    Public ReadOnly Property ValidRead() As Boolean
        Get
            Return m_bValidRead
        End Get
    End Property

    ''' <summary>
    ''' This and the next three properties return label text, so they hold whatever the last parse
    ''' put in the labels, even after an invalid read.
    ''' </summary>
    Public ReadOnly Property NameOnCard() As String
        Get
            Return lblName.Text
        End Get
    End Property

    Public ReadOnly Property CardNumber() As String
        Get
            Return lblNumber.Text
        End Get
    End Property

    Public ReadOnly Property ExpireDate() As String
        Get
            Return lblDate.Text
        End Get
    End Property

    Public ReadOnly Property CardType() As String
        Get
            Return lblType.Text
        End Get
    End Property

    Public ReadOnly Property Track2Data() As String
        Get
            Return m_szTrack2Data
        End Get
    End Property

    Public Property DeviceType() As String
        Get
            Return m_szDeviceType
        End Get
        Set(ByVal value As String)
            m_szDeviceType = value
        End Set
    End Property

    Public Property CardSwipePort() As String
        Get
            Return m_szCardSwipePort
        End Get
        Set(ByVal value As String)
            ' Null and empty both become "", so the getter never returns Nothing.
            If String.IsNullOrEmpty(value) Then
                m_szCardSwipePort = ""
            Else
                m_szCardSwipePort = value
            End If
        End Set
    End Property

    Public Property CardSwipeBaud() As Int32
        Get
            Return m_iCardSwipeBaud
        End Get
        Set(ByVal value As Int32)
            m_iCardSwipeBaud = value
        End Set
    End Property

    Public Property CardSwipeDataBits() As Int32
        Get
            Return m_iCardSwipeDataBits
        End Get
        Set(ByVal value As Int32)
            m_iCardSwipeDataBits = value
        End Set
    End Property

    Public Property CardSwipeParity() As String
        Get
            Return m_szCardSwipeParity
        End Get
        Set(ByVal value As String)
            m_szCardSwipeParity = value
        End Set
    End Property

    Public Property CardSwipeStopBits() As Double
        Get
            Return m_dblCardSwipeStopBits
        End Get
        Set(ByVal value As Double)
            m_dblCardSwipeStopBits = value
        End Set
    End Property

    Private Sub frmCreditCardSwipe_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only the HID object is disposed here. The serial port is closed by CloseSerialPort,
        ' which cancel and the timer call before closing.
        If m_szDeviceType = MAGTEK Then
            m_objCardSwipe.Dispose()
            m_objCardSwipe = Nothing
        End If
    End Sub

    Private Sub frmCreditCardSwipe_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        TextBox1.Focus()
        If m_szDeviceType = MAGTEK Then

            ' The HID object receives the form's window handle before FindTheHid is called.
            m_objCardSwipe.FormHandle = Me.Handle


            m_objCardSwipe.VendorID = 2049
            m_objCardSwipe.ProductID = 1

            Dim bError As Boolean = False

            If m_objCardSwipe.FindTheHid() Then
                ' The buffer holds one full feature report, sized by the device's
                ' FeatureReportByteLength.
                Dim bytReport(m_objCardSwipe.FeatureReportByteLength - 1) As Byte

                For Each b As Byte In bytReport
                    b = 0
                Next b


                bytReport(0) = 0 'Report number,for USB devices this value should be 0
                bytReport(1) = 1 'Allow Tracks
                bytReport(2) = 3 'Tracks 1 and 2

                bytReport(4) = 2 'Allow AAMVA track format  

                bytReport(5) = 5 'Allow M-Tag format
                ' Each HidD_SetFeature is followed by a HidD_GetFeature on the same buffer. A
                ' False return from any call sets bError, and loading continues either way.
                If HidD_SetFeature(m_objCardSwipe.Handle, bytReport(0), m_objCardSwipe.FeatureReportByteLength) = True Then
                Else
                    bError = True
                End If
                For Each b As Byte In bytReport
                    b = 0
                Next b


                If HidD_GetFeature(m_objCardSwipe.Handle, bytReport(0), m_objCardSwipe.FeatureReportByteLength) = True Then
                Else
                    bError = True
                End If
                For Each b As Byte In bytReport
                    b = 0
                Next b


                bytReport(0) = 0 'Report number,for USB devices this value should be 0
                bytReport(1) = 2 ' LED on
                If HidD_SetFeature(m_objCardSwipe.Handle, bytReport(0), m_objCardSwipe.FeatureReportByteLength) = True Then
                Else
                    bError = True
                End If
                For Each b As Byte In bytReport
                    b = 0
                Next

                If HidD_GetFeature(m_objCardSwipe.Handle, bytReport(0), m_objCardSwipe.FeatureReportByteLength) = True Then
                Else
                    bError = True
                End If

            End If

        ElseIf m_szDeviceType = SERIAL Or m_szDeviceType = PRINTEK Or m_szDeviceType = ZEBRA Then
            m_objSerialPort = New SerialPort
            With m_objSerialPort
                .PortName = m_szCardSwipePort
                .BaudRate = m_iCardSwipeBaud
                .DataBits = m_iCardSwipeDataBits
                .Handshake = Handshake.None
                ' DataReceived is raised once at least 5 bytes are waiting, so one swipe usually
                ' arrives over several events.
                .ReceivedBytesThreshold = 5
                .RtsEnable = False
                .DtrEnable = False
                .ReadBufferSize = 5000
                Dim ascii As New System.Text.ASCIIEncoding()
                ' Code page 1252 maps every byte to a character. ASCII decoding would turn bytes
                ' above 0x7F into "?", which DataReceived would take as the end of a swipe.
                Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding(1252)
                .Encoding = enc

                ' A parity or stop-bit value not listed here leaves the SerialPort default
                ' unchanged.
                Select Case m_szCardSwipeParity
                    Case "Even"
                        .Parity = Parity.Even
                    Case "Mark"
                        .Parity = Parity.Mark
                    Case "None"
                        .Parity = Parity.None
                    Case "Odd"
                        .Parity = Parity.Odd
                    Case "Space"
                        .Parity = Parity.Space
                End Select

                Select Case m_dblCardSwipeStopBits
                    Case 0
                        .StopBits = StopBits.None
                    Case 1
                        .StopBits = StopBits.One
                    Case 1.5
                        .StopBits = StopBits.OnePointFive
                    Case 2
                        .StopBits = StopBits.Two
                End Select
                Try
                    .Open()
                    ' If the port does not report as open, the dialog ends with Cancel.
                    If .IsOpen = False Then
                        ShowMessageBox("Unable to open COM port.", MsgBoxStyle.Critical, "COM Settings Error")
                        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                        Me.Close()
                    Else
                        ' The device-specific start-up bytes are sent only after the port is open.
                        If m_szDeviceType = ZEBRA Then
                            If Not String.IsNullOrEmpty(ZEBRA_INIT_MCR) Then
                                m_objSerialPort.WriteLine(ZEBRA_INIT_MCR)
                            End If
                        ElseIf m_szDeviceType = PRINTEK Then
                            ' Init first swipe.
                            Dim init As Byte() = {&H1B, &H1B, &HD}
                            m_objSerialPort.BaseStream.Write(init, 0, init.Length)
                            ' Change the "Track to end" to the proper number. 
                            Dim track As Byte() = {&H1B, &H4D, &H30, &H30, &H34, &HD}
                            m_objSerialPort.BaseStream.Write(track, 0, track.Length)
                        End If

                    End If

                    ' The timer is the only thing that closes the form on a valid serial read. It
                    ' starts here whether or not a device command was sent.
                    m_objTimer.Interval = 500
                    m_objTimer.Enabled = True
                Catch ex As Exception
                    ShowMessageBox("Unable to open COM port.  Error:" + ex.Message, MsgBoxStyle.Critical, "COM Settings Error")
                    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                    Me.Close()
                End Try
            End With
        End If

    End Sub

    ''' <summary>
    ''' ProcessKeyPreview handles keys meant for child controls too, so the swipe is captured even
    ''' when TextBox1 has focus.
    ''' </summary>
    Protected Overrides Function ProcessKeyPreview(ByRef m As System.Windows.Forms.Message) As Boolean
        Const WM_CHAR As Integer = &H102
        ' Enter (character 13) ends a swipe. The gathered text is parsed, then the input is
        ' cleared whatever the result, so the next swipe starts empty.
        If (m.Msg = (WM_CHAR) And m.WParam.ToInt32() = 13) Then
            TextBox1.Text = m_szInput
            SplitCardSwipe(TextBox1.Text, m_bValidRead, lblName.Text, lblNumber.Text, lblDate.Text, lblType.Text, m_szTrack2Data)
            TextBox1.Text = ""
            m_szInput = ""
            ' On an invalid read the form stays open and control drops to the final
            ' ProcessKeyEventArgs call, so Enter is handled normally.
            If m_bValidRead Then
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
                Return True
            End If

        ElseIf m.Msg = WM_CHAR Then
            ' Returning True consumes each character, so TextBox1 never shows the raw swipe as it
            ' is typed.
            m_szInput += Chr(m.WParam.ToInt32)
            Return True
        Else
            Return Me.ProcessKeyEventArgs(m)
        End If

        Return Me.ProcessKeyEventArgs(m)
    End Function

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' The timer is stopped before the port is closed so that a Tick cannot fire in between.
        m_objTimer.Enabled = False
        CloseSerialPort()
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub m_objSerialPort_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles m_objSerialPort.DataReceived
        ' This runs on a SerialPort worker thread, not the UI thread. For example, chunks "ABC"
        ' and "DEF?\r\n" combine into "ABCDEF?\r\n", and after trimming this ends in "?", so it is
        ' processed and the buffer is cleared.
        m_szSwipeBuffer += m_objSerialPort.ReadExisting()
        If Strings.Right(m_szSwipeBuffer.Trim(), 1) = "?" Then
            ProcessReceived(m_szSwipeBuffer)
            m_szSwipeBuffer = ""
        End If
    End Sub

    Private Delegate Sub ProcessReceivedDelegate(ByVal message As String)

    Private Sub ProcessReceived(ByVal s As String)
        'Need to make the call to ProcessReceived from the UI thread.
        'If using the InvokeRequired and Invoke methods, then this function will be called twice, the 
        'second time from the UI thread. The second call therefore needs to be done synchronously,
        'else the Invoke method will just return.
        If Me.InvokeRequired Then
            ' Invoke is synchronous, so the worker thread waits until the UI-thread call has
            ' finished parsing.
            Me.Invoke(New ProcessReceivedDelegate(AddressOf ProcessReceived), s)
        Else
            ' The timer is paused while parsing and while the message box is shown, so Tick cannot
            ' close the form partway through. It is restarted afterwards.
            m_objTimer.Enabled = False
            ' The parse routine is chosen by device type. Plain serial devices use the same parser
            ' as keyboard input.
            If m_szDeviceType = ZEBRA Then
                SplitCardSwipeZebra(s, m_bValidRead, lblName.Text, lblNumber.Text, lblDate.Text, lblType.Text, m_szTrack2Data)
            ElseIf m_szDeviceType = PRINTEK Then
                SplitCardSwipePrintek(s, m_bValidRead, lblName.Text, lblNumber.Text, lblDate.Text, lblType.Text, m_szTrack2Data)
            Else
                SplitCardSwipe(s, m_bValidRead, lblName.Text, lblNumber.Text, lblDate.Text, lblType.Text, m_szTrack2Data)
            End If

            If m_bValidRead = False Then
                ShowMessageBox("Invalid Read.  Please try again.", MsgBoxStyle.Exclamation, "Credit Card")
            End If

            m_objTimer.Enabled = True
        End If

    End Sub

    Private Sub m_objTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_objTimer.Tick
        ' Disabling the timer first stops Tick from being re-entered while the form closes. When
        ' the read is not yet valid, the timer is turned back on, so it polls every 500 ms.
        m_objTimer.Enabled = False
        If m_bValidRead Then
            CloseSerialPort()
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            m_objTimer.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Device reset bytes and port shutdown run in separate Try blocks, so a failed reset still
    ''' lets the port close. Errors are ignored in both.
    ''' </summary>
    Private Sub CloseSerialPort()
        Try
            If m_szDeviceType = ZEBRA Then
                If Not String.IsNullOrEmpty(ZEBRA_CLOSE_MCR) Then
                    m_objSerialPort.WriteLine(ZEBRA_CLOSE_MCR)
                End If
            ElseIf m_szDeviceType = PRINTEK Then
                Dim bytCloseString As Byte() = {&H1B, &H43}
                m_objSerialPort.BaseStream.Write(bytCloseString, 0, bytCloseString.Length)
            End If
        Catch ex As Exception

        End Try

        Try
            ' On the HID path no port was created, so the error this raises is swallowed by the
            ' Catch.
            m_objSerialPort.Close()
            m_objSerialPort.Dispose()
            m_objSerialPort = Nothing
        Catch ex As Exception

        End Try

    End Sub


End Class
