' Builds the checks of a payroll run. ProcessEmployee sets up one PayrollProcessCheckNew
' calculator from the run's start, end and check dates, period type and login. It then walks the
' selected employees, has the calculator work out each employee's check model, and keeps those
' with a non-zero gross after ToCheck turns them into PayrollCalculateCheck objects. Process is
' the call for all employees; frmPayrollCheck calls ProcessEmployee for a single employee. The
' run's dates and period type must be set before either call. When no check is kept the user is
' told and False is returned; otherwise FillChecks lists them.
Option Strict Off
Option Explicit On

Partial Friend Class frmPayrollProcessChecks

    ''' <summary>
    ''' Works out a check for every employee with unprocessed time, pay items or salary in the
    ''' period (PayrollProcessCheckNew) and lists them; False when there is none.
    ''' </summary>
    Public Function Process() As Boolean
        ' An empty employee number selects every active employee of the run's pay period type.
        Return ProcessEmployee("")
    End Function

    ''' <summary>Process for one employee (all employees of the pay period type when EmpNo is empty).</summary>
    Public Function ProcessEmployee(ByVal EmpNo As String) As Boolean
        Dim calc As New PayrollProcessCheckNew
        calc.SetConnection(m_Conn)
        calc.DateStart = m_dDateStart
        ' The calculator is given the day after the run's end date, not the end date itself.
        calc.DateEnd = m_dDateEnd.AddDays(1)
        calc.DateOfCheck = m_dCheckDate
        calc.PayPeriodType = m_ePeriodType
        calc.LoginID = m_szServiceLogin
        calc.Initialize()
        ' The list is cleared so that each call replaces the checks of any earlier call instead of
        ' adding to them.
        m_Checks.Clear()
        Dim rs As SolveTia.Recordset
        ' A single employee is chosen by number alone, whatever its Inactive flag or pay period
        ' type.
        If EmpNo.Length > 0 Then
            rs = OpenParams(m_Conn, "SELECT [EmpNo] FROM [Employee] WHERE [EmpNo] = ?", EmpNo)
        Else
            rs = OpenParams(m_Conn, "SELECT [EmpNo] FROM [Employee] WHERE [Inactive] = 0 AND [PayPeriodType] = ? ORDER BY [EmpNo]", CInt(m_ePeriodType))
        End If
        Do While Not rs.EOF
            ' Each employee gets a fresh model so that amounts never carry over from the previous
            ' one.
            calc.PayrollCheck = New SolveTia.Models.PayrollCheckModel
            calc.EmpNo = rs.Fields("EmpNo").Value
            ' ProcessTimesheets adds the wages, additions, deductions and taxes and works the check out.
            If calc.ProcessTimesheets() AndAlso calc.PayrollCheck.GrossAmount <> 0 Then AddCheck(ToCheck(calc.PayrollCheck))
            rs.MoveNext()
        Loop
        rs.Close()
        calc.Dispose()
        If m_Checks.Count = 0 Then
            ShowMessageBox("There is nothing to pay for the period " & m_dDateStart.ToShortDateString & " to " & m_dDateEnd.ToShortDateString & ".", MsgBoxStyle.Information, "Process Payroll")
            Return False
        End If
        FillChecks()
        Return True
    End Function

    ''' <summary>
    ''' Copies the calculator's model into the check classes the form works with. The With
    ''' initializer sets Amount after the constructor has run, so the model's amount is the one
    ''' kept. JobID and DeptID are joined with "" so that Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function ToCheck(ByVal m As SolveTia.Models.PayrollCheckModel) As PayrollCalculateCheck
        Dim c As New PayrollCalculateCheck
        c.EmployeeNumber = m.EmployeeNumber
        c.EmployeeName = m.EmployeeName
        c.EmployeeAddress = m.EmployeeAddress
        c.PayPeriodType = CInt(m.PayPeriodType)
        For Each e As SolveTia.Models.PayrollEarningModel In m.Earnings
            Dim pe As New PayrollEarning(e.Quantity, e.Rate, e.PayItemID, e.PayItemName, e.JobID, e.JobClassID, e.DeptID, e.AccountID, e.PayItemType, e.PayType, e.PayTypeSub, e.PayAddDedType,
                                         e.Limit, e.Current, e.CompanyAccountID, e.VendorID, e.WorkCompID, e.WorkCompRate, e.ReportingType, e.ExcludeWrite) With {.SalaryPercentage = e.SalaryPercentage, .Amount = e.Amount}
            pe.TimeEntryIDList = e.TimeEntryIDList
            c.AddEarning(pe)
        Next
        For Each t As SolveTia.Models.PayrollTaxModel In m.Taxes
            Dim pt As New PayrollTax With {.PayItemID = t.PayItemID, .PayItemName = t.PayItemName, .Amount = t.Amount, .Taxable = t.Taxable, .ReportingType = t.ReportingType, .AccountID = t.AccountID,
                                           .CompanyAccountID = t.CompanyAccountID, .VendorID = t.VendorID, .JobID = t.JobID & "", .DeptID = t.DeptID & ""}
            c.AddTax(pt)
        Next
        Return c
    End Function

End Class
