' DefineJobs fills m_Jobs, and the constructor turns each job that has a group into a button
' inside that group's popup menu. Tool clicks, dashboard drill-downs, report links and the ID_…
' aliases all end in RunCommand, which looks the key up, checks the job's privilege and runs its
' action, catching what it throws. The actions read Conn, LogonName and LogonDate from m_Company
' when they run, so SetCompany, directly or through OpenCompany, has to come first. ShowChild,
' Dialog, Child and Report are the four ways a job's class gets shown.
Imports Infragistics.Win.UltraWinToolbars
Imports SolveTia.Interfaces

''' <summary>
''' The main window: the menus and the "Standard" toolbar (with its "Activities" menu) hold a
''' command for every job; each command checks the user's privilege where the code names one,
''' creates the job's class the way its wrapper expects and shows it. The dashboard fills the MDI
''' client area and its drill-downs run the same commands. The window is the IMDICommTarget the
''' library calls back (ESCStaticResources.MDIComm) and the report previews' g_MDIDrillDown.
''' </summary>
Public Class frmMDI
    Implements IMDICommTarget

    ''' <summary>
    ''' The open company; Nothing until SetCompany. Conn, LogonName and LogonDate read it on every
    ''' call, so after SwitchCompany every job sees the new one.
    ''' </summary>
    Private m_Company As WelnoRix
    ''' <summary>
    ''' Rebuilt and loaded from the company's connection by SetCompany and passed to most jobs.
    ''' </summary>
    Private m_Props As ESCProperties
    ''' <summary>
    ''' Read from the company's Setup table by ReadLicense each time a company is set.
    ''' </summary>
    Private m_Lic As LansaZo
    ''' <summary>
    ''' m_QB and m_PT are new accounting-package objects for each company, opened in SetCompany and
    ''' handed to many jobs; m_QB is closed with the company in FormClosed.
    ''' </summary>
    Private m_QB As QBInterface
    Private m_PT As PeachtreeInt
    ''' <summary>
    ''' Created on the first ShowDashboard and kept for the session; a company switch clears its
    ''' connection and sets it up again rather than creating another.
    ''' </summary>
    Private WithEvents m_Dashboard As DashboardForm
    ''' <summary>
    ''' Created on the first LoadMapObject and shared by every dispatch screen that asks for it.
    ''' </summary>
    Private m_Map As MapPointForm
    ''' <summary>
    ''' Keeps the caller ID object StartCallerID made referenced after that method returns; each
    ''' start replaces it.
    ''' </summary>
    Private m_CallerID As CallerID
    Private WithEvents m_Activities As New ActivitiesToolbar
    ''' <summary>
    ''' Keyed by job ID or alias, compared without regard to case, so RunCommand("j3") finds J3, and
    ''' a second definition with the same key in any case replaces the first.
    ''' </summary>
    Private m_Jobs As New Dictionary(Of String, Job)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>
    ''' Group "" keeps a job out of the menus, Privilege "" skips the privilege check, and Run
    ''' Nothing makes RunCommand report that the job is not in the build.
    ''' </summary>
    Private Class Job
        Public Group, Caption, Privilege As String
        Public Run As Action
    End Class

    Public Sub New()
        InitializeComponent()
        ' Has to run first: the menu loop below builds its tools from m_Jobs.
        DefineJobs()
        tb.BeginUpdate()
        Dim menus As New Dictionary(Of String, PopupMenuTool)
        For Each kv As KeyValuePair(Of String, Job) In m_Jobs
            ' Jobs without a group (O1, O2, the ID_… aliases and the final entry) get no button
            ' and are reached only through RunCommand.
            If kv.Value.Group = "" Then Continue For
            ' A group's popup menu is created the first time one of its jobs comes up, keyed "Menu
            ' <group>", captioned with the group and appended to tb's "Main" toolbar.
            If Not menus.ContainsKey(kv.Value.Group) Then
                menus(kv.Value.Group) = New PopupMenuTool("Menu " & kv.Value.Group)
                menus(kv.Value.Group).SharedPropsInternal.Caption = kv.Value.Group
                tb.Tools.Add(menus(kv.Value.Group))
                tb.Toolbars("Main").Tools.AddTool("Menu " & kv.Value.Group)
            End If
            ' Each button is keyed by its job ID, so tb_ToolClick gets the job ID straight from
            ' e.Tool.Key.
            Dim bt As New ButtonTool(kv.Key)
            bt.SharedPropsInternal.Caption = kv.Value.Caption
            tb.Tools.Add(bt)
            menus(kv.Value.Group).Tools.AddTool(kv.Key)
        Next
        ' These eight jobs also go into the "Activities" popup; adding by key works because their
        ' ButtonTools were added in the loop above.
        For Each szKey As String In {"C2", "C1", "D1", "D3", "E1", "G1", "H1", "I1"}
            CType(tb.Tools("Activities"), PopupMenuTool).Tools.AddTool(szKey)
        Next
        ' Home (A5) is put first on the "Standard" toolbar.
        tb.Toolbars("Standard").Tools.InsertTool(0, "A5")
        tb.EndUpdate()
        ' CreateSubKey opens the key when it already exists and creates it otherwise; it is closed
        ' at once and nothing is written to it here.
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\RENBEDOR").Close()
        m_Activities.Toolbar = tb
        m_Activities.InitializeToolbar()
        ' From here on the library's callbacks, such as InventorySearch, EnterLicense and
        ' LoadMapObject, and the report drill-downs reach this instance.
        SolveTia.ESCStaticResources.MDIComm = Me
        g_MDIDrillDown = Me
    End Sub

    ''' <summary>
    ''' The jobs: ID, menu, caption, privilege checked first ("" none) and what the command does
    ''' (Nothing: the job's class is not in the build yet). IDs are those of the job list; ID_…
    ''' are the commands the dashboard and reports ask for.
    ''' </summary>
    Private Sub DefineJobs()
        ' The three company jobs differ only in the argument given to ChooseCompany; SwitchCompany
        ' treats a Nothing result as cancelled or failed and shows LastError when one is set.
        J("A1", "File", "Open Company", "", Sub() SwitchCompany(ChooseCompany(2)))
        J("A2", "File", "New Company", "", Sub() SwitchCompany(ChooseCompany(1)))
        J("A3", "File", "Open Sample Company", "", Sub() SwitchCompany(ChooseCompany(0)))
        ' The first-time screen's return value is passed on to ChooseCompany.
        J("A4", "File", "Welcome", "", Sub() SwitchCompany(ChooseCompany(New OpenFirstTime().ShowForm())))
        J("A5", "File", "Home", "", Sub() ShowDashboard())
        J("A6", "File", "Configure Activities Toolbar", "", Sub() m_Activities.Configure())
        ' RunCommand checks the "System Setup" privilege before this lambda runs; Dialog then
        ' makes the calls in order, so every setter reaches the form before ShowForm displays it.
        J("A7", "System", "System Setup", "System Setup", Sub() Dialog(New SystemSetup, Sub(f) f.SetProperties(m_Props), Sub(f) f.SetLicense(m_Lic), Sub(f) f.SetQuickbooksObject(m_QB), Sub(f) f.SetPeachtreeObject(m_PT), Sub(f) f.ShowForm()))
        L("A8", "System", "Users and Security", "", FormSetupLists.ListTypeEnum.Users)
        ' A statement cannot begin with New in Visual Basic, so Call creates the object and calls
        ' Show on it in one line.
        J("A9", "System", "Account Manager Password", "", Sub() Call New AccountManagerPassword With {.PropertiesObj = m_Props}.Show())
        ' The version comes from the application's product version and the compile date from the
        ' last write time of the running executable.
        J("A10", "Help", "About", "", Sub() Dialog(New About, Sub(f) f.SetProperties(m_Props, m_Lic), Sub(f) f.SetCompany(m_Company), Sub(f) f.SetVersion(Application.ProductVersion), Sub(f) f.SetCompileDate(IO.File.GetLastWriteTime(Application.ExecutablePath).ToShortDateString), Sub(f) f.ShowDialog()))
        J("A11", "Help", "Check for Updates", "Download Updates", Sub() CheckForUpdates())
        ' The explicit type argument makes the lambdas see BackupOnServer through IBackupOnServer,
        ' whose members they call.
        J("A12", "System", "Back Up Company", "", Sub() Dialog(Of IBackupOnServer)(New BackupOnServer, Sub(f) f.SetConnectionObject(Conn), Sub(f) f.SetPropertiesObject(m_Props), Sub(f) f.SetCompanyObject(m_Company), Sub(f) f.ShowDialog()))
        J("A12s", "System", "Back-up Schedule", "", Sub() Call New BackupSchedule With {.ConnectionObject = Conn, .Server = m_Company.Server, .Database = m_Company.Database}.ShowForm())
        ' ShowChild opens the form as an ordinary window of the main window; it gets the logon
        ' name before its properties.
        J("A13", "System", "View Database Tables", "", Sub() ShowChild(New frmViewDatabaseTables With {.LogonName = LogonName}, Sub(f) f.SetProperties(m_Props)))
        ' Repair gets the server, database and login settings copied from the company rather than
        ' its open connection.
        J("A13r", "System", "Repair Database", "", Sub() Call New SQLRepair With {.Server = m_Company.Server, .Database = m_Company.Database, .User = m_Company.User, .Password = m_Company.Password, .Protocol = m_Company.Protocol, .WindowsAuthenticate = m_Company.WindowsAuthenticate}.Show())
        ' Convert runs inside the last call; Info shows the success text when it returns True and
        ' the converter's ErrorDescription otherwise. The target version is read from a new
        ' SetupWizard.
        J("A13c", "System", "Update Database Structure", "", Sub() Dialog(New ConvertDatabase, Sub(f) f.SetConnection(Conn), Sub(f) f.SetVersion(New SetupWizard().Version), Sub(f) Info(If(f.Convert(), "The database is up to date.", f.ErrorDescription()))))
        J("A14", "System", "Next Invoice Number", "", Sub() Call New NextNumber().ShowForm(Conn, "Next Invoice Number", "Invoice", 8))
        J("A15", "System", "Monthly Maintenance", "", Sub() Call New MonthlyMaintenance With {.ConnectionObject = Conn, .PropertiesObject = m_Props, .LogonDate = LogonDate}.ShowForm())
        J("A15s", "Help", "Send Data to Support", "", Sub() Call New SendSupport().ShowForm(m_Props, m_Lic.Customer))
        ' The same routine the evaluation screen uses; a verified code is written into the Setup
        ' table of the open company.
        J("A16", "Help", "Enter License", "", Sub() EnterLicense(Conn, m_Lic))
        ' Each L job opens FormSetupLists on one list type; RunCommand checks the privilege, the
        ' list type chooses what is shown.
        L("B1", "Lists", "Sort Codes", "Enter Sort Codes", FormSetupLists.ListTypeEnum.SortCodes)
        L("B1c", "Lists", "Credit Ratings", "Enter Credit Ratings", FormSetupLists.ListTypeEnum.CreditRating)
        L("B1l", "Lists", "Labor Rates", "Enter Customer Labor Rates", FormSetupLists.ListTypeEnum.LaborRates)
        L("B1a", "Lists", "Collection Action Codes", "", FormSetupLists.ListTypeEnum.CollectionActionCodes)
        L("B1h", "Lists", "History Codes", "", FormSetupLists.ListTypeEnum.HistoryCodes)
        L("B2", "Lists", "Zip Codes", "", FormSetupLists.ListTypeEnum.ZipCodes)
        J("B2i", "Lists", "Import Zip Codes", "", Sub() ImportZipCodes())
        ' Custom fields are defined here for the Customer table only.
        J("B3", "Lists", "Custom Customer Fields", "Define Custom Customer Fields", Sub() Call New CustomDefine With {.ConnectionObject = Conn, .TableName = "Customer"}.ShowForm())
        L("B4", "Lists", "Status Codes", "", FormSetupLists.ListTypeEnum.StatusCodes)
        L("B4t", "Lists", "Dispatch Types", "Enter Dispatch Types", FormSetupLists.ListTypeEnum.DispatchType)
        L("B4p", "Lists", "Priorities", "", FormSetupLists.ListTypeEnum.Priorities)
        L("B4n", "Lists", "Non-Technician Board Columns", "", FormSetupLists.ListTypeEnum.NonTechDispatchColumn)
        L("B4s", "Lists", "Service Requests", "", FormSetupLists.ListTypeEnum.ServiceRequests)
        L("B4r", "Lists", "Reasons Quotes Are Rejected", "", FormSetupLists.ListTypeEnum.ReasonQuoteRejected)
        L("B5", "Lists", "Dispatch Boards", "", FormSetupLists.ListTypeEnum.DispatchBoards)
        L("B6", "Lists", "Inventory Categories", "", FormSetupLists.ListTypeEnum.Categories)
        L("B6p", "Lists", "Price Books", "", FormSetupLists.ListTypeEnum.PriceBooks)
        L("B6w", "Lists", "Warehouses", "", FormSetupLists.ListTypeEnum.Warehouse)
        L("B6m", "Lists", "Markup Codes", "", FormSetupLists.ListTypeEnum.FormInvMarkupCodes)
        L("B6s", "Lists", "Shipping Methods", "", FormSetupLists.ListTypeEnum.ShippingMethod)
        L("B6j", "Lists", "Job Classes", "", FormSetupLists.ListTypeEnum.JobClass)
        L("B7", "Lists", "Billing Codes", "", FormSetupLists.ListTypeEnum.BillingCodes)
        L("B8", "Lists", "Master Tasks", "", FormSetupLists.ListTypeEnum.MasterTasks)
        L("B8t", "Lists", "Tools", "", FormSetupLists.ListTypeEnum.Tools)
        L("B9", "Lists", "Chart of Accounts", "", FormSetupLists.ListTypeEnum.ChartOfAccounts)
        L("B9d", "Lists", "Departments", "", FormSetupLists.ListTypeEnum.Departments)
        L("B10", "Lists", "Terms", "Setup Terms", FormSetupLists.ListTypeEnum.Terms)
        L("B11", "Lists", "Sales Tax Codes", "Enter Tax Codes", FormSetupLists.ListTypeEnum.TaxCodes)
        L("B12", "Lists", "Payment Methods", "", FormSetupLists.ListTypeEnum.PayMethods)
        L("B12s", "Lists", "Sales Sort Codes", "Enter Sales Sort Codes", FormSetupLists.ListTypeEnum.SalesSortCodes)
        L("B13", "Lists", "Employees", "Enter Employees", FormSetupLists.ListTypeEnum.Employee)
        L("B14", "Lists", "Workers' Comp Codes", "", FormSetupLists.ListTypeEnum.WorkmansCompCodes)
        L("B14c", "Lists", "Employee Commission Codes", "", FormSetupLists.ListTypeEnum.EmployeeCommissionCode)
        ' C1 is also one of the Activities entries added in the constructor.
        J("C1", "Customers", "Customer Entry", "Enter Customers", Sub() ShowChild(New frmCustomerEntry With {.CurrentUser = LogonName}, Sub(f) f.SetProperties(m_Props), Sub(f) f.SetLicense(m_Lic), Sub(f) f.SetQuickBooksObject(m_QB), Sub(f) f.SetPeachtreeObject(m_PT)))
        J("C2", "Customers", "Search Customers", "", Sub() PickCustomer())
        J("C3", "Customers", "Merge Customers", "Merge Customer", Sub() MergeCustomers())
        J("C4", "Customers", "Customer Work Space", "", Sub() WorkSpace())
        ' Jobs whose action is only Info stay in the menus but show a message telling where the
        ' work is done instead of opening a window.
        J("C5", "Customers", "Customer History", "", Sub() Info("A customer's service history is kept and shown in Customer Entry and the customer work space."))
        J("C6", "Customers", "Transfer History", "", Sub() Dialog(New HistoryTransfer, Sub(f) f.SetConnectionObject(Conn), Sub(f) f.SetPropertiesObject(m_Props), Sub(f) f.ShowDialog()))
        ' PickCustomer runs inside the last call, after the form's properties are set; a cancelled
        ' search returns "" and the form still opens without a default customer.
        J("C7", "Customers", "Customer Equipment", "", Sub() ShowChild(New frmEquipmentEntry, Sub(f) f.SetProperties(m_Props), Sub(f) f.SetDefaultCustomer(PickCustomer())))
        J("C8", "Customers", "Attached Documents", "Attach Documents", Sub() CustomerDocuments(PickCustomer()))
        J("C9", "Customers", "Caller ID", "", Sub() StartCallerID())
        J("C10", "Customers", "Customer Portal Settings", "", Sub() Call New FormSetupFrontOffice With {.PropertiesObject = m_Props}.Show())
        J("C11", "Customers", "Prospects", "", Sub() Info("Prospects are kept by ProspectRecord; their list screen is not part of this program."))
        J("C12", "Customers", "Lead Generation Mailing", "", Sub() Dialog(New LeadGenSend, Sub(f) f.Init(Conn, ILeadGenSend.FormTypeEnum.EmailAndMerge), Sub(f) f.ShowForm()))
        J("C13", "Customers", "Warranty Work Orders", "", Sub() WarrantyWorkOrders())
        ' LoadMapObject hands dispatch entry the shared map window, created the first time any job
        ' asks for it.
        J("D1", "Dispatch", "Dispatch Entry", "Dispatch Entry", Sub() ShowChild(New frmDispatchEntry With {.LogonName = LogonName, .LogonDate = LogonDate, .License = m_Lic}, Sub(f) f.SetProperties(m_Props), Sub(f) f.SetQuickBooksObject(m_QB), Sub(f) f.SetPeachtreeObject(m_PT), Sub(f) f.SetMapPointObject(LoadMapObject())))
        J("D2", "Dispatch", "Dispatch Schedule", "", Sub() Schedule().ShowForm(False, False))
        J("D3", "Dispatch", "Dispatch Board", "Electronic Dispatch Board", Sub() DispatchBoard())
        J("D4", "Dispatch", "Update Dispatch Status", "", Sub() Info("A technician's status on a call is changed on the dispatch board or in Dispatch Entry."))
        J("D5", "Dispatch", "Mobile Messages", "", Sub() Dialog(New EDBViewMsg, Sub(f) f.SetConnectionObject(Conn), Sub(f) f.ShowDialog()))
        ' LoadMapObject returns Object, so it is cast back to MapPointForm to call ShowForm.
        J("D6", "Dispatch", "Map", "Enable Maps", Sub() CType(LoadMapObject(), MapPointForm).ShowForm())
        J("D7", "Dispatch", "Optimize Route", "", Sub() Info("The route assistant starts from a dispatch in Dispatch Entry (its job and address)."))
        J("D8", "Dispatch", "Print Dispatch Tickets", "", Sub() PrintDispatchTicket())
        J("D9", "Dispatch", "Agreement Sub-Tasks", "", Sub() Info("An agreement task's sub-tasks are shown from the agreement (Service Agreements)."))
        J("D10", "Dispatch", "Jobs", "", Sub() Info("Jobs are kept by JobRecord and closed by JobClose from the invoices and dispatches that name them."))
        J("D11", "Dispatch", "Online Scheduling Sync", "", Sub() Info("FizzProcess sends customers and visits to the online scheduling service from dispatching."))
        ' The four invoicing jobs open the same frmSalesInvoicing and differ only in FormType;
        ' Point of Sale checks the same "Sales Invoicing" privilege as invoicing.
        J("E1", "Sales", "Sales Invoicing", "Sales Invoicing", Sub() Invoicing(SalesInvoicing.FormTypeEnum.Invoice))
        J("E1q", "Sales", "Quotes", "Enter Quotes", Sub() Invoicing(SalesInvoicing.FormTypeEnum.Quote))
        J("E1c", "Sales", "Credit Memos", "Enter Credit Memos", Sub() Invoicing(SalesInvoicing.FormTypeEnum.CreditMemo))
        J("E1p", "Sales", "Point of Sale", "Sales Invoicing", Sub() Invoicing(SalesInvoicing.FormTypeEnum.POS))
        J("E2", "Sales", "Invoice Templates", "", Sub() Dialog(New SalesTemplate, Sub(f) f.SetPropertiesObject(m_Props), Sub(f) f.TemplateSearch()))
        J("E3", "Sales", "Tender", "", Sub() Info("The tender screen takes the payment of the invoice open in Sales Invoicing."))
        ' A cancelled customer search gives "", on which ChargeCard returns without asking for a
        ' card.
        J("E4", "Sales", "Charge Credit Card", "", Sub() ChargeCard(PickCustomer()))
        J("E5", "Sales", "Cancel Card Payment", "", Sub() Info("A card payment is cancelled from Cancel Payment or Credit (its card void)."))
        J("E6", "Sales", "Print / E-mail Invoice", "", Sub() PrintInvoice())
        J("E7", "Sales", "Import Mobile Invoices", "", Sub() Info("Invoices and payments taken on the mobile devices are imported as they arrive with their dispatch."))
        J("E8", "Sales", "Design Printed Forms", "", Sub() Dialog(New CustomForms, Sub(f) f.SetConnection(Conn), Sub(f) f.SetProperties(m_Props), Sub(f) f.SetLicense(m_Lic), Sub(f) f.ShowForm()))
        J("E9", "Sales", "Point of Sale Setup", "", Sub() Call New POSSetupForm().ShowForm(m_Props))
        J("F1", "Agreements", "Service Agreements", "Enter Service Agreements", Sub() ShowChild(New frmAgreement With {.LogonName = LogonName, .LogonDate = LogonDate}, Sub(f) f.SetProperties(m_Props), Sub(f) f.SetLicense(m_Lic), Sub(f) f.SetQuickBooksObject(m_QB), Sub(f) f.SetPeachtreeObject(m_PT)))
        J("F2", "Agreements", "Post Agreement Schedules", "", Sub() Dialog(New PostSAForm With {.LogonName = LogonName, .LogonDate = LogonDate}, Sub(f) f.SetProperties(m_Props), Sub(f) f.SetQuickBooksObject(m_QB), Sub(f) f.SetPeachtreeObject(m_PT), Sub(f) f.ShowForm()))
        ' F3 calls a shared ShowForm with this window and the session values instead of going
        ' through Dialog.
        J("F3", "Agreements", "Post Monthly Invoices", "Post Monthly Invoices", Sub() frmPostMonthlyInvoices.ShowForm(Me, m_Props, LogonDate, LogonName, m_Lic, m_QB, m_PT))
        J("F4", "Agreements", "Agreement Reserve Back-load", "", Sub() Dialog(New AgreementReserveBackload With {.LogonName = LogonName}, Sub(f) f.SetProperties(m_Props), Sub(f) f.ShowForm()))
        ' OrderParts shows the purchase order flow only when the given function returns True; F5
        ' passes OrderAgreementParts' result straight through.
        J("F5", "Agreements", "Order Agreement Parts", "", Sub() OrderParts(Function(f) f.OrderAgreementParts()))
        ' Child hosts the receipts window and gives the host a toolbar with these five commands,
        ' each sent to the window's ToolbarCommand as its text.
        J("G1", "Receivables", "Receive Payments", "Enter Payments", Sub() Child("Receive Payments", "Save|Clear|Auto Apply|Help|Exit", Function(h)
                                                                                                     Dim w As New ReceivablesPayments With {.LogonName = LogonName, .LogonDate = LogonDate}
                                                                                                     ' ShowForm comes before SetParentWindow here, as in
                                                                                                     ' the other receivables, purchasing and ledger Child
                                                                                                     ' jobs.
                                                                                                     w.SetProperties(m_Props) : w.SetLicenseObject(m_Lic) : w.ShowForm() : w.SetParentWindow(h)
                                                                                                     Return w
                                                                                                 End Function))
        J("G2", "Receivables", "Make Deposit", "", Sub() Dialog(New ReceivablesDeposit With {.LogonName = LogonName, .LogonDate = LogonDate}, Sub(f) f.SetProperties(m_Props), Sub(f) f.ShowDialog()))
        J("G3", "Receivables", "Cancel Payment or Credit", "Cancel Payments/Credits", Sub() CancelPayment(PickCustomer()))
        J("G4", "Receivables", "Print Statements", "", Sub() PrintStatements())
        J("G5", "Receivables", "Display Statement", "", Sub() ShowChild(New frmReceivablesDispStatement With {.LogonName = LogonName, .LogonDate = LogonDate, .CustNo = PickCustomer()}, Sub(f) f.SetProperties(m_Props), Sub(f) f.SetQuickBooksObject(m_QB), Sub(f) f.SetPeachtreeObject(m_PT), Sub(f) f.Initialize(), Sub(f) f.LoadCustomer()))
        J("G6", "Receivables", "Collection Call", "", Sub() Info("Collection calls are recorded from the customer work space (Customer Work Space)."))
        ' An empty command string leaves the host without a toolbar.
        J("G7", "Receivables", "Memorized Transactions", "", Sub() Child("Memorized Transactions", "", Function(h)
                                                                                                   Dim w As New MemorizedTransactionView With {.CurrentUser = LogonName, .LogonDate = LogonDate}
                                                                                                   w.SetConnectionObject(Conn) : w.SetProperties(m_Props) : w.SetLicenseObject(m_Lic) : w.SetQuickBooksObject(m_QB) : w.SetPeachtreeObject(m_PT)
                                                                                                   w.ShowForm() : w.SetParentWindow(h)
                                                                                                   Return w
                                                                                               End Function))
        ' Each item of this list, e.g. "Save and Create Bill", becomes a host toolbar button and
        ' is passed verbatim to ToolbarCommand.
        J("H1", "Purchasing", "Purchase Orders and Bills", "Enter Bills", Sub() Child("Purchase Orders and Bills", "Save|Clear|Delete|Print|Email|Save and Receive Items|Save and Create Bill|Print Barcodes|Scan Barcodes|History|Help|Exit", Function(h)
                                                                                                                 Dim w As New PurchaseOrderForm With {.CurrentUser = LogonName, .LogonDate = LogonDate}
                                                                                                                 w.SetConnection(Conn) : w.SetProperties(m_Props) : w.SetQuickBooksObject(m_QB) : w.SetPeachtreeObject(m_PT)
                                                                                                                 w.ShowForm() : w.SetParentWindow(h)
                                                                                                                 Return w
                                                                                                             End Function))
        J("H2", "Purchasing", "Receive Items", "Receive Items", Sub() Child("Receive Items", "", Function(h)
                                                                                             Dim w As New PurchaseOrderReceive With {.CurrentUser = LogonName, .LogonDate = LogonDate}
                                                                                             w.SetConnection(Conn) : w.SetProperties(m_Props) : w.SetQuickBooksObject(m_QB) : w.SetPeachtreeObject(m_PT)
                                                                                             w.ShowForm() : w.SetParentWindow(h)
                                                                                             Return w
                                                                                         End Function))
        J("H3", "Purchasing", "Print / E-mail Purchase Order", "", Sub() Info("A purchase order is printed or e-mailed from its window (Purchase Orders and Bills)."))
        J("H4", "Purchasing", "Search Purchase Orders", "", Sub() Dialog(New PurchaseOrderSearch, Sub(f) f.SetProperties(m_Props), Sub(f) f.ShowDialog()))
        ' Any count from 0 up counts as success: with 0 parts the flow still opens, with a
        ' negative result it does not.
        J("H5", "Purchasing", "Order Parts", "", Sub() OrderParts(Function(f) f.AddReorderParts(Conn) >= 0))
        ' PartsOnOrder takes the connection, properties and logon name in ShowDialog itself.
        J("H6", "Purchasing", "Parts on Order", "", Sub() Dialog(New PartsOnOrder, Sub(f) f.SetQuickBooksObject(m_QB), Sub(f) f.SetPeachtreeObject(m_PT), Sub(f) f.ShowDialog(Conn, m_Props, LogonName, "", "")))
        J("H7", "Purchasing", "Vendors", "", Sub() Info("Vendors are kept by VendorRecord; their entry screen is not part of this program."))
        J("H8", "Purchasing", "Pay Bills", "", Sub() Dialog(New PayablesPayBills With {.CurrentUser = LogonName, .LogonDate = LogonDate, .PayToDate = LogonDate}, Sub(f) f.SetConnection(Conn), Sub(f) f.SetProperties(m_Props), Sub(f) f.ShowDialog()))
        J("I1", "Inventory", "Inventory Items", "", Sub() ShowChild(New frmInventoryEntry With {.LogonName = LogonName}, Sub(f) f.SetProperties(m_Props), Sub(f) f.SetQuickBooksObject(m_QB), Sub(f) f.SetPeachtreeObject(m_PT), Sub(f) f.AddNew()))
        J("I2", "Inventory", "Adjust Inventory", "", Sub() Dialog(New InventoryAdjustment With {.LogonName = LogonName, .SelectedDate = LogonDate}, Sub(f) f.SetProperties(m_Props), Sub(f) f.SetQuickBooksObject(m_QB), Sub(f) f.SetPeachtreeObject(m_PT), Sub(f) f.ShowForm()))
        J("I3", "Inventory", "Warehouse Transfer", "", Sub() Dialog(New InventoryWarehouseTransfer With {.SelectedDate = LogonDate}, Sub(f) f.SetProperties(m_Props), Sub(f) f.ShowForm()))
        J("I4", "Inventory", "Job Transfer", "", Sub() Dialog(New clsInventoryJobTransfer, Sub(f) f.SetProperties(m_Props), Sub(f) f.SetQuickBooksObject(m_QB), Sub(f) f.SetPeachtreeObject(m_PT), Sub(f) f.ShowForm()))
        J("I5", "Inventory", "Quantities by Warehouse", "", Sub() QuantitiesByWarehouse(InventorySearch(True)))
        J("I6", "Inventory", "Serial Numbers", "", Sub() SerialNumbers(InventorySearch(True)))
        J("I7", "Inventory", "Import Flat Rate Price Book", "", Sub() Call New frmFlatRateImport With {.PropertiesObject = m_Props, .LogonName = LogonName}.ShowDialog())
        J("I8", "Inventory", "Item Labels", "", Sub() Dialog(New LabelConfigure, Sub(f) f.SetConnection(Conn), Sub(f) f.SetProperties(m_Props), Sub(f) f.ShowDialog()))
        J("I9", "Inventory", "Export to Mobile Devices", "", Sub() Dialog(New ExportMobileInventory, Sub(f) f.SetPropertiesObject(m_Props), Sub(f) f.ShowDialog()))
        J("I10", "Inventory", "Test a Text File Import", "", Sub() TestImport())
        J("J1", "Ledger", "Account Register", "View Account Register", Sub() Child("Account Register", "", Function(h)
                                                                                                          Dim w As New LedgerRegister With {.CurrentUser = LogonName, .LogonDate = LogonDate}
                                                                                                          w.SetConnectionObject(Conn) : w.SetProperties(m_Props) : w.ShowForm() : w.SetParentWindow(h)
                                                                                                          Return w
                                                                                                      End Function))
        J("J2", "Ledger", "General Journal", "", Sub() Child("General Journal", "", Function(h)
                                                                                  Dim w As New LedgerJournalView With {.CurrentUser = LogonName, .LogonDate = LogonDate}
                                                                                  w.SetConnectionObject(Conn) : w.SetProperties(m_Props) : w.ShowForm() : w.SetParentWindow(h)
                                                                                  Return w
                                                                              End Function))
        J("J3", "Ledger", "Journal Entry", "Enter Journal Transactions", Sub() Dialog(New LedgerJournalEntry With {.CurrentUser = LogonName, .LogonDate = LogonDate}, Sub(f) f.SetConnection(Conn), Sub(f) f.SetProperties(m_Props), Sub(f) f.ShowDialog()))
        J("J4", "Ledger", "Print Checks", "Print Checks", Sub() Dialog(New LedgerPrintMultiChecks With {.CurrentUser = LogonName}, Sub(f) f.SetConnection(Conn), Sub(f) f.SetProperties(m_Props), Sub(f) f.ShowDialog()))
        ' The reconcile start is asked first and the reconciliation opens only on OK, with the
        ' account, date and both balances passed on; the start dialog is disposed either way.
        J("J5", "Ledger", "Reconcile Account", "Reconcile Account", Sub()
                                                                        ' The account, statement date and balances are asked first.
                                                                        Dim b As frmLedgerReconcileBegin = frmLedgerReconcileBegin.Create(m_Props, LogonName)
                                                                        b.StatementDate = LogonDate
                                                                        If b.ShowDialog() = DialogResult.OK Then Dialog(New LedgerReconcile With {.CurrentUser = LogonName, .Account = b.Account, .StatementDate = b.StatementDate, .BeginningBalance = b.BeginningBalance, .EndingBalance = b.EndingBalance}, Sub(f) f.SetConnection(Conn), Sub(f) f.SetProperties(m_Props), Sub(f) f.ShowDialog())
                                                                        b.Dispose()
                                                                    End Sub)
        ' J6, J7 and J8 take the connection and user in ShowDialog instead of through setters;
        ' budgets get no properties.
        J("J6", "Ledger", "Open Accounting Period", "Select Open Accounting Period", Sub() Call New LedgerOpenPeriod().ShowDialog(Conn, m_Props, LogonName))
        J("J7", "Ledger", "Close Fiscal Year", "Close Fiscal Year", Sub() Call New LedgerCloseFiscalYear().ShowDialog(Conn, m_Props, LogonName))
        J("J8", "Ledger", "Budgets", "Enter Budgets", Sub() Call New LedgerBudget().ShowDialog(Conn, LogonName))
        J("J9", "Ledger", "Pay Sales Tax", "Pay Tax", Sub() Dialog(New LedgerPaySalesTax With {.CurrentUser = LogonName, .LogonDate = LogonDate}, Sub(f) f.SetConnection(Conn), Sub(f) f.SetProperties(m_Props), Sub(f) f.ShowDialog()))
        J("J10", "Ledger", "Cash Flow Accounts", "", Sub() Info("The cash-flow accounts (CashFlowAccounts) are set in the cash-flow report."))
        ' P files payroll jobs under "Payroll" and adds the licence and accounting-package checks
        ' after RunCommand's privilege check.
        P("K1", "Time Entry", "Time Entry", Sub() Call New PayrollTimeEntryForm().AddNew(m_Props, LogonName))
        ' Time from dispatches covers the seven days ending on the logon date: the start is six
        ' days before it.
        P("K2", "Time Entry from Dispatches", "Time Entry", Sub() Dialog(New PayrollTimeEntryFlow With {.StartDate = LogonDate.AddDays(-6), .EndDate = LogonDate}, Sub(f) f.SetConnection(Conn, LogonName), Sub(f) f.SetProperties(m_Props), Sub(f) f.SetQuickbooksObject(m_QB), Sub(f) f.SetPeachtreeObject(m_PT), Sub(f) f.ShowForm()))
        P("K3", "Timesheets", "Time Sheets", Sub() Call New PayrollTimesheetForm().ShowDialog(Conn, m_Props, LogonName))
        P("K4", "Process Payroll", "View Payroll Transactions", Sub() Dialog(New PayrollProcessAllChecks With {.CurrentUser = LogonName, .LoginID = m_Lic.Customer}, Sub(f) f.SetConnection(Conn), Sub(f) f.SetProperties(m_Props), Sub(f) f.Process()))
        P("K5", "Print Pay Stubs", "Print Payroll Check Stubs", Sub() Dialog(New LedgerPrintPayrollStubs With {.CurrentUser = LogonName}, Sub(f) f.SetConnection(Conn), Sub(f) f.SetProperties(m_Props), Sub(f) f.ShowDialog()))
        P("K6", "Direct Deposit Files", "", Sub() Info("Direct-deposit (ACH and prenote) files are written by payroll processing."))
        P("K7", "W-2 Electronic Filing", "", Sub() Info("The W-2 electronic filing file is written from the payroll year's records."))
        ' K8 has no action, so RunCommand shows that the job's class is not in the build; P keeps
        ' the Nothing rather than wrapping it.
        P("K8", "Print 1099 Forms", "", Nothing)
        ' The download runs first and its result is shown through ToString.
        P("K9", "Download Tax Formulas", "", Sub() Info("Download: " & New PayrollDownloadFormulas With {.ConnectionObject = Conn}.DownloadFormulas().ToString))
        P("K10", "Payroll Items to Accounting", "", Sub() Info("Payroll items are matched to the accounting package's in System Setup (integration)."))
        ' Each posting job gets only the package object it posts to.
        J("L1", "Posting", "Post to QuickBooks", "", Sub() Dialog(New frmQuickBooksPost With {.LogonName = LogonName, .LogonDate = LogonDate}, Sub(f) f.SetProperties(m_Props), Sub(f) f.SetQuickbooksObject(m_QB), Sub(f) f.ShowDialog()))
        J("L2", "Posting", "Add QuickBooks Account", "", Sub() Dialog(New QBWizAddQBAcct, Sub(f) f.SetProperties(m_Props), Sub(f) f.ShowForm()))
        J("L3", "Posting", "Post to Peachtree", "", Sub() Dialog(New frmPeachtreePost With {.LogonName = LogonName, .LogonDate = LogonDate}, Sub(f) f.SetProperties(m_Props), Sub(f) f.SetPeachtreeObject(m_PT), Sub(f) f.InitializeForm(), Sub(f) f.ShowDialog()))
        J("L4", "Posting", "Integration Log", "", Sub() Dialog(New frmIntegrationLogDisplay, Sub(f) f.SetConnection(Conn), Sub(f) f.ShowDialog()))
        J("M1", "Reports", "Saved Report Filters", "", Sub() Info("Each report's filters are saved and recalled in its filter window."))
        J("M1b", "Reports", "Lead Generation Selection", "", Sub() LeadGenerationOutput())
        J("M2", "Reports", "Balance Sheet", "", Sub() Report(New ReportBalanceSheet))
        J("M3", "Reports", "Sales Report", "", Sub() Report(New ReportSales With {.ReportType = ReportSales.eSalesReportType.eSalesReportNormal}))
        J("M3b", "Reports", "Sales Tax Liability", "", Sub() Report(New ReportSalesTax))
        J("M4", "Reports", "Receivables Aging", "", Sub() Report(New ReportRecAging))
        J("M5", "Reports", "Technician Hours", "", Sub() Report(New ReportTechHours))
        J("M5b", "Reports", "GPS Activity", "", Sub() Report(New ReportGPSActivity))
        J("M6", "Reports", "Customer List", "", Sub() Report(New ReportGeneral With {.ReportType = ReportGeneral.ReportsEnum.CustomerList}))
        ' The word processor parents itself through Initialize(h); Child then sizes it with
        ' SizeToParent rather than ReSize.
        J("N1", "Documents", "Word Processor", "", Sub() Child("Word Processor", "", Function(h)
                                                                                    Dim w As New WordProcessor With {.CurrentUser = LogonName}
                                                                                    w.SetConnection(Conn) : w.SetProperties(m_Props) : w.Initialize(h)
                                                                                    Return w
                                                                                End Function))
        J("N2", "Documents", "Word Processor Templates", "Manage Customer Word Proc Templates", Sub() Call New WPTemplates With {.ConnectionObject = Conn}.ShowTemplatesDialog())
        J("N3", "Documents", "Send E-mail", "", Sub() Dialog(New EmailSend With {.LogonName = LogonName}, Sub(f) f.SetConnection(Conn), Sub(f) f.SetProperties(m_Props), Sub(f) f.ShowDialog()))
        ' Picture browsing sets the parent before ShowForm and is sized with SizeToParent like the
        ' word processor.
        J("N4", "Documents", "Browse Pictures", "", Sub() Child("Browse Pictures", "", Function(h)
                                                                                      Dim w As New ImageBrowse
                                                                                      w.SetParentWindow(h) : w.ShowForm()
                                                                                      Return w
                                                                                  End Function))
        J("N5", "Documents", "Select Picture", "", Sub() Dialog(New ImageSelect, Sub(f) f.SetProperties(m_Props), Sub(f) f.Init(""), Sub(f) f.ShowDialog()))
        J("N6", "Documents", "Edit Picture", "", Sub() Child("Edit Picture", "", Function(h)
                                                                                Dim w As New ImageControl
                                                                                w.SetParentWindow(h) : w.ShowForm()
                                                                                Return w
                                                                            End Function))
        ' O1 and O2 have no group, so they get no button.
        J("O1", "", "Remote Record Requests", "", Sub() Info("Other programs select and update records through XML messages (XmlObjectTransfer); the job has no window."))
        J("O2", "", "Mobile Client Classes", "", Sub() Info("The mobile client uses these classes itself."))
        ' Commands the dashboard and the report links ask for.
        J("ID_OpenCompany", "", "Open Company", "", Sub() RunCommand("A1"))
        J("ID_NewCompany", "", "New Company", "", Sub() RunCommand("A2"))
        J("ID_OpenSample", "", "Open Sample Company", "", Sub() RunCommand("A3"))
        ' Close ends the main window; FormClosed then saves the dashboard and closes the company.
        J("ID_Exit", "", "Exit", "", Sub() Close())
        J("ID_About", "", "About", "", Sub() RunCommand("A10"))
        J("ID_Backupyourdata", "", "Back Up Company", "", Sub() RunCommand("A12"))
        J("ID_SystemSetup", "", "System Setup", "", Sub() RunCommand("A7"))
        J("ID_SalesReport", "", "Sales Report", "", Sub() RunCommand("M3"))
        ' Aliases that build a report directly, like this one, run with no privilege check.
        J("ID_SalesDepartmentalSummary", "", "Departmental Sales Summary", "", Sub() Report(New ReportSales With {.ReportType = ReportSales.eSalesReportType.eSalesReportDeptSum}))
        J("ID_AgingReport", "", "Receivables Aging", "", Sub() RunCommand("M4"))
        J("ID_CustomerListReport", "", "Customer List", "", Sub() RunCommand("M6"))
        J("ID_VendorListReport", "", "Vendor List", "", Sub() Report(New ReportGeneral With {.ReportType = ReportGeneral.ReportsEnum.VendorList}))
        J("ID_APAgingDetail", "", "Payables Aging Detail", "", Sub() Report(New ReportGeneral With {.ReportType = ReportGeneral.ReportsEnum.APAgingDetail}))
        J("ID_ServiceAgreementReport", "", "Service Agreement Report", "", Sub() Report(New ReportGeneral With {.ReportType = ReportGeneral.ReportsEnum.ServiceAgreementReport}))
        ' This key holds spaces and is matched like every other key; the job only shows a message.
        J("Manage dESCO Account", "", "Manage Account", "", Sub() Info("The vendor-account screens (008_ValvaRio) are WPF windows, which don't run under Mono."))
    End Sub

    ''' <summary>A lookup list (FormSetupLists) as a job.</summary>
    Private Sub L(ByVal szID As String, ByVal szGroup As String, ByVal szCaption As String, ByVal szPrivilege As String, ByVal eList As FormSetupLists.ListTypeEnum)
        ' FormSetupLists is built each time the job runs, so it gets the licence, company and
        ' package objects current at that moment; eList is captured by the lambda.
        J(szID, szGroup, szCaption, szPrivilege, Sub()
                                                      Dim objLists As New FormSetupLists With {.LogonName = LogonName}
                                                      objLists.SetLicense(m_Lic) : objLists.SetCompany(m_Company) : objLists.SetQBObject(m_QB) : objLists.SetPTObject(m_PT)
                                                      objLists.Show(Conn, m_Props, eList)
                                                  End Sub)
    End Sub

    ''' <summary>
    ''' A payroll job: payroll needs the licence's payroll feature, then ESC Accounting as the accounting
    ''' package, checked in that order as the employee entry checks them; without them the job stops there.
    ''' </summary>
    Private Sub P(ByVal szID As String, ByVal szCaption As String, ByVal szPrivilege As String, ByVal Run As Action)
        ' A missing action stays Nothing so RunCommand can report it; otherwise the licence is
        ' tested first, then the accounting-package property, and Run executes only when both
        ' pass.
        J(szID, "Payroll", szCaption, szPrivilege, If(Run Is Nothing, Nothing, Sub()
                                                                                  If Not m_Lic.FeaturePayroll Then
                                                                                      MsgBox("Payroll is not part of this license.", MsgBoxStyle.Exclamation, szCaption)
                                                                                  ElseIf m_Props.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) <> ESCProperties.eAcctPackage.ESCAccounting Then
                                                                                      MsgBox("Your Accounting setup does not support this option", MsgBoxStyle.Exclamation, szCaption)
                                                                                  Else
                                                                                      Run()
                                                                                  End If
                                                                              End Sub))
    End Sub

    Private Sub J(ByVal szID As String, ByVal szGroup As String, ByVal szCaption As String, ByVal szPrivilege As String, ByVal Run As Action)
        ' Assignment through the indexer replaces an earlier job with the same key instead of
        ' throwing as Add would.
        m_Jobs(szID) = New Job With {.Group = szGroup, .Caption = szCaption, .Privilege = szPrivilege, .Run = Run}
    End Sub

#Region "Session"
    Private ReadOnly Property Conn As SolveTia.DatabaseConnection
        Get
            Return m_Company.ConnectionObject
        End Get
    End Property

    Public ReadOnly Property LogonName As String
        Get
            Return m_Company.User
        End Get
    End Property

    Public ReadOnly Property LogonDate As Date
        Get
            Return m_Company.LogonDate
        End Get
    End Property

    ''' <summary>The company's licence (Setup.Lic).</summary>
    Public Shared Function ReadLicense(ByVal objConn As SolveTia.DatabaseConnection) As LansaZo
        Dim lic As New LansaZo
        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT [Lic] FROM [Setup]", objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not rs.EOF Then lic.License = rs.Fields("Lic").Value & ""
        rs.Close()
        Return lic
    End Function

    ''' <summary>
    ''' The evaluation screen: while the copy runs on its evaluation licence it continues only with
    ''' days left ("Try now"); "License" asks for a licence code. False: the user left.
    ''' </summary>
    Public Function EvaluationGate(ByVal co As WelnoRix) As Boolean
        ' The licence is read from the company being opened, not from m_Lic, which still belongs
        ' to the previous company if there is one.
        Dim lic As LansaZo = ReadLicense(co.ConnectionObject)
        ' Each pass creates a new screen and reads EvaluationDaysLeft from lic again; choosing
        ' License runs EnterLicense and loops back, Continue returns True and any other answer
        ' returns False.
        Do
            Dim objEval As IEvaluation = New Evaluation
            objEval.NumberOfDaysLeft = lic.EvaluationDaysLeft
            Select Case objEval.ShowEvaluationForm()
                Case IEvaluation.EvaluationReturn.eContinue : Return True
                Case IEvaluation.EvaluationReturn.eLicenseCode : EnterLicense(co.ConnectionObject, lic)
                Case Else : Return False
            End Select
        Loop
    End Function

    ''' <summary>The evaluation gate, then the company becomes the open one.</summary>
    Public Function OpenCompany(ByVal co As WelnoRix) As Boolean
        ' A company refused by the gate has its database closed here, so callers do not have to.
        If Not EvaluationGate(co) Then
            co.CloseDatabase()
            Return False
        End If
        SetCompany(co)
        Return True
    End Function

    Private Sub SwitchCompany(ByVal co As WelnoRix)
        If co Is Nothing Then
            If LastError <> "" Then MsgBox(LastError, MsgBoxStyle.Exclamation, "Open Company")
            Exit Sub
        End If
        ' The dashboard's connection is cleared before the new company is tried; when the gate
        ' refuses it, the previous company is set again. The old database is closed only after the
        ' new one opened, and not when the same company object was chosen again.
        Dim old As WelnoRix = m_Company
        If m_Dashboard IsNot Nothing Then m_Dashboard.ClearConnection()
        If Not OpenCompany(co) Then
            If old IsNot Nothing Then SetCompany(old)
        ElseIf old IsNot Nothing AndAlso old IsNot co Then
            old.CloseDatabase()
        End If
    End Sub

    ''' <summary>
    ''' Sets up the open company: properties, licence, accounting package objects, the library's
    ''' statics, then the dashboard.
    ''' </summary>
    Public Sub SetCompany(ByVal co As WelnoRix)
        ' Order matters: the library's connection is set before the library properties load, and
        ' those properties supply the company name that locates the local settings file.
        m_Company = co
        ' New properties and a new licence for every company, so none of the previous company's
        ' settings are kept here.
        m_Props = New ESCProperties
        m_Props.ConnectionObject = co.ConnectionObject
        m_Props.Load()
        m_Lic = ReadLicense(co.ConnectionObject)
        SolveTia.SQLControllers.SQLControllerBase.Conn = co.ConnectionObject
        SolveTia.ESCBase.ESCBase.Properties = SolveTia.SQLControllers.PropertiesController.Load()
        SolveTia.ESCBase.ESCBase.LocalProperties = SolveTia.Controllers.PropertiesLocalController.Load(SolveTia.Controllers.PropertiesLocalController.Filename(SolveTia.ESCBase.ESCBase.Properties.CompanyName))
        SolveTia.ESCBase.ESCBase.LogonName = co.User
        SolveTia.ESCBase.ESCBase.LogonDate = co.LogonDate
        m_QB = New QBInterface
        m_PT = New PeachtreeInt
        ' A package that cannot be opened only gives a warning; the company is still set.
        If Not QBOpen(m_Props, m_QB) Then MsgBox("QuickBooks could not be opened.", MsgBoxStyle.Exclamation)
        If Not PTOpen(m_Props, m_PT) Then MsgBox("Peachtree could not be opened.", MsgBoxStyle.Exclamation)
        co.CleanupEDBUpdate()
        co.AddToEDBUpdate(co.User)
        Me.Text = m_Props.Value(ESCPropertiesBase.eProperties.propCompanyName) & " - " & co.User
        ' Windows of the main window are shown once it is (frmMDI_Shown).
        If Visible Then ShowDashboard()
    End Sub

    Private Sub frmMDI_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' BeginInvoke queues ShowDashboard so it runs after this handler returns, with the window
        ' on screen; nothing is queued when no company was opened.
        If m_Company IsNot Nothing Then BeginInvoke(New Action(AddressOf ShowDashboard))
    End Sub

    Private Sub ShowDashboard()
        ' Queued from Shown: the window may have closed before it runs.
        If IsDisposed Then Exit Sub
        If m_Dashboard Is Nothing Then
            m_Dashboard = New DashboardForm
        Else
            m_Dashboard.ClearConnection()
        End If
        With m_Dashboard
            .SetConnection(Conn)
            .SetProperties(m_Props)
            .SetCompany(m_Company)
            .SetLogonName(LogonName)
            .SetLogonDate(LogonDate)
            .Initialize()
            .SetParentWindow(MdiClientArea.Handle)
            .Show()
        End With
        ' In the MDI client the dashboard is a window of the main window: it fills the client area.
        For Each frm As Form In MdiChildren.OfType(Of frmDashboard)()
            frm.WindowState = FormWindowState.Maximized
        Next
    End Sub

    Private ReadOnly Property MdiClientArea As MdiClient
        Get
            ' First throws when the form has no MdiClient control, so this relies on the main
            ' window being an MDI container.
            Return Controls.OfType(Of MdiClient).First
        End Get
    End Property

    Private Sub frmMDI_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        If m_Dashboard IsNot Nothing Then m_Dashboard.ReSize()
    End Sub

    Private Sub frmMDI_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If m_Dashboard IsNot Nothing Then
            m_Dashboard.Save()
            m_Dashboard.Dispose()
        End If
        ' The package object is closed before the database, and only when a company was opened.
        If m_Company IsNot Nothing Then
            QBClose(m_Props, m_QB)
            m_Company.CloseDatabase()
        End If
    End Sub
#End Region

#Region "Commands"
    ''' <summary>Runs a command by its job ID or ID_… name; False when there is no such command.</summary>
    Public Function RunCommand(ByVal szKey As String) As Boolean
        Dim objJob As Job = Nothing
        ' An unknown key returns False without a message, which DrillDown passes on as a link it
        ' did not serve.
        If Not m_Jobs.TryGetValue(szKey, objJob) Then Return False
        If objJob.Run Is Nothing Then
            MsgBox(objJob.Caption & ": this job's class is not in this build yet.", MsgBoxStyle.Information)
        ElseIf objJob.Privilege = "" OrElse CheckPrivilege(Conn, LogonName, objJob.Privilege) Then
            ' An exception from the job is shown with its caption instead of travelling up into
            ' the tool click or drill-down that asked for it.
            Try
                objJob.Run()
            Catch ex As Exception
                MsgBox(objJob.Caption & ": " & ex.Message, MsgBoxStyle.Exclamation)
            End Try
        End If
        ' True for every known key, whether the job ran, was refused, failed or is not in the
        ' build.
        Return True
    End Function

    Private Sub tb_ToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs) Handles tb.ToolClick
        ' The activities configure tool has its own key, mapped to A6; every other tool's key is a
        ' job ID.
        If e.Tool.Key = ActivitiesToolbar.CONFIGURE_ID Then RunCommand("A6") Else RunCommand(e.Tool.Key)
    End Sub

    ''' <summary>Until the user configures it, every activity is pinned to the Standard toolbar.</summary>
    Private Sub m_Activities_CreateDefaults() Handles m_Activities.CreateDefaults
        For Each objItem As ActivitiesToolbar.ActivityItem In m_Activities.Items
            objItem.DisplayOnMain = True
        Next
    End Sub

    Private Sub m_Dashboard_Drilldown(ByVal szDrillDown As String) Handles m_Dashboard.Drilldown
        ' Handled like a report link with no filter; False is passed to the ByRef parameter as a
        ' literal, so the result written back is dropped.
        DrillDown(szDrillDown, False, "")
    End Sub

    ''' <summary>
    ''' A dashboard or report link: "RunCommand:&lt;command&gt;" or "ShowHelp:&lt;topic&gt;". True when it
    ''' was served; CloseBeforeLink asks the report to refresh afterwards.
    ''' </summary>
    Public Function DrillDown(ByVal szLink As String, ByRef CloseBeforeLink As Boolean, ByVal szFilter As String) As Boolean
        ' Example: "RunCommand:M4" runs M4; "ShowHelp:Topic" shows help and returns False;
        ' "ID_AgingReport" has no colon, gives i = -1 and runs as a whole key; an unknown prefix
        ' such as "Foo:Bar" is also tried as a whole key and returns False.
        Dim i As Integer = szLink.IndexOf(":"c)
        Select Case If(i < 0, "", szLink.Substring(0, i))
            Case "RunCommand"
                CloseBeforeLink = RunCommand(szLink.Substring(i + 1))
            Case "ShowHelp"
                ShowHelp(szLink.Substring(i + 1))
                CloseBeforeLink = False
            Case Else
                CloseBeforeLink = RunCommand(szLink)
        End Select
        Return CloseBeforeLink
    End Function

    ''' <summary>Shows a job's form as a window of the main window, after the calls it needs.</summary>
    Private Sub ShowChild(Of T As Form)(ByVal frm As T, ByVal ParamArray Calls() As Action(Of T))
        ' The calls run before MdiParent is set and the form is shown, so every setter has reached
        ' the form when it appears.
        For Each c As Action(Of T) In Calls
            c(frm)
        Next
        frm.MdiParent = Me
        frm.Show()
    End Sub

    ''' <summary>Creates a job's dialog class and makes its calls in order, the last one showing it.</summary>
    Private Sub Dialog(Of T)(ByVal obj As T, ByVal ParamArray Calls() As Action(Of T))
        ' Nothing happens after the calls, so whatever shows the class must be among them; a list
        ' without such a call, like the database conversion, only does its work.
        For Each c As Action(Of T) In Calls
            c(obj)
        Next
    End Sub

    ''' <summary>
    ''' A job whose window is parented into a host window: the host is a window of the main
    ''' window; Show parents the job into it and returns the job's class, whose ReSize (or
    ''' SizeToParent) runs whenever the host's size changes. A job that hides its own toolbar gets
    ''' the host's: its commands ("Save|Print|…") go to its ToolbarCommand. The host closes with
    ''' the job's window.
    ''' </summary>
    Private Sub Child(ByVal szCaption As String, ByVal szCommands As String, ByVal Show As Func(Of IntPtr, Object))
        ' The host is maximized inside the main window and shown before Show is called, so the job
        ' parents itself into a panel of a visible window.
        Dim host As New Form With {.Text = szCaption, .MdiParent = Me, .WindowState = FormWindowState.Maximized}
        Dim area As New Panel With {.Dock = DockStyle.Fill}
        host.Controls.Add(area)
        Dim bar As New ToolStrip
        ' The ToolStrip is always created but added only when there are commands.
        If szCommands <> "" Then host.Controls.Add(bar)
        host.Show()
        Dim w As Object = Show(area.Handle)
        ' WordProcessor and ImageBrowse are sized through SizeToParent, every other job through
        ' ReSize; both are called late-bound with CallByName, so a job lacking the method fails at
        ' run time.
        Dim szReSize As String = If(TypeOf w Is WordProcessor OrElse TypeOf w Is ImageBrowse, "SizeToParent", "ReSize")
        For Each szKey As String In szCommands.Split({"|"c}, StringSplitOptions.RemoveEmptyEntries)
            ' Each button's lambda captures its own szKey, so the "Save" button sends "Save" to
            ' ToolbarCommand.
            bar.Items.Add(szKey, Nothing, Sub() CallByName(w, "ToolbarCommand", CallType.Method, szKey))
        Next
        ' Sized once straight away, then on every resize of the panel.
        CallByName(w, szReSize, CallType.Method)
        AddHandler area.Resize, Sub() CallByName(w, szReSize, CallType.Method)
        ' When the job's window leaves the panel and no control is left, the host window closes
        ' too.
        AddHandler area.ControlRemoved, Sub() If area.Controls.Count = 0 Then host.Close()
    End Sub

    Private Sub Report(Of T As ReportInterface)(ByVal objReport As T)
        ' The constraint to ReportInterface makes these members callable on T; every report gets
        ' the properties and logon values before ShowForm.
        objReport.SetProperties(m_Props)
        objReport.LogonName = LogonName
        objReport.LogonDate = LogonDate
        objReport.ShowForm()
    End Sub

    ''' <summary>Lead generation (ReportGeneration) over every customer, then its selected records.</summary>
    Private Sub LeadGenerationOutput()
        Dim objSelect As New ReportGeneration
        objSelect.SetProperties(m_Props)
        ' In a one-line If both statements after Then are conditional: a failed selection shows
        ' its ErrorDescription and stops, otherwise the selected record count goes to the output
        ' window.
        If Not objSelect.SortData() Then Info(objSelect.ErrorDescription()) : Exit Sub
        Dim objOutput As New ReportGenerationOutput With {.SelectedRecordCount = objSelect.RecordCount, .LogonName = LogonName, .LogonDate = LogonDate}
        objOutput.SetProperties(m_Props)
        objOutput.SetQuickBooksObject(m_QB)
        objOutput.SetPeachtreeObject(m_PT)
        objOutput.ShowForm()
    End Sub

    ''' <summary>A trial run of a text-file import definition the user picks.</summary>
    Private Sub TestImport()
        ' Using disposes the file dialog and the test form whether the user cancels or the test
        ' window closes.
        Using dlg As New OpenFileDialog With {.Title = "Import definition"}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Using frm As New frmASCIIImportTest With {.InterfaceFilename = dlg.FileName}
                frm.SetProperties(m_Props)
                frm.ShowDialog(Me)
            End Using
        End Using
    End Sub

    Private Sub Info(ByVal szText As String)
        MsgBox(szText, MsgBoxStyle.Information)
    End Sub

    ''' <summary>The customer search; the customer (and location) chosen ("" when cancelled).</summary>
    Private Function PickCustomer(Optional ByRef szLocNo As String = "") As String
        ' The chosen customer's location comes back through the optional ByRef argument; callers
        ' that leave it out get only the customer number.
        Dim objSearch As New CustSearch
        If Not objSearch.Show(Conn, m_Props) Then Return ""
        szLocNo = objSearch.LocationNumber
        Return objSearch.CustomerNumber
    End Function

    Private Sub MergeCustomers()
        Dim szLocNo As String = ""
        ' The picked customer and location become the merge's source; a cancelled search stops
        ' before the merge window.
        Dim szCustNo As String = PickCustomer(szLocNo)
        If szCustNo = "" Then Exit Sub
        Dialog(New MergeCustomer With {.CurrentUser = LogonName}, Sub(f) f.SetProperties(m_Props), Sub(f) f.SetSourceCustomerLocation(szCustNo, szLocNo), Sub(f) f.ShowDialog())
    End Sub

    Private Function Schedule() As DispatchScheduleForm
        ' A new schedule object is built for each use, with the session values and package objects
        ' already set.
        Dim objSchedule As New DispatchScheduleForm With {.LogonName = LogonName, .LogonDate = LogonDate}
        objSchedule.SetPropertiesObject(m_Props)
        objSchedule.SetQuickBooksObject(m_QB)
        objSchedule.SetPeachtreeObject(m_PT)
        Return objSchedule
    End Function

    ''' <summary>A dispatch picked on the schedule (search mode) is printed as its ticket.</summary>
    Private Sub PrintDispatchTicket()
        Dim objSchedule As DispatchScheduleForm = Schedule()
        ' OrElse reads SelectedDispatch only when ShowForm returned True; an empty selection
        ' prints nothing.
        If Not objSchedule.ShowForm(True, True) OrElse objSchedule.SelectedDispatch = "" Then Exit Sub
        Dim objPrint As New PrintDispatchTickets
        objPrint.SetProperties(m_Props)
        objPrint.SetQuickBooksObject(m_QB)
        objPrint.SetPeachtreeObject(m_PT)
        objPrint.PrintDispatch(objSchedule.SelectedDispatch)
    End Sub

    Private Sub QuantitiesByWarehouse(ByVal objItem As SolveTia.Models.InventoryItemModel)
        ' A cancelled item search gives Nothing, on which neither the quantities nor the
        ' serial-number window opens.
        If objItem Is Nothing Then Exit Sub
        Dialog(New frmInvViewQuan, Sub(f) f.SetConnection(Conn), Sub(f) f.Part = objItem.Name, Sub(f) f.ShowDialog())
    End Sub

    ''' <summary>The serial numbers of a part in its warehouse.</summary>
    Private Sub SerialNumbers(ByVal objItem As SolveTia.Models.InventoryItemModel)
        If objItem Is Nothing Then Exit Sub
        ' The default warehouse property is used, & "" turning a missing value into "".
        Dim objSerial As New InvSerialSelect With {.Part = objItem.Name, .Warehouse = m_Props.Value(ESCPropertiesBase.eProperties.propInvDefWH) & "", .TransactionDate = LogonDate}
        objSerial.SetProperties(m_Props)
        objSerial.PrepareList()
        objSerial.ShowForm()
    End Sub

    ''' <summary>The statements of the period for the customers of the range chosen that have receivables.</summary>
    Private Sub PrintStatements()
        Dim frm As New frmRecPrintStatements With {.LogonDate = LogonDate}
        frm.SetPropertiesObject(m_Props)
        If frm.ShowDialog() <> DialogResult.OK Then Exit Sub
        ' An empty "to" customer is replaced by "~", a character that follows digits and letters
        ' in ASCII, as the upper bound; DISTINCT gives each customer with receivables once.
        Dim rs As SolveTia.Recordset = ParamOpen(Conn, ADODB.LockTypeEnum.adLockReadOnly, "SELECT DISTINCT [CustNo] FROM [Receivab] WHERE [CustNo] >= ? AND [CustNo] <= ? ORDER BY [CustNo]", frm.CustFrom, If(frm.CustTo = "", "~", frm.CustTo))
        Do While Not rs.EOF
            ' Period is rebuilt from characters 4 to 7 and then 1 to 2 of frm.Period, so a value
            ' shaped "MM/YYYY" becomes "YYYYMM". Using disposes each statement after it prints.
            Using objStatement As New ReceivablesStatement With {.Customer = rs.Fields("CustNo").Value & "", .LogonName = LogonName, .Period = Mid(frm.Period, 4, 4) & Mid(frm.Period, 1, 2)}
                objStatement.SetProperties(m_Props)
                objStatement.Fill()
                objStatement.Print()
            End Using
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    Private Sub CustomerDocuments(ByVal szCustNo As String)
        If szCustNo = "" Then Exit Sub
        ' The customer number goes into the host's caption, and each call opens its own host
        ' window.
        Child("Attached Documents - " & szCustNo, "", Function(h)
                                                       ' Adding, opening and modifying are always allowed;
                                                       ' editing and deleting depend on two privileges
                                                       ' checked when the window opens.
                                                       Dim w As New AttachedDocuments With {.ConnectionObject = Conn, .PropertiesObject = m_Props, .User = LogonName,
                                                           .Source = AttachedDocuments.AttachedSource.Customer, .CustNo = szCustNo,
                                                           .CanAddDocuments = True, .CanOpenDocuments = True, .CanModifyDocuments = True,
                                                           .CanEditDocuments = CheckPrivilege(Conn, LogonName, "Edit Attached Documents", True),
                                                           .CanDeleteDocuments = CheckPrivilege(Conn, LogonName, "Delete Attached Documents", True)}
                                                       w.SetParentWindow(h) : w.LoadDocuments() : w.ShowAttachedDocumentsWindow()
                                                       Return w
                                                   End Function)
    End Sub

    Private Sub CancelPayment(ByVal szCustNo As String)
        If szCustNo = "" Then Exit Sub
        Dim objCancel As New ReceivableCancel
        ' The customer is loaded before ShowDialog, which also gets the logon date as short-date
        ' text.
        objCancel.ExtLoad(szCustNo)
        objCancel.ShowDialog(Conn, m_Props, LogonName, LogonDate.ToShortDateString)
    End Sub

    Private Sub OrderParts(ByVal AddParts As Func(Of PurchaseOrderFlow, Boolean))
        Dim objFlow As New PurchaseOrderFlow
        objFlow.Initialize(m_Props, LogonName, LogonDate, "", "", m_PT, m_QB)
        ' The flow is disposed whether or not it was shown.
        If AddParts(objFlow) Then objFlow.ShowDialog()
        objFlow.Dispose()
    End Sub

    ''' <summary>Caller ID (a licence feature): the line set in this workstation's settings, its pop-up window.</summary>
    Private Sub StartCallerID()
        If Not m_Lic.FeatureCallerID Then
            Info("Caller ID is not part of this license.")
            Exit Sub
        End If
        Dim lp As SolveTia.Models.PropertiesLocalUserModel = SolveTia.ESCBase.ESCBase.LocalProperties
        m_CallerID = New CallerID With {.ShowForm = True}
        ' Connection settings are tried in order: an IP address with its TCP port wins, then a
        ' TAPI device, and only when both are empty the COM port and baud rate.
        If lp.CallerIDIPAddr <> "" Then
            m_CallerID.IPAddress = lp.CallerIDIPAddr : m_CallerID.TCPIPPort = lp.CallerIDTCPPort
        ElseIf lp.CallerIDTAPIDevice <> "" Then
            m_CallerID.TAPIDevice = lp.CallerIDTAPIDevice
        Else
            m_CallerID.Port = lp.CallerIDComPort : m_CallerID.BaudRate = lp.CallerIDBaudRate
        End If
        ' A failed start reports PortError; m_CallerID keeps the object either way.
        If Not m_CallerID.Start() Then Info("Caller ID could not be started: " & m_CallerID.PortError)
    End Sub

    ''' <summary>Asks the update service for a newer version of the program and offers to install it.</summary>
    Private Sub CheckForUpdates()
        Dim objUpdate As New UpdateESC
        Dim szVersion As String = Application.ProductVersion
        ' The licence's customer and the running version go to Initialize; a failure shows its
        ' ErrorDescription.
        If Not objUpdate.Initialize(m_Lic.Customer, szVersion) Then
            Info(objUpdate.ErrorDescription)
        ElseIf objUpdate.IsNewerVersion(szVersion, objUpdate.ESCVersion) Then
            ' When the user agrees and the updater launches, the program exits through ID_Exit,
            ' running the usual close-down of dashboard and company.
            If MsgBox("Version " & objUpdate.ESCVersion & " is available. Download and apply it?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes AndAlso objUpdate.LaunchUpdater() Then RunCommand("ID_Exit")
        Else
            Info("This is the latest version.")
        End If
    End Sub

    ''' <summary>Warranty work orders: the mails in the service's mailbox become dispatches (results shown).</summary>
    Private Sub WarrantyWorkOrders()
        Dim objAHS As New AmericanHomeShield With {.ConnectionObject = Conn, .PropertiesObject = m_Props, .LogonName = LogonName, .LogonDate = LogonDate}
        ' AndAlso processes the mails only when fetching them succeeded; either failure shows
        ' ErrorMessage, and Close runs in all cases.
        If Not (objAHS.GetEmails() AndAlso objAHS.ProcessEmails()) Then Info(objAHS.ErrorMessage)
        objAHS.Close()
    End Sub

    ''' <summary>A card charge for a customer: the card (entered or swiped), the amount, then the gateway's answer.</summary>
    Private Sub ChargeCard(ByVal szCustNo As String)
        If szCustNo = "" Then Exit Sub
        Dim objCard As New SalesCreditCard With {.CustNo = szCustNo}
        objCard.SetConnection(Conn) : objCard.SetProperties(m_Props)
        ' A cancelled card dialog or amount prompt ends the job before any charge is attempted.
        If Not objCard.ShowDialog() Then Exit Sub
        Dim frm As New InputForm
        frm.Setup("Amount to charge:", "")
        If Not frm.Show() Then Exit Sub
        ' Val reads the leading number of the typed amount: "25.50" gives 25.5, while "$25" gives
        ' 0.
        Dim objCharge As New CreditCardCharge With {.NameOnCard = objCard.NameOnCard, .CardNumber = objCard.CardNumber, .ExpireDate = objCard.ExpireDate,
            .Track2Data = objCard.Track2Data, .SecurityCode = objCard.SecurityCode, .BillingZip = objCard.BillingZip, .Amount = Val(frm.Text)}
        objCharge.SetProperties(m_Props)
        Info(If(objCharge.ChargeCreditCard(), "Approved: " & objCharge.AuthorizationCode, "Not charged: " & objCharge.ErrorDescription()))
    End Sub

    ''' <summary>The customer work space in a window of the main window.</summary>
    Private Sub WorkSpace()
        Dim host As New Form With {.Text = "Customer Work Space", .MdiParent = Me, .WindowState = FormWindowState.Maximized}
        host.Show()
        Dim objWorkSpace As New Qualification With {.LogonName = LogonName, .LogonDate = LogonDate}
        objWorkSpace.SetPropertiesObject(m_Props) : objWorkSpace.SetQuickBooksObject(m_QB) : objWorkSpace.SetPeachtreeObject(m_PT)
        ' Unlike Child, the workspace takes the host form itself as its parent, not a panel
        ' handle.
        objWorkSpace.SetParentWindow(host)
        objWorkSpace.Show()
    End Sub

    ''' <summary>The electronic dispatch board, a window of the main window (it refreshes itself while it is the active one).</summary>
    Private Sub DispatchBoard()
        ' The board shares the map window through LoadMapObject, as dispatch entry does.
        Dim objBoard As New DispatchBoardForm With {.LogonName = LogonName, .LogonDate = LogonDate, .LicenseObject = m_Lic, .MapPointObject = LoadMapObject()}
        objBoard.SetProperties(m_Props) : objBoard.SetQuickbooksObject(m_QB) : objBoard.SetPeachtreeObject(m_PT)
        ' The board is initialized before its Form becomes a window of the main window and is
        ' shown.
        objBoard.InitializeForm()
        objBoard.Form.MdiParent = Me
        objBoard.Show()
    End Sub

    Private Sub Invoicing(ByVal eType As SalesInvoicing.FormTypeEnum)
        ShowChild(New frmSalesInvoicing With {.LogonName = LogonName, .LogonDate = LogonDate, .FormType = eType}, Sub(f) f.SetProperties(m_Props), Sub(f) f.SetLicense(m_Lic), Sub(f) f.SetQuickBooksObject(m_QB), Sub(f) f.SetPeachtreeObject(m_PT))
    End Sub

    ''' <summary>An invoice, asked for by its number, printed (or e-mailed from the print window).</summary>
    Private Sub PrintInvoice()
        Dim frm As New InputForm
        frm.Setup("Invoice number:", "")
        ' Cancelling the number prompt ends the job before any printing object is made.
        If Not frm.Show() Then Exit Sub
        Dim objPrint As New InvoicePrintEmail With {.LogonName = LogonName, .LogonDate = LogonDate}
        objPrint.SetProperties(m_Props) : objPrint.SetLicense(m_Lic) : objPrint.SetQuickBooksObject(m_QB) : objPrint.SetPeachtreeObject(m_PT)
        objPrint.PrintInvoice(frm.Text)
    End Sub

    Private Sub ImportZipCodes()
        Dim frm As New InputForm
        frm.Setup("Import the zip codes of the state:", "")
        If Not frm.Show() Then Exit Sub
        Dim objImport As New ZipCodeImport With {.DisplayProgress = True}
        objImport.SetConnection(Conn)
        ' The text typed at the prompt is passed to Import as the state.
        objImport.Import(frm.Text)
    End Sub
#End Region

#Region "IMDICommTarget"
    ''' <summary>The part search (parts only, or every item); the item chosen, Nothing when cancelled.</summary>
    Public Function InventorySearch(ByVal PartsOnly As Boolean) As SolveTia.Models.InventoryItemModel Implements IMDICommTarget.InventorySearch
        Dim box As New TextBox
        ' The TextBox is never shown: PartSearch writes the chosen part's name into it, which is
        ' how the result comes back. PartsOnly limits the search to items of Type 'P'.
        Call New SearchSupport With {.ConnectionObject = Conn, .PropertiesObject = m_Props}.PartSearch("", If(PartsOnly, "[Type] = 'P'", ""), box)
        ' An empty box means the search was cancelled, and Nothing is returned.
        If box.Text = "" Then Return Nothing
        Return SolveTia.SQLControllers.InventoryController.LoadByPartName(box.Text)
    End Function

    ''' <summary>A purchase order's lines with what was received and billed (the purchase order detail report).</summary>
    Public Sub PurchaseOrderHistory(ByVal PO As String) Implements IMDICommTarget.PurchaseOrderHistory
        Report(New ReportGeneral With {.ReportType = ReportGeneral.ReportsEnum.PurchaseOrderDetail})
    End Sub

    Public Sub JournalList(ByVal Filters As String) Implements IMDICommTarget.JournalList
        RunCommand("J2")
    End Sub

    ''' <summary>Asks for a licence code; a code that verifies becomes the company's licence (Setup.Lic).</summary>
    Public Sub EnterLicense(ByVal objConn As SolveTia.DatabaseConnection, ByVal lic As ILansaZo) Implements IMDICommTarget.EnterLicense
        Dim frm As New InputForm
        frm.Setup("License code:", "")
        ' Cancelling the prompt changes nothing.
        If Not frm.Show() Then Exit Sub
        If Not lic.VerifyLicense(frm.Text) Then
            MsgBox("The license code was not accepted: " & lic.VerifyFailReason, MsgBoxStyle.Exclamation, "Enter License")
            Exit Sub
        End If
        ' Only a verified code gets here: the Lic field of the Setup row is overwritten with
        ' lic.License through an updatable static recordset.
        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT * FROM [Setup]", objConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        rs.Fields("Lic").Value = lic.License
        rs.Update()
        rs.Close()
    End Sub

    ''' <summary>The one map window that the dispatch screens share.</summary>
    Public Function LoadMapObject() As Object Implements IMDICommTarget.LoadMapObject
        ' Made on the first call with the properties open at that moment; later calls, also after
        ' a company switch, return the same window.
        If m_Map Is Nothing Then
            m_Map = New MapPointForm
            m_Map.SetProperties(m_Props)
        End If
        Return m_Map
    End Function
#End Region
End Class
