' Runs the program's main-window commands against a freshly built sample company and checks what
' each command leaves in the database and in its windows. JobsCompanyFixture creates a SQL Server
' database per process from the sample XML, adjusts a few settings and rows, and adds vendor 100.
' It then shows the main window, with message boxes answered and unhandled window exceptions
' collected. Each test registers a WhenShown callback for the dialog a command will open, then
' calls Run, which clears the collected lists, runs the command, pumps messages and fails on any
' fault. Results are read back through Scalar queries and window grids; all tests share one
' database, so one test's changes are visible to the others.
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The sample company opened in the main window, as the start opens it; the sales, agreement,
''' receivables, purchasing and inventory jobs are run from its commands.
''' </summary>
Public Class JobsCompanyFixture
    Implements IDisposable
    ''' <summary>One of its own for each test run, as other checkouts run these tests at the same time.</summary>
    Public ReadOnly TestDatabase As String = "obnofen_jobs_test_" & Process.GetCurrentProcess().Id
    ''' <summary>
    ''' Builds and opens the company database; its Company supplies Conn for every query.
    ''' </summary>
    Public ReadOnly Sample As New ObnoFen.clsCreateSampleDatabase
    Public ReadOnly MDI As New ObnoFen.frmMDI
    ''' <summary>Exceptions of the windows' handlers (the program has no handler of its own for them).</summary>
    Public ReadOnly Faults As New List(Of String)
    ''' <summary>The message boxes shown (each answered Yes/OK) since the last command.</summary>
    Public ReadOnly Seen As New List(Of String)
    ''' <summary>
    ''' The token SalesUI.Messages returns; disposing it ends the automatic answering.
    ''' </summary>
    Private ReadOnly m_Answer As IDisposable

    ''' <summary>
    ''' Handles Application.ThreadException: the exception text is stored instead of a dialog being
    ''' shown, and Run then fails with that text.
    ''' </summary>
    Private Sub OnFault(ByVal sender As Object, ByVal e As Threading.ThreadExceptionEventArgs)
        Faults.Add(e.Exception.ToString())
    End Sub

    Public Sub New()
        ' Windows authentication against the default server instance; this server-level connection
        ' is used only to drop any database left under this process's name.
        Dim net As New ObnoFen.NetworkUtils With {.Server = New ObnoFen.NetworkUtils().DefaultServerInstance, .WindowsAuthenticate = True}
        Dim server As New SolveTia.DatabaseConnection
        server.Open(net.ConnectionString("", True))
        ' Dropping first means a database left by an earlier process with the same id is replaced
        ' rather than reused.
        server.Execute("DROP DATABASE IF EXISTS [" & TestDatabase & "]")
        server.Close()
        Sample.Server = net.Server
        Sample.DatabaseName = TestDatabase
        Sample.XMLFilename = IO.Path.Combine(ObnoFen.modUtilsBase.EXEPath(), "ZentaVo.xml")
        ' A False result stops the fixture with the sample's own error text, so no test runs on a
        ' half-built company.
        If Not Sample.OpenSampleDatabase() Then Throw New Exception(Sample.ErrorDescription)
        ' These three parts are the ones the tests order, invoice and issue; here they are made
        ' stock material items.
        Conn.Execute("UPDATE [Inven] SET [Type] = 'I', [PartType] = 'Stock', [SalesType] = 'Material' WHERE [Part] IN ('FLTR-1625', 'CAP-355', 'TSTAT-P')")
        ' The company keeps its books in the program's own accounting (package 6), as its bills and checks need.
        Conn.Execute("UPDATE [ActSetup] SET [Package] = 6")
        ' Account 401000, set here as CostDB, is also the account the job transfer test posts to.
        Conn.Execute("UPDATE [InvSetup] SET [CostCR] = '121000', [CostDB] = '401000', [PurchCR] = '201000'")
        ' Vendor 100 is used by the purchase order, order-flow and search tests; if Save fails,
        ' the fixture throws.
        Dim v As New ObnoFen.VendorRecord
        v.SetConnection(Conn)
        v.Clear()
        v.Vendor = "100"
        v.Company = "Filter Supply"
        If Not v.Save() Then Throw New Exception(v.ErrorDescription)
        ' The handler is attached before the window shows, so exceptions raised during start-up
        ' are collected too.
        AddHandler Application.ThreadException, AddressOf OnFault
        m_Answer = SalesUI.Messages(Seen)
        ' SetCompany comes before Show, then one DoEvents pass lets the window finish showing.
        MDI.SetCompany(Sample.Company)
        MDI.Show()
        Application.DoEvents()
    End Sub

    Public ReadOnly Property Conn As SolveTia.DatabaseConnection
        Get
            Return Sample.Company.ConnectionObject
        End Get
    End Property

    Public Function Scalar(ByVal SQL As String, ByVal ParamArray Values() As Object) As Object
        ' Values fill the SQL's ? markers in order; the recordset is read-only.
        Dim rs As SolveTia.Recordset = ObnoFen.modParamSQL.ParamOpen(Conn, ADODB.LockTypeEnum.adLockReadOnly, SQL, Values)
        ' Returns the first column of the first row; with no rows it returns Nothing, which the
        ' callers' CDbl turns into 0.
        Scalar = If(rs.EOF, Nothing, rs.Fields(0).Value)
        rs.Close()
    End Function

    ''' <summary>Runs a command of the main window, answering its message boxes; returns what they said.</summary>
    Public Function Run(ByVal ID As String) As List(Of String)
        ' Both lists are cleared first, so the results belong to this command alone.
        Faults.Clear()
        Seen.Clear()
        Assert.True(MDI.RunCommand(ID))
        ' One DoEvents pass lets the new window's queued handlers run, so any fault they raise
        ' reaches Faults before the check.
        Application.DoEvents()
        ' Joining the faults into one string makes a failing assertion print every exception text.
        Assert.Equal("", String.Join(vbLf, Faults))
        Return Messages()
    End Function

    ''' <summary>The messages seen, less the dashboard panels' (they can't reach the vendor's service).</summary>
    Public Function Messages() As List(Of String)
        ' Returns a filtered copy; Seen itself keeps every message.
        Return Seen.Where(Function(m) Not m.StartsWith("Dashboard panel error")).ToList()
    End Function

    ''' <summary>The window of the job, once a command has shown it.</summary>
    Public Function Window(Of T As Form)() As T
        ' Besides top-level forms, T is searched for among the controls of each MDI child's
        ' controls, two levels down.
        Dim hosted = MDI.MdiChildren.SelectMany(Function(h) h.Controls.Cast(Of Control)()).SelectMany(Function(a) a.Controls.OfType(Of T)())
        ' Hosted windows come after open forms, so the last hosted match is returned if there is
        ' one; with no match at all, Last throws.
        Return Application.OpenForms.OfType(Of T)().Concat(hosted).Last()
    End Function

    ''' <summary>Picks the customer of that last name in the customer search once a command shows it.</summary>
    Public Shared Sub WhenCustomerSearched(ByVal LastName As String, ByVal CustNo As String)
        ' WhenShown holds the callback until a form of that name appears during a later command.
        WhenShown("frmCustSearch", Sub(dlg)
                                       dlg.Controls.Find("tbLastName", True)(0).Text = LastName
                                       Dim lst As ObnoFen.VirtualDataList.VirtualDataList = dlg.Controls.Find("lstCust", True)(0)
                                       ' The list may not hold the customer at once, so messages
                                       ' are pumped every 20 ms for up to 10 seconds until the
                                       ' list's current CustNo matches; on timeout the pick goes
                                       ' ahead anyway.
                                       Dim tEnd As Date = Now.AddSeconds(10)
                                       Do Until lst.Value("CustNo") = CustNo OrElse Now > tEnd
                                           Application.DoEvents()
                                           Threading.Thread.Sleep(20)
                                       Loop
                                       ' picRel is clicked through its protected OnClick, as a
                                       ' real click would do.
                                       GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dlg.Controls.Find("picRel", True)(0), New Object() {EventArgs.Empty})
                                   End Sub)
    End Sub

    ''' <summary>Calls a handler that the form's class T declares.</summary>
    Public Shared Function Handler(Of T)(ByVal Target As Object, ByVal Method As String, ByVal ParamArray Args() As Object) As Object
        ' The method is looked up on T, not on Target's runtime type, because reflection finds a
        ' private method only on the class that declares it. This is why the tests pass a window's
        ' base class, such as frmReceivablesPayments for a frmReceivablesPaymentsInh window.
        Return GetType(T).GetMethod(Method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).Invoke(Target, Args)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The answering stops with the fixture, so the next classes' tests see their own message boxes.
        m_Answer.Dispose()
        ' The order of shutdown: answering stops, the main window closes, the fault handler is
        ' removed, then the database is dropped over a fresh server connection.
        MDI.Close()
        RemoveHandler Application.ThreadException, AddressOf OnFault
        Dim server As New SolveTia.DatabaseConnection
        server.Open(New ObnoFen.NetworkUtils With {.Server = Sample.Server, .WindowsAuthenticate = True}.ConnectionString("", True))
        server.Execute("DROP DATABASE IF EXISTS [" & TestDatabase & "]")
        server.Close()
    End Sub
End Class

''' <summary>
''' Tests in the "Company statics" collection run one at a time, never in parallel with each other.
''' </summary>
<Collection("Company statics")>
Public Class JobsTests
    Implements IClassFixture(Of JobsCompanyFixture)
    ''' <summary>
    ''' One fixture serves every test of the class, so the database and its changes carry over
    ''' between tests.
    ''' </summary>
    Private ReadOnly m_Co As JobsCompanyFixture

    Public Sub New(ByVal Fixture As JobsCompanyFixture)
        m_Co = Fixture
    End Sub

    ''' <summary>
    ''' G1, G2, G3: the sample invoice paid by check in Receive Payments, the check deposited, then
    ''' cancelled, which opens the invoice again.
    ''' </summary>
    <Fact>
    Public Sub PaymentReceivedDepositedAndCancelled()
        m_Co.Run("G1")
        ' The window is found by its Inh class and used through its base class, whose private
        ' handlers Handler can reach.
        Dim pay As ObnoFen.frmReceivablesPayments = m_Co.Window(Of ObnoFen.frmReceivablesPaymentsInh)()
        ' Calls the customer-loaded handler directly with customer 0000001, as picking that
        ' customer in the customer box would.
        JobsCompanyFixture.Handler(Of ObnoFen.frmReceivablesPayments)(pay, "tbCustomer_LoadCustomer", "0000001", "")
        Field(Of ObnoFen.ctlADOFillCombo)(pay, "cbPayMethod").Value = "CHECK"
        Field(Of TextBox)(pay, "txtCheck").Text = "2002"
        Field(Of ObnoFen.ctlFloatingText)(pay, "txtAmount").Value = 191.21
        ' Setting Value in code raises no Validated event, so the handler is called directly to
        ' apply the amount.
        JobsCompanyFixture.Handler(Of ObnoFen.frmReceivablesPayments)(pay, "txtAmount_Validated", pay, EventArgs.Empty)
        Assert.True(pay.ToolbarCommand("Save"))
        ' Paid on invoice 0001001 must now be 191.21, compared to 2 decimal places.
        Assert.Equal(191.21, CDbl(m_Co.Scalar("SELECT [Paid] FROM [Receivab] WHERE [Invoice] = '0001001'")), 2)
        pay.Close()

        ' Registered before Run, because the deposit dialog appears during G2 and the callback
        ' must already be waiting.
        WhenShown("frmReceivablesDeposit", Sub(f)
                                                Field(Of CheckBox)(f, "chkPrint").Checked = False
                                                Field(Of TextBox)(f, "txtDeposit").Text = "D100"
                                                Field(Of Button)(f, "btnDeposit").PerformClick()
                                                If f.Visible Then f.Close()
                                            End Sub)
        ' The deposit must complete without any message box.
        Assert.Equal(New String() {}, m_Co.Run("G2"))
        Assert.Equal("D100", m_Co.Scalar("SELECT [DepNo] FROM [RecLed] WHERE [Invoice] = '0001001' AND [CkNo] = '2002'"))

        ' G3 first asks for the customer through the customer search, then shows the cancel form.
        JobsCompanyFixture.WhenCustomerSearched("Johnson", "0000001")
        WhenShown("frmReceivableCancel", Sub(f)
                                             Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = Field(Of Object)(f, "gridCheck")
                                             ' Row 1 is the first data row below the header; the
                                             ' check is cancelled from it.
                                             grid.Row = 1
                                             Field(Of Button)(f, "cmdCancelCheck").PerformClick()
                                             Field(Of Button)(f, "cmdExit").PerformClick()
                                         End Sub)
        ' The only message allowed is the confirmation carrying today's date, answered Yes; the
        ' cancelled check takes the invoice's Paid back to 0.
        Assert.Equal({"Warning: Cancel Check 2002 on " & Today.ToShortDateString & vbCrLf & "Are you Sure?"}, m_Co.Run("G3"))
        Assert.Equal(0.0, CDbl(m_Co.Scalar("SELECT [Paid] FROM [Receivab] WHERE [Invoice] = '0001001'")), 2)
    End Sub

    ''' <summary>Types Value into a cell of a grid the way its editor commits it (the form's AfterEdit handler of T).</summary>
    Private Shared Sub EditGrid(Of T)(ByVal frm As Form, ByVal Grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal Row As Integer, ByVal Col As String, ByVal Value As Object)
        ' Rows are added until Row is a real row; with AllowAddNew, the last row is the new-row
        ' template and is not counted. With only a header and the template, Count is 2: 2 - 1 = 1
        ' <= 1 adds a row, then 3 - 1 = 2 stops the loop for Row 1.
        Do While Grid.Rows.Count - If(Grid.AllowAddNew, 1, 0) <= Row
            Grid.Rows.Add()
        Loop
        Grid(Row, Grid.Cols(Col).Index) = Value
        ' The event args are built by reflection with NonPublic among the flags, so a non-public
        ' constructor is also found.
        Dim args As Object = Activator.CreateInstance(GetType(C1.Win.C1FlexGrid.RowColEventArgs), Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public, Nothing, New Object() {Row, Grid.Cols(Col).Index}, Nothing)
        ' The handler is found by the pattern "<grid name>_AfterEdit" on T; for the purchase
        ' order's fgJournal that is fgJournal_AfterEdit.
        JobsCompanyFixture.Handler(Of T)(frm, Grid.Name & "_AfterEdit", Grid, args)
    End Sub

    ''' <summary>H1 then H8: a purchase order of two parts saved with its bill, and the bill paid by check.</summary>
    <Fact>
    Public Sub PurchaseOrderBilledAndTheBillPaid()
        m_Co.Run("H1")
        Dim ord As ObnoFen.frmPurchaseOrder = m_Co.Window(Of ObnoFen.frmPurchaseOrderInh)()
        ord.cbVendor.Value = "100"
        ord.cbVendorLoc.SelectedIndex = 0
        ' Two lines: 10 × 3.5 = 35 and 5 × 9 = 45, which make the 80.00 asserted below.
        EditGrid(Of ObnoFen.frmPurchaseOrder)(ord, ord.fgJournal, 1, "Item", "FLTR-1625")
        EditGrid(Of ObnoFen.frmPurchaseOrder)(ord, ord.fgJournal, 1, "Units", 10)
        EditGrid(Of ObnoFen.frmPurchaseOrder)(ord, ord.fgJournal, 1, "Price", 3.5)
        EditGrid(Of ObnoFen.frmPurchaseOrder)(ord, ord.fgJournal, 2, "Item", "CAP-355")
        EditGrid(Of ObnoFen.frmPurchaseOrder)(ord, ord.fgJournal, 2, "Units", 5)
        EditGrid(Of ObnoFen.frmPurchaseOrder)(ord, ord.fgJournal, 2, "Price", 9)
        Assert.Equal("80.00", ord.lblTotal.Text)
        ' The bill the order makes is shown in the journal entry form to be checked and saved.
        WhenShown("frmLedgerJournalEntry", Sub(f)
                                               CType(f, ObnoFen.frmLedgerJournalEntry).btnSave.PerformClick()
                                               If f.Visible Then f.Close()
                                           End Sub)
        ' Seen is cleared here because this command runs through the toolbar, not through Run.
        m_Co.Seen.Clear()
        ord.ToolbarCommand("Save and Create Bill")
        Application.DoEvents()
        ' The single question is answered Yes, so the order is marked billed.
        Assert.Equal({"Mark as Billed?: Do you wish to mark the purchase order as billed?"}, m_Co.Messages())
        ' The payable entries for vendor 100 must sum to -80, the bill's total with a negative
        ' sign.
        Assert.Equal(-80.0, CDbl(m_Co.Scalar("SELECT SUM([Amount]) FROM [FinLedger] WHERE [AccrualVendor] = '100' AND [AccrualType] = ?", CInt(ObnoFen.IJournalEntry.AccrualTypeEnum.eAccountsPayable))), 2)

        WhenShown("PayablesPayBills", Sub(f)
                                          Dim pay As ObnoFen.PayablesPayBills = f
                                          ' The paying account is set by its AccountID, looked up
                                          ' in COA by account number.
                                          pay.cbAccount.Value = m_Co.Scalar("SELECT [AccountID] FROM [COA] WHERE [Account] = '100000'")
                                          ' Ticks Pay on the first bill row through the same
                                          ' AfterEdit path a user edit would take.
                                          EditGrid(Of ObnoFen.PayablesPayBills)(pay, pay.fgBills, 1, "Pay", True)
                                          pay.btnPay.PerformClick()
                                          If f.Visible Then f.Close()
                                      End Sub)
        Assert.Empty(m_Co.Run("H8"))
        ' The whole 80 must be recorded as paid against the payable.
        Assert.Equal(80.0, CDbl(m_Co.Scalar("SELECT [AccrualPaidAmount] FROM [FinLedger] WHERE [AccrualVendor] = '100' AND [AccrualType] = ?", CInt(ObnoFen.IJournalEntry.AccrualTypeEnum.eAccountsPayable))), 2)
    End Sub

    ''' <summary>H5, H6 then H4: a part below its minimum is ordered up to its reorder level from its vendor, shows on order and is found by the order search.</summary>
    <Fact>
    Public Sub PartBelowItsMinimumIsOrderedFromItsVendor()
        m_Co.Conn.Execute("UPDATE [Inven] SET [Vendor] = '100' WHERE [Part] = 'TSTAT-P'")
        ' Zeroing every minimum and reorder level first leaves TSTAT-P at MAIN as the only row
        ' with a minimum.
        m_Co.Conn.Execute("UPDATE [InvQuan] SET [MinQuan] = 0, [ReOrder] = 0")
        m_Co.Conn.Execute("UPDATE [InvQuan] SET [MinQuan] = 100, [ReOrder] = 120 WHERE [Part] = 'TSTAT-P' AND [WH] = 'MAIN'")
        ' Stock on hand is read before ordering, because the ordered quantity must be the reorder
        ' level minus this value: with 7 on hand, 120 - 7 = 113 is ordered.
        Dim onHand As Double = CDbl(m_Co.Scalar("SELECT COALESCE(SUM([Quan] - [QuanOut]), 0) FROM [InvenAct] WHERE [Part] = 'TSTAT-P' AND [WH] = 'MAIN' AND [Type] = 'I'"))
        WhenShown("frmPurchaseOrderFlow", Sub(f)
                                              Field(Of Button)(f, "btnOK").PerformClick()
                                              If f.Visible Then f.Close()
                                          End Sub)
        Dim seen As List(Of String) = m_Co.Run("H5")
        ' The highest PO number holding the part is taken as the one just written; the message
        ' must name it.
        Dim szPO As String = m_Co.Scalar("SELECT MAX([PO]) FROM [POLed] WHERE [Part] = 'TSTAT-P'")
        Assert.Equal({"Order Parts: Purchase orders written: " & szPO}, seen)
        Assert.Equal("100", m_Co.Scalar("SELECT [Vendor] FROM [PO] WHERE [PO] = ?", szPO))
        Assert.Equal(120 - onHand, CDbl(m_Co.Scalar("SELECT [Quan] FROM [POLed] WHERE [PO] = ? AND [Part] = 'TSTAT-P'", szPO)))

        ' H6: the order's line is among the parts on order, still open.
        Dim lines As New List(Of String)
        WhenShown("frmPartsOnOrder", Sub(f)
                                         Dim fg As C1.Win.C1FlexGrid.C1FlexGrid = Field(Of Object)(f, "fg")
                                         ' Data rows start at 1; each is recorded as "PO Part
                                         ' Status" for the Contains check below.
                                         For r As Integer = 1 To fg.Rows.Count - 1
                                             lines.Add(fg(r, "PO") & " " & fg(r, "Part") & " " & fg(r, "POStatus"))
                                         Next
                                         f.Close()
                                     End Sub)
        Assert.Empty(m_Co.Run("H6"))
        Assert.Contains(szPO & " TSTAT-P Open", lines)

        ' H4: the purchase order search lists the order under its vendor.
        Dim found As New List(Of String)
        WhenShown("frmPurchaseOrderSearch", Sub(f)
                                                ' The search runs with the form's default criteria,
                                                ' and each result row is recorded as "PO Vendor".
                                                Field(Of Button)(f, "btnSearch").PerformClick()
                                                Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = Field(Of Object)(f, "gridSearch")
                                                For r As Integer = 1 To grid.Rows.Count - 1
                                                    found.Add(grid(r, "Purchase order") & " " & grid(r, "Vendor"))
                                                Next
                                                f.Close()
                                            End Sub)
        Assert.Empty(m_Co.Run("H4"))
        ' The vendor column holds the company name, so the expected text uses vendor 100's
        ' Company.
        Assert.Contains(szPO & " " & m_Co.Scalar("SELECT [Company] FROM [Vendor] WHERE [Vendor] = '100'"), found)
    End Sub

    ''' <summary>E2: an invoice's lines memorised as a template and loaded into the next invoice.</summary>
    <Fact>
    Public Sub InvoiceTemplateIsMemorisedAndLoaded()
        m_Co.Run("E1")
        Dim inv As ObnoFen.frmSalesInvoicing = m_Co.Window(Of ObnoFen.frmSalesInvoicing)()
        Invoke(inv, "tbCustomer_LoadCustomer", "0000002", "00001")
        EditCell(inv, "fgInvoice", 1, "Product", "FLTR-1625")
        EditCell(inv, "fgInvoice", 1, "Quantity", 4)
        ' The memorise dialog is answered with the name Filters, which the load below picks.
        WhenShown("frmSalesTemplateMemorize", Sub(f)
                                                  Field(Of ComboBox)(f, "lstNames").Text = "Filters"
                                                  Field(Of Button)(f, "btnOK").PerformClick()
                                              End Sub)
        inv.ToolbarCommand("Memorize Template")
        Application.DoEvents()
        ' The first invoice is disposed without saving; only the template outlives it.
        inv.Dispose()

        m_Co.Run("E1")
        inv = m_Co.Window(Of ObnoFen.frmSalesInvoicing)()
        Invoke(inv, "tbCustomer_LoadCustomer", "0000002", "00001")
        WhenShown("frmSalesTemplateSearch", Sub(f)
                                                Field(Of ListBox)(f, "lstNames").SelectedItem = "Filters"
                                                Field(Of Button)(f, "btnOK").PerformClick()
                                            End Sub)
        inv.ToolbarCommand("Load Template")
        Application.DoEvents()
        Dim fg As C1.Win.C1FlexGrid.C1FlexGrid = Field(Of C1.Win.C1FlexGrid.C1FlexGrid)(inv, "fgInvoice")
        ' Row 1 must hold the memorised product and quantity, compared as text.
        Assert.Equal({"FLTR-1625", "4"}, {CStr(fg(1, "Product")), CStr(fg(1, "Quantity"))})
        ' Covers every message since the second Run cleared Seen.
        Assert.Empty(m_Co.Messages())
        inv.Dispose()
    End Sub

    ''' <summary>
    ''' I4: two thermostats issued to a job, as receiving items for a job hands them to the job
    ''' transfer (the main window's command shows the same dialog with nothing handed to it).
    ''' </summary>
    <Fact>
    Public Sub StockIssuedToAJobLeavesTheWarehouse()
        Dim onHand As Double = CDbl(m_Co.Scalar("SELECT COALESCE(SUM([Quan] - [QuanOut]), 0) FROM [InvenAct] WHERE [Part] = 'CAP-355' AND [WH] = 'MAIN'"))
        Dim nv As New ObnoFen.JournalRelationalNameValue
        nv.SetConnection(m_Co.Conn, "test")
        Dim props As New SolveTia.ESCProperties With {.ConnectionObject = m_Co.Conn}
        props.Load()
        Dim tr As ObnoFen.IInventoryJobTransfer = New ObnoFen.clsInventoryJobTransfer
        tr.SetProperties(props)
        tr.LogonName = "ADMIN"
        tr.LogonDate = Today
        ' The transfer posts against account 401000, the same account the fixture set as CostDB.
        tr.Account = nv.IDFromAccount("401000")
        ' One line for job JOB12: the part is passed by the id IDFromPart returns, with 2 units
        ' from warehouse MAIN.
        tr.AddItem("JOB12", "", "MAIN", "", nv.IDFromPart("CAP-355"), 2, "")
        WhenShown("frmInventoryJobTransfer", Sub(f) Field(Of Button)(f, "btnOK").PerformClick())
        ' ShowForm is called directly, so Seen is cleared here instead of by Run.
        m_Co.Seen.Clear()
        ' The callback clicks OK, and the dialog must then make ShowForm return True.
        Assert.True(tr.ShowForm())
        Assert.Empty(m_Co.Messages())
        ' Stock on hand at MAIN must fall by exactly the 2 units issued.
        Assert.Equal(onHand - 2, CDbl(m_Co.Scalar("SELECT COALESCE(SUM([Quan] - [QuanOut]), 0) FROM [InvenAct] WHERE [Part] = 'CAP-355' AND [WH] = 'MAIN'")))
    End Sub

    ''' <summary>G5: the statement of the customer picked shows the sample invoice brought forward.</summary>
    <Fact>
    Public Sub StatementOfTheCustomerPickedShowsItsBalance()
        JobsCompanyFixture.WhenCustomerSearched("Johnson", "0000001")
        Assert.Empty(m_Co.Run("G5"))
        Dim frm As ObnoFen.frmReceivablesDispStatement = m_Co.Window(Of ObnoFen.frmReceivablesDispStatement)()
        Dim fg As C1.Win.C1FlexGrid.C1FlexGrid = frm.ctlStatement.fgStatement
        ' Row 1, the first data row, must be the balance brought forward; column 6 is formatted to
        ' 2 decimals so the comparison is made on text.
        Assert.Equal({"Balance Forward", "191.21"}, {CStr(fg(1, 1)), CDbl(fg(1, 6)).ToString("0.00")})
        frm.Close()
    End Sub

    ''' <summary>I9: the billing items are written to the folder the mobile devices read.</summary>
    <Fact>
    Public Sub InventoryIsExportedForTheMobileDevices()
        ' A billing item TRIP is added, so the export has a known part and description to find.
        ObnoFen.modParamSQL.ParamExecute(m_Co.Conn, "INSERT INTO [Inven] ([Part], [Desc], [Cat], [Mfg], [Model], [EPAType], [Type], [SalesType], [PartType], [BillRate], [NonTaxable], [Inactive]) VALUES ('TRIP', 'Trip charge', '', '', '', '', 'B', 'L', '', 49, -1, 0)")
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "obnofen_jobs_mobile")
        ' The folder is deleted and recreated empty, so only files written by this export are
        ' read.
        If IO.Directory.Exists(folder) Then IO.Directory.Delete(folder, True)
        IO.Directory.CreateDirectory(folder)
        WhenShown("frmExportMobileInventory", Sub(f)
                                                  Field(Of TextBox)(f, "txtPath").Text = folder
                                                  Field(Of Button)(f, "cmdOK").PerformClick()
                                                  If f.Visible Then f.Close()
                                              End Sub)
        Assert.Empty(m_Co.Run("I9"))
        ' Every file in the folder and its subfolders is read and joined, so the check does not
        ' depend on file names or layout.
        Dim text As String = String.Join(vbLf, IO.Directory.GetFiles(folder, "*", IO.SearchOption.AllDirectories).Select(Function(f) IO.File.ReadAllText(f)))
        Assert.Contains("TRIP", text)
        Assert.Contains("Trip charge", text)
    End Sub

    ''' <summary>E3: an invoice paid in cash on the tender screen is saved paid.</summary>
    <Fact>
    Public Sub InvoiceTenderedInCashIsSavedPaid()
        m_Co.Run("E1")
        Dim inv As ObnoFen.frmSalesInvoicing = m_Co.Window(Of ObnoFen.frmSalesInvoicing)()
        Invoke(inv, "tbCustomer_LoadCustomer", "0000003", "00001")
        EditCell(inv, "fgInvoice", 1, "Product", "TSTAT-P")
        ' The invoice number and total are read before tendering; the tender equals the total, so
        ' the invoice is paid in full.
        Dim szInvoice As String = inv.Invoice
        Dim dTotal As Double = CDbl(Field(Of Label)(inv, "lblTotal").Text)
        WhenShown("frmTender", Sub(f)
                                   Dim t As ObnoFen.frmTender = f
                                   t.cboPayMethod.Value = "CASH"
                                   t.txtTender.Value = dTotal
                                   ' The Save tool's click is delivered through the form's
                                   ' tb_ToolClick handler, with event args built for the Save
                                   ' tool.
                                   JobsCompanyFixture.Handler(Of ObnoFen.frmTender)(t, "tb_ToolClick", t.tb, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(t.tb.Tools("Save")))
                                   If f.Visible Then f.Close()
                               End Sub)
        m_Co.Seen.Clear()
        inv.ToolbarCommand("Tender")
        Application.DoEvents()
        Assert.Empty(m_Co.Messages())
        ' Paid must equal the total to 2 decimals, and the payment's RecLed row must carry CASH.
        Assert.Equal(dTotal, CDbl(m_Co.Scalar("SELECT [Paid] FROM [Receivab] WHERE [Invoice] = ?", szInvoice)), 2)
        Assert.Equal("CASH", m_Co.Scalar("SELECT [PayMethod] FROM [RecLed] WHERE [Invoice] = ?", szInvoice))
        inv.Dispose()
    End Sub

    ''' <summary>I8: a label sheet layout saved in Item Labels.</summary>
    <Fact>
    Public Sub LabelLayoutIsSaved()
        WhenShown("frmLabelConfigure", Sub(f)
                                           ' A new layout, 3 across and 10 down, is saved, then
                                           ' the form is closed.
                                           Field(Of Button)(f, "btnNew").PerformClick()
                                           Field(Of TextBox)(f, "txtName").Text = "Avery 5160"
                                           Field(Of NumericUpDown)(f, "nudAcross").Value = 3
                                           Field(Of NumericUpDown)(f, "nudDown").Value = 10
                                           Field(Of Button)(f, "btnSave").PerformClick()
                                           Field(Of Button)(f, "btnClose").PerformClick()
                                           If f.Visible Then f.Close()
                                       End Sub)
        Assert.Empty(m_Co.Run("I8"))
        ' 3 × 10 = 30 confirms in one query that both dimensions were stored.
        Assert.Equal(30, CInt(m_Co.Scalar("SELECT [Across] * [Down] FROM [LabelCFG] WHERE [Name] = 'Avery 5160'")))
    End Sub

    ''' <summary>F4: reserves are not back-loaded until the reserve accounts are set.</summary>
    <Fact>
    Public Sub ReserveBackloadIsRefusedWithoutItsAccounts()
        WhenShown("frmAgreementReserveBackload", Sub(f)
                                                     ' Create is clicked with no reserve accounts set;
                                                     ' the refusal is the only message Run may return.
                                                     Field(Of Button)(f, "btnCreate").PerformClick()
                                                     f.Close()
                                                 End Sub)
        Assert.Equal({"Agreement Reserves: Set the agreement reserve and reserve income accounts in the system setup first."}, m_Co.Run("F4"))
    End Sub

    ''' <summary>G7: a memorised card charge is listed in Memorized Transactions.</summary>
    <Fact>
    Public Sub MemorisedChargeIsListed()
        ' The charge is saved through its own class, not through a window, before G7 lists it.
        Dim props As New SolveTia.ESCProperties With {.ConnectionObject = m_Co.Conn}
        props.Load()
        Dim charge As New ObnoFen.MemorizedCreditCardCharge
        charge.SetConnectionObject(m_Co.Conn)
        charge.SetProperties(props)
        charge.TransactionName = "Monthly maintenance"
        charge.Customer = "0000002"
        charge.Location = "00001"
        charge.NameOnCard = "Acme Dental Office"
        charge.CardNumber = "4111111111111111"
        charge.ExpireDate = Today.AddYears(2)
        charge.Amount = 30
        charge.PayMethod = "VISA"
        charge.Save()
        Assert.Empty(m_Co.Run("G7"))
        Dim view As ObnoFen.frmMemorizedTransactionView = m_Co.Window(Of ObnoFen.frmMemorizedTransactionViewInh)()
        Dim fg As C1.Win.C1FlexGrid.C1FlexGrid = view.fgTransactions
        ' Rows 1 to Count - 1 are the data rows; the Name column of one of them must be the saved
        ' charge.
        Assert.Contains("Monthly maintenance", Enumerable.Range(1, fg.Rows.Count - 1).Select(Function(r) CStr(fg(r, "Name"))))
        view.Close()
    End Sub
End Class
