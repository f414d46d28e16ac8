' Previews, prints and exports either a word-processor document or a report definition embedded in
' the assembly, bound to tabular data. The caller sets the report name, connection, data source
' (recordset or virtual data), display texts and the properties object before the form loads. Load
' then picks the mode, loads the definition, fills its label fields, binds a DataView and hands
' the rendered document to the preview control. Report start/end events drive a shared generating
' flag and a progress form, which gate closing, refresh and hyperlink drill-down. Toolbar clicks
' run navigation, zoom, printing, refresh, the filter form and file exports.
Imports System.Text
Imports System.Xml
Imports C1.C1Report
Imports System.Data.OleDb
Imports System.Web.HttpUtility
Imports TXTextControl
Imports SolveTia
Imports System.Reflection
Imports C1.C1Preview.Export
Imports C1.C1Excel

Partial Friend Class frmC1ReportPreviewNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reopened through the Filters tool and disposed on close, except when that tool is what
    ''' closed the form.
    ''' </summary>
    Private m_ReportInterface As ReportInterface = Nothing
    Private m_Conn As DatabaseConnection
    ''' <summary>
    ''' Declared WithEvents so StartReport, StartPage and EndReport feed the generating flag and the
    ''' progress form.
    ''' </summary>
    Private WithEvents m_objReport As C1Report = Nothing
    Private m_szReport As String = ""
    Private m_PrintDocument As C1.C1Preview.C1PrintDocument = Nothing
    Private m_TX As TextControl = Nothing
    Private m_objProperties As RENBEDORProperties = Nothing
    Private m_szReportDisplayName As String = ""
    Private m_szReportSubtitle As String
    ''' <summary>
    ''' Source text of the last recordset assigned; RequeryRecordset reopens it through m_Conn to
    ''' get fresh rows.
    ''' </summary>
    Private m_szRecordsetSource As String = ""
    ''' <summary>
    ''' Rows behind the report: either copied from the assigned recordset or the table behind the
    ''' virtual data's view.
    ''' </summary>
    Private m_dtData As DataTable = New DataTable
    Private m_szFilterString As String = ""
    Private m_dLogonDate As DateTime
    Private m_dCompareDate As DateTime
    Private m_szVerboseFilters As String = ""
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
    ''' <summary>
    ''' Row filter expression applied to the DataView built over m_dtData, only when no virtual data
    ''' object is set.
    ''' </summary>
    Private m_szFilterAfterOpen As String = ""
    Private WithEvents m_objProgress As frmC1ReportPreviewProgress
    ''' <summary>
    ''' False while the first page is being generated, so a cancel request from the progress form is
    ''' ignored until a later page starts.
    ''' </summary>
    Private m_AllowCancel As Boolean = False
    Private m_VirtualData As IVirtualReportData = Nothing
    Private m_Alter As IReportAlter = Nothing
    ''' <summary>
    ''' True from StartReport to EndReport or cancel; closing the form and refreshing are refused
    ''' meanwhile.
    ''' </summary>
    Private m_Generating As Boolean = False
    ''' <summary>
    ''' Set only on the Load path so StartPage shows the progress form there.
    ''' </summary>
    Private m_Activated As Boolean = False
    ''' <summary>
    ''' View bound to the report at the last fill; the tab-delimited export reads its rows and
    ''' columns.
    ''' </summary>
    Private m_Dataview As DataView
    ''' <summary>
    ''' Names of report sections holding at least one field with a link target, one entry per
    ''' section, rebuilt on every definition load.
    ''' </summary>
    Private m_LinkSections As New ArrayList
    ''' <summary>
    ''' Set when the Filters tool closes the form, so FormClosed keeps the report interface alive
    ''' for the filter form it reopens.
    ''' </summary>
    Private m_ShowingFilters As Boolean = False

    Private Enum PreviewModeEnum As Integer
        None = 0
        Report = 1
        WordProcessor = 2
    End Enum


    ''' <summary>
    ''' A word-processor object wins over a report name: with both set, the mode is WordProcessor;
    ''' with neither, None, which Load still treats like Report.
    ''' </summary>
    Private Function PreviewMode() As PreviewModeEnum

        If m_TX IsNot Nothing Then
            PreviewMode = PreviewModeEnum.WordProcessor
        Else
            If m_szReport.Length > 0 Then
                PreviewMode = PreviewModeEnum.Report
            Else
                PreviewMode = PreviewModeEnum.None
            End If
        End If
    End Function

    Public Property ReportInterfaceObject() As ReportInterface
        Get
            ReportInterfaceObject = m_ReportInterface
        End Get
        Set(ByVal ReportInterfaceVal As ReportInterface)
            m_ReportInterface = ReportInterfaceVal
            If m_ReportInterface IsNot Nothing Then
                Me.tb.Tools("Filters").SharedProps.Visible = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Must be called before the form loads so PreviewMode chooses WordProcessor; it also creates
    ''' the empty print document that PreviewTX later fills and attaches it to the preview control.
    ''' </summary>
    Public Sub SetTXObject(ByRef TXObj As TextControl)
        Dim flts As W3DFile
        m_TX = TXObj
        flts = New W3DFile
        flts.TextControl = m_TX
        m_PrintDocument = New C1.C1Preview.C1PrintDocument
        objPrintPreview.Document = m_PrintDocument
    End Sub

    ''' <summary>
    ''' Fills m_PrintDocument from the text control without waiting for completion, so Load
    ''' continues while the document is still being prepared.
    ''' </summary>
    Private Sub PreviewTX()
        Dim pptxdoc As PreparePrintDocument

        pptxdoc = New PreparePrintDocument
        pptxdoc.SetTXObject(m_TX)
        pptxdoc.WaitUntilFinished = False
        pptxdoc.ProcessTX(m_PrintDocument)
    End Sub

    Public Sub SetConnection(ByRef Conn As DatabaseConnection)
        m_Conn = Conn
    End Sub

    ''' <summary>
    ''' The virtual data's table replaces m_dtData, and from then on ReturnDataTable, ReturnDataView
    ''' and RequeryRecordset use the virtual object instead of any recordset.
    ''' </summary>
    Public Sub SetVirtualDataObject(ByRef VirtualData As IVirtualReportData)
        m_VirtualData = VirtualData
        If m_VirtualData IsNot Nothing Then
            m_dtData = m_VirtualData.DataViewCreated.Table
        End If
    End Sub

    Public Sub SetReportAlterObject(ByRef obj As IReportAlter)
        m_Alter = obj
    End Sub

    Public Property FilterAfterOpen() As String
        Get
            FilterAfterOpen = m_szFilterAfterOpen
        End Get
        Set(ByVal Value As String)
            m_szFilterAfterOpen = Value
        End Set
    End Property

    Public Property Pref1() As String
        Get
            Pref1 = m_szPref1
        End Get
        Set(ByVal Value As String)
            m_szPref1 = Value
        End Set
    End Property
    Public Property Pref2() As String
        Get
            Pref2 = m_szPref2
        End Get
        Set(ByVal Value As String)
            m_szPref2 = Value
        End Set
    End Property
    Public Property Pref3() As String
        Get
            Pref3 = m_szPref3
        End Get
        Set(ByVal Value As String)
            m_szPref3 = Value
        End Set
    End Property
    Public Property Pref4() As String
        Get
            Pref4 = m_szPref4
        End Get
        Set(ByVal Value As String)
            m_szPref4 = Value
        End Set
    End Property
    Public Property Pref5() As String
        Get
            Pref5 = m_szPref5
        End Get
        Set(ByVal Value As String)
            m_szPref5 = Value
        End Set
    End Property
    Public Property Pref6() As String
        Get
            Pref6 = m_szPref6
        End Get
        Set(ByVal Value As String)
            m_szPref6 = Value
        End Set
    End Property
    Public Property Pref7() As String
        Get
            Pref7 = m_szPref7
        End Get
        Set(ByVal Value As String)
            m_szPref7 = Value
        End Set
    End Property
    Public Property Pref8() As String
        Get
            Pref8 = m_szPref8
        End Get
        Set(ByVal Value As String)
            m_szPref8 = Value
        End Set
    End Property
    Public Property Pref9() As String
        Get
            Pref9 = m_szPref9
        End Get
        Set(ByVal Value As String)
            m_szPref9 = Value
        End Set
    End Property
    Public Property Pref10() As String
        Get
            Pref10 = m_szPref10
        End Get
        Set(ByVal Value As String)
            m_szPref10 = Value
        End Set
    End Property
    Public Property Pref11() As String
        Get
            Pref11 = m_szPref11
        End Get
        Set(ByVal Value As String)
            m_szPref11 = Value
        End Set
    End Property
    Public Property Pref12() As String
        Get
            Pref12 = m_szPref12
        End Get
        Set(ByVal Value As String)
            m_szPref12 = Value
        End Set
    End Property
    Public Property Pref13() As String
        Get
            Pref13 = m_szPref13
        End Get
        Set(ByVal Value As String)
            m_szPref13 = Value
        End Set
    End Property
    Public Property Pref14() As String
        Get
            Pref14 = m_szPref14
        End Get
        Set(ByVal Value As String)
            m_szPref14 = Value
        End Set
    End Property
    Public Property Pref15() As String
        Get
            Pref15 = m_szPref15
        End Get
        Set(ByVal Value As String)
            m_szPref15 = Value
        End Set
    End Property
    Public Property VerboseFilters() As String
        Get
            VerboseFilters = m_szVerboseFilters
        End Get
        Set(ByVal Value As String)
            m_szVerboseFilters = Value
        End Set
    End Property

    Public Property LogonDate() As DateTime
        Get
            LogonDate = m_dLogonDate
        End Get
        Set(ByVal Value As DateTime)
            m_dLogonDate = Value
        End Set
    End Property

    Public Property CompareDate() As DateTime
        Get
            CompareDate = m_dCompareDate
        End Get
        Set(ByVal Value As DateTime)
            m_dCompareDate = Value
        End Set
    End Property

    Public WriteOnly Property ReportRecordset() As Recordset
        Set(ByVal Value As Recordset)
            ' The recordset is converted, its source kept for requery and then closed, so the
            ' caller must not use it afterwards; Nothing leaves the current data unchanged.
            If Value IsNot Nothing Then
                m_dtData = ReturnDataTable(Value)
                m_szRecordsetSource = Value.Source
                Value.Close()
            End If
        End Set
    End Property

    Public Property FilterString() As String
        Get
            FilterString = m_szFilterString
        End Get
        Set(ByVal Value As String)
            m_szFilterString = Value
        End Set
    End Property

    Public Property Report() As String
        Get
            Report = m_szReport
        End Get
        Set(ByVal Value As String)
            m_szReport = Value
        End Set
    End Property

    Public Property ReportDisplayName() As String
        Get
            ReportDisplayName = m_szReportDisplayName
        End Get
        Set(ByVal Value As String)
            m_szReportDisplayName = Value
        End Set
    End Property

    Public Property ReportSubtitle() As String
        Get
            ReportSubtitle = m_szReportSubtitle
        End Get
        Set(ByVal Value As String)
            m_szReportSubtitle = Value
        End Set
    End Property

    Public Property PropertiesObject() As RENBEDORProperties
        Get
            PropertiesObject = m_objProperties
        End Get
        Set(ByVal PropertiesObjectValue As RENBEDORProperties)
            m_objProperties = PropertiesObjectValue
        End Set
    End Property

    ''' <summary>
    ''' Decrements the instance count raised in Load and notifies listeners through ReportClosed.
    ''' </summary>
    Private Sub frmC1ReportPreviewNew_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not m_ShowingFilters Then
            If m_ReportInterface IsNot Nothing Then
                m_ReportInterface.Dispose()
            End If
        End If
        g_PublicVars.PreviewInstances = g_PublicVars.PreviewInstances - 1
        RaiseEvent ReportClosed()
    End Sub

    Private Sub frmC1ReportPreviewNew_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancelling here keeps the form open while the report engine is still producing pages.
        If Me.Generating Then
            e.Cancel = True
        Else
            RemoveHandler Me.objPrintPreview.PreviewPane.HyperlinkJump, New C1.Win.C1Preview.HyperlinkJumpEventHandler(AddressOf Link_Jump)
        End If
        m_LinkSections.Clear()
        If m_TX IsNot Nothing Then
            m_TX.Dispose()
        End If

    End Sub

    Private Sub frmC1ReportPreviewNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Counter shared with the rest of the program; FormClosed lowers it again.
        g_PublicVars.PreviewInstances = g_PublicVars.PreviewInstances + 1
        Me.objPrintPreview.PreviewPane.ZoomMode = C1.Win.C1Preview.ZoomModeEnum.PageWidth

        Select Case PreviewMode()
            ' A text document has no data table, so refresh and the data-based exports are hidden;
            ' PDF export and printing stay available.
            Case PreviewModeEnum.WordProcessor
                PreviewTX()

                Me.tb.Tools("Refresh").SharedProps.Visible = False
                Me.tb.Tools("Export to Excel").SharedProps.Visible = False
                Me.tb.Tools("Export to XML").SharedProps.Visible = False
                Me.tb.Tools("Export to tab delimited ASCII").SharedProps.Visible = False
            Case Else
                ' If the report engine cannot be created, the form stays open with an empty
                ' preview and no message.
                Try
                    m_objReport = New C1Report
                Catch ex As Exception
                    Exit Sub
                End Try

                Try
                    LoadEmbeddedReport(m_szReport)
                Catch ex As Exception
                    ShowMessageBox("Unable to load report: " & ex.Message, MsgBoxStyle.Critical, "Report Error")
                    Exit Sub
                End Try
                ' Set before InitReport and FillReportData so any page generation shows the
                ' progress form.
                m_Activated = True
                InitReport()
                FillReportData()
                ' Attaching the document to the preview is what makes the report render; the
                ' hyperlink handler is added only in this mode and removed in FormClosing.
                Me.objPrintPreview.Document = m_objReport.Document

                AddHandler Me.objPrintPreview.PreviewPane.HyperlinkJump, New C1.Win.C1Preview.HyperlinkJumpEventHandler(AddressOf Link_Jump)
        End Select

    End Sub

    ''' <summary>
    ''' Requires m_objProperties to be set. The company field is not guarded, so a definition
    ''' without it makes the caller's Try fail; title, date and time failures show a message, while
    ''' subtitle, compare date, filters and the fifteen Pref fields are optional and missing ones
    ''' are silently skipped.
    ''' </summary>
    Private Sub InitReport()

        SetLabelText("fldCompany", m_objProperties.Value(RENBEDORPropertiesBase.eProperties.propCompanyName))

        If m_szReportDisplayName <> "" Then
            Try
                SetLabelText("fldReportTitle", m_szReportDisplayName)
            Catch ex As Exception
                ShowMessageBox("The report title could not be set in the report", MsgBoxStyle.Exclamation, "OK")
            End Try
            Me.Text = m_szReportDisplayName & " Preview"
        Else
            Me.Text = "Preview"
        End If


        Try
            SetLabelText("fldReportSubtitle", m_szReportSubtitle)
        Catch ex As Exception
        End Try

        Try
            SetLabelText("fldReportDate", m_dLogonDate.ToShortDateString)
        Catch ex As Exception
            ShowMessageBox("The report date could not be set in the report", MsgBoxStyle.Exclamation, "OK")
        End Try
        Try
            ' An unset DateTime equals Nothing (DateTime.MinValue), so the field is left alone
            ' unless a compare date was assigned; when set, the field text becomes the short date
            ' wrapped in CDate("...").
            If m_dCompareDate <> Nothing Then
                SetLabelText("fldLogonDate", "CDate(" & Chr(34) & m_dCompareDate.ToShortDateString & Chr(34) & ")")
            End If
        Catch ex As Exception
        End Try

        Try
            SetLabelText("fldReportTime", Now.ToShortTimeString)
        Catch ex As Exception
            ShowMessageBox("The report time could not be set in the report", MsgBoxStyle.Exclamation, "OK")
        End Try

        Try
            SetLabelText("fldReportFilters", m_szVerboseFilters)
        Catch ex As Exception
        End Try

        Try
            SetLabelText("fldPref1", m_szPref1)
        Catch ex As Exception
        End Try

        Try
            SetLabelText("fldPref2", m_szPref2)
        Catch ex As Exception
        End Try

        Try
            SetLabelText("fldPref3", m_szPref3)
        Catch ex As Exception
        End Try

        Try
            SetLabelText("fldPref4", m_szPref4)
        Catch ex As Exception
        End Try

        Try
            SetLabelText("fldPref5", m_szPref5)
        Catch ex As Exception
        End Try

        Try
            SetLabelText("fldPref6", m_szPref6)
        Catch ex As Exception
        End Try

        Try
            SetLabelText("fldPref7", m_szPref7)
        Catch ex As Exception
        End Try

        Try
            SetLabelText("fldPref8", m_szPref8)
        Catch ex As Exception
        End Try

        Try
            SetLabelText("fldPref9", m_szPref9)
        Catch ex As Exception
        End Try

        Try
            SetLabelText("fldPref10", m_szPref10)
        Catch ex As Exception
        End Try

        Try
            SetLabelText("fldPref11", m_szPref11)
        Catch ex As Exception
        End Try

        Try
            SetLabelText("fldPref12", m_szPref12)
        Catch ex As Exception
        End Try

        Try
            SetLabelText("fldPref13", m_szPref13)
        Catch ex As Exception
        End Try

        Try
            SetLabelText("fldPref14", m_szPref14)
        Catch ex As Exception
        End Try

        Try
            SetLabelText("fldPref15", m_szPref15)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Builds and loads its own fresh report, as Load does, so it can print without the form being
    ''' shown; offsets are in inches.
    ''' </summary>
    Public Sub PrintReport(ByVal PrinterName As String, ByVal LeftOffset As Double, ByVal TopOffset As Double, Optional ByVal ShowPrintDialog As Boolean = False)

        Try
            m_objReport = New C1Report
        Catch ex As Exception
            Exit Sub
        End Try

        Try
            LoadEmbeddedReport(m_szReport)
        Catch ex As Exception
            ShowMessageBox("Unable to load report: " & ex.Message, MsgBoxStyle.Critical, "Report Error")
            Exit Sub
        End Try

        Try
            InitReport()
            FillReportData()
            Me.objPrintPreview.Document = m_objReport.Document
            If Not m_objReport Is Nothing Then
                m_objReport.Document.PrinterSettings.PrinterName = PrinterName
                ' Layout margins are in twips (1440 per inch); a TopOffset of 0.25 adds 360 to the
                ' top margin and takes 360 from the bottom, shifting the content without changing
                ' the printable height. The left and right margins move the same way.
                With m_objReport.Layout
                    .MarginTop += 1440 * TopOffset
                    .MarginBottom -= 1440 * TopOffset
                    .MarginLeft += 1440 * LeftOffset
                    .MarginRight -= 1440 * LeftOffset
                End With
                If ShowPrintDialog Then
                    m_objReport.C1Document.PrintDialog()
                Else
                    m_objReport.Document.Print()
                End If
            End If
        Catch ex As Exception
            ShowMessageBox("The following error occurred while attempting to print the report: " & ex.Message, MsgBoxStyle.Critical, "Error")
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Looks up the field by name in the loaded report; a missing name or an unloaded report makes
    ''' this throw, which InitReport relies on to skip optional fields.
    ''' </summary>
    Public Sub SetLabelText(ByVal szLabelName As String, ByVal szText As String)
        m_objReport.Fields(szLabelName).Text = szText
    End Sub

    Public Sub SetLabelVisible(ByVal szLabelName As String, ByVal bVisible As Boolean)
        m_objReport.Fields(szLabelName).Visible = bVisible
    End Sub

    Private Sub LoadEmbeddedReport(ByVal szFilename As String)
        Dim szPrefix As String
        Dim objAssembly As Assembly
        Dim idx As Integer
        Dim objXML As XmlDocument
        Dim nodeReports As XmlNode
        Dim nodeReport As XmlNode
        Dim szReportName As String
        Dim objSect As C1.C1Report.Section
        Dim obj2 As C1.C1Report.Field

        objAssembly = Assembly.GetExecutingAssembly()


        szPrefix = objAssembly.FullName
        idx = InStr(szPrefix, ",")
        szPrefix = szPrefix.Substring(0, idx - 1)
        szPrefix = szPrefix.Replace(" ", "_")
        objXML = New XmlDocument
        objXML.Load(objAssembly.GetManifestResourceStream(szPrefix & "." & szFilename))
        nodeReports = objXML.Item("Reports")
        nodeReport = nodeReports.Item("Report")
        szReportName = nodeReport.Item("Name").InnerText.Trim()
        m_objReport.Load(objXML, szReportName)

        m_LinkSections.Clear()
        ' Exit For stops after the first linked field, so each section name is added at most once.
        For Each objSect In m_objReport.Sections
            For Each obj2 In objSect.Fields
                If Len(obj2.LinkTarget) > 0 Then
                    m_LinkSections.Add(objSect.Name)
                    Exit For
                End If
            Next obj2
        Next objSect

    End Sub

    ''' <summary>
    ''' Every hyperlink click is cancelled so the preview never follows it; the decoded link text
    ''' goes to the global drill-down handler with the current filter string instead.
    ''' </summary>
    Public Sub Link_Jump(ByVal sender As Object, ByVal e As C1.Win.C1Preview.HyperlinkJumpEventArgs)
        Dim szVal As String
        Dim fCloseBeforeLink As Boolean
        Dim fLinkResult As Boolean

        e.Cancel = True

        ' While the progress form exists the report is still generating, so clicks are ignored.
        If m_objProgress IsNot Nothing Then Exit Sub

        Try


            szVal = e.Hyperlink.PdfURL

            szVal = UrlDecode(szVal)

            If Not g_MDIDrillDown Is Nothing Then

                ' Passed as False; if DrillDown reports success and the flag is True after the
                ' call, the report data is requeried and rendered again.
                fCloseBeforeLink = False

                fLinkResult = g_MDIDrillDown.DrillDown(szVal, fCloseBeforeLink, m_szFilterString)

                If fLinkResult Then
                    If fCloseBeforeLink Then

                        RefreshReport()
                    End If
                End If
            End If

        Catch ex As Exception
            ShowMessageBox("Error occurred during Link_Jump: " & ex.Message, MsgBoxStyle.Critical, "Error")

        End Try

    End Sub

    ''' <summary>
    ''' With virtual data set, the recordset argument is ignored and the virtual view's table is
    ''' returned. On failure the user sees a message and Nothing is returned, which later makes
    ''' ReturnDataView return Nothing.
    ''' </summary>
    Private Function ReturnDataTable(ByVal tblRecordset As Recordset) As DataTable

        Dim adp As OleDbDataAdapter
        Dim dtDatatable As DataTable

        dtDatatable = New DataTable

        Try

            If m_VirtualData Is Nothing Then
                ' OLE DB's import of an ADO recordset is Windows COM; the recordset hands its rows over itself.
                dtDatatable = tblRecordset.Dataview.Table
            Else
                dtDatatable = m_VirtualData.DataViewCreated.Table
            End If
        Catch ex As Exception
            ShowMessageBox("Unable to load data for the report. Error:" & ex.Message, MsgBoxStyle.Critical, "Report Error")
            ReturnDataTable = Nothing
            Exit Function
        End Try

        ReturnDataTable = dtDatatable

    End Function

    ''' <summary>
    ''' For recordset data a new view is built over m_dtData, with FilterAfterOpen as its row filter
    ''' when given, e.g. "Amount &gt; 0" keeps only rows with a positive Amount; virtual data
    ''' supplies its own view unfiltered. Either view then passes through the alter object when one
    ''' is set.
    ''' </summary>
    Private Function ReturnDataView() As DataView
        Dim dtDatatable As DataTable
        Dim dvDataview As DataView

        dtDatatable = New DataTable

        If m_VirtualData Is Nothing Then
            dtDatatable = m_dtData
            If dtDatatable Is Nothing Then Return Nothing
            dvDataview = New DataView(dtDatatable)
            If m_szFilterAfterOpen.Length > 0 Then dvDataview.RowFilter = m_szFilterAfterOpen
        Else
            dvDataview = m_VirtualData.DataViewCreated
        End If


        If m_Alter IsNot Nothing Then
            dvDataview = m_Alter.Alter(dvDataview)
        End If

        Return dvDataview

    End Function

    ''' <summary>
    ''' Binds the current view to the report; subreports get their separately added sources only for
    ''' recordset data.
    ''' </summary>
    Private Sub FillReportData()

        m_Dataview = ReturnDataView()

        m_objReport.DataSource.Recordset = m_Dataview

        If m_VirtualData Is Nothing Then SetSubreportDatasources()

    End Sub


    ''' <summary>
    ''' Reopens the saved source forward-only and read-only through m_Conn and replaces m_dtData;
    ''' without a saved source nothing happens. Errors are swallowed, leaving the previous data in
    ''' place.
    ''' </summary>
    Private Sub RequeryRecordset()
        Try
            If m_VirtualData Is Nothing Then
                If Not String.IsNullOrEmpty(m_szRecordsetSource) Then
                    Dim tblRecordset As Recordset
                    tblRecordset = New SolveTia.Recordset
                    tblRecordset.Open(m_szRecordsetSource, m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                    m_dtData = ReturnDataTable(tblRecordset)
                    tblRecordset.Close()
                End If
            Else
                m_VirtualData.Refresh()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Ignored while generating. Requery, rebind and reattaching the document must run in that
    ''' order, since reassigning the document is what renders the new rows.
    ''' </summary>
    Public Sub RefreshReport()

        If m_Generating Then
            Exit Sub
        End If

        RequeryRecordset()

        FillReportData()

        Me.objPrintPreview.Document = m_objReport.Document

    End Sub


    ''' <summary>
    ''' Only honoured after the first page, as m_AllowCancel shows; cancelling sets the report's
    ''' Cancel flag, closes the progress form and clears the generating flag.
    ''' </summary>
    Private Sub m_objProgress_Cancelled() Handles m_objProgress.Cancelled
        If m_AllowCancel Then

            m_objReport.Cancel = True

            m_objProgress.Close()
            m_objProgress = Nothing
            m_Generating = False
        End If
    End Sub

    ''' <summary>
    ''' Runs at the end of every generation, also after PrintReport and refresh, closing and
    ''' disposing any progress form.
    ''' </summary>
    Private Sub m_objReport_EndReport(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_objReport.EndReport
        If m_objProgress IsNot Nothing Then

            m_objProgress.Close()
            m_objProgress.Dispose()
            m_objProgress = Nothing
        End If
        m_Generating = False
    End Sub

    ''' <summary>
    ''' The first page creates and shows the progress form and blocks cancelling; each later page
    ''' enables cancelling. Each page then reports its page number to the form.
    ''' </summary>
    Private Sub m_objReport_StartPage(ByVal sender As Object, ByVal e As C1.C1Report.ReportEventArgs) Handles m_objReport.StartPage
        If m_Activated Then
            If m_objProgress Is Nothing Then
                m_objProgress = New frmC1ReportPreviewProgress
                m_objProgress.Show()
                m_objProgress.Refresh()
                m_AllowCancel = False
            Else
                m_AllowCancel = True
            End If

            m_objProgress.SetProgress(e.Page)
        End If
    End Sub

    ''' <summary>
    ''' Pairs a subreport name with the recordset that feeds it.
    ''' </summary>
    Private Structure SubDatasource
        Dim szName As String
        Dim objRecordSet As Recordset
    End Structure

    Private m_collSubData As New ArrayList

    ''' <summary>
    ''' Must be called before the data is filled, as FillReportData reads this list. Entries are
    ''' only appended, so two with the same name are both applied and the one added later wins.
    ''' </summary>
    Public Sub AddSubreportDatasource(ByVal szName As String, ByVal source As Recordset)
        Dim datasource As SubDatasource

        datasource = New SubDatasource
        datasource.szName = szName
        datasource.objRecordSet = source
        m_collSubData.Add(datasource)
    End Sub

    ''' <summary>
    ''' Each added source is matched against every field holding a subreport, by the subreport's
    ''' ReportName; a field whose subreport matches no entry keeps its own data source. A failure
    ''' reading one recordset shows a message and stops assigning the rest.
    ''' </summary>
    Private Sub SetSubreportDatasources()
        Dim objField As C1.C1Report.Field
        Dim objSubReport As C1.C1Report.C1Report
        Dim datasource As SubDatasource

        Dim dtDatatable As DataTable
        Dim adp As OleDbDataAdapter
        Dim dvDataview As DataView


        Try

            For Each datasource In m_collSubData
                For Each objField In m_objReport.Fields
                    objSubReport = objField.Subreport
                    If Not objSubReport Is Nothing Then
                        If objSubReport.ReportName = datasource.szName Then

                            dtDatatable = New DataTable
                            Try
                                dtDatatable = datasource.objRecordSet.Dataview.Table
                            Catch ex As Exception
                                ShowMessageBox("Unable to load data for the subreport. Error:" & ex.Message, MsgBoxStyle.Critical, "Report Error")
                                Exit Sub
                            End Try
                            dvDataview = New DataView(dtDatatable)
                            objSubReport.DataSource.Recordset = dvDataview

                        End If
                    End If
                Next objField
            Next datasource
        Catch ex As Exception
            ShowMessageBox("Unable to set subreport data sources. Error:" & ex.Message, MsgBoxStyle.Critical, "Report Error")

        End Try

    End Sub

    ''' <summary>
    ''' Turns the window title into a default file name: slashes become hyphens and dots, asterisks,
    ''' question marks and percent signs are dropped, e.g. "Sales 1/2.3?" becomes "Sales 1-23".
    ''' </summary>
    Private Function RemoveInvalidFileChars(ByVal sz As String) As String

        sz = sz.Replace("/", "-")
        sz = sz.Replace("\", "-")
        sz = sz.Replace(".", "")
        sz = sz.Replace("*", "")
        sz = sz.Replace("?", "")
        sz = sz.Replace("%", "")
        RemoveInvalidFileChars = sz
    End Function


    Private Sub tb_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tb.ToolClick
        Select Case e.Tool.Key
            ' The flag must be set before Close so FormClosed skips disposing the interface whose
            ' filter form opens next.
            Case "Filters"
                m_ShowingFilters = True
                Me.Close()
                If m_ReportInterface IsNot Nothing Then m_ReportInterface.ShowForm(True, "", "", "")
            Case "Close"
                Me.Close()
            Case "Page Setup"
                Try
                    objPrintPreview.PreviewPane.PageSetup()
                Catch ex As Exception
                    ShowMessageBox("An error occurred attempting to display page setup: " & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical, "Error")
                End Try
            Case "Print"
                Try
                    objPrintPreview.PreviewPane.Print()
                Catch ex As Exception
                    ShowMessageBox("An error occurred attempting to print the report: " & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical, "Error")
                End Try
            Case "Export to Excel"
                Try
                    Dim saveFileDialog As SaveFileDialog

                    saveFileDialog = New SaveFileDialog

                    saveFileDialog.Filter = "XLS Files|*.XLS"
                    saveFileDialog.FileName = Trim(RemoveInvalidFileChars(Me.Text)) & ".XLS"
                    ' The report is rendered straight to the file, the hyperlinks added by the
                    ' drill-down fields are stripped, and the file is opened with its default
                    ' program; a failure to open it is ignored.
                    If saveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Me.m_objReport.RenderToFile(saveFileDialog.FileName, C1.C1Report.FileFormatEnum.Excel)
                        StripHyperLinksFromExcel(saveFileDialog.FileName)
                        Try
                            System.Diagnostics.Process.Start(saveFileDialog.FileName)
                        Catch ex As Exception
                        End Try
                    End If
                Catch ex As Exception
                    ShowMessageBox("Error exporting to excel: " & ex.Message, MsgBoxStyle.Critical, "Error")
                End Try

            Case "Export to PDF"
                Try
                    Dim saveFileDialog As SaveFileDialog

                    saveFileDialog = New SaveFileDialog

                    saveFileDialog.Filter = "PDF Files|*.PDF"
                    saveFileDialog.FileName = Trim(RemoveInvalidFileChars(Me.Text)) & ".PDF"
                    ' Exports the document currently in the preview, so it also works in
                    ' word-processor mode; the exporter shows its option dialog first.
                    If saveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        With New PdfExporter
                            .Document = Me.objPrintPreview.Document
                            .ShowOptions = True
                            .UseCompression = True
                            .Export(saveFileDialog.FileName)
                        End With
                    End If
                Catch ex As Exception
                    ShowMessageBox("Error exporting to PDF: " & ex.Message, MsgBoxStyle.Critical, "Error")
                End Try
            Case "Export to XML"
                Try
                    Dim saveFileDialog As SaveFileDialog
                    saveFileDialog = New SaveFileDialog

                    saveFileDialog.Filter = "XML Files|*.XML"
                    saveFileDialog.FileName = Trim(RemoveInvalidFileChars(Me.Text)) & ".XML"
                    If saveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        ' Recordset data is requeried first so the file holds current rows,
                        ' without FilterAfterOpen or the alter object.
                        If m_VirtualData Is Nothing Then RequeryRecordset()

                        Dim dtOutput As DataTable
                        dtOutput = m_dtData
                        ' The table is named after the window title with spaces removed, e.g.
                        ' "Sales Summary Preview" becomes "SalesSummaryPreview", and the schema is
                        ' written with the data.
                        dtOutput.TableName = Me.Text.Replace(" ", "")
                        Try
                            dtOutput.WriteXml(saveFileDialog.FileName, XmlWriteMode.WriteSchema)
                        Catch ex As Exception
                            ShowMessageBox("Error writing xml from report: " & ex.Message, MsgBoxStyle.Critical, "Error")
                        End Try
                        If m_VirtualData Is Nothing Then dtOutput.Dispose()
                    End If
                Catch ex As Exception
                    ShowMessageBox("Error exporting to XML: " & ex.Message, MsgBoxStyle.Critical, "Error")
                End Try
            Case "Export to tab delimited ASCII"
                Try
                    Dim saveFileDialog As SaveFileDialog
                    saveFileDialog = New SaveFileDialog

                    saveFileDialog.Filter = "Tab delimited ASCII Files|*.TXT"
                    saveFileDialog.FileName = Trim(RemoveInvalidFileChars(Me.Text)) & ".TXT"


                    If saveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Dim bsw As BinaryStreamWriter
                        Dim szout As StringBuilder

                        ' Rows come from m_Dataview, the view bound at the last fill, so
                        ' FilterAfterOpen and any alteration apply.
                        If m_VirtualData Is Nothing Then RequeryRecordset()


                        bsw = New BinaryStreamWriter(saveFileDialog.FileName)

                        szout = New StringBuilder
                        ' Header line of column names with tabs only between them; three columns
                        ' A, B, C give "A<tab>B<tab>C".
                        For i As Integer = 0 To m_Dataview.Table.Columns.Count - 1
                            szout.Append(m_Dataview.Table.Columns(i).ColumnName)
                            If i < m_Dataview.Table.Columns.Count - 1 Then szout.Append(vbTab)
                        Next i
                        bsw.Writeline(szout.ToString)
                        For i As Integer = 0 To m_Dataview.Count - 1
                            Dim row As DataRowView
                            row = m_Dataview.Item(i)
                            szout = New StringBuilder
                            For j As Integer = 0 To m_Dataview.Table.Columns.Count - 1
                                ' Each value is appended through its ToString, so DBNull gives an
                                ' empty string between the tabs.
                                szout.Append(row(j))
                                If j < m_Dataview.Table.Columns.Count - 1 Then szout.Append(vbTab)
                            Next j
                            bsw.Writeline(szout.ToString)
                        Next i

                        bsw.Close()
                    End If
                Catch ex As Exception
                    ShowMessageBox("Error exporting to ASCII: " & ex.Message, MsgBoxStyle.Critical, "Error")
                End Try
            Case "Refresh"
                RefreshReport()
            Case "HelpTool"
            Case "First"
                objPrintPreview.PreviewPane.DoScrollTop()
            Case "Previous"
                objPrintPreview.PreviewPane.DoGoPreviousPage()
            Case "Next"
                objPrintPreview.PreviewPane.DoGoNextPage()
            Case "Last"
                objPrintPreview.PreviewPane.DoScrollBottom()
            Case "Actual Size"
                objPrintPreview.PreviewPane.ZoomMode = C1.Win.C1Preview.ZoomModeEnum.ActualSize
            Case "Full Page"
                objPrintPreview.PreviewPane.ZoomMode = C1.Win.C1Preview.ZoomModeEnum.WholePage
            Case "Page Width"
                objPrintPreview.PreviewPane.ZoomMode = C1.Win.C1Preview.ZoomModeEnum.PageWidth
            ' Toggles between facing pages and a single page on each click.
            Case "Two Pages"
                If objPrintPreview.PreviewPane.PageLayout = C1.Win.C1Preview.PageLayoutEnum.FacingContinuous Then
                    objPrintPreview.PreviewPane.PageLayout = C1.Win.C1Preview.PageLayoutEnum.Single
                Else
                    objPrintPreview.PreviewPane.PageLayout = C1.Win.C1Preview.PageLayoutEnum.FacingContinuous
                End If
            Case "Search for text"
                objPrintPreview.PreviewTextSearchPanel.Width = 250
                objPrintPreview.PreviewTextSearchPanel.Show()
            ' Any key not handled above is shown to the user as-is; HelpTool intentionally does
            ' nothing.
            Case Else
                ShowMessageBox(e.Tool.Key, MsgBoxStyle.OkOnly, Nothing)
        End Select

    End Sub

    ''' <summary>
    ''' Only the first sheet is visited; each cell with a hyperlink loses it and the workbook is
    ''' saved over the same file.
    ''' </summary>
    Private Sub StripHyperLinksFromExcel(ByVal File As String)
        Dim xlbook As C1XLBook
        Dim sh As XLSheet
        Dim Row As Integer
        Dim Column As Integer
        Dim xlCell As C1.C1Excel.XLCell


        xlbook = New C1XLBook
        xlbook.Load(File)
        sh = xlbook.Sheets(0)
        For Row = 0 To sh.Rows.Count
            For Column = 0 To sh.Columns.Count
                xlCell = sh.GetCell(Row, Column)
                If Not xlCell Is Nothing Then
                    If Not String.IsNullOrEmpty(xlCell.Hyperlink) Then
                        xlCell.Hyperlink = Nothing
                    End If
                End If
            Next Column
        Next Row

        xlbook.Save(File)
    End Sub

    ''' <summary>
    ''' A text containing "%" sets a direct zoom factor: "150%" gives Val 150 and a factor of 1.5.
    ''' Other texts pick a zoom mode, and "Two Pages" here always sets facing pages instead of
    ''' toggling. Any error, such as a tool that is not a combo box, is ignored.
    ''' </summary>
    Private Sub tb_ToolValueChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles tb.ToolValueChanged
        Dim zoomdrop As Infragistics.Win.UltraWinToolbars.ComboBoxTool
        Dim strZoomSetting As String
        Dim Percent As Short
        Try
            zoomdrop = e.Tool
            strZoomSetting = Trim(zoomdrop.Text)

            If InStr(strZoomSetting, "%") > 0 Then
                Percent = Val(strZoomSetting)
                Me.objPrintPreview.PreviewPane.ZoomFactor = Percent / 100
            Else
                Select Case strZoomSetting
                    Case "Actual Size"
                        objPrintPreview.PreviewPane.ZoomMode = C1.Win.C1Preview.ZoomModeEnum.ActualSize
                    Case "Full Page"
                        objPrintPreview.PreviewPane.ZoomMode = C1.Win.C1Preview.ZoomModeEnum.WholePage
                    Case "Two Pages"
                        objPrintPreview.PreviewPane.PageLayout = C1.Win.C1Preview.PageLayoutEnum.FacingContinuous
                    Case "Page Width"
                        objPrintPreview.PreviewPane.ZoomMode = C1.Win.C1Preview.ZoomModeEnum.PageWidth

                End Select
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Raised from FormClosed after the instance count has been lowered.
    ''' </summary>
    Public Event ReportClosed()


    ''' <summary>
    ''' Paired with EndReport and the cancel handler, which clear the flag again.
    ''' </summary>
    Private Sub m_objReport_StartReport(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_objReport.StartReport
        m_Generating = True
    End Sub

    Public ReadOnly Property Generating() As Boolean
        Get
            Return m_Generating
        End Get
    End Property
End Class
