' Shows general ledger journal lines in a grid that can be filtered by period, view, account and
' source, and opens the matching entry form for the selected line. The host must call
' SetConnection and SetProperties before the form loads, because the Load handler fills the filter
' lists and the grid from m_Conn. FillJournal builds a SELECT from the current filter values, or
' from AlternateFilter when that is set, and fills fgJournal with rows shaded by transaction.
' Changing any tool value rebuilds the grid. Opening or adding a transaction runs an entry form,
' then RefreshAndGotoTransaction reloads the grid and scrolls to the saved transaction.
Imports SolveTia

Public Class frmLedgerJournalView
   Inherits System.Windows.Forms.Form

    Public Delegate Sub DrillDownEventEventHandler(ByVal TransactionSource As ILedger.GLSourceEnum, ByVal Transaction As String)
    ''' <summary>
    ''' Raised by OpenTransaction for sources that have no editor here, so the host can open its own
    ''' form for that source and transaction ID.
    ''' </summary>
    Public Event DrillDownEvent As DrillDownEventEventHandler
    Private m_Conn As DatabaseConnection
    Private m_Properties As DorteRio
    Private m_szUser As String = ""
    ''' <summary>
    ''' Defaults to midnight of the day the form was created. The Today, Yesterday and week filters
    ''' and the child entry forms all use this value, so the host should set LogonDate before the
    ''' form loads.
    ''' </summary>
    Private m_LogonDate As DateTime = Now.Date

   Private m_objPeriod As Infragistics.Win.UltraWinToolbars.ComboBoxTool
   Private m_objView As Infragistics.Win.UltraWinToolbars.ComboBoxTool
   Private m_objAccount As Infragistics.Win.UltraWinToolbars.ComboBoxTool
   ''' <summary>
   ''' Maps each period or fiscal label shown in the Period list to its PeriodID or FiscalID.
   ''' FillJournal looks the key up by the selected text, so labels must stay unique.
   ''' </summary>
   Private m_ListCollect As New System.Collections.Specialized.NameValueCollection
   Private m_objSource As Infragistics.Win.UltraWinToolbars.ComboBoxTool
   ''' <summary>
   ''' Stays False until Load finishes, so the SelectedIndex assignments made during Load do not
   ''' each trigger a reload through TB_ToolValueChanged.
   ''' </summary>
   Private m_bLoaded As Boolean = False
   Private m_Source As DataTable = New DataTable
   ''' <summary>
   ''' The two row styles used for transaction banding. Each grid row keeps a reference to one of
   ''' them, so changing their colours recolours every row at once without touching the rows.
   ''' </summary>
   Private m_GridStyle1 As C1.Win.C1FlexGrid.CellStyle
   Private m_GridStyle2 As C1.Win.C1FlexGrid.CellStyle
   Private m_AlternateFilter As String = ""

   Private Const ID_PERIOD As Integer = 500
   Private Const ID_PERIODLABEL As Integer = 501
   Private Const ID_VIEW As Integer = 502
   Private Const ID_VIEWLABEL As Integer = 503

   ''' <summary>
   ''' When non-empty, FillJournal ignores every filter and uses this text as the raw WHERE clause
   ''' against ViewGeneralJournal. Any change to a tool value clears it.
   ''' </summary>
   Public Property AlternateFilter() As String
      Get
         Return m_AlternateFilter
      End Get
      Set(ByVal Value As String)
         m_AlternateFilter = Value
      End Set
   End Property

    ''' <summary>
    ''' Gives the two row styles different backgrounds so that consecutive transactions are shaded
    ''' differently.
    ''' </summary>
    Public Sub SetAlternateGrid()
        m_GridStyle1.BackColor = System.Drawing.Color.White
        m_GridStyle1.ForeColor = System.Drawing.Color.Black
        m_GridStyle2.BackColor = System.Drawing.Color.AliceBlue
        m_GridStyle2.ForeColor = System.Drawing.Color.Black
    End Sub
    ''' <summary>
    ''' Makes both row styles white, which removes the banding without reassigning any row style.
    ''' </summary>
    Public Sub SetNormalGrid()
        m_GridStyle1.BackColor = System.Drawing.Color.White
        m_GridStyle1.ForeColor = System.Drawing.Color.Black
        m_GridStyle2.BackColor = System.Drawing.Color.White
        m_GridStyle2.ForeColor = System.Drawing.Color.Black
    End Sub

    Public Sub New()
      MyBase.New()

      'This call is required by the Windows Form Designer.
      InitializeComponent()

      'Add any initialization after the InitializeComponent() call
      m_GridStyle1 = fgJournal.Styles.Add("RowStyle1")
      m_GridStyle2 = fgJournal.Styles.Add("RowStyle2")

   End Sub

   Public Property LogonDate() As DateTime
      Get
         Return m_LogonDate
      End Get
      Set(ByVal Value As DateTime)
         m_LogonDate = Value
      End Set
   End Property

    ''' <summary>
    ''' Only stores the reference. It must be called before the form loads, since FillFilterLists
    ''' and FillJournal query through m_Conn.
    ''' </summary>
    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
        m_Conn = Conn
    End Sub
    Public Sub SetProperties(ByRef Prop As DorteRio)
        m_Properties = Prop
    End Sub
    Public Property CurrentUser() As String
        Get
            Return m_szUser
        End Get
        Set(ByVal Value As String)
            m_szUser = Value
        End Set
    End Property

    Private Sub frmLedgerJournalView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        fgJournal.Rows.DefaultSize = 20

        ' The four filter tools are looked up once by key. FillJournal later reads their Text,
        ' Value and SelectedIndex.
        m_objPeriod = CType(TB.Tools("Period"), Infragistics.Win.UltraWinToolbars.ComboBoxTool)
        m_objView = CType(TB.Tools("View"), Infragistics.Win.UltraWinToolbars.ComboBoxTool)
        m_objAccount = CType(TB.Tools("Account"), Infragistics.Win.UltraWinToolbars.ComboBoxTool)
        m_objSource = CType(TB.Tools("Source"), Infragistics.Win.UltraWinToolbars.ComboBoxTool)

        fgJournal.Dock = DockStyle.Fill
        With fgJournal
            ' These ID columns stay filled but hidden: OpenTransaction reads TransID, Source and
            ' TransType from the selected row to decide which editor to open.
            .Cols("EntryID").Visible = False
            .Cols("TransID").Visible = False
            .Cols("AccountID").Visible = False
            .Cols("Source").Visible = False
            .Cols("TransType").Visible = False
            .Cols("CostType").Visible = False
        End With
        'Fill Filter Lists
        Dim nCurrentPeriod As Integer = FillFilterLists()
        Try
            'Default to current period
            If nCurrentPeriod <> -1 Then
                m_objPeriod.SelectedIndex = nCurrentPeriod
            Else
                m_objPeriod.SelectedIndex = 0
            End If
        Catch ex As Exception

        End Try
        Try
            ' Index 2 is the third item added in FillFilterLists, Non Voided. An empty or short
            ' list makes the assignment throw, and the Try ignores that.
            m_objView.SelectedIndex = 2 'Non-Voided
        Catch ex As Exception

        End Try
        m_objSource.SelectedIndex = 0 'All
        ' Loads the grid once with the defaults before m_bLoaded is set, so later tool changes
        ' reload it themselves.
        FillJournal()   'Fill journal
        m_bLoaded = True
    End Sub

    ''' <summary>
    ''' Fills the View, Account, Source and Period lists. View, Account and Period are cleared
    ''' first, so a repeat call rebuilds those three. Period entries are the four relative ranges,
    ''' then every financial period newest first, then every fiscal year by descending Counter.
    ''' </summary>
    Private Function FillFilterLists() As Integer
      Dim oRs As New Recordset
      Dim nCurrent As Integer = -1

      'view
      With m_objView
         .ValueList.ValueListItems.Clear()
         .ValueList.ValueListItems.Add("All")
         .ValueList.ValueListItems.Add("Voided")
         .ValueList.ValueListItems.Add("Non Voided")
      End With
      'account
      With m_objAccount.ValueList.ValueListItems
         .Clear()
         ' The empty first item means no account filter, because FillJournal adds an account
         ' condition only when the Account text is non-empty.
         .Add("", "")
         ' Only accounts of Type 'S' are listed. Each item's value is AccountID and its text is
         ' the account number followed by its description.
         Dim szSQL As String = "SELECT Account + ' ' + [Desc] AS [Name], AccountID AS [Value], Inactive From COA WHERE [Type] = 'S' ORDER BY Account"
         oRs.Open(szSQL, m_Conn)
         Do While oRs.EOF = False
            .Add(oRs.Fields("Value").Value, CStr(oRs.Fields("Name").Value))
            oRs.MoveNext()
         Loop
         oRs.Close()
      End With
        With m_objSource.ValueList.ValueListItems
            ' Item 0 is All with value -1. FillJournal treats index 0 specially instead of
            ' filtering on this value.
            .Add(-1, "All")
            .Add(ILedger.GLSourceEnum.eSourceChecking, "Checking")
            .Add(ILedger.GLSourceEnum.eSourceInventory, "Inventory")
            .Add(ILedger.GLSourceEnum.eSourceJournal, "Journal entry")
            .Add(ILedger.GLSourceEnum.eSourcePayables, "Payables")
            .Add(ILedger.GLSourceEnum.eSourcePayroll, "Payroll")
            .Add(ILedger.GLSourceEnum.eSourceReceivables, "Receivables")
            .Add(ILedger.GLSourceEnum.eSourceSales, "Sales")
        End With
      m_ListCollect.Clear()
      m_objPeriod.ValueList.ValueListItems.Clear()
      m_objPeriod.ValueList.ValueListItems.Add("Today")
      m_objPeriod.ValueList.ValueListItems.Add("Yesterday")
      m_objPeriod.ValueList.ValueListItems.Add("This week")
      m_objPeriod.ValueList.ValueListItems.Add("Last week")
      Dim szCurrentPeriod As String = modAccounting.OpenPeriod(m_Conn)
      'periods
      With oRs
         .Open("SELECT PeriodID FROM FinPeriod ORDER BY PeriodID DESC", m_Conn)
         Do While oRs.EOF = False
            ' Builds the label from characters 5 to 6 and then 1 to 4 of PeriodID. For example, an
            ' ID whose first four characters are abcd and next two are ef becomes "Period
            ' ef/abcd".
            Dim szListValue As String = "Period " & Mid$(oRs.Fields("PeriodID").Value, 5, 2) & "/" & Mid$(oRs.Fields("PeriodID").Value, 1, 4)
            m_ListCollect.Add(szListValue, oRs.Fields("PeriodID").Value)
            m_objPeriod.ValueList.ValueListItems.Add(szListValue)
            ' Records the position of the open period within m_ListCollect. That position does not
            ' include the four relative entries that come earlier in the Period list.
            If szCurrentPeriod = oRs.Fields("PeriodID").Value Then nCurrent = m_ListCollect.Count - 1
            oRs.MoveNext()
         Loop
         oRs.Close()
      End With
      'fiscals
      With oRs
         .Open("SELECT [Name], FiscalID FROM FinFiscal ORDER BY [Counter] DESC", m_Conn)
         Do While oRs.EOF = False
            Dim szListValue As String = oRs.Fields("Name").Value
            ' Fiscal names are used as both key and label. FillJournal tells them apart from
            ' periods only because they do not start with "Period".
            m_ListCollect.Add(szListValue, oRs.Fields("FiscalID").Value)
            m_objPeriod.ValueList.ValueListItems.Add(szListValue)
            oRs.MoveNext()
         Loop
         oRs.Close()
      End With
      Return 0
   End Function

    ''' <summary>
    ''' Rebuilds the whole grid from the database with the current filters. It is called on load, on
    ''' any tool change, on Refresh, and by RefreshAndGotoTransaction.
    ''' </summary>
    Public Sub FillJournal()
        Dim oRs As New Recordset
        Dim szSQL As String = ""

        Dim szFields As String
        szFields = "*"

        If Me.AlternateFilter.Length = 0 Then
            Dim szFilter As String      'Build Filter
            Dim szTable As String
            ' The filter always starts with active rows only. Each later condition is appended
            ' with " and ".
            szFilter = "Active = -1"
            If m_objPeriod.Text.Length > 0 Then
                szFilter &= " and "
                Select Case m_objPeriod.Text
                    Case "Today"
                        ' Covers the whole logon day by comparing against the short date text and
                        ' the same date with " 11:59 PM" appended. The date text follows the
                        ' current culture's short date format.
                        szFilter &= "(TransDate >= '" & m_LogonDate.ToShortDateString & "' and TransDate <= '" & m_LogonDate.ToShortDateString & "  11:59 PM')"
                    Case "Yesterday"
                        szFilter &= "(TransDate >= '" & m_LogonDate.AddDays(-1).ToShortDateString & "' and TransDate <= '" & m_LogonDate.AddDays(-1).ToShortDateString & "  11:59 PM')"
                    Case "This week"
                        ' DayOfWeek counts from Sunday as 0, so this moves back to the Sunday that
                        ' starts the week. For a Wednesday, DayOfWeek is 3, so the range runs from
                        ' three days earlier up to, but not including, the next Sunday.
                        Dim dtStart As DateTime = m_LogonDate.AddDays(-m_LogonDate.DayOfWeek)
                        Dim dtEnd As DateTime = dtStart.AddDays(7)
                        szFilter &= "(TransDate >= '" & dtStart.ToShortDateString & "' and TransDate < '" & dtEnd.ToShortDateString & "')"
                    Case "Last week"
                        ' Same Sunday-based week moved back seven days, again using an exclusive
                        ' upper bound.
                        Dim dtStart As DateTime = m_LogonDate.AddDays(-m_LogonDate.DayOfWeek).AddDays(-7)
                        Dim dtEnd As DateTime = dtStart.AddDays(7)
                        szFilter &= "(TransDate >= '" & dtStart.ToShortDateString & "' and TransDate < '" & dtEnd.ToShortDateString & "')"
                    Case Else
                        ' Only the first six characters choose between a PeriodID and a FiscalID
                        ' filter. The ID comes from m_ListCollect by the displayed label.
                        If Mid$(m_objPeriod.Text, 1, 6) = "Period" Then
                            szFilter &= "PeriodID = '" & m_ListCollect.Item(m_objPeriod.Text) & "'"
                        Else
                            szFilter &= "FiscalID = '" & m_ListCollect.Item(m_objPeriod.Text) & "'"
                        End If
                End Select
            End If
            If m_objAccount.Text.Length > 0 Then
                ' Filters on the selected item's Value, which is the AccountID, with any single
                ' quotes doubled.
                szFilter &= " and AccountID = '" & Replace(m_objAccount.Value & "", "'", "''") & "'"
            End If
            If m_objSource.Text.Length > 0 Then
                ' Index 0 is All and maps to Source > 100 instead of no source filter. Any other
                ' item filters on its enum value.
                If m_objSource.SelectedIndex <> 0 Then
                    szFilter &= " and " & "Source = " & CInt(m_objSource.Value).ToString
                Else
                    szFilter &= " and " & "Source > 100"
                End If
            Else
                szFilter &= " and " & "Source > -1"
            End If

            szTable = "ViewFormLedgerJournalView"
            ' The SELECT is built only inside this block. With an empty View text, szSQL stays
            ' empty.
            If m_objView.Text.Length > 0 Then
                Select Case m_objView.Text
                    Case "Voided"
                        szFilter &= " and "
                        szFilter &= "Voided = -1"
                        ' The Voided view also sorts by Modified within each transaction number,
                        ' which the other two views do not.
                        szSQL = "SELECT " & szFields & " FROM " & szTable & " WHERE " & szFilter & " ORDER BY PeriodID, TranNumber, Modified, TranCount"
                    Case "Non Voided"
                        szFilter &= " and "
                        szFilter &= "Voided = 0"
                        szSQL = "SELECT " & szFields & " FROM " & szTable & " WHERE " & szFilter & " ORDER BY PeriodID, TranNumber, TranCount"
                    Case Else
                        'All
                        szSQL = "SELECT " & szFields & " FROM " & szTable & " WHERE " & szFilter & " ORDER BY PeriodID, TranNumber, TranCount"
                End Select
            End If

        Else    'Use alternate filter
            Dim szTable As String
            szTable = "ViewGeneralJournal"
            ' The alternate filter uses a different view and does not add the Active condition.
            szSQL = "SELECT " & szFields & " FROM " & szTable & " WHERE " & Me.m_AlternateFilter & " ORDER BY PeriodID, TranNumber, TranCount"
        End If

      Cursor = Cursors.WaitCursor

      Dim oProgress As New frmProgress
      oProgress.SetLabel("Selecting data...")
      oProgress.Show()
      oProgress.Refresh()

      Try
         ' Keyset cursor so RecordCount gives the total needed for the progress percentage.
         oRs.Open(szSQL, m_Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

         Dim nTotal As Long = oRs.RecordCount
         Dim nCount As Long = 0
         Dim nProgress As Integer = 1
         fgJournal.BeginUpdate()
         ' Restores the banding colours, which BeforeSort may have set to plain white.
         SetAlternateGrid()

         ' Removes all data rows but keeps row 0, the header. RefreshAndGotoTransaction also
         ' starts its search at row 1.
         fgJournal.Rows.Count = 1
         oProgress.SetLabel("Filling journal...")
         Dim szTransID As String = ""
         ' Starts True so the first TransID flips it to False. The first transaction gets
         ' RowStyle1, the next RowStyle2, and so on. This only bands correctly when rows of one
         ' transaction arrive together, which the ORDER BY clauses give.
         Dim bTransLighter As Boolean = True
         Do While oRs.EOF = False
            nProgress += 1
            nCount += 1
            ' nProgress starts at 1 and is incremented first, so the bar updates every 49 rows.
            ' For example, with 490 rows the first update is at row 49, showing CInt(49 / 490 *
            ' 100) = 10.
            If nProgress = 50 Then
               nProgress = 1
               oProgress.Progress = CInt((nCount / nTotal) * 100)
            End If
            Dim bExcludeEntry As Boolean = (oRs.Fields("Source").Value = 0) And (oRs.Fields("Amount").Value = 0) 'for AP service writes

            If bExcludeEntry = False Then
                fgJournal.Rows.Add()
                With fgJournal.Rows(fgJournal.Rows.Count - 1)
                    If oRs.Fields("TransID").Value <> szTransID Then
                        If bTransLighter Then
                            bTransLighter = False
                        Else
                            bTransLighter = True
                        End If
                        szTransID = oRs.Fields("TransID").Value
                    End If
                    If bTransLighter Then
                        .Style = m_GridStyle2
                    Else
                        .Style = m_GridStyle1
                    End If

                    .Item("EntryID") = oRs.Fields("EntryID").Value
                    .Item("TransID") = oRs.Fields("TransID").Value
                    .Item("AccountID") = oRs.Fields("AccountId").Value
                    ' A zero Debit, Credit or Units value leaves the cell blank instead of showing
                    ' 0.
                    If oRs.Fields("Debit").Value <> 0 Then
                        .Item("Debit") = oRs.Fields("Debit").Value
                    End If
                    If oRs.Fields("Credit").Value <> 0 Then
                        .Item("Credit") = oRs.Fields("Credit").Value
                    End If
                    .Item("SourceName") = oRs.Fields("SourceName").Value
                    .Item("CostTypeName") = oRs.Fields("CostTypeName").Value
                    .Item("Source") = oRs.Fields("Source").Value
                    .Item("TransType") = oRs.Fields("TransType").Value
                    .Item("TransDesc") = oRs.Fields("TransDesc").Value
                    .Item("DocNum") = oRs.Fields("DocNum").Value
                    .Item("TransMemo") = oRs.Fields("TransMemo").Value
                    .Item("TransDate") = oRs.Fields("TransDate").Value
                    .Item("Voided") = oRs.Fields("Voided").Value
                    .Item("VoidDesc") = oRs.Fields("VoidDesc").Value
                    .Item("Modified") = oRs.Fields("Modified").Value
                    .Item("ModifiedBy") = oRs.Fields("ModifiedBy").Value
                    .Item("AddedDate") = oRs.Fields("AddedDate").Value
                    .Item("CostType") = oRs.Fields("CostType").Value
                    .Item("Account") = oRs.Fields("Account").Value
                    .Item("AccountDesc") = oRs.Fields("AccountDesc").Value
                    .Item("AcctCatDesc") = oRs.Fields("AcctCatDesc").Value
                    .Item("JobName") = oRs.Fields("JobName").Value
                    If oRs.Fields("Units").Value <> 0 Then
                        .Item("Units") = oRs.Fields("Units").Value
                    End If
                    .Item("Dept") = oRs.Fields("Dept").Value
                    .Item("DeptDesc") = oRs.Fields("DeptDesc").Value
                    .Item("JobClassName") = oRs.Fields("JobClassName").Value
                End With
            End If
            oRs.MoveNext()
         Loop
         fgJournal.EndUpdate()

         oRs.Close()
      Catch e As Exception
      End Try

      Cursor = Cursors.Default
      oProgress.Close()
      oProgress.Dispose()

   End Sub
   Public Sub LockWindow()
      ' Passes the grid's window handle to LockWindowUpdate to stop it repainting until
      ' UnlockWindow passes 0.
      Dim nHwnd As Integer = fgJournal.Handle.ToInt32
      LockWindowUpdate(nHwnd)

   End Sub
   Public Sub UnlockWindow()
      LockWindowUpdate(0)
   End Sub

    Private Sub TB_ToolValueChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles TB.ToolValueChanged
        If m_bLoaded Then
            ' A filter change by the user replaces any filter set by the host, so the combo values
            ' drive the next load.
            Me.AlternateFilter = ""
            FillJournal()
        End If
    End Sub

    Private Sub TB_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Select Case e.Tool.Key
            Case "Refresh"
                ' Refresh keeps AlternateFilter, unlike a tool value change.
                FillJournal()

            Case "Open"
                OpenTransaction()

            Case "New"
                AddTransaction()

            Case "Exit"
                Me.Close()

            Case "Help"
                ShowHelp("View and Edit General Journal")

        End Select
    End Sub
    Private Sub AddTransaction()
        'Create a journal entry to enter information
        Dim oEntry As New LedgerJournalEntry
        Dim szTransID As String = ""

        With oEntry
            .CurrentUser = m_szUser
            .LogonDate = m_LogonDate
            .SetConnection(m_Conn)
            .SetProperties(m_Properties)
            ' The entry form is shown modally, so LastSavedTransaction is read only after it
            ' closes. If it is empty, RefreshAndGotoTransaction does nothing.
            .ShowDialog()
            szTransID = .LastSavedTransaction
        End With
        oEntry = Nothing
        RefreshAndGotoTransaction(szTransID)
    End Sub
    Private Sub OpenTransaction()

        Try
            ' All four values come from the grid's current row, including the hidden columns. A
            ' missing row or a conversion error lands in the Catch and is shown as a message.
            Dim szTransID As String = fgJournal.Rows(fgJournal.Row).Item("TransID")
            Dim nSource As ILedger.GLSourceEnum = CType(fgJournal.Rows(fgJournal.Row).Item("Source"), ILedger.GLSourceEnum)
            Dim bVoided As Boolean = CBool(fgJournal.Rows(fgJournal.Row).Item("Voided"))
            Dim nTransType As IJournalEntry.TransTypeEnum = CType(fgJournal.Rows(fgJournal.Row).Item("TransType"), IJournalEntry.TransTypeEnum)
            ' Chooses the editor by source and then by transaction type. A Checking or Payables
            ' type with no matching case does nothing. Sources without a case here go to
            ' DrillDownEvent.
            Select Case nSource
                Case ILedger.GLSourceEnum.eSourceJournal
                    Dim oEntry As New LedgerJournalEntry
                    With oEntry
                        .CurrentUser = m_szUser
                        .LogonDate = m_LogonDate
                        .SetConnection(m_Conn)
                        .SetProperties(m_Properties)
                        .EditTransaction(szTransID, bVoided)
                        szTransID = .LastSavedTransaction
                    End With
                    oEntry = Nothing
                    RefreshAndGotoTransaction(szTransID)

                Case ILedger.GLSourceEnum.eSourceChecking
                    Select Case nTransType
                        Case IJournalEntry.TransTypeEnum.eCashCheck
                            Dim vCHK As ILedgerWriteCheck = New LedgerWriteCheck
                            With vCHK
                                .CurrentUser = m_szUser
                                .LogonDate = m_LogonDate
                                .SetConnection(m_Conn)
                                .SetProperties(m_Properties)
                                .EditTransaction(szTransID, bVoided)
                            End With
                            vCHK = Nothing
                            ' The write-check editor does not report a saved ID here, so the grid
                            ' is reloaded with the ID of the row that was opened.
                            RefreshAndGotoTransaction(szTransID)
                        Case IJournalEntry.TransTypeEnum.eCashDeposit, IJournalEntry.TransTypeEnum.eCashInterestIncome, IJournalEntry.TransTypeEnum.eCashBankFee, IJournalEntry.TransTypeEnum.eCashCreditCardFee, IJournalEntry.TransTypeEnum.eCashInterestExpense
                            Dim oBankEntryCtrl As New LedgerBankEntry
                            With oBankEntryCtrl
                                .SetConnection(m_Conn)
                                .SetProperties(m_Properties)
                                .CurrentUser = m_szUser
                                .LogonDate = m_LogonDate
                                .BankEntryType = CType(nTransType, IJournalEntry.TransTypeEnum)
                                ' Bank entries are always opened with False for the voided flag.
                                ' The grid is reloaded only if the editor reports a saved
                                ' transaction.
                                .EditTransaction(szTransID, False)
                                If .LastSavedTransaction.Length > 0 Then
                                    RefreshAndGotoTransaction(.LastSavedTransaction)
                                End If
                            End With
                    End Select
                Case ILedger.GLSourceEnum.eSourcePayables
                    Select Case nTransType
                        Case IJournalEntry.TransTypeEnum.eAPBill, IJournalEntry.TransTypeEnum.eAPCredit
                            Dim oTranCtrl As New PayablesVendorBill
                            With oTranCtrl
                                .CurrentUser = m_szUser
                                .LogonDate = m_LogonDate
                                .SetConnection(m_Conn)
                                .SetProperties(m_Properties)
                                .EditTransaction(szTransID, bVoided)
                            End With
                            oTranCtrl = Nothing
                            RefreshAndGotoTransaction(szTransID)
                        Case IJournalEntry.TransTypeEnum.eCashCheck
                            Dim oTranCtrl As ILedgerWriteCheck = New LedgerWriteCheck
                            With oTranCtrl
                                .CurrentUser = m_szUser
                                .LogonDate = m_LogonDate
                                .SetConnection(m_Conn)
                                .SetProperties(m_Properties)
                                .EditTransaction(szTransID, bVoided)
                            End With
                            oTranCtrl = Nothing
                            RefreshAndGotoTransaction(szTransID)
                        Case IJournalEntry.TransTypeEnum.eCashCreditCardCharge
                            Dim oBankEntryCtrl As New LedgerBankEntry
                            With oBankEntryCtrl
                                .SetConnection(m_Conn)
                                .SetProperties(m_Properties)
                                .CurrentUser = m_szUser
                                .LogonDate = m_LogonDate
                                .BankEntryType = CType(nTransType, IJournalEntry.TransTypeEnum)
                                .EditTransaction(szTransID, False)
                                If .LastSavedTransaction.Length > 0 Then
                                    RefreshAndGotoTransaction(.LastSavedTransaction)
                                End If
                            End With
                        Case IJournalEntry.TransTypeEnum.eGeneral
                            Dim oEntry As New LedgerJournalEntry
                            With oEntry
                                .CurrentUser = m_szUser
                                .LogonDate = m_LogonDate
                                .SetConnection(m_Conn)
                                .SetProperties(m_Properties)
                                .EditTransaction(szTransID, bVoided)
                                ' As for journal entries, an empty LastSavedTransaction, such as
                                ' when nothing was saved, skips the reload.
                                szTransID = .LastSavedTransaction
                            End With
                            oEntry = Nothing
                            RefreshAndGotoTransaction(szTransID)
                    End Select


                Case Else
                    RaiseEvent DrillDownEvent(nSource, szTransID)

            End Select

        Catch e As Exception
            ShowMessageBox("Error opening transaction: " & e.Message, MsgBoxStyle.Critical, "Error")
        End Try

    End Sub
    ''' <summary>
    ''' Reloads the grid and selects the first row with a matching TransID, scrolling it into view
    ''' with the current column. An empty ID skips the reload. If no row matches, the grid is still
    ''' reloaded but the selection is not moved.
    ''' </summary>
    Public Sub RefreshAndGotoTransaction(ByVal TransID As String)
        If TransID.Length > 0 Then
            FillJournal()
            Dim nRow As Integer
            For nRow = 1 To fgJournal.Rows.Count - 1
                If fgJournal.Rows(nRow).Item("TransID") = TransID Then
                    fgJournal.Row = nRow
                    fgJournal.ShowCell(fgJournal.Row, fgJournal.Col)
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Sorting breaks the per-transaction grouping the banding relies on, so both styles turn
    ''' white. The next FillJournal restores the colours.
    ''' </summary>
    Private Sub fgJournal_BeforeSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles fgJournal.BeforeSort
        'Return the grid back to normal
        SetNormalGrid()
    End Sub

    ''' <summary>
    ''' A double-click does the same as the Open tool, working on the grid's current row.
    ''' </summary>
    Private Sub fgJournal_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgJournal.DoubleClick
        OpenTransaction()
    End Sub

End Class
