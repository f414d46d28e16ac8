' Holds the settings for one report (report name, titles, recordset, virtual data, filters, dates,
' fifteen preference strings and sub-report sources) and passes them to a frmC1ReportPreviewNew
' form when PrintReport or ShowForm is called. The setters only store values, so everything must
' be set before one of those two calls. PrintReport builds a form, prints, then disposes it and
' clears the field. ShowForm keeps its form, so RefreshReport, Generating and Dispose act on that
' form afterwards, and the form's ReportClosed event is raised again here as ReportClose.
Imports System.Windows.Forms
Imports TXTextControl
Imports SolveTia

Public Class C1ReportPreviewNew
	Implements IDisposable


#Region " Private Properties "
	''' <summary>
	''' WithEvents ties this field to m_frmPreview_ReportClosed, so whichever form the field holds
	''' at the time is the one whose close is relayed.
	''' </summary>
	Private WithEvents m_frmPreview As frmC1ReportPreviewNew = Nothing
	Private m_objProperties As RENBEDORProperties = Nothing
	Private m_szReport As String = ""
	Private m_szReportDisplayName As String = ""
	Private m_szReportSubtitle As String = ""
	Private m_szSQL As String = ""
	Private m_hWnd As IntPtr
	Private m_hOldWnd As IntPtr = 0
	Private m_rs As Recordset
	Private m_szFilterString As String = ""
	Private m_dLogonDate As Date
	Private m_szVerboseFilters As String
	Private m_szPref1 As String = ""
	Private m_szPref2 As String = ""
	Private m_szPref3 As String = ""
	Private m_szPref4 As String = ""
	Private m_szPref5 As String = ""
	Private m_szPref6 As String = ""
	Private m_szPref7 As String = ""
	Private m_szPref8 As String = ""
	Private m_szPref9 As String = ""
	Private m_szPref10 As String = ""
	Private m_szPref11 As String = ""
	Private m_szPref12 As String = ""
	Private m_szPref13 As String = ""
	Private m_szPref14 As String = ""
	Private m_szPref15 As String = ""
	Private m_szFilterAfterOpen As String = ""

	Private m_dCompareDate As Date
	Private m_VirtualData As IVirtualReportData = Nothing
	Private m_Alter As IReportAlter = Nothing
	Private m_Conn As DatabaseConnection
	''' <summary>
	''' When set, ShowForm gives the form this text control in place of the report name, recordset,
	''' filter, alter object and sub-report sources.
	''' </summary>
	Private m_TX As TXTextControl.TextControl

#End Region

#Region " Public Events "
	Public Event ReportClose As ReportNewCloseDelegate
#End Region

#Region "Props"
	Private m_ReportInterface As ReportInterface
#End Region

	Property ReportInterfaceObject() As ReportInterface
		Get
			Return m_ReportInterface
		End Get
		Set( ByVal Value As ReportInterface)
			m_ReportInterface = Value
		End Set
	End Property

	''' <summary>
	''' CType throws InvalidCastException unless the argument is a TextControl; ByRef is not needed,
	''' because the argument is only read.
	''' </summary>
	Public Sub SetTXObject(ByRef TXObj As Object)
		m_TX = CType(TXObj, TXTextControl.TextControl)
	End Sub

	Public Sub SetConnection(ByVal Conn As DatabaseConnection)
		m_Conn = Conn
	End Sub

	Public Sub SetVirtualDataObject(ByRef VirtualData As IVirtualReportData)
		m_VirtualData = VirtualData
	End Sub

	Public Sub SetReportAlterObject(ByRef obj As IReportAlter)
		m_Alter = obj
	End Sub

	Public Property VerboseFilters() As String
		Get
			Return m_szVerboseFilters
		End Get
			Set( ByVal Value As String)
			m_szVerboseFilters = Value
		End Set
	End Property

	''' <summary>
	''' Like CompareDate, this holds the Date default (1 January of year 1) until it is set, and
	''' that value is passed on to the form.
	''' </summary>
	Public Property LogonDate() As Date
		Get
			Return m_dLogonDate
		End Get
		Set( ByVal Value As Date)
			m_dLogonDate = Value
		End Set
	End Property

	Public Property CompareDate() As Date
		Get
			Return m_dCompareDate
		End Get
		Set( ByVal Value As Date)
			m_dCompareDate = Value
		End Set
	End Property

	Public Property Report() As String
		Get
			Return m_szReport
		End Get
		Set( ByVal Value As String)
			m_szReport = Value
		End Set
	End Property

	Public Property ReportDisplayName() As String
		Get
			Return m_szReportDisplayName
		End Get
		Set( ByVal Value As String)
			m_szReportDisplayName = Value
		End Set
	End Property

	Public Property ReportSubtitle() As String
		Get
			Return m_szReportSubtitle
		End Get
		Set( ByVal Value As String)
			m_szReportSubtitle = Value
		End Set
	End Property

	Public Sub SetRecordset(ByRef Recordset As Recordset)
		m_rs = Recordset
	End Sub

	Public Property FilterString() As String
		Get
			Return m_szFilterString
		End Get
		Set( ByVal Value As String)
			m_szFilterString = Value
		End Set
	End Property

	Public Property PropertiesObject() As RENBEDORProperties
		Get
			Return m_objProperties
		End Get
		Set( ByVal Value As RENBEDORProperties)
			m_objProperties = Value
		End Set
	End Property

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' The virtual data object is disposed before the form is closed, and any error is shown in a
	''' message box, not rethrown.
	''' </summary>
	Public Sub Dispose() Implements IDisposable.Dispose
		Try
			If Not m_VirtualData Is Nothing Then
				m_VirtualData.Dispose()
			End If
			If Not m_frmPreview Is Nothing Then
				' The form handle goes to SetParent with m_hOldWnd only when m_hOldWnd is nonzero.
				' It starts as 0 and nothing shown here assigns it.
				If m_hOldWnd <> 0 Then SetParent(m_frmPreview.Handle, m_hOldWnd)
				m_frmPreview.Close()
				m_frmPreview = Nothing
			End If
		Catch e As Exception
			ShowMessageBox(e.Message, MsgBoxStyle.Critical, "Error disposing report preview")
		End Try
	End Sub

	''' <summary>
	''' Reuses the form left by an earlier ShowForm, if there is one. That form is disposed here and
	''' the field is cleared, so a later RefreshReport or Generating has no form to act on.
	''' </summary>
	Public Sub PrintReport(ByVal PrinterName As String, ByVal LeftOffset As Double, ByVal TopOffset As Double, Optional ByVal ShowPrintDialog As Boolean = False)
		Try
			If m_frmPreview Is Nothing Then m_frmPreview = New frmC1ReportPreviewNew
			With m_frmPreview
				.SetConnection(m_Conn)
				.Report = m_szReport
				.ReportDisplayName = m_szReportDisplayName
				.ReportSubtitle = m_szReportSubtitle
				.ReportRecordset = m_rs
				.SetVirtualDataObject(m_VirtualData)
				.FilterString = m_szFilterString
				.SetReportAlterObject(m_Alter)
				' Each ArrayList item is unboxed back to SubDatasource. Sources are never removed,
				' so every call passes all sources added so far, duplicates included.
				For Each ds As SubDatasource In m_collSubData
					.AddSubreportDatasource(ds.szName, ds.objRecordSet)
				Next
				.PropertiesObject = m_objProperties
				.Pref1 = m_szPref1
				.Pref2 = m_szPref2
				.Pref3 = m_szPref3
				.Pref4 = m_szPref4
				.Pref5 = m_szPref5
				.Pref6 = m_szPref6
				.Pref7 = m_szPref7
				.Pref8 = m_szPref8
				.Pref9 = m_szPref9
				.Pref10 = m_szPref10
				.Pref11 = m_szPref11
				.Pref12 = m_szPref12
				.Pref13 = m_szPref13
				.Pref14 = m_szPref14
				.Pref15 = m_szPref15
				.FilterAfterOpen = m_szFilterAfterOpen
				.LogonDate = m_dLogonDate
				.CompareDate = m_dCompareDate
				.VerboseFilters = m_szVerboseFilters

				' A print failure gets its own message, and the form is still disposed afterwards.
				' The outer Catch only sees errors from setting up or disposing the form.
				Try
					.PrintReport(PrinterName, LeftOffset, TopOffset, ShowPrintDialog)
				Catch E As Exception
					ShowMessageBox(E.Message, MsgBoxStyle.Critical, "Error printing report")
				End Try
				.Dispose()
			End With
			m_frmPreview = Nothing
		Catch e As Exception
			ShowMessageBox(e.Message, MsgBoxStyle.Critical, "Error printing report")
		End Try
	End Sub

	Public Sub ShowForm(Optional ByVal Modal As Boolean = False)
		Try
			If m_frmPreview Is Nothing Then m_frmPreview = New frmC1ReportPreviewNew
			With m_frmPreview
				.SetConnection(m_Conn)
				.ReportInterfaceObject = m_ReportInterface
				' With a text control, only the connection, report interface, properties, prefs
				' and dates reach the form. The report, recordset, filter and sub-report settings
				' stored here are skipped.
				If Not m_TX Is Nothing Then
					.SetTXObject(m_TX)
				Else
					.Report = m_szReport
					.ReportDisplayName = m_szReportDisplayName
					.ReportSubtitle = m_szReportSubtitle
					.ReportRecordset = m_rs
					.SetVirtualDataObject(m_VirtualData)
					.FilterString = m_szFilterString
					.SetReportAlterObject(m_Alter)
					For Each ds As SubDatasource In m_collSubData
						.AddSubreportDatasource(ds.szName, ds.objRecordSet)
					Next
				End If
				.PropertiesObject = m_objProperties
				.Pref1 = m_szPref1
				.Pref2 = m_szPref2
				.Pref3 = m_szPref3
				.Pref4 = m_szPref4
				.Pref5 = m_szPref5
				.Pref6 = m_szPref6
				.Pref7 = m_szPref7
				.Pref8 = m_szPref8
				.Pref9 = m_szPref9
				.Pref10 = m_szPref10
				.Pref11 = m_szPref11
				.Pref12 = m_szPref12
				.Pref13 = m_szPref13
				.Pref14 = m_szPref14
				.Pref15 = m_szPref15
				.FilterAfterOpen = m_szFilterAfterOpen
				.LogonDate = m_dLogonDate
				.CompareDate = m_dCompareDate
				.VerboseFilters = m_szVerboseFilters
				' Show returns at once and leaves the form open. ShowDialog blocks until the user
				' closes it.
				If Not Modal Then
					.Show()
				Else
					.ShowDialog()
				End If
			End With
		Catch e As Exception
			ShowMessageBox(e.Message, MsgBoxStyle.Critical, "Error showing preview form")
		End Try
	End Sub

	Private Sub m_frmPreview_ReportClosed() Handles m_frmPreview.ReportClosed
		RaiseEvent ReportClose()
	End Sub

	''' <summary>
	''' Needs a form from ShowForm. If there is none, the call fails inside Try and an error message
	''' is shown instead.
	''' </summary>
	Public Sub RefreshReport()
		Try
			m_frmPreview.RefreshReport()
		Catch e As Exception
			ShowMessageBox(e.Message, MsgBoxStyle.Critical, "Error refreshing report")
		End Try
	End Sub

	''' <summary>
	''' Pref1 through Pref15 are only stored here and copied unchanged to the form's matching Pref
	''' properties by PrintReport and ShowForm.
	''' </summary>
	Public Property Pref1() As String
		Get
			Return m_szPref1
		End Get
		Set( ByVal Value As String)
			m_szPref1 = Value
		End Set
	End Property

	Public Property Pref2() As String
		Get
			Return m_szPref2
		End Get
		Set( ByVal Value As String)
			m_szPref2 = Value
		End Set
	End Property

	Public Property Pref3() As String
		Get
			Return m_szPref3
		End Get
		Set( ByVal Value As String)
			m_szPref3 = Value
		End Set
	End Property

	Public Property Pref4() As String
		Get
			Return m_szPref4
		End Get
		Set( ByVal Value As String)
			m_szPref4 = Value
		End Set
	End Property

	Public Property Pref5() As String
		Get
			Return m_szPref5
		End Get
		Set( ByVal Value As String)
			m_szPref5 = Value
		End Set
	End Property

	Public Property Pref6() As String
		Get
			Return m_szPref6
		End Get
		Set( ByVal Value As String)
			m_szPref6 = Value
		End Set
	End Property

	Public Property Pref7() As String
		Get
			Return m_szPref7
		End Get
		Set( ByVal Value As String)
			m_szPref7 = Value
		End Set
	End Property

	Public Property Pref8() As String
		Get
			Return m_szPref8
		End Get
		Set( ByVal Value As String)
			m_szPref8 = Value
		End Set
	End Property

	Public Property Pref9() As String
		Get
			Return m_szPref9
		End Get
		Set( ByVal Value As String)
			m_szPref9 = Value
		End Set
	End Property

	Public Property Pref10() As String
		Get
			Return m_szPref10
		End Get
		Set( ByVal Value As String)
			m_szPref10 = Value
		End Set
	End Property

	Public Property Pref11() As String
		Get
			Return m_szPref11
		End Get
		Set( ByVal Value As String)
			m_szPref11 = Value
		End Set
	End Property

	Public Property Pref12() As String
		Get
			Return m_szPref12
		End Get
		Set( ByVal Value As String)
			m_szPref12 = Value
		End Set
	End Property

	Public Property Pref13() As String
		Get
			Return m_szPref13
		End Get
		Set( ByVal Value As String)
			m_szPref13 = Value
		End Set
	End Property

	Public Property Pref14() As String
		Get
			Return m_szPref14
		End Get
		Set( ByVal Value As String)
			m_szPref14 = Value
		End Set
	End Property

	Public Property Pref15() As String
		Get
			Return m_szPref15
		End Get
		Set( ByVal Value As String)
				m_szPref15 = Value
			End Set
	End Property

	''' <summary>
	''' Stored and passed to the form's FilterAfterOpen in both PrintReport and ShowForm, alongside
	''' FilterString.
	''' </summary>
	Public Property FilterAfterOpen() As String
		Get
			Return m_szFilterAfterOpen
		End Get
		Set( ByVal Value As String)
				m_szFilterAfterOpen = Value
			End Set
	End Property

	''' <summary>
	''' Pairs a sub-report name with its recordset until PrintReport or ShowForm hands it to the
	''' form's AddSubreportDatasource.
	''' </summary>
	Private Structure SubDatasource
		Dim szName As String
		Dim objRecordSet As Recordset
	End Structure
	Private m_collSubData As New ArrayList()
	Public Sub AddSubreportDatasource(ByVal szName As String, ByVal source As Recordset)
		Dim ds As New SubDatasource
		ds.szName = szName
		ds.objRecordSet = source
		m_collSubData.Add(ds)
	End Sub

	''' <summary>
	''' Reads straight from the form with no Try, so ShowForm must have created the form first.
	''' Otherwise this throws NullReferenceException.
	''' </summary>
	Public ReadOnly Property Generating() As Boolean
		Get
			Return m_frmPreview.Generating
		End Get
	End Property

End Class
