Imports SolveTia

Friend Class frmCallerIDTAPI

    Public Sub New()
        InitializeComponent()
        AddHandler etLine1.OnCallEnd, AddressOf etLine1_OnCallEnd
        AddHandler etLine1.OnCallerID, AddressOf etLine1_OnCallerID
        AddHandler etLine1.OnConnected, AddressOf etLine1_OnConnected
    End Sub

    Private m_szDevices() As String

    ''' <summary>
    ''' Only written on failure, so read it only after SelectDevice returns False. A success leaves
    ''' any earlier message in place.
    ''' </summary>
    Private m_szErrorDescription As String = ""
    Public ReadOnly Property ErrorDescription As String
        Get
            Return m_szErrorDescription
        End Get
    End Property

    Private m_szLine As String = ""
    Private m_szNumber As String = ""
    Private m_szName As String = ""

    Private m_objParent As Object = Nothing
    Public Property ParentObject As Object
        Get
            Return m_objParent
        End Get
        Set(Value As Object)
            m_objParent = Value
        End Set
    End Property

    Private m_iLastCallHandle As Long = 0

    Private Sub frmCallerIDTAPI_Load(sender As Object, e As System.EventArgs) Handles Me.Load
    End Sub

    ''' <summary>
    ''' Must run before DeviceList or SelectDevice. Until then the device array is Nothing and
    ''' SelectDevice fails on its length.
    ''' </summary>
    Public Sub Init()
        'Init the TAPI classes
        etLine1.AboutSerialNumber = "XXXX-XXXX-XXXX-XXXX"
        etLine1.Enabled = True
        ' ReDim with DeviceCount gives DeviceCount + 1 slots, so the last one stays Nothing. For
        ' example, 3 devices fill slots 0 to 2 and leave slot 3 empty.
        ReDim m_szDevices(etLine1.DeviceCount)
        For i As Integer = 0 To etLine1.DeviceCount - 1
            m_szDevices(i) = etLine1.DeviceList.ControlDefault(i)
            Log("TAPI Device '" & m_szDevices(i) & "' found")
        Next
    End Sub

    Private Sub frmCallerIDTAPI_FormClosed(sender As System.Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        'Release the TAPI devices
        etLine1.Enabled = False
    End Sub

    Public ReadOnly Property DeviceList As String()
        Get
            Return m_szDevices
        End Get
    End Property

    ''' <summary>
    ''' Returns an empty string rather than throwing for an out-of-range index or before Init.
    ''' </summary>
    Public Function DeviceName(ByVal iID As Integer) As String
        Dim Device As String
        Try
            Device = m_szDevices(iID)
        Catch ex As Exception
            Device = ""
        End Try

        Return Device
    End Function

    'Selects the specified device, if successful returns TRUE. If the device
    'could not be selected then the error message describes the issue and 
    'returns FALSE
    Public Function SelectDevice(ByVal szDevice As String) As Boolean

        Dim bReturn As Boolean = True
        'If the currently selected device is active, deactivate
        'it so we can select the next device
        If etLine1.DeviceActive = True Then
            ' Because this runs before the lookup, a failed selection leaves no device open, not
            ' the previous one.
            etLine1.DeviceActive = False
        End If
        'Find the selected device in the list
        Dim iIndex As Integer = -1
        For iCount As Integer = 0 To m_szDevices.Length - 1
            ' Matching ignores case and takes the first hit. The Nothing check skips the empty
            ' trailing slot.
            If m_szDevices(iCount) IsNot Nothing AndAlso (szDevice.ToUpper = m_szDevices(iCount).ToUpper) Then
                iIndex = iCount
                Exit For
            End If
        Next
        If iIndex = -1 Then
            m_szErrorDescription = "Device not found in TAPI device list"
            bReturn = False
            Return bReturn
        End If

        'Select the device
        etLine1.DeviceID = iIndex
        etLine1.PrivilegeMonitor = True
        etLine1.PrivilegeOwner = True
        etLine1.DeviceActive = True

        'Check results
        If etLine1.DeviceActive = False Then
            'TAPI failed - explain why
            If etLine1.ErrorNumber = -2147483601 Then
                bReturn = False
                m_szErrorDescription = "TeleTools has detected that your device is a (" & etLine1.DeviceName & ") DATA modem and therefore has no voice capabilities." & vbCrLf & vbCrLf & _
                        "This device will be able to:" & vbCrLf & vbCrLf & _
                        vbTab & "DIAL" & vbCrLf & vbCrLf & _
                        "If you think you have a voice modem, expected more functionality, or other " & _
                        "programs provide more functionality with this modem, see the topic 'Working with " & _
                        "Modems' in the Appendix of the TeleTools help file."
                Return bReturn
            ElseIf etLine1.ErrorNumber = -988 Then
                bReturn = False
                m_szErrorDescription = "Error opening line device: " & etLine1.ErrorText & vbCrLf & vbCrLf & _
                        "See the help topic:" & vbCrLf & _
                        vbCrLf & _
                        vbTab & "Why Serial Numbers Are Important"
            Else
                bReturn = False
                m_szErrorDescription = "Error opening line device: " & etLine1.ErrorText
            End If
        End If
        Return bReturn

    End Function


    'Determines if the line event should show a caller id form, OUTGOING calls don't
    ''' <summary>
    ''' Caller ID arrived for a call: its line, number and name are read and an incoming call is
    ''' handed to the parent once (the same call handle is not reported twice).
    ''' </summary>
    Private Sub etLine1_OnCallerID(ByVal sender As Object, ByVal e As etTT37.IetLineEvents_OnCallerIDEvent)
        If e.call = m_iLastCallHandle Then Exit Sub
        m_iLastCallHandle = e.call
        RetrieveCallInformation()
        If Not IsOutgoing() AndAlso m_objParent IsNot Nothing Then m_objParent.TAPICallReceived(m_szLine, m_szNumber, m_szName)
    End Sub

    ''' <summary>
    ''' The call was answered.
    ''' </summary>
    Private Sub etLine1_OnConnected(ByVal sender As Object, ByVal e As etTT37.IetLineEvents_OnConnectedEvent)
        RetrieveCallInformation()
        If m_objParent IsNot Nothing Then m_objParent.TAPICallConnected(m_szLine, m_szNumber, m_szName)
    End Sub

    ''' <summary>
    ''' The call ended; the next call on the line may reuse its handle.
    ''' </summary>
    Private Sub etLine1_OnCallEnd(ByVal sender As Object, ByVal e As etTT37.IetLineEvents_OnCallEndEvent)
        If m_objParent IsNot Nothing Then m_objParent.TAPICallCompleted(m_szLine, m_szNumber, m_szName)
        m_iLastCallHandle = 0
    End Sub

    'Need a caller ID form
    Private Function IsOutgoing() As Boolean

        ' True only when the number contains this exact run of spaces and a dash. An empty number
        ' counts as incoming.
        Return IIf(InStr(m_szNumber, "   -    ") = 0, False, True)

    End Function

    'Retrieves the call information from the API and stores it for use
    Private Sub RetrieveCallInformation()

        ' Each field is read in its own Try so one failing property keeps the others. The
        ' fallbacks are "?", "Unknown" and an empty number.
        Try
            'Retrieve the line name of the log we are processing
            m_szLine = etLine1.AddressName
        Catch ex As Exception
            m_szLine = "?"
        End Try
        'Retrieve the caller ID name of the calllog we are processing
        Try
            m_szName = etLine1.CallCallerIDName
        Catch ex As Exception
            m_szName = "Unknown"
        End Try
        'Retrieve the caller ID number of the call log we are processing
        Try
            m_szNumber = etLine1.CallCallerIDNumber
        Catch ex As Exception
            m_szNumber = ""
        End Try

        Log("RetrieveCallInformation - Line: " & m_szLine & " Name:" & m_szName & " Number:" & m_szNumber)

    End Sub

    Private Sub Log(ByVal szMessage As String, Optional ByVal bError As Boolean = False)
        ' Messages are dropped when no parent is set. The call is late-bound, so the parent must
        ' provide TAPILog(String, Boolean) at run time.
        If m_objParent Is Nothing = False Then
            m_objParent.TAPILog(szMessage, bError)
        End If
    End Sub
End Class
