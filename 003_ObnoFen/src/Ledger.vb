' Keeps fiscal years, their monthly periods and the opening-balance ledger rows in a database
' reached through Recordset queries over the connection given to SetConnection. OpenFiscalYear
' creates or reuses a FinFiscal row and writes twelve FinPeriod rows from the start date. It then
' calls CreateOpeningBalances, which carries the previous year's asset and liability balances,
' plus its income and expense net, into the new year's first period as Source 0 rows. Year order
' comes from the FinFiscal Counter column, which the next, previous, first and last lookups all
' walk. Failures come back as an empty string, False or zero, with text left in the shared
' m_szErrDesc that ErrorDescription reads. The net-profit methods also need SetProperties, and
' CurrentUser supplies the ModifiedBy value written on every ledger row.
Imports ADODB.CursorTypeEnum
Imports ADODB.LockTypeEnum
Imports SolveTia
Imports System.Text

Public Class Ledger
    Implements ILedger

    ''' <summary>
    ''' Connection used by every query in the class; it stays Nothing until SetConnection is called,
    ''' and only CreateNetProfit checks for that.
    ''' </summary>
    Private m_Conn As DatabaseConnection
    ''' <summary>
    ''' Source of the net-profit account setting, and passed on to JournalEntry in
    ''' EndDateFromPeriodID; CreateNetProfit refuses to run while it is Nothing.
    ''' </summary>
    Private m_Properties As ESCProperties
    ''' <summary>
    ''' Text of the last failure. OpenFiscalYear, CreateNetProfit and CalculateNetProfitUndo clear
    ''' it first, and the two ID lookups clear it on success. Other methods only write it on
    ''' failure, so it can still hold an older message. The net-profit methods read it after setting
    ''' OpeningBalance as their only sign of success, because that setter returns nothing.
    ''' </summary>
    Private m_szErrDesc As String = ""
    ''' <summary>
    ''' User ID written into ModifiedBy on opening-balance rows; it starts empty until CurrentUser
    ''' is set.
    ''' </summary>
    Private m_szUser As String = ""
    ''' <summary>
    ''' yyyyMM PeriodID of the first month written by the most recent OpenFiscalYear. It is reset
    ''' just before the periods are written, so a failure before that point leaves the previous
    ''' value in place.
    ''' </summary>
    Private m_szFirstPeriodAfterOpen As String = ""
#Region "Fiscal Year"
    '-----------------------------------------------------
    'Get the ending date for the fiscal period ID
    '-----------------------------------------------------
    Public ReadOnly Property FiscalEndDate(ByVal FiscalID As String) As Date Implements ILedger.FiscalEndDate
        Get
            Dim szNextFiscalID As String
            Dim dtReturn As Date

            ' The end date is the day before the next year's start, so a year has no end until a
            ' later year exists. For example, a next year starting 1 Jul 2024 gives 30 Jun 2024.
            szNextFiscalID = GetNextFiscalYear(FiscalID)
            ' Midnight of 1/1/0001 is the "no date" result, returned for the last year or when the
            ' next year has no row.
            dtReturn = #12:00:00 AM#
            If szNextFiscalID.Length > 0 Then
                dtReturn = FiscalStartDate(szNextFiscalID)
                ' Skipping the subtraction on the sentinel matters, because AddDays(-1) on the
                ' smallest Date value would throw.
                If dtReturn <> #12:00:00 AM# Then
                    dtReturn = dtReturn.AddDays(-1)
                End If
            End If
            FiscalEndDate = dtReturn
        End Get
    End Property
    '-----------------------------------------------------
    'Get the start date for the fiscal period ID
    '-----------------------------------------------------
    Public ReadOnly Property FiscalStartDate(ByVal FiscalID As String) As Date Implements ILedger.FiscalStartDate
        Get
            Dim Recordset As New Recordset
            Dim dtReturn As Date

            dtReturn = #12:00:00 AM#

            ' Single quotes in the ID are doubled so it stays one SQL literal. An unknown ID
            ' leaves the 1/1/0001 sentinel.
            Recordset.Open("SELECT FiscalStart FROM FinFiscal WHERE FiscalID = '" & Replace(FiscalID, "'", "''") & "'", m_Conn, adOpenForwardOnly, adLockReadOnly, -1)
            If Not Recordset.EOF Then
                dtReturn = CDate(Recordset.Fields("FiscalStart").Value)
            End If
            Recordset.Close()
            FiscalStartDate = dtReturn
        End Get
    End Property
    '-----------------------------------------------------
    'Set the database connection
    '-----------------------------------------------------
    Public Sub SetConnection(ByRef Conn As DatabaseConnection) Implements ILedger.SetConnection
        m_Conn = Conn
    End Sub
    '-----------------------------------------------------
    'Set the properties object
    '-----------------------------------------------------
    Public Sub SetProperties(ByRef Prop As ESCProperties) Implements ILedger.SetProperties
        m_Properties = Prop
    End Sub
    '-----------------------------------------------------
    'Open a new fiscal year
    '-----------------------------------------------------
    Public Function OpenFiscalYear(ByVal FiscalID As String, ByVal Name As String, ByVal DateStart As Date, ByVal RetainedEarningsAccount As String) As String Implements ILedger.OpenFiscalYear
        ' Cleared so that ErrorDescription reflects only this call.
        m_szErrDesc = ""
        Try
            ' An empty ID is replaced by a new GUID string, and that generated ID is what the
            ' function returns.
            If FiscalID.Length = 0 Then
                'If a fiscal ID is not supplied, then simply make one up
                FiscalID = System.Guid.NewGuid().ToString()
            End If
            Dim rsFiscal As New Recordset
            ' A static, optimistic cursor lets the same recordset either add the new year or
            ' update the existing one in place.
            rsFiscal.Open("SELECT * FROM FinFiscal WHERE FiscalID = '" & Replace(FiscalID, "'", "''") & "'", m_Conn, adOpenStatic, adLockOptimistic, -1)
            If rsFiscal.EOF() Then
                Dim rsTemp As New Recordset
                Dim intCounter As Integer = 1

                ' A new year always gets the highest Counter plus one (1 on an empty table), so it
                ' sorts last in every Counter-ordered walk whatever its start date. For example,
                ' existing counters 1, 2 and 3 give 4.
                rsTemp.Open("SELECT TOP 1 [Counter] FROM FinFiscal ORDER BY [Counter] DESC", m_Conn, adOpenForwardOnly, adLockReadOnly, -1)
                If Not rsTemp.EOF Then
                    intCounter = rsTemp.Fields("Counter").Value + 1
                End If
                rsTemp.Close()

                rsFiscal.AddNew()
                rsFiscal.Fields("FiscalID").Value = FiscalID
                rsFiscal.Fields("Counter").Value = intCounter
            Else
                ' When an existing year gets a new start date, it is refused if HasActivity finds
                ' any non-opening entries. Otherwise its periods and their ledger rows are removed
                ' so they can be rebuilt. When the date is unchanged, nothing is deleted and the
                ' periods below are simply rewritten.
                If rsFiscal.Fields("FiscalStart").Value <> DateStart Then
                    If HasActivity(FiscalID) Then
                        rsFiscal.Close()
                        m_szErrDesc = "Could not open fiscal year with a different date - there is activity in the ledger"
                        OpenFiscalYear = ""
                        Exit Function
                    Else
                        Dim rsTemp As New Recordset

                        rsTemp.Open("SELECT PeriodID FROM FinPeriod WHERE FiscalID = '" & Replace(FiscalID, "'", "''") & "'", m_Conn, adOpenForwardOnly, adLockReadOnly, -1)
                        While Not rsTemp.EOF()
                            ' This removes every ledger row in the period, including the Source 0
                            ' opening balances that CreateOpeningBalances recreates afterwards.
                            m_Conn.Execute("DELETE FROM FinLedger WHERE PeriodID = '" & rsTemp.Fields("PeriodID").Value & "'")
                            rsTemp.MoveNext()
                        End While
                        rsTemp.Close()

                        ' The periods are deleted only after their ledger rows, because the loop
                        ' above finds those rows through this table's PeriodIDs.
                        m_Conn.Execute("DELETE FROM FinPeriod WHERE FiscalID = '" & Replace(FiscalID, "'", "''") & "'")
                    End If
                End If
                rsFiscal.Edit()
            End If
            rsFiscal.Fields("FiscalStart").Value = DateStart
            rsFiscal.Fields("Name").Value = Name
            rsFiscal.Update()
            rsFiscal.Close()

            rsFiscal = Nothing
            'Now create the 12 monthly periods for this fiscal year
            Dim rsPeriod As New Recordset
            Dim dtCount As Date = DateStart
            Dim intMonth As Integer
            ' All periods are loaded once, and the Filter below looks up each month's ID in this
            ' single recordset.
            rsPeriod.Open("SELECT * FROM FinPeriod ORDER BY PeriodID", m_Conn, adOpenStatic, adLockOptimistic, -1)
            m_szFirstPeriodAfterOpen = ""
            ' Each month's period starts where the previous one ended. A mid-month start keeps
            ' that day throughout: 15 Jul 2023 gives 202307 for 15 Jul to 14 Aug, up to 202406.
            ' Starting on 31 Jan, AddMonths clamps to 28 Feb, so period 1 ends 27 Feb and later
            ' periods begin on the 28th.
            For intMonth = 1 To 12
                ' The PeriodID is the yyyyMM of the period's start day, so it sorts
                ' chronologically as text.
                Dim szPeriod As String = Strings.Format(dtCount, "yyyyMM")
                If m_szFirstPeriodAfterOpen.Length = 0 Then
                    m_szFirstPeriodAfterOpen = szPeriod
                End If
                ' A period with the same yyyyMM is updated in place even if another fiscal year
                ' owns it; it is then reassigned to this FiscalID.
                rsPeriod.Filter = "PeriodID = '" & szPeriod & "'"
                If rsPeriod.EOF() Then
                    rsPeriod.AddNew()
                    rsPeriod.Fields("PeriodID").Value = szPeriod
                Else
                    rsPeriod.Edit()
                End If
                rsPeriod.Fields("FiscalID").Value = FiscalID
                ' Counter here is the month position 1 to 12 within the year.
                ' CreateOpeningBalances uses Counter 1 to find the first period, and the
                ' OpeningBalance setter orders by it.
                rsPeriod.Fields("Counter").Value = intMonth
                rsPeriod.Fields("DateBegin").Value = dtCount
                rsPeriod.Fields("DateEnd").Value = dtCount.AddMonths(1).AddDays(-1)
                rsPeriod.Update()
                dtCount = dtCount.AddMonths(1)
            Next
            rsPeriod.Close()

            rsPeriod = Nothing
            ' This has to run after the periods are written, because it looks up this year's
            ' period with Counter 1.
            CreateOpeningBalances(FiscalID, RetainedEarningsAccount)
            OpenFiscalYear = FiscalID
        Catch ex As Exception
            m_szErrDesc = ex.Message
            OpenFiscalYear = ""
        End Try
    End Function
    '-----------------------------------------------------
    'Returns the ID of the next fiscal year or
    'a null string if there is no next year
    '-----------------------------------------------------
    Public Function GetNextFiscalYear(ByVal FiscalID As String) As String Implements ILedger.GetNextFiscalYear
        Dim rsFiscal As New Recordset

        ' Years are read in Counter order and scanned until the given ID is found, and then the
        ' cursor steps one row forward. With counters 1:A and 2:B, next(A) is B, while next(B) and
        ' next of an unknown ID are both "".
        rsFiscal.Open("SELECT FiscalID, [Counter] FROM FinFiscal ORDER BY [Counter]", m_Conn, adOpenForwardOnly, adLockReadOnly, -1)
        While Not (rsFiscal.EOF() OrElse rsFiscal.Fields("FiscalID").Value = FiscalID)
            rsFiscal.MoveNext()
        End While
        If Not rsFiscal.EOF() Then
            rsFiscal.MoveNext()
            If Not rsFiscal.EOF() Then
                GetNextFiscalYear = rsFiscal.Fields("FiscalID").Value
            Else
                GetNextFiscalYear = ""
            End If
        Else
            GetNextFiscalYear = ""
        End If
        rsFiscal.Close()
        rsFiscal = Nothing
    End Function
    '-----------------------------------------------------
    'Returns the ID of the previous fiscal year or a 
    'null string if there is no previous year
    '-----------------------------------------------------
    Public Function GetPrevFiscalYear(ByVal FiscalID As String) As String Implements ILedger.GetPrevFiscalYear
        Dim rsFiscal As New Recordset

        ' This mirrors GetNextFiscalYear with descending Counter order, so the row after the match
        ' is the year just before it.
        rsFiscal.Open("SELECT FiscalID, [Counter] FROM FinFiscal ORDER BY [Counter] DESC", m_Conn, adOpenForwardOnly, adLockReadOnly, -1)
        While Not (rsFiscal.EOF() OrElse rsFiscal.Fields("FiscalID").Value = FiscalID)
            rsFiscal.MoveNext()
        End While
        If Not rsFiscal.EOF() Then
            rsFiscal.MoveNext()
            If Not rsFiscal.EOF() Then
                GetPrevFiscalYear = rsFiscal.Fields("FiscalID").Value
            Else
                GetPrevFiscalYear = ""
            End If
        Else
            GetPrevFiscalYear = ""
        End If
        rsFiscal.Close()
        rsFiscal = Nothing
    End Function
    '-----------------------------------------------------
    'Create the opening balances for this fiscal year
    '-----------------------------------------------------
    Public Function CreateOpeningBalances(ByVal FiscalID As String, ByVal RetainedEarningsAccount As String) As Boolean Implements ILedger.CreateOpeningBalances
        ' Previous year by Counter order; when it is empty, every account opens at zero apart from
        ' the active-account placeholder rows.
        Dim szPrevFiscalID As String = GetPrevFiscalYear(FiscalID)
        Dim rsPrevFiscalBalance As New Recordset
        Dim rsLedger As New Recordset
        Dim rsChartOfAccounts As New Recordset
        Dim dRetainedEarningsBalance As Double = 0
        Dim dCurrentBalance As Double = 0
        Dim szFirstPeriodID As String = ""
        Dim dtFirstPeriodBegin As Date
        ' One TransID is shared by every opening row this call creates, so together they form a
        ' single transaction.
        Dim szTransID As String = System.Guid.NewGuid().ToString()

        'Get the starting period ID and begin date
        Dim rsTemp = New Recordset
        ' The first period of the year (Counter 1) receives all opening rows and supplies their
        ' TransDate.
        rsTemp.Open("SELECT PeriodID, DateBegin FROM FinPeriod WHERE FiscalID = '" & Replace(FiscalID, "'", "''") & "' and [Counter] = 1", m_Conn, adOpenForwardOnly, adLockReadOnly, -1)
        If rsTemp.EOF() Then
            rsTemp.Close()
            m_szErrDesc = "The first period in the fiscal year could not be located"
            CreateOpeningBalances = False
            Exit Function
        End If
        szFirstPeriodID = rsTemp.Fields("PeriodID").Value
        dtFirstPeriodBegin = rsTemp.Fields("DateBegin").Value
        rsTemp.Close()
        '***********************************************
        'Step 1. Let's get the retained earnings balance
        '***********************************************
        If szPrevFiscalID.Length > 0 Then
            ' The net of the previous year's income and expense rows that are active, not voided
            ' and have Source 0 or above 100. It uses the stored sign, which AccountBalance flips
            ' for income: income -1000 and expenses 600 give -400, and that is added to the
            ' retained earnings account.
            rsPrevFiscalBalance.Open("SELECT Sum(Amount) AS RetainedEarnings " & _
                                     "FROM ((FinLedger INNER JOIN COA ON FinLedger.AccountID = COA.AccountID) " & _
                                     "INNER JOIN AcctCat ON COA.[ID] = AcctCat.[ID]) " & _
                                     "INNER JOIN FinPeriod ON FinLedger.PeriodID = FinPeriod.PeriodID " & _
                                     "WHERE FiscalID = '" & szPrevFiscalID & "' and [Active] = -1 and [Voided] = 0 and (AcctCat.[Group] = 'I' or AcctCat.[Group] = 'E') and (Source = 0 or Source > 100)", _
                                     m_Conn, adOpenForwardOnly, adLockReadOnly, -1)
            If Not rsPrevFiscalBalance.EOF Then
                If rsPrevFiscalBalance.Fields("RetainedEarnings").Value IsNot DBNull.Value Then
                    dRetainedEarningsBalance = rsPrevFiscalBalance.Fields("RetainedEarnings").Value
                End If
            End If
            rsPrevFiscalBalance.Close()
            ' Closing balance for each asset and liability account in the previous year, using the
            ' same row filters. Income and expense accounts get no carried amount here, so they
            ' open each year at zero.
            rsPrevFiscalBalance.Open("SELECT COA.AccountID, Sum(Amount) AS AccountBalance " & _
                                     "FROM ((FinLedger INNER JOIN COA ON FinLedger.AccountID = COA.AccountID) " & _
                                     "INNER JOIN AcctCat ON COA.[ID] = AcctCat.[ID]) " & _
                                     "INNER JOIN FinPeriod ON FinLedger.PeriodID = FinPeriod.PeriodID " & _
                                     "WHERE FiscalID = '" & szPrevFiscalID & "' and [Active] = -1 and [Voided] = 0  and (AcctCat.[Group] = 'A' or AcctCat.[Group] = 'L') and (Source = 0 or Source > 100) " & _
                                     "GROUP BY COA.AccountID", _
                                     m_Conn, adOpenForwardOnly, adLockReadOnly, -1)
        End If
        '***********************************************
        'Step 2. Create / update the opening balances
        '***********************************************
        rsLedger.Open("SELECT * FROM FinLedger WHERE PeriodID = '" & szFirstPeriodID & "' and Source = " & 0, m_Conn, adOpenStatic, adLockOptimistic, -1)
        ' Every COA account of Type 'S' is visited once, in Account order.
        rsChartOfAccounts.Open("SELECT Account, AcctCat.[ID], AcctCat.[Group], [AccountID], Inactive FROM COA INNER JOIN AcctCat ON COA.[ID] = AcctCat.[ID] " & _
                               "WHERE COA.[Type] = 'S' " & _
                               "ORDER BY [Account]", m_Conn, adOpenForwardOnly, adLockReadOnly, -1)
        While rsChartOfAccounts.EOF() = False
            If szPrevFiscalID.Length > 0 Then
                ' A Filter on the grouped previous-year rows finds this account's carried balance;
                ' an account with no rows last year gets zero.
                rsPrevFiscalBalance.Filter = "AccountID = '" & rsChartOfAccounts.Fields("AccountID").Value & "'"
                If Not rsPrevFiscalBalance.EOF Then
                    If rsPrevFiscalBalance.Fields("AccountBalance").Value IsNot DBNull.Value Then
                        dCurrentBalance = rsPrevFiscalBalance.Fields("AccountBalance").Value
                    End If
                Else
                    dCurrentBalance = 0
                End If
            Else
                dCurrentBalance = 0
            End If
            'Add to this actual retained earnings to the retained earnings account
            If rsChartOfAccounts.Fields("AccountID").Value = RetainedEarningsAccount Then
                dCurrentBalance = dCurrentBalance + dRetainedEarningsBalance
            End If
            'Find or create a opening balance entry for the ledger
            With rsLedger
                .Filter = "AccountID = '" & rsChartOfAccounts.Fields("AccountID").Value & "'"
                Dim bUpdate As Boolean = False
                ' The zero test uses the amount rounded to cents, so 0.004 counts as zero. A zero
                ' amount still gets a row when the account is active. For an inactive account, an
                ' existing row is zeroed and no new row is added.
                If Math.Round(dCurrentBalance, 2) = 0 Then
                    If rsChartOfAccounts.Fields("Inactive").Value = 0 Then
                        'Active but zero balance - save it
                        bUpdate = True
                    End If
                Else
                    bUpdate = True
                End If
                If bUpdate Then
                    If .EOF Then
                        ' Only new rows get the identity and descriptive fields; an existing
                        ' opening row keeps its EntryID, TransID and AddedDate.
                        .AddNew()
                        .Fields("EntryID").Value = System.Guid.NewGuid().ToString()
                        .Fields("TransID").Value = szTransID
                        .Fields("TranCount").Value = 1
                        .Fields("AccountID").Value = rsChartOfAccounts.Fields("AccountID")
                        .Fields("Source").Value = ILedger.GLSourceEnum.eSourceOpeningBalance
                        .Fields("TransType").Value = IJournalEntry.TransTypeEnum.eGeneral
                        .Fields("TransDesc").Value = "Opening Balance"
                        .Fields("TransMemo").Value = ""
                        .Fields("AddedDate").Value = Now()
                        .Fields("JobID").Value = ""
                        .Fields("CostType").Value = IJournalEntry.CostTypeEnum.eTypeNone
                        .Fields("DeptID").Value = ""
                        .Fields("JobClassID").Value = ""
                        .Fields("ItemID").Value = ""
                        .Fields("Cleared").Value = IJournalEntry.ClearedEnum.eClearedOpen
                        .Fields("DocNum").Value = ""
                        .Fields("SalesTransID").Value = DBNull.Value
                        .Fields("ReceivablesTransID").Value = DBNull.Value
                    Else
                        .Edit()
                    End If
                    ' The amount is stored as computed; the rounding above only decides whether a
                    ' row is written.
                    .Fields("Amount").Value = dCurrentBalance
                    .Fields("TransDate").Value = dtFirstPeriodBegin
                    .Fields("PeriodID").Value = szFirstPeriodID
                    .Fields("Active").Value = -1
                    .Fields("Voided").Value = 0
                    .Fields("VoidDesc").Value = ""
                    .Fields("Modified").Value = Now()
                    .Fields("ModifiedBy").Value = m_szUser
                    .Fields("TranNumber").Value = 0
                    .Update()
                Else
                    'Not the current balance - make zero
                    If .EOF = False Then
                        'Zero this opening balance entry
                        .Edit()
                        .Fields("Amount").Value = 0
                        .Fields("TransDate").Value = dtFirstPeriodBegin
                        .Fields("PeriodID").Value = szFirstPeriodID
                        .Fields("Active").Value = -1
                        .Fields("Voided").Value = 0
                        .Fields("VoidDesc").Value = ""
                        .Fields("Modified").Value = Now()
                        .Fields("ModifiedBy").Value = m_szUser
                        .Fields("TranNumber").Value = 0
                        .Update()
                    End If
                End If
            End With
            rsChartOfAccounts.MoveNext()
        End While
        rsLedger.Close()
        rsChartOfAccounts.Close()
        ' The previous-year recordset was opened only when a previous year exists, so it is closed
        ' under the same condition.
        If szPrevFiscalID.Length > 0 Then
            rsPrevFiscalBalance.Close()
        End If
        CreateOpeningBalances = True
    End Function

#End Region
    '-----------------------------------------------------
    'Set/get the user ID (used for new J/E entries)
    '-----------------------------------------------------
    Public Property CurrentUser() As String Implements ILedger.CurrentUser
        Get
            CurrentUser = m_szUser
        End Get
        Set(ByVal Value As String)
            m_szUser = Value
        End Set
    End Property
    '-----------------------------------------------------
    'Returns true if there is activity in the ledger for 
    'the specified fiscal year
    '-----------------------------------------------------
    Public ReadOnly Property HasActivity(ByVal FiscalID As String) As Boolean
        Get
            Dim Recordset As New Recordset
            Dim bReturn As Boolean = False

            ' TOP 1 is enough to detect activity: any row in the year's periods whose Source is
            ' not 0, the value the opening-balance queries select, counts as activity.
            Recordset.Open("SELECT TOP 1 [Amount] FROM FinPeriod INNER JOIN FinLedger ON FinPeriod.PeriodID = FinLedger.PeriodID " & _
                     "WHERE FinPeriod.FiscalID = '" & Replace(FiscalID, "'", "''") & "' and [Source] <> " & 0, m_Conn, adOpenForwardOnly, adLockReadOnly, -1)
            If Not Recordset.EOF() Then
                bReturn = True
            End If
            Recordset.Close()
            HasActivity = bReturn
        End Get
    End Property
    '-----------------------------------------------------
    'Get the error description of the last error
    '-----------------------------------------------------
    Public ReadOnly Property ErrorDescription() As String Implements ILedger.ErrorDescription
        Get
            ErrorDescription = m_szErrDesc
        End Get
    End Property
    '-----------------------------------------------------
    'Get the first period opened after the new fiscal year
    'is first opened.
    '-----------------------------------------------------
    Public ReadOnly Property FirstPeriodAfterOpen() As String Implements ILedger.FirstPeriodAfterOpen
        Get
            FirstPeriodAfterOpen = m_szFirstPeriodAfterOpen
        End Get
    End Property
    '-----------------------------------------------------
    'Returns the name of the fiscal ID
    '-----------------------------------------------------
    Public Function FiscalNameFROMID(ByVal FiscalID As String) As String Implements ILedger.FiscalNameFROMID
        Dim Recordset As New Recordset

        Try
            ' Any failure, including a database error, gives "" without touching m_szErrDesc.
            Recordset.Open("SELECT [Name] FROM FinFiscal WHERE FiscalID = '" & Replace(FiscalID, "'", "''") & "'", m_Conn, adOpenForwardOnly, adLockReadOnly, -1)
            If Not Recordset.EOF() Then
                FiscalNameFROMID = Recordset.Fields("Name").Value
            Else
                FiscalNameFROMID = ""
            End If
            Recordset.Close()
            Recordset = Nothing
        Catch ex As Exception
            FiscalNameFROMID = ""
        End Try
    End Function
    '-----------------------------------------------------
    'Get the fiscal ID given the period ID 
    '-----------------------------------------------------
    Public Function FiscalIDFromPeriodID(ByVal PeriodID As String) As String Implements ILedger.FiscalIDFromPeriodID
        Dim Recordset As New Recordset

        Try
            ' On success this clears m_szErrDesc, and on a missing period it sets a message, so
            ' callers can tell "not found" from an empty FiscalID.
            Recordset.Open("SELECT FiscalID FROM FinPeriod WHERE PeriodID = '" & Replace(PeriodID, "'", "''") & "'", m_Conn, adOpenForwardOnly, adLockReadOnly, -1)
            If Recordset.EOF() = False Then
                m_szErrDesc = ""
                FiscalIDFromPeriodID = Recordset.Fields("FiscalID").Value
            Else
                m_szErrDesc = "The Period ID could not be found"
                FiscalIDFromPeriodID = ""
            End If
            Recordset.Close()
            Recordset = Nothing
        Catch ex As Exception
            m_szErrDesc = ex.Message
            FiscalIDFromPeriodID = ""
        End Try
    End Function
    '-----------------------------------------------------
    'Returns the account balance.
    '-----------------------------------------------------
    Public Function AccountBalance(ByVal FiscalID As String, ByVal AccountID As String) As Double Implements ILedger.AccountBalance
        Dim Recordset As New Recordset
        Dim dReturn As Double = 0

        Try
            ' Sums the year's active, unvoided rows for one account, excluding Source 50 and 100
            ' while keeping the Source 0 opening balance. Grouping by category group yields one
            ' row per account. Income and liability totals are negated so they read positive: a
            ' stored -250 on an income account returns 250. An error returns 0 and sets the
            ' message.
            Recordset.Open("SELECT AcctCat.[Group] AS AcctCatGroup, SUM(Amount) AS AccountTotal FROM FinLedger INNER JOIN COA ON FinLedger.AccountID = COA.AccountID " & _
                "INNER JOIN AcctCat ON COA.[ID] = AcctCat.[ID] " & _
                "INNER JOIN FinPeriod ON FinLedger.PeriodID = FinPeriod.PeriodID " & _
                "WHERE FinLedger.AccountID = '" & Replace(AccountID, "'", "''") & "' and FinLedger.Voided = 0 and " & _
                "FinLedger.Active = -1 and Source <> 50 and Source <> 100 and FinPeriod.FiscalID = '" & Replace(FiscalID, "'", "''") & "' GROUP BY AcctCat.[Group]", m_Conn, adOpenForwardOnly, adLockReadOnly, -1)
            If Not Recordset.EOF() Then
                dReturn = Recordset.Fields("AccountTotal").Value
                If Recordset.Fields("AcctCatGroup").Value = "I" Or Recordset.Fields("AcctCatGroup").Value = "L" Then
                    dReturn = -dReturn
                End If
            End If
            Recordset.Close()
            Recordset = Nothing
        Catch ex As Exception
            m_szErrDesc = ex.Message
        End Try
        AccountBalance = dReturn
    End Function
    '-----------------------------------------------------
    'Return true if this is the first period opened in
    'the ledger
    '-----------------------------------------------------
    Public Function CanEditOpeningBalances(ByVal PeriodID As String) As Boolean Implements ILedger.CanEditOpeningBalances
        Dim Recordset As New Recordset
        Dim bReturn As Boolean = False

        Try
            ' Only the lowest PeriodID in the whole table qualifies. Because IDs are yyyyMM,
            ' 202307 sorts before 202401, so only the earliest month opened allows editing.
            Recordset.Open("SELECT TOP 1 PeriodID FROM FinPeriod ORDER BY PeriodID", m_Conn, adOpenForwardOnly, adLockReadOnly, -1)
            If Not Recordset.EOF() Then
                If PeriodID = Recordset.Fields("PeriodID").Value Then
                    bReturn = True
                End If
            End If
            Recordset.Close()
            Recordset = Nothing
        Catch ex As Exception
            m_szErrDesc = ex.Message
        End Try
        CanEditOpeningBalances = bReturn
    End Function
    '-----------------------------------------------------
    'Get the opening balance value
    '-----------------------------------------------------
    Public Property OpeningBalance(ByVal FiscalID As String, ByVal AccountID As String) As Double Implements ILedger.OpeningBalance
        Get
            Dim Recordset As New Recordset
            Dim dReturn As Double = 0

            Try
                ' Reads the account's Source 0 row for that year from ViewGeneralJournal, taking
                ' the first one returned. No row, or a null amount, gives 0. Income and liability
                ' amounts are negated, matching the setter.
                Recordset.Open("SELECT Amount, [AcctCatGroup] FROM ViewGeneralJournal WHERE AccountID = '" & Replace(AccountID, "'", "''") & "' and FiscalID = '" & Replace(FiscalID, "'", "''") & "' and Source = " & 0, m_Conn, adOpenForwardOnly, adLockReadOnly, -1)
                If Not Recordset.EOF() Then
                    If Recordset.Fields("Amount").Value IsNot DBNull.Value Then
                        dReturn = Recordset.Fields("Amount").Value
                        If Recordset.Fields("AcctCatGroup").Value = "I" Or Recordset.Fields("AcctCatGroup").Value = "L" Then
                            dReturn = -dReturn
                        End If
                    End If
                End If
                Recordset.Close()
                Recordset = Nothing
            Catch ex As Exception
                m_szErrDesc = ex.Message
            End Try

            OpeningBalance = dReturn
        End Get
        Set(ByVal Value As Double)
            Dim Recordset As New Recordset
            Dim szPeriodID As String
            Dim dtBeginDate As Date
            Dim szAcctCatGroup As String = ""
            'Get the first period ID in the fiscal year
            Recordset.Open("SELECT TOP 1 PeriodID, DateBegin FROM FinPeriod WHERE FiscalID = '" & Replace(FiscalID, "'", "''") & "' ORDER BY [Counter]", m_Conn, adOpenForwardOnly, adLockReadOnly, -1)
            If Recordset.EOF() Then
                m_szErrDesc = "Set opening balance: A period could not be found in the fiscal year specified"
                Recordset.Close()
                Exit Property
            Else
                szPeriodID = Recordset.Fields("PeriodID").Value
                dtBeginDate = Recordset.Fields("DateBegin").Value
                Recordset.Close()
            End If
            'Get the account category - if the account is an income/liability
            'account then the opening balance value is negative
            Recordset.Open("SELECT [Group] FROM ViewChartOfAccounts WHERE AccountID = '" & Replace(AccountID, "'", "''") & "'", m_Conn, adOpenForwardOnly, adLockReadOnly, -1)
            If Recordset.EOF() Then
                m_szErrDesc = "Set opening balance: Account could not be located"
                Recordset.Close()
                Exit Property
            Else
                szAcctCatGroup = Recordset.Fields("Group").Value
                Recordset.Close()
            End If
            Recordset.Open("SELECT * FROM FinLedger WHERE AccountID = '" & Replace(AccountID, "'", "''") & "' and PeriodID = '" & szPeriodID & "' and [Source] = '" & 0 & "'", m_Conn, adOpenStatic, adLockOptimistic, -1)
            ' Callers pass the display sign, and income and liability amounts are stored negated.
            ' Setting 500 on a liability account stores -500, and the getter returns 500.
            If szAcctCatGroup = "I" Or szAcctCatGroup = "L" Then
                Value = -Value
            End If
            With Recordset
                If .EOF Then
                    ' A new row gets fewer fields than in CreateOpeningBalances; TransType,
                    ' TransMemo, JobID and similar columns are not assigned here.
                    .AddNew()
                    .Fields("EntryID").Value = System.Guid.NewGuid().ToString()
                    .Fields("TransID").Value = System.Guid.NewGuid().ToString()
                    .Fields("TranCount").Value = 1
                    .Fields("AccountID").Value = AccountID
                    .Fields("Source").Value = ILedger.GLSourceEnum.eSourceOpeningBalance
                    .Fields("TransDesc").Value = "Opening Balance"
                    .Fields("AddedDate").Value = Now()
                    .Fields("CostType").Value = IJournalEntry.CostTypeEnum.eTypeNone
                    .Fields("Cleared").Value = IJournalEntry.ClearedEnum.eClearedOpen
                    .Fields("TransDate").Value = dtBeginDate
                    .Fields("PeriodID").Value = szPeriodID
                    .Fields("Active").Value = -1
                    .Fields("Modified").Value = Now()
                    .Fields("ModifiedBy").Value = m_szUser
                    .Fields("TranNumber").Value = 0
                    .Fields("SalesTransID").Value = DBNull.Value
                    .Fields("ReceivablesTransID").Value = DBNull.Value
                Else
                    .Edit()
                End If
                ' Stored rounded to cents: 12.345 becomes 12.35 under Math.Round's default to-even
                ' rule (12.345 is not exact in binary), and 12.355 becomes 12.36.
                .Fields("Amount").Value = Math.Round(Value, 2)
                .Fields("Modified").Value = Now()
                .Fields("ModifiedBy").Value = m_szUser
                .Update()
            End With
            Recordset.Close()
        End Set
    End Property
    '-----------------------------------------------------
    'Calculates the net profit for the specified fiscal.
    '-----------------------------------------------------
    Public Function CreateNetProfit(ByVal szFiscalID As String, Optional ByVal szPeriodID As String = "") As Boolean Implements ILedger.CreateNetProfit
        Dim szNetProfitAccount As String

        m_szErrDesc = ""
        ' Both objects must be set before this method can read the net-profit account or run its
        ' query.
        If m_Properties Is Nothing Then
            m_szErrDesc = "Could not calculate net profit: the properties object was not specified"
            CreateNetProfit = False
            Exit Function
        End If
        If m_Conn Is Nothing Then
            m_szErrDesc = "Could not calculate net profit: the connection object was not specified"
            CreateNetProfit = False
            Exit Function
        End If
        ' The net-profit account comes from the properties object, and an empty setting stops the
        ' calculation.
        szNetProfitAccount = m_Properties.Value(ESCPropertiesBase.eProperties.propNetProfitAccount)
        If szNetProfitAccount.Length = 0 Then
            m_szErrDesc = "Could not calculate net profit: the 'Net Profit' system account has not been set"
            CreateNetProfit = False
            Exit Function
        End If

        'Calculate the net profit - we'll sum up all the income and expense 
        'accounts and create an opening balance transaction.
        Dim rs As New Recordset
        Dim dTemp As Double

        Try
            ' With no period, the whole year is summed. With a period, only periods up to it are
            ' summed, by text comparison on yyyyMM, so 202312 includes 202307 to 202312. Source 50
            ' is excluded here, but Source 100 is not.
            If szPeriodID.Length = 0 Then
                rs.Open("SELECT SUM(Amount) AS NetProfit FROM ViewGeneralJournal WHERE Active = -1 and Voided = 0 and Source <> 50 and FiscalID = '" & Replace(szFiscalID, "'", "''") & "' and (AcctCatGroup = 'I' or AcctCatGroup = 'E')", m_Conn, adOpenForwardOnly, adLockReadOnly, -1)
            Else
                rs.Open("SELECT SUM(Amount) AS NetProfit FROM ViewGeneralJournal WHERE Active = -1 and Voided = 0 and Source <> 50 and FiscalID = '" & Replace(szFiscalID, "'", "''") & "' and PeriodID <= '" & Replace(szPeriodID, "'", "''") & "' and (AcctCatGroup = 'I' or AcctCatGroup = 'E')", m_Conn, adOpenForwardOnly, adLockReadOnly, -1)
            End If
        Catch ex As Exception
            m_szErrDesc = "Could not calculate net profit: " & ex.Message
            CreateNetProfit = False
            Exit Function
        End Try
        dTemp = 0
        If Not rs.EOF() Then
            If rs.Fields("NetProfit").Value IsNot System.DBNull.Value Then
                dTemp = rs.Fields("NetProfit").Value
            End If
        End If
        rs.Close()
        ' The negated income/expense net becomes the net-profit account's opening balance in the
        ' year's first period. Income -1000 and expenses 600 sum to -400, and 400 is passed to the
        ' setter, which stores -400 if the account is in the L group.
        OpeningBalance(szFiscalID, szNetProfitAccount) = -dTemp
        ' The setter reports failure only through m_szErrDesc, which was cleared at the top, so
        ' any text now means the write failed.
        If m_szErrDesc.Length > 0 Then
            CreateNetProfit = False
        Else
            CreateNetProfit = True
        End If
    End Function
    '-----------------------------------------------------
    'Undoes the net profit for the specified fiscal.
    '-----------------------------------------------------
    Public Function CalculateNetProfitUndo(ByVal szFiscalID As String) As Boolean Implements ILedger.CalculateNetProfitUndo
        Dim szNetProfitAccount As String

        szNetProfitAccount = m_Properties.Value(ESCPropertiesBase.eProperties.propNetProfitAccount)

        m_szErrDesc = ""
        ' Writing zero either zeroes the existing opening row or creates a zero-amount one; the
        ' row is not deleted.
        OpeningBalance(szFiscalID, szNetProfitAccount) = 0
        If m_szErrDesc.Length > 0 Then
            CalculateNetProfitUndo = False
        Else
            CalculateNetProfitUndo = True
        End If
    End Function
    '-----------------------------------------------------
    'Get the fiscal period ID from the name
    '-----------------------------------------------------
    Public ReadOnly Property FiscalIDFromName(ByVal FiscalName As String) As String Implements ILedger.FiscalIDFromName
        Get
            Dim szReturn As String = ""
            Dim Recordset As New Recordset

            Try
                ' Matches on the exact name; if several years share a name, whichever row the
                ' query returns first wins.
                Recordset.Open("SELECT FiscalID FROM FinFiscal WHERE [Name] = '" & SQLStr(FiscalName) & "'", m_Conn, adOpenForwardOnly, adLockReadOnly, -1)
                If Recordset.EOF() = False Then
                    m_szErrDesc = ""
                    szReturn = Recordset.Fields("FiscalID").Value
                Else
                    m_szErrDesc = "The fiscal name could not be found"
                    szReturn = ""
                End If
                Recordset.Close()
                Recordset = Nothing
            Catch ex As Exception
                m_szErrDesc = ex.Message
                szReturn = ""
            End Try
            FiscalIDFromName = szReturn
        End Get
    End Property
    '-----------------------------------------------------
    'Return the account group given the account category
    '-----------------------------------------------------
    Public Function GroupFromCategory(ByVal Category As ILedger.AccountCategoryEnum) As String Implements ILedger.GroupFromCategory
        Select Case Category
            Case ILedger.AccountCategoryEnum.eAccountCatCash, ILedger.AccountCategoryEnum.eAccountCatAccountsReceivable, ILedger.AccountCategoryEnum.eAccountCatInventory, _
                ILedger.AccountCategoryEnum.eAccountCatFixedAssets, ILedger.AccountCategoryEnum.eAccountCatOtherAssets, ILedger.AccountCategoryEnum.eAccountCatOtherCurrentAssets
                GroupFromCategory = "A"
            Case ILedger.AccountCategoryEnum.eAccountCatCostOfSales, ILedger.AccountCategoryEnum.eAccountCatOverhead, ILedger.AccountCategoryEnum.eAccountCatOtherExpenses
                GroupFromCategory = "E"
            Case ILedger.AccountCategoryEnum.eAccountCatSalesIncome, ILedger.AccountCategoryEnum.eAccountCatOtherIncome
                GroupFromCategory = "I"
            Case ILedger.AccountCategoryEnum.eAccountCatAccountsPayable, ILedger.AccountCategoryEnum.eAccountCatLongTermLiab, ILedger.AccountCategoryEnum.eAccountCatOtherCurrentLiab, _
                 ILedger.AccountCategoryEnum.eAccountCatOwnerEquity
                GroupFromCategory = "L"
            Case Else
                GroupFromCategory = ""
        End Select
    End Function
    '-----------------------------------------------------
    'Get the first fiscal year opened in the ledger
    '-----------------------------------------------------
    Public ReadOnly Property GetFirstFiscalYear() As String Implements ILedger.GetFirstFiscalYear
        Get
            Dim Recordset As New Recordset
            Dim szFiscal As String = ""

            ' The lowest Counter is the first year opened; an empty table gives "".
            Recordset.Open("SELECT TOP 1 FiscalID FROM FinFiscal ORDER BY [Counter]", m_Conn, adOpenForwardOnly, adLockReadOnly, -1)
            If Recordset.EOF() = False Then
                szFiscal = Recordset.Fields("FiscalID").Value
            End If
            Recordset.Close()
            Recordset = Nothing
            GetFirstFiscalYear = szFiscal
        End Get
    End Property
    '-----------------------------------------------------
    'Return the last fiscat year opened
    '-----------------------------------------------------
    Public ReadOnly Property GetLastFiscalYear() As String Implements ILedger.GetLastFiscalYear
        Get
            Dim Recordset As New Recordset
            Dim szFiscal As String = ""

            ' The highest Counter is the last year opened, which is also the year OpenFiscalYear
            ' appended most recently.
            Recordset.Open("SELECT TOP 1 FiscalID FROM FinFiscal ORDER BY [Counter] DESC", m_Conn, adOpenForwardOnly, adLockReadOnly, -1)
            If Recordset.EOF() = False Then
                szFiscal = Recordset.Fields("FiscalID").Value
            End If
            Recordset.Close()
            Recordset = Nothing
            GetLastFiscalYear = szFiscal
        End Get
    End Property
    '-----------------------------------------------------
    'Initialize all the opening balances to zero for
    'the specified account
    '-----------------------------------------------------
    Public Sub InitializeOpeningBalances(ByVal AccountID As String) Implements ILedger.InitializeOpeningBalances
        'Loop through the fiscal years
        Dim szFiscalID As String = GetFirstFiscalYear

        ' The String length converts to Boolean, so the loop ends once GetNextFiscalYear returns
        ' "" after the highest Counter.
        While szFiscalID.Length
            ' Nonzero balances are left alone. Writing 0 where the getter read 0 creates a zero
            ' row for an account that had none; an existing zero row only gets its Modified stamp
            ' refreshed.
            If OpeningBalance(szFiscalID, AccountID) = 0 Then
                OpeningBalance(szFiscalID, AccountID) = 0
            End If
            szFiscalID = GetNextFiscalYear(szFiscalID)
        End While
    End Sub

    Public Function ReportSubtitleFiscalYearToCurrent(ByVal PeriodID As String) As String Implements ILedger.ReportSubtitleFiscalYearToCurrent
        Dim szText As New StringBuilder
        Dim dtFirstDate As Date
        Dim dtLastDate As Date

        ' The range runs from the start of the period's fiscal year to the end of the period
        ' itself. An unknown period gives an empty FiscalID and so a 1/1/0001 start date.
        dtFirstDate = FiscalStartDate(FiscalIDFromPeriodID(PeriodID))
        dtLastDate = EndDateFromPeriodID(PeriodID)

        ' Dates use the current culture's short format, for example "For the period 7/1/2023 to
        ' 3/31/2024" under en-US.
        szText.Append("For the period ")
        szText.Append(dtFirstDate.ToShortDateString())
        szText.Append(" to ")
        szText.Append(dtLastDate.ToShortDateString())
        ReportSubtitleFiscalYearToCurrent = szText.ToString
    End Function

    ''' <summary>
    ''' Row type for PeriodList; that property fills every field except Amount, which stays 0.
    ''' </summary>
    Public Class PeriodItem
        Public ID As String = ""
        Public Name As String = ""
        Public BeginDate As Date = #12:00:00 AM#
        Public EndDate As Date = #12:00:00 AM#
        Public CurrentPeriod As Boolean = False
        Public Amount As Double = 0
    End Class

    ''' <summary>
    ''' Delegates to a JournalEntry that shares this object's connection and properties and is
    ''' disposed right after the lookup.
    ''' </summary>
    Private Function EndDateFromPeriodID(ByVal Period As String) As Date
        Dim journalEntry As New JournalEntry
        Dim dtReturn As Date = #12:00:00 AM#

        With journalEntry
            .SetConnection(m_Conn)
            .SetProperties(m_Properties)
            dtReturn = .EndDateFromPeriodID(Period)
            .Dispose()
        End With

        EndDateFromPeriodID = dtReturn
    End Function
    '-----------------------------------------------------
    'Return a collection of periods opened in the ledger
    '-----------------------------------------------------
    Public ReadOnly Property PeriodList() As System.Collections.IList Implements ILedger.PeriodList
        Get
            Dim collection As New List(Of PeriodItem)
            ' Each PeriodID is compared with the ID that OpenPeriod returns for the connection,
            ' and the matching period gets CurrentPeriod set.
            Dim szCurrentPeriod As String = OpenPeriod(m_Conn)
            Dim rsPeriod As New Recordset

            With rsPeriod
                ' Sorting by PeriodID gives chronological order because IDs are yyyyMM.
                .Open("SELECT PeriodID, DateBegin, DateEnd FROM FinPeriod ORDER BY PeriodID", m_Conn, adOpenForwardOnly, adLockReadOnly, -1)
                Dim nCount As Integer = 0
                While Not .EOF
                    ' The display name is month/year taken from the yyyyMM ID: 202307 becomes
                    ' "07/2023".
                    Dim szDisplayName As String = Mid(CStr(.Fields("PeriodID").Value), 5, 2) & "/" & Mid(CStr(.Fields("PeriodID").Value), 1, 4)
                    Dim dtPeriodBegin As Date = CDate(.Fields("DateBegin").Value)
                    Dim dtPeriodEnd As Date = CDate(.Fields("DateEnd").Value)
                    Dim periodItem As New PeriodItem
                    With periodItem
                        .ID = rsPeriod.Fields("PeriodID").Value
                        .Name = szDisplayName
                        .BeginDate = dtPeriodBegin
                        .EndDate = dtPeriodEnd
                        If szCurrentPeriod = periodItem.ID Then periodItem.CurrentPeriod = True
                    End With
                    collection.Add(periodItem)
                    rsPeriod.MoveNext()
                End While
                rsPeriod.Close()
            End With

            ' The List(Of PeriodItem) is returned through the non-generic IList, so callers must
            ' cast each item back to PeriodItem.
            PeriodList = collection
        End Get
    End Property
End Class
