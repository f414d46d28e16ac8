' Defines the report kinds, the field captions and the inventory valuation codes for the report
' class, which COM clients can use through its AutoDual class interface. It holds the chosen
' report kind and has a helper that reads the earliest date from the InvenAct table. The helper
' uses the connection in the inherited m_objProp, so that connection must be open before the
' helper runs. The selected ReportType and the captions are shared by this class's other partial
' parts.
Imports C1.C1Excel
Imports System.Runtime.InteropServices
Imports SolveTia
Imports SolveTia.StringUtil

<ClassInterface(ClassInterfaceType.AutoDual)>
Partial Public Class ReportGeneral
    Inherits ReportInterface

    ''' <summary>
    ''' Members take implicit values from 0 in declaration order, so inserting or reordering
    ''' one shifts the value of every member after it.
    ''' </summary>
    Public Enum ReportsEnum
        ''' <summary>
        ''' AgreementSummary is 0, so InventoryListing, the fifth member, is 4, and Vendor1099, the
        ''' last of the 97 members, is 96.
        ''' </summary>
        AgreementSummary
        BaySummary
        ContractorActivity
        ContractorSummary
        InventoryListing
        ShortInventoryListing
        ProjectContracts
        LocationSummary
        ProjectSummary
        VendorSummary
        BayLeasing
        CampusLeasing
        YearEnd
        CustomerSortCodeAnalysis
        TechEmailReport
        ServiceRequestAnalysis
        ServiceAgreementReport
        CostperClickReport
        AgreementProfitabilityReport
        ContractValueReportMonthly
        TechnicianDailySchedule
        AgreementUsage
        EquipmentReportWithHistory
        HistoryReport
        HistoryReportWithCost
        UsageReport
        TechnicianSalesAnalysis
        QuoteList
        JobSalesReport
        MonthlyProfitTrend
        MonthlyProductUsageChart
        DepartmentSalesComparison
        FlatRatePriceBooks
        InventoryActivity
        PurchaseOrderDetail
        PurchaseOrderSummary
        OnOrderPartsList
        AdjustmentReport
        PriceList
        PriceListwithBarcodes
        PriceListwithQRCodes
        WarehouseReorderReport
        FloorPlanReport
        InventoryCategoryReport
        InventoryTransactionReport
        VendorList
        SalesTimeSummary
        SalesInvoiceList
        AgreementReserveReport
        GeneralJournalReport
        InventoryWarehouseSummary
        InventoryWarehouseDetail
        Payroll401KReport
        PayrollReport
        PayrollItemReport
        WorkmansCompensationReport
        InvPhysicalWorksheet
        EquipmentReport
        DepositReport
        EmailPOHistory
        EmailInvoiceHistory
        ReceivingReport
        CashReconciliation
        InvAssemblyList
        EmployeePayrollSetup
        EmployeeDataAddress
        EmployeeRaiseReview
        CustomerList
        CustomerDataSheet
        JobProfitLossDetail
        JobProfitLossSummary
        LaborReport
        ChartOfAccountsReport
        RegisterOpenTrans
        VendorTransList
        JobReport
        ReconciliationReport
        APAgingDetail
        APAgingSummary
        PayrollTimeEntryReport
        PayrollLiabilityReport
        PayrollUnemploymentReport
        PayrollTaxLiability
        OpenTaxReport
        APOpenInvoice
        PTLeadHistoryReport
        SalesCommissionReport
        PTLeadSource
        CertifiedPayrollReport
        SalesItemSummary
        QuoteRejectedAnalysis
        SalesTopCustomers
        TechnicianSalesSummary
        AgreementRenewalRate
        TechCommissionReport
        ReceivableAuthorization
        Vendor1099
    End Enum

    ''' <summary>
    ''' Captions of the report fields.
    ''' </summary>
    Private Const strAcctStr As String = "Account"
    ''' <summary>
    ''' Each caption is a compile-time constant, so its text is built into each use and can't change
    ''' at run time.
    ''' </summary>
    Private Const strAgrExpDateStr As String = "Expiration Date"
    Private Const strAgrNumStr As String = "Agreement Number"
    Private Const strAgrStr As String = "Agreement"
    Private Const strAgrTypeStr As String = "Agreement Type"
    Private Const strCustomerStr As String = "Customer"
    Private Const strDateStr As String = "Date"
    Private Const strDeptStr As String = "Department"
    Private Const strDivisionStr As String = "Division"
    Private Const strDocumentStr As String = "Document"
    Private Const strEmployeeStr As String = "Employee"
    Private Const strHistTypeStr As String = "History Type"
    Private Const strJobNameStr As String = "Job Name"
    Private Const strLocationStr As String = "Location"
    Private Const strMfgStr As String = "Manufacturer"
    Private Const strSalesPersonStr As String = "Salesperson"
    Private Const strServiceRequestStr As String = "Service Request"
    Private Const strTechStr As String = "Technician"
    Private Const strVendorNameStr As String = "Vendor Name"
    Private Const strVendorStr As String = "Vendor"
    Private Const strWarehouseStr As String = "Warehouse"
    ''' <summary>
    ''' strWHStr holds the same text as strWarehouseStr, but the two are separate constants, so
    ''' changing one leaves any code that uses the other unchanged.
    ''' </summary>
    Private Const strWHStr As String = "Warehouse"

    ''' <summary>
    ''' The stored inventory valuation (InvSetup.AcctType): 0 FIFO, whose stock stands at the last
    ''' purchases, 1 weighted (perpetual) average, 2 average cost of usage.
    ''' </summary>
    Public Enum eInventoryAccounting
        ''' <summary>
        ''' Unlike ReportsEnum, these members have explicit values, so reordering them keeps each
        ''' code tied to the number stored in InvSetup.AcctType.
        ''' </summary>
        Last_Purchase_Value = 0
        Perpetual_Average_Value = 1
        Average_Cost_Usage = 2
    End Enum


#Region " Private Variables "

    ''' <summary>
    ''' This backing field starts at 0, which is AgreementSummary, until ReportType is set.
    ''' </summary>
    Private m_ReportType As ReportsEnum
#End Region

#Region " Constructors "

    ''' <summary>
    ''' A public parameterless constructor lets COM clients create the class directly, and all state
    ''' keeps its defaults.
    ''' </summary>
    Public Sub New()
    End Sub
#End Region

#Region " Destructor "
#End Region

#Region " Properties "

    ''' <summary>
    ''' The setter does no range check, so an integer converted to ReportsEnum that matches no
    ''' member is stored as given.
    ''' </summary>
    Public Property ReportType() As ReportsEnum
        Get
            Return m_ReportType
        End Get
        Set(ByVal Value As ReportsEnum)
            m_ReportType = Value
        End Set
    End Property
#End Region

#Region " Methods "
    ''' <summary>
    ''' Returns the earliest InvenAct date as a short-date string, or an empty string when the table
    ''' has no rows.
    ''' </summary>
    Private Function FirstDateInInventory() As String
        Dim rs As New Recordset
        Dim sReturn As String = ""

        With rs
            ' TOP 1 with an ascending ORDER BY gives the single oldest row, so a forward-only,
            ' read-only cursor is enough to read it.
            .Open("SELECT TOP 1 [Date] FROM InvenAct ORDER BY [Date]", m_objProp.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            If Not .EOF Then
                ' The "short date" named format follows the current culture, so the same date can
                ' give different text on different machines.
                sReturn = Format(.Fields("Date").Value, "short date")
            Else
                ' An empty string is returned when InvenAct has no rows, so callers can tell that
                ' there is no inventory history.
                sReturn = ""
            End If
            ' The recordset is closed before the value is returned, so the read does not keep the
            ' query open on the shared connection.
            .Close()
        End With
        Return sReturn
    End Function

#End Region

End Class
