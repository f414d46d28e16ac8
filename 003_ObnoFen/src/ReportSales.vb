' Produces one of twelve sales reports, chosen by ReportType. On a first call it picks that type's
' query, layout file, title, starting filter, sort and grouping, registers them with Init, and
' adds the filter fields the type supports. A loop then shows the filter dialog. After each
' accepted pass it folds any Account choice into the filter, joins the WHERE, ORDER BY and GROUP
' BY clauses to the query, opens m_rsRecSet and previews or prints. A preview or a cancel ends the
' loop, and a print goes round again.
Imports SolveTia
Imports SolveTia.Models
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ReportSales
	Inherits ReportInterface

    ''' <summary>
    ''' Values count up from 0 in declaration order. Every member except eSalesReportReinit has a
    ''' Case in ShowForm. With eSalesReportReinit, the Select matches nothing and the query fields
    ''' keep whatever they already hold.
    ''' </summary>
    Public Enum eSalesReportType
        eSalesReportNormal = 0
        eSalesReportSummary
        eSalesReportDepartment
        eSalesReportDeptSum
        eSalesReportSalesman
        eSalesReportLedger
        eSalesReportTechRecon
        eSalesReportTruckStock
        eSalesReportSortCode
        eSalesReportTax
        eSalesReportTaxSum
        eSalesReportTech
        eSalesReportReinit
    End Enum
    ''' <summary>
    ''' These are fields rather than locals, so they outlive a single ShowForm call. When ShowForm
    ''' runs with Reinit True the Select is skipped, and the sort and grouping set up on the first
    ''' call are still used in the loop.
    ''' </summary>
    Private varRptTitle As String = ""
    Private rpt As String = ""
    Private varSQL As String = ""
    Private varOrderBy As String = ""
    Private varGroupBy As String = ""
    Private m_Type As eSalesReportType

    ''' <summary>
    ''' Must be set before the first ShowForm call, because ShowForm reads it only while choosing
    ''' the query, the layout and the extra filter fields.
    ''' </summary>
    Public Property ReportType As eSalesReportType
        Get
            Return m_Type
        End Get
        Set(value As eSalesReportType)
            m_Type = value
        End Set
    End Property

    ''' <summary>
    ''' Reinit True skips the whole setup block and goes straight to the dialog loop. CustNo, LocNo
    ''' and AgrmtNo are not read by this override.
    ''' </summary>
    Public Overrides Sub ShowForm(Optional ByRef Reinit As Boolean = False, Optional ByVal CustNo As String = "", Optional ByVal LocNo As String = "", Optional ByVal AgrmtNo As String = "")

        Dim oForm As IReportInterfaceForm
        Dim varOrigSQL As String = ""
        Dim varFilterString As String = ""
        Dim varStartTag As String = ""
        Dim varField As String = ""
        Dim varTemp As String = ""
        Dim varFieldDesc As String = ""
        Dim i As Integer
        Dim varReturnString As String = ""

        If Not Reinit Then

            ' Every report type starts from this filter, which leaves out quotes and ledger lines
            ' whose product is 'SUB'. The ledger and restocking types add further conditions to it
            ' with "and".
            varFilterString = "Sales.InvType <> 'Quote' and SalesLed.Prod <> 'SUB'"

            Select Case ReportType
                ' Detail report with one row per invoice line. The LEFT JOINs keep invoices that
                ' lack ledger, customer, tax-code or SalesFRP matches. SalesFRP is matched on both
                ' invoice and line Count, and Tax adds the six tax columns of each line.
                Case eSalesReportType.eSalesReportNormal

                    varRptTitle = "Sales Report"
                    rpt = "rptSales.xml"
                    varSQL = "SELECT Sales.Invoice, Sales.CustNo, LocNo, Dept, InvDate, InvType, JobNumber, Hold, LaborCost, " &
                            "AmtCash, AmtCharge, AmtCheck, AmtCreditC, AmtChng, AmtAppliedCredits, Exempt, SalesLed.[Count], " &
                            "Prod, Quan, Amount, PType, Cost, (Tax1+Tax2+Tax3+Tax4+Tax5+Tax6) AS Tax, " &
                            "LastName, FirstName, Sales, Labor, Mat, Other " &
                            "FROM (((Sales LEFT JOIN SalesLed ON Sales.Invoice = SalesLed.Invoice) " &
                            "LEFT JOIN Customer ON Sales.CustNo = Customer.CustNo) " &
                            "LEFT JOIN TaxCodes ON Sales.TaxCode = TaxCodes.Code) " &
                            "LEFT JOIN SalesFRP ON SalesLed.Invoice = SalesFRP.Invoice " &
                            "AND SalesLed.[Count] = SalesFRP.[Count]"
                    varOrderBy = "Sales.Invoice"
                    varGroupBy = ""

                ' The only type with a group list. Every column not wrapped in SUM is named in
                ' varGroupBy, so the totals come out per invoice type, hold flag, line Count,
                ' product, PType and Sales. Cost is multiplied by Quan before summing, while the
                ' detail types return the plain Cost column. No sort is set.
                Case eSalesReportType.eSalesReportSummary
                    varRptTitle = "Sales Summary"
                    rpt = "rptSalesSummary.xml"
                    varSQL = "SELECT InvType, Hold, SUM(LaborCost) AS LaborCost, " &
                            "SUM(AmtCash) AS AmtCash, SUM(AmtCharge) AS AmtCharge, " &
                            "SUM(AmtCheck) AS AmtCheck, SUM(AmtCreditC) AS AmtCreditC, " &
                            "SUM(AmtChng) AS AmtChng, SUM(AmtAppliedCredits) AS AmtAppliedCredits, " &
                            "SUM(Exempt) AS Exempt, SalesLed.[Count], Prod, SUM(Amount) AS Amount, " &
                            "PType, SUM(Cost * Quan) AS Cost, SUM(Tax1+Tax2+Tax3+Tax4+Tax5+Tax6) AS Tax, " &
                            "Sales, SUM(Labor) AS Labor, SUM(Mat) AS Mat, SUM(Other) AS Other " &
                            "FROM (((Sales " &
                            "LEFT JOIN SalesLed ON Sales.Invoice = SalesLed.Invoice) " &
                            "LEFT JOIN Customer ON Sales.CustNo = Customer.CustNo) " &
                            "LEFT JOIN TaxCodes ON Sales.TaxCode = TaxCodes.Code) " &
                            "LEFT JOIN SalesFRP ON SalesLed.Invoice = SalesFRP.Invoice " &
                            "AND SalesLed.[Count] = SalesFRP.[Count]"
                    varOrderBy = ""
                    varGroupBy = "InvType, Hold, SalesLed.[Count], Prod, PType, Sales"

                ' Adds SlDept through a LEFT JOIN to show the department description. Rows are
                ' ordered by SlDept.Dept and then invoice.
                Case eSalesReportType.eSalesReportDepartment
                    varRptTitle = "Sales Departmental"
                    rpt = "rptSalesDepartment.xml"
                    varSQL = "SELECT Sales.Invoice, Sales.CustNo, LocNo, SlDept.Dept, SlDept.[Desc], InvDate, " &
                            "InvType, JobNumber, Hold, LaborCost, AmtCash, AmtCharge, AmtCheck, " &
                            "AmtCreditC, AmtChng, AmtAppliedCredits, Exempt, SalesLed.[Count], Prod, " &
                            "Quan, Amount, PType, Cost, (Tax1+Tax2+Tax3+Tax4+Tax5+Tax6) As Tax, " &
                            "LastName, FirstName, Sales, Labor, Mat, Other " &
                            "FROM ((((Sales " &
                            "LEFT JOIN SalesLed ON Sales.Invoice = SalesLed.Invoice) " &
                            "LEFT JOIN Customer ON Sales.CustNo = Customer.CustNo) " &
                            "LEFT JOIN TaxCodes ON Sales.TaxCode = TaxCodes.Code) " &
                            "LEFT JOIN SalesFRP ON SalesLed.Invoice = SalesFRP.Invoice " &
                            "AND SalesLed.[Count] = SalesFRP.[Count]) " &
                            "LEFT JOIN SlDept ON Sales.Dept = SlDept.Dept"
                    varOrderBy = "SlDept.Dept, Sales.Invoice"
                    varGroupBy = ""

                ' Same query as the departmental report, but with its own layout and title. It
                ' sorts on Sales.Dept instead of SlDept.Dept, so an invoice whose department has
                ' no SlDept row still sorts under its own code rather than as null.
                Case eSalesReportType.eSalesReportDeptSum
                    varRptTitle = "Sales Departmental Summary"
                    rpt = "rptSalesDepartmentSummary.xml"
                    varSQL = "SELECT Sales.Invoice, Sales.CustNo, LocNo, SlDept.Dept, SlDept.[Desc], " &
                            "InvDate, InvType, JobNumber, Hold, LaborCost, AmtCash, AmtCharge, " &
                            "AmtCheck, AmtCreditC, AmtChng, AmtAppliedCredits, Exempt, " &
                            "SalesLed.[Count], Prod, Quan, Amount, PType, Cost, (Tax1+Tax2+Tax3+Tax4+Tax5+Tax6) As Tax, " &
                            "LastName, FirstName, Sales, Labor, Mat, Other " &
                            "FROM ((((Sales " &
                            "LEFT JOIN SalesLed ON Sales.Invoice = SalesLed.Invoice) " &
                            "LEFT JOIN Customer ON Sales.CustNo = Customer.CustNo) " &
                            "LEFT JOIN TaxCodes ON Sales.TaxCode = TaxCodes.Code) " &
                            "LEFT JOIN SalesFRP ON SalesLed.Invoice = SalesFRP.Invoice " &
                            "AND SalesLed.[Count] = SalesFRP.[Count]) " &
                            "LEFT JOIN SlDept ON Sales.Dept = SlDept.Dept"
                    varOrderBy = "Sales.Dept, Sales.Invoice"
                    varGroupBy = ""

                ' Employee is joined on Sales.Salesman. Because Employee and Customer both have
                ' LastName and FirstName, each pair gets an alias so the layout can tell
                ' salesperson from customer.
                Case eSalesReportType.eSalesReportSalesman
                    varRptTitle = "Salesperson"
                    rpt = "rptSalesBySalesman.xml"
                    varSQL = "SELECT Sales.Invoice, Sales.CustNo, LocNo, Sales.Dept, Sales.Salesman, Employee.LastName as EmpLastName, Employee.FirstName as EmpFirstName, " &
                            "InvDate, InvType, JobNumber, Hold, LaborCost, AmtCash, AmtCharge, " &
                            "AmtCheck, AmtCreditC, AmtChng, AmtAppliedCredits, Exempt, " &
                            "SalesLed.[Count], Prod, Quan, Amount, PType, Cost, (Tax1+Tax2+Tax3+Tax4+Tax5+Tax6) As Tax, " &
                            "Customer.LastName as CustLastName, Customer.FirstName as CustFirstName, Sales, Labor, Mat, Other " &
                            "FROM ((((Sales " &
                            "LEFT JOIN SalesLed ON Sales.Invoice = SalesLed.Invoice) " &
                            "LEFT JOIN Customer ON Sales.CustNo = Customer.CustNo) " &
                            "LEFT JOIN TaxCodes ON Sales.TaxCode = TaxCodes.Code) " &
                            "LEFT JOIN SalesFRP ON SalesLed.Invoice = SalesFRP.Invoice " &
                            "AND SalesLed.[Count] = SalesFRP.[Count]) " &
                            "LEFT JOIN Employee ON Sales.Salesman = Employee.EmpNo"
                    varOrderBy = "Sales.Salesman, Sales.Invoice"
                    varGroupBy = ""
                
                ' The INNER JOINs drop any invoice that has no ledger line, customer, tax code or
                ' COA row for its ARAccountID. COA.Account is returned as Debit, and the added
                ' condition skips lines where both Amount and Cost are zero.
                Case eSalesReportType.eSalesReportLedger
                    varRptTitle = "Sales Ledger"
                    rpt = "rptSalesLedger.xml"
                    varSQL = "SELECT Sales.Invoice, [Count], Quan, Amount, PType, SDebit, SCredit, " &
                            "Cost, CDebit, CCredit, Tax1, Tax2, Tax3, Tax4, Tax5, Tax6, LastName, " &
                            "FirstName, Code, Sales, Acct1, Acct2, Acct3, Acct4, Acct5, Acct6, COA.Account AS Debit " &
                            "FROM (((Sales " &
                            "INNER JOIN SalesLed ON Sales.Invoice = SalesLed.Invoice) " &
                            "INNER JOIN Customer ON Sales.CustNo = Customer.CustNo) " &
                            "INNER JOIN TaxCodes ON Sales.TaxCode = TaxCodes.Code) " &
                            "INNER JOIN COA ON Sales.ARAccountID = COA.AccountID"
                    varOrderBy = "Sales.Invoice, SalesLed.[Count]"
                    varFilterString &= " and (SalesLed.Amount <> 0 or SalesLed.Cost <> 0)"
                    varGroupBy = ""

                ' Built from SalesEmp, so each row is an employee credited on an invoice. Because
                ' SalesLed is also inner-joined, that row repeats once for each ledger line of the
                ' invoice, and invoices without ledger lines or a matching tax code drop out.
                Case eSalesReportType.eSalesReportTechRecon
                    varRptTitle = "Tech Reconciliation"
                    rpt = "rptSalesEmployeeReconciliation.xml"
                    varSQL = "SELECT SalesEmp.Invoice, Credit, Emp, Sales.Dispatch, Sales.CustNo, InvDate, " &
                            "EmpName, Customer.LastName, Customer.FirstName, Amount, RegHr, OTHr " &
                            "FROM ((((SalesEmp " &
                            "INNER JOIN Sales ON SalesEmp.Invoice = Sales.Invoice) " &
                            "INNER JOIN Employee ON SalesEmp.Emp = Employee.EmpNo) " &
                            "INNER JOIN Customer ON Sales.CustNo = Customer.CustNo) " &
                            "INNER JOIN SalesLed ON Sales.Invoice = SalesLed.Invoice) " &
                            "INNER JOIN TaxCodes ON Sales.TaxCode = TaxCodes.[Code]"
                    varOrderBy = "SalesEmp.Emp, SalesEmp.Invoice"
                    varGroupBy = ""

                ' Inner joins to Warehous and Inven keep only lines whose warehouse and part both
                ' exist. The added filter narrows the list to Inven.Type 'I' parts whose PartType
                ' is not 'Assembly', grouped in order by warehouse, then product, then invoice.
                Case eSalesReportType.eSalesReportTruckStock
                    varRptTitle = "Warehouse Restocking Report"
                    rpt = "rptWarehouseRestockingReport.xml"
                    varSQL = "SELECT Sales.Invoice, Prod, SalesLed.[Desc] AS SalesLedDesc, Quan, " &
                            "SalesLed.WH, Warehous.[Desc] AS WarehousDesc " &
                            "FROM ((((Sales " &
                            "INNER JOIN SalesLed ON Sales.Invoice = SalesLed.Invoice) " &
                            "INNER JOIN Warehous ON SalesLed.WH = Warehous.WH) " &
                            "INNER JOIN Inven ON SalesLed.Prod = Inven.Part) " &
                            "INNER JOIN TaxCodes ON Sales.TaxCode = TaxCodes.[Code]) " &
                            "INNER JOIN Customer ON Sales.CustNo = Customer.CustNo"
                    varOrderBy = "SalesLed.WH, SalesLed.Prod, Sales.Invoice"
                    varFilterString &= " and Inven.Type = 'I' and Inven.PartType <> 'Assembly'"
                    varGroupBy = ""

                ' SlSort is a LEFT JOIN, so invoices whose sort code has no SlSort row still
                ' appear, with a null description. This query does not join TaxCodes, which is why
                ' the Account field is left out for this type below.
                Case eSalesReportType.eSalesReportSortCode
                    varRptTitle = "Sales Sort Code Analysis"
                    rpt = "rptSalesSortCodeAnalysis.xml"
                    varSQL = "SELECT Sales.Invoice, Sales.[Sort], [Amount], [Count], SlSort.[Desc] FROM " &
                             "((Sales LEFT JOIN SalesLed ON Sales.Invoice = SalesLed.Invoice) " &
                            "LEFT JOIN Customer ON Sales.CustNo = Customer.CustNo) " &
                            "LEFT JOIN SlSort ON Sales.[Sort] = SlSort.[Code]"
                    varOrderBy = "Sales.[Sort]"
                    varGroupBy = ""

                ' Returns every tax-code column next to the detail lines, so the layout can show
                ' rates, accounts, vendors and the labor, material, other and agreement columns
                ' per code. Rows are ordered by tax code and then invoice.
                Case eSalesReportType.eSalesReportTax
                    varRptTitle = "Sales Tax Report"
                    rpt = "rptSalesTaxReport.xml"
                    varSQL = "SELECT Sales.TaxCode, [Code], TaxCodes.[Desc], Sales, Acct1, TDesc1, Rate1, " &
                            "Vendor1, Acct2, TDesc2, Rate2, Vendor2, Acct3, TDesc3, Rate3, Vendor3, " &
                            "Acct4, TDesc4, Rate4, Vendor4, Acct5, TDesc5, Rate5, Vendor5, " &
                            "Acct6, TDesc6, Rate6, Vendor6, Labor1, Labor2, Labor3, Labor4, " &
                            "Labor5, Labor6, Material1, Material2, Material3, Material4, " &
                            "Material5, Material6, Other1, Other2, Other3, Other4, Other5, " &
                            "Other6, ServAgr1, ServAgr2, ServAgr3, ServAgr4, ServAgr5, " &
                            "ServAgr6, CostAcct, NavTaxArea, RWTaxGroup, TaxCodes.ListID, " &
                            "Sales.Invoice, Sales.CustNo, LocNo, InvDate, InvType, JobNumber, " &
                            "Hold, LaborCost, AmtCash, AmtCharge, AmtCheck, AmtCreditC, " &
                            "AmtChng, AmtAppliedCredits, Exempt, SalesLed.[Count], Prod, Quan, " &
                            "Amount, PType, Cost, Tax1, Tax2, Tax3, Tax4, Tax5, Tax6, " &
                            "(Tax1+Tax2+Tax3+Tax4+Tax5+Tax6) As Tax, LastName, FirstName, " &
                            "Labor, Mat, Other " &
                            "FROM (((Sales " &
                            "LEFT JOIN SalesLed ON Sales.Invoice = SalesLed.Invoice) " &
                            "LEFT JOIN Customer ON Sales.CustNo = Customer.CustNo) " &
                            "LEFT JOIN TaxCodes ON Sales.TaxCode = TaxCodes.Code) " &
                            "LEFT JOIN SalesFRP ON SalesLed.Invoice = SalesFRP.Invoice " &
                            "AND SalesLed.[Count] = SalesFRP.[Count]"
                    varOrderBy = "Sales.TaxCode, Sales.Invoice"
                    varGroupBy = ""

                ' The query and sort are the same as the tax report; only the title and layout
                ' file differ.
                Case eSalesReportType.eSalesReportTaxSum
                    varRptTitle = "Sales Tax Summary"
                    rpt = "rptSalesTaxSummary.xml"
                    varSQL = "SELECT Sales.TaxCode, [Code], TaxCodes.[Desc], Sales, Acct1, TDesc1, Rate1, " &
                        "Vendor1, Acct2, TDesc2, Rate2, Vendor2, Acct3, TDesc3, Rate3, Vendor3, " &
                        "Acct4, TDesc4, Rate4, Vendor4, Acct5, TDesc5, Rate5, Vendor5, " &
                        "Acct6, TDesc6, Rate6, Vendor6, Labor1, Labor2, Labor3, Labor4, " &
                        "Labor5, Labor6, Material1, Material2, Material3, Material4, " &
                        "Material5, Material6, Other1, Other2, Other3, Other4, Other5, " &
                        "Other6, ServAgr1, ServAgr2, ServAgr3, ServAgr4, ServAgr5, " &
                        "ServAgr6, CostAcct, NavTaxArea, RWTaxGroup, TaxCodes.ListID, " &
                        "Sales.Invoice, Sales.CustNo, LocNo, InvDate, InvType, JobNumber, " &
                        "Hold, LaborCost, AmtCash, AmtCharge, AmtCheck, AmtCreditC, " &
                        "AmtChng, AmtAppliedCredits, Exempt, SalesLed.[Count], Prod, Quan, " &
                        "Amount, PType, Cost, Tax1, Tax2, Tax3, Tax4, Tax5, Tax6, " &
                        "(Tax1+Tax2+Tax3+Tax4+Tax5+Tax6) As Tax, LastName, FirstName, " &
                        "Labor, Mat, Other " &
                        "FROM (((Sales " &
                        "LEFT JOIN SalesLed ON Sales.Invoice = SalesLed.Invoice) " &
                        "LEFT JOIN Customer ON Sales.CustNo = Customer.CustNo) " &
                        "LEFT JOIN TaxCodes ON Sales.TaxCode = TaxCodes.Code) " &
                        "LEFT JOIN SalesFRP ON SalesLed.Invoice = SalesFRP.Invoice " &
                        "AND SalesLed.[Count] = SalesFRP.[Count]"
                    varOrderBy = "Sales.TaxCode, Sales.Invoice"
                    varGroupBy = ""

                ' The INNER JOIN to SalesEmp keeps only invoices with at least one credited
                ' employee, and repeats each ledger line once per employee. LabAmt is the
                ' employee's labor amount plus SalesEmp.Overhead, and Employee is left-joined so a
                ' missing employee record still leaves the row.
                Case eSalesReportType.eSalesReportTech
                    varRptTitle = "Sales Report by Technician"
                    rpt = "rptSalesByTechnician.xml"
                    varSQL = "SELECT Sales.Invoice, Sales.CustNo, LocNo, Sales.Dept, " &
                            "Employee.EmpName, InvDate, " &
                            "InvType, JobNumber, Hold, (LabAmt + SalesEmp.Overhead) AS LabAmt, AmtCash, AmtCharge, AmtCheck, " &
                            "AmtCreditC, AmtChng, AmtAppliedCredits, Exempt, SalesLed.[Count], Prod, " &
                            "Quan, Amount, PType, Cost, (Tax1+Tax2+Tax3+Tax4+Tax5+Tax6) As Tax, " &
                            "Customer.LastName, Customer.FirstName, Sales, Labor, Mat, Other, " &
                            "SalesEmp.Emp, Employee.LastName AS EmpLast, Employee.FirstName AS EmpFirst, " &
                            "SalesEmp.[Credit] " &
                            "FROM (((((Sales " &
                            "LEFT JOIN SalesLed ON Sales.Invoice = SalesLed.Invoice) " &
                            "LEFT JOIN Customer ON Sales.CustNo = Customer.CustNo) " &
                            "LEFT JOIN TaxCodes ON Sales.TaxCode = TaxCodes.Code) " &
                            "LEFT JOIN SalesFRP ON SalesLed.Invoice = SalesFRP.Invoice " &
                            "AND SalesLed.[Count] = SalesFRP.[Count]) " &
                            "INNER JOIN SalesEmp ON Sales.Invoice = SalesEmp.Invoice) " &
                            "LEFT JOIN Employee ON SalesEmp.Emp = Employee.EmpNo"
                    varOrderBy = "SalesEmp.Emp, Sales.Invoice"
                    varGroupBy = ""

            End Select
            ' Registers this type's query, layout file, default sort, title and starting filter.
            ' The NewField calls that follow add the filter fields to what Init set up.
            Init(varSQL, "Sales Reports", rpt, varOrderBy, varRptTitle, varFilterString, "")

            ' Only these two types join SalesEmp, which is the column the Technician field filters
            ' on.
            If ReportType = eSalesReportType.eSalesReportTech Or ReportType = eSalesReportType.eSalesReportTechRecon Then

                NewField("SalesEmp.Emp", "Technician", ReportViewFilterModel.FieldTypeEnum.ftText, "0000", ViewStructure.eSearchType.cSearchEmployee, True, 4, "", False)

            End If

            ' The warehouse filter is offered only to the restocking report, and it filters on the
            ' ledger line's WH.
            If ReportType = eSalesReportType.eSalesReportTruckStock Then

                NewField("SalesLed.WH", "Warehouse", ReportViewFilterModel.FieldTypeEnum.ftText, "0000", ViewStructure.eSearchType.cSearchWarehouse, True, 4, "", False)

            End If

            ' Accounting Period starts at the logon month, formatted MM/yyyy.
            NewField("Sales.Period", "Accounting Period", ReportViewFilterModel.FieldTypeEnum.ftUserAcctPeriod, "", ViewStructure.eSearchType.cSearchNone, True, 7, Format(LogonDate, "MM/yyyy"), False)
            NewField("Sales.EntDate", "Entry Date", ReportViewFilterModel.FieldTypeEnum.ftDate, "", ViewStructure.eSearchType.cSearchNone, True, 10, "", False)
            NewField("Sales.InvDate", "Invoice Date", ReportViewFilterModel.FieldTypeEnum.ftDate, "", ViewStructure.eSearchType.cSearchNone, True, 10, "", False)
            NewField("Sales.Dept", "Department", ReportViewFilterModel.FieldTypeEnum.ftText, "00", ViewStructure.eSearchType.cSearchSalesDept, True, 2, "", False)
            NewField("Sales.Clerk", "Clerk", ReportViewFilterModel.FieldTypeEnum.ftText, "0000", ViewStructure.eSearchType.cSearchEmployee, True, 4, "", False)
            NewField("Sales.CustNo", "Customer", ReportViewFilterModel.FieldTypeEnum.ftText, "0000000", ViewStructure.eSearchType.cSearchCustomer, True, 7, "", False)
            NewField("Customer.City", "City", ReportViewFilterModel.FieldTypeEnum.ftText, "", ViewStructure.eSearchType.cSearchNone, False, 20, "", False)
            NewField("Sales.Salesman", "Sales Person", ReportViewFilterModel.FieldTypeEnum.ftText, "0000", ViewStructure.eSearchType.cSearchEmployee, True, 4, "", False)
            ' The Account field names no column, so it is not matched directly. The loop below
            ' turns it into an OR across eight ledger and tax-code account columns. It is skipped
            ' for the sort-code report because that query has no TaxCodes table.
            If ReportType <> eSalesReportType.eSalesReportSortCode Then
                NewField("", "Account", ReportViewFilterModel.FieldTypeEnum.ftText, "", ViewStructure.eSearchType.cSearchAccount, False, 10, "", False)
            End If


            NewField("Sales.Sort", "Sales Sort Code", ReportViewFilterModel.FieldTypeEnum.ftText, "", ViewStructure.eSearchType.cSearchSort, True, 20, "", False)
            NewField("Sales.TaxCode", "Tax Code", ReportViewFilterModel.FieldTypeEnum.ftText, "", ViewStructure.eSearchType.cSearchTaxCode, True, 10, "", False)
            ' On Hold is an optional field that starts at "No".
            NewField("Sales.Hold", "On Hold", ReportViewFilterModel.FieldTypeEnum.ftOptional, "", ViewStructure.eSearchType.cSearchNone, False, 3, "No", False)
            NewField("Sales.AgrmtNo", "Agreement", ReportViewFilterModel.FieldTypeEnum.ftText, "", ViewStructure.eSearchType.cSearchNone, True, 10, "", False)
            ' These are reset only on a first call, so a Reinit pass keeps the dialog's first-time
            ' flag and its sort choice.
            m_bFirst = True
            m_szSortOrderCombo = ""
			LoadFilters()
        End If

        ' Each pass builds a new dialog and gives it this report, the shared connection and
        ' properties, and the logon details before showing it.
        Do

            oForm = New ReportInterfaceForm

            With oForm
                .ReportInterfaceObject = Me
                .SetConnectionObject(m_objProp.ConnectionObject)
                .SetPropertiesObject(m_objProp)
                .SetLogonDate(LogonDate)
                .SetLogonName(LogonName)
                InitializeInterface(oForm, m_bFirst, m_szSortOrderCombo)
                .ShowDialog()
                ReturnValuesAfterInterface(oForm, m_szSortOrderCombo)
            End With

            If Not Cancelled Then

                ' The final statement is rebuilt below from varOrigSQL, varFilterString and
                ' varOrderBy. The second call's text becomes the Filters caption, and the Account
                ' text is appended to it.
                varSQL = SQL(varOrigSQL, varFilterString, varOrderBy, False)

                varReturnString = SQL("", "", "", True)

                ' Only the field labelled Account gets extra handling here; every other label
                ' moves straight on to the next field.
                For i = 0 To oForm.FieldCount

                    oForm.ReturnField(i, 0, varStartTag, varField, , "", , , , , False, varTemp, varFieldDesc, False)

                    If varField <> "Account" Then

                        Continue For

                    End If

                    ' An empty Account adds nothing to the filter or the caption.
                    If Len(varTemp) > 0 Then

                        ' Doubling single quotes keeps the value inside its SQL string literal;
                        ' for example, 12'3 is written as '12''3'. The escaped text is compared
                        ' with SDebit, SCredit, CDebit, CCredit and Acct1 through Acct4, and a
                        ' line passes if any one of them matches.
                        Dim varSafeTemp As String = Replace(varTemp, "'", "''")

                        varFilterString = varFilterString & " and (SalesLed.SDebit = '" & varSafeTemp & "'" & " or SalesLed.SCredit = '" & varSafeTemp & "'" & " or SalesLed.CDebit = '" & varSafeTemp & "'" & " or SalesLed.CCredit = '" & varSafeTemp & "'" & " or TaxCodes.Acct1 = '" & varSafeTemp & "'" & " or TaxCodes.Acct2 = '" & varSafeTemp & "'" & " or TaxCodes.Acct3 = '" & varSafeTemp & "'" & " or TaxCodes.Acct4 = '" & varSafeTemp & "')"

                        If Len(varReturnString) > 0 Then

                            varReturnString = varReturnString & ", "

                        End If

                        ' The caption shows the text as typed, not the escaped copy.
                        varReturnString = varReturnString & "Account = " & varTemp

                    End If

                Next

                ' The clauses are added in a fixed order: WHERE from the filter, then ORDER BY,
                ' then GROUP BY, each only when its text is not empty.
                varSQL = varOrigSQL

                If Len(varFilterString) > 0 Then

                    varSQL = varSQL & " WHERE " & varFilterString

                End If

                If Len(varOrderBy) > 0 Then

                    varSQL = varSQL & " ORDER BY " & varOrderBy

                End If

                ' Only the summary type sets varGroupBy, and it sets no sort. Its statement
                ' therefore ends with WHERE followed by GROUP BY, while every other type gets
                ' ORDER BY and no GROUP BY.
                If Len(varGroupBy) > 0 Then

                    varSQL = varSQL & " GROUP BY " & varGroupBy

                End If

                ' ADO raises an error when Open is called on a recordset that is still open (State
                ' 0 means closed), so any earlier result is closed first. The new one is
                ' forward-only and read-only.
                If m_rsRecSet.State <> 0 Then m_rsRecSet.Close()
                m_rsRecSet.Open(varSQL, m_objProp.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

                ' These base-class properties are filled from this pass before the report is
                ' previewed or printed.
                Filters = varReturnString
                Title = oForm.ReportTitle
                FilterString = varFilterString
                Sort = oForm.SortOrder
                Report = oForm.Report

                ' A preview disposes the dialog and leaves the loop. A print falls through to the
                ' dispose after the If and shows the dialog again.
                If oForm.PrintMode = IReportInterfaceForm.ePrintMode.Preview Then

                    PreviewReport(False, True)

                    oForm.Dispose()
                    oForm = Nothing
                    Exit Do

                Else

                    PrintReport(False)

                End If

            Else

                ' On cancel, the report object is disposed as well as the dialog before leaving.
                Dispose()

                oForm.Dispose()
                oForm = Nothing
                Exit Do

            End If

            oForm.Dispose()
            oForm = Nothing

        Loop

    End Sub

End Class
