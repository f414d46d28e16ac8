' Shows the calculated payroll checks for one period in a grid, lets the user edit them, and posts
' the ticked ones to the ledger, with optional direct deposit and prenotification files. Callers
' set the connection, the properties and the period values, add checks with AddCheck and then call
' FillChecks. m_Checks and the grid stay in step, so check i is shown on grid row i + 1.
' FillRowValues fills one row, and TotalRows rebuilds the grand total and the reporting-type
' summary after every change. GenerateChecks writes one journal transaction per ticked row inside
' a single database transaction.
Imports ADODB
Imports System.IO
Imports C1.Win.C1FlexGrid
Friend Class frmPayrollProcessChecks
    ''' <summary>
    ''' Connection handed in by SetConnection. It is used for the ledger transaction, the direct
    ''' deposit query and the time entry updates, and is passed on to the check editor and check
    ''' printing forms.
    ''' </summary>
    Private m_Conn As SolveTia.DatabaseConnection
    ''' <summary>
    ''' Company settings used for direct deposit, the allocation account and the effective date
    ''' offset. FinalizeDDRecord reloads and saves them.
    ''' </summary>
    Private m_Prop As ESCProperties
    ''' <summary>
    ''' Ledger account credited with each check's net pay in GenerateChecks, and given to check
    ''' printing as its default account.
    ''' </summary>
    Private m_BankAccount As String = ""
    ''' <summary>
    ''' Calculated checks in grid order. Entry i belongs to grid row i + 1 because row 0 is the
    ''' header, and every lookup by fg.Row - 1 or x - 1 depends on this.
    ''' </summary>
    Private m_Checks As New ArrayList
    Private m_szFinPeriod As String = ""
    Private m_dDateStart As Date
    Private m_dDateEnd As Date
    Private m_ePeriodType As modPayrollEnum.PRPayPeriodType
    Private m_dCheckDate As Date
    Private m_szServiceLogin As String = ""
    Private m_szCurrentUser As String = ""
    ''' <summary>
    ''' Becomes True only when the Prenotification tool is clicked. While it is False,
    ''' GenerateChecks builds no deposit object and adds no deposit records.
    ''' </summary>
    Private m_DirectDeposit As Boolean = False
    ''' <summary>
    ''' Grid row count (header plus one row per check), recorded before totals are added. TotalRows
    ''' trims back to it, and GenerateChecks and CreatePrenotificationFile treat rows 1 to this
    ''' value minus 1 as check rows. It is zero until the first TotalRows call.
    ''' </summary>
    Private m_RowsWhenTotalling As Integer = 0
    ''' <summary>
    ''' Bold string style with no format. It is applied to summary cells that hold text in columns
    ''' typed for numbers or check boxes.
    ''' </summary>
    Private m_csUnformatted As CellStyle

    ''' <summary>
    ''' Plain pass-through properties. Their values are handed on to the check editor, the journal
    ''' and check printing.
    ''' </summary>
    Public Property CurrentUser() As String
        Get
            CurrentUser = m_szCurrentUser
        End Get
        Set(ByVal Value As String)
            m_szCurrentUser = Value
        End Set
    End Property

    Public Property BankAccount() As String
        Get
            BankAccount = m_BankAccount
        End Get
        Set(ByVal Value As String)
            m_BankAccount = Value
        End Set
    End Property

    Public Property ServiceLogin() As String
        Get
            ServiceLogin = m_szServiceLogin
        End Get
        Set(ByVal Value As String)
            m_szServiceLogin = Value
        End Set
    End Property

    ''' <summary>
    ''' Shows a fixed critical message box about the newer processing code. The two logs it reads
    ''' are not shown to the user.
    ''' </summary>
    Private Sub DisplayDoesNotMatch(ByVal objProcess As PayrollProcessCheck, ByVal objProcessNew As PayrollProcessCheckNew)
        Dim szText1 As String = objProcess.PayrollCheck.Log
        Dim szText2 As String = objProcessNew.Log

        Call ShowMessageBox("An error occurred in new process payroll code.  This should not affect anything... only the programmers care.  Please let Fabrikam know.", MsgBoxStyle.Critical, "Error")
    End Sub

    ''' <summary>
    ''' Keeps the caller's connection. It must be set before Open or Generate Checks, which pass it
    ''' on or use it directly.
    ''' </summary>
    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
        m_Conn = Conn
    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Prop = Prop
    End Sub

    ''' <summary>
    ''' Check date used as each journal transaction's date and passed to the check editor.
    ''' </summary>
    Public Property CheckDate() As Date
        Get
            CheckDate = m_dCheckDate
        End Get
        Set(ByVal Value As Date)
            m_dCheckDate = Value
        End Set
    End Property

    Public Property PeriodType() As modPayrollEnum.PRPayPeriodType
        Get
            PeriodType = m_ePeriodType
        End Get
        Set(ByVal Value As modPayrollEnum.PRPayPeriodType)
            m_ePeriodType = Value
        End Set
    End Property

    Public Property FinPeriod() As String
        Get
            FinPeriod = m_szFinPeriod
        End Get
        Set(ByVal Value As String)
            m_szFinPeriod = Value
        End Set
    End Property

    ''' <summary>
    ''' Start of the pay period. Together with DateEnd it gives the pay-week count and the memo date
    ''' range.
    ''' </summary>
    Public Property DateStart() As Date
        Get
            DateStart = m_dDateStart
        End Get
        Set(ByVal Value As Date)
            m_dDateStart = Value
        End Set
    End Property

    ''' <summary>
    ''' End bound of the period, one day past its last day, since PeriodEndingDate subtracts a day
    ''' from it.
    ''' </summary>
    Public Property DateEnd() As Date
        Get
            DateEnd = m_dDateEnd
        End Get
        Set(ByVal Value As Date)
            m_dDateEnd = Value
        End Set
    End Property

    ''' <summary>
    ''' Appends in the order the grid will show. Call this before FillChecks, which is what puts the
    ''' check on screen.
    ''' </summary>
    Public Sub AddCheck(ByRef Check As PayrollCalculateCheck)
        m_Checks.Add(Check)
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from m_Checks: cuts it back to the header row, adds one row per check,
    ''' then totals.
    ''' </summary>
    Public Sub FillChecks()
        Dim r As C1.Win.C1FlexGrid.Row
        Dim check As PayrollCalculateCheck

        fg.Rows.Count = 1

        For Each check In m_Checks
            r = fg.Rows.Add
            ' A check starts ticked only when its net amount is above zero. A check netting 0 or
            ' less starts unticked, and FillRowValues shows zeros for it.
            If check.NetAmount > 0 Then r.Item("Generate") = True Else r.Item("Generate") = False
            FillRowValues(r, check, r.Item("Generate"))
        Next

        ' Totals must follow the fill, because TotalRows records the current row count as the
        ' boundary of the check rows.
        TotalRows()

    End Sub

    ''' <summary>
    ''' Running company and employee totals for one reporting type, built by AddCompanyTotals.
    ''' Amounts are stored with their sign reversed.
    ''' </summary>
    Private Class ReportingTotals
        Public ReportingType As SolveTia.Models.PayrollEarningModel.PRReportingType = 0
        Public CompanyAmount As Double = 0
        Public EmployeeAmount As Double = 0

        ''' <summary>
        ''' Looks up the display name for ReportingType in the name/value arrays that JournalEntry
        ''' fills by reference. Returns an empty string when no value matches.
        ''' </summary>
        Public Function ReportingName() As String

            Dim Names() As String
            Dim Values() As Integer
            Dim szName As String

            szName = ""

            ReDim Names(0)
            ReDim Values(0)

            Dim j As New JournalEntry

            j.ReturnPRRptTypeNameValuePairs(Names, Values)
            j.Dispose()

            ' The first matching value wins if a value appears more than once.
            For x = 0 To Values.Length - 1
                If Values(x) = ReportingType Then
                    Return Names(x)
                End If
            Next
            Return ""
        End Function
    End Class

    ''' <summary>
    ''' Rebuilds everything below the check rows. For example, with 5 checks the grid has 6 rows, so
    ''' the grand total lands on row 6 and the reporting-type summary follows it.
    ''' </summary>
    Private Sub TotalRows()
        fg.Subtotal(AggregateEnum.Clear)
        ' Subtotal Clear removes only the grid's own subtotal rows. The plain rows added by
        ' AddCompanyTotals are therefore removed here by trimming back to the count saved on the
        ' previous call. The first call skips this because the count is still 0.
        If m_RowsWhenTotalling > 0 Then
            While fg.Rows.Count <> m_RowsWhenTotalling
                fg.Rows.Remove(fg.Rows.Count - 1)
            End While
        End If
        ' Saved before any total rows exist, so it marks the end of the check rows for later trims
        ' and for the posting loops.
        m_RowsWhenTotalling = fg.Rows.Count

        fg.SubtotalPosition = SubtotalPositionEnum.BelowData


        ' A Sum with group column -1 totals the whole grid into one grand total row. Each call
        ' sums one column by position, so columns 3 to 15 are addressed by index rather than by
        ' name.
        fg.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Sum, -1, -1, 3, "")
        fg.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Sum, -1, -1, 4, "")
        fg.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Sum, -1, -1, 5, "")
        fg.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Sum, -1, -1, 6, "")
        fg.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Sum, -1, -1, 7, "")
        fg.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Sum, -1, -1, 8, "")
        fg.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Sum, -1, -1, 9, "")
        fg.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Sum, -1, -1, 10, "")
        fg.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Sum, -1, -1, 11, "")
        fg.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Sum, -1, -1, 12, "")
        fg.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Sum, -1, -1, 13, "")
        fg.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Sum, -1, -1, 14, "")
        fg.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Sum, -1, -1, 15, "")

        ' The grand total row is the last row at this point, so its Employee cell gets the label.
        fg.Item(fg.Rows.Count - 1, "Employee") = "Employee Totals"

        AddCompanyTotals()
    End Sub

    ''' <summary>
    ''' Builds the summary below the grand total: one row per reporting type found in the ticked
    ''' checks' earnings and taxes, split into company and employee amounts, then an overall row.
    ''' The Net Pay, RegHr and Gross Pay columns are reused for Total, Company and Employee. Amounts
    ''' are negated, so an employee earning of 100 shows as -100 under Employee and Total.
    ''' </summary>
    Private Sub AddCompanyTotals()
        Dim ReportingTotalsList As New List(Of ReportingTotals)
        Dim r As Row
        Dim comptotal As Double
        Dim emptotal As Double

        ' Grid row x + 1 holds check x. The m_Checks.Count bound stops before the grand total row,
        ' and only rows ticked Generate contribute.
        For x = 0 To fg.Rows.Count - 2

            ' We avoid subtotal row by doing this...

            If x <= (m_Checks.Count - 1) And fg.Item(x + 1, "Generate") = True Then
                Dim check As PayrollCalculateCheck = CType(m_Checks(x), PayrollCalculateCheck)

                For Each earning As PayrollEarning In check.Earnings
                    ' Types are grouped after folding, but the skip test below checks the
                    ' earning's own type.
                    Dim rpttype As SolveTia.Models.PayrollEarningModel.PRReportingType = earning.ReportingType
                    Dim found As Boolean = False

                    ' Although called sick pay, this is really bonus sick pay...

                    If rpttype = 60 Then
                        ' Reporting type 60 is counted under 50, so both land in one summary row.
                        rpttype = 50
                    End If

                    ' We don't care about the tips...

                    If earning.ReportingType = 10 Then
                        ' Jumps past both the lookup and the new-entry step, so earnings of this
                        ' type appear in no summary row.
                        GoTo skipearn
                    End If

                    ' Linear search of the list. A non-empty CompanyAccountID decides whether the
                    ' amount counts as company or employee.
                    For Each check2 As ReportingTotals In ReportingTotalsList
                        If check2.ReportingType = rpttype Then
                            found = True
                            If earning.CompanyAccountID.Length > 0 Then
                                check2.CompanyAmount -= earning.Amount
                            Else
                                check2.EmployeeAmount -= earning.Amount
                            End If
                        End If
                    Next

                    ' The first time a type is seen it gets a new entry, so summary rows come out
                    ' in order of first appearance.
                    If found = False Then
                        Dim check2 As New ReportingTotals
                        check2.ReportingType = rpttype
                        If earning.CompanyAccountID.Length > 0 Then
                            check2.CompanyAmount = 0 - earning.Amount
                        Else
                            check2.EmployeeAmount = 0 - earning.Amount
                        End If
                        ReportingTotalsList.Add(check2)
                    End If
skipearn:
                Next

                For Each tax As PayrollTax In check.Taxes
                    Dim rpttype As SolveTia.Models.PayrollEarningModel.PRReportingType = tax.ReportingType
                    Dim found As Boolean = False

                    ' Several tax reporting types are folded together: 340 into 330, 355 and 351
                    ' into 350, and 180 into 320. Unlike earnings, no tax type is skipped.
                    If rpttype = 340 Then
                        rpttype = 330
                    ElseIf rpttype = 355 Then
                        rpttype = 350
                    ElseIf rpttype = 351 Then
                        rpttype = 350
                    ElseIf rpttype = 180 Then
                        rpttype = 320
                    End If

                    For Each check2 As ReportingTotals In ReportingTotalsList
                        If check2.ReportingType = rpttype Then
                            found = True
                            If tax.CompanyAccountID.Length > 0 Then
                                check2.CompanyAmount -= tax.Amount
                            Else
                                check2.EmployeeAmount -= tax.Amount
                            End If
                        End If
                    Next

                    If found = False Then
                        Dim check2 As New ReportingTotals
                        check2.ReportingType = rpttype
                        If tax.CompanyAccountID.Length > 0 Then
                            check2.CompanyAmount = 0 - tax.Amount
                        Else
                            check2.EmployeeAmount = 0 - tax.Amount
                        End If
                        ReportingTotalsList.Add(check2)
                    End If
                Next
            End If
        Next

        ' Blank spacer row. Its Employee, Generate and Deposit cells get the unformatted style.
        r = fg.Rows.Add
        fg.SetCellStyle(fg.Rows.Count - 1, fg.Cols.Item("Employee").Index, m_csUnformatted)
        fg.SetCellStyle(fg.Rows.Count - 1, fg.Cols.Item("Generate").Index, m_csUnformatted)
        fg.SetCellStyle(fg.Rows.Count - 1, fg.Cols.Item("Deposit").Index, m_csUnformatted)
        ' Heading row for the summary. The unformatted style lets text labels sit in the numeric
        ' and check box columns.
        r = fg.Rows.Add
        r.Item("Employee") = "Deductions/Tax"
        fg.SetCellStyle(fg.Rows.Count - 1, fg.Cols.Item("Generate").Index, m_csUnformatted)
        fg.SetCellStyle(fg.Rows.Count - 1, fg.Cols.Item("Deposit").Index, m_csUnformatted)
        fg.SetCellStyle(fg.Rows.Count - 1, fg.Cols.Item("Net Pay").Index, m_csUnformatted)
        fg.SetCellStyle(fg.Rows.Count - 1, fg.Cols.Item("Gross Pay").Index, m_csUnformatted)
        fg.SetCellStyle(fg.Rows.Count - 1, fg.Cols.Item("RegHr").Index, m_csUnformatted)
        r.Item("Net Pay") = "Total"
        r.Item("RegHr") = "Company"
        r.Item("Gross Pay") = "Employee"

        comptotal = 0
        emptotal = 0

        ' Each row's Total is Company plus Employee. For example, company -7.65 and employee -100
        ' give -107.65, and both parts also go into the overall sums.
        For Each total As ReportingTotals In ReportingTotalsList
            r = fg.Rows.Add
            fg.SetCellStyle(fg.Rows.Count - 1, fg.Cols.Item("Generate").Index, m_csUnformatted)
            fg.SetCellStyle(fg.Rows.Count - 1, fg.Cols.Item("Deposit").Index, m_csUnformatted)
            r.Item("Employee") = "  " & total.ReportingName
            r.Item("Net Pay") = total.CompanyAmount + total.EmployeeAmount
            r.Item("RegHr") = total.CompanyAmount
            r.Item("Gross Pay") = total.EmployeeAmount
            comptotal = comptotal + total.CompanyAmount
            emptotal = emptotal + total.EmployeeAmount
        Next

        ' Overall row, left without a label, summing every reporting type.
        r = fg.Rows.Add
        fg.SetCellStyle(fg.Rows.Count - 1, fg.Cols.Item("Generate").Index, m_csUnformatted)
        fg.SetCellStyle(fg.Rows.Count - 1, fg.Cols.Item("Deposit").Index, m_csUnformatted)
        r.Item("Net Pay") = comptotal + emptotal
        r.Item("RegHr") = comptotal
        r.Item("Gross Pay") = emptotal

        ReportingTotalsList.Clear()

    End Sub

    ''' <summary>
    ''' Writes one check's display values into row r. When Generate is False the money columns are
    ''' set to 0, so the grand total ignores the row. Otherwise earnings and taxes are bucketed into
    ''' the grid columns.
    ''' </summary>
    Private Sub FillRowValues(ByRef r As C1.Win.C1FlexGrid.Row, ByRef objCheck As PayrollCalculateCheck, ByVal Generate As Boolean)
        r.Item("Employee") = objCheck.EmployeeName & " " & objCheck.EmployeeNumber
        r.Item("Deposit") = objCheck.DirectDeposit
        If Generate Then
            r.Item("Net Pay") = objCheck.NetAmount
            r.Item("Gross Pay") = objCheck.GrossAmount

            Dim dRegularHr As Double = 0
            Dim dOvertimeHr As Double = 0
            Dim dRegularAmt As Double = 0
            Dim dOvertimeAmt As Double = 0
            Dim dSickAmt As Double = 0
            Dim dVacationAmt As Double = 0
            Dim dBonusAmt As Double = 0
            Dim dCommissionAmt As Double = 0
            Dim dAdditionAmt As Double = 0
            Dim dDeductionAmt As Double = 0
            Dim dTaxAmt As Double = 0

            ' Wage earnings go to Bonus or Commission by pay type. Hourly, salary and flat-amount
            ' pay split further by sub type, and only regular and overtime add hours. Other pay
            ' types and sub types appear in no column.
            For Each curEarning As PayrollEarning In objCheck.Earnings
                If curEarning.PayItemType = modPayrollEnum.PRItemType.Wage Then
                    Select Case curEarning.PayType
                        Case modPayrollEnum.PRPayType.Bonus
                            dBonusAmt += curEarning.Amount
                        Case modPayrollEnum.PRPayType.Commission
                            dCommissionAmt += curEarning.Amount
                        Case modPayrollEnum.PRPayType.Hourly, modPayrollEnum.PRPayType.Salary, modPayrollEnum.PRPayType.FlatAmount
                            Select Case curEarning.PayTypeSub
                                Case modPayrollEnum.PRPayTypeSub.Regular
                                    dRegularAmt += curEarning.Amount
                                    dRegularHr += curEarning.Quantity
                                Case modPayrollEnum.PRPayTypeSub.Overtime
                                    dOvertimeAmt += curEarning.Amount
                                    dOvertimeHr += curEarning.Quantity
                                Case modPayrollEnum.PRPayTypeSub.Sick
                                    dSickAmt += curEarning.Amount
                                Case modPayrollEnum.PRPayTypeSub.Vacation
                                    dVacationAmt += curEarning.Amount
                            End Select
                    End Select
                Else
                    ' We only want to add amounts to the employee column
                    If curEarning.CompanyAccountID.Length = 0 Then
                        ' Additions go to the Additions column. Deductions and company
                        ' contributions share the Deductions column, and items with a company
                        ' account are left out.
                        If curEarning.PayItemType = modPayrollEnum.PRItemType.Addition Then
                            dAdditionAmt += curEarning.Amount
                        ElseIf curEarning.PayItemType = modPayrollEnum.PRItemType.Deduction Or curEarning.PayItemType = modPayrollEnum.PRItemType.CompanyContribution Then
                            dDeductionAmt += curEarning.Amount
                        End If
                    End If
                End If
            Next

            For Each curTax As PayrollTax In objCheck.Taxes
                ' We only want to add amounts to the employee column
                If curTax.CompanyAccountID.Length = 0 Then
                    ' Taxes with a CompanyAccountID stay out of the row's Tax figure.
                    dTaxAmt += curTax.Amount
                End If
            Next

            r.Item("RegHr") = dRegularHr
            r.Item("Regular") = dRegularAmt
            r.Item("OTHr") = dOvertimeHr
            r.Item("Overtime") = dOvertimeAmt
            r.Item("Sick") = dSickAmt
            r.Item("Vacation") = dVacationAmt
            r.Item("Bonus") = dBonusAmt
            r.Item("Commission") = dCommissionAmt
            r.Item("Tax") = dTaxAmt
            r.Item("Additions") = dAdditionAmt
            r.Item("Deductions") = dDeductionAmt
        Else
            r.Item("Net Pay") = 0
            r.Item("Gross Pay") = 0
            r.Item("Regular") = 0
            r.Item("Overtime") = 0
            r.Item("Sick") = 0
            r.Item("Vacation") = 0
            r.Item("Bonus") = 0
            r.Item("Commission") = 0
            r.Item("Tax") = 0
            r.Item("Additions") = 0
            r.Item("Deductions") = 0
        End If

    End Sub

    ''' <summary>
    ''' Empties the check list. It is called when the form closes.
    ''' </summary>
    Private Sub ClearAll()
        m_Checks.Clear()
    End Sub

    ''' <summary>
    ''' Also clears the shared reference to this form held in PublicForms.
    ''' </summary>
    Private Sub frmPayrollProcessChecks_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ClearAll()
        PublicForms.frmProcessChecks = Nothing

    End Sub

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Created after the designer has built fg, because the style is added to that grid's style
        ' collection. The string data type and empty format keep text placed in typed columns from
        ' being formatted as numbers or check boxes.
        m_csUnformatted = fg.Styles.Add("Unformatted", "Normal")
        m_csUnformatted.DataType = GetType(System.String)
        m_csUnformatted.Format = ""
        m_csUnformatted.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        ' Add any initialization after the InitializeComponent() call.

        Width = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - 40
        ' Sizes the form to the primary screen, less 40 pixels of width and 50 of height.
        Height = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - 50
    End Sub

    ''' <summary>
    ''' Handles the toolbar, choosing each case by the tool's key string.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Select Case e.Tool.Key
            Case "Print"
                ' Prints in landscape with 50-unit side margins (hundredths of an inch in
                ' System.Drawing.Printing). The header shows the date from PeriodEndingDate, and
                ' the page setup dialog appears first.
                Dim pd As Drawing.Printing.PrintDocument = fg.PrintParameters.PrintDocument

                With pd.DefaultPageSettings
                    .Landscape = True
                    .Margins.Left = 50
                    .Margins.Right = 50
                End With

                fg.PrintParameters.Header = vbTab & "Preliminary Payroll Report for period ending " & PeriodEndingDate.ToShortDateString
                fg.PrintParameters.HeaderFont = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
                fg.PrintGrid("Preliminary Payroll", PrintGridFlags.ShowPageSetupDialog)

            Case "Open"
                Dim newCheck As PayrollCalculateCheck

                ' Nothing is opened when the current row is the grid's last row.
                If fg.Row >= fg.Rows.Count - 1 Then
                    Exit Sub
                End If

                ' The check index is the grid row minus one. The same object goes to the editor,
                ' so edits change the list entry in place.
                newCheck = m_Checks.Item(fg.Row - 1)
                Dim mstream As New MemoryStream
                Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(PayrollCalculateCheck))
                Dim frm As frmPayrollCheck
                ' Takes an XML snapshot of the check before editing, so a cancelled edit can be
                ' undone.
                serializer.Serialize(mstream, newCheck)
                frm = New frmPayrollCheck
                With frm
                    .SetConnection(m_Conn)
                    .SetProperties(m_Prop)
                    .CurrentUser = m_szCurrentUser
                    .ServiceLogin = m_szServiceLogin
                    .CheckDate = m_dCheckDate
                    .SetCheck(newCheck)
                    .InitializeInterface()
                    ' Any result other than OK discards the edits. The edited object is disposed
                    ' and replaced in m_Checks with a copy rebuilt from the snapshot.
                    If .ShowDialog <> Windows.Forms.DialogResult.OK Then
                        newCheck.Dispose()
                        mstream.Position = 0
                        newCheck = serializer.Deserialize(mstream)
                        ' XML parsing turns CR LF inside text into LF, so the address line breaks
                        ' are restored to CR LF after the round trip.
                        newCheck.EmployeeAddress = newCheck.EmployeeAddress.Replace(vbLf, vbCrLf)
                        m_Checks(fg.Row - 1) = newCheck
                    Else
                        ' After OK the row is ticked only when the edited net is above zero. An
                        ' existing tick is never cleared here.
                        If newCheck.NetAmount > 0 Then
                            fg.Item(fg.Row, "Generate") = True
                        End If
                    End If
                    .Dispose()
                    frm = Nothing
                    mstream.Dispose()
                    ' Refill this line...
                    Dim r As Row

                    ' The row is redrawn from the kept or restored check, then all totals are
                    ' rebuilt.
                    r = fg.Rows.Item(fg.Row)
                    FillRowValues(r, newCheck, fg.Item(fg.Row, "Generate"))

                    TotalRows()

                End With

            Case "View Log"
                Dim sLog As New System.Text.StringBuilder
                Dim c As PayrollCalculateCheck

                ' Logs are joined in grid order with no separator added.
                For Each c In m_Checks
                    sLog.Append(c.Log)
                Next
                Dim frm As IResultDisplay
                frm = New ResultDisplay
                frm.ShowDialog("Paycheck generation log ", sLog.ToString)

            Case "Generate Checks"
                GenerateChecks()

            ' Reveals the Prenote column and swaps this tool for the file tool. It also turns on
            ' direct deposit processing for Generate Checks.
            Case "Prenotification"
                fg.Cols("Prenote").Visible = True
                TB.Tools("Prenotification").SharedProps.Visible = False
                TB.Tools("Create Prenotification File").SharedProps.Visible = True
                m_DirectDeposit = True

            Case "Create Prenotification File"
                CreatePrenotificationFile()

            Case "Help"
                ShowHelp("Process Payroll Checks")

        End Select

    End Sub

    ''' <summary>
    ''' Builds a prenotification file for every check row whose Prenote box is ticked, loading each
    ''' employee's record by employee number. The result goes to Prenote.txt in the user's Documents
    ''' folder.
    ''' </summary>
    Private Sub CreatePrenotificationFile()
        Dim objPrenote As New PayrollPrenote

        With objPrenote
            .SetProperties(m_Prop)

            ' Rows 1 to m_RowsWhenTotalling - 1 are the check rows, and row x maps to m_Checks(x -
            ' 1).
            For x = 1 To m_RowsWhenTotalling - 1
                If fg.Rows(x)("Prenote") = True Then
                    Dim objCheck As PayrollCalculateCheck
                    Dim objEmployee As EmployeeRecord

                    objCheck = m_Checks(x - 1)
                    objEmployee = New EmployeeRecord
                    objEmployee.SetProperties(m_Prop)
                    objEmployee.Load(objCheck.EmployeeNumber)
                    .AddEmployee(objEmployee)
                End If
            Next

            Dim szDeposit As String

            szDeposit = .GetDeposit

            Dim szFilename As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\Prenote.txt"

            ' An empty deposit string means failure. The prenote object's return code and
            ' description are shown, and no file is written.
            If szDeposit.Length = 0 Then
                Call ShowMessageBox("The prenote was not created: " & .ReturnCode.ToString & " " & .ErrorDescription, MsgBoxStyle.Critical, "Error")
            Else
                Dim bin As New BinaryStreamWriter(szFilename)
                bin.Write(szDeposit)
                bin.Close()
                Call ShowMessageBox("The file '" & szFilename & "' containing your prenote has been created.", MsgBoxStyle.Information, "OK")
            End If

            .Dispose()
        End With
        objPrenote = Nothing
    End Sub

    ''' <summary>
    ''' Posts every ticked row to the ledger inside one database transaction, adding deposit entries
    ''' along the way when direct deposit is on. After the commit it writes the deposit file, opens
    ''' check printing for the non-deposit checks and closes the form.
    ''' </summary>
    Private Sub GenerateChecks()
        Dim cGLNumbers As New Collection

        Dim rsDD As New SolveTia.Recordset
        Dim objDD As PayrollDirectDeposit = Nothing
        Dim lDDCount As Integer = 0

        ' Coder note:  m_Checks and fg are sync'd, so the row number - 1 is the same index in both objects.

        ' Commit the fact that we're creating the checks for a few items:

        ' We need to write a ledger entry off each check for each individual transaction.
        ' Those transactions need to be tied back to the individual check as to not double-itemize.
        ' We need to note in each ledger entry the GUID relating to the header.
        ' We also need to note in the ledger entry the GUID of the detail ledger record so we can populate the PRTimeEntry record.

        If ShowMessageBox("Generate payroll checks" & vbCrLf & vbCrLf & "Are you sure?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "Generate Checks") = MsgBoxResult.Cancel Then
            ' Cancel leaves everything untouched.
            Exit Sub
        End If

        ' The effective date is today plus the configured number of days; for example, an offset
        ' of 2 gives the day after tomorrow.
        Dim dDirectDepositEffectiveDate As Date = (Now.Date.AddDays(m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDEffectiveDateOffs)))

        If m_DirectDeposit = True Then
            ' PrepareDDObject also opens rsDD and resets the deposit counters, so it must run
            ' before any AddDDRecord call.
            objDD = PrepareDDObject(rsDD, dDirectDepositEffectiveDate)
        End If

        ' We just want to store the ledger records relating to a transaction.

        Dim Journal As New JournalEntry

        ' One JournalEntry is configured once and reused. Each check starts its own transaction in
        ' it with AddTransaction.
        With Journal
            .SetConnection(m_Conn)
            .SetProperties(m_Prop)
            .CurrentUser = m_szCurrentUser

            ' The outer Try covers starting the database transaction. The inner Try covers all the
            ' writes and rolls the transaction back on any exception.
            Try
                m_Conn.BeginTrans()
                Try

                    For x = 1 To m_RowsWhenTotalling - 1
                        ' Only check rows ticked Generate are posted, and row x maps to m_Checks(x
                        ' - 1).
                        If fg.Rows(x)("Generate") = True Then

                            ' Write transaction and header record to ledger:

                            Dim check As PayrollCalculateCheck
                            Dim r As Integer

                            check = m_Checks.Item(x - 1)

                            With Journal
                                .AddTransaction()
                                .Source = ILedger.GLSourceEnum.eSourcePayroll
                                ' HeaderActive follows the row's Deposit flag. The same flag later
                                ' decides which transactions go to check printing.
                                If fg.Rows(x)("Deposit") = False Then
                                    .HeaderActive = False
                                Else
                                    .HeaderActive = True
                                End If
                                .HeaderCheckTieEmpNo = check.EmployeeNumber
                                .HeaderCheckTieType = IJournalEntry.CheckTieTypeEnum.eCheckEmployee
                                .HeaderPeriodID = m_szFinPeriod
                                .HeaderTransDate = m_dCheckDate
                                .HeaderTransDesc = check.EmployeeName
                                .HeaderTransType = IJournalEntry.TransTypeEnum.eCashCheck
                                ' Pay weeks are the days from start to end divided by 7; for
                                ' example, 14 days gives 2.
                                .HeaderPayWeeks = DateDiff(DateInterval.Day, m_dDateStart, m_dDateEnd) / 7
                                .HeaderGrossPay = check.GrossAmount

                                ' Create the credit entry.

                                r = .AddLine
                                ' Credit line: the net pay leaves the bank account as a negative
                                ' amount.
                                .Value(IJournalEntry.JournalFieldsEnum.eAccountID, r) = m_BankAccount
                                .Value(IJournalEntry.JournalFieldsEnum.eAmount, r) = 0 - check.NetAmount
                                .Value(IJournalEntry.JournalFieldsEnum.eMemo, r) = "For Period " & m_dDateStart.ToShortDateString & " to " & PeriodEndingDate.ToShortDateString
                                .Value(IJournalEntry.JournalFieldsEnum.eDocAddress, r) = check.EmployeeAddress

                                If fg.Rows(x)("Deposit") = True Then
                                    ' Deposit rows get a document number of DD followed by the
                                    ' period end as yyMMdd.
                                    .Value(IJournalEntry.JournalFieldsEnum.eDocNum, r) = "DD" & Format(PeriodEndingDate, "yyMMdd")
                                End If

                                ' Create each debit entry.

                                For Each earning As PayrollEarning In check.Earnings
                                    ' An earning is written when it has either an amount or a
                                    ' quantity, so a zero-amount line still posts its units.
                                    If (earning.Amount <> 0) Or (earning.Quantity <> 0) Then
                                        r = .AddLine()
                                        ' A new GUID is made for each line and copied back onto
                                        ' the earning. The time entry update after saving uses it
                                        ' to link to this exact ledger line.
                                        .Value(IJournalEntry.JournalFieldsEnum.eEntryID, r) = System.Guid.NewGuid.ToString
                                        earning.LedgerEntryID = .Value(IJournalEntry.JournalFieldsEnum.eEntryID, r)
                                        .Value(IJournalEntry.JournalFieldsEnum.eAccountID, r) = earning.AccountID
                                        .Value(IJournalEntry.JournalFieldsEnum.eAmount, r) = earning.Amount
                                        .Value(IJournalEntry.JournalFieldsEnum.ePayItemID, r) = earning.PayItemID
                                        .Value(IJournalEntry.JournalFieldsEnum.eMemo, r) = earning.PayItemName
                                        .Value(IJournalEntry.JournalFieldsEnum.eDeptID, r) = earning.DeptID
                                        .Value(IJournalEntry.JournalFieldsEnum.eJobClassID, r) = earning.JobClassID
                                        .Value(IJournalEntry.JournalFieldsEnum.eJobID, r) = earning.JobID

                                        .Value(IJournalEntry.JournalFieldsEnum.eUnits, r) = earning.Quantity
                                        .Value(IJournalEntry.JournalFieldsEnum.eCostType, r) = IJournalEntry.CostTypeEnum.eTypeLabor
                                        .Value(IJournalEntry.JournalFieldsEnum.ePayRate, r) = earning.Rate
                                        .Value(IJournalEntry.JournalFieldsEnum.ePayPeriodEnding, r) = PeriodEndingDate()
                                        .Value(IJournalEntry.JournalFieldsEnum.eWorkCompID, r) = earning.WorkCompID
                                        .Value(IJournalEntry.JournalFieldsEnum.eWorkCompRate, r) = earning.WorkCompRate
                                        ' Only applies to expense payroll item and accruing for tips (vendor payments)
                                        If earning.VendorID.Length > 0 Then
                                            ' Earnings with a vendor are marked as a liability
                                            ' accrual for that vendor.
                                            .Value(IJournalEntry.JournalFieldsEnum.eAccrualType, r) = IJournalEntry.AccrualTypeEnum.eLiability
                                            .Value(IJournalEntry.JournalFieldsEnum.eAccrualVendor, r) = earning.VendorID
                                        End If

                                        If earning.CompanyAccountID.Length > 0 Then
                                            ' This is a company contribution.  Add a purchase line to the ledger.
                                            r = .AddLine()

                                            ' A company-paid earning gets an offsetting line on
                                            ' the company account with the amount negated, so the
                                            ' pair cancels.
                                            .Value(IJournalEntry.JournalFieldsEnum.eAccountID, r) = earning.CompanyAccountID
                                            .Value(IJournalEntry.JournalFieldsEnum.eAmount, r) = 0 - earning.Amount
                                            .Value(IJournalEntry.JournalFieldsEnum.eMemo, r) = earning.PayItemName
                                            .Value(IJournalEntry.JournalFieldsEnum.eDeptID, r) = earning.DeptID
                                            .Value(IJournalEntry.JournalFieldsEnum.eJobClassID, r) = earning.JobClassID
                                            .Value(IJournalEntry.JournalFieldsEnum.eJobID, r) = earning.JobID
                                            .Value(IJournalEntry.JournalFieldsEnum.eCostType, r) = IJournalEntry.CostTypeEnum.eTypeLabor
                                        End If
                                    End If
                                Next

                                ' Create each tax entry.

                                For Each tax As PayrollTax In check.Taxes
                                    ' Taxes of reporting type 380 or 370 are written even when
                                    ' both amount and taxable are zero. Other taxes need a
                                    ' non-zero amount or taxable amount.
                                    If (tax.ReportingType = 380) Or (tax.ReportingType = 370) Or (tax.Amount <> 0) Or (tax.Taxable <> 0) Then
                                        r = .AddLine()
                                        .Value(IJournalEntry.JournalFieldsEnum.eAccountID, r) = tax.AccountID
                                        .Value(IJournalEntry.JournalFieldsEnum.eAmount, r) = tax.Amount
                                        .Value(IJournalEntry.JournalFieldsEnum.ePayItemID, r) = tax.PayItemID
                                        .Value(IJournalEntry.JournalFieldsEnum.eMemo, r) = tax.PayItemName
                                        .Value(IJournalEntry.JournalFieldsEnum.eDeptID, r) = tax.DeptID
                                        .Value(IJournalEntry.JournalFieldsEnum.eJobClassID, r) = tax.JobClassID
                                        .Value(IJournalEntry.JournalFieldsEnum.eJobID, r) = tax.JobID
                                        .Value(IJournalEntry.JournalFieldsEnum.ePayPeriodEnding, r) = PeriodEndingDate()
                                        .Value(IJournalEntry.JournalFieldsEnum.eTaxableAmount, r) = tax.Taxable
                                        .Value(IJournalEntry.JournalFieldsEnum.eCostType, r) = IJournalEntry.CostTypeEnum.eTypeLabor
                                        ' This only warns. The line is still written and posting
                                        ' carries on.
                                        If tax.Amount <> 0 And tax.Taxable = 0 Then
                                            Call ShowMessageBox("Warning - the tax amount has a value, but a taxable amount of zero is being written.", MsgBoxStyle.Critical, "Error")
                                        End If
                                        If tax.VendorID.Length > 0 Then
                                            ' Taxes with a vendor accrue as a payable to that
                                            ' vendor.
                                            .Value(IJournalEntry.JournalFieldsEnum.eAccrualType, r) = IJournalEntry.AccrualTypeEnum.eSalesTaxPayable
                                            .Value(IJournalEntry.JournalFieldsEnum.eAccrualVendor, r) = tax.VendorID
                                        End If

                                        If tax.CompanyAccountID.Length > 0 Then
                                            ' This is a company contribution.  Add a purchase line to the ledger.
                                            r = .AddLine()

                                            ' A company-paid tax gets the same kind of negated
                                            ' offsetting line as a company earning.
                                            .Value(IJournalEntry.JournalFieldsEnum.eAccountID, r) = tax.CompanyAccountID
                                            .Value(IJournalEntry.JournalFieldsEnum.eAmount, r) = 0 - tax.Amount
                                            .Value(IJournalEntry.JournalFieldsEnum.eMemo, r) = tax.PayItemName
                                            .Value(IJournalEntry.JournalFieldsEnum.eDeptID, r) = tax.DeptID
                                            .Value(IJournalEntry.JournalFieldsEnum.eJobClassID, r) = tax.JobClassID
                                            .Value(IJournalEntry.JournalFieldsEnum.eJobID, r) = tax.JobID
                                            .Value(IJournalEntry.JournalFieldsEnum.eCostType, r) = IJournalEntry.CostTypeEnum.eTypeLabor
                                        End If
                                    End If
                                Next

                                ' Deposit records are added only when direct deposit is on and the
                                ' row is ticked Deposit. The journal is passed in so allocation
                                ' lines join this check's transaction before it is saved.
                                If m_DirectDeposit = True And fg.Rows(x)("Deposit") = True Then
                                    If AddDDRecord(Journal, objDD, rsDD, check, PayrollDirectDeposit.DepositStateEnum.Normal) = False Then
                                        Call ShowMessageBox("Error writing to direct deposit for " & check.EmployeeName & ":" & Journal.ErrorDescription, MsgBoxStyle.Critical, "Error")
                                        ' A failure rolls back every check posted so far in this
                                        ' run, not just the current one.
                                        m_Conn.RollbackTrans()
                                        .Dispose()
                                        rsDD.Close()
                                        Exit Sub
                                    End If
                                    lDDCount += 1
                                End If

                                ' Saves the current transaction. HeaderTransID is read only after
                                ' this succeeds.
                                If Journal.UpdateTransaction(False, False) = False Then
                                    Call ShowMessageBox("Error writing transaction for " & check.EmployeeName & ":" & Journal.ErrorDescription, MsgBoxStyle.Critical, "Error")
                                    m_Conn.RollbackTrans()
                                    .Dispose()
                                    rsDD.Close()
                                    Exit Sub
                                End If

                                For Each e As PayrollEarning In check.Earnings
                                    Dim lst As List(Of String)
                                    lst = e.TimeEntryIDList
                                    If lst IsNot Nothing Then
                                        For Each id As String In lst
                                            ' Each time entry behind the earning is marked
                                            ' processed (-1 is True) and linked to the saved
                                            ' transaction and its ledger line. Values pass through
                                            ' SQLStr before going into the SQL text.
                                            m_Conn.Execute("UPDATE PRTimeEntry SET Processed = -1, LedgerTransID = '" & SQLStr(Journal.HeaderTransID) & "', LedgerEntryID = '" & SQLStr(e.LedgerEntryID) & "' WHERE [ID] = '" & SQLStr(id) & "'")
                                        Next
                                    End If
                                Next

                                If fg.Rows(x)("Deposit") = False Then
                                    ' Only printed checks are collected for the print dialog;
                                    ' deposit transactions are left out.
                                    cGLNumbers.Add(Journal.HeaderTransID)
                                End If

                                .UpdateDecliningBalances(check)

                            End With
                        End If
                    Next

                    ' The commit happens once, after every row is posted. The deposit file and
                    ' printing come afterwards.
                    m_Conn.CommitTrans()
                    Journal.Dispose()

                    If lDDCount > 0 Then
                        ' Optional company offset debit. The receiving bank ID and the trace
                        ' number each fall back to the transit routing number when their own
                        ' setting is empty.
                        If m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDIncludeOffsetDebit) = True Then
                            Dim szReceivingDFIID As String

                            szReceivingDFIID = m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDReceivingDFIID)
                            If szReceivingDFIID.Length = 0 Then
                                szReceivingDFIID = m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDTransitRoutingNo)
                            End If

                            Dim szOffsetTrace As String

                            szOffsetTrace = m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDOffsetTrace)

                            If szOffsetTrace.Length = 0 Then
                                szOffsetTrace = m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDTransitRoutingNo)
                            End If

                            Dim eResult As PayrollACH.ReturnCodes

                            eResult = objDD.AddCompanyDebitEntry(PayrollDirectDeposit.DepositBankTypeEnum.Checking, PayrollDirectDeposit.DepositStateEnum.Normal, m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDOffsetBankAccount), szReceivingDFIID, szOffsetTrace)
                            ' A non-zero result only shows a message; the deposit file is still
                            ' written.
                            If eResult <> 0 Then
                                Call ShowMessageBox(objDD.ErrorDescription, MsgBoxStyle.Critical, "Error adding company debit")
                            End If
                        End If
                        ' The deposit file is written only when at least one deposit record was
                        ' added.
                        FinalizeDDRecord(objDD)
                    End If

                    If cGLNumbers.Count > 0 Then
                        Dim frm As New LedgerPrintMultiChecks

                        With frm
                            .SetConnection(m_Conn)
                            .SetProperties(m_Prop)
                            .CurrentUser = m_szCurrentUser
                            .SetDefaultAccount(m_BankAccount)
                            .SetSelectedIDs(cGLNumbers)
                            .ShowDialog()
                        End With
                    End If

                    ' Closing fires FormClosing, which empties m_Checks.
                    Me.Close()


                Catch ex As Exception
                    ' Shows the message and stack trace, then rolls back and disposes the journal.
                    Dim frm As New ResultDisplay
                    frm.ShowDialog("Error processing payroll checks", "The following error occurred while processing payroll checks: " & ex.Message & vbCrLf & vbCrLf & ex.StackTrace)
                    m_Conn.RollbackTrans()
                    .Dispose()
                    rsDD.Close()
                End Try
            Catch ex As Exception
                Call ShowMessageBox("The following error occurred while starting a transaction: " & ex.Message, MsgBoxStyle.Critical, "Error")
                .Dispose()
                rsDD.Close()
            End Try
        End With

        ' rsDD is open only when direct deposit was prepared.
        If m_DirectDeposit Then
            rsDD.Close()
        End If
        cGLNumbers.Clear()

    End Sub

    ' Get the end of the period (last day of the period):

    Private Function PeriodEndingDate() As Date
        ' Last day of the period is DateEnd minus one day. For example, a start of day 1 and an
        ' end of day 15 gives day 14, which matches the 14-day, 2-week count used in posting.
        Dim pdate As Date
        pdate = m_dDateEnd.AddDays(-1)
        PeriodEndingDate = pdate
    End Function

    ''' <summary>
    ''' Deposit counters. PrepareDDObject resets them, AddDDRecord raises them and FinalizeDDRecord
    ''' reports them.
    ''' </summary>
    Private m_DDTotal As Double = 0
    Private m_DDRecs As Integer = 0
    Private m_PrenoteRecs As Integer = 0

    ''' <summary>
    ''' Builds the deposit object from company settings and opens the recordset of active deposit
    ''' instructions. If the object reports a non-zero ReturnCode, it shows the error and returns
    ''' Nothing.
    ''' </summary>
    Private Function PrepareDDObject(ByRef rsDD As SolveTia.Recordset, ByRef dtEffectiveDate As Date) As PayrollDirectDeposit
        ' Organization info:
        Dim szNameOfItemInitiatingEntry As String
        Dim szTaxID As String
        Dim objDD As PayrollDirectDeposit

        szTaxID = m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDCompanyTaxID)

        ' The tax ID falls back to the company federal ID, and the originating name to the company
        ' name, when the deposit-specific setting is empty.
        If szTaxID.Length = 0 Then
            szTaxID = m_Prop.Value(ESCPropertiesBase.eProperties.propCompanyFedIDNum)
        End If

        szNameOfItemInitiatingEntry = m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDOriginBankName)
        If szNameOfItemInitiatingEntry.Length = 0 Then
            szNameOfItemInitiatingEntry = m_Prop.Value(ESCPropertiesBase.eProperties.propCompanyName)
        End If

        objDD = New PayrollDirectDeposit(m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDTransitRoutingNo), m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDNameOfBank), szTaxID, m_Prop.Value(ESCPropertiesBase.eProperties.propCompanyName), _
            m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDServiceClass), PeriodEndingDate, dtEffectiveDate, m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDBankRoutingNo), m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDDelimiter), _
             m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDFedIDLeadingChar), szNameOfItemInitiatingEntry, m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDCompEntryDesc))

        If objDD.ReturnCode <> 0 Then
            Call ShowMessageBox("Error preparing direct deposit record: " & objDD.ReturnCode.ToString & " " & objDD.ErrorDescription.ToString, MsgBoxStyle.Critical, "Error")
            Return Nothing
        End If

        objDD.InitialRecord = m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDInitialRecord)

        ' The last file ID is reused only when the last deposit was posted today; otherwise the
        ' object keeps its own FileID.
        If Len(m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDLastPostDate)) > 0 Then
            If Now.Date = CDate(m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDLastPostDate)) Then
                objDD.FileID = m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDLastFileID)
            End If
        End If

        ' Read-only keyset cursor over all active instructions, ordered by employee and then entry
        ' index. AddDDRecord narrows it with Filter for each employee.
        rsDD.Open("SELECT * FROM PRDirectDeposit WHERE Inactive = 0 ORDER BY EmpNo, EntryIndex", m_Conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)

        m_DDRecs = 0
        m_PrenoteRecs = 0
        m_DDTotal = 0

        Return objDD
    End Function

    ''' <summary>
    ''' Adds one check's deposit entries. Percent and flat rows are added as they are read. The
    ''' balance row's account is remembered, with the last balance row winning, and gets whatever
    ''' net is left. For example, net 1000 with a 10% row and a flat 250 row deposits 100 and 250,
    ''' then 650 to the balance account. Returns False, with a message, on a missing account, a
    ''' failed entry or a remainder of zero or less.
    ''' </summary>
    Private Function AddDDRecord(ByRef objJournal As JournalEntry, ByRef objDD As PayrollDirectDeposit, ByRef rsDD As SolveTia.Recordset, ByRef objCheck As PayrollCalculateCheck, ByVal DepositState As PayrollDirectDeposit.DepositStateEnum) As Boolean

        ' The filter replaces the previous employee's filter. SQLStr is applied to the employee
        ' number.
        rsDD.Filter = "EmpNo = '" & SQLStr(objCheck.EmployeeNumber) & "'"

        Dim dAmountLeft As Double = objCheck.NetAmount
        Dim eType As PayrollDirectDeposit.DepositBankTypeEnum = PayrollDirectDeposit.DepositBankTypeEnum.Checking
        Dim szRoutingNo As String = ""
        Dim szBankAccountNo As String = ""
        Dim szTraceNumber As String

        ' The trace number falls back to the transit routing number when unset.
        szTraceNumber = m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDTraceNumber)
        If szTraceNumber.Length = 0 Then
            szTraceNumber = m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDTransitRoutingNo)
        End If

        ' If they're not to provide a socsec number, then just pass a blank string. (Otherwise the deposit will fail.)
        Dim szSocSecNumber As String = objCheck.SocSecNumber
        If m_Prop.Value(ESCPropertiesBase.eProperties.propPRDDExcludeSocSecNum) = True Then
            szSocSecNumber = ""
        End If

        Do Until rsDD.EOF

            Dim eDepType As PayrollDirectDeposit.DepositBankTypeEnum = rsDD.Fields("BankAccountType").Value
            Dim szThisRoutingNo As String = rsDD.Fields("RoutingNo").Value
            Dim szThisBankAccountNo As String = rsDD.Fields("BankAccountNo").Value
            Dim dDistribAmt As Double = rsDD.Fields("DistribValue").Value
            Dim lRecordType As Integer = rsDD.Fields("RecordType").Value

            ' Every instruction row, of any type, must have a routing number and an account
            ' number.
            If szThisRoutingNo.Length = 0 Then
                Call ShowMessageBox("Error creating direct deposit record for " & objCheck.EmployeeName & ": No routing number for the employee is specified.", MsgBoxStyle.Critical, "Error")
                Return False
            End If

            If szThisBankAccountNo.Length = 0 Then
                Call ShowMessageBox("Error creating direct deposit record for " & objCheck.EmployeeName & ": No bank account number for the employee is specified.", MsgBoxStyle.Critical, "Error")
                Return False
            End If

            Select Case lRecordType
                Case 0 ' Balance
                    eType = eDepType
                    szRoutingNo = szThisRoutingNo
                    szBankAccountNo = szThisBankAccountNo
                Case 1 ' Percent of net
                    Dim dAmount As Double
                    ' The percent is taken of the full net, not of what is left, and rounded to
                    ' cents. For example, 12.5% of 801.37 gives 100.17.
                    dAmount = System.Math.Round(objCheck.NetAmount * (dDistribAmt / 100), 2)
                    dAmountLeft -= dAmount
                    ' In prenote mode the entry goes out as 0, but dAmountLeft is still reduced,
                    ' so the remainder check behaves as it would for a real deposit.
                    If DepositState = PayrollDirectDeposit.DepositStateEnum.Prenotification Then
                        dAmount = 0
                    End If
                    Dim result As PayrollACH.ReturnCodes
                    result = objDD.AddEntry(eDepType, szThisRoutingNo, szThisBankAccountNo, dAmount, szSocSecNumber, objCheck.DepositName, DepositState, szTraceNumber)
                    If result <> 0 Then
                        Call ShowMessageBox("The following error occurred attempting to add a percent record to a deposit: " & result.ToString & " " & objDD.ErrorDescription, MsgBoxStyle.OkOnly, Nothing)
                        Return False
                    Else
                        If DepositState = PayrollDirectDeposit.DepositStateEnum.Normal Then
                            ' Normal entries add an allocation line to the check's journal and
                            ' count toward the file totals. Prenotes count only as prenote
                            ' records.
                            AddDirectDepositAllocToCheck(objJournal, szThisBankAccountNo, dAmount)
                            m_DDRecs += 1
                            m_DDTotal += dAmount
                        Else
                            m_PrenoteRecs += 1
                        End If
                    End If

                Case 2 ' Flat amount
                    Dim dAmount As Double
                    ' The flat amount is rounded to cents and taken off the remainder in the same
                    ' way.
                    dAmount = System.Math.Round(dDistribAmt, 2)
                    dAmountLeft -= dAmount
                    If DepositState = PayrollDirectDeposit.DepositStateEnum.Prenotification Then
                        dAmount = 0
                    End If
                    Dim result As PayrollACH.ReturnCodes
                    result = objDD.AddEntry(eDepType, szThisRoutingNo, szThisBankAccountNo, dAmount, szSocSecNumber, objCheck.DepositName, DepositState, szTraceNumber)
                    If result <> 0 Then
                        Call ShowMessageBox("The following error occurred attempting to add a flat record to a deposit: " & result.ToString & " " & objDD.ErrorDescription, MsgBoxStyle.OkOnly, Nothing)
                        Return False
                    Else
                        If DepositState = PayrollDirectDeposit.DepositStateEnum.Normal Then
                            AddDirectDepositAllocToCheck(objJournal, szThisBankAccountNo, dAmount)
                            m_DDRecs += 1
                            m_DDTotal += dAmount
                        Else
                            m_PrenoteRecs += 1
                        End If
                    End If

            End Select

            rsDD.MoveNext()
        Loop

        ' When the employee has no balance row, or no rows at all, these stay empty and the
        ' deposit fails.
        If szRoutingNo.Length = 0 Then
            Call ShowMessageBox("Error creating direct deposit record for " & objCheck.EmployeeName & ": No routing number for the employee is specified.", MsgBoxStyle.Critical, "Error")
            Return False
        End If

        If szBankAccountNo.Length = 0 Then
            Call ShowMessageBox("Error creating direct deposit record for " & objCheck.EmployeeName & ": No bank account number for the employee is specified.", MsgBoxStyle.Critical, "Error")
            Return False
        End If
        ' The remainder must stay above zero. For example, net 200 with a flat 250 row leaves -50
        ' and is rejected.
        If dAmountLeft <= 0 Then
            Call ShowMessageBox("Error creating direct deposit record for " & objCheck.EmployeeName & ": The balance distribution direct deposit record is either zero, or is below zero.", MsgBoxStyle.Critical, "Error")
            Return False
        End If

        If DepositState = PayrollDirectDeposit.DepositStateEnum.Prenotification Then
            dAmountLeft = 0
        End If

        Dim eResult As PayrollACH.ReturnCodes

        ' The balance entry carries the remainder, which is 650 in the example above.
        eResult = objDD.AddEntry(eType, szRoutingNo, szBankAccountNo, dAmountLeft, szSocSecNumber, objCheck.DepositName, DepositState, szTraceNumber)
        If eResult <> 0 Then
            Call ShowMessageBox("The following error occurred attempting to add the balance record to a deposit: " & eResult.ToString & " " & objDD.ErrorDescription, MsgBoxStyle.OkOnly, Nothing)
            Return False
        Else
            If DepositState = PayrollDirectDeposit.DepositStateEnum.Normal Then
                AddDirectDepositAllocToCheck(objJournal, szBankAccountNo, dAmountLeft)
                ' The balance allocation is added after all this check's allocation lines, so it
                ' can offset their total.
                AddDirectDepositAllocBalanceToCheck(objJournal)
                m_DDRecs += 1
                m_DDTotal += dAmountLeft
            Else
                m_PrenoteRecs += 1
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Adds one allocation line to the journal on the configured allocation account, with the
    ''' employee's bank account number as the memo. Does nothing when there is no journal or no
    ''' allocation account is configured.
    ''' </summary>
    Private Sub AddDirectDepositAllocToCheck(ByVal objJournal As JournalEntry, ByVal BankAccount As String, ByVal Amount As Double)
        Dim szDDAllocAccount As String

        If objJournal Is Nothing Then
            Exit Sub
        End If

        szDDAllocAccount = m_Prop.Value(ESCPropertiesBase.eProperties.propDDAllocAccount)

        If String.IsNullOrEmpty(szDDAllocAccount) Then
            Exit Sub
        End If

        With objJournal
            Dim lLineNum As Integer
            lLineNum = .AddLine
            .Value(IJournalEntry.JournalFieldsEnum.eEntryID, lLineNum) = System.Guid.NewGuid.ToString
            .Value(IJournalEntry.JournalFieldsEnum.eAccountID, lLineNum) = szDDAllocAccount
            .Value(IJournalEntry.JournalFieldsEnum.eAmount, lLineNum) = Amount
            .Value(IJournalEntry.JournalFieldsEnum.eMemo, lLineNum) = BankAccount
            .Value(IJournalEntry.JournalFieldsEnum.ePayPeriodEnding, lLineNum) = PeriodEndingDate()
        End With

    End Sub

    ''' <summary>
    ''' Closes out the allocation lines. It sums every journal line on the allocation account,
    ''' negates the sum and adds it as one more line with an empty memo, so those lines net to zero.
    ''' For example, lines of 100, 250 and 650 produce a -1000 line.
    ''' </summary>
    Private Sub AddDirectDepositAllocBalanceToCheck(ByVal objJournal As JournalEntry)
        Dim dAllocAmount As Double = 0
        Dim szDDAllocAccount As String

        If objJournal Is Nothing Then
            Exit Sub
        End If

        szDDAllocAccount = m_Prop.Value(ESCPropertiesBase.eProperties.propDDAllocAccount)

        If String.IsNullOrEmpty(szDDAllocAccount) Then
            Exit Sub
        End If

        With objJournal
            For x = 0 To .LineCount - 1
                If .Value(IJournalEntry.JournalFieldsEnum.eAccountID, x) = szDDAllocAccount Then
                    dAllocAmount -= .Value(IJournalEntry.JournalFieldsEnum.eAmount, x)
                End If
            Next
            AddDirectDepositAllocToCheck(objJournal, "", dAllocAmount)
        End With

    End Sub

    ''' <summary>
    ''' Turns the deposit object into file text and writes DirectDeposit.txt in the user's Documents
    ''' folder. It then stores today's date and the file ID in settings, so a second run on the same
    ''' day reuses that file ID in PrepareDDObject.
    ''' </summary>
    Private Function FinalizeDDRecord(ByRef objDD As PayrollDirectDeposit) As Boolean
        Dim szDeposit As String

        szDeposit = objDD.GetDeposit

        ' Empty text means failure, so nothing is written or saved.
        If szDeposit.Length = 0 Then
            Call ShowMessageBox("The deposit was not created: " & objDD.ReturnCode.ToString & " " & objDD.ErrorDescription.ToString, MsgBoxStyle.Critical, "Error")
            Return False
        End If

        Dim szFilename As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\DirectDeposit.txt"

        Dim bin As New BinaryStreamWriter(szFilename)
        bin.Write(szDeposit)
        bin.Close()

        ' The summary reports the counters gathered by AddDDRecord, with the total formatted to
        ' two decimals.
        Call ShowMessageBox("The file '" & szFilename & "' containing your direct deposit information has been created." & vbCrLf & vbCrLf & "Total employee records: " & m_DDRecs.ToString & vbCrLf & "Total deposit: " & Format(m_DDTotal, "######0.00") & vbCrLf & "Total prenote records: " & m_PrenoteRecs.ToString, MsgBoxStyle.Information, "OK")

        ' Settings are reloaded before the two values are set and saved, so the save starts from
        ' the stored values rather than this form's copy.
        m_Prop.Load()
        m_Prop.ValueStr(ESCPropertiesBase.eProperties.propPRDDLastPostDate) = Now.Date.ToShortDateString
        m_Prop.ValueStr(ESCPropertiesBase.eProperties.propPRDDLastFileID) = objDD.FileID
        m_Prop.Save()

        Return True
    End Function

    ''' <summary>
    ''' The Prenote column stays hidden until the Prenotification tool is used.
    ''' </summary>
    Private Sub frmPayrollProcessChecks_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        fg.Cols.Item("Prenote").Visible = False
    End Sub

    ''' <summary>
    ''' Keeps Prenote and Deposit apart in one direction, and refreshes a row when its Generate box
    ''' changes.
    ''' </summary>
    Private Sub fg_AfterEdit(sender As Object, e As RowColEventArgs) Handles fg.AfterEdit
        ' Ticking Prenote on a deposit row clears Deposit. Ticking Deposit afterwards is not
        ' blocked.
        If e.Col = fg.Cols.Item("Prenote").Index And fg.Item(e.Row, "Prenote") = True And fg.Item(e.Row, "Deposit") = True Then
            fg.Item(e.Row, "Deposit") = False
        End If
        If e.Col = fg.Cols.Item("Generate").Index Then

            Dim check As PayrollCalculateCheck
            Dim r As Row

            ' Uses the current row, which after an edit is the edited row; the row minus one gives
            ' the check index.
            check = m_Checks.Item(fg.Row - 1)

            r = fg.Rows.Item(fg.Row)
            ' The refill shows zeros when unticked and real values when ticked, then the totals
            ' are rebuilt.
            FillRowValues(r, check, fg.Item(fg.Row, "Generate"))

            TotalRows()

        End If
    End Sub
End Class
