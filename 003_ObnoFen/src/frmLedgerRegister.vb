' Shows a ledger register for one account as a grid, with a running balance, filtered by the
' account, view and period chosen in the toolbar combos. Load fills those combos; after that, each
' combo change or a Refresh click calls FillRegister, which rebuilds every grid row from the
' ledger tables. Toolbar commands and double-clicks open entry or edit forms, and when a form
' reports a saved transaction the register is refilled and that transaction is selected.
' Connection, properties and user must be set before the form loads, because Load passes them to
' the shared journal object. Ticking the cleared flag in the grid writes the cleared status and
' date straight back to the ledger row.
Imports Infragistics.Win.UltraWinToolbars
Imports C1.Win.C1FlexGrid

Public Class frmLedgerRegister
Inherits System.Windows.Forms.Form

    ' Interface Events
    Public Event DrillDownEvent(ByVal TransactionSource As ILedger.GLSourceEnum, ByVal Transaction As String)

    ''' <summary>
    ''' Shared with every child form and journal object this form creates; SetConnection must be
    ''' called before the form loads.
    ''' </summary>
    Private m_Conn As SolveTia.DatabaseConnection
    Private m_Prop As DorteRio
    Private m_szUser As String = ""
    Private m_Account As String = ""

    ''' <summary>
    ''' Created with the form, configured in Load and disposed in FormClosing; FillRegister uses it
    ''' to look up the account category that decides captions, tool visibility and the sign of the
    ''' running balance.
    ''' </summary>
    Private m_Journal As JournalEntry = New JournalEntry
    Private m_LogonDate As Date = Now().Date
    Private m_bClosed As Boolean = False
    ''' <summary>
    ''' True while the grid is being rebuilt or emptied; fgJournal_ValidateEdit cancels every edit
    ''' while it is set, so filling rows by code never reaches the confirmation prompt or the
    ''' database update in fgJournal_AfterEdit.
    ''' </summary>
    Private m_bBusy As Boolean = False
    Private m_objAccount As Infragistics.Win.UltraWinToolbars.ComboBoxTool
    Private m_objView As Infragistics.Win.UltraWinToolbars.ComboBoxTool
    Private m_objPeriod As Infragistics.Win.UltraWinToolbars.ComboBoxTool

    ''' <summary>
    ''' Filled in step with the period combo so that its Count, read right after each Add, gives the
    ''' combo position of the row just added; Count counts distinct names, so this only lines up
    ''' while every name is distinct.
    ''' </summary>
    Private m_ListCollect As New Collections.Specialized.NameValueCollection
    ''' <summary>
    ''' Setting the combo values in Load raises ToolValueChanged; this flag stays False until Load
    ''' ends, so those changes do not rebuild the register.
    ''' </summary>
    Private m_bLoaded As Boolean = False   ' Flag to know if form has loaded, in order to avoid erroneous execution of code


    Public ReadOnly Property IsClosed() As Boolean
        Get
            Return m_bClosed
        End Get
    End Property

    Public Property LogonDate() As Date
        Set(ByVal Value As Date)
            m_LogonDate = Value
        End Set
        Get
            Return m_LogonDate
        End Get
    End Property


    ''' <summary>
    ''' Stores the connection used by every query and passed to each child form; needed before Load.
    ''' </summary>
    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
        m_Conn = Conn
    End Sub

    ''' <summary>
    ''' Stores the property object; Load hands it to the journal object, and FillRegister reads the
    ''' payroll checking account from it.
    ''' </summary>
    Public Sub SetProperties(ByRef Prop As DorteRio)
        m_Prop = Prop
    End Sub

    Public Property CurrentUser() As String
        Set(ByVal Value As String)
            m_szUser = Value
        End Set
        Get
            Return m_szUser
        End Get
    End Property

    Default Public WriteOnly Property Account(ByVal AccountId As String) As String
        Set(ByVal Value As String)
            m_Account = Value

        End Set
    End Property


    ''' <summary>
    ''' Empties the grid to its header row while m_bBusy is set, so no pending edit is validated or
    ''' written during the close, then releases the journal object.
    ''' </summary>
    Private Sub frmLedgerRegister_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        m_bBusy = True
        fgJournal.Rows.Count = 1
        m_bBusy = False

        ' Destroy journal object
        m_Journal.Dispose()
    End Sub


    ''' <summary>
    ''' Configures the shared journal object first, since FillRegister later asks it for the account
    ''' category, then sets up the grid and fills the toolbar lists. The register itself stays empty
    ''' until a combo value changes or Refresh is clicked.
    ''' </summary>
    Private Sub frmLedgerRegister_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim nPeriod As Integer

        m_Journal.SetConnection(m_Conn)
        m_Journal.SetProperties(m_Prop)
        m_Journal.CurrentUser = m_szUser

        ' Define size of rows
        fgJournal.Rows.DefaultSize = 20

        ' These columns hold keys and flags that OpenTransaction, ReprintCheck and
        ' fgJournal_AfterEdit read from the selected row, so they are filled but hidden.
        fgJournal.Cols("TransID").Visible = False
        fgJournal.Cols("EntryID").Visible = False
        fgJournal.Cols("Voided").Visible = False

        ' Empty grid
        fgJournal.Rows.Count = 1

        ' Setup controls
        m_objAccount = TB.Tools("Account")
        ' Tools are looked up by key; each key must exist on the toolbar or the assignment fails.
        m_objView = TB.Tools("View")
        m_objPeriod = TB.Tools("Period")

        ' Load lists
        nPeriod = LoadToolLists()

        ' Select values in the combo boxes
        m_objView.SelectedIndex = 0

        ' Any exception while choosing the period is swallowed, and the period combo is then left
        ' as it is.
        Try
            ' A value of -1 means the open period was not found among the periods; the first item
            ' is then chosen instead, which is the highest PeriodID because periods are listed in
            ' descending order, or the first fiscal entry if there are no periods.
            If nPeriod <> -1 Then
                m_objPeriod.Value = m_objPeriod.ValueList.ValueListItems(nPeriod).DataValue
                m_objPeriod.Text = m_objPeriod.ValueList.ValueListItems(nPeriod).DisplayText
            Else
                m_objPeriod.SelectedIndex = 0
            End If

        Catch ex As Exception

        End Try

        ' Loading has ended
        m_bLoaded = True

    End Sub


    ''' <summary>
    ''' Fills the account, view and period combos and returns the period combo position of the open
    ''' period, or -1 if it is not listed. Periods are added before fiscal entries, so an index
    ''' found during the period loop is also the item's position in the combo.
    ''' </summary>
    Private Function LoadToolLists() As Integer
        Dim rsInfo As New SolveTia.Recordset
        Dim nCurrentPeriod As Integer
        Dim strName As String
        Dim strPeriod As String
        Dim strSQL As String

        ' Format(1, "00") gives "01", so this selects active accounts of type 'S' whose ID is
        ' "01", "08" or "09". Each item stores the AccountID as its value and shows the account
        ' number and description.
        rsInfo.Open("SELECT * FROM ViewChartOfAccounts WHERE Inactive = 0 and [Type] = 'S' and ([ID] = '" & Format(1, "00") & "' or [ID] = '" & Format(8, "00") & "' or [ID] = '" & Format(9, "00") & "') ORDER BY [ID], Account", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        While rsInfo.EOF = False
            m_objAccount.ValueList.ValueListItems.Add(rsInfo.Fields("AccountID").Value, rsInfo.Fields("Account").Value & " " & rsInfo.Fields("Desc").Value)
            rsInfo.MoveNext()
        End While
        rsInfo.Close()

        ' Item 0 is "Normal", which Load selects; FillRegister compares the combo value with these
        ' exact texts to choose the filter.
        With m_objView
            ' This combo is filled manually
            .ValueList.ValueListItems.Clear()
            .ValueList.ValueListItems.Add("Normal")
            .ValueList.ValueListItems.Add("Unprinted")
            .ValueList.ValueListItems.Add("Voided")
        End With


        ' Get current period. Period selection in the combo is made later
        nCurrentPeriod = -1
        ' Only compared with each PeriodID below to find the position to select.
        strPeriod = OpenPeriod(m_Conn)

        ' Add 'Period' values to paired list
        m_ListCollect.Clear()
        ' Both lists are cleared together so that the Count index matches the combo position.
        m_objPeriod.ValueList.ValueListItems.Clear()

        rsInfo.Open("SELECT PeriodID FROM FinPeriod ORDER BY PeriodID DESC", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Do Until rsInfo.EOF
            ' Characters 5-6 and 1-4 of the PeriodID are swapped around a slash: an ID "aaaabb"
            ' shows as "Period bb/aaaa". FillRegister relies on the "Period" prefix to tell a
            ' period from a fiscal entry.
            strName = "Period " & Mid(rsInfo.Fields("PeriodID").Value, 5, 2) & "/" & Mid(rsInfo.Fields("PeriodID").Value, 1, 4)
            m_ListCollect.Add(strName, rsInfo.Fields("PeriodID").Value)
            m_objPeriod.ValueList.ValueListItems.Add(rsInfo.Fields("PeriodID").Value, strName)
            If strPeriod = rsInfo.Fields("PeriodID").Value Then
                ' Count includes the row just added, so minus one is its zero-based position: a
                ' match on the third period row gives 3 - 1 = 2.
                nCurrentPeriod = m_ListCollect.Count - 1
            End If
            rsInfo.MoveNext()
        Loop
        rsInfo.Close()

        ' Add 'Fiscal' values to paired list
        strSQL = "SELECT [Name], FiscalID FROM FinFiscal ORDER BY [Counter] DESC"
        ' Fiscal names are added after all periods and must not start with "Period", or
        ' FillRegister would treat them as periods.
        rsInfo.Open(strSQL, m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Do Until rsInfo.EOF
            strName = rsInfo.Fields("Name").Value
            m_ListCollect.Add(strName, rsInfo.Fields("FiscalID").Value)
            m_objPeriod.ValueList.ValueListItems.Add(rsInfo.Fields("FiscalID").Value, strName)
            rsInfo.MoveNext()
        Loop
        rsInfo.Close()

        ' -1 when no PeriodID equals the open period.
        Return nCurrentPeriod

    End Function


    ''' <summary>
    ''' Rebuilds the grid for the chosen account, view and period. One query returns the ledger
    ''' rows, and for rows with Source 0 it adds an opening balance from a nested sum. Rows are then
    ''' added in TransDate, DocNum order while a running balance is kept, and the final balance is
    ''' shown in lblBalance.
    ''' </summary>
    Private Sub FillRegister()
        Dim rsInfo As New SolveTia.Recordset
        Dim strSQL1 As String
        Dim strSQL2 As String
        Dim strOrder As String
        Dim frmMtr As ProgressDisplay
        Dim lRecordCount As Long
        Dim lCurrentCount As Long
        Dim nIterations As Integer
        Dim Balance As Double = 0.0
        Dim bActiveColumn As Boolean = False

        ' Inform that screen is being drawn currently
        m_bBusy = True

        ' Start updating grid
        With fgJournal
            ' BeginUpdate stops repainting until EndUpdate at the end, so the grid is drawn once
            ' after all rows are added.
            fgJournal.BeginUpdate()

            ' Change the name of the labels
            Dim eCategory As ILedger.AccountCategoryEnum = m_Journal.AccountCategory(m_objAccount.Value)
            ' Both liability categories rename the header captions in row 0 and show the
            ' charge-type tools in place of the bank-type tools; every other category restores the
            ' default captions and tools.
            Select Case eCategory
                Case ILedger.AccountCategoryEnum.eAccountCatOtherCurrentLiab, ILedger.AccountCategoryEnum.eAccountCatLongTermLiab
                    .Rows(0)("Payment") = "Charge"
                    .Rows(0)("Deposit") = "Payment"

                    Me.TB.Tools("New Check").SharedProps.Visible = False
                    Me.TB.Tools("New Bank Fee").SharedProps.Visible = False
                    Me.TB.Tools("New Interest Income").SharedProps.Visible = False
                    Me.TB.Tools("New Deposit").SharedProps.Visible = False

                    Me.TB.Tools("New Credit Card Fee").SharedProps.Visible = True
                    Me.TB.Tools("New Interest Expense").SharedProps.Visible = True
                    Me.TB.Tools("New Credit Card Charge").SharedProps.Visible = True

                Case Else
                    .Rows(0)("Payment") = "Payment"
                    .Rows(0)("Deposit") = "Deposit"

                    Me.TB.Tools("New Check").SharedProps.Visible = True
                    Me.TB.Tools("New Bank Fee").SharedProps.Visible = True
                    Me.TB.Tools("New Interest Income").SharedProps.Visible = True
                    Me.TB.Tools("New Deposit").SharedProps.Visible = True

                    Me.TB.Tools("New Credit Card Fee").SharedProps.Visible = False
                    Me.TB.Tools("New Interest Expense").SharedProps.Visible = False
                    Me.TB.Tools("New Credit Card Charge").SharedProps.Visible = False
            End Select

            ' Both filters are plain SQL fragments: strFiscalPeriodFilter limits the register rows
            ' and strInitialBalance limits the opening-balance sum. Single quotes in values are
            ' doubled so the values stay inside their SQL string literals.
            Dim strFiscalPeriodFilter As String = ""
            Dim strInitialBalance As String = ""

            ' Calculate filter that reflects both fiscal and period filter
            If Mid(m_objPeriod.Text, 1, 6) = "Period" Then
                ' A period was requested in the filter
                Dim nLedger As ILedger = New Ledger
                Dim strFiscalID As String

                nLedger.SetConnection(m_Conn)
                nLedger.SetProperties(m_Prop)

                ' A period belongs to one fiscal year; the fiscal ID narrows both filters. In the
                ' period case, the opening balance sums rows of that fiscal year with a smaller
                ' PeriodID (compared as strings) and Source above 100.
                strFiscalID = nLedger.FiscalIDFromPeriodID(m_objPeriod.Value)

                ' Set filters for normal data of the current fiscal year
                strFiscalPeriodFilter = strFiscalPeriodFilter & "FiscalID = '" & Replace(strFiscalID, "'", "''") & "' and ((FinLedger_1.PeriodID = '" & Replace(CStr(m_objPeriod.Value), "'", "''") & "' and Source > 100) or Source = 0)"

                ' Set filters for initial balance
                strInitialBalance = "FiscalID = '" & Replace(strFiscalID, "'", "''") & "' and FinLedger.PeriodID < '" & Replace(CStr(m_objPeriod.Value), "'", "''") & "' and Source > 100"

            Else
                ' A fiscal year was asked in the filter.
                ' Just show the regular data of the fiscal year.
                strFiscalPeriodFilter = strFiscalPeriodFilter & "FiscalID = '" & Replace(CStr(m_objPeriod.Value), "'", "''") & "' and (Source = 0 or Source > 100)"

                ' Set filters for initial balance. As in the previous condition, the initial balance
                ' does not include regular data of the fiscal year being shown.
                strInitialBalance = "FiscalID = '" & Replace(CStr(m_objPeriod.Value), "'", "''") & "' and Source = 999"
            End If

            ' Calculate SQL in the two parts
            strSQL1 = "SELECT EntryID, TransID, Voided, TransDate, TransDesc, TransMemo, DocNum, Cleared, Active, Amount, Source, " & _
                "OpeningBalance = CASE Source WHEN 0 THEN " & _
                "(SELECT SUM(Amount) AS SumAmount FROM FinLedger INNER JOIN FinPeriod ON FinLedger.PeriodID = FinPeriod.PeriodID " & _
                 "WHERE AccountID = FinLedger_1.AccountID and " & strInitialBalance & " and Voided = 0) ELSE 0 END " & _
                "FROM FinLedger AS FinLedger_1 INNER JOIN FinPeriod ON FinLedger_1.[PeriodID] = FinPeriod.[PeriodID]"

            ' The account and fiscal/period filter are always applied; the view only adds
            ' conditions. Any view text other than the three handled leaves bActiveColumn False
            ' and adds no voided filter.
            strSQL2 = "AccountID = '" & Replace(CStr(m_objAccount.Value), "'", "''") & "' and " & strFiscalPeriodFilter
            ' Normal shows non-voided rows; Unprinted shows non-voided rows with Active 0; Voided
            ' shows rows with both flags -1. Only the first two views later show the Balance
            ' column and bottom panel.
            Select Case m_objView.Value
                Case "Normal"
                    strSQL2 = strSQL2 & " and Voided = 0"
                    bActiveColumn = True
                Case "Unprinted"
                    strSQL2 = strSQL2 & " and Voided = 0 and Active = 0"
                    bActiveColumn = True
                Case "Voided"
                    strSQL2 = strSQL2 & " and Voided = -1 and Active = -1"
            End Select

            strOrder = "TransDate, DocNum"

            ' The progress form stays open while the query runs and the rows are added, and is
            ' disposed after the recordset closes.
            frmMtr = New ProgressDisplay
            frmMtr.SetLabel("Selecting data...")
            frmMtr.ShowForm(Me)
            ' A keyset cursor is opened so that RecordCount is available for the progress
            ' percentage.
            rsInfo.Open(strSQL1 & " WHERE " & strSQL2 & " ORDER BY " & strOrder, m_Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

            ' Fill rows of the grid
            lRecordCount = rsInfo.RecordCount
            ' nIterations starts at 1 and is raised before the check, so progress is first updated
            ' after 49 rows and then every 49 rows.
            lCurrentCount = 0
            nIterations = 1
            frmMtr.SetLabel("Filling register...")
            With fgJournal

                ' Clean window
                .Rows.Count = 1

                ' Fill window
                Dim bActive As Boolean = True

                ' Check if the user has privilege to see this account
                bActive = CheckPrivilege(m_Conn, m_szUser, "View Account Register", True)

                ' If the account is the payroll account, check privilege to see payroll data
                If bActive = True Then
                    ' Payroll data needs a second privilege only when the chosen account equals
                    ' the payroll checking account in the properties.
                    If m_objAccount.Value = m_Prop.Value(DorteRioBase.eProperties.propPayrollCheckingAcct) Then
                        bActive = CheckPrivilege(m_Conn, m_szUser, "View Payroll Transactions", True)
                    End If
                End If

                ' Without the privileges the grid stays at its header row and the balance shows
                ' 0.00.
                If bActive = True Then
                    Do Until rsInfo.EOF
                        nIterations = nIterations + 1
                        lCurrentCount = lCurrentCount + 1

                        If nIterations = 50 Then
                            nIterations = 1
                            ' For example, 98 of 490 rows gives 98 / 490 * 100 = 20.
                            frmMtr.Progress = lCurrentCount / lRecordCount * 100
                        End If

                        Dim objRow As C1.Win.C1FlexGrid.Row

                        objRow = .AddItem("")
                        objRow("EntryID") = rsInfo.Fields("EntryID").Value
                        objRow("TransID") = rsInfo.Fields("TransID").Value
                        objRow("Voided") = CBool(rsInfo.Fields("Voided").Value)

                        ' Only the Cleared codes 100 and 200 tick the check box; any other code
                        ' leaves it unticked.
                        If rsInfo.Fields("Cleared").Value = 100 Or rsInfo.Fields("Cleared").Value = 200 Then
                            objRow("Cleared") = True
                        Else
                            objRow("Cleared") = False
                        End If

                        objRow("Printed") = CBool(rsInfo.Fields("Active").Value)
                        objRow("DocNum") = rsInfo.Fields("DocNum").Value
                        objRow("TransDesc") = rsInfo.Fields("TransDesc").Value
                        objRow("TransMemo") = rsInfo.Fields("TransMemo").Value
                        ' Rows with Source 0 are opening-balance rows and get no date. VB's And
                        ' evaluates both sides.
                        If rsInfo.Fields("TransDate").Value IsNot System.DBNull.Value And rsInfo.Fields("Source").Value <> 0 Then
                            objRow("TransDate") = rsInfo.Fields("TransDate").Value
                        End If

                        ' Calculate accumulated balance
                        Dim dblAmount As Double

                        dblAmount = rsInfo.Fields("Amount").Value
                        ' The nested SUM returns NULL when no rows match, and non-zero Source rows
                        ' get 0, so only matched Source 0 rows change the amount.
                        If rsInfo.Fields("OpeningBalance").Value IsNot System.DBNull.Value Then
                            dblAmount = dblAmount + rsInfo.Fields("OpeningBalance").Value
                        End If

                        ' A negative amount goes to the Payment column as a positive number and
                        ' any other amount goes to Deposit: -40 shows as a payment of 40.
                        If dblAmount < 0 Then
                            objRow("Payment") = -dblAmount
                        Else
                            objRow("Deposit") = dblAmount
                        End If

                        ' With amounts +100 then -40, a cash account shows 100 then 60; any other
                        ' category shows -100 then -60.
                        If eCategory = ILedger.AccountCategoryEnum.eAccountCatCash Then
                            ' Add deposits and substract payments to the register
                            Balance = Balance + dblAmount
                        Else
                            ' In the general ledger accounts, do the opposite, substract deposits
                            ' and add payments.
                            Balance = Balance - dblAmount
                        End If
                        ' Each row shows the balance after its own amount, so the last row holds
                        ' the total also shown in lblBalance.
                        objRow("Balance") = Balance

                        rsInfo.MoveNext()
                    Loop
                End If

            End With

            ' The recordset is reused by no other method; closing it here ends the query before
            ' the progress form goes away.
            rsInfo.Close()

            ' Kill form
            frmMtr.Dispose()

            ' Show balance
            lblBalance.Text = Format(Balance, "######0.00")

            ' Hide 'Active' column for the general ledger accounts.
            pnlBottom.Visible = bActiveColumn
            ' The balance and bottom panel are shown in the Normal and Unprinted views and hidden
            ' in the Voided view.
            fgJournal.Cols("Balance").Visible = bActiveColumn

            ' Show last transactions
            .ShowCell(.Rows.Count - 1, 0)

            ' Display updated information
            .EndUpdate()

        End With

        ' Inform that drawing has ended
        m_bBusy = False
    End Sub


    ''' <summary>
    ''' Dispatches toolbar clicks by tool key; keys that are not listed do nothing.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick

        Select Case e.Tool.Key

            ' Cancelled when no account is chosen. The check form opens modally, and only a
            ' non-empty LastSavedTransaction refreshes the register and selects the saved check.
            Case "New Check"

                ' Check that account has been selected
                If m_objAccount.Value Is Nothing Then
                    Exit Sub
                End If

                Dim frmTrans As New LedgerWriteCheck
                With frmTrans
                    .SetConnection(m_Conn)
                    .SetProperties(m_Prop)
                    .CurrentUser = m_szUser
                    .LogonDate = m_LogonDate
                    .SetAccount(m_objAccount.Value)
                    .ShowDialog()

                    If .LastSavedTransaction.Length > 0 Then
                        RefreshAndGotoTransaction(.LastSavedTransaction)
                    End If

                End With

            Case "New Bank Fee"
                MakeBankEntry(IJournalEntry.TransTypeEnum.eCashBankFee)

            Case "New Deposit"
                MakeBankEntry(IJournalEntry.TransTypeEnum.eCashDeposit)

            Case "New Interest Income"
                MakeBankEntry(IJournalEntry.TransTypeEnum.eCashInterestIncome)

            Case "New Credit Card Fee"
                MakeBankEntry(IJournalEntry.TransTypeEnum.eCashCreditCardFee)

            Case "New Interest Expense"
                MakeBankEntry(IJournalEntry.TransTypeEnum.eCashInterestExpense)

            Case "New Credit Card Charge"
                MakeBankEntry(IJournalEntry.TransTypeEnum.eCashCreditCardCharge)

            Case "Open"
                OpenTransaction()

            Case "Refresh"
                FillRegister()

            Case "Help"
                ShowHelp("Account Register")

            Case "Re-print check"
                ReprintCheck()

        End Select

    End Sub

    ''' <summary>
    ''' Reprints the check in the selected row: the entry is loaded, marked not active with a blank
    ''' document number, saved in a database transaction, and then sent to the multi-check print
    ''' dialog on its own.
    ''' </summary>
    Private Sub ReprintCheck()
        Dim strEntry As String
        Dim lVoided As Boolean

        If m_objAccount.Value Is Nothing Then
            Return
        End If

        ' Check that user has privileges for this activity
        If CheckPrivilege(m_Conn, m_szUser, "Re-print check", False) = False Then Exit Sub

        ' The row is the grid's current row; its hidden TransID and Voided cells were filled by
        ' FillRegister.
        strEntry = fgJournal.Rows(fgJournal.Row)("TransID")
        lVoided = CBool(fgJournal.Rows(fgJournal.Row)("Voided"))
        If lVoided = True Then
            ShowMessageBox("You can't re-print a voided transaction", MsgBoxStyle.Exclamation, "OK")
            Exit Sub
        End If


        ' A separate journal object is used so the shared m_Journal keeps its state; it is
        ' disposed at the end of this method.
        Dim objEntry As New JournalEntry
        With objEntry

            .CurrentUser = m_szUser
            .SetConnection(m_Conn)
            .SetProperties(m_Prop)
            .EditTransaction(strEntry, lVoided)

            ' Check that the transaction is a check
            If .HeaderTransType <> IJournalEntry.TransTypeEnum.eCashCheck Then
                ShowMessageBox("The selected transaction is not a check.", MsgBoxStyle.Exclamation, "OK")

            ' Validate transaction
            ElseIf .ValidateTransaction(False) = True Then
                ' Change entry to batched
                .HeaderActive = False
                .Value(IJournalEntry.JournalFieldsEnum.eDocNum, 0) = ""

                ' Write entry
                Try
                    ' The outer Try only catches a failure to begin the transaction; failures
                    ' after that are handled by the inner Try, which rolls back.
                    m_Prop.ConnectionObject.BeginTrans("", -1)

                    Try
                        If .UpdateTransaction(False, False) = True Then
                            ' The commit happens before the print dialog opens, so the dialog does
                            ' not run inside the open database transaction.
                            m_Prop.ConnectionObject.CommitTrans()       ' Commit transaction

                            ' Print the check
                            Dim nIDs As New Collection
                            nIDs.Add(.HeaderTransID)

                            With New LedgerPrintMultiChecks
                                .SetConnection(m_Conn)
                                .SetProperties(m_Prop)
                                .CurrentUser = m_szUser
                                .SetDefaultAccount(objEntry.Value(IJournalEntry.JournalFieldsEnum.eAccountID, 0))
                                .SetSelectedIDs(nIDs)

                                .ShowDialog()
                            End With

                            nIDs.Clear()

                            ' Refresh form
                            FillRegister()
                        Else
                            ShowMessageBox(.ErrorDescription, MsgBoxStyle.Critical, "Error")
                            ' The transaction is rolled back after the message when the update
                            ' reports failure.
                            m_Prop.ConnectionObject.RollbackTrans()     ' Abort transaction
                        End If

                    Catch excp As Exception
                        ShowMessageBox(excp.Message, MsgBoxStyle.Critical, "Error")
                        m_Prop.ConnectionObject.RollbackTrans()     ' Abort transaction
                    End Try
                Catch excp As Exception
                    ShowMessageBox(excp.Message, MsgBoxStyle.Critical, "Error Beginning Transaction")
                End Try

            Else
                ShowMessageBox(.ErrorDescription, MsgBoxStyle.Critical, "Error")
            End If

            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Opens the bank entry form for the chosen account in the given entry type, modally. Nothing
    ''' happens without an account, and the register is refilled only when the form reports a saved
    ''' transaction.
    ''' </summary>
    Private Sub MakeBankEntry(ByVal EntryType As IJournalEntry.TransTypeEnum)

        ' Check that account has been selected
        If m_objAccount.Value Is Nothing Then
            Exit Sub
        End If

        Dim frmTrans As New LedgerBankEntry
        With frmTrans
            .SetConnection(m_Conn)
            .SetProperties(m_Prop)
            .CurrentUser = m_szUser
            .LogonDate = m_LogonDate
            .Account = m_objAccount.Value
            .BankEntryType = EntryType

            .ShowDialog()

            If .LastSavedTransaction.Length > 0 Then
                RefreshAndGotoTransaction(.LastSavedTransaction)
            End If
        End With
    End Sub


    ''' <summary>
    ''' Any toolbar value change, account, view or period, refills the register, but only once Load
    ''' has ended.
    ''' </summary>
    Private Sub TB_ToolValueChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles TB.ToolValueChanged

        If m_bLoaded = True Then
            FillRegister()
        End If

    End Sub


    ''' <summary>
    ''' Opens the transaction in the current row in the form matching its source and type. A journal
    ''' object is loaded first only to read the Source and HeaderTransType that choose the form; any
    ''' exception in this method is swallowed.
    ''' </summary>
    Private Sub OpenTransaction()

        Try

            Dim strTransID As String
            Dim lVoided As Boolean

            ' Get header of the selected item
            strTransID = fgJournal.Rows(fgJournal.Row)("TransID")
            ' CBool turns the hidden Voided cell back into a Boolean for the edit calls.
            lVoided = CBool(fgJournal.Rows(fgJournal.Row)("Voided"))

            ' Edit entry. Possible entries: a check, bank entry, payment, vendor bill, payables credit and deposits.
            Dim blueprint As IJournalEntry = New JournalEntry
            With blueprint
                .CurrentUser = m_szUser
                .SetConnection(m_Conn)
                .SetProperties(m_Prop)
                .EditTransaction(strTransID, lVoided)
            End With


            ' Sources and types that are not listed fall through without opening anything, except
            ' for an unlisted source, which raises DrillDownEvent.
            Select Case blueprint.Source
                Case ILedger.GLSourceEnum.eSourceJournal
                    With New LedgerJournalEntry
                        .CurrentUser = m_szUser
                        .LogonDate = m_LogonDate
                        .SetConnection(m_Conn)
                        .SetProperties(m_Prop)
                        .EditTransaction(strTransID, lVoided)
                    End With

                    ' Change the contents of the window
                    RefreshAndGotoTransaction(strTransID)

                ' Checks go to DrillDownToCheck; the six bank types go to the bank entry form with
                ' the chosen account and the entry's own type.
                Case ILedger.GLSourceEnum.eSourceChecking
                    Select Case blueprint.HeaderTransType
                        Case IJournalEntry.TransTypeEnum.eCashCheck
                            DrillDownToCheck(strTransID, lVoided)

                        Case IJournalEntry.TransTypeEnum.eCashDeposit, IJournalEntry.TransTypeEnum.eCashInterestIncome, _
                            IJournalEntry.TransTypeEnum.eCashBankFee, _
                            IJournalEntry.TransTypeEnum.eCashCreditCardFee, IJournalEntry.TransTypeEnum.eCashInterestExpense, IJournalEntry.TransTypeEnum.eCashCreditCardCharge

                            Dim frmTrans As New LedgerBankEntry
                            With frmTrans
                                .SetConnection(m_Conn)
                                .SetProperties(m_Prop)
                                .CurrentUser = m_szUser
                                .LogonDate = m_LogonDate
                                .Account = m_objAccount.Value
                                .BankEntryType = blueprint.HeaderTransType
                                .EditTransaction(strTransID, False)

                                If .LastSavedTransaction.Length > 0 Then
                                    RefreshAndGotoTransaction(.LastSavedTransaction)
                                End If
                            End With
                    End Select

                ' Bills and credits open the vendor bill form; checks, credit card charges and
                ' general entries reuse the same forms as the other sources.
                Case ILedger.GLSourceEnum.eSourcePayables
                    Select Case blueprint.HeaderTransType
                        Case IJournalEntry.TransTypeEnum.eAPBill, IJournalEntry.TransTypeEnum.eAPCredit
                            With New PayablesVendorBill
                                .CurrentUser = m_szUser
                                .LogonDate = m_LogonDate
                                .SetConnection(m_Conn)
                                .SetProperties(m_Prop)
                                .EditTransaction(strTransID, lVoided)
                            End With

                            ' Change the contents of the window
                            RefreshAndGotoTransaction(strTransID)

                        Case IJournalEntry.TransTypeEnum.eCashCheck
                            DrillDownToCheck(strTransID, lVoided)

                        Case IJournalEntry.TransTypeEnum.eCashCreditCardCharge
                            Dim frmTrans As New LedgerBankEntry
                            With frmTrans
                                .SetConnection(m_Conn)
                                .SetProperties(m_Prop)
                                .CurrentUser = m_szUser
                                .LogonDate = m_LogonDate
                                .Account = m_objAccount.Value
                                .BankEntryType = blueprint.HeaderTransType
                                .EditTransaction(strTransID, False)

                                If .LastSavedTransaction.Length > 0 Then
                                    RefreshAndGotoTransaction(.LastSavedTransaction)
                                End If
                            End With

                        Case IJournalEntry.TransTypeEnum.eGeneral
                            With New LedgerJournalEntry
                                .CurrentUser = m_szUser
                                .LogonDate = m_LogonDate
                                .SetConnection(m_Conn)
                                .SetProperties(m_Prop)
                                .EditTransaction(strTransID, lVoided)
                            End With

                            ' Change the contents of the window
                            RefreshAndGotoTransaction(strTransID)

                    End Select

                ' Only checks are handled for payroll; other payroll types do nothing.
                Case ILedger.GLSourceEnum.eSourcePayroll
                    Select Case blueprint.HeaderTransType
                        Case IJournalEntry.TransTypeEnum.eCashCheck
                            DrillDownToCheck(strTransID, lVoided)


                    End Select

                Case Else
                    ' Sources this form does not handle are passed to the event subscriber with
                    ' the source and TransID.
                    RaiseEvent DrillDownEvent(blueprint.Source, strTransID)
            End Select

            ' The journal object is disposed after the chosen form has returned.
            blueprint.Dispose()

        Catch excp As Exception

        End Try


    End Sub


    ''' <summary>
    ''' Opens the check edit form for the given transaction and then refills the register and
    ''' selects that transaction, whether or not anything changed.
    ''' </summary>
    Private Sub DrillDownToCheck(ByVal TransID As String, ByVal Voided As Boolean)
        Dim frmChecks As ILedgerWriteCheck

        frmChecks = New LedgerWriteCheck
        With frmChecks
            .CurrentUser = m_szUser
            .LogonDate = m_LogonDate
            .SetConnection(m_Conn)
            .SetProperties(m_Prop)

            ' Call the edit transaction of the class.
            ' When it is over, the check has been saved and it is no longer necessary
            ' to call the save procedure.
            .EditTransaction(TransID, Voided)
        End With
        frmChecks = Nothing

        ' Refreshing after the edit shows any saved change and keeps the edited check selected.
        RefreshAndGotoTransaction(TransID)
    End Sub


    ''' <summary>
    ''' Refills the register and selects the first row whose TransID matches. An empty TransID does
    ''' nothing, not even the refill; if no row matches, the selection is left as FillRegister set
    ''' it.
    ''' </summary>
    Public Sub RefreshAndGotoTransaction(ByVal TransID As String)
        Dim nCounter As Integer

        ' The dialogs report an empty LastSavedTransaction when nothing was saved; this check
        ' skips the refill in that case.
        If TransID.Length > 0 Then
            FillRegister()

            ' Scan look for the edited item
            For nCounter = 1 To fgJournal.Rows.Count - 1
                ' The scan starts at row 1 because row 0 is the header. A transaction spanning
                ' several rows selects its first row.
                If fgJournal.Rows(nCounter)("TransID") = TransID Then
                    fgJournal.Row = nCounter
                    fgJournal.ShowCell(fgJournal.Row, fgJournal.Col)
                    Exit For
                End If
            Next
        End If

    End Sub


    ''' <summary>
    ''' A double-click opens the current row the same way as the Open tool.
    ''' </summary>
    Private Sub fgJournal_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgJournal.DoubleClick
        OpenTransaction()
    End Sub


    Private Sub fgJournal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgJournal.Click

    End Sub


    ''' <summary>
    ''' While m_bBusy is set every edit is cancelled; otherwise the user must confirm, and OK is not
    ''' the default button, so pressing Enter cancels.
    ''' </summary>
    Private Sub fgJournal_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles fgJournal.ValidateEdit
        If m_bBusy = False Then
            If ShowMessageBox("Are you sure you wish to change the cleared status of the transaction?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Are you sure?") = MsgBoxResult.Cancel Then
                e.Cancel = True
            End If
        Else
            ' Edits raised while FillRegister or FormClosing is changing the grid are always
            ' rejected here.
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Writes the new cleared state of the edited row to its FinLedger row, found by the hidden
    ''' EntryID. The edited cell is read as a Boolean: True gives the cleared status, False gives
    ''' the open status.
    ''' </summary>
    Private Sub fgJournal_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgJournal.AfterEdit
        Dim eCleared As IJournalEntry.ClearedEnum = IJournalEntry.ClearedEnum.eClearedOpen
        Dim rsSource As SolveTia.Recordset

        ' Find out the new cleared status of the transaction
        If fgJournal.Rows(e.Row)(e.Col) = True Then
            ' Only these two statuses are written from the grid; the other codes that FillRegister
            ' shows as ticked are replaced by whichever of the two is chosen.
            eCleared = IJournalEntry.ClearedEnum.eClearedCleared
        Else
            eCleared = IJournalEntry.ClearedEnum.eClearedOpen
        End If

        Try
            rsSource = New SolveTia.Recordset
            ' An optimistic, static recordset is opened so the single row can be edited and
            ' updated.
            rsSource.Open("SELECT * FROM FinLedger WHERE EntryID = '" & Replace(CStr(fgJournal.Rows(e.Row)("EntryID")), "'", "''") & "'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If rsSource.EOF = False Then
                ' If you wish to clear a transaction that has not been posted to the ledger, do not update it.
                If eCleared <> IJournalEntry.ClearedEnum.eClearedOpen And CBool(rsSource.Fields("Active").Value) = False Then
                    ' Clearing a row that is not active in the ledger is refused, and the cell is
                    ' set back to unticked; reopening a row is always allowed.
                    ShowMessageBox("The transaction specified can not be cleared - it is not active in the ledger.  If this is a check, it may not be printed yet.", MsgBoxStyle.Exclamation, "Clear Transaction")
                    fgJournal.Rows(e.Row)(e.Col) = False
                Else
                    ' Modified is stamped with the current time, and ClearedDate gets today's date
                    ' or DBNull when the row is reopened.
                    rsSource.Edit()
                    rsSource.Fields("Cleared").Value = eCleared
                    rsSource.Fields("Modified").Value = Now()

                    ' Reopening removes the cleared date, so no cleared date remains on an open
                    ' row.
                    If eCleared = IJournalEntry.ClearedEnum.eClearedOpen Then
                        rsSource.Fields("ClearedDate").Value = System.DBNull.Value
                    Else
                        rsSource.Fields("ClearedDate").Value = Now().Date
                    End If

                    rsSource.Update()
                End If
            End If

            rsSource.Close()

        Catch excp As Exception
            ShowMessageBox(excp.Message, MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End Try
    End Sub


    ''' <summary>
    ''' Passes the grid's window handle to the Win32 LockWindowUpdate call, which stops that window
    ''' from redrawing until UnlockWindow is called.
    ''' </summary>
    Public Sub LockWindow()
        LockWindowUpdate(fgJournal.Handle.ToInt32)
    End Sub

    ''' <summary>
    ''' Passing 0 to LockWindowUpdate releases the lock and lets the grid redraw.
    ''' </summary>
    Public Sub UnlockWindow()
        LockWindowUpdate(0)
    End Sub

End Class
