''' <summary>
''' Builds a cash-flow statement from the general ledger over a window of at most twelve periods
''' that ends at the period passed in Param1. SetProperties must be called before GenerateDataView,
''' because every query uses m_objProp.ConnectionObject.
''' </summary>
Public Class BuildCashFlowReport
    Implements IVirtualReportData
    Private m_Datatable As DataTable
    Private m_DataView As DataView
    Private m_objProp As ESCProperties
    Private m_Period As String = ""

    Public Sub AddManualRow(Optional ByVal Param1 As String = "", Optional ByVal Param2 As String = "", Optional ByVal Param3 As String = "", Optional ByVal Param4 As String = "", Optional ByVal Param5 As String = "", Optional ByVal Param6 As String = "", Optional ByVal Param7 As String = "", Optional ByVal Param8 As String = "") Implements IVirtualReportData.AddManualRow
        ' Build from manual value itself
    End Sub

    Public ReadOnly Property DataViewCreated() As DataView Implements IVirtualReportData.DataViewCreated
        Get
            If m_DataView Is Nothing Then
                m_DataView = New DataView(m_Datatable)
                m_Datatable = Nothing
            End If

            Return m_DataView
        End Get
    End Property

    Public Sub Dispose() Implements IVirtualReportData.Dispose
        ' Dispose
        If Not (m_DataView Is Nothing) Then
            m_DataView.Table.Dispose()
            m_DataView.Dispose()
            m_DataView = Nothing
        End If
    End Sub

    Public Sub GenerateDataView(Optional ByVal Param1 As String = "", Optional ByVal Param2 As String = "", Optional ByVal Param3 As String = "", Optional ByVal Param4 As String = "", Optional ByVal Param5 As String = "", Optional ByVal Param6 As String = "", Optional ByVal Param7 As String = "") Implements IVirtualReportData.GenerateDataView
        ' Param1 is the ID of the last period shown. An ID that matches no period leaves the
        ' window ending at the latest period.
        m_Period = Param1

        ' Create empty data view
        m_Datatable = New DataTable
        m_Datatable.TableName = "ReportResultSet"

        m_Datatable.Columns.Add("GroupEnum")
        m_Datatable.Columns.Add("GroupName")
        m_Datatable.Columns.Add("HasSubGroup")
        m_Datatable.Columns.Add("SubGroup")
        m_Datatable.Columns.Add("Account")
        m_Datatable.Columns.Add("Period1")
        m_Datatable.Columns.Add("Period2")
        m_Datatable.Columns.Add("Period3")
        m_Datatable.Columns.Add("Period4")
        m_Datatable.Columns.Add("Period5")
        m_Datatable.Columns.Add("Period6")
        m_Datatable.Columns.Add("Period7")
        m_Datatable.Columns.Add("Period8")
        m_Datatable.Columns.Add("Period9")
        m_Datatable.Columns.Add("Period10")
        m_Datatable.Columns.Add("Period11")
        m_Datatable.Columns.Add("Period12")
        m_Datatable.Columns.Add("Value1")
        m_Datatable.Columns.Add("Value2")
        m_Datatable.Columns.Add("Value3")
        m_Datatable.Columns.Add("Value4")
        m_Datatable.Columns.Add("Value5")
        m_Datatable.Columns.Add("Value6")
        m_Datatable.Columns.Add("Value7")
        m_Datatable.Columns.Add("Value8")
        m_Datatable.Columns.Add("Value9")
        m_Datatable.Columns.Add("Value10")
        m_Datatable.Columns.Add("Value11")
        m_Datatable.Columns.Add("Value12")
        m_Datatable.Columns.Add("DisplayRunningTotal")
        m_Datatable.Columns.Add("SubtotalText")
        m_Datatable.Columns.Add("RunningtotalText")

        ' Get the period list
        Dim clsLedger As New ObnoFen.Ledger
        ' The ledger works on the same connection and settings as this report, so m_objProp must
        ' already be set.
        clsLedger.SetConnection(m_objProp.ConnectionObject)
        clsLedger.SetProperties(m_objProp)

        ' Get the periods
        Dim objChartOfPeriods As List(Of Ledger.PeriodItem) = clsLedger.PeriodList

        ' The default is the last period in the list. The list must hold at least one period, or
        ' the index lookups below fail.
        Dim EndIndex As Integer = objChartOfPeriods.Count - 1

        ' The period entered in Parameter 1 is the last period we want in the report
        For Start As Integer = 0 To objChartOfPeriods.Count - 1
            If objChartOfPeriods.Item(Start).ID = m_Period Then
                ' We acutally report on all periods up to the given period.  
                ' There will always be only twelve periods of data on this report
                EndIndex = Start
                Exit For
            End If
        Next

        ' Get the beginning index for the twelve periods
        Dim BeginIndex As Integer = IIf(EndIndex - 11 >= 0, EndIndex - 11, 0)

        Dim BeginDate As Date = objChartOfPeriods(BeginIndex).BeginDate
        Dim EndDate As Date = objChartOfPeriods(EndIndex).EndDate.AddDays(1)

        ' We are now ready to process the report data
        ' Get the list of cash accounts acts
        Dim objCashFlowAccounts As New CashFlowAccounts
        objCashFlowAccounts.SetProperties(m_objProp)
        objCashFlowAccounts.Load()

        ' Get the cash on hand
        Dim strAccounts As New System.Text.StringBuilder
        Dim objRecordset As SolveTia.Recordset

        ' Builds an "AccountID = 'x' or ..." list with single quotes doubled. The loan query below
        ' reuses it, so both queries cover the same cash accounts.
        For Each objCash As CashFlowAccounts.CashFlowAccountsItem In objCashFlowAccounts.CashOnHand
            If strAccounts.Length > 0 Then strAccounts.Append(" or ")
            strAccounts.Append("AccountID = '")
            strAccounts.Append(Replace(objCash.AccountID, "'", "''"))
            strAccounts.Append("'")
        Next

        ' With no cash-on-hand accounts the account list is empty and the WHERE clause would
        ' contain "()", so the queries are skipped.
        If objCashFlowAccounts.CashOnHand.Count > 0 Then
            ' Add the beginning balance
            For Counter As Integer = BeginIndex To EndIndex
                Dim objPeriodItem As Ledger.PeriodItem = objChartOfPeriods.Item(Counter)

                ' This is Leger code to get the beginning balance for each date of the account
                Dim strFiscalID As String = clsLedger.FiscalIDFromPeriodID(objPeriodItem.ID)

                objRecordset = New SolveTia.Recordset

                ' The opening balance for a period is the fiscal year's Source = 0 entries plus
                ' Source > 100 entries from earlier periods in the same year. PeriodID is compared
                ' as text, so period IDs must sort as text in period order.
                objRecordset.Open("SELECT Account, SUM(Amount) AS Amount FROM ViewGeneralJournal " _
                                + "WHERE FiscalID = '" + Replace(strFiscalID, "'", "''") + "' and (Source = 0 or (PeriodID < '" + Replace(objPeriodItem.ID, "'", "''") + "' and Source > 100)) and Voided = 0 and (" + strAccounts.ToString + ") " _
                                + "GROUP BY Account ORDER BY Account", m_objProp.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

                ' Every account gets one PeriodItem per period, even with no ledger rows, so its
                ' nth entry always matches the nth period of the window.
                For Each objCash As CashFlowAccounts.CashFlowAccountsItem In objCashFlowAccounts.CashOnHand
                    Dim objPeriodAmount As New Ledger.PeriodItem

                    With objPeriodAmount
                        .BeginDate = objPeriodItem.BeginDate
                        .EndDate = objPeriodItem.EndDate
                        .ID = objPeriodItem.ID
                        .Name = objPeriodItem.Name
                    End With

                    ' Find the account in the amount
                    objRecordset.Filter = "Account = '" + objCash.Account + "'"
                    If objRecordset.EOF = False Then
                        objPeriodAmount.Amount = objRecordset.Fields("Amount").Value
                    End If

                    ' Add the period amount to the cash item
                    objCash.Periods.Add(objPeriodAmount)
                Next
                objRecordset.Close()
            Next
        End If

        ' Now add the data to the datatable
        For Each objCash As CashFlowAccounts.CashFlowAccountsItem In objCashFlowAccounts.CashOnHand
            ' Create a row from scratch
            Dim drow As DataRow = m_Datatable.NewRow()

            drow("GroupEnum") = 0
            drow("GroupName") = "Cash On Hand"
            drow("HasSubGroup") = False
            drow("SubGroup") = 0
            drow("Account") = objCash.Account + " " + objCash.Description
            drow("DisplayRunningTotal") = False
            drow("SubtotalText") = "Cash on Hand"
            drow("RunningtotalText") = ""

            ' Add the period amounts to the row
            Dim PeriodCounter As Integer = 1

            ' The nth period in the window fills PeriodN and ValueN. This holds only while Periods
            ' has at most twelve entries.
            For Each objCashItem As Ledger.PeriodItem In objCash.Periods
                drow("Period" + PeriodCounter.ToString) = objCashItem.Name
                drow("Value" + PeriodCounter.ToString) = objCashItem.Amount
                PeriodCounter += 1
            Next

            ' We have values!
            m_Datatable.Rows.Add(drow)
        Next

        ' Get the start and end dates of the report
        Dim BeginPeriod As Ledger.PeriodItem = objChartOfPeriods.Item(BeginIndex)
        Dim EndPeriod As Ledger.PeriodItem = objChartOfPeriods.Item(EndIndex)

        ' Get the receipt activities
        ' Cash/check receipts
        objRecordset = New SolveTia.Recordset

        ' One query covers the whole window and is grouped by period and type, then filtered per
        ' period below. The period bounds are compared as text, like the ledger queries.
        objRecordset.Open("SELECT Period, [Type], SUM(Amount) AS Amount " _
                        + "FROM RecLed " _
                        + "WHERE Period >= '" + Replace(BeginPeriod.ID, "'", "''") + "' and Period <= '" + Replace(EndPeriod.ID, "'", "''") + "' " _
                        + "GROUP BY Period, [Type] ORDER BY Period, [Type]", m_objProp.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

        ' Whatever Load placed in CashReceipts is replaced by the three computed lines built
        ' below.
        objCashFlowAccounts.CashReceipts.Clear()

        ' Cash/check receipts use invoices and multiple payments
        Dim objCashCheck As New CashFlowAccounts.CashFlowAccountsItem
        objCashCheck.Description = "Cash/Check Receipts"
        objCashFlowAccounts.CashReceipts.Add(objCashCheck)

        ' Add in cash check receipts
        For Counter As Integer = BeginIndex To EndIndex
            Dim objPeriodItem As Ledger.PeriodItem = objChartOfPeriods.Item(Counter)

            ' This is Leger code to get the beginning balance for each date of the account
            Dim strFiscalID As String = clsLedger.FiscalIDFromPeriodID(objPeriodItem.ID)

            Dim objPeriodAmount As New Ledger.PeriodItem

            With objPeriodAmount
                .BeginDate = objPeriodItem.BeginDate
                .EndDate = objPeriodItem.EndDate
                .ID = objPeriodItem.ID
                .Name = objPeriodItem.Name
            End With

            ' Setting Filter moves to the first matching row, so the same recordset can be walked
            ' again here and in the credit card pass.
            objRecordset.Filter = "Period = '" + objPeriodItem.ID + "'"

            While objRecordset.EOF = False
                ' Types A and X count as cash/check receipts. Type R is taken in the next pass,
                ' and all other types are ignored.
                Select Case objRecordset.Fields("Type").Value
                    Case "A"
                        ' Invoice payment
                        ' Credit Activity payment
                        objPeriodAmount.Amount += objRecordset.Fields("Amount").Value

                    Case "X"
                        ' Multiple payement
                        objPeriodAmount.Amount += objRecordset.Fields("Amount").Value

                End Select

                objRecordset.MoveNext()
            End While

            objCashCheck.Periods.Add(objPeriodAmount)
        Next

        ' Credit card activity illogically only uses invoices and not multipled payments
        Dim objCreditCard As New CashFlowAccounts.CashFlowAccountsItem
        objCreditCard.Description = "Credit Card Receipts"
        objCashFlowAccounts.CashReceipts.Add(objCreditCard)

        ' Add in cash receipts
        For Counter As Integer = BeginIndex To EndIndex
            Dim objPeriodItem As Ledger.PeriodItem = objChartOfPeriods.Item(Counter)

            ' This is Leger code to get the beginning balance for each date of the account
            Dim strFiscalID As String = clsLedger.FiscalIDFromPeriodID(objPeriodItem.ID)

            Dim objPeriodAmount As New Ledger.PeriodItem

            With objPeriodAmount
                .BeginDate = objPeriodItem.BeginDate
                .EndDate = objPeriodItem.EndDate
                .ID = objPeriodItem.ID
                .Name = objPeriodItem.Name
            End With

            objRecordset.Filter = "Period = '" + objPeriodItem.ID + "'"

            While objRecordset.EOF = False
                Select Case objRecordset.Fields("Type").Value
                    Case "R"
                        ' Credit card payment
                        objPeriodAmount.Amount += objRecordset.Fields("Amount").Value

                End Select

                objRecordset.MoveNext()
            End While

            objCreditCard.Periods.Add(objPeriodAmount)
        Next

        ' Closed only after both passes, because both read this one recordset.
        objRecordset.Close()

        ' Loan Activity
        Dim objLoan As New CashFlowAccounts.CashFlowAccountsItem
        objLoan.Description = "Loan/Other Cash Injections"
        objCashFlowAccounts.CashReceipts.Add(objLoan)

        ' Use the leger for the report.  The reason is that a user can add a loan in another account and
        ' not mark them with a type
        If objCashFlowAccounts.CashOnHand.Count > 0 Then
            For Counter As Integer = BeginIndex To EndIndex
                Dim objPeriodItem As Ledger.PeriodItem = objChartOfPeriods.Item(Counter)

                ' This is Leger code to get the beginning balance for each date of the account
                Dim strFiscalID As String = clsLedger.FiscalIDFromPeriodID(objPeriodItem.ID)

                Dim objLoanAmount As New SolveTia.Recordset
                ' Counts only positive entries posted in this period with Source above 100,
                ' excluding 400 and 500.
                objLoanAmount.Open("SELECT SUM(Amount) AS Amount FROM ViewGeneralJournal " _
                                    + "WHERE PeriodID = '" + Replace(objPeriodItem.ID, "'", "''") + "' and Source > 100 and Source <> 400 and Source <> 500 " _
                                    + " and Amount > 0 and Voided = 0 and (" + strAccounts.ToString + ")", m_objProp.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

                Dim objLoanPeriod As New Ledger.PeriodItem

                With objLoanPeriod
                    .BeginDate = objPeriodItem.BeginDate
                    .EndDate = objPeriodItem.EndDate
                    .ID = objPeriodItem.ID
                    .Name = objPeriodItem.Name
                End With

                ' Add the period amount to the cash item
                If objLoanAmount.Fields("Amount").Value Is System.DBNull.Value = False Then
                    objLoanPeriod.Amount = objLoanAmount.Fields("Amount").Value
                End If

                objLoan.Periods.Add(objLoanPeriod)

                ' Close the recordset
                objLoanAmount.Close()
            Next
        End If

        ' Group the accounts into their respective items
        For Each objCash As CashFlowAccounts.CashFlowAccountsItem In objCashFlowAccounts.CashReceipts
            ' Create a row from scratch
            Dim drow As DataRow = m_Datatable.NewRow()

            ' All receipt lines share group 1 and show a running total labelled "Total Cash
            ' Available".
            drow("GroupEnum") = 1
            drow("GroupName") = "Cash Receipts"
            drow("HasSubGroup") = False
            drow("SubGroup") = 0
            drow("Account") = objCash.Description
            drow("DisplayRunningTotal") = True
            drow("SubtotalText") = "Total Cash Receipts"
            drow("RunningtotalText") = "Total Cash Available"

            ' Add the period amounts to the row
            Dim PeriodCounter As Integer = 1

            For Each objCashItem As Ledger.PeriodItem In objCash.Periods
                drow("Period" + PeriodCounter.ToString) = objCashItem.Name
                drow("Value" + PeriodCounter.ToString) = objCashItem.Amount
                PeriodCounter += 1
            Next

            ' We have values!
            m_Datatable.Rows.Add(drow)
        Next

        ' Get the cash paid out
        Dim strCashOut As New System.Text.StringBuilder
        Dim objRecordset2 As SolveTia.Recordset

        For Each objCash As CashFlowAccounts.CashFlowAccountsItem In objCashFlowAccounts.CashPaidOut
            If strCashOut.Length > 0 Then strCashOut.Append(" or ")
            strCashOut.Append("AccountID = '")
            strCashOut.Append(Replace(objCash.AccountID, "'", "''"))
            strCashOut.Append("'")
        Next

        ' As with cash on hand, an empty account list would leave "()" in the WHERE clause.
        ' Without accounts the group adds no rows.
        If objCashFlowAccounts.CashPaidOut.Count > 0 Then
            For Counter As Integer = BeginIndex To EndIndex
                Dim objPeriodItem As Ledger.PeriodItem = objChartOfPeriods.Item(Counter)

                ' This is Leger code to get the beginning balance for each date of the account
                Dim strFiscalID As String = clsLedger.FiscalIDFromPeriodID(objPeriodItem.ID)

                objRecordset2 = New SolveTia.Recordset

                ' Only this period's own activity with Source above 100 is summed, with no opening
                ' balance, unlike the cash-on-hand query.
                objRecordset2.Open("SELECT Account, SUM(Amount) AS Amount FROM ViewGeneralJournal " _
                                   + "WHERE PeriodID = '" + Replace(objPeriodItem.ID, "'", "''") + "' and Source > 100 " _
                                   + "and Voided = 0 and (" + strCashOut.ToString + ") " _
                                   + "GROUP BY Account ORDER BY Account", m_objProp.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

                For Each objCash As CashFlowAccounts.CashFlowAccountsItem In objCashFlowAccounts.CashPaidOut
                    Dim objPeriodAmount As New Ledger.PeriodItem

                    With objPeriodAmount
                        .BeginDate = objPeriodItem.BeginDate
                        .EndDate = objPeriodItem.EndDate
                        .ID = objPeriodItem.ID
                        .Name = objPeriodItem.Name
                    End With

                    ' Find the account in the amount
                    objRecordset2.Filter = "Account = '" + objCash.Account + "'"
                    If objRecordset2.EOF = False Then
                        objPeriodAmount.Amount = objRecordset2.Fields("Amount").Value
                    End If

                    ' Add the period amount to the cash item
                    objCash.Periods.Add(objPeriodAmount)
                Next
                objRecordset2.Close()
            Next
        End If

        ' Group the accounts into their respective items
        For Each objCash As CashFlowAccounts.CashFlowAccountsItem In objCashFlowAccounts.CashPaidOut
            ' Create a row from scratch
            Dim drow As DataRow = m_Datatable.NewRow()

            ' Paid-out accounts form subgroup 0 of group 2.
            drow("GroupEnum") = 2
            drow("GroupName") = "Cash Paid Out"
            drow("HasSubGroup") = True
            drow("SubGroup") = 0
            drow("Account") = objCash.Account + " " + objCash.Description
            drow("DisplayRunningTotal") = True
            drow("SubtotalText") = "Cash Out"
            drow("RunningtotalText") = "Net Cash Out"

            ' Add the period amounts to the row
            Dim PeriodCounter As Integer = 1

            For Each objCashItem As Ledger.PeriodItem In objCash.Periods
                drow("Period" + PeriodCounter.ToString) = objCashItem.Name
                drow("Value" + PeriodCounter.ToString) = objCashItem.Amount
                PeriodCounter += 1
            Next

            ' We have values!
            m_Datatable.Rows.Add(drow)
        Next

        ' Get the cash flow from financing activities
        Dim strFinancing As New System.Text.StringBuilder
        Dim objRecordset3 As SolveTia.Recordset

        For Each objCash As CashFlowAccounts.CashFlowAccountsItem In objCashFlowAccounts.FinancingActivities
            If strFinancing.Length > 0 Then strFinancing.Append(" or ")
            strFinancing.Append("AccountID = '")
            strFinancing.Append(Replace(objCash.AccountID, "'", "''"))
            strFinancing.Append("'")
        Next

        If objCashFlowAccounts.FinancingActivities.Count > 0 Then
            For Counter As Integer = BeginIndex To EndIndex
                Dim objPeriodItem As Ledger.PeriodItem = objChartOfPeriods.Item(Counter)

                ' This is Leger code to get the beginning balance for each date of the account
                Dim strFiscalID As String = clsLedger.FiscalIDFromPeriodID(objPeriodItem.ID)

                objRecordset3 = New SolveTia.Recordset

                objRecordset3.Open("SELECT Account, SUM(Amount) AS Amount FROM ViewGeneralJournal " _
                                   + "WHERE PeriodID = '" + Replace(objPeriodItem.ID, "'", "''") + "' and Source > 100 " _
                                   + "and Voided = 0 and (" + strFinancing.ToString + ") " _
                                   + "GROUP BY Account ORDER BY Account", m_objProp.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

                For Each objCash As CashFlowAccounts.CashFlowAccountsItem In objCashFlowAccounts.FinancingActivities
                    Dim objPeriodAmount As New Ledger.PeriodItem

                    With objPeriodAmount
                        .BeginDate = objPeriodItem.BeginDate
                        .EndDate = objPeriodItem.EndDate
                        .ID = objPeriodItem.ID
                        .Name = objPeriodItem.Name
                    End With

                    ' Find the account in the amount
                    objRecordset3.Filter = "Account = '" + objCash.Account + "'"
                    If objRecordset3.EOF = False Then
                        objPeriodAmount.Amount = objRecordset3.Fields("Amount").Value
                    End If

                    ' Add the period amount to the cash item
                    objCash.Periods.Add(objPeriodAmount)
                Next
                objRecordset3.Close()
            Next
        End If

        ' Group the accounts into their respective items
        For Each objCash As CashFlowAccounts.CashFlowAccountsItem In objCashFlowAccounts.FinancingActivities
            ' Create a row from scratch
            Dim drow As DataRow = m_Datatable.NewRow()

            ' Financing rows share GroupEnum 2 and GroupName with paid-out rows but use SubGroup
            ' 1, so they print as a second subgroup under "Cash Paid Out" with their own totals.
            drow("GroupEnum") = 2
            drow("GroupName") = "Cash Paid Out"
            drow("HasSubGroup") = False
            drow("SubGroup") = 1
            drow("Account") = objCash.Account + " " + objCash.Description
            drow("DisplayRunningTotal") = True
            drow("SubtotalText") = "Total Cash Out"
            drow("RunningtotalText") = "Cash Position"

            ' Add the period amounts to the row
            Dim PeriodCounter As Integer = 1

            For Each objCashItem As Ledger.PeriodItem In objCash.Periods
                drow("Period" + PeriodCounter.ToString) = objCashItem.Name
                drow("Value" + PeriodCounter.ToString) = objCashItem.Amount
                PeriodCounter += 1
            Next

            ' We have values!
            m_Datatable.Rows.Add(drow)
        Next

    End Sub

    ''' <summary>
    ''' Every query uses m_objProp.ConnectionObject instead, so the argument is not kept.
    ''' </summary>
    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection) Implements IVirtualReportData.SetConnection
        ' Don't need a connection
    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties) Implements IVirtualReportData.SetProperties
        m_objProp = Prop
    End Sub

    Public Function Refresh() As Boolean Implements IVirtualReportData.Refresh
        ' We can cause it to refresh because we maintain all local values for regenerating reports
        GenerateDataView()

        ' Refresh by repopulating data
        Return True
    End Function

End Class
