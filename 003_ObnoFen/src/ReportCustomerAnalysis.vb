' Runs the customer sales analysis report. On first use it registers a base sales query joined to
' ledger, customer, tax code and SalesFRP rows, plus customer, invoice date and hold filters, and
' then loads saved filters. It then loops on the options dialog. After each confirmed dialog it
' assembles the final query from the select, where and sort parts returned by the inherited SQL
' helper, opens m_rsRecSet read-only, copies title, filter and sort settings to the base
' properties, and then previews or prints. A preview or a cancel ends the loop, while printing
' shows the dialog again.
Imports SolveTia
Imports SolveTia.Models

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ReportCustomerAnalysis
    Inherits ReportInterface

    Public Overrides Sub ShowForm(Optional ByRef Reinit As Boolean = False, Optional ByVal CustNo As String = "", Optional ByVal LocNo As String = "", Optional ByVal AgrmtNo As String = "")
        Dim InterfaceObj As IReportInterfaceForm, Result As Boolean, SQLS As String
        Dim SQLString As String, WString As String, SortOrder As String, FieldSQL As String
        Dim FieldName As String, FieldCaption As String
        Dim FieldSQL1 As String, in2 As String
        Dim i As Integer

        ' Setup runs only when Reinit is False, so a reinitialising call keeps the fields, filters
        ' and m_bFirst/m_szSortOrderCombo state this instance already holds.
        If Reinit = False Then
            ' The sixth argument is a fixed condition that leaves out quote invoices and ledger
            ' lines whose product is SUB.
            Init("SELECT Sales.CustNo, Sales.LocNo, Dept, InvDate, LaborCost, SalesLed.[Count] AS SalesCount, Quan, Cost, (Quan*Cost) AS QuanCost, Amount, PType, (Tax1+Tax2+Tax3+Tax4+Tax5+Tax6) AS Tax, LastName, FirstName, Sales, Labor, Mat, Other FROM (((Sales LEFT JOIN SalesLed ON Sales.Invoice = SalesLed.Invoice) LEFT JOIN Customer ON Sales.CustNo = Customer.CustNo) LEFT JOIN TaxCodes ON Sales.TaxCode = TaxCodes.Code) LEFT JOIN SalesFRP ON SalesLed.Invoice = SalesFRP.Invoice AND SalesLed.[Count] = SalesFRP.[Count]", "Customer Sales Analysis", "rptCustomerSalesAnalysis.xml", "Sales.CustNo, Sales.LocNo, Sales.Dept", "Customer Sales Analysis", "(Sales.InvType <> 'Quote' and SalesLed.Prod <> 'SUB')", "")
            NewField("Sales.CustNo", "Customer Num", ReportViewFilterModel.FieldTypeEnum.Number, "0000000", ViewStructure.eSearchType.NumberFromOnly, True, 7, "", False)
            NewField("Sales.InvDate", "Invoice Date", ReportViewFilterModel.FieldTypeEnum.dtpType, "", ViewStructure.eSearchType.All, True, 10, "", False)
            NewField("Sales.Hold", "On Hold", ReportViewFilterModel.FieldTypeEnum.[Boolean], "", ViewStructure.eSearchType.All, False, 3, "No", False)
            m_bFirst = True : m_szSortOrderCombo = ""
            LoadFilters()
        End If
' GoTo target for the loop: each pass creates and disposes a fresh dialog, while m_bFirst and
' m_szSortOrderCombo carry the dialog's state from one pass to the next.
GB_Show:
        InterfaceObj = New ReportInterfaceForm
        With InterfaceObj
            .ReportInterfaceObject = Me
            .SetConnectionObject(m_objProp.ConnectionObject)
            .SetPropertiesObject(m_objProp)
            .SetLogonDate(LogonDate)
            .SetLogonName(LogonName)
            InitializeInterface(InterfaceObj, m_bFirst, m_szSortOrderCombo)
            .ShowDialog()
            ReturnValuesAfterInterface(InterfaceObj, m_szSortOrderCombo)
        End With
        ' Cancelled is read only after ReturnValuesAfterInterface has run. When it is True, no
        ' query is built, the base object is disposed, and the loop ends because Result stays
        ' True.
        Result = Cancelled
        If Result = False Then
            SQLS = SQL(SQLString, WString, SortOrder, False)
            FieldSQL = SQL("", "", "", True)
            ' Only the Invoice Date field is used here: its second returned value becomes
            ' CompareDate, or LogonDate when that value is blank. CDate raises an error on text it
            ' cannot parse.
            For i = 0 To InterfaceObj.FieldCount
                InterfaceObj.ReturnField(i, 0, FieldName, FieldCaption, 0, "", 0, 0, "", "", False, FieldSQL1, in2, False)
                Select Case FieldCaption
                    Case "Invoice Date"
                        If Len(in2) > 0 Then CompareDate = CDate(in2) Else CompareDate = LogonDate
                End Select
            Next i

            ' SQLS is rebuilt from the parts SQL filled in, and an empty part adds no clause. For
            ' example, a sort order of Sales.CustNo appends ' ORDER BY Sales.CustNo'.
            SQLS = SQLString
            If Len(WString) > 0 Then SQLS = SQLS & " WHERE " & WString
            If Len(SortOrder) > 0 Then SQLS &= " ORDER BY " & SortOrder
            ' State is nonzero while the recordset is open, so an earlier pass's recordset is
            ' closed before the new query opens it.
            If m_rsRecSet.State Then m_rsRecSet.Close()
            m_rsRecSet.Open(SQLS, m_objProp.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

            'Put the title, filters, & sort order defined in the interface into the parent's properties
            Me.Title = InterfaceObj.ReportTitle
            Filters = FieldSQL
            FilterString = WString
            Sort = InterfaceObj.SortOrder
            Report = InterfaceObj.Report
            ' Only a preview sets Result to True. After printing, Result stays False and the
            ' dialog opens again.
            If InterfaceObj.PrintMode = IReportInterfaceForm.ePrintMode.Preview Then
                PreviewReport(False, True)
                Result = True
            Else
                PrintReport(False)
            End If
        Else
            MyBase.Dispose()
        End If
        InterfaceObj.Dispose()
        InterfaceObj = Nothing
        If Result = False Then GoTo GB_Show
    End Sub
End Class
