' Produces general journal lines for a grid from the sales ledger and the receipts ledger.
' GenerateDataView stores its filters and loads the chart of accounts for description lookups. It
' then reads the queries that Query builds and writes a debit and credit pair per amount through
' AddRow, numbering rows with one shared counter. SetConnection must be called first, because the
' chart of accounts and every query use m_objConn. Refresh regenerates from the stored filters.
#Region "Virtual Report Definition"
Partial Public Class BuildSalesGeneralJournal
    Implements IVirtualReportData

    Private m_objConn As SolveTia.DatabaseConnection = Nothing
    Private m_DataView As DataView
    ''' <summary>
    ''' Holds the chart of accounts. It is reopened on each generation, and AddRow filters it once
    ''' per row to find the account description.
    ''' </summary>
    Private m_rsAccounts As SolveTia.Recordset = New SolveTia.Recordset
    Private m_FinPeriod As String = ""
    Private m_Source As String = ""
    Private m_calStart As String = ""
    Private m_calEnd As String = ""
    Private m_Job As String = ""
    Private m_Where As String = ""
    Private m_SortOrder As String = ""

#Region "Public Interface"
    ReadOnly Property DataViewCreated() As System.Data.DataView Implements IVirtualReportData.DataViewCreated
        Get
            Return m_DataView
        End Get
    End Property

    Sub Dispose() Implements IVirtualReportData.Dispose
        If (m_rsAccounts.State) Then
            m_rsAccounts.Close()
        End If

        If (m_DataView Is Nothing = False) Then
            m_DataView.Table.Dispose()
            m_DataView.Dispose()
            m_DataView = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Builds a fresh validator on the current connection for each call and returns its result,
    ''' with ReturnAcct passed back through by reference.
    ''' </summary>
    Private Function ValidateAccount(ByVal Account As String, ByVal xxok As Boolean, ByVal Dept As String, ByRef ReturnAcct As String) As Boolean
        Dim AccountValidation As New AccountValidator()
        AccountValidation.SetConnection(m_objConn)

        Return AccountValidation.ValidateAccount(Account, xxok, Dept, ReturnAcct)

    End Function

    Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection) Implements IVirtualReportData.SetConnection
        m_objConn = Conn
    End Sub

    ''' <summary>
    ''' Count is incremented after each add and is shared by reference, so keys are unique and
    ''' follow insertion order across all sources. The fifth row gets "0000000004", and zero padding
    ''' makes text sorting match that order.
    ''' </summary>
    Private Sub AddRow(ByRef dt As DataTable, ByRef Count As Integer, ByVal AccountNo As String, ByVal Amount As Double, ByVal Source As String, ByVal DrillDown As String, ByVal Dept As String, ByVal TransDate As DateTime)
        Dim thisRow As DataRow = dt.NewRow()

        thisRow("Account") = AccountNo
        thisRow("Key") = Format(Count, "0000000000")
        thisRow("Debit") = Amount
        thisRow("Source") = Source
        thisRow("DrillDown") = DrillDown
        ' An account missing from the chart leaves Desc empty and blanks Dept, so a department
        ' only shows against known accounts.
        m_rsAccounts.Filter = "Account = '" & SQLStr(AccountNo) & "'"
        If (m_rsAccounts.EOF = False) Then
            thisRow("Desc") = m_rsAccounts.Fields("Desc").Value
            thisRow("Dept") = Dept
        Else
            thisRow("Dept") = ""
        End If
        thisRow("TrDate") = TransDate
        dt.Rows.Add(thisRow)
        Count += 1

    End Sub

    ''' <summary>
    ''' The journal the period's service sales post, built from the accounts each line carries: an invoice
    ''' line debits its sales debit account and credits its sales credit account by its amount (Sales), its
    ''' cost (Cost times Quan) moves from the cost credit to the cost debit account (Inventory), and a payment
    ''' debits its deposit account and credits the receivables account the invoice debited (Receivables).
    ''' Credits are negative amounts. Param1 is the period, Param2 the source (All, Sales, Receivables or
    ''' Inventory), Param3 and Param4 the date range, Param5 the job; Param6 and Param7, the filter's WHERE
    ''' text and field SQL, are kept for Refresh.
    ''' </summary>
    Sub GenerateDataView(Optional ByVal Param1 As String = "", Optional ByVal Param2 As String = "", Optional ByVal Param3 As String = "", Optional ByVal Param4 As String = "", Optional ByVal Param5 As String = "", Optional ByVal Param6 As String = "", Optional ByVal Param7 As String = "") Implements IVirtualReportData.GenerateDataView
        ' These fields must be set before any query runs, because Query reads the period, dates
        ' and job from them.
        m_FinPeriod = Param1 : m_Source = Param2 : m_calStart = Param3 : m_calEnd = Param4 : m_Job = Param5 : m_Where = Param6 : m_SortOrder = Param7
        Dim dt As New DataTable("ReportResultSet")
        For Each szCol As String In {"Account", "Dept", "Key", "Source", "DrillDown", "Desc"}
            dt.Columns.Add(szCol)
        Next
        dt.Columns.Add("Debit", GetType(Double))
        dt.Columns.Add("Credit", GetType(Double))
        dt.Columns.Add("TrDate", GetType(Date))
        ' Closing first lets repeated generations reuse the same recordset object.
        If m_rsAccounts.State Then m_rsAccounts.Close()
        m_rsAccounts.Open("SELECT [Account], [Desc] FROM [COA]", m_objConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        Dim Count As Integer = 0
        ' An empty source counts as All. Sales and Inventory share the sales-ledger query, and the
        ' checks inside choose which pairs are written.
        Dim bAll As Boolean = (m_Source = "" Or m_Source = "All")
        If bAll Or m_Source = "Sales" Or m_Source = "Inventory" Then
            ' Query appends AND conditions, so the base SQL must already end in a WHERE clause.
            ' Held invoices and quotes never appear.
            Dim rs As ADODB.Recordset = Query("SELECT SalesLed.Invoice, SalesLed.Amount, SalesLed.Cost, SalesLed.Quan, SalesLed.SDebit, SalesLed.SCredit, SalesLed.CDebit, SalesLed.CCredit, Sales.InvDate AS TrDate, Sales.Dept FROM SalesLed INNER JOIN Sales ON SalesLed.Invoice = Sales.Invoice WHERE Sales.Hold = 0 AND Sales.InvType <> 'Quote'", "Sales.Period", "Sales.InvDate", "Sales.JobNumber")
            Do While Not rs.EOF
                ' Appending "" turns a Null into text, so Val gives 0 and the zero checks skip
                ' that pair. For example, Cost 2.5 and Quan 4 give dCost 10: +10 on CDebit and -10
                ' on CCredit.
                Dim dAmount As Double = Val(rs.Fields("Amount").Value & "")
                Dim dCost As Double = Val(rs.Fields("Cost").Value & "") * Val(rs.Fields("Quan").Value & "")
                Dim szDrill As String = "Sales:" & rs.Fields("Invoice").Value
                ' Each pair sums to zero, so the lines of every source balance.
                If (bAll Or m_Source = "Sales") And dAmount <> 0 Then
                    AddRow(dt, Count, rs.Fields("SDebit").Value & "", dAmount, "Sales", szDrill, rs.Fields("Dept").Value & "", rs.Fields("TrDate").Value)
                    AddRow(dt, Count, rs.Fields("SCredit").Value & "", -dAmount, "Sales", szDrill, rs.Fields("Dept").Value & "", rs.Fields("TrDate").Value)
                End If
                If (bAll Or m_Source = "Inventory") And dCost <> 0 Then
                    AddRow(dt, Count, rs.Fields("CDebit").Value & "", dCost, "Inventory", szDrill, rs.Fields("Dept").Value & "", rs.Fields("TrDate").Value)
                    AddRow(dt, Count, rs.Fields("CCredit").Value & "", -dCost, "Inventory", szDrill, rs.Fields("Dept").Value & "", rs.Fields("TrDate").Value)
                End If
                rs.MoveNext()
            Loop
            rs.Close()
        End If
        If bAll Or m_Source = "Receivables" Then
            ' The LEFT JOIN keeps payments with no matching invoice, and their Null Dept becomes
            ' "". ARAccount takes the greatest SDebit among the invoice's lines, and becomes ""
            ' when the invoice has none.
            Dim rs As ADODB.Recordset = Query("SELECT RecLed.Invoice, RecLed.Amount, RecLed.Debit, RecLed.CkDate AS TrDate, Sales.Dept, (SELECT MAX(SDebit) FROM SalesLed WHERE SalesLed.Invoice = RecLed.Invoice) AS ARAccount FROM RecLed LEFT JOIN Sales ON RecLed.Invoice = Sales.Invoice WHERE RecLed.Amount <> 0", "RecLed.Period", "RecLed.CkDate", "Sales.JobNumber")
            Do While Not rs.EOF
                Dim dAmount As Double = Val(rs.Fields("Amount").Value & "")
                Dim szDrill As String = "Receivables:" & rs.Fields("Invoice").Value
                ' No zero check is needed here, because the SQL already drops zero amounts.
                AddRow(dt, Count, rs.Fields("Debit").Value & "", dAmount, "Receivables", szDrill, rs.Fields("Dept").Value & "", rs.Fields("TrDate").Value)
                AddRow(dt, Count, rs.Fields("ARAccount").Value & "", -dAmount, "Receivables", szDrill, rs.Fields("Dept").Value & "", rs.Fields("TrDate").Value)
                rs.MoveNext()
            Loop
            rs.Close()
        End If
        m_DataView = New DataView(dt)
    End Sub

    ''' <summary>
    ''' Opens SQL with the period, date range and job filters added as parameters on the columns named.
    ''' </summary>
    Private Function Query(ByVal SQL As String, ByVal PeriodColumn As String, ByVal DateColumn As String, ByVal JobColumn As String) As ADODB.Recordset
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = m_objConn.BaseConnection
        ' ADO binds "?" placeholders by position, so each condition appends its text and its
        ' parameter together and in the same order.
        If Len(m_FinPeriod) > 0 Then SQL &= " AND " & PeriodColumn & " = ?" : cmd.Parameters.Append(cmd.CreateParameter("Period", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, m_FinPeriod))
        ' The time is stripped so the whole start day is included.
        If IsDate(m_calStart) Then SQL &= " AND " & DateColumn & " >= ?" : cmd.Parameters.Append(cmd.CreateParameter("Start", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, CDate(m_calStart).Date))
        ' Adding a day and using < makes the end inclusive: an end value carrying any time still
        ' covers every time on that day.
        If IsDate(m_calEnd) Then SQL &= " AND " & DateColumn & " < ?" : cmd.Parameters.Append(cmd.CreateParameter("End", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, CDate(m_calEnd).Date.AddDays(1)))
        If Len(m_Job) > 0 Then SQL &= " AND " & JobColumn & " = ?" : cmd.Parameters.Append(cmd.CreateParameter("Job", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, m_Job))
        cmd.CommandText = SQL
        ' The caller reads and closes the recordset that is returned.
        Return cmd.Execute()
    End Function

    Sub AddManualRow(Optional ByVal Param1 As String = "", Optional ByVal Param2 As String = "", Optional ByVal Param3 As String = "", Optional ByVal Param4 As String = "", Optional ByVal Param5 As String = "", Optional ByVal Param6 As String = "", Optional ByVal Param7 As String = "", Optional ByVal Param8 As String = "") Implements IVirtualReportData.AddManualRow

    End Sub

    Sub SetProperties(ByRef Prop As ESCProperties) Implements IVirtualReportData.SetProperties

    End Sub

    Function Refresh() As Boolean Implements IVirtualReportData.Refresh
        GenerateDataView(m_FinPeriod, m_Source, m_calStart, m_calEnd, m_Job, m_Where, m_SortOrder)
        Return True
    End Function
#End Region

End Class

#End Region
