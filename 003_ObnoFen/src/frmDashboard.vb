' Builds and hosts a dashboard of stacked report panels and tabbed navigator pages. The panel
' layout is an XML string, read from the current user's registry or taken from the default built
' in the constructor. CreatePanels parses it, and CreatePanel turns each enabled Panel element
' into one control, gating each style on the connection, license, privilege and accounting-package
' setting. The host supplies the connection, properties, company and logon details through the Set
' methods before calling Initialize, because each panel is handed them when it is built. Panels
' send drill-downs and errors back through handlers here, which re-raise DrillDown or show a
' message, and navigator pages raise GoScreen when a link carries an ESCAction parameter.
Option Explicit On 

Imports SolveTia
Imports Microsoft.Win32
Imports System.Xml
Imports System.Threading
Imports System.Drawing.Drawing2D

Partial Public Class frmDashboard

#Region "Declarations"

    ''' <summary>
    ''' Database connection used for the license query and privilege checks; when it is Nothing,
    ''' every style that needs data is skipped.
    ''' </summary>
    Private m_objConnection As DatabaseConnection = Nothing
    Private m_objProperties As ESCProperties = Nothing
    ''' <summary>
    ''' Company object handed to each panel and to the company information panel; ClearConnection
    ''' resets it to Nothing.
    ''' </summary>
    Private m_objCompany As WelnoRix = Nothing

    Private m_threadLoadWeb As System.Threading.Thread = Nothing

    ''' <summary>
    ''' Running vertical offset where the next panel is placed; reset to zero before each rebuild
    ''' and grown after every panel added.
    ''' </summary>
    Private m_hHeight As Integer = 0
    ''' <summary>
    ''' Current layout XML that CreatePanels parses; it is replaced by the customize dialog and
    ''' written back by Save.
    ''' </summary>
    Private m_szXML As String = ""
    ''' <summary>
    ''' Fallback layout built once in the constructor, used when the registry has no stored layout
    ''' or the stored one fails to parse.
    ''' </summary>
    Private m_szDefaultXML As String = ""
    ''' <summary>
    ''' License object filled from the Setup table in InitializeDashboard; the payables and
    ''' receivables panels need it to be non-Nothing.
    ''' </summary>
    Private m_objLicense As LansaZo = Nothing

    ''' <summary>
    ''' Set after the first Initialize so the registry is read and the web page loaded only once;
    ''' later calls just rebuild the panels.
    ''' </summary>
    Private m_Loaded As Boolean = False

    Private m_szLogonName As String = ""
    ''' <summary>
    ''' Logon date handed to each panel; ClearConnection resets it to the current time rather than
    ''' leaving the old value.
    ''' </summary>
    Private m_dtLogonDate As DateTime = Now
#End Region

#Region "Events"
    ''' <summary>
    ''' One-shot timer behind a delayed Initialize; its Tick stops it before building, so each Start
    ''' yields exactly one rebuild.
    ''' </summary>
    Private WithEvents m_TimerOpen As System.Windows.Forms.Timer = New System.Windows.Forms.Timer

    ''' <summary>
    ''' Margins in pixels: panels sit half of each border in from the left and top, and their width
    ''' is the client width less the full side border.
    ''' </summary>
    Private Const M_BORDERTOP As Integer = 5
    Private Const M_BORDERSIDE As Integer = 10

    'Drill event
    Public Event DrillDown(szDrillDown As String)
    ''' <summary>
    ''' Raised with the ESCAction value taken from a navigator link so the host can open the
    ''' matching screen.
    ''' </summary>
    Public Event GoScreen(szCommand As String)

    ''' <summary>
    ''' Holds the most recent panel error until DisplayError runs on the UI thread; a later error
    ''' posted before then replaces it.
    ''' </summary>
    Private m_Error As String = ""

#End Region

#Region "Widget Message Handler"
    ''' <summary>
    ''' Only the dashboard request activity is acted on, by switching back to the home tab; every
    ''' other activity ID is ignored.
    ''' </summary>
    Public Sub HandleMessage(e As SolveTia.Models.ReportViewActivityModel)
        Select Case e.ActivityID
            Case Models.ReportViewActivityModel.ActivityIDEnum.WCDashboardRequest
                'Set the Home Tab
                UltraTabControl1.SelectedTab = UltraTabControl1.Tabs("tabHome")
        End Select
    End Sub
#End Region
#Region "Setup Methods"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' ctor
    ''' Preapare the default XML to populate the dashboard's info.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub New()

        'designer initialization
        InitializeComponent()

        'set styles
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.DoubleBuffer, True)

        'set background color
        Me.BackColor = Color.FromArgb(235, 241, 254)

        'create the default xml
        m_szDefaultXML &= "<Dashboard>" & vbNewLine

        'company information
        m_szDefaultXML &= "    <Panel>" & vbNewLine
        ' Each Style value must match a Case in CreatePanel, or that panel is silently skipped;
        ' the Name doubles as the privilege name checked for data panels.
        m_szDefaultXML &= "        <Style>Information</Style>" & vbNewLine
        m_szDefaultXML &= "        <Name>Currently Open Company</Name>" & vbNewLine
        m_szDefaultXML &= "        <Desc>Information about the currently opened company</Desc>" & vbNewLine
        ' Enabled is compared to the exact string "False" in CreatePanel, so any other text,
        ' including lowercase "false", leaves the panel shown.
        m_szDefaultXML &= "        <Enabled>True</Enabled>" & vbNewLine
        m_szDefaultXML &= "    </Panel>" & vbNewLine

        'getting started
        m_szDefaultXML &= "    <Panel>" & vbNewLine
        ' The getting-started and open-company panels have no data gate, so they appear even when
        ' no connection is set.
        m_szDefaultXML &= "        <Style>GettingStarted</Style>" & vbNewLine
        m_szDefaultXML &= "        <Name>Getting Started</Name>" & vbNewLine
        m_szDefaultXML &= "        <Desc>Get help performing common tasks</Desc>" & vbNewLine
        m_szDefaultXML &= "        <Enabled>True</Enabled>" & vbNewLine
        m_szDefaultXML &= "    </Panel>" & vbNewLine

        'Database Management
        m_szDefaultXML &= "    <Panel>" & vbNewLine
        m_szDefaultXML &= "        <Style>OpenCompany</Style>" & vbNewLine
        m_szDefaultXML &= "        <Name>Open Company</Name>" & vbNewLine
        m_szDefaultXML &= "        <Desc>Open Databases or Create New Databases</Desc>" & vbNewLine
        m_szDefaultXML &= "        <Enabled>True</Enabled>" & vbNewLine
        m_szDefaultXML &= "    </Panel>" & vbNewLine

        'Agreement Summary
        m_szDefaultXML &= "    <Panel>" & vbNewLine
        m_szDefaultXML &= "        <Style>AgreementSummary</Style>" & vbNewLine
        m_szDefaultXML &= "        <Name>Service Agreement Summary</Name>" & vbNewLine
        m_szDefaultXML &= "        <Desc>Summary of Service Agreements</Desc>" & vbNewLine
        m_szDefaultXML &= "        <Enabled>True</Enabled>" & vbNewLine
        m_szDefaultXML &= "    </Panel>" & vbNewLine

        'Sales Trend
        m_szDefaultXML &= "    <Panel>" & vbNewLine
        m_szDefaultXML &= "        <Style>SalesTrend</Style>" & vbNewLine
        m_szDefaultXML &= "        <Name>Sales Trend</Name>" & vbNewLine
        m_szDefaultXML &= "        <Desc>Shows Monthly Sales</Desc>" & vbNewLine
        m_szDefaultXML &= "        <Enabled>True</Enabled>" & vbNewLine
        m_szDefaultXML &= "    </Panel>" & vbNewLine

        'Monthly Sales by department

        m_szDefaultXML &= "    <Panel>" & vbNewLine
        m_szDefaultXML &= "        <Style>DeptSales</Style>" & vbNewLine
        m_szDefaultXML &= "        <Name>Sales By Department Year To Date</Name>" & vbNewLine
        m_szDefaultXML &= "        <Desc>Shows Monthly Sales by Department this Year To Date</Desc>" & vbNewLine
        m_szDefaultXML &= "        <Enabled>True</Enabled>" & vbNewLine
        m_szDefaultXML &= "    </Panel>" & vbNewLine

        ' The order of Panel elements is the top-to-bottom order on the dashboard, since
        ' CreatePanels builds them sequentially and each is stacked below the last.
        m_szDefaultXML &= "    <Panel>" & vbNewLine
        m_szDefaultXML &= "        <Style>QuotesToBeScheduled</Style>" & vbNewLine
        m_szDefaultXML &= "        <Name>Quotes To Be Scheduled</Name>" & vbNewLine
        m_szDefaultXML &= "        <Desc>Shows quotes that have been accepted, but have not been scheduled or billed</Desc>" & vbNewLine
        m_szDefaultXML &= "        <Enabled>True</Enabled>" & vbNewLine
        m_szDefaultXML &= "    </Panel>" & vbNewLine

        'Aged Payables
        m_szDefaultXML &= "    <Panel>" & vbNewLine
        m_szDefaultXML &= "        <Style>AgedPayables</Style>" & vbNewLine
        m_szDefaultXML &= "        <Name>Aged Payables</Name>" & vbNewLine
        m_szDefaultXML &= "        <Desc>Summary of Payables</Desc>" & vbNewLine
        m_szDefaultXML &= "        <Enabled>True</Enabled>" & vbNewLine
        m_szDefaultXML &= "    </Panel>" & vbNewLine


        'Aged Receivables
        m_szDefaultXML &= "    <Panel>" & vbNewLine
        m_szDefaultXML &= "        <Style>AgedReceivables</Style>" & vbNewLine
        m_szDefaultXML &= "        <Name>Aged Receivables</Name>" & vbNewLine
        m_szDefaultXML &= "        <Desc>Summary of Receivables</Desc>" & vbNewLine
        m_szDefaultXML &= "        <Enabled>True</Enabled>" & vbNewLine
        m_szDefaultXML &= "    </Panel>" & vbNewLine

        ' The finished default holds nine panels, one for each style CreatePanel recognises.
        m_szDefaultXML &= "</Dashboard>" & vbNewLine

    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' Set the connection object
    ''' </summary>
    Public Sub SetConnection(ByVal objConn As DatabaseConnection)
        ' Takes effect at the next rebuild; panels already shown keep what they were given.
        m_objConnection = objConn
    End Sub

    ''' <summary>
    ''' Clear the Connection Object
    ''' </summary>
    Public Sub ClearConnection()
        ' Clears everything tied to the open company so a later rebuild shows only the panels that
        ' need no connection.
        m_objLicense = Nothing
        m_objConnection = Nothing
        m_objCompany = Nothing
        m_dtLogonDate = Now
        m_szLogonName = ""
    End Sub

    ''' <summary>
    ''' Set the properties object
    ''' </summary>
    Public Sub SetProperties(ByVal objProp As ESCProperties)
        m_objProperties = objProp
    End Sub

    ''' <summary>
    ''' Set the company object
    ''' </summary>
    Public Sub SetCompany(ByVal objCompany As WelnoRix)
        m_objCompany = objCompany

    End Sub

    ''' <summary>
    ''' Set Logon Name
    ''' </summary>
    Public Sub SetLogonName(ByVal szLogonName As String)
        m_szLogonName = szLogonName

    End Sub

    ''' <summary>
    ''' Set the Logon Date
    ''' </summary>
    Public Sub SetLogonDate(ByVal szLogonDate As DateTime)
        m_dtLogonDate = szLogonDate

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Save the dashboard's settings
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub Save()

        'save the dashboard settings
        With Registry.CurrentUser.OpenSubKey("Software\ESC", True)
            ' Save only writes; it assumes the subkey already exists, which LoadSettings creates
            ' on first load if it is missing.
            .SetValue("DashboardXML", m_szXML)
            ' Read back once by panelSplitter_Resize to restore the user's splitter position.
            .SetValue("DashboardSplitterPosition", panelSplitter.SplitterDistance)
            .Close()
        End With
    End Sub


#End Region

#Region "Implementation"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' read the dashboard's settings when loaded.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub LoadSettings()

        '********************************************************************
        'read the dashboard settings
        Dim objRegistry As RegistryKey

        ' OpenSubKey returns Nothing for a missing key, so the GetValue call throws and control
        ' falls to the Catch, which creates the key; a key that exists but lacks the value yields
        ' the default XML through GetValue's second argument.
        Try
            'read the xml
            objRegistry = Registry.CurrentUser.OpenSubKey("Software\ESC", False)
            m_szXML = objRegistry.GetValue("DashboardXML", m_szDefaultXML)
            objRegistry.Close()

        Catch ex As Exception

            'create the registry entries
            objRegistry = Registry.CurrentUser.OpenSubKey("Software", True)
            objRegistry.CreateSubKey("ESC")
            m_szXML = m_szDefaultXML
        End Try


        'load webview
        LoadWeb()

    End Sub

    Private Sub frmDashboard_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load


    End Sub
    ''' <summary>
    ''' Delayed (the default) defers the rebuild by 250 ms through the timer so the caller returns
    ''' first; False rebuilds at once on the calling thread.
    ''' </summary>
    Public Sub Initialize(Optional ByVal Delayed As Boolean = True)

        If Not m_Loaded Then
            LoadSettings()
            m_Loaded = True
        End If
        If Delayed Then
            m_TimerOpen.Interval = 250
            m_TimerOpen.Start()
        Else
            InitializeDashboard()
        End If


    End Sub
    ''' <summary>
    ''' Clears and recreates every panel from m_szXML, refreshing the license first; window updates
    ''' are locked while the controls are swapped so the partial layout is not drawn.
    ''' </summary>
    Private Sub InitializeDashboard()
        fp.AutoSize = True

        fp.Invalidate()
        Application.DoEvents()
        'Prevents it from getting fixed to the middle
        LockWindowUpdate(Me.Handle.ToInt32)
        fp.Controls.Clear()
        ' Reset here as well as in CreatePanels so the offset never carries over from the previous
        ' set of panels.
        m_hHeight = 0

        If Not m_objConnection Is Nothing Then

            'create license object
            m_objLicense = New LansaZo

            'get the dashboard license
            Dim rs As New Recordset
            ' The license comes from the Lic column of the first Setup row; with no row, the
            ' license object exists but its License stays unset, which still lets the receivables
            ' panel pass its Nothing check.
            rs.Open("SELECT Lic FROM Setup", m_objConnection, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            If Not rs.EOF Then
                m_objLicense.License = rs.Fields("Lic").Value
            End If
            rs.Close()

        End If

        ' create dynamic dashboard
        CreatePanels()
        ' Releases the update lock taken above; it must run after CreatePanels so the new panels
        ' are drawn in one go.
        LockWindowUpdate(0)
        fp.Invalidate()
        Application.DoEvents()

    End Sub

    Private Sub m_TimerOpen_Tick(sender As Object, e As System.EventArgs) Handles m_TimerOpen.Tick
        m_TimerOpen.Stop()
        ' Stopping first means a slow build cannot be re-entered by a second tick.
        InitializeDashboard()

    End Sub

    ''' <summary>
    ''' A disposed dashboard builds no panels: the timer still armed would run their queries on the
    ''' company's closed connection.
    ''' </summary>
    Private Sub frmDashboard_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        m_TimerOpen.Stop()
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' load the webview and navigate to the dashboard page
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub LoadWeb()
        Dim fileVersion As Reflection.AssemblyFileVersionAttribute
        Dim ass As Reflection.Assembly
        ' The version comes from the file-version attribute of the assembly that defines
        ' ESCProperties and is appended to the remote feed address as a query value.
        ass = Reflection.Assembly.GetAssembly(GetType(ESCProperties))
        fileVersion = Reflection.AssemblyFileVersionAttribute.GetCustomAttribute(ass, GetType(Reflection.AssemblyFileVersionAttribute))

        'load real web
        dwvWeb.Label = "Welcome to ESC"
        ' The local page is read from the application data folder; LoadPage decides between the
        ' local and remote addresses.
        dwvWeb.LocalURL = ApplicationDataPath() & "\DashPage.htm"
        dwvWeb.RemoteURL = "http://admin.vendor.example/public/escFeed.aspx?Version=" & fileVersion.Version


        dwvWeb.LoadPage()
    End Sub

    ''' <summary>
    ''' Returns False with no connection; otherwise a Security helper checks the named privilege for
    ''' the current logon name. Panel captions are passed as the privilege names.
    ''' </summary>
    Private Function CheckPrivledge(ByVal szPrivledge As String) As Boolean
        'This function checks the appropriate privledge based on the
        'authentication type

        'check object
        CheckPrivledge = False
        If Not m_objConnection Is Nothing Then

            'create helper object
            Dim objSecurity As New Security
            With objSecurity

                'set properties
                .ConnectionObject = m_objConnection
                .LogonName = m_szLogonName

                'check privledge
                If .CheckPrivilege(szPrivledge, True) Then
                    CheckPrivledge = True
                End If
            End With
        End If
    End Function

    ''' <summary>
    ''' Reads the Style, Name, Desc and Enabled children of one Panel element, gates the style,
    ''' builds the matching panel, configures it through late-bound calls and stacks it below the
    ''' previous panel.
    ''' </summary>
    Private Sub CreatePanel(ByVal node As XmlNode)

        Dim objPanel As Object = Nothing
        ' Fallback height in pixels; every recognised style overrides it with a DPI-scaled value.
        Dim lHeight As Integer = 150

        'parse node
        Dim bUseRefresh As Boolean = False
        Dim szCaption As String = ""
        Dim szStyle As String = ""
        Dim szDesc As String = ""
        ' Defaults to enabled, so a Panel element with no Enabled child is shown.
        Dim szEnabled As String = "True"

        'read children nodes
        node = node.FirstChild
        Do Until node Is Nothing


            Select Case node.Name
                Case "Style"
                    szStyle = node.InnerText
                Case "Name"
                    szCaption = node.InnerText
                    ' A stored caption of "Sales Trend Year To Date", in any letter case, is shown
                    ' and privilege-checked as "Sales Trend".
                    If szCaption.ToUpper = "SALES TREND YEAR TO DATE" Then
                        szCaption = "Sales Trend"
                    End If
                Case "Desc"
                    szDesc = node.InnerText
                Case "Enabled"
                    szEnabled = node.InnerText

            End Select

            'next child
            node = node.NextSibling
        Loop

        'check for enabled tag
        If szEnabled = "False" Then
            Exit Sub
        End If

        'create the panel based on type
        Select Case szStyle
            Case "AgedPayables"
                ' Payables needs a connection, a license with the accounting feature, the
                ' caption's privilege and the accounting package set to ESCAccounting; OrElse
                ' stops at the first failure, so the properties object is read only once the
                ' earlier checks pass.
                If m_objConnection Is Nothing OrElse m_objLicense Is Nothing OrElse Not m_objLicense.FeatureESCAccounting _
                        OrElse Not CheckPrivledge(szCaption) _
                        OrElse m_objProperties.Value(ESCProperties.eProperties.propAcctPackageInt) <> ESCProperties.eAcctPackage.ESCAccounting Then Exit Sub

                Dim objNewPanel As DashboardAgedPayables = New DashboardAgedPayables
                AddHandler objNewPanel.DrillDown, AddressOf DoDrillDown
                AddHandler objNewPanel.PanelError, AddressOf PanelError
                objPanel = objNewPanel

                bUseRefresh = True
                lHeight = CalcDPIHeight(200)

            Case "AgedReceivables"
                ' Receivables needs a connection, a license object and the caption's privilege,
                ' and shows only when the accounting package is None or ESCAccounting; the plain
                ' Or inside evaluates both comparisons.
                If m_objConnection Is Nothing OrElse m_objLicense Is Nothing OrElse Not CheckPrivledge(szCaption) _
                        OrElse Not (m_objProperties.Value(ESCProperties.eProperties.propAcctPackageInt) = ESCProperties.eAcctPackage.None _
                        Or m_objProperties.Value(ESCProperties.eProperties.propAcctPackageInt) = ESCProperties.eAcctPackage.ESCAccounting) Then Exit Sub
                Dim objNewPanel As DashboardAgedReceivables = New DashboardAgedReceivables
                AddHandler objNewPanel.DrillDown, AddressOf DoDrillDown
                AddHandler objNewPanel.PanelError, AddressOf PanelError
                objPanel = objNewPanel

                bUseRefresh = True
                lHeight = CalcDPIHeight(185)

            Case "AgreementSummary"
                ' The agreement, department sales, quotes and sales trend panels need only a
                ' connection and the caption's privilege.
                If m_objConnection Is Nothing OrElse Not CheckPrivledge(szCaption) Then Exit Sub
                Dim objNewPanel As DashboardAgreementSummary = New DashboardAgreementSummary
                AddHandler objNewPanel.DrillDown, AddressOf DoDrillDown
                AddHandler objNewPanel.PanelError, AddressOf PanelError
                objPanel = objNewPanel

                bUseRefresh = True
                lHeight = CalcDPIHeight(155)

            Case "DeptSales"
                If m_objConnection Is Nothing OrElse Not CheckPrivledge(szCaption) Then Exit Sub
                Dim objNewPanel As DashboardDeptSales = New DashboardDeptSales
                AddHandler objNewPanel.DrillDown, AddressOf DoDrillDown
                AddHandler objNewPanel.PanelError, AddressOf PanelError
                objPanel = objNewPanel

                bUseRefresh = True
                lHeight = CalcDPIHeight(200)

            Case "QuotesToBeScheduled"
                If m_objConnection Is Nothing OrElse Not CheckPrivledge(szCaption) Then Exit Sub
                Dim objNewPanel As DashboardQuotesToBeScheduled = New DashboardQuotesToBeScheduled
                AddHandler objNewPanel.DrillDown, AddressOf DoDrillDown
                AddHandler objNewPanel.PanelError, AddressOf PanelError
                objPanel = objNewPanel

                bUseRefresh = True
                lHeight = CalcDPIHeight(200)

            Case "GettingStarted"
                ' Built with no gate, so it is available before any company is opened.
                Dim objNewPanel As DashboardGettingStarted = New DashboardGettingStarted
                AddHandler objNewPanel.DrillDown, AddressOf DoDrillDown
                AddHandler objNewPanel.PanelError, AddressOf PanelError
                objPanel = objNewPanel

                lHeight = CalcDPIHeight(100)

            Case "OpenCompany"
                Dim objNewPaneel As DashboardDatabase = New DashboardDatabase
                AddHandler objNewPaneel.DrillDown, AddressOf DoDrillDown
                AddHandler objNewPaneel.PanelError, AddressOf PanelError
                objPanel = objNewPaneel

                lHeight = CalcDPIHeight(100)
            Case "SalesTrend"
                If m_objConnection Is Nothing OrElse Not CheckPrivledge(szCaption) Then Exit Sub
                Dim objNewPanel As DashboardSalesTrend = New DashboardSalesTrend
                AddHandler objNewPanel.DrillDown, AddressOf DoDrillDown
                AddHandler objNewPanel.PanelError, AddressOf PanelError
                objPanel = objNewPanel

                bUseRefresh = True
                lHeight = CalcDPIHeight(200)

            Case "Information"
                'don't create company information panel if we don't have a connection object
                If m_objConnection Is Nothing Then Exit Sub
                Dim lCount As Integer = 0
                Dim rsKeys As New Recordset

                With rsKeys
                    .Open("SELECT * FROM [ServerStatus] WHERE [Key] = 0", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                    If Not .EOF Then
                        ' Each non-empty version column adds a line to the panel, so the count
                        ' drives its height.
                        If CStr(.Fields("CSVersion").Value) <> "" Then lCount += 1
                        If CStr(.Fields("MPVersion").Value) <> "" Then lCount += 1
                        If CStr(.Fields("MSVersion").Value) <> "" Then lCount += 1
                    End If

                    .Close()
                End With
                rsKeys = Nothing

                'create panel
                Dim objNewPanel As DashboardCompanyInformation = New DashboardCompanyInformation

                objNewPanel.LicenseObject = m_objLicense
                objNewPanel.CompanyObject = m_objCompany
                AddHandler objNewPanel.DrillDown, AddressOf DoDrillDown
                AddHandler objNewPanel.PanelError, AddressOf PanelError
                objPanel = objNewPanel

                ' 12 pixels per version line on top of 120: with all three columns filled, 120 + 3
                ' × 12 = 156 before DPI scaling.
                lHeight = CalcDPIHeight(120 + lCount * 12)

        End Select

        'check for successfully created dashboard panel
        If objPanel Is Nothing Then Exit Sub

        'set panel properties
        objPanel.Caption = szCaption
        ' objPanel is typed Object, so these calls are bound at run time; every panel class must
        ' expose these members under these names.
        objPanel.RefreshVisible = bUseRefresh

        ' Left offset 5 with width less 10 leaves a 5-pixel margin on each side; the top is the
        ' running offset plus half the top border.
        objPanel.SetBounds(M_BORDERSIDE / 2, m_hHeight + M_BORDERTOP / 2, fp.ClientSize.Width - M_BORDERSIDE, lHeight)
        objPanel.SetProperties(m_objProperties)
        objPanel.SetLogonName(m_szLogonName)
        objPanel.SetLogonDate(m_dtLogonDate)
        objPanel.SetCompany(m_objCompany)
        ' Initialize runs after the properties, logon details and company have been set, which is
        ' the order the panels receive them in.
        objPanel.Initialize()

        'add control
        fp.Controls.Add(objPanel)

        'set height
        m_hHeight += CalcDPIHeight(objPanel.Height + 5)


    End Sub
    ''' <summary>
    ''' Scales a height by the screen's horizontal DPI relative to 96, only upward: at 144 DPI the
    ''' factor is 1.5 and 200 becomes 300, while at 96 DPI or below the value is unchanged.
    ''' </summary>
    Private Function CalcDPIHeight(ByVal Value As Integer) As Integer
        Dim DPIPercentage As Single = 1.0
        Using g As Graphics = Me.CreateGraphics()
            If g.DpiX > 96 Then
                DPIPercentage = g.DpiX / 96
            End If
        End Using
        ' The Single product is converted to Integer on return, so fractional results are rounded.
        Return (Value * DPIPercentage)
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' create the dashboard panels from the xml settings
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub CreatePanels()

        'declarations
        Dim node As XmlNode


        'reset sizing information
        m_hHeight = 0

        'load xml
        Dim xmlDoc As New XmlDocument
        Try
            ' A stored layout that fails to parse is replaced by the default, both here and in
            ' m_szXML, so the next Save overwrites the bad value.
            xmlDoc.LoadXml(m_szXML)
        Catch ex As Exception
            'probable bug or error adding/removing settings. reload default settings.
            m_szXML = m_szDefaultXML
            xmlDoc.LoadXml(m_szXML)
        End Try

        'read root
        'read children nodes
        node = xmlDoc.FirstChild.FirstChild


        Do Until node Is Nothing


            '********************************************************************
            'create flow panel
            CreatePanel(node)

            '********************************************************************
            'next child node
            node = node.NextSibling
        Loop

    End Sub


    ''' <summary>
    ''' Keeps every panel's width matching the container's client width less the side border;
    ''' heights and positions are left alone.
    ''' </summary>
    Private Sub fp_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles fp.Resize

        'size the controls
        Dim objControl As Control
        For Each objControl In fp.Controls
            objControl.Width = fp.ClientSize.Width - M_BORDERSIDE
        Next
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Adjust panel
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub vsbScroll_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs)

        'adjust the controls
        fp.Top = -e.NewValue

        fp.Invalidate()
        Application.DoEvents()

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' drill down action performed.  just pass it back to the application
    ''' </summary>
    ''' <param name="szDrillDown"></param>
    ''' -----------------------------------------------------------------------------
    Private Sub DoDrillDown(ByVal szDrillDown As String)

        'pass it up the chain
        RaiseEvent DrillDown(szDrillDown)

    End Sub

    Private Sub PanelError(ByVal szPanel As String, ByVal szError As String)
        m_Error = szError
        Try
            ' Panels may report errors from another thread, so the message box is posted to the UI
            ' thread; BeginInvoke throws if the window handle does not exist yet, and that case is
            ' swallowed so no message is shown.
            Me.BeginInvoke(New DisplayErrorProxy(AddressOf DisplayError))
        Catch ex As Exception

        End Try
    End Sub
    Public Delegate Sub DisplayErrorProxy()
    Private Sub DisplayError()
        ShowMessageBox(m_Error, MsgBoxStyle.Critical, "Dashboard panel error")
    End Sub
    Private Sub llCustomize_Click(sender As Object, e As EventArgs) Handles llCustomize.Click

        'create form
        Dim dlgSetup As frmDashboardSetup = New frmDashboardSetup()
        ' The dialog is given the current and default layouts along with the connection,
        ' properties, logon name and license, so it can offer only what this user may see.
        With dlgSetup

            'populate
            .XML = m_szXML
            .DefaultXML = m_szDefaultXML
            .SetConnection(m_objConnection)
            .SetProperties(m_objProperties)
            .SetLogonName(m_szLogonName)
            .SetLicense(m_objLicense)

            'show modally
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then

                'get xml
                m_szXML = .XML

                'load
                Initialize()
            End If

            'clean up
            .Dispose()

        End With
        dlgSetup = Nothing

    End Sub

    Private Sub pnlContainer_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs)

        Try
            If Me.ClientRectangle.Width <> 0 Then
                Dim bounds As New RectangleF(0, 0, Me.ClientRectangle.Width, 100)
                ' Paints a 100-pixel vertical gradient that ends in the form's own back colour,
                ' set in the constructor, so it blends into the background below.
                Dim lgb As New LinearGradientBrush(bounds, Color.FromArgb(146, 169, 216), Color.FromArgb(235, 241, 254), LinearGradientMode.Vertical)
                e.Graphics.FillRectangle(lgb, bounds)
            End If
        Catch excp As Exception
        End Try
    End Sub

#End Region

    Private Sub panelSplitter_Resize(sender As System.Object, e As System.EventArgs) Handles panelSplitter.Resize
        ' Static keeps the flag for this instance across calls; once set it is never cleared, so
        ' the saved position is restored only on the first qualifying resize and later resizes
        ' keep the user's placement.
        Static updatingSize As Boolean = False

        ' Waits until the form and tab control widths match before restoring the saved position.
        If Me.Width = UltraTabControl1.Width And updatingSize = False Then
            Try
                updatingSize = True
                ' A missing key or value is handled quietly: Nothing in the With block throws into
                ' the empty Catch, and GetValue falls back to the current distance.
                With Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\ESC", False)

                    panelSplitter.SplitterDistance = .GetValue("DashboardSplitterPosition", panelSplitter.SplitterDistance)

                End With

            Catch ex As Exception
            End Try
        End If



    End Sub

    Private Sub UltraTabControl1_SelectedTabChanged(sender As Object, e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles UltraTabControl1.SelectedTabChanged
    End Sub
    ''' <summary>
    ''' Intercept Tab Change on the Dashboard to open a different screen.
    ''' </summary>
    Private Sub UltraTabControl1_SelectedTabChanging(sender As Object, e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs) Handles UltraTabControl1.SelectedTabChanging

        Dim xmlfile As String = ""
        Dim XMLSubdir As String = ""
        Dim tempnav As WebBrowser = Nothing

        Select Case e.Tab.Key
            Case "tabDispatch"
                tempnav = NavDispatch
                ' Dispatch and agreement tabs have three variants: the QB and PT files for those
                ' two packages, and the ESC file for every other setting, including None.
                If m_objProperties.Value(ESCProperties.eProperties.propAcctPackageInt) = ESCProperties.eAcctPackage.QuickBooks Then
                    xmlfile = "Navigator_QB_Dispatch.xml"
                    XMLSubdir = "NavDispatchQB"
                ElseIf m_objProperties.Value(ESCProperties.eProperties.propAcctPackageInt) = ESCProperties.eAcctPackage.PeachTree Then
                    xmlfile = "Navigator_PT_Dispatch.xml"
                    XMLSubdir = "NavDispatchPT"
                Else
                    xmlfile = "Navigator_ESC_Dispatch.xml"
                    XMLSubdir = "NavDispatch"
                End If

            Case "tabAgreement"
                tempnav = NavAgreement
                If m_objProperties.Value(ESCProperties.eProperties.propAcctPackageInt) = ESCProperties.eAcctPackage.QuickBooks Then
                    xmlfile = "Navigator_QB_Agreements.xml"
                    XMLSubdir = "NavAgreementQB"
                ElseIf m_objProperties.Value(ESCProperties.eProperties.propAcctPackageInt) = ESCProperties.eAcctPackage.PeachTree Then
                    xmlfile = "Navigator_PT_Agreements.xml"
                    XMLSubdir = "NavAgreementPT"
                Else
                    xmlfile = "Navigator_ESC_Agreements.xml"
                    XMLSubdir = "NavAgreement"
                End If

            Case "tabInventory"
                tempnav = NavInventory
                ' Inventory and jobs have four variants; unlike dispatch, a package that matches
                ' none of the three named ones gets the "None" files.
                If m_objProperties.Value(ESCProperties.eProperties.propAcctPackageInt) = ESCProperties.eAcctPackage.QuickBooks Then
                    xmlfile = "Navigator_QB_Inventory.xml"
                    XMLSubdir = "NavInventoryQB"
                ElseIf m_objProperties.Value(ESCProperties.eProperties.propAcctPackageInt) = ESCProperties.eAcctPackage.PeachTree Then
                    xmlfile = "Navigator_PT_Inventory.xml"
                    XMLSubdir = "NavInventoryPT"
                ElseIf m_objProperties.Value(ESCProperties.eProperties.propAcctPackageInt) = ESCProperties.eAcctPackage.ESCAccounting Then
                    xmlfile = "Navigator_ESC_Inventory.xml"
                    XMLSubdir = "NavInventory"
                Else
                    xmlfile = "Navigator_None_Inventory.xml"
                    XMLSubdir = "NavInventoryNone"
                End If
            Case "tabJobs"
                tempnav = NavJobs
                If m_objProperties.Value(ESCProperties.eProperties.propAcctPackageInt) = ESCProperties.eAcctPackage.QuickBooks Then
                    xmlfile = "Navigator_QB_Jobs.xml"
                    XMLSubdir = "NavJobsQB"
                ElseIf m_objProperties.Value(ESCProperties.eProperties.propAcctPackageInt) = ESCProperties.eAcctPackage.PeachTree Then
                    xmlfile = "Navigator_PT_Jobs.xml"
                    XMLSubdir = "NavJobsPT"
                ElseIf m_objProperties.Value(ESCProperties.eProperties.propAcctPackageInt) = ESCProperties.eAcctPackage.ESCAccounting Then
                    xmlfile = "Navigator_ESC_Jobs.xml"
                    XMLSubdir = "NavJobs"
                Else
                    xmlfile = "Navigator_None_Jobs.xml"
                    XMLSubdir = "NavJobsNone"
                End If
            Case "tabHelp"
                tempnav = NavHelp
                xmlfile = "Navigator_ESC_Help.xml"
                XMLSubdir = "NavHelp"

        End Select
        ' Tabs not listed above, such as the home tab, leave tempnav as Nothing and change tab
        ' without loading anything.
        If tempnav IsNot Nothing Then
            Dim objresources As New ESCResources

            With objresources
                'Set the version
                .ESCVersion = Version("0000")
                'Check to see if the folder is there...
                Dim BaseDir As String = ApplicationDataPath() & "\" & XMLSubdir & "\"
                ' Dir returns an empty string when the folder is absent, so the folder is created
                ' before extraction.
                If String.IsNullOrEmpty(Dir(BaseDir, FileAttribute.Directory)) Then
                    System.IO.Directory.CreateDirectory(BaseDir)
                End If
                If .LoadResourceAndExtract(xmlfile, BaseDir) Then
                    ' Dir returns the first matching name, so with several HTML files in the
                    ' folder, which one is shown depends on Dir's order; with none, the browser is
                    ' left unchanged.
                    Dim namefile = Dir(BaseDir & "*.html")
                    If Not String.IsNullOrEmpty(namefile) Then
                        Dim uri As New Uri(BaseDir & namefile)
                        tempnav.Url = uri
                    End If
                Else
                    ShowMessageBox(.ErrorDescription, MsgBoxStyle.Critical, "Error Loading Resource")
                End If
            End With
        End If
    End Sub
    Public Function Version(ByVal FormatString As String) As String
        Dim VersionString As String = Application.ProductVersion
        Dim VersionArray As String() = VersionString.Split(".")
        Dim major As String = VersionArray(0)
        Dim minor As String = VersionArray(1)
        Dim revision As String = VersionArray(3)
        Dim Ver As String = Format(Integer.Parse(major), FormatString) & "." & Format(Integer.Parse(minor), FormatString) & "." & Format(Integer.Parse(revision), FormatString)
        Return Ver

    End Function
    ''' <summary>
    ''' Shared handler for all five navigator browsers that turns special links into application
    ''' screen changes instead of page loads.
    ''' </summary>
    Private Sub Navigator_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles NavJobs.Navigating, NavInventory.Navigating, NavAgreement.Navigating, NavDispatch.Navigating, NavHelp.Navigating
        Try
            ' The URL is unescaped before splitting, so encoded separators in the query are split
            ' as well.
            Dim navvalue As String = System.Uri.UnescapeDataString(e.Url.ToString)
            Dim array() As String
            'ActionForm.aspx?action=CustomerEdit&ESCAction=AddCustomer
            array = navvalue.Split("?")
            If array.Length > 1 Then
                Dim values() As String
                values = array(1).Split("&")
                For Each valuepair In values
                    Dim action As String = valuepair.Split("=")(0)
                    ' A pair with no "=" makes this index fail; the exception ends the loop
                    ' through the outer Catch and the navigation goes ahead.
                    Dim value As String = valuepair.Split("=")(1)
                    If action = "ESCAction" Then
                        ' Only the first ESCAction pair is used: with the query shown above, this
                        ' raises GoScreen("AddCustomer"), and cancelling keeps the browser on its
                        ' current page.
                        RaiseEvent GoScreen(value)
                        e.Cancel = True
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
