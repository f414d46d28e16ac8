' Loads and saves one department's budget for one fiscal year as ledger rows, using the connection
' given by SetConnection. Setting FiscalID queries the fiscal start date at once, so SetConnection
' must come first; DeptID and CurrentUser feed the queries and the rows written. LoadBudget builds
' one entry per account, with an amount for each period of the fiscal, keyed by account ID; Item
' and Count read that collection. SaveBudget deletes the department's existing budget rows for
' those periods and writes one row per account and period back. Failures in loading and saving are
' caught and reported through ErrorDescription and a False result.
Option Strict Off
Option Explicit On

Imports SolveTia
Imports ADODB

Public Class Budget
    Implements IBudget

    '********************************************************************************
    '*   Budget manager.  This class handles the budget for the department
    '*   specified.
    '********************************************************************************

    'local variable(s) to hold property value(s)
    Private m_Conn As DatabaseConnection
    Private m_szFiscalID As String = ""
    Private m_szDeptID As String = ""
    Private m_szErrDesc As String = ""
    Private m_szUser As String = ""

    ''' <summary>
    ''' Filled by the FiscalID setter and used as the TransDate of every row SaveBudget writes; it
    ''' stays Nothing when the fiscal is not found.
    ''' </summary>
    Private m_dFiscalStart As Date = Nothing
    ''' <summary>
    ''' Keyed by AccountID, so an account returned twice by the chart query makes Add throw and
    ''' LoadBudget return False.
    ''' </summary>
    Private m_Budget As Collection

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a SQL string literal, e.g. O'Neil
    ''' becomes O''Neil.
    ''' </summary>
    Private Shared Function SqlQuote(ByVal Value As String) As String
        Return Replace(Value, "'", "''")
    End Function

#Region "Properties"
    Public Property FiscalID() As String Implements IBudget.FiscalID
        Get
            FiscalID = m_szFiscalID
        End Get
        Set(ByVal Value As String)
            ' There is no Try here, so a missing connection or a failed query raises to the
            ' caller, unlike LoadBudget and SaveBudget.
            Dim rs As New SolveTia.Recordset

            ' Stored before the query runs, so the new ID is kept even if the lookup fails.
            m_szFiscalID = Value

            'Get the fiscal start for the fiscal
            'which will be used when storing the budget data...
            rs.Open("SELECT FiscalStart FROM FinFiscal WHERE FiscalID = '" & SqlQuote(m_szFiscalID) & "'", m_Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
            If Not rs.EOF Then
                m_dFiscalStart = rs.Fields("FiscalStart").Value
            Else
                m_dFiscalStart = Nothing
            End If
            rs.Close()

        End Set
    End Property

    Public Sub SetConnection(ByRef Conn As DatabaseConnection) Implements IBudget.SetConnection
        m_Conn = Conn
    End Sub


    ''' <summary>
    ''' Rebuilds the collection from scratch: every account of type S gets an amount for every
    ''' period of the fiscal, which stays zero where the department has no budget row for that
    ''' account and period.
    ''' </summary>
    Public Function LoadBudget() As Boolean Implements IBudget.LoadBudget
        Dim rs As SolveTia.Recordset
        Dim rsSum As SolveTia.Recordset
        Dim rsPeriods As SolveTia.Recordset
        Dim Budget As IBudget.BudgetStructure
        Dim i As Integer

        m_szErrDesc = ""
        Try
            rs = New SolveTia.Recordset()
            rsPeriods = New SolveTia.Recordset()
            rsSum = New SolveTia.Recordset()

            ' An existing collection is emptied rather than replaced, so a reload does not collide
            ' with the old keys.
            If m_Budget Is Nothing Then
                m_Budget = New Collection()
            Else
                ClearCollection()
            End If

            'Load the budget
            rsPeriods.Open("SELECT PeriodID FROM FinPeriod WHERE FiscalID = '" & SqlQuote(m_szFiscalID) & "' ORDER BY [Counter]", m_Conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly, -1)

            ' The periods, opened above as a keyset and ordered by Counter, are rewound for each
            ' account below; these budget rows are filtered in memory per period and account
            ' instead of being queried each time.
            rsSum.Open("SELECT AccountID, PeriodID, Amount FROM ViewGeneralJournal WHERE FiscalID = '" & SqlQuote(m_szFiscalID) & "' and DeptID = '" & SqlQuote(m_szDeptID) & "' and [Source] = " & 50 & " ORDER BY PeriodID", m_Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)

            rs.Open("SELECT Account, AcctCat.[Group], COA.[Desc], AccountID FROM COA INNER JOIN AcctCat ON COA.ID = AcctCat.ID WHERE COA.[Type] = 'S' ORDER BY Account", m_Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)

            Do While Not rs.EOF

                Budget = New IBudget.BudgetStructure

                Budget.szAccountID = rs.Fields("AccountID").Value
                Budget.szAccountName = rs.Fields("Account").Value & " " & rs.Fields("Desc").Value
                Budget.szGroup = rs.Fields("Group").Value

                'I need to redim the budget amounts structure...
                ReDim Budget.aBudgetAmounts(0)

                ' The array starts with one slot and grows by one after each period is filled, so
                ' it always ends with one unused slot: 12 periods fill indices 0 to 11 and leave
                ' slot 12 blank. SaveBudget skips that last slot.
                i = 0
                rsPeriods.MoveFirst()
                Do While Not rsPeriods.EOF
                    Budget.aBudgetAmounts(i).szPeriodID = rsPeriods.Fields("PeriodID").Value
                    Budget.aBudgetAmounts(i).dAmount = 0
                    ' Narrows rsSum to this period and account; when nothing matches, EOF is true
                    ' and the amount stays 0.
                    rsSum.Filter = "PeriodID = '" & SqlQuote(rsPeriods.Fields("PeriodID").Value) & "' and AccountID = '" & SqlQuote(Budget.szAccountID) & "'"
                    If Not rsSum.EOF Then
                        Budget.aBudgetAmounts(i).dAmount = rsSum.Fields("Amount").Value
                        If Budget.szGroup = "I" Or Budget.szGroup = "L" Then
                            Budget.aBudgetAmounts(i).dAmount = System.Math.Round(-rsSum.Fields("Amount").Value, 2)
                        Else
                            Budget.aBudgetAmounts(i).dAmount = System.Math.Round(rsSum.Fields("Amount").Value, 2)
                        End If
                    End If
                    i = i + 1
                    ReDim Preserve Budget.aBudgetAmounts(i)
                    rsPeriods.MoveNext()
                Loop

                '************************************************
                'Add the data...
                m_Budget.Add(Budget, Budget.szAccountID)
                '************************************************

                rs.MoveNext()
            Loop
            rs.Close()
            rs = Nothing
            rsSum.Close()
            rsPeriods.Close()

            LoadBudget = True
        Catch ex As Exception
            m_szErrDesc = ex.Message
            LoadBudget = False
        End Try

    End Function

    ''' <summary>
    ''' Replaces the department's budget rows: first deletes the existing rows for the fiscal's
    ''' periods, then inserts one row per account and period from the collection.
    ''' </summary>
    Public Function SaveBudget() As Boolean Implements IBudget.SaveBudget
        Dim Budget As IBudget.BudgetStructure
        Dim BudgetLine As IBudget.BudgetAmountStructure
        Dim rs As New SolveTia.Recordset
        Dim i As Integer
        Dim v As Object
        Dim szSql As String

        Try
            'First, clear out the previous budgeted amounts...

            'Get the first budget line from the budget (we are here assuming that the budget has been
            'already properly populated).  The reason for this is we need to know the start and number
            'of periods in the fiscal itself so we can delete each period's budget.
            If m_Budget.Count > 0 Then
                ' The period IDs come from the first account only; LoadBudget gives every account
                ' the same period list, so it stands for all of them. With no accounts, nothing is
                ' deleted.
                v = m_Budget.Item(1)
                Budget = CType(v, IBudget.BudgetStructure)

                ' Builds e.g. DeptID = 'D1' and [Source] = 50 and (PeriodID = 'P1' or PeriodID =
                ' 'P2'), stopping at Length - 2 to skip the unused last slot.
                szSql = "DeptID = '" & SqlQuote(m_szDeptID) & "' and [Source] = " & 50 & " and ("

                For i = 0 To Budget.aBudgetAmounts.Length - 2
                    BudgetLine = Budget.aBudgetAmounts(i)
                    If i > 0 Then
                        szSql = szSql & " or "
                    End If
                    szSql = szSql & "PeriodID = '" & SqlQuote(BudgetLine.szPeriodID) & "'"
                Next
                szSql = szSql & ")"
                m_Conn.Execute("DELETE FROM FinLedger WHERE " & szSql)

            End If

            'This recordset is used to create general journal entries that
            'reflect the budget...
            rs.Open("SELECT * FROM FinLedger WHERE DeptID = '" & SqlQuote(m_szDeptID) & "' and [Source] = " & 50, m_Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1)

            ' Length - 2 again skips the trailing blank slot. Each row gets fresh GUIDs for
            ' EntryID and TransID, the fiscal start as TransDate and the current user as
            ' ModifiedBy.
            For Each v In m_Budget
                Budget = CType(v, IBudget.BudgetStructure)
                For i = 0 To Budget.aBudgetAmounts.Length - 2
                    BudgetLine = Budget.aBudgetAmounts(i)
                    rs.AddNew()
                    rs.Fields("EntryID").Value = System.Guid.NewGuid().ToString()
                    rs.Fields("TransID").Value = System.Guid.NewGuid().ToString()
                    rs.Fields("TranCount").Value = 1
                    rs.Fields("AccountID").Value = Budget.szAccountID
                    rs.Fields("TransDesc").Value = "Budget"
                    rs.Fields("TransMemo").Value = ""
                    rs.Fields("Source").Value = ILedger.GLSourceEnum.eSourceBudget
                    rs.Fields("TransDate").Value = m_dFiscalStart
                    rs.Fields("PeriodID").Value = BudgetLine.szPeriodID
                    rs.Fields("Active").Value = -1
                    rs.Fields("Voided").Value = 0
                    rs.Fields("VoidDesc").Value = ""
                    rs.Fields("TransType").Value = IJournalEntry.TransTypeEnum.eGeneral
                    rs.Fields("AddedDate").Value = Now()
                    rs.Fields("DeptID").Value = m_szDeptID
                    rs.Fields("TranNumber").Value = 0
                    rs.Fields("Cleared").Value = IJournalEntry.ClearedEnum.eClearedOpen
                    rs.Fields("ClearedDate").Value = DBNull.Value
                    rs.Fields("DocNum").Value = ""
                    rs.Fields("SalesTransID").Value = DBNull.Value
                    rs.Fields("ReceivablesTransID").Value = DBNull.Value
                    If Budget.szGroup = "I" Or Budget.szGroup = "L" Then
                        rs.Fields("Amount").Value = System.Math.Round(-BudgetLine.dAmount, 2)
                    Else
                        rs.Fields("Amount").Value = System.Math.Round(BudgetLine.dAmount, 2)
                    End If
                    rs.Fields("Modified").Value = Now()
                    rs.Fields("ModifiedBy").Value = m_szUser
                    rs.Update()
                Next
            Next
            rs.Close()

            SaveBudget = True
        Catch ex As Exception
            ' Any failure ends here with False, including a collection that LoadBudget never
            ' created, and the message is kept for ErrorDescription.
            m_szErrDesc = ex.Message
            SaveBudget = False
        End Try


    End Function

    ''' <summary>
    ''' Empties and drops the collection; Count and Item need LoadBudget to run again afterwards.
    ''' </summary>
    Public Sub Dispose() Implements IBudget.Dispose
        ClearCollection()
        m_Budget = Nothing
    End Sub

    ''' <summary>
    ''' Removes from the front until the collection is empty, since Collection positions start at 1.
    ''' </summary>
    Private Sub ClearCollection()
        If Not m_Budget Is Nothing Then
            Do While m_Budget.Count <> 0
                m_Budget.Remove(1)
            Loop
        End If
    End Sub

    Public Property DeptID() As String Implements IBudget.DeptID
        Get
            DeptID = m_szDeptID
        End Get
        Set(ByVal Value As String)
            m_szDeptID = Value
        End Set
    End Property

    Public ReadOnly Property Count() As Integer Implements IBudget.Count
        Get
            Count = m_Budget.Count
        End Get
    End Property

    ''' <summary>
    ''' Index is a 1-based position in the collection, not an account ID.
    ''' </summary>
    Public ReadOnly Property Item(ByVal Index As Integer) As IBudget.BudgetStructure
        Get
            Dim v As Object
            v = m_Budget.Item(Index)
            Item = CType(v, IBudget.BudgetStructure)
        End Get
    End Property

    ''' <summary>
    ''' Holds the message of the last exception caught in LoadBudget or SaveBudget; LoadBudget
    ''' resets it to empty when it starts.
    ''' </summary>
    Public ReadOnly Property ErrorDescription() As String Implements IBudget.ErrorDescription
        Get
            ErrorDescription = m_szErrDesc
        End Get
    End Property

    ''' <summary>
    ''' Written into the ModifiedBy field of each row that SaveBudget inserts.
    ''' </summary>
    Public Property CurrentUser() As String Implements IBudget.CurrentUser
        Get
            CurrentUser = m_szUser
        End Get
        Set(ByVal Value As String)
            m_szUser = Value
        End Set
    End Property
#End Region


End Class
