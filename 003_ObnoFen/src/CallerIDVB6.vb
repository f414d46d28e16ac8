' Wraps a CallerID object for a VB6-style host: each event the wrapped object raises is captured
' with its string arguments, queued, and replayed later from a WinForms timer tick. Because of
' this, subscribers receive events on the thread that runs the timer's message loop rather than on
' whatever thread the event came from. Handlers push EventQueue entries under a lock on m_Queue,
' and m_Timer_Tick removes one entry per tick under the same lock and raises the matching public
' event. Properties and methods pass straight through to the wrapped object, and FixPhone reduces
' phone numbers to digits both on incoming events and on TAPI calls.
Option Explicit On
Imports System.Windows.Forms
Imports System.Threading

Public Class CallerIDVB6


	Private WithEvents m_objCallerID As CallerID = Nothing

	''' <summary>
	''' One captured event: its type plus up to six strings in positional order, with unused slots
	''' left as "". What each slot means depends on the type; for the call events, slot three holds
	''' the phone number, already reduced by FixPhone.
	''' </summary>
	Private Class EventQueue

		Public EventType As EventEnum
		Public EventString As String = ""
		Public EventString2 As String = ""
		Public EventString3 As String = ""
		Public EventString4 As String = ""
		Public EventString5 As String = ""
		Public EventString6 As String = ""

		Public Sub New(ByVal EventTypeSet As EventEnum, Optional ByVal sz As String = "", Optional ByVal sz2 As String = "", Optional ByVal sz3 As String = "", Optional ByVal sz4 As String = "", Optional ByVal sz5 As String = "", Optional ByVal sz6 As String = "")

			Me.EventType = EventTypeSet
			Me.EventString = sz

			Me.EventString2 = sz2
			Me.EventString3 = sz3
			Me.EventString4 = sz4
			Me.EventString5 = sz5
			Me.EventString6 = sz6

		End Sub
	End Class

	''' <summary>
	''' Value 2 is unused, and AfterCallFormDisplayed has no member because the tick raises it
	''' directly after showing the window instead of queuing it. The Select Case in m_Timer_Tick
	''' relies only on the values being distinct.
	''' </summary>
	Private Enum EventEnum
		enumCallReceived = 1
		enumBeforeCallFormDisplayed = 3
		enumCallAnswered = 4
		enumCallClicked = 5
		enumCallOriginated = 6
		enumCallReceivedRaw = 7
		enumCallTerminated = 8
		enumNotifyIconClicked = 9
		enumNotifyIconMenuSelection = 10
		enumTCPIPConnectionError = 11
	End Enum


	''' <summary>
	''' A Forms timer raises Tick through the message loop of the thread that owns it, which is what
	''' moves event delivery onto that thread.
	''' </summary>
	Private WithEvents m_Timer As System.Windows.Forms.Timer = Nothing
	''' <summary>
	''' Non-generic queue shared by the event handlers and the tick; every read and write takes
	''' Monitor on the queue object itself.
	''' </summary>
	Private m_Queue As Queue = New Queue

	Public Event CallReceived As CallReceivedDelegate
	Public Event CallTerminated As CallTerminatedDelegate
	Public Event NotifyIconClicked As NotifyIconClickedDelegate
	Public Event NotifyIconMenuSelection As NotifyIconMenuSelectionDelegate
	Public Event CallClicked As CallClickedDelegate
	Public Event CallAnswered As CallAnsweredDelegate
	Public Event TCPIPConnectionError As TCPIPConnectionErrorDelegate
	Public Event CallReceivedRaw As CallReceivedRawDelegate
	Public Event CallOriginated As CallOriginatedDelegate
	Public Event BeforeCallFormDisplayed As BeforeCallFormDisplayedDelegate
	Public Event AfterCallFormDisplayed As AfterCallFormDisplayedDelegate

	''' <summary>
	''' Called from the wrapped object's event handlers; the lock keeps Enqueue from overlapping a
	''' Dequeue in the tick.
	''' </summary>
	Private Sub QueueEvent(ByVal EventType As EventEnum, Optional ByVal sz As String = "", Optional ByVal sz2 As String = "", Optional ByVal sz3 As String = "", Optional ByVal sz4 As String = "", Optional ByVal sz5 As String = "", Optional ByVal sz6 As String = "")

		Monitor.Enter(m_Queue)
		m_Queue.Enqueue(New EventQueue(EventType, sz, sz2, sz3, sz4, sz5, sz6))
		Monitor.Exit(m_Queue)

	End Sub

	''' <summary>
	''' Reuses an existing timer if one was made. At 500 ms per tick and one entry per tick, a burst
	''' of four events takes about two seconds to drain.
	''' </summary>
	Private Sub EnableTimer()

		If m_Timer Is Nothing Then
			m_Timer = New System.Windows.Forms.Timer
		End If

		Me.m_Timer.Interval = 500
		Me.m_Timer.Start()

	End Sub

	''' <summary>
	''' The wrapped object is created before the timer starts, so a tick that shows the call window
	''' already has an object to call.
	''' </summary>
	Public Sub New()

		Me.m_objCallerID = New CallerID()

		EnableTimer()

	End Sub

	''' <summary>
	''' The timer is stopped and released before the wrapped object is disposed, so no tick reaches
	''' it afterwards; any events still queued are never raised.
	''' </summary>
	Public Sub Dispose()
		If m_Timer IsNot Nothing Then
			m_Timer.Stop()
			m_Timer = Nothing
		End If
		m_objCallerID.Dispose()
		m_objCallerID = Nothing

	End Sub

	' The simple function
	Private Sub m_Timer_Tick(ByVal sender As Object, _
	 ByVal e As System.EventArgs) Handles m_Timer.Tick

		Dim O As EventQueue

		' The lock is held for the whole delivery, so a CallerID handler running on another thread
		' waits in QueueEvent until subscribers return.
		Monitor.Enter(m_Queue)

		Try
			If m_Queue.Count > 0 Then
				' Stopping the timer while subscribers run keeps a subscriber that pumps messages
				' from getting a nested tick; Monitor is re-entrant on the same thread and would
				' not block that nested tick. The timer restarts after the Select.
				Me.m_Timer.Stop()
				O = m_Queue.Dequeue

				Select Case O.EventType

					' The window display is bracketed by the before and after events, so
					' subscribers can prepare state and then react once it is shown.
					Case EventEnum.enumBeforeCallFormDisplayed
						RaiseEvent BeforeCallFormDisplayed()
						m_objCallerID.ShowCallInfoWindow()
						RaiseEvent AfterCallFormDisplayed()
					Case EventEnum.enumCallAnswered
						' The five slots are line, name, cleaned phone number, date and time, in
						' the order the handler queued them.
						RaiseEvent CallAnswered(O.EventString, O.EventString2, O.EventString3, O.EventString4, O.EventString5)
					Case EventEnum.enumCallClicked
						' The only event that uses the sixth slot, which carries the customer key.
						RaiseEvent CallClicked(O.EventString, O.EventString2, O.EventString3, O.EventString4, O.EventString5, O.EventString6)
					Case EventEnum.enumCallOriginated
						RaiseEvent CallOriginated(O.EventString)
					Case EventEnum.enumCallReceived
						RaiseEvent CallReceived(O.EventString, O.EventString2, O.EventString3, O.EventString4, O.EventString5)
					Case EventEnum.enumCallReceivedRaw
						RaiseEvent CallReceivedRaw(O.EventString)
					Case EventEnum.enumCallTerminated
						RaiseEvent CallTerminated(O.EventString, O.EventString2, O.EventString3, O.EventString4, O.EventString5)
					Case EventEnum.enumNotifyIconClicked
						RaiseEvent NotifyIconClicked()
					Case EventEnum.enumNotifyIconMenuSelection
						RaiseEvent NotifyIconMenuSelection(O.EventString)
					Case EventEnum.enumTCPIPConnectionError
						RaiseEvent TCPIPConnectionError(O.EventString)

				End Select

				m_Timer.Start()
			End If
		Catch ex As Exception
			' dump
		End Try

		Monitor.Exit(m_Queue)
	End Sub

	''' <summary>
	''' Each handler only queues the event and returns, so the wrapped object is never blocked by
	''' the host's subscribers.
	''' </summary>
	Private Sub m_objCallerID_BeforeCallFormDisplayed() Handles m_objCallerID.BeforeCallFormDisplayed
		QueueEvent(EventEnum.enumBeforeCallFormDisplayed)
	End Sub
	Private Sub m_objCallerID_CallAnswered(ByVal szLine As String, ByVal szName As String, ByVal szPhoneNumber As String, ByVal szDate As String, ByVal szTime As String) Handles m_objCallerID.CallAnswered
		' The phone number goes through FixPhone here, so subscribers of the call events always
		' get digits only, at most ten of them.
		QueueEvent(EventEnum.enumCallAnswered, szLine, szName, FixPhone(szPhoneNumber), szDate, szTime)
	End Sub
	Private Sub m_objCallerID_CallClicked(ByVal szLine As String, ByVal szName As String, ByVal szPhoneNumber As String, ByVal szDate As String, ByVal szTime As String, ByVal szCustKey As String) Handles m_objCallerID.CallClicked
		QueueEvent(EventEnum.enumCallClicked, szLine, szName, FixPhone(szPhoneNumber), szDate, szTime, szCustKey)
	End Sub
	Private Sub m_objCallerID_CallOriginated(ByVal szLine As String) Handles m_objCallerID.CallOriginated
		QueueEvent(EventEnum.enumCallOriginated, szLine)
	End Sub
	Private Sub m_objCallerID_CallReceived(ByVal szLine As String, ByVal szName As String, ByVal szPhoneNumber As String, ByVal szDate As String, ByVal szTime As String) Handles m_objCallerID.CallReceived
		QueueEvent(EventEnum.enumCallReceived, szLine, szName, FixPhone(szPhoneNumber), szDate, szTime)
	End Sub
	Private Sub m_objCallerID_CallReceivedRaw(ByVal s As String) Handles m_objCallerID.CallReceivedRaw
		' The raw string is queued unchanged, with no trimming or digit filtering.
		QueueEvent(EventEnum.enumCallReceivedRaw, s)
	End Sub
	Private Sub m_objCallerID_CallTerminated(ByVal szLine As String, ByVal szName As String, ByVal szPhoneNumber As String, ByVal szDate As String, ByVal szTime As String) Handles m_objCallerID.CallTerminated
		QueueEvent(EventEnum.enumCallTerminated, szLine, szName, FixPhone(szPhoneNumber), szDate, szTime)
	End Sub
	Private Sub m_objCallerID_NotifyIconClicked() Handles m_objCallerID.NotifyIconClicked
		QueueEvent(EventEnum.enumNotifyIconClicked)
	End Sub
	Private Sub m_objCallerID_NotifyIconMenuSelection(ByVal szSelection As String) Handles m_objCallerID.NotifyIconMenuSelection
		QueueEvent(EventEnum.enumNotifyIconMenuSelection, szSelection)
	End Sub
	Private Sub m_objCallerID_TCPIPConnectionError(ByVal szError As String) Handles m_objCallerID.TCPIPConnectionError
		QueueEvent(EventEnum.enumTCPIPConnectionError, szError)
	End Sub

	Public Property LogAllMessages() As Boolean
		Get
			' Each property reads or writes the wrapped object directly on every access; nothing
			' is cached here.
			LogAllMessages = Me.m_objCallerID.LogAllMessages
		End Get
		Set(ByVal Value As Boolean)
			Me.m_objCallerID.LogAllMessages = Value
		End Set
	End Property

	' Get when it's set.
	Public Property Port() As Integer
		Get
			Port = Me.m_objCallerID.Port
		End Get
		Set(ByVal Value As Integer)
			Me.m_objCallerID.Port = Value
		End Set
	End Property
	' Get when it's set.
	Public Property BaudRate() As Integer
		Get
			BaudRate = Me.m_objCallerID.BaudRate
		End Get
		Set(ByVal Value As Integer)
			Me.m_objCallerID.BaudRate = Value
		End Set
	End Property
	' Get when it's set.
	Public Property DataBits() As Integer
		Get
			DataBits = Me.m_objCallerID.DataBits
		End Get
		Set(ByVal Value As Integer)
			Me.m_objCallerID.DataBits = Value
		End Set
	End Property
	' Get when it's set.
	Public Property StopBits() As Integer
		Get
			StopBits = Me.m_objCallerID.StopBits
		End Get
		Set(ByVal Value As Integer)
			Me.m_objCallerID.StopBits = Value
		End Set
	End Property
	' Get when it's set.
	Public Property Parity() As String
		Get
			Parity = Me.m_objCallerID.Parity
		End Get
		Set(ByVal Value As String)
			Me.m_objCallerID.Parity = Value
		End Set
	End Property
	' Get when it's set.
	Public Property Timeout() As Integer
		Get
			Timeout = Me.m_objCallerID.Timeout
		End Get
		Set(ByVal Value As Integer)
			Me.m_objCallerID.Timeout = Value
		End Set
	End Property
	' Get only
	Public ReadOnly Property PortError() As String
		Get
			PortError = Me.m_objCallerID.PortError
		End Get
	End Property
	' Get when it's set.
	Public Property IPAddress() As String
		Get
			IPAddress = Me.m_objCallerID.IPAddress
		End Get
		Set(ByVal Value As String)
			Me.m_objCallerID.IPAddress = Value
		End Set
	End Property
	' Get when it's set.
	Public Property TCPIPPort() As Integer
		Get
			TCPIPPort = Me.m_objCallerID.TCPIPPort
		End Get
		Set(ByVal Value As Integer)
			Me.m_objCallerID.TCPIPPort = Value
		End Set
	End Property
	' Get when it's set.
	Public Property ShowForm() As Boolean
		Get
			ShowForm = Me.m_objCallerID.ShowForm
		End Get
		Set(ByVal Value As Boolean)
			Me.m_objCallerID.ShowForm = Value
		End Set
	End Property
	' Get only
	Public ReadOnly Property TAPIRunning() As Boolean
		Get
			TAPIRunning = Me.m_objCallerID.TAPIRunning
		End Get
	End Property
	' Get when it's set.
	Public Property TAPIDevice() As String
		Get
			TAPIDevice = Me.m_objCallerID.TAPIDevice
		End Get
		Set(ByVal Value As String)
			Me.m_objCallerID.TAPIDevice = Value
		End Set
	End Property
	' Get only
	Public ReadOnly Property TAPIDeviceList() As String()
		Get
			TAPIDeviceList = Me.m_objCallerID.TAPIDeviceList
		End Get
	End Property
	' Get when it's set.
	Public Property UDPClientPort() As Integer
		Get
			UDPClientPort = Me.m_objCallerID.UDPClientPort
		End Get
		Set(ByVal Value As Integer)
			Me.m_objCallerID.UDPClientPort = Value
		End Set
	End Property

	Public Function Start() As Boolean
		' Returns whatever the wrapped object's Start reports.
		Start = Me.m_objCallerID.Start()
	End Function
	Public Sub EnableTAPI()
		Me.m_objCallerID.EnableTAPI()
	End Sub
	Public Sub CloseServerConnection()
		Me.m_objCallerID.CloseServerConnection()
	End Sub
	Public Sub ProcessIncomingCallString(ByVal szIncoming As String)
		Me.m_objCallerID.ProcessIncomingCallString(szIncoming)
	End Sub
	Public Sub SetCallInformation(ByVal szLine As String, ByVal szName As String, ByVal szPhoneNumber As String, ByVal szDate As String, ByVal szTime As String, ByVal szFullName As String, ByVal szCustKey As String)
		Me.m_objCallerID.SetCallInformation(szLine, szName, szPhoneNumber, szDate, szTime, szFullName, szCustKey)
	End Sub
	Public Sub StopNotifyIconAnimation()
		Me.m_objCallerID.StopNotifyIconAnimation()
	End Sub

	' Clean input from VB6
	Public Sub TAPICallCompleted(ByVal szLine As String, ByVal szNumber As String, ByVal szName As String)
		' The line and name are trimmed and the number is reduced by FixPhone before forwarding;
		' none of the three arguments may be Nothing, because Trim is called on each.
		Me.m_objCallerID.TAPICallCompleted(szLine.Trim(), FixPhone(szNumber), szName.Trim())
	End Sub
	Public Sub TAPICallReceived(ByVal szLine As String, ByVal szNumber As String, ByVal szName As String)
		Me.m_objCallerID.TAPICallReceived(szLine.Trim(), FixPhone(szNumber), szName.Trim())
	End Sub
	Public Sub TAPICallConnected(ByVal szLine As String, ByVal szNumber As String, ByVal szName As String)
		Me.m_objCallerID.TAPICallConnected(szLine.Trim(), FixPhone(szNumber), szName.Trim())
	End Sub
	Public Sub TAPILog(ByVal szMessage As String, ByVal bError As Boolean)
		' Only the message is trimmed; the error flag passes through as given.
		Me.m_objCallerID.TAPILog(szMessage.Trim(), bError)
	End Sub
	Public Sub LogError(ByVal szMessage As String)
		' Unlike the TAPI methods, the log messages below are forwarded untrimmed.
		Me.m_objCallerID.LogError(szMessage)
	End Sub
	Public Sub LogWarning(ByVal szMessage As String)
		Me.m_objCallerID.LogWarning(szMessage)
	End Sub
	Public Sub Log(ByVal szMessage As String, Optional ByVal bError As Boolean = False)
		Me.m_objCallerID.Log(szMessage, bError)
	End Sub
	Public Sub DisplayCallInfoWindow()
		Me.m_objCallerID.DisplayCallInfoWindow()
	End Sub

	''' <summary>
	''' Keeps only the digit characters, in order, and stops once ten have been collected. For
	''' example, "1-800-555-0199" has eleven digits, so the result is "1800555019" and the last
	''' digit is lost. Input with no digits returns "". Char.IsDigit also accepts non-ASCII decimal
	''' digits.
	''' </summary>
	Public Function FixPhone(ByVal szPhone As String) As String
		Dim szOut As String = ""

		Dim c() As Char = szPhone.Trim.ToCharArray()
		Dim x As Char

		For Each x In c
			If Char.IsDigit(x) Then
				szOut &= x
			End If
			' The length is checked after each character, so the loop ends as soon as the tenth
			' digit is appended and anything after it is ignored.
			If szOut.Length = 10 Then
				Exit For
			End If
		Next

		Return (szOut)

	End Function

End Class
