''' <summary>
''' Keeps a set of options (selected screen, priority and zone ranges, display and date modes,
''' terms, logon name) and edits them through a modal frmEDBOptions dialog. ShowForm hands the
''' dialog the stored values together with whatever connection and properties were last set (Nothing
''' by default), so those setters belong before ShowForm. The edited values are copied back only
''' when the dialog closes with OK. Because the fields keep their values between calls, each
''' ShowForm opens with the last accepted edit.
''' </summary>
Public Class EDBOptionsForm
	Implements IEDBOptionsForm

	''' <summary>
	''' Option fields start empty or zero, so a ShowForm before any setter opens the dialog with
	''' blank values.
	''' </summary>
	Private m_szSelectedScreen As String = ""
	Private m_szPriorityBegin As String = ""
	Private m_szPriorityEnd As String = ""
	Private m_szZoneBegin As String = ""
	Private m_szZoneEnd As String = ""
	Private m_iDispDisplay As Integer = 0
	Private m_iDateMode As Integer = 0
	Private m_szDispTerms As String = ""

	Private m_objConn As SolveTia.DatabaseConnection = Nothing
	Private m_objProperties As RENBEDORProperties = Nothing

	''' <summary>
	''' LogonName goes to the dialog but, unlike the other options, is never read back after OK.
	''' </summary>
	Private m_szLogonName As String = ""

	Public Property DateMode() As Integer Implements IEDBOptionsForm.DateMode
		Get
			DateMode=m_iDateMode
		End Get
		Set
			m_iDateMode=Value
		End Set
	End Property

	Public Property DispDisplay() As Integer Implements IEDBOptionsForm.DispDisplay
		Get
			DispDisplay=m_iDispDisplay
		End Get
		Set
			m_iDispDisplay=Value
		End Set
	End Property

	Public Property DispTerms() As String Implements IEDBOptionsForm.DispTerms
		Get
			DispTerms=m_szDispTerms
		End Get
		Set
			m_szDispTerms=Value
		End Set
	End Property

	Public Property PriorityBegin() As String Implements IEDBOptionsForm.PriorityBegin
		Get
			PriorityBegin=m_szPriorityBegin
		End Get
		Set
			m_szPriorityBegin=Value
		End Set
	End Property

	Public Property PriorityEnd() As String Implements IEDBOptionsForm.PriorityEnd
		Get
			PriorityEnd=m_szPriorityEnd
		End Get
		Set
			m_szPriorityEnd=Value
		End Set
	End Property

	Public Property SelectedScreen() As String Implements IEDBOptionsForm.SelectedScreen
		Get
			SelectedScreen=m_szSelectedScreen
		End Get
		Set
			m_szSelectedScreen=Value
		End Set
	End Property

	Public Sub SetConnection(ByVal objConn As SolveTia.DatabaseConnection) Implements IEDBOptionsForm.SetConnection
		m_objConn=objConn
	End Sub

	Public Sub SetProperties(ByVal objProperties As RENBEDORProperties) Implements IEDBOptionsForm.SetProperties
		m_objProperties=objProperties
	End Sub

	Public Function ShowForm() As Boolean Implements IEDBOptionsForm.ShowForm
		' Default result. Only DialogResult.OK sets it True, so Cancel or closing the window
		' returns False and leaves every field unchanged.
		ShowForm=False

		Dim frm As New frmEDBOptions
		With frm
			.SetConnection(m_objConn)
			.SetProperties(m_objProperties)
			.SelectedScreen=m_szSelectedScreen
			.PriorityBegin=m_szPriorityBegin
			.PriorityEnd=m_szPriorityEnd
			.ZoneBegin=m_szZoneBegin
			.ZoneEnd=m_szZoneEnd
			.DispDisplay=m_iDispDisplay
			.DateMode=m_iDateMode
			.DispTerms=m_szDispTerms
			.LogonName=m_szLogonName

			Select Case (.ShowDialog)
				Case DialogResult.OK
					m_szSelectedScreen=.SelectedScreen
					m_szPriorityBegin=.PriorityBegin
					m_szPriorityEnd=.PriorityEnd
					m_szZoneBegin=.ZoneBegin
					m_szZoneEnd=.ZoneEnd
					m_iDispDisplay=.DispDisplay
					m_iDateMode=.DateMode
					m_szDispTerms=.DispTerms
					ShowForm=True
			End Select
			' Dispose comes after the copy-back, so the values are read before the form is
			' released, whatever the dialog result.
			.Dispose()
		End With
		frm = Nothing
	End Function

	Public Property ZoneBegin() As String Implements IEDBOptionsForm.ZoneBegin
		Get
			ZoneBegin=m_szZoneBegin
		End Get
		Set
			m_szZoneBegin=Value
		End Set
	End Property

	Public Property ZoneEnd() As String Implements IEDBOptionsForm.ZoneEnd
		Get
			ZoneEnd=m_szZoneEnd
		End Get
		Set
			m_szZoneEnd=Value
		End Set
	End Property

	Public Property LogonName() As String Implements IEDBOptionsForm.LogonName
		Get
			LogonName=m_szLogonName
		End Get
		Set
			m_szLogonName=Value
		End Set
	End Property
End Class
