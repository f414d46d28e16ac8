' Builds the sales tax liability report. It defines a query over sales invoices and their ledger
' lines, with six tax slots per tax code, registers the filter fields and two layouts, then loops
' showing the report options form. Each confirmed pass turns the form's choices into a WHERE and
' ORDER BY and hands the finished statement to a BuildTaxReport data object rather than a
' recordset, then previews or prints. Previewing or cancelling ends the loop; printing reopens the
' form with the same choices.
Imports System.Runtime.InteropServices
Imports SolveTia
Imports SolveTia.Models

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ReportSalesTax
    Inherits ReportInterface

    ''' <summary>
    ''' When Reinit is True, building the query, layouts and fields is skipped, and the setup and
    ''' form state from an earlier call on this object are reused.
    ''' </summary>
    Public Overrides Sub ShowForm(Optional ByRef Reinit As Boolean = False, Optional CustNo As String = "", Optional LocNo As String = "", Optional AgrmtNo As String = "")
        Dim SQLStatement As String = ""
        Dim WhereClause As String = ""
        Dim OrderClause As String = ""
        Dim GroupClause As String = ""
        Dim Filters As String = ""
        Dim ThisPeriod As String

        If Not Reinit Then
            ThisPeriod = OpenPeriod(m_objProp.ConnectionObject)
            ' Moves the first four characters behind the rest with a slash, e.g. "202403" becomes
            ' "03/2024".
            ThisPeriod = Mid(ThisPeriod, 5) & "/" & Mid(ThisPeriod, 1, 4)

            Dim strFrom As String
            ' Each tax code carries six numbered slots: tax amount on the ledger line, name,
            ' vendor and rate. The vendor table is therefore joined six times under separate
            ' aliases. LEFT JOINs keep invoices whose tax code, vendors, customer or receivable
            ' row are missing, with nulls in those columns. The exemption is emitted only on the
            ' ledger line counted '001' and as 0 on the others, so summing an invoice's lines
            ' counts it once.
            strFrom = "Select Sales.InvDate, SalesLed.Invoice, Sales.TaxCode, " & _
            "SalesLed.Tax1, SalesLed.Tax2, SalesLed.Tax3, SalesLed.Tax4, SalesLed.Tax5, SalesLed.Tax6, " & _
            "TaxCodes.Name1, TaxCodes.Name2, TaxCodes.Name3, TaxCodes.Name4, TaxCodes.Name5, TaxCodes.Name6, " & _
            "TaxCodes.Vendor1, TaxCodes.Vendor2, TaxCodes.Vendor3, TaxCodes.Vendor4, TaxCodes.Vendor5, TaxCodes.Vendor6, " & _
            "VendorTbl1.Company AS Company1, VendorTbl2.Company AS Company2, VendorTbl3.Company AS Company3, " & _
            "VendorTbl4.Company AS Company4, VendorTbl5.Company AS Company5, VendorTbl6.Company AS Company6, " & _
            "VendorTbl1.FirstName AS First1, VendorTbl2.FirstName AS First2, VendorTbl3.FirstName AS First3, " & _
            "VendorTbl4.FirstName AS First4, VendorTbl5.FirstName AS First5, VendorTbl6.FirstName AS First6, " & _
            "Rate1, Rate2, Rate3, Rate4, Rate5, Rate6, " & _
            "SalesLed.Amount AS Sale, Exempt = CASE SalesLed.[Count] WHEN '001' THEN Sales.Exempt ELSE 0 END, " & _
            "TaxCodes.Sales AS SalesTax, " & _
            "(Customer.FirstName + ' ' + Customer.LastName + ' ' + Customer.CustNo) AS Customer, Receivab.PaidOff " & _
            "FROM (((((((((Sales Left Join SalesLed on Sales.Invoice = SalesLed.Invoice) " & _
            "LEFT JOIN TaxCodes on Sales.TaxCode = TaxCodes.Code) " & _
            "LEFT JOIN Vendor AS VendorTbl1 ON TaxCodes.Vendor1 = VendorTbl1.Vendor) " & _
            "LEFT JOIN Vendor AS VendorTbl2 ON TaxCodes.Vendor2 = VendorTbl2.Vendor) " & _
            "LEFT JOIN Vendor AS VendorTbl3 ON TaxCodes.Vendor3 = VendorTbl3.Vendor) " & _
            "LEFT JOIN Vendor AS VendorTbl4 ON TaxCodes.Vendor4 = VendorTbl4.Vendor) " & _
            "LEFT JOIN Vendor AS VendorTbl5 ON TaxCodes.Vendor5 = VendorTbl5.Vendor) " & _
            "LEFT JOIN Vendor AS VendorTbl6 ON TaxCodes.Vendor6 = VendorTbl6.Vendor) " & _
            "LEFT JOIN Customer ON Sales.CustNo = Customer.CustNo) " & _
            "LEFT JOIN Receivab ON Sales.Invoice = Receivab.Invoice and Sales.CustNo = Receivab.CustNo"
            ' The fixed condition always drops quotes and ledger lines whose Prod is SUB, whatever
            ' filters the user picks.
            Me.Init(strFrom, "Sales Tax Liability Report", "rptSalesTaxLiability.xml", "SalesLed.Invoice", "Sales Tax Liability Report", "Sales.InvType <> 'Quote' and SalesLed.Prod <> 'SUB'", "")

            Me.SortCaption = "Type"
            ' Both layouts use the same query and invoice order, so choosing Summary or Detail
            ' under the "Type" caption only swaps the report file.
            NewSort("Summary", "SalesLed.Invoice", "rptSalesTaxLiability.xml", strFrom, "")
            NewSort("Detail", "SalesLed.Invoice", "rptSalesTaxLiabilityDetail.xml", strFrom, "")
            ' The period defaults to the logon date formatted MM/yyyy, which is seven characters
            ' and matches the width 7 passed here.
            NewField("Sales.Period", "Accounting Period", ReportViewFilterModel.FieldTypeEnum.eFieldMonthYrStr, "", ViewStructure.eSearchType.eSearchTypeNone, True, 7, Format(LogonDate, "MM/yyyy"), False)
            NewField("Sales.EntDate", "Entry Date", ReportViewFilterModel.FieldTypeEnum.eFieldDateStr, "", ViewStructure.eSearchType.eSearchTypeNone, True, 10, "", False)
            NewField("Sales.InvDate", "Invoice Date", ReportViewFilterModel.FieldTypeEnum.eFieldDateStr, "", ViewStructure.eSearchType.eSearchTypeNone, True, 10, "", False)
            NewField("Sales.Dept", "Department", ReportViewFilterModel.FieldTypeEnum.eFieldTextStr, "00", ViewStructure.eSearchType.eSearchTypeDept, True, 2, "", False)
            NewField("Sales.Clerk", "Clerk", ReportViewFilterModel.FieldTypeEnum.eFieldTextStr, "0000", ViewStructure.eSearchType.eSearchTypeEmployee, True, 4, "", False)
            NewField("Sales.CustNo", "Customer", ReportViewFilterModel.FieldTypeEnum.eFieldTextStr, "0000000", ViewStructure.eSearchType.eSearchTypeCustomer, True, 7, "", False)
            NewField("Customer.City", "City", ReportViewFilterModel.FieldTypeEnum.eFieldTextStr, "", ViewStructure.eSearchType.eSearchTypeNone, False, 20, "", False)
            NewField("Sales.Hold", "On Hold", ReportViewFilterModel.FieldTypeEnum.eFieldComboYN, "", ViewStructure.eSearchType.eSearchTypeNone, False, 3, "No", False)
            NewField("Receivab.PaidOff", "Paid Off Date", ReportViewFilterModel.FieldTypeEnum.eFieldDateStr, "", ViewStructure.eSearchType.eSearchTypeNone, True, 10, "", False)

            ' These two fields are passed to InitializeInterface and ReturnValuesAfterInterface on
            ' every pass, so the form's state carries from one showing to the next. They are reset
            ' only on a fresh setup.
            m_bFirst = True
            m_szSortOrderCombo = ""
            LoadFilters()
        End If

        Dim Cancelled As Boolean

        Do While True

            ' A new form is built on each pass and disposed at its end, so only this object's
            ' fields survive between showings.
            Dim frmRIF As IReportInterfaceForm = New ReportInterfaceForm

            frmRIF.ReportInterfaceObject = Me
            frmRIF.SetConnectionObject(m_objProp.ConnectionObject)
            frmRIF.SetPropertiesObject(m_objProp)
            frmRIF.SetLogonDate(LogonDate)
            frmRIF.SetLogonName(LogonName)

            InitializeInterface(frmRIF, m_bFirst, m_szSortOrderCombo)

            'show form
            frmRIF.ShowDialog()
            ReturnValuesAfterInterface(frmRIF, m_szSortOrderCombo)

            Cancelled = Me.Cancelled
            If Cancelled <> True Then
                Dim rds As IVirtualReportData

                Dim JoinClause As Boolean = False
                ' The first call fills the select, where and order parts through its arguments,
                ' and its return value is overwritten below. The second call, with the flag set,
                ' is kept only for its returned text, which becomes the filter description on the
                ' report.
                SQLStatement = Me.SQL(GroupClause, WhereClause, OrderClause, JoinClause)
                Dim Header As String = ""
                Dim DateHeader As String = ""
                Dim SortHeader As String = ""
                JoinClause = True
                Filters = Me.SQL(Header, DateHeader, SortHeader, JoinClause)

                ' GroupClause holds the leading select part here. WHERE and then ORDER BY are
                ' appended to it in the order SQL requires.
                SQLStatement = GroupClause

                If Len(WhereClause) > 0 Then
                    SQLStatement = SQLStatement & " WHERE " & WhereClause
                End If

                'only need this next bit if the report includes any subreports
                'as the overall sort order may be different from the report sort order
                If Len(OrderClause) > 0 Then
                    SQLStatement = SQLStatement & " ORDER BY " & OrderClause
                End If

                ' Unlike the recordset-based reports, this report gets its rows from a
                ' BuildTaxReport object fed the finished statement and attached through
                ' SetVirtualDataObject.
                rds = New BuildTaxReport
                rds.SetConnection(Me.m_objProp.ConnectionObject)

                ' Return a Dataview for the report
                rds.GenerateDataView(SQLStatement, "", "", "", "", "", "")

                Me.SetVirtualDataObject(rds)

                Me.Filters = Filters
                Me.Title = frmRIF.ReportTitle
                Me.FilterString = WhereClause
                Me.Sort = frmRIF.SortOrder
                Me.Report = frmRIF.Report

                ' Preview forces the loop to end after one display. Printing leaves Cancelled
                ' False, so the form comes back for another run.
                If frmRIF.PrintMode = IReportInterfaceForm.ePrintMode.Preview Then
                    Me.PreviewReport(False, True)
                    Cancelled = True
                Else
                    Me.PrintReport(False)
                End If
            Else
                ' Cancelling the form disposes the base report object before the loop exits.
                MyBase.Dispose()
            End If
            frmRIF.Dispose()
            frmRIF = Nothing
            If Cancelled Then Exit Do
        Loop

    End Sub

End Class
