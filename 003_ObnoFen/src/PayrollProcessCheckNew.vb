' Builds one employee's payroll check from shared ADO recordsets over timesheets, employee pay
' items, taxes, workers' comp, employees and year-to-date journal balances. Initialize opens those
' recordsets once for the pay period, and each per-employee step narrows them with Filter, so
' SetConnection, DateStart, DateEnd and Initialize come first, then DateOfCheck, PayPeriodType,
' EmpNo and PayrollCheck. ProcessTimesheets then groups time entries into wage earnings and adds
' flat wages, additions, deductions and timesheet deductions. AddTaxes then builds tax models and
' ApplyTaxes links each tax to the earnings it applies to before the check is calculated. Each
' earning and tax is stored both on the check and in the private lists that ApplyTaxes walks.
Imports System.Xml
Imports SolveTia

Public Class PayrollProcessCheckNew
    ''' <summary>
    ''' Lines collected by the check calculation in ProcessTimesheets; the Log property joins them
    ''' for display.
    ''' </summary>
    Private m_Log As New List(Of String)
    Private m_LoginID As String = "0000000"

    Public Property LoginID As String
        Set(value As String)
            m_LoginID = value
        End Set
        Get
            Return m_LoginID
        End Get
    End Property

    ''' <summary>
    ''' The check being built. Every Add method, SetCheckProperties and Clear write to it, so it
    ''' must be assigned before any of them run.
    ''' </summary>
    Private m_Check As Models.PayrollCheckModel
    ''' <summary>
    ''' Gets or sets the payroll check
    ''' </summary>
    ''' <value>PayrollCheckModel</value>
    ''' <returns>PayrollCheckModel</returns>
    ''' <remarks>Property gets or sets which has a type of PayrollCheckModel</remarks>
    Public Property PayrollCheck() As Models.PayrollCheckModel
        Set(value As Models.PayrollCheckModel)
            m_Check = value
        End Set
        Get
            Return m_Check
        End Get
    End Property
    ''' <summary>
    ''' Connection used by every recordset Open in this class and by ConvertADODate when building
    ''' date literals.
    ''' </summary>
    Private m_Conn As DatabaseConnection
    Private m_Prop As RENBEDORProperties

    ''' <summary>
    ''' The argument is typed Object and converted on assignment to DatabaseConnection, so passing
    ''' any other kind of object fails at run time.
    ''' </summary>
    Public Sub SetConnection(ByRef Conn As Object)
        m_Conn = Conn
    End Sub
    Private m_EmpNo As String = ""
    ''' <summary>
    ''' Description: determine the employee that applies for the class
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    ''' <revision>
    '''           date:     04-28-11
    ''' </revision>
    Public Property EmpNo() As String
        Set(value As String)
            m_EmpNo = value
            ' The filter stays on m_rsEmp after the setter returns; nothing else in the class
            ' reads m_rsEmp.
            m_rsEmp.Filter = "EmpNo = '" & modADOLib.SQLStr(m_EmpNo) & "'"
            If Not m_rsEmp.EOF Then
                m_EmpName = m_rsEmp.Fields("FirstName").Value
                ' The middle name and its leading space are added only when present. For example,
                ' "Ann", empty and "Lee" give "Ann Lee", not "Ann  Lee".
                If Len(m_rsEmp.Fields("MiddleName").Value) > 0 Then
                    m_EmpName &= " " & m_rsEmp.Fields("MiddleName").Value
                End If
                m_EmpName &= " " & m_rsEmp.Fields("LastName").Value
                m_EmpName = m_EmpName.Trim
                'Add address here
                m_EmpAddress = (m_rsEmp.Fields("Add1").Value & vbCrLf)
                If Len(m_rsEmp.Fields("Add2").Value) > 0 Then m_EmpAddress &= (m_rsEmp.Fields("Add2").Value & vbCrLf)
                m_EmpAddress &= (m_rsEmp.Fields("City").Value & " " & m_rsEmp.Fields("State").Value & "  " & m_rsEmp.Fields("Zip").Value)
            End If
        End Set
        Get
            Return m_EmpNo
        End Get
    End Property
    Private m_EmpName As String = ""
    Private m_EmpAddress As String = ""

    Private m_DateOfPayroll As Date
    ''' <summary>
    ''' Setting the check date loads year-to-date balances into m_rsBalance, which AddAddDeduct,
    ''' AddAdditionsDeductions, SetTaxValues and CalculateYTDTax all filter. It must therefore be
    ''' set before an employee is processed.
    ''' </summary>
    Public Property DateOfCheck() As Date
        Get
            Return m_DateOfPayroll
        End Get
        Set(value As Date)
            ' A Date compared with Nothing is the default minimum date, so an unset date never
            ' opens the balance query.
            If value <> Nothing Then
                ' The query reruns only when the calendar day changes or no balances are loaded
                ' yet. A new time of day on the same day keeps the current balances, and
                ' ResetBalance relies on the closed-state test to force a reload.
                If Not value.Date = m_DateOfPayroll.Date Or m_rsBalance.State = ADODB.ObjectStateEnum.adStateClosed Then
                    m_DateOfPayroll = value
                    'Need to load balances here
                    If m_rsBalance.State <> ADODB.ObjectStateEnum.adStateClosed Then
                        m_rsBalance.Close()
                    End If
                    ' The range covers the whole calendar year of the check: from January 1 of
                    ' that year up to, but not including, January 1 of the next year. A check in
                    ' March of year Y therefore sums every non-voided journal row dated in year Y.
                    Dim StartDate As New Date(m_DateOfPayroll.Year, 1, 1)
                    Dim EndDate As New Date(m_DateOfPayroll.Year + 1, 1, 1)
                    ' Rows are grouped by employee, pay item and reporting type. One employee and
                    ' pay item can therefore have several rows, one per reporting type.
                    m_rsBalance.Open("SELECT [CheckTieEmpNo] AS [EmpNo], [PayItemID], [PayReportingType], SUM([Amount]) AS [Amount], SUM([TaxableAmount]) AS [TaxableAmount] FROM ViewGeneralJournal" &
                                        " WHERE [Voided] = 0 and [TransDate] >= " & modADOLib.ConvertADODate(m_Conn, StartDate.ToShortDateString) & " and [TransDate] < " & modADOLib.ConvertADODate(m_Conn, EndDate.ToShortDateString) &
                                       " GROUP BY [CheckTieEmpNo], [PayItemID], [PayReportingType]", m_Conn)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Closed until DateOfCheck opens it, unlike the recordsets below, which Initialize opens.
    ''' </summary>
    Private m_rsBalance As New Recordset
    Private m_rsTimesheet As New Recordset
    Private m_rsAddDeduct As New Recordset
    Private m_rsAddDeductItem As New Recordset
    Private m_rsTax As New Recordset
    Private m_rsFlatAmount As New Recordset

    Private m_rsWorkComp As New Recordset
    Private m_rsPayItems As New Recordset
    Private m_rsEmp As New Recordset
    ''' <summary>
    ''' Opens every working recordset once for the whole run. It reads m_DateStart and m_DateEnd, so
    ''' both must be set before this call, and changing them afterwards does not affect the
    ''' timesheet rows. Each recordset is later narrowed to one employee with Filter rather than
    ''' queried again.
    ''' </summary>
    Public Sub Initialize()
        'Need to open recordsets here for timesheets, addition/deduction and tax info
        m_rsTimesheet.Open("SELECT PRTimeEntry.[ID] AS TimeEntryID, PRTimeEntry.TimesheetID, [Date], PRTimeEntry.EmpNo, [Hours], PRTimeEntry.PayItemID, Dispatch, JobID, JobClassID, DeptID, PRTimeEntry.[Desc], PRTimeEntry.[RateOverride], EmployeePay.[Rate], PayType, PayTypeSub, ReportingType, AccountID, WorkCompID, PRPayItem.Name AS PayItemName, PRWorkComp.Rate AS WorkCompRate" &
                        " FROM ((PRTimeEntry INNER JOIN PRPayItem ON PRTimeEntry.PayItemID = PRPayItem.ItemID)" &
                        " INNER JOIN EmployeePay ON PRTimeEntry.EmpNo = EmployeePay.EmpNo AND PRTimeEntry.PayItemID = EmployeePay.PayItemID)" &
                        " LEFT JOIN PRWorkComp ON PRTimeEntry.WorkCompID = PRWorkComp.[ID]" &
                        " WHERE [Date] >= " & modADOLib.ConvertADODate(m_Conn, m_DateStart) & " and [Date] < " & modADOLib.ConvertADODate(m_Conn, m_DateEnd) & " and PRPayItem.ItemType = " & PRItemType.Wage & " and Processed = 0" &
                        " ORDER BY PRTimeEntry.EmpNo, PayItemName, PRTimeEntry.PayItemID, PRTimeEntry.DeptID, PRTimeEntry.JobID, PRTimeEntry.JobClassID, PRTimeEntry.RateOverride", m_Conn)
        'Need to open this before the timesheets are processed in case the workcomp class requires it.

        m_rsPayItems.Open("SELECT * FROM PRPayItem ORDER BY ItemID", m_Conn)
        ' These are the employee's standing additions, company-paid benefits and deductions, with
        ' their limits and balances rules.
        m_rsAddDeduct.Open("SELECT EmployeePay.EmpNo, PayItemID, PayDeptID, PayJobID, Rate, PRPayItem.Name AS PayItemName, PRPayItem.ItemType, AddDeductType, VendorID, AccountID, LimitPerEmp AS Limit, LimitType, CompanyPaid, CompanyExpenseAccount, ReportingType" &
                                " FROM EmployeePay INNER JOIN PRPayItem ON EmployeePay.PayItemID = PRPayItem.ItemID" &
                                " WHERE PRPayItem.ItemType = " & PRItemType.Addition & " or PRPayItem.ItemType = " & PRItemType.CompanyPaidBenefit & " or PRPayItem.ItemType = " & PRItemType.Deduction & " ORDER BY EmployeePay.EmpNo", m_Conn)
        ' This is the catalog of addition, benefit and deduction items. AddAddDeduct falls back to
        ' it when the employee has no EmployeePay row for the item.
        m_rsAddDeductItem.Open("SELECT ItemID, [Name], ItemType, AddDeductType, VendorID, AccountID, CompanyPaid, CompanyExpenseAccount, ReportingType" &
                                " FROM PRPayItem WHERE ItemType = " & PRItemType.Addition & " or ItemType = " & PRItemType.CompanyPaidBenefit & " or ItemType = " & PRItemType.Deduction & " ORDER BY ItemID", m_Conn)
        ' These are the flat-amount wage items assigned to each employee. ProcessTimesheets turns
        ' each row into a zero-hour earning.
        m_rsFlatAmount.Open("SELECT EmployeePay.EmpNo, PayItemID, Rate, PRPayItem.Name AS PayItemName, AccountID FROM EmployeePay INNER JOIN PRPayItem" &
                                " ON EmployeePay.PayItemID = PRPayItem.ItemID" &
                                " WHERE PRPayItem.ItemType = " & PRItemType.Wage & " and PRPayItem.PayType = " & PRPayType.FlatAmount & " ORDER BY EmployeePay.EmpNo", m_Conn)
        ' Gives each employee's default workers' comp class and rate, which flat-amount earnings
        ' use because they have no time entry.
        m_rsWorkComp.Open("SELECT EmpNo, WorkComp, PRWorkComp.Rate FROM Employee INNER JOIN PRWorkComp ON Employee.WorkComp = PRWorkComp.ID", m_Conn)
        ' The join with PRPayItemApply produces one row for each employee, tax item and item the
        ' tax applies to. A tax therefore repeats once per apply item, which is why AddTaxes
        ' removes duplicates and ApplyTaxes filters on ApplyItemID. Rows follow ProcessOrder
        ' within an employee.
        m_rsTax.Open("SELECT EmployeePay.EmpNo, PayItemID, PayDeptID, PayJobID, Allowances, SecAllowances, Additional, MaritalStatus, ApplyItemID, PRPayItem.Name AS PayItemName, PRPayItem.ITemType, TaxBase, TaxMethod, FormulaName, [Formula], VendorID, AccountID, TaxPercent, Limit, LimitType, CompanyPaid, CompanyExpenseAccount, ReportingType" &
                       " FROM ((EmployeePay INNER JOIN Employee ON EmployeePay.EmpNo = Employee.EmpNo)" &
                       " INNER JOIN PRPayItemApply ON EmployeePay.PayItemID = PRPayItemApply.ItemID)" &
                       " INNER JOIN PRPayItem ON PRPayItemApply.ItemID = PRPayItem.ItemID" &
                       " WHERE PRPayItem.ItemType = " & PRItemType.Tax & " or PRPayItem.ItemType = " & PRItemType.CompanyPaidTax & " or PRPayItem.ItemType = " & PRItemType.Reimbursement &
                       " ORDER BY EmployeePay.EmpNo, ProcessOrder, PayItemID", m_Conn)
        m_rsEmp.Open("SELECT EmpNo, FirstName, MiddleName, LastName, Add1, Add2, City, State, Zip FROM Employee ORDER BY EmpNo", m_Conn)
    End Sub

    ''' <summary>
    ''' The balance recordset is closed only when open, because DateOfCheck may never have run. The
    ''' others are closed without a check, so Initialize must have run. The formula cache is also
    ''' emptied here.
    ''' </summary>
    Public Sub Dispose()
        If m_rsBalance.State <> ADODB.ObjectStateEnum.adStateClosed Then m_rsBalance.Close()
        m_rsTimesheet.Close()
        m_rsAddDeduct.Close()
        m_rsAddDeductItem.Close()
        m_rsFlatAmount.Close()
        m_rsTax.Close()
        m_rsWorkComp.Close()
        m_rsPayItems.Close()
        m_rsEmp.Close()
        m_Taxes.Clear()
        m_Earnings.Clear()
        m_Formulas.Clear()
    End Sub
    Private m_DateEnd As Date
    ''' <summary>
    ''' End of the timesheet date range, exclusive; Initialize reads it.
    ''' </summary>
    Public Property DateEnd() As Date
        Set(value As Date)
            m_DateEnd = value
        End Set
        Get
            Return m_DateEnd
        End Get
    End Property

    Private m_DateStart As Date
    ''' <summary>
    ''' Start of the timesheet date range, inclusive; Initialize reads it.
    ''' </summary>
    Public Property DateStart() As Date
        Set(value As Date)
            m_DateStart = value
        End Set
        Get
            Return m_DateStart
        End Get
    End Property

#Region "ProcessTimesheets"
    ''' <summary>
    ''' Builds the whole check for the current employee: wages from time entries, flat wages,
    ''' standing additions and deductions, per-timesheet deductions and then taxes. Returns False
    ''' with m_Err set when an exception occurs or AddTaxes fails.
    ''' </summary>
    Public Function ProcessTimesheets() As Boolean
        Try
            'Need to get the current payroll check object to add data and calculate
            Dim CompletedTimesheets As New List(Of String)
            SetCheckProperties()
            ' Only the private list is reset here; m_Check.Earnings keeps what it holds, while
            ' Clear empties both.
            m_Earnings.Clear()
            m_rsTimesheet.Filter = "EmpNo = '" & modADOLib.SQLStr(m_EmpNo) & "'"
            If Not m_rsTimesheet.EOF Then
                Dim Hours As Double = 0
                Dim Rate As Double = 0
                Dim PayItemID As String = ""
                Dim PayItemName As String = ""
                Dim JobID As String = ""
                Dim JobClassID As String = ""
                Dim DeptID As String = ""
                Dim AccountID As String = ""
                Dim PayType As PRPayType = PRPayType.None
                Dim PayTypeSub As PRPayTypeSub = PRPayTypeSub.None
                Dim WorkComp As String = ""
                Dim WorkCompRate As Double = 0
                Dim ReportingType As Models.PayrollEarningModel.PRReportingType
                Dim Amount As Double = 0
                Dim TimeEntryList As New List(Of String)
                ' Control-break grouping: entries are summed into one earning until a row's pay
                ' item, job, job class, department, workers' comp class or rate override differs
                ' from the running group. Example with entries of 8, 8 and 4 hours where only the
                ' second has override 30: the second row flushes 8 hours, starts 8 hours at 30,
                ' and the third row (override 0 differs from 30) flushes that and starts 4 hours
                ' at the employee rate.
                While Not m_rsTimesheet.EOF
                    If Not CompletedTimesheets.Contains(m_rsTimesheet.Fields("TimesheetID").Value) And Len(m_rsTimesheet.Fields("TimesheetID").Value) > 0 Then
                        CompletedTimesheets.Add(m_rsTimesheet.Fields("TimesheetID").Value)
                    End If
                    ' The last condition makes any entry with a nonzero rate override start its
                    ' own group, even when it matches the previous row. Employee number is not in
                    ' the key because the filter already limits rows to one employee.
                    If m_rsTimesheet.Fields("PayItemID").Value <> PayItemID Or m_rsTimesheet.Fields("JobID").Value <> JobID Or m_rsTimesheet.Fields("JobClassID").Value <> JobClassID _
                        Or m_rsTimesheet.Fields("DeptID").Value <> DeptID Or m_rsTimesheet.Fields("WorkCompID").Value <> WorkComp Or m_rsTimesheet.Fields("RateOverride").Value <> Amount _
                        Or m_rsTimesheet.Fields("RateOverride").Value <> 0 Then
                        ' PayItemID is empty only before the first row, so the first row starts a
                        ' group without emitting anything.
                        If PayItemID.Length > 0 Then
                            Dim Earning As New Models.PayrollEarningModel(Hours, Rate, PayItemID, PayItemName, JobID, JobClassID, DeptID, AccountID, Models.PayrollEarningModel.PRItemType.Wage, PayType, PayTypeSub, 0, 0, 0, "", "", WorkComp, WorkCompRate, ReportingType)
                            For Each TimeEntry As String In TimeEntryList
                                Earning.TimeEntryIDList.Add(TimeEntry)
                            Next
                            ' Emptying the list after copying keeps each time entry ID in exactly
                            ' one earning.
                            TimeEntryList.Clear()
                            m_Check.Earnings.Add(Earning)
                            m_Earnings.Add(Earning)
                        End If
                        PayItemID = m_rsTimesheet.Fields("PayItemID").Value
                        PayItemName = m_rsTimesheet.Fields("PayItemName").Value
                        JobID = m_rsTimesheet.Fields("JobID").Value
                        JobClassID = m_rsTimesheet.Fields("JobClassID").Value
                        DeptID = m_rsTimesheet.Fields("DeptID").Value
                        AccountID = m_rsTimesheet.Fields("AccountID").Value
                        PayType = m_rsTimesheet.Fields("PayType").Value
                        PayTypeSub = m_rsTimesheet.Fields("PayTypeSub").Value
                        ReportingType = m_rsTimesheet.Fields("ReportingType").Value
                        WorkComp = m_rsTimesheet.Fields("WorkCompID").Value
                        ' The workers' comp join is a LEFT JOIN, so an entry with no matching
                        ' class yields null here and the rate becomes 0.
                        If Not m_rsTimesheet.Fields("WorkCompRate").Value Is DBNull.Value Then
                            WorkCompRate = m_rsTimesheet.Fields("WorkCompRate").Value
                        Else
                            WorkCompRate = 0
                        End If
                        Amount = m_rsTimesheet.Fields("RateOverride").Value
                        ' An override of 0 means the EmployeePay rate for the item applies. Amount
                        ' holds the override so the next row can be compared with it.
                        If Amount = 0 Then
                            Rate = m_rsTimesheet.Fields("Rate").Value
                        Else
                            Rate = Amount
                        End If
                        ' Hours start at 0 for the new group. The triggering row's hours are then
                        ' added below, so that row is part of the group it started.
                        Hours = 0
                    End If
                    Hours += m_rsTimesheet.Fields("Hours").Value
                    TimeEntryList.Add(m_rsTimesheet.Fields("TimeEntryID").Value)
                    m_rsTimesheet.MoveNext()
                End While
                ' The final group is emitted only when its hours are nonzero, whereas groups
                ' flushed inside the loop are emitted whatever their hours.
                If PayItemID.Length > 0 And Not Hours = 0 Then
                    Dim Earning As New Models.PayrollEarningModel(Hours, Rate, PayItemID, PayItemName, JobID, JobClassID, DeptID, AccountID, Models.PayrollEarningModel.PRItemType.Wage, PayType, PayTypeSub, 0, 0, 0, "", "", WorkComp, WorkCompRate, ReportingType)
                    For Each TimeEntry As String In TimeEntryList
                        Earning.TimeEntryIDList.Add(TimeEntry)
                    Next
                    TimeEntryList.Clear()
                    m_Check.Earnings.Add(Earning)
                    m_Earnings.Add(Earning)
                End If
            End If
            'Need to add flat amount items here
            m_rsFlatAmount.Filter = "EmpNo = '" & modADOLib.SQLStr(m_EmpNo) & "'"
            ' Each flat-amount item becomes an earning with 0 hours, the EmployeePay rate as its
            ' rate, and no job or department.
            While Not m_rsFlatAmount.EOF
                Dim Hours As Double = 0
                Dim Rate As Double = 0
                Dim WorkComp As String = ""
                Dim WorkCompRate As Double = 0
                ' Flat items have no time entry, so their workers' comp class and rate come from
                ' the employee's default. Both stay empty and 0 when the employee has none.
                m_rsWorkComp.Filter = "EmpNo = '" & modADOLib.SQLStr(m_EmpNo) & "'"
                If Not m_rsWorkComp.EOF Then
                    WorkComp = m_rsWorkComp.Fields("WorkComp").Value
                    WorkCompRate = m_rsWorkComp.Fields("Rate").Value
                End If
                Dim Earning As New Models.PayrollEarningModel(Hours, m_rsFlatAmount.Fields("Rate").Value, m_rsFlatAmount.Fields("PayItemID").Value, m_rsFlatAmount.Fields("PayItemName").Value, "", "", "", m_rsFlatAmount.Fields("AccountID").Value, Models.PayrollEarningModel.PRItemType.Wage,
                                                              Models.PayrollEarningModel.PRPayType.FlatAmount, Models.PayrollEarningModel.PRPayTypeSub.None, 0, 0, 0, "", "", WorkComp, WorkCompRate, Models.PayrollEarningModel.PRReportingType.CalendarYear)
                m_Check.Earnings.Add(Earning)
                m_Earnings.Add(Earning)
                m_rsFlatAmount.MoveNext()
            End While
            'Need to add timesheet deductions here
            AddAdditionsDeductions()
            For Each TimeSheetID As String In CompletedTimesheets
                Dim TimeSheet As New PayrollTimesheet
                TimeSheet.TimesheetID = TimeSheetID
                If PayrollTimesheetController.LoadDeductions(m_Conn, TimeSheet) Then
                    For counter As Integer = 0 To TimeSheet.Deductions.Count - 1
                        Dim Deduction As TimesheetDeduction = TimeSheet.Deductions(counter)
                        ' Each timesheet deduction's rate is passed as both rate and amount, with
                        ' quantity 0 and no job or job class, through the same item lookup as any
                        ' other deduction.
                        Call AddAddDeduct(Deduction.ItemID, Deduction.Name, Deduction.Rate, 0, Deduction.Rate, "", "", Deduction.DeptID)
                    Next
                End If
                TimeSheet.Dispose()
                TimeSheet = Nothing
            Next
            ' Taxes come last because ApplyTaxes links each tax only to the earnings already in
            ' m_Earnings.
            If Not AddTaxes() Then
                Return False
            Else
                Try
                    ' Any exception from the calculation is caught and ignored, so the function
                    ' still returns True once taxes were added.
                    SolveTia.Controllers.PayrollCheck.Calculate(m_Check, m_Log)
                Catch ex As Exception

                End Try
                Return True
            End If
        Catch ex As Exception
            m_Err = ex.Message
            Return False
        End Try
    End Function
#End Region
    ''' <summary>
    ''' Each log line is followed by CRLF, including the last one. The result is an empty string
    ''' when nothing was logged, and the value is a String despite the Object type.
    ''' </summary>
    Public ReadOnly Property Log() As Object
        Get
            Dim LogText As New System.Text.StringBuilder
            For Each row As String In m_Log
                LogText.Append(row & vbCrLf)
            Next
            Return LogText.ToString
        End Get
    End Property

#Region "AddWage"
    ''' <summary>
    ''' Copies the current employee number, name, address and pay period type onto the check. EmpNo
    ''' and PayPeriodType must therefore be set before ProcessTimesheets calls this.
    ''' </summary>
    Public Sub SetCheckProperties()
        'Need to set the employee number and pay period here.
        With m_Check
            .EmployeeNumber = m_EmpNo
            .EmployeeName = m_EmpName
            .EmployeeAddress = m_EmpAddress
            .PayPeriodType = m_PeriodType
        End With

    End Sub
    ''' <summary>
    ''' Adds a wage earning built from explicit values. Account, pay type and pay sub-type come from
    ''' the item's PRPayItem row. Nothing is added when PayItemID is Nothing or the item is not
    ''' found. The reporting type is always CalendarYear, and Amount is set on the earning after
    ''' construction.
    ''' </summary>
    Public Sub AddWage(ByVal PayItemID As String, ByVal PayItemName As String, ByVal JobID As String, ByVal JobClassID As String, ByVal DeptID As String, ByVal Hours As Double, ByVal Rate As Double, ByVal WorkComp As String, ByVal WorkCompRate As Double, ByVal Amount As Double,
                       Optional ByVal ExcludeWrite As Boolean = False, Optional ByRef TimeEntryList As Object = Nothing)
        Dim AccountID As String = ""
        Dim PayType As PRPayType = PRPayType.None
        Dim PayTypeSub As PRPayTypeSub = PRPayTypeSub.None
        If Not PayItemID Is Nothing Then
            m_rsPayItems.Filter = "ItemID = '" & PayItemID & "'"
            If Not m_rsPayItems.EOF Then
                AccountID = m_rsPayItems.Fields("AccountID").Value
                PayType = m_rsPayItems.Fields("PayType").Value
                PayTypeSub = m_rsPayItems.Fields("PayTypeSub").Value
                Dim Earning As New Models.PayrollEarningModel(Hours, Rate, PayItemID, PayItemName, JobID, JobClassID, DeptID, AccountID, Models.PayrollEarningModel.PRItemType.Wage, PayType, PayTypeSub, 0, 0, 0, "", "", WorkComp, WorkCompRate, Models.PayrollEarningModel.PRReportingType.CalendarYear, ExcludeWrite)
                Earning.TimeEntryIDList = TimeEntryList
                Earning.Amount = Amount
                m_Check.Earnings.Add(Earning)
                m_Earnings.Add(Earning)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds one addition, benefit or deduction. The employee's EmployeePay row for the item
    ''' supplies limit, limit type and year-to-date balance when it exists. Otherwise the item
    ''' catalog supplies account, type and vendor, with limit and balance of 0.
    ''' </summary>
    Public Sub AddAddDeduct(ByVal PayItemID As String, ByVal PayItemName As String, ByVal Rate As Double, ByVal Quan As Double, ByVal Amount As Double, ByVal JobID As String, ByVal JobClassID As String, ByVal DeptID As String, Optional ByVal ExcludeWrite As Boolean = False)
        Dim AccountID As String = ""
        Dim CompanyPaidAccountID As String = ""
        Dim ItemType As PRItemType = PRItemType.Addition
        If Not PayItemID Is Nothing Then
            m_rsAddDeduct.Filter = "PayItemID = '" & PayItemID & "' and EmpNo = '" & modADOLib.SQLStr(EmpNo) & "'"
            Dim ReportingType As Models.PayrollEarningModel.PRReportingType
            If Not m_rsAddDeduct.EOF Then
                Dim LimitType As PRLimitType = m_rsAddDeduct.Fields("LimitType").Value
                Dim Balance As Double = 0
                ' A balance is looked up only for annual limits with a nonzero limit; otherwise it
                ' stays 0. It is the year-to-date journal total for this employee and item.
                If LimitType = PRLimitType.Annual And Not m_rsAddDeduct.Fields("Limit").Value = 0 Then
                    m_rsBalance.Filter = "EmpNo = '" & modADOLib.SQLStr(m_EmpNo) & "' and PayItemID = '" & modADOLib.SQLStr(m_rsAddDeduct.Fields("PayItemID").Value) & "'"
                    If Not m_rsBalance.EOF Then
                        Balance = m_rsBalance.Fields("Amount").Value
                    End If
                End If
                Dim VendorID As String = m_rsAddDeduct.Fields("VendorID").Value
                Dim AddDeductType As Models.PayrollEarningModel.PRAdditionDeductionType = m_rsAddDeduct.Fields("AddDeductType").Value
                Dim Limit As Double = m_rsAddDeduct.Fields("Limit").Value
                AccountID = m_rsAddDeduct.Fields("AccountID").Value
                CompanyPaidAccountID = m_rsAddDeduct.Fields("CompanyExpenseAccount").Value
                ItemType = m_rsAddDeduct.Fields("ItemType").Value
                ReportingType = m_rsAddDeduct.Fields("ReportingType").Value
                ' A declining-balance item whose limit rounds to 0 cents adds nothing. For
                ' example, a limit of 0.004 gives CLng(0.4) = 0 and is skipped, while 0.01 gives 1
                ' and is added.
                If Not (LimitType = PRLimitType.DecliningBalance And CLng(Limit * 100) = 0) Then
                    Dim Earning As New Models.PayrollEarningModel(Quan, Rate, PayItemID, PayItemName, JobID, JobClassID, DeptID, AccountID, ItemType, Models.PayrollEarningModel.PRPayType.None, Models.PayrollEarningModel.PRPayTypeSub.None, AddDeductType, Limit, Balance, CompanyPaidAccountID, VendorID, "", 0, ReportingType, ExcludeWrite)
                    Earning.Amount = Amount
                    m_Check.Earnings.Add(Earning)
                    m_Earnings.Add(Earning)
                End If
            Else
                'Need to check the add/deduct list if it is not in the EmployeePay recordset
                m_rsAddDeductItem.Filter = "ItemID = '" & PayItemID & "'"
                If Not m_rsAddDeductItem.EOF Then
                    Dim VendorID As String = m_rsAddDeductItem.Fields("VendorID").Value
                    Dim AddDeductType As Models.PayrollEarningModel.PRAdditionDeductionType = m_rsAddDeductItem.Fields("AddDeductType").Value
                    AccountID = m_rsAddDeductItem.Fields("AccountID").Value
                    CompanyPaidAccountID = m_rsAddDeductItem.Fields("CompanyExpenseAccount").Value
                    ItemType = m_rsAddDeductItem.Fields("ItemType").Value
                    ReportingType = m_rsAddDeductItem.Fields("ReportingType").Value
                    Dim Earning As New Models.PayrollEarningModel(Quan, Rate, PayItemID, PayItemName, JobID, JobClassID, DeptID, AccountID, ItemType, Models.PayrollEarningModel.PRPayType.None, Models.PayrollEarningModel.PRPayTypeSub.None, AddDeductType, 0, 0, CompanyPaidAccountID, VendorID, "", 0, ReportingType, ExcludeWrite)
                    Earning.Amount = Amount
                    m_Check.Earnings.Add(Earning)
                    m_Earnings.Add(Earning)
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Turns each of the employee's standing addition, benefit and deduction rows into an earning.
    ''' The quantity is 0 (the Amount local), the rate comes from EmployeePay, and there is no job
    ''' class. The same annual balance and declining-balance skip rules apply as in AddAddDeduct.
    ''' </summary>
    Public Sub AddAdditionsDeductions()
        m_rsAddDeduct.Filter = "EmpNo = '" & modADOLib.SQLStr(m_EmpNo) & "'"
        While Not m_rsAddDeduct.EOF
            Dim Balance As Double = 0
            Dim Amount As Double = 0
            Dim LimitType As PRLimitType = m_rsAddDeduct.Fields("LimitType").Value
            If LimitType = PRLimitType.Annual And Not m_rsAddDeduct.Fields("Limit").Value = 0 Then
                m_rsBalance.Filter = "EmpNo = '" & modADOLib.SQLStr(m_EmpNo) & "' and PayItemID = '" & modADOLib.SQLStr(m_rsAddDeduct.Fields("PayItemID").Value) & "'"
                If Not m_rsBalance.EOF Then
                    Balance = m_rsBalance.Fields("Amount").Value
                End If
            End If
            Dim AddDeductType As Models.PayrollEarningModel.PRAdditionDeductionType = m_rsAddDeduct.Fields("AddDeductType").Value
            Dim Limit As Double = m_rsAddDeduct.Fields("Limit").Value
            Dim ReportingType2 As Models.PayrollEarningModel.PRReportingType = m_rsAddDeduct.Fields("ReportingType").Value
            If Not (LimitType = PRLimitType.DecliningBalance And CLng(Limit * 100) = 0) Then
                Dim Earning As New Models.PayrollEarningModel(Amount, m_rsAddDeduct.Fields("Rate").Value, m_rsAddDeduct.Fields("PayItemID").Value, m_rsAddDeduct.Fields("PayItemName").Value, m_rsAddDeduct.Fields("PayJobID").Value, "", m_rsAddDeduct.Fields("PayDeptID").Value, m_rsAddDeduct.Fields("AccountID").Value, m_rsAddDeduct.Fields("ItemType").Value, Models.PayrollEarningModel.PRPayType.None,
                                                              Models.PayrollEarningModel.PRPayTypeSub.None, AddDeductType, Limit, Balance, m_rsAddDeduct.Fields("CompanyExpenseAccount").Value, m_rsAddDeduct.Fields("VendorID").Value, "", 0, ReportingType2)
                m_Check.Earnings.Add(Earning)
                m_Earnings.Add(Earning)
            End If
            m_rsAddDeduct.MoveNext()
        End While
    End Sub
#End Region
#Region "AddTaxes"
    ''' <summary>
    ''' Description: Add taxes to the check based on employee number
    ''' </summary>
    ''' <remarks></remarks>
    ''' <revision>
    '''           date:       02-10-11
    '''</revision>
    Public Function AddTaxes() As Boolean
        Try
            ' A tax already on m_Check is neither re-added nor put into m_Taxes, so ApplyTaxes
            ' links only the taxes added in this call.
            m_Taxes.Clear()
            m_rsTax.Filter = ""
            m_rsTax.Filter = "EmpNo = '" & modADOLib.SQLStr(m_EmpNo) & "'"
            While Not m_rsTax.EOF
                ' Because m_rsTax repeats a tax once per apply item, this count keeps only the
                ' first row for each PayItemID on the check.
                Dim count As Object = m_Check.Taxes.Where(Function(n As Models.PayrollTaxModel) n.PayItemID.Equals(m_rsTax.Fields("PayItemID").Value)).Count
                If count = 0 Then
                    Dim Tax As New Models.PayrollTaxModel
                    Call SetTaxValues(Tax, m_rsTax)
                    m_Check.Taxes.Add(Tax)
                    m_Taxes.Add(Tax)
                End If
                m_rsTax.MoveNext()
            End While
            If Not ApplyTaxes() Then
                Return False
            End If
        Catch ex As Exception
            m_Err = "Add taxes: " & ex.Message
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' This sub procedure adds a specific tax by item ID
    ''' </summary>
    ''' <param name="ItemID"></param>
    ''' <remarks></remarks>
    ''' <history></history>
    ''' <revision date="08-07-09">Converted from vb6</revision>
    Public Sub AddTax(ByVal ItemID As String, ByVal Amount As Double)
        If Not ItemID Is Nothing Then
            m_rsTax.Filter = ""
            m_rsTax.Filter = "EmpNo = '" & modADOLib.SQLStr(m_EmpNo) & "' and PayItemID = '" & ItemID & "'"
            If Not m_rsTax.EOF Then
                Dim Tax As New Models.PayrollTaxModel
                If SetTaxValues(Tax, m_rsTax) Then
                    Tax.Amount = Amount
                    m_Check.Taxes.Add(Tax)
                    m_Taxes.Add(Tax)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The parameter shadows the m_EmpNo field. A query for the employee's non-company-paid tax
    ''' items with the given reporting type is opened and closed on each call. Only the first item
    ''' by ProcessOrder is used, and its year-to-date journal amount is returned negated, or 0 when
    ''' there is none.
    ''' </summary>
    Private Function CalculateYTDTax(ByVal m_EmpNo As String, ByVal ReportingType As Models.PayrollEarningModel.PRReportingType) As Double
        Dim YTDAmount As Double = 0
        Dim rsTax2 As New Recordset
        rsTax2.Open("SELECT EmployeePay.EmpNo, PayItemID, Allowances, SecAllowances, Additional, MaritalStatus, ApplyItemID, PRPayItem.Name AS PayItemName, PRPayItem.ITemType, TaxBase, TaxMethod, FormulaName, [Formula], VendorID, AccountID, TaxPercent, Limit, LimitType, CompanyPaid, CompanyExpenseAccount, ReportingType" &
                       " FROM ((EmployeePay INNER JOIN Employee ON EmployeePay.EmpNo = Employee.EmpNo)" &
                       " INNER JOIN PRPayItemApply ON EmployeePay.PayItemID = PRPayItemApply.ItemID)" &
                       " INNER JOIN PRPayItem ON PRPayItemApply.ItemID = PRPayItem.ItemID" &
                       " WHERE (PRPayItem.ItemType = " & PRItemType.Tax & " or PRPayItem.ItemType = " & PRItemType.CompanyPaidTax & " or PRPayItem.ItemType = " & PRItemType.Reimbursement &
                    ") and EmployeePay.EmpNo = '" & modADOLib.SQLStr(m_EmpNo) & "' and ReportingType = " & ReportingType & " and CompanyPaid = 0 ORDER BY EmployeePay.EmpNo, ProcessOrder, PayItemID", m_Conn)
        If Not rsTax2.EOF Then
            m_rsBalance.Filter = "EmpNo = '" & modADOLib.SQLStr(m_EmpNo) & "' and PayItemID = '" & modADOLib.SQLStr(rsTax2.Fields("PayItemID").Value) & "'"
            If Not m_rsBalance.EOF Then
                ' The sign is flipped as in SetTaxValues, so a journal total of -1200 is returned
                ' as 1200.
                YTDAmount = -m_rsBalance.Fields("Amount").Value
            End If
        End If

        rsTax2.Close()
        Return YTDAmount
    End Function
    ''' <summary>
    ''' Copies the current row of the passed recordset, which shadows the m_rsTax field, into the
    ''' tax model and attaches year-to-date figures. It returns False only when an XML formula
    ''' cannot be parsed, with m_Err set.
    ''' </summary>
    Private Function SetTaxValues(ByRef obj As Models.PayrollTaxModel, ByVal m_rsTax As Recordset) As Boolean
        obj.PayItemID = m_rsTax.Fields("PayItemID").Value
        obj.PayItemName = m_rsTax.Fields("PayItemName").Value
        obj.AccountID = m_rsTax.Fields("AccountID").Value
        obj.MaritalStatus = m_rsTax.Fields("MaritalStatus").Value
        obj.TaxBase = m_rsTax.Fields("TaxBase").Value
        obj.TaxMethod = m_rsTax.Fields("TaxMethod").Value
        obj.TaxPercent = CDec(m_rsTax.Fields("TaxPercent").Value)
        obj.AddlWithholding = CDec(m_rsTax.Fields("Additional").Value)
        obj.Allowances = CInt(m_rsTax.Fields("Allowances").Value)
        obj.SecAllowances = CInt(m_rsTax.Fields("SecAllowances").Value)
        obj.ReportingType = m_rsTax.Fields("ReportingType").Value
        obj.DeptID = m_rsTax.Fields("PayDeptID").Value
        obj.JobID = m_rsTax.Fields("PayJobID").Value
        If obj.TaxMethod = Models.PayrollTaxModel.PRTaxMethod.PercentGross Then
            'Need to check the formula name to make sure it is the other type
            Dim FormulaText As String = ""
            Dim Rounded As Boolean = False
            ' Formulas are cached by FormulaName for the life of this object, so later employees
            ' with the same formula name reuse the parsed text and rounding flag.
            If m_Formulas.Contains(m_rsTax.Fields("FormulaName").Value) Then
                Dim Formula As TaxFormulaItem = m_Formulas.Item(m_rsTax.Fields("FormulaName").Value)
                FormulaText = Formula.Formula
                Rounded = Formula.Round
            Else
                'Need to use the normal code here
                Dim Formula As String = m_rsTax.Fields("Formula").Value
                ' Formula text starting with "<Tax>" is an XML document whose Formula and Round
                ' elements are read. Any other text is used as the formula itself, without
                ' rounding.
                If Mid(Formula, 1, 5) = "<Tax>" Then
                    Try
                        Dim m_XMLDoc As New XmlDocument
                        ' With no resolver, LoadXml does not fetch external resources referenced
                        ' by the document.
                        m_XMLDoc.XmlResolver = Nothing
                        Call m_XMLDoc.LoadXml(Formula)
                        FormulaText = GetXMLStringItem(m_XMLDoc.FirstChild, "Formula")
                        Rounded = GetXMLBoolItem(m_XMLDoc.FirstChild, "Round")
                    Catch ex As Exception
                        m_Err = ex.Message
                        Return False
                    End Try
                Else
                    FormulaText = Formula
                    Rounded = False
                    'Need to add the item to the hash table
                End If
                ' The Contains check above ensures this key is new, so Hashtable.Add does not
                ' throw on a duplicate.
                m_Formulas.Add(m_rsTax.Fields("FormulaName").Value, New TaxFormulaItem(FormulaText, Rounded))
            End If
            obj.Formula = FormulaText
            obj.Rounded = Rounded
        End If
        obj.Limit = m_rsTax.Fields("Limit").Value
        obj.LimitType = m_rsTax.Fields("LimitType").Value
        ' Both year-to-date figures stay 0 when the employee has no journal rows for the item this
        ' year.
        obj.Current = 0
        obj.TaxableYTD = 0
        ' The balance rows are grouped by reporting type as well, so this filter can match several
        ' rows; only the first row is read.
        m_rsBalance.Filter = "EmpNo = '" & modADOLib.SQLStr(m_EmpNo) & "' and PayItemID = '" & modADOLib.SQLStr(m_rsTax.Fields("PayItemID").Value) & "'"
        If Not m_rsBalance.EOF Then
            obj.Current = -m_rsBalance.Fields("Amount").Value
            obj.TaxableYTD = m_rsBalance.Fields("TaxableAmount").Value
        End If
        'Need to test for reporting type here
        If obj.ReportingType = Models.PayrollEarningModel.PRReportingType.OneTimeDistribution Then
            m_rsBalance.Filter = "EmpNo = '" & modADOLib.SQLStr(m_EmpNo) & "' and PayReportingType = '" & CInt(Models.PayrollEarningModel.PRReportingType.Medicare) & "'"
            If Not m_rsBalance.EOF Then
                obj.TaxableYTD = m_rsBalance.Fields("TaxableAmount").Value
            End If
        End If
        obj.VendorID = m_rsTax.Fields("VendorID").Value
        obj.CompanyAccountID = m_rsTax.Fields("CompanyExpenseAccount").Value
        ' The extra year-to-date queries run only when the formula text contains the matching
        ' placeholder.
        If obj.TaxMethod = Models.PayrollTaxModel.PRTaxMethod.PercentGross Then
            If InStr(obj.Formula, "{FICAYTD}") > 0 Then
                obj.FICAYTD = CalculateYTDTax(m_EmpNo, Models.PayrollEarningModel.PRReportingType.FICA)
            End If
            If InStr(obj.Formula, "{MedicareYTD}") > 0 Then
                obj.MedicareYTD = CalculateYTDTax(m_EmpNo, Models.PayrollEarningModel.PRReportingType.Medicare)
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' The last error message, returned by ErrorDescription. It is not cleared on success, so it
    ''' can hold a message from an earlier call.
    ''' </summary>
    Private m_Err As String = ""
    ''' <summary>
    ''' For each earning and each tax, m_rsTax is filtered on employee, tax item and apply item, and
    ''' the earning joins the tax's AppliesTo when a row exists. For example, 5 earnings and 4 taxes
    ''' mean 20 filter passes. AppliesTo is not emptied here, so each call appends again.
    ''' </summary>
    Public Function ApplyTaxes() As Boolean
        Try
            For Each Earning As Models.PayrollEarningModel In m_Earnings
                'Need to refilter the tax recordset to see which taxes are applicable
                For Each Tax As Models.PayrollTaxModel In m_Taxes
                    m_rsTax.Filter = "EmpNo = '" & modADOLib.SQLStr(m_EmpNo) & "' and PayItemID = '" & Tax.PayItemID & "' and ApplyItemID = '" & Earning.PayItemID & "'"
                    If Not m_rsTax.EOF Then
                        Tax.AppliesTo.Add(Earning)
                    End If
                Next
            Next
            Return True
        Catch ex As Exception
            m_Err = "Apply taxes: " & ex.Message
            Return False
        End Try
    End Function
#End Region
#Region "ProcessEarnings"


    ''' <summary>
    ''' Earnings added since the last reset; ApplyTaxes walks this list rather than
    ''' m_Check.Earnings.
    ''' </summary>
    Private m_Earnings As New List(Of Models.PayrollEarningModel)
    ''' <summary>
    ''' Taxes added by AddTaxes or AddTax since the last reset; ApplyTaxes links only these.
    ''' </summary>
    Private m_Taxes As New List(Of Models.PayrollTaxModel)
    ''' <summary>
    ''' Weekly until PayPeriodType is set; SetCheckProperties copies it onto the check.
    ''' </summary>
    Private m_PeriodType As modPayrollEnum.PRPayPeriodType = PRPayPeriodType.Weekly
    Public Property PayPeriodType() As PRPayPeriodType
        Set(value As PRPayPeriodType)
            m_PeriodType = value
        End Set
        Get
            Return m_PeriodType
        End Get
    End Property
    ''' <summary>
    ''' Cache from FormulaName to TaxFormulaItem, filled by SetTaxValues and emptied only by
    ''' Dispose.
    ''' </summary>
    Private m_Formulas As New Hashtable

#Region "Error"
    Public Function ErrorDescription() As String
        Return m_Err
    End Function
#End Region
    ''' <summary>
    ''' The full name built by the EmpNo setter, with an empty middle name left out.
    ''' </summary>
    Public ReadOnly Property EmpName As String
        Get
            Return m_EmpName
        End Get
    End Property

    ''' <summary>
    ''' Empties the earnings and taxes both here and on the check, so m_Check must be set. Cached
    ''' formulas and loaded balances are kept.
    ''' </summary>
    Public Sub Clear()
        m_Earnings.Clear()
        m_Taxes.Clear()
        m_Check.Earnings.Clear()
        m_Check.Taxes.Clear()
    End Sub

    ''' <summary>
    ''' Holds a tax formula's text and its rounding flag, as cached in m_Formulas.
    ''' </summary>
    Private Class TaxFormulaItem
        Private m_Formula As String = ""
        Private m_Round As Boolean = False
        Public Sub New(ByVal Formula As String, ByVal Round As Boolean)
            m_Formula = Formula
            m_Round = Round
        End Sub

        Public Property Formula() As String
            Set(value As String)
                m_Formula = value
            End Set
            Get
                Return m_Formula
            End Get
        End Property

        Public Property Round() As Boolean
            Set(value As Boolean)
                m_Round = value
            End Set
            Get
                Return m_Round
            End Get
        End Property
    End Class

    Public Sub SetProperties(ByRef Prop As RENBEDORProperties)
        m_Prop = Prop
    End Sub

    ''' <summary>
    ''' Forces the year-to-date balances to be queried again for the same check date. Closing the
    ''' recordset makes the DateOfCheck setter's closed-state test true. It expects balances to be
    ''' loaded already, since closing an already closed ADO recordset raises an error.
    ''' </summary>
    Public Sub ResetBalance()
        m_rsBalance.Close()
        DateOfCheck = m_DateOfPayroll
    End Sub
#End Region

End Class
