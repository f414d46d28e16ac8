''' <summary>
''' Lets a user look up a customer, and optionally one of that customer's locations, and hands the
''' choice back to the caller through CustomerNumber, LocationNumber and EquipmentID with
''' DialogResult OK. The caller sets SearchType, DefaultSearch, SetConnection, SetProperties and
''' SetSearch before calling Fill, because Fill configures the grids for the search type and runs
''' the first query on that connection. Every edit to the last-name box, the search box or the
''' inactive check box rebuilds the customer query, which is opened asynchronously. When the fetch
''' completes, the result is bound to lstCust and the locations of the current customer are queried
''' into the browse list. Moving through the customer list re-runs only the location query, and
''' Enter, a double-click or a click on the location panel ends the dialog through SelectRecord.
''' </summary>
Friend Class frmCustSearch
    Inherits System.Windows.Forms.Form
    Private m_szCustomer As String = ""
    Private m_szLocation As String = ""
    Private m_szEquipID As String = ""
    Private m_bCancelled As Boolean = False
    Private m_szSetSearch As String = ""
    Private m_iDefaultSearch As Short = 0
    Private m_bLocQueryBuilt As Boolean = False
    Private m_bBusy As Boolean = False
    Private m_objConn As SolveTia.DatabaseConnection = Nothing
    Private WithEvents m_tblCust As New SolveTia.Recordset
    Private m_tblLoc As New SolveTia.Recordset
    Private m_objProperties As ESCProperties = Nothing
    Private WithEvents m_objBrowseRel As New clsBrowseList
    Private m_szDefSearch As String = ""
    ''' <summary>
    ''' CustomerOnly hides the location panel and makes every location step a no-op, while
    ''' CustomerLocation requires a location as well as a customer before SelectRecord accepts.
    ''' </summary>
    Private m_eSearchType As CustSearch.CustSearchTypeEnum = CustSearch.CustSearchTypeEnum.CustomerLocation
    ''' <summary>
    ''' Delays showing picWait so quick searches never flash it; it is stopped again in
    ''' FetchComplete.
    ''' </summary>
    Private WithEvents m_TimerShowWaitAnim As New Windows.Forms.Timer()

    Property SearchType() As CustSearch.CustSearchTypeEnum
        Get
            SearchType = m_eSearchType
        End Get
        Set(ByVal Value As CustSearch.CustSearchTypeEnum)
            m_eSearchType = Value
        End Set
    End Property
    ''' <summary>
    ''' Text placed in the last-name box each time the form is activated.
    ''' </summary>
    Sub SetSearch(ByVal Srch As String)
        m_szDefSearch = Srch
    End Sub
    Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
        m_objConn = Conn
    End Sub
    Sub SetProperties(ByVal objProperties As ESCProperties)
        m_objProperties = objProperties
    End Sub
    Public Property CustomerNumber() As String
        Get
            CustomerNumber = m_szCustomer
        End Get
        Set(ByVal Value As String)
            m_szCustomer = Value
        End Set
    End Property
    Public Property LocationNumber() As String
        Get
            LocationNumber = m_szLocation
        End Get
        Set(ByVal Value As String)
            m_szLocation = Value
        End Set
    End Property
    ''' <summary>
    ''' Setting this also switches the search mode and fills the search box, and that raises
    ''' tbSearch_TextChanged, so a search by that equipment ID runs at once.
    ''' </summary>
    Public Property EquipmentID() As String
        Get
            EquipmentID = m_szEquipID
        End Get
        Set(ByVal value As String)
            m_szEquipID = value
            cbSearch.Text = "Equipment ID"
            tbSearch.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Stored as Short and read by Fill to pick the initial search mode and by Activated to pick
    ''' which box gets focus.
    ''' </summary>
    Public Property DefaultSearch() As Integer
        Get
            DefaultSearch = m_iDefaultSearch
        End Get
        Set(ByVal Value As Integer)
            m_iDefaultSearch = CShort(Value)
        End Set
    End Property

    ''' <summary>
    ''' Must run after SetConnection and after SearchType is set, because the browse list columns
    ''' are only added in CustomerLocation mode and BuildQuery opens the recordset on m_objConn.
    ''' </summary>
    Sub Fill()
        BeginWaitCursor()

        If m_eSearchType = CustSearch.CustSearchTypeEnum.CustomerOnly Then
            picRel.Visible = False
        End If

        ' Maps the stored default onto a search mode shown in cbSearch. For example, 5 selects
        ' "Phone", 0, 1, 2 and 7 all select "Location name", and any value outside 0 to 10 leaves
        ' the mode blank, so BuildQuery adds no search-box criterion.
        Select Case m_iDefaultSearch
            Case 0, 1, 2 : cbSearch.Text = "Location name"
            Case 3 : cbSearch.Text = "Address"
            Case 4 : cbSearch.Text = "Street"
            Case 5 : cbSearch.Text = "Phone"
            Case 6 : cbSearch.Text = "Serial number"
            Case 7 : cbSearch.Text = "Location name"
            Case 8 : cbSearch.Text = "Equipment ID"
            Case 9 : cbSearch.Text = "Email"
            Case 10 : cbSearch.Text = "Contact"
            Case Else : cbSearch.Text = ""
        End Select

        ' Moves txtLocSearch to the form's height, which puts it below the visible area.
        txtLocSearch.Top = Me.Height

        m_bCancelled = False

        With Me.lstCust
            .Columns.Add(New VirtualDataList.Column("Last Name", "LastName", 270))
            .Columns.Add(New VirtualDataList.Column("First Name", "FirstName", 200))
            .Columns.Add(New VirtualDataList.Column("Cust #", "CustNo", 75))
            .Columns.Add(New VirtualDataList.Column("Phone", "Phone1", 80))
            ' Customer rows whose CustomerInactive column holds "-1" are drawn in gray.
            .Styles.Add(New VirtualDataList.Style("Inactive", Color.Gray, "CustomerInactive", "-1"))

            .HorizontalLine = True
            .HorizontalLineColor = Color.LightGray

            .ExtendRightColumn()

        End With

        If m_eSearchType = CustSearch.CustSearchTypeEnum.CustomerLocation Then
            With Me.m_objBrowseRel
                .AddColumn("", "Loc", 50)
                .AddColumn("", "Name", 140)
                .AddColumn("", "Address", 280)
                .AddColumn("", "City", 75)
                .AddColumn("", "Phone", 80)
                .AddColumn("", "Contact", 75)

                ' Inactive locations are greyed the same way, keyed on LocationInactive.
                .AddStyle(Color.Gray, "LocationInactive", "-1")

                .SetScroll(vsbRel)
                .SetControl(picRel)

                .UseGridlines = False
                .ExtendRightColumn()

            End With
        End If


        ' Starts the asynchronous customer query, and the location list is filled later from
        ' m_tblCust_FetchComplete.
        BuildQuery()
        If m_eSearchType = CustSearch.CustSearchTypeEnum.CustomerLocation Then
            m_objBrowseRel.FormatBrowse()
        End If

        EndWaitCursor()

    End Sub
    Private Sub frmCustSearch_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Intercepts keys before the focused control sees them. Up, Down, PageUp and PageDown are sent
    ''' to lstCust when focus is on neither txtLocSearch, lstCust nor cbSearch. When focus is on
    ''' txtLocSearch or lstCust, they are sent to the location browse list instead. Escape and Enter
    ''' are handled from any control, and returning True marks the key as consumed.
    ''' </summary>
    Protected Overrides Function ProcessKeyPreview(ByRef m As System.Windows.Forms.Message) As Boolean
        If Not Me.ActiveControl Is cbSearch And m.Msg = WM_KEYDOWN And (m.WParam.ToInt32 = Keys.Down Or m.WParam.ToInt32 = Keys.Up Or m.WParam.ToInt32 = Keys.PageDown Or m.WParam.ToInt32 = Keys.PageUp) Then
            If Not Me.ActiveControl Is txtLocSearch And Not Me.ActiveControl Is lstCust Then
                ' Remembers the index so the location query is rebuilt only when the key actually
                ' moved the customer selection.
                Dim lOld As Long = lstCust.ListIndex
                lstCust.HandleKeyDown(m.WParam.ToInt32, 0)
                If lstCust.ListIndex <> lOld Then
                    BuildLocQuery()
                    If m_eSearchType = CustSearch.CustSearchTypeEnum.CustomerLocation Then
                        m_objBrowseRel.Draw()
                    End If
                End If
            Else
                If m_eSearchType = CustSearch.CustSearchTypeEnum.CustomerLocation Then
                    m_objBrowseRel.KeyDown(m.WParam.ToInt32, 0)
                End If
            End If

            Return True
        ElseIf m.Msg = WM_KEYDOWN And m.WParam.ToInt32 = Keys.Escape Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
            Return True
        ElseIf m.Msg = WM_KEYDOWN And m.WParam.ToInt32 = Keys.Enter Then
            SelectRecord()
            Return True
        Else
            ' Any other message gets normal key processing.
            Return ProcessKeyEventArgs(m)
        End If

    End Function

    ''' <summary>
    ''' Builds and opens the customer query from the last-name box, the search mode, the search box
    ''' and the inactive check box. Each criterion is joined with " and ", and the WHERE keyword is
    ''' added only if at least one criterion exists.
    ''' </summary>
    Private Sub BuildQuery()
        Dim szSearch As String

        lblNoLocation.Visible = False

        ' After FormClosing sets the recordset to Nothing, late text or check-box events end here
        ' instead of opening a query.
        If m_tblCust Is Nothing Then Exit Sub

        Try
            ' A State other than 0 means the ADO recordset is not closed, so it must be closed
            ' before it can be reopened.
            If m_tblCust.State <> 0 Then
                m_tblCust.Close()
            End If
        Catch ex As Exception

        End Try

        szSearch = ""

        ' Last-name matching is a prefix match, so "Sm" finds every last name starting with Sm.
        If tbLastName.TextLength > 0 Then
            szSearch = "LastName LIKE '" _
                & SQLStr(tbLastName.Text) & "%'"
        End If

        If tbSearch.Text.Length > 0 Then
            Select Case cbSearch.Text
                Case "Location name"
                    If Len(szSearch) > 0 Then
                        szSearch = szSearch & " and "
                    End If
                    szSearch = szSearch _
                        & "Location.LocName LIKE '" _
                        & SQLStr(tbSearch.Text) & "%'"
                Case "Address"
                    If Len(szSearch) > 0 Then
                        szSearch = szSearch & " and "
                    End If
                    szSearch = szSearch _
                        & "Location.StreetNum LIKE '" _
                        & SQLStr(tbSearch.Text) & "%'"
                Case "Street"
                    If Len(szSearch) > 0 Then
                        szSearch = szSearch & " and "
                    End If
                    szSearch = szSearch _
                        & "Location.Street LIKE '" _
                        & SQLStr(tbSearch.Text) & "%'"
                ' Phone is an exact match against all six location phones and the alternate
                ' caller-ID phone. The text has already been formatted by tbSearch_Leave, so it
                ' must match the stored format.
                Case "Phone"
                    If Len(szSearch) > 0 Then
                        szSearch = szSearch & " and "
                    End If
                    szSearch = szSearch _
                        & "(Location.Phone1 = '" _
                        & SQLStr(tbSearch.Text) & "' or " _
                        & "Location.Phone2 = '" _
                        & SQLStr(tbSearch.Text) & "' or " _
                        & "Location.Phone3 = '" _
                        & SQLStr(tbSearch.Text) & "' or " _
                        & "Location.Phone4 = '" _
                        & SQLStr(tbSearch.Text) & "' or " _
                        & "Location.Phone5 = '" _
                        & SQLStr(tbSearch.Text) & "' or " _
                        & "Location.Phone6 = '" _
                        & SQLStr(tbSearch.Text) & "' or " _
                        & "CallerIDAlt.Phone = '" _
                        & SQLStr(tbSearch.Text) & "')"
                ' Serial number and Equipment ID are exact matches on Equip columns, which exist
                ' only in the second query below that joins Equip.
                Case "Serial number"
                    If Len(szSearch) > 0 Then
                        szSearch = szSearch & " and "
                    End If
                    szSearch = szSearch _
                        & "Equip.Serial = '" _
                        & SQLStr(tbSearch.Text) & "'"
                Case "Equipment ID"
                    If Len(szSearch) > 0 Then
                        szSearch = szSearch & " and "
                    End If
                    szSearch = szSearch _
                        & "Equip.ID = '" _
                        & SQLStr(tbSearch.Text) & "'"
                Case "Email"
                    If Len(szSearch) > 0 Then
                        szSearch = szSearch & " and "
                    End If
                    szSearch = szSearch _
                        & "(Location.Email LIKE '" _
                        & SQLStr(tbSearch.Text) & "%' or Location.Email2 LIKE '" _
                        & SQLStr(tbSearch.Text) & "%' or Location.Email3 LIKE '" _
                        & SQLStr(tbSearch.Text) & "%' or Location.Email4 LIKE '" _
                        & SQLStr(tbSearch.Text) & "%' or Location.Email5 LIKE '" _
                        & SQLStr(tbSearch.Text) & "%' or Location.Email6 LIKE '" _
                        & SQLStr(tbSearch.Text) & "%')"
                Case "Contact"
                    If Len(szSearch) > 0 Then
                        szSearch = szSearch & " and "
                    End If
                    szSearch = szSearch _
                        & "(Location.Contact LIKE '" _
                        & SQLStr(tbSearch.Text) & "%' or Location.Contact2 LIKE '" _
                        & SQLStr(tbSearch.Text) & "%' or Location.Contact3 LIKE '" _
                        & SQLStr(tbSearch.Text) & "%' or Location.Contact4 LIKE '" _
                        & SQLStr(tbSearch.Text) & "%' or Location.Contact5 LIKE '" _
                        & SQLStr(tbSearch.Text) & "%' or Location.Contact6 LIKE '" _
                        & SQLStr(tbSearch.Text) & "%')"
            End Select
        End If

        ' Example: last name "Sm", mode Street, search "Main" and inactive unchecked gives " WHERE
        ' LastName LIKE 'Sm%' and Location.Street LIKE 'Main%' and CustomerInactive = 0".
        If Not chkInactive.Checked Then
            If Len(szSearch) > 0 Then
                szSearch = szSearch & " and "
            End If
            szSearch = szSearch & "CustomerInactive = 0"
        End If

        If Len(szSearch) > 0 Then
            szSearch = " WHERE " & szSearch
        End If

        With m_tblCust
            Try
                If .State <> 0 Then
                    .Close()
                End If
            Catch ex As Exception

            End Try

            ' If the fetch takes longer than 600 ms the tick shows picWait, and FetchComplete
            ' hides it again.
            m_TimerShowWaitAnim.Interval = 600
            m_TimerShowWaitAnim.Start()

            ' Equip is joined only for the two equipment modes because only their criteria
            ' reference it. DISTINCT collapses the duplicate customer rows produced by joining
            ' many locations, and TOP 5000 caps the result.
            If cbSearch.Text <> "Equipment ID" And cbSearch.Text <> "Serial number" Then
                ' Opened forward-only, read-only, with asynchronous execute and fetch, so this
                ' returns at once and m_tblCust_FetchComplete binds the rows.
                .Open("SELECT DISTINCT TOP 5000 LastName, FirstName, Customer.CustNo, Customer.Phone1, CustomerInactive FROM " _
                 & "Customer LEFT JOIN Location ON Customer.CustNo = Location.CustNo " _
                 & "LEFT JOIN CallerIDAlt ON Customer.CustNo = CallerIDAlt.CustNo " _
                 & "AND Location.LocNo = CallerIDAlt.LocNo " _
                 & szSearch & " ORDER BY LastName, Firstname", m_objConn, _
                 ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, _
                 ADODB.ExecuteOptionEnum.adAsyncExecute Or ADODB.ExecuteOptionEnum.adAsyncFetch)
            Else
                .Open("SELECT DISTINCT TOP 5000 LastName, FirstName, Customer.CustNo, Customer.Phone1, CustomerInactive FROM " _
                 & "(Customer LEFT JOIN Location ON Customer.CustNo = Location.CustNo) " _
                 & "LEFT JOIN CallerIDAlt ON Customer.CustNo = CallerIDAlt.CustNo " _
                 & "AND Location.LocNo = CallerIDAlt.LocNo " _
                 & "LEFT JOIN Equip ON Location.CustNo = Equip.CustNo " _
                 & "AND Location.LocNo = Equip.LocNo" _
                 & szSearch & " ORDER BY LastName, FirstName", m_objConn, _
                 ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, _
                 ADODB.ExecuteOptionEnum.adAsyncExecute Or ADODB.ExecuteOptionEnum.adAsyncFetch)
            End If

        End With

        ' Marks the location list as stale until BuildLocQuery runs against the new customer
        ' result.
        m_bLocQueryBuilt = False

    End Sub
    ''' <summary>
    ''' Loads the locations of the customer currently selected in lstCust into the browse list. It
    ''' narrows them with the same search-mode criterion as BuildQuery, so only the locations that
    ''' caused the customer to match are listed.
    ''' </summary>
    Public Sub BuildLocQuery()
        Dim szFilter As String = ""

        lblNoLocation.Visible = False

        If m_tblLoc Is Nothing Then Exit Sub
        If m_objConn Is Nothing Then Exit Sub
        ' In customer-only mode there is no location panel to fill.
        If m_eSearchType = CustSearch.CustSearchTypeEnum.CustomerOnly Then Exit Sub

        ' With no customer selected, for example an empty result, the old location recordset is
        ' closed and the browse list is emptied.
        If String.IsNullOrEmpty(lstCust.Value("CustNo")) Then
            With m_tblLoc
                Try
                    If .State <> 0 Then
                        .Close()
                    End If
                Catch ex As Exception

                End Try
            End With
            m_objBrowseRel.DataSource = Nothing
            Exit Sub
        End If


        ' The filter always starts with the customer clause, so the Len checks below are always
        ' true and each criterion is always prefixed with " and ".
        szFilter = "WHERE Location.CustNo = '" & SQLStr(lstCust.Value("CustNo")) & "'"

        Select Case cbSearch.Text
            Case "Location name"
                If Len(tbSearch.Text) > 0 Then
                    szFilter = szFilter & " and "
                    szFilter = szFilter _
                        & "LocName LIKE '" _
                        & SQLStr(tbSearch.Text) & "%'"
                End If
            Case "Address"
                If Len(tbSearch.Text) > 0 Then
                    szFilter = szFilter & " and "
                    szFilter = szFilter _
                        & "StreetNum LIKE '" _
                        & SQLStr(tbSearch.Text) & "%'"
                End If
            Case "Street"
                If Len(tbSearch.Text) > 0 Then
                    szFilter = szFilter & " and "
                    szFilter = szFilter _
                        & "Street LIKE '" _
                        & SQLStr(tbSearch.Text) & "%'"
                End If
            ' CallerIDAlt.Phone is usable here because both location queries below join
            ' CallerIDAlt.
            Case "Phone"
                If Len(tbSearch.Text) > 0 Then
                    szFilter = szFilter & " and "
                    szFilter = szFilter _
                        & "(Phone1 = '" _
                        & SQLStr(tbSearch.Text) & "' or " _
                        & "Phone2 = '" _
                        & SQLStr(tbSearch.Text) & "' or " _
                        & "Phone3 = '" _
                        & SQLStr(tbSearch.Text) & "' or " _
                        & "Phone4 = '" _
                        & SQLStr(tbSearch.Text) & "' or " _
                        & "Phone5 = '" _
                        & SQLStr(tbSearch.Text) & "' or " _
                        & "Phone6 = '" _
                        & SQLStr(tbSearch.Text) & "' or " _
                        & "CallerIDAlt.Phone = '" _
                        & SQLStr(tbSearch.Text) & "')"
                End If
            Case "Serial number"
                If Len(tbSearch.Text) > 0 Then
                    If Len(szFilter) > 0 Then
                        szFilter = szFilter & " and "
                    End If
                    szFilter = szFilter _
                        & "Equip.Serial = '" _
                        & SQLStr(tbSearch.Text) & "'"
                End If
            Case "Equipment ID"
                If Len(tbSearch.Text) > 0 Then
                    If Len(szFilter) > 0 Then
                        szFilter = szFilter & " and "
                    End If
                    szFilter = szFilter _
                        & "Equip.ID = '" _
                        & SQLStr(tbSearch.Text) & "'"
                End If
            Case "Contact"
                If Len(szFilter) > 0 Then
                    szFilter = szFilter & " and "
                End If
                szFilter = szFilter _
                    & "(Location.Contact LIKE '" _
                    & SQLStr(tbSearch.Text) & "%' or Location.Contact2 LIKE '" _
                    & SQLStr(tbSearch.Text) & "%' or Location.Contact3 LIKE '" _
                    & SQLStr(tbSearch.Text) & "%' or Location.Contact4 LIKE '" _
                    & SQLStr(tbSearch.Text) & "%' or Location.Contact5 LIKE '" _
                    & SQLStr(tbSearch.Text) & "%' or Location.Contact6 LIKE '" _
                    & SQLStr(tbSearch.Text) & "%')"
            Case "Email"
                If Len(szFilter) > 0 Then
                    szFilter = szFilter & " and "
                End If
                szFilter = szFilter _
                    & "(Location.Email LIKE '" _
                    & SQLStr(tbSearch.Text) & "%' or Location.Email2 LIKE '" _
                    & SQLStr(tbSearch.Text) & "%' or Location.Email3 LIKE '" _
                    & SQLStr(tbSearch.Text) & "%' or Location.Email4 LIKE '" _
                    & SQLStr(tbSearch.Text) & "%' or Location.Email5 LIKE '" _
                    & SQLStr(tbSearch.Text) & "%' or Location.Email6 LIKE '" _
                    & SQLStr(tbSearch.Text) & "%')"
        End Select

        ' Example: customer "1001", mode Street, search "Main" and inactive unchecked gives "WHERE
        ' Location.CustNo = '1001' and Street LIKE 'Main%' and LocationInactive = 0".
        If Not chkInactive.Checked Then
            If Len(szFilter) > 0 Then
                szFilter = szFilter & " and "
            End If
            szFilter = szFilter & "LocationInactive = 0"
        End If

        With m_tblLoc
            Try
                If .State <> 0 Then
                    .Close()
                End If
            Catch ex As Exception

            End Try
            ' Equip is joined only when the filter references Equip columns, matching the choice
            ' made in BuildQuery.
            If cbSearch.Text = "Equipment ID" Or cbSearch.Text = "Serial number" Then
                ' Opened without the asynchronous options used for customers, and EOF is read
                ' straight after.
                .Open("SELECT DISTINCT Location.LocNo, LocName, Add1, City, Phone1, " _
                    & "Contact, LocationInactive " _
                    & "FROM Location LEFT JOIN CallerIDAlt ON Location.CustNo " _
                    & "= CallerIDAlt.CustNo AND Location.LocNo = " _
                    & "CallerIDAlt.LocNo " _
                    & "LEFT JOIN Equip ON Location.CustNo " _
                    & "= Equip.CustNo AND Location.LocNo = " _
                    & "Equip.LocNo " _
                    & szFilter & " ORDER BY Location.LocNo", _
                    m_objConn)
            Else
                .Open("SELECT DISTINCT Location.LocNo, LocName, Add1, City, Phone1, " _
                    & "Contact, LocationInactive " _
                    & "FROM Location LEFT JOIN CallerIDAlt ON Location.CustNo " _
                    & "= CallerIDAlt.CustNo AND Location.LocNo = " _
                    & "CallerIDAlt.LocNo " _
                    & szFilter & " ORDER BY Location.LocNo", _
                    m_objConn)
            End If

        End With

        ' An empty result shows the "no location" label but still binds the recordset, so the
        ' browse list shows no rows.
        If m_tblLoc.EOF Then
            lblNoLocation.Visible = True
        End If
        m_objBrowseRel.DataSource = m_tblLoc
        m_bLocQueryBuilt = True

    End Sub

    ''' <summary>
    ''' Runs on every activation. It puts focus in the last-name box for default search 0 or 2 and
    ''' in the search box otherwise, then restores the SetSearch text with the caret at its end.
    ''' </summary>
    Private Sub frmCustSearch_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        If m_iDefaultSearch = 0 Or m_iDefaultSearch = 2 Then
            tbLastName.Focus()
        Else
            tbSearch.Focus()
        End If
        ' Assigning the text raises tbLastName_TextChanged whenever it differs, which starts a
        ' search.
        tbLastName.Text = m_szDefSearch
        If tbLastName.TextLength > 0 Then
            tbLastName.SelectionStart = tbLastName.TextLength
        End If
    End Sub
    ''' <summary>
    ''' Closes both recordsets and releases them. Setting m_tblCust to Nothing detaches its
    ''' FetchComplete handler, and BuildQuery and BuildLocQuery exit early from then on.
    ''' </summary>
    Private Sub frmCustSearch_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            If m_tblCust.State <> 0 Then
                m_tblCust.Close()
            End If
        Catch ex As Exception

        End Try
        Try
            If m_tblLoc.State <> 0 Then
                m_tblLoc.Close()
            End If
        Catch ex As Exception

        End Try
        m_tblCust = Nothing
        m_tblLoc = Nothing
        ' The browse list is disposed only in the mode where Fill configured it.
        If m_eSearchType = CustSearch.CustSearchTypeEnum.CustomerLocation Then
            m_objBrowseRel.Dispose()
        End If

    End Sub
    ''' <summary>
    ''' Copies the selected keys into the result fields and closes with OK. In CustomerLocation mode
    ''' both a customer number and a location number are required, while customer-only mode needs
    ''' just the customer.
    ''' </summary>
    Private Sub SelectRecord()
        If m_eSearchType = CustSearch.CustSearchTypeEnum.CustomerLocation Then
            If Len(lstCust.Value("CustNo")) = 0 Or Len(m_objBrowseRel.ColByName("LocNo")) = 0 Then
                ShowMessageBox("You must select a record", vbCritical, "Error")
                Exit Sub
            End If
            m_szCustomer = lstCust.Value("CustNo")
            m_szLocation = m_objBrowseRel.ColByName("LocNo")
        Else
            If Len(lstCust.Value("CustNo")) = 0 Then
                ShowMessageBox("You must select a record", vbCritical, "Error")
                Exit Sub
            End If
            m_szCustomer = lstCust.Value("CustNo")
        End If
        ' An equipment ID is returned only when the search was by equipment ID, and it is the
        ' typed text, not a value read from the rows.
        If cbSearch.Text = "Equipment ID" Then
            m_szEquipID = tbSearch.Text
        Else
            m_szEquipID = ""
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' A single click on the location panel is enough to accept the selection, and a double-click
    ''' does the same.
    ''' </summary>
    Private Sub picRel_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles picRel.Click
        SelectRecord()
    End Sub
    Private Sub picRel_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles picRel.DoubleClick
        SelectRecord()
    End Sub
    ''' <summary>
    ''' MouseDown fires before Click, so the browse list sees the click position before SelectRecord
    ''' reads its LocNo column.
    ''' </summary>
    Private Sub picRel_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles picRel.MouseDown
        m_objBrowseRel.MouseDown(CType(eventArgs.Button, Integer), 0, eventArgs.X, eventArgs.Y)
    End Sub
    Private Sub picRel_Paint(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles picRel.Paint
        DrawLocations()
    End Sub
    ''' <summary>
    ''' Exceptions from Draw are swallowed so that painting with no or a closed data source cannot
    ''' break the paint cycle.
    ''' </summary>
    Private Sub DrawLocations()
        If m_eSearchType = CustSearch.CustSearchTypeEnum.CustomerLocation Then
            Try
                m_objBrowseRel.Draw()
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub vsbRel_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles vsbRel.ValueChanged

        If m_eSearchType = CustSearch.CustSearchTypeEnum.CustomerLocation Then
            m_objBrowseRel.Draw()
        End If
    End Sub
    ''' <summary>
    ''' Re-runs the customer query and redraws both lists. The location list is rebuilt later, when
    ''' the fetch completes.
    ''' </summary>
    Private Sub RefreshSearch()
        BuildQuery()
        lstCust.Refresh()
        If m_eSearchType = CustSearch.CustSearchTypeEnum.CustomerLocation Then
            m_objBrowseRel.Draw()
        End If
    End Sub
    ''' <summary>
    ''' For Phone mode, the text present on entry is saved in Tag so Leave can tell whether it was
    ''' edited.
    ''' </summary>
    Private Sub tbSearch_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbSearch.Enter
        Select Case cbSearch.Text
            Case "Customer name"

            Case "Location name"
            Case "Address"
            Case "Street"
            Case "Phone"
                tbSearch.Tag = tbSearch.Text
            Case "Serial number"
            Case "Equipment ID"
            Case "Contact"
            Case "Email"
        End Select
    End Sub

    ''' <summary>
    ''' Phone searches run only here, on leaving the box after an edit, because the exact-match
    ''' phone comparison needs the complete number formatted by FormatPhone. The formatting
    ''' assignment raises TextChanged, but Phone is ignored there, so the search runs once.
    ''' </summary>
    Private Sub tbSearch_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbSearch.Leave
        Select Case cbSearch.Text
            Case "Customer name"
            Case "Location name"
            Case "Address"
            Case "Street"
            Case "Phone"
                If tbSearch.Tag <> tbSearch.Text Then
                    tbSearch.Text = StringFormatVB.FormatPhone(m_objProperties, tbSearch.Text, True)
                    RefreshSearch()
                End If
            Case "Serial number"
            Case "Equipment ID"
            Case "Contact"
            Case "Email"
        End Select
    End Sub
    ''' <summary>
    ''' Every other mode searches on each keystroke, and Phone waits for tbSearch_Leave. Text typed
    ''' with a blank or "Customer name" mode matches no case and does not search.
    ''' </summary>
    Private Sub tbSearch_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbSearch.TextChanged
        If m_bBusy Then Exit Sub
        Select Case cbSearch.Text
            Case "Location name"
                RefreshSearch()
            Case "Address"
                RefreshSearch()
            Case "Street"
                RefreshSearch()
            Case "Phone"
            Case "Serial number"
                RefreshSearch()
            Case "Equipment ID"
                RefreshSearch()
            Case "Contact"
                RefreshSearch()
            Case "Email"
                RefreshSearch()
        End Select
    End Sub
    Private Sub chkInactive_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkInactive.CheckedChanged
        RefreshSearch()
    End Sub
    ''' <summary>
    ''' Clears the search box only when the user changed the mode from the combo itself. The
    ''' resulting TextChanged re-runs the search under the new mode, except in Phone mode.
    ''' </summary>
    Private Sub cbSearch_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSearch.SelectionChangeCommitted
        If Me.ActiveControl Is cbSearch Then
            tbSearch.Text = ""
        End If
    End Sub

    Private Sub cbSearch_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSearch.Validated
    End Sub

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub


    Private Sub lstCust_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstCust.DoubleClick
        SelectRecord()
    End Sub


    ''' <summary>
    ''' Moving the customer selection reloads that customer's locations, and errors are swallowed so
    ''' a failed location query leaves the customer list usable.
    ''' </summary>
    Private Sub lstCust_ListIndexChanged() Handles lstCust.ListIndexChanged
        Try
            BuildLocQuery()
            If m_eSearchType = CustSearch.CustSearchTypeEnum.CustomerLocation Then
                m_objBrowseRel.Draw()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Any last-name edit, including the one made in Activated, re-runs the customer query.
    ''' </summary>
    Private Sub tbLastName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbLastName.TextChanged
        If m_bBusy Then Exit Sub
        RefreshSearch()
    End Sub

    Private Sub lstCust_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstCust.Load

    End Sub

    ''' <summary>
    ''' Runs when the asynchronous customer fetch finishes. It hides the wait indicator, binds the
    ''' rows to lstCust, then loads and draws the locations for the current customer, which needs
    ''' the binding done first.
    ''' </summary>
    Private Sub m_tblCust_FetchComplete(ByVal pError As ADODB.Error, ByRef adStatus As ADODB.EventStatusEnum, ByVal pRecordset As SolveTia.Recordset) Handles m_tblCust.FetchComplete
        m_TimerShowWaitAnim.Stop()
        picWait.Visible = False
        lstCust.DataSource = m_tblCust
        BuildLocQuery()
        lstCust.Refresh()
        DrawLocations()
    End Sub

    ''' <summary>
    ''' Stopping the timer makes it a one-shot that only reveals the wait picture.
    ''' </summary>
    Private Sub m_TimerShowWaitAnim_Tick(sender As System.Object, e As System.EventArgs) Handles m_TimerShowWaitAnim.Tick
        m_TimerShowWaitAnim.Stop()
        picWait.Visible = True
    End Sub

End Class
