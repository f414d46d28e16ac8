Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' A sample company of its own for the purchasing, inventory, ledger and payroll tests, opened the
''' way the main window opens a company (the SolveTia statics set, logged on as ADMIN). The sample
''' parts are made stock parts bought into inventory (Type I), as the receiving and stock jobs need.
''' </summary>
Public Class PurchasingCompanyFixture
    Implements IDisposable
    Public Const TestDatabase As String = "obnofen_purchasing_test"
    Public ReadOnly Sample As New ObnoFen.clsCreateSampleDatabase
    Public ReadOnly Props As SolveTia.ESCProperties

    Public Sub New()
        Dim net As New ObnoFen.NetworkUtils With {.Server = New ObnoFen.NetworkUtils().DefaultServerInstance, .WindowsAuthenticate = True}
        Dim conn As New SolveTia.DatabaseConnection
        conn.Open(net.ConnectionString("", True))
        conn.Execute("DROP DATABASE IF EXISTS [" & TestDatabase & "]")
        conn.Close()
        Sample.Server = net.Server
        Sample.DatabaseName = TestDatabase
        Sample.XMLFilename = IO.Path.Combine(ObnoFen.modUtilsBase.EXEPath(), "ZentaVo.xml")
        If Not Sample.OpenSampleDatabase() Then Throw New Exception(Sample.ErrorDescription)
        Me.Conn.Execute("UPDATE [Inven] SET [Type] = 'I', [PartType] = 'Stock', [SalesType] = 'Material' WHERE [Part] IN ('FLTR-1625', 'CAP-355', 'TSTAT-P')")
        ' Vendor 100 as the vendor record saves it (with its one location).
        Dim v As New ObnoFen.VendorRecord
        v.SetConnection(Me.Conn)
        v.Clear()
        v.Vendor = "100"
        v.Company = "Filter Supply"
        If Not v.Save() Then Throw New Exception(v.ErrorDescription)

        Props = New SolveTia.ESCProperties With {.ConnectionObject = Me.Conn}
        Props.Load()
        SolveTia.SQLControllers.SQLControllerBase.Conn = Me.Conn
        SolveTia.ESCBase.ESCBase.Properties = SolveTia.SQLControllers.PropertiesController.Load()
        SolveTia.ESCBase.ESCBase.LogonName = "ADMIN"
        SolveTia.ESCBase.ESCBase.LogonDate = Today
    End Sub

    Public ReadOnly Property Conn As SolveTia.DatabaseConnection
        Get
            Return Sample.Company.ConnectionObject
        End Get
    End Property

    ''' <summary>Stock on hand of a part in a warehouse, as the inventory reports count it.</summary>
    Public Function OnHand(ByVal Part As String, ByVal WH As String) As Double
        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT SUM([Quan] - [QuanOut]) AS Q FROM [InvenAct] WHERE [Part] = '" & Part & "' AND [WH] = '" & WH & "'", Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Dim d As Double = If(IsDBNull(rs.Fields("Q").Value), 0, CDbl(rs.Fields("Q").Value))
        rs.Close()
        Return d
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Sample.Company.CloseDatabase()
    End Sub
End Class

Public Class PurchasingTests
    Implements IClassFixture(Of PurchasingCompanyFixture)
    Private ReadOnly m_Co As PurchasingCompanyFixture

    Public Sub New(ByVal Fixture As PurchasingCompanyFixture)
        m_Co = Fixture
    End Sub

    ''' <summary>The text of a message box that Mono shows (its prompt, not its title).</summary>
    Private Shared Function MessageText(ByVal f As Form) As String
        For Each fi In f.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            If fi.FieldType Is GetType(String) AndAlso fi.Name.Contains("text") Then Return CStr(fi.GetValue(f))
        Next
        Return f.Text
    End Function

    ''' <summary>Answers every message box from now on and keeps its prompt.</summary>
    Private Shared Function CollectMessages(ByVal Seen As List(Of String)) As Timer
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                     If f.Visible AndAlso f.GetType().Name.Contains("MessageBox") Then
                                         Seen.Add(MessageText(f))
                                         f.DialogResult = DialogResult.OK
                                         f.Close()
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Return tmr
    End Function

    ''' <summary>Types Value into a cell the way the grid's editor commits it: the cell, then the grid's AfterEdit handler of the form.</summary>
    Private Shared Sub EditCell(ByVal frm As Form, ByVal Grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal Row As Integer, ByVal Col As String, ByVal Value As Object)
        ' A grid that adds rows keeps its empty new row last; the lines come before it.
        Do While Grid.Rows.Count - If(Grid.AllowAddNew, 1, 0) <= Row
            Grid.Rows.Add()
        Loop
        Grid(Row, Grid.Cols(Col).Index) = Value
        Dim handler = frm.GetType().GetMethod(Grid.Name & "_AfterEdit", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Dim args As Object = Activator.CreateInstance(GetType(C1.Win.C1FlexGrid.RowColEventArgs), Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public, Nothing, New Object() {Row, Grid.Cols(Col).Index}, Nothing)
        handler.Invoke(frm, New Object() {Grid, args})
    End Sub

    <Fact>
    Public Sub PurchaseOrderOfTwoPartsReceivedRaisesStock()
        Dim filters As Double = m_Co.OnHand("FLTR-1625", "MAIN")
        Dim caps As Double = m_Co.OnHand("CAP-355", "MAIN")

        ' The order, entered on the purchase order form as PurchaseOrderForm sets it up, and saved.
        Dim seen As New List(Of String)
        Dim answer As Timer = CollectMessages(seen)
        Dim ord As New ObnoFen.frmPurchaseOrder
        ord.SetConnection(m_Co.Conn)
        ord.CurrentUser = "ADMIN"
        ord.LogonDate = #3/15/2024#
        ord.SetProperties(m_Co.Props)
        ord.TransMode = ObnoFen.IPurchaseOrder.TransType.ePurchaseOrder
        ord.Show()
        Application.DoEvents()
        ord.cbVendor.Value = "100"
        ord.cbVendorLoc.SelectedIndex = 0
        EditCell(ord, ord.fgJournal, 1, "Item", "FLTR-1625")
        EditCell(ord, ord.fgJournal, 1, "Units", 10)
        EditCell(ord, ord.fgJournal, 1, "Price", 3.5)
        EditCell(ord, ord.fgJournal, 2, "Item", "CAP-355")
        EditCell(ord, ord.fgJournal, 2, "Units", 5)
        EditCell(ord, ord.fgJournal, 2, "Price", 9)
        Assert.Equal("80.00", ord.lblTotal.Text)
        ord.ToolbarCommand("Save")
        answer.Stop()
        Assert.Empty(seen)
        Dim poNumber As String = ord.LastSavedTransaction
        Assert.NotEqual("", poNumber)
        ord.Dispose()

        ' Received as PurchaseOrderReceive.EditTransaction sets its form up: receive all, save.
        Dim frm As New ObnoFen.frmPurchaseOrderReceive
        frm.SetConnection(m_Co.Conn)
        frm.SetProperties(m_Co.Props)
        frm.CurrentUser = "ADMIN"
        frm.LogonDate = #3/20/2024#
        frm.EditTransaction(poNumber)
        frm.CloseOnSave = True
        frm.Show()
        Application.DoEvents()
        Assert.Equal(2, Enumerable.Range(1, frm.fgJournal.Rows.Count - 1).Count(Function(r) frm.fgJournal(r, frm.fgJournal.Cols("ItemID").Index) IsNot Nothing))
        frm.ToolbarCommand("Receive All")
        frm.ToolbarCommand("Save")
        Application.DoEvents()

        Assert.Equal(filters + 10, m_Co.OnHand("FLTR-1625", "MAIN"))
        Assert.Equal(caps + 5, m_Co.OnHand("CAP-355", "MAIN"))
        Dim stored As New ObnoFen.PurchaseOrder
        stored.SetConnection(m_Co.Conn)
        stored.SetProperties(m_Co.Props)
        Assert.True(stored.EditTransaction(poNumber))
        Assert.Equal(10.0, CDbl(stored.Value(ObnoFen.IPurchaseOrder.POFieldsEnum.eReceived, 0)))
        Assert.Equal("C", stored.HeaderStatus)
        frm.Dispose()
    End Sub

    Private Function ItemID(ByVal Part As String) As String
        Dim nv As New ObnoFen.JournalRelationalNameValue
        nv.SetConnection(m_Co.Conn, "test")
        Return nv.IDFromPart(Part)
    End Function

    <Fact>
    Public Sub PartAdjustedAndTransferredBetweenWarehouses()
        Dim main As Double = m_Co.OnHand("TSTAT-P", "MAIN")

        Dim adj As New ObnoFen.frmInventoryAdjustment
        adj.SetProperties(m_Co.Props)
        adj.LogonName = "ADMIN"
        adj.SelectedDate = #3/21/2024#
        adj.Account = ItemAccount("401000")
        adj.Show()
        Application.DoEvents()
        EditCell(adj, adj.fgItems, 1, "Item", "TSTAT-P")
        EditCell(adj, adj.fgItems, 1, "Quantity", -2)
        EditCell(adj, adj.fgItems, 1, "Reason", "Damaged")
        Assert.Equal(main, CDbl(adj.fgItems(1, adj.fgItems.Cols("OnHand").Index)))
        adj.btnAdjust.PerformClick()
        adj.Dispose()
        Assert.Equal(main - 2, m_Co.OnHand("TSTAT-P", "MAIN"))

        Dim tr As New ObnoFen.frmInventoryWarehouseTransfer
        tr.SetProperties(m_Co.Props)
        tr.SelectedDate = #3/22/2024#
        tr.Show()
        Application.DoEvents()
        tr.cbFrom.Value = "MAIN"
        tr.cbTo.Value = "TRUCK1"
        EditCell(tr, tr.fgItems, 1, "Item", "TSTAT-P")
        EditCell(tr, tr.fgItems, 1, "Quantity", 3)
        tr.btnTransfer.PerformClick()
        Assert.Equal(main - 5, m_Co.OnHand("TSTAT-P", "MAIN"))
        Assert.Equal(3.0, m_Co.OnHand("TSTAT-P", "TRUCK1"))
        tr.Dispose()
    End Sub

    <Fact>
    Public Sub StockRepricedFromItsMarkupCode()
        For Each pc In {"A:200", "B:150", "C:120"}
            m_Co.Conn.Execute("INSERT INTO [InMarkup] ([Markup], [Price], [Range], [MoreThan], [LessThan], [Cost]) VALUES ('T1', '" & pc.Split(":"c)(0) & "', '1', 0, 10000, " & pc.Split(":"c)(1) & ")")
        Next
        m_Co.Conn.Execute("UPDATE [Inven] SET [MarkupCode] = 'T1', [BPrice] = 5, [BuySellR] = 1 WHERE [Part] = 'CAP-355'")
        Dim up As New ObnoFen.InvUpdatePricing
        up.SetProperties(m_Co.Props)
        Assert.True(up.UpdatePrices() >= 1)
        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT [PriceA], [PriceB], [PriceC] FROM [Inven] WHERE [Part] = 'CAP-355'", m_Co.Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Assert.Equal({10.0, 7.5, 6.0}, {CDbl(rs.Fields("PriceA").Value), CDbl(rs.Fields("PriceB").Value), CDbl(rs.Fields("PriceC").Value)})
        rs.Close()
    End Sub

    <Fact>
    Public Sub InventoryItemEnteredAndPricedFromItsMarkup()
        For Each pc In {"A:200", "B:150", "C:120"}
            m_Co.Conn.Execute("INSERT INTO [InMarkup] ([Markup], [Price], [Range], [MoreThan], [LessThan], [Cost]) VALUES ('T2', '" & pc.Split(":"c)(0) & "', '1', 0, 10000, " & pc.Split(":"c)(1) & ")")
        Next
        Dim seen As New List(Of String)
        Dim answer As Timer = CollectMessages(seen)
        Dim frm As New ObnoFen.frmInventoryEntry
        frm.SetProperties(m_Co.Props)
        frm.LogonName = "ADMIN"
        frm.AddNew()
        frm.Show()
        Application.DoEvents()
        frm.tbPartNumber.Text = "f16"
        frm.txtDescription.Text = "Filter 16x25"
        frm.txtBasePrice.Text = "5"
        frm.cbMarkupCode.Value = "T2"
        frm.GetType().GetMethod("Recalc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, Nothing)
        Assert.Equal("10.00", frm.txtPriceA.Text)
        Dim r As C1.Win.C1FlexGrid.Row = frm.fgQuanLoc.Rows.Add()
        r("Warehouse") = "MAIN" : r("Minimum") = 2 : r("Reorder") = 10
        Dim ok As Boolean = frm.SavePart()
        answer.Stop()
        Assert.Equal("", String.Join("|", seen))
        Assert.True(ok)
        frm.Dispose()

        Dim p As New ObnoFen.InventoryPart
        p.SetProperties(m_Co.Props)
        Assert.True(p.LoadByPart("F16"))
        Assert.Equal({"Filter 16x25", "T2"}, {p.Description, p.MarkupCode})
        Assert.Equal({10.0, 7.5, 6.0}, {p.PriceA, p.PriceB, p.PriceC})
        Assert.Equal(10.0, p.Quantities.GetList.Single().ReorderQuantity)
    End Sub

    ''' <summary>
    ''' An employee added from the employee list (frmSetupLists' Add New). The sample company's licence has
    ''' no payroll: the list's check stops there and the employee's payroll tab can't be changed.
    ''' </summary>
    <Fact>
    Public Sub EmployeeAddedWithPayrollStoppedAtTheLicence()
        Dim lic As ObnoFen.LansaZo = ObnoFen.frmMDI.ReadLicense(m_Co.Conn)
        Assert.False(lic.FeaturePayroll)
        Dim lists As New ObnoFen.frmSetupLists
        lists.LogonName = "ADMIN"
        lists.SetLicense(lic)
        lists.Format(m_Co.Conn, m_Co.Props, ObnoFen.FormSetupLists.ListTypeEnum.Employee)
        lists.Show()
        Application.DoEvents()
        Dim payrollLocked As Boolean = False
        Dim seen As New List(Of String)
        Dim answer As Timer = CollectMessages(seen)
        UI.WhenShown("frmEmployee", Sub(f)
                                        Dim emp As ObnoFen.frmEmployee = f
                                        payrollLocked = emp.tabPayroll.Controls.Cast(Of Control)().All(Function(c) Not c.Enabled)
                                        emp.tbFirstName.Text = "Pat"
                                        emp.tbLastName.Text = "Lee"
                                        emp.cmdOK.PerformClick()
                                        If emp.Visible Then emp.DialogResult = DialogResult.Cancel
                                    End Sub)
        lists.GetType().GetMethod("AddNew", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lists, Nothing)
        lists.Dispose()
        answer.Stop()
        Assert.Empty(seen)
        Assert.True(payrollLocked)
        Assert.Equal(1, CInt(ObnoFen.modSQLParams.ScalarParams(m_Co.Conn, 0, "SELECT COUNT(*) FROM [Employee] WHERE [EmpName] = ?", "Pat Lee")))
    End Sub

    Private Function ItemAccount(ByVal Account As String) As String
        Dim nv As New ObnoFen.JournalRelationalNameValue
        nv.SetConnection(m_Co.Conn, "test")
        Return nv.IDFromAccount(Account)
    End Function

    ''' <summary>Enters debit and credit lines in the journal entry form once LedgerJournalEntry shows it, and saves.</summary>
    Private Sub EnterJournal(ByVal Description As String, ByVal Debit As Double, ByVal Credit As Double, Optional ByVal Bank As String = "100000", Optional ByVal TransDate As Date = #3/25/2024#)
        UI.WhenShown("frmLedgerJournalEntry", Sub(f)
                                                  Dim je As ObnoFen.frmLedgerJournalEntry = f
                                                  je.dtpDate.Value = TransDate
                                                  je.txtDesc.Text = Description
                                                  EditCell(je, je.fgLines, 1, "Account", "401000")
                                                  EditCell(je, je.fgLines, 1, "Debit", Debit)
                                                  EditCell(je, je.fgLines, 2, "Account", Bank)
                                                  EditCell(je, je.fgLines, 2, "Credit", Credit)
                                                  je.btnSave.PerformClick()
                                                  If je.Visible Then je.DialogResult = DialogResult.Cancel
                                              End Sub)
    End Sub

    <Fact>
    Public Sub JournalEntryIsPostedOnlyWhenItBalances()
        Dim entry As New ObnoFen.LedgerJournalEntry
        entry.SetConnection(m_Co.Conn)
        entry.SetProperties(m_Co.Props)
        entry.CurrentUser = "ADMIN"
        entry.LogonDate = #3/25/2024#

        Dim seen As New List(Of String)
        Dim answer As Timer = CollectMessages(seen)
        EnterJournal("Filters used in the shop", 100, 90)
        entry.ShowDialog()
        Assert.Equal("", entry.LastSavedTransaction)
        Assert.Contains("The transaction is out of balance by 10.00", seen)

        EnterJournal("Filters used in the shop", 100, 100)
        entry.ShowDialog()
        answer.Stop()
        Assert.NotEqual("", entry.LastSavedTransaction)

        ' In the register of the checking account: the entry's credit of 100.
        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT [Amount], [TransDesc] FROM [ViewGeneralJournal] WHERE [TransID] = '" & entry.LastSavedTransaction & "' AND [Account] = '100000'", m_Co.Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Assert.False(rs.EOF)
        Assert.Equal(-100.0, CDbl(rs.Fields("Amount").Value))
        Assert.Equal("Filters used in the shop", rs.Fields("TransDesc").Value)
        rs.Close()
    End Sub

    ''' <summary>The main window on the test company, not shown: closing it would close the company.</summary>
    Private Function MainWindow() As ObnoFen.frmMDI
        Dim frm As New ObnoFen.frmMDI
        frm.SetCompany(m_Co.Sample.Company)
        Return frm
    End Function

    ''' <summary>The account register (command J1): the checking account's period shows a posted entry as a payment.</summary>
    <Fact>
    Public Sub AccountRegisterCommandShowsAPostedEntry()
        Dim entry As New ObnoFen.LedgerJournalEntry With {.CurrentUser = "ADMIN", .LogonDate = #3/25/2024#}
        entry.SetConnection(m_Co.Conn)
        entry.SetProperties(m_Co.Props)
        EnterJournal("Register check", 40, 40)
        entry.ShowDialog()
        Assert.NotEqual("", entry.LastSavedTransaction)

        Dim seen As New List(Of String)
        Dim answer As Timer = CollectMessages(seen)
        Using frm As ObnoFen.frmMDI = MainWindow()
            Assert.True(frm.RunCommand("J1"))
            ' The register is parented into the window the command opened for it.
            Dim host As Form = frm.MdiChildren.Single(Function(f) f.Text = "Account Register")
            Dim reg As ObnoFen.frmLedgerRegister = host.Controls.OfType(Of Panel)().Single().Controls.OfType(Of ObnoFen.frmLedgerRegister)().Single()
            CType(reg.TB.Tools("Period"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).Value = "202403"
            CType(reg.TB.Tools("Account"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).Value = ItemAccount("100000")
            Dim row As C1.Win.C1FlexGrid.Row = Enumerable.Range(1, reg.fgJournal.Rows.Count - 1).Select(Function(i) reg.fgJournal.Rows(i)).Single(Function(r) CStr(r("TransDesc")) = "Register check")
            Assert.Equal(40.0, CDbl(row("Payment")))
            Assert.Equal(entry.LastSavedTransaction, CStr(row("TransID")))
        End Using
        answer.Stop()
        Assert.Empty(seen)
    End Sub

    ''' <summary>The general journal (command J2): a posted entry's debit and credit lines in its period.</summary>
    <Fact>
    Public Sub GeneralJournalCommandListsAnEntrysLines()
        Dim entry As New ObnoFen.LedgerJournalEntry With {.CurrentUser = "ADMIN", .LogonDate = #3/25/2024#}
        entry.SetConnection(m_Co.Conn)
        entry.SetProperties(m_Co.Props)
        EnterJournal("Journal list check", 25, 25)
        entry.ShowDialog()

        Dim seen As New List(Of String)
        Dim answer As Timer = CollectMessages(seen)
        Using frm As ObnoFen.frmMDI = MainWindow()
            Assert.True(frm.RunCommand("J2"))
            Dim host As Form = frm.MdiChildren.Single(Function(f) f.Text = "General Journal")
            Dim view As ObnoFen.frmLedgerJournalView = host.Controls.OfType(Of Panel)().Single().Controls.OfType(Of ObnoFen.frmLedgerJournalView)().Single()
            CType(view.TB.Tools("Period"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).Text = "Period 03/2024"
            Dim lines = Enumerable.Range(1, view.fgJournal.Rows.Count - 1).Select(Function(i) view.fgJournal.Rows(i)).Where(Function(r) CStr(r("TransID")) = entry.LastSavedTransaction).ToList()
            Assert.Equal({"100000:0:25", "401000:25:0"}, lines.Select(Function(r) r("Account") & ":" & Val(r("Debit") & "") & ":" & Val(r("Credit") & "")).OrderBy(Function(x) x).ToArray())
        End Using
        answer.Stop()
        Assert.Empty(seen)
    End Sub

    ''' <summary>
    ''' Reconcile (command J5): the account and statement are asked first; a statement that shows the
    ''' entry paid matches the books (the current fiscal year's), and the entry's line is cleared.
    ''' </summary>
    <Fact>
    Public Sub ReconcileCommandClearsTheMarkedLine()
        ' The sample's fiscal years end; this month gets its period when they have.
        Dim szPeriod As String = Today.ToString("yyyyMM")
        If CInt(ObnoFen.modSQLParams.ScalarParams(m_Co.Conn, 0, "SELECT COUNT(*) FROM [FinPeriod] WHERE [PeriodID] = ?", szPeriod)) = 0 Then
            ObnoFen.modSQLParams.ExecuteParams(m_Co.Conn, "INSERT INTO [FinFiscal] ([FiscalID], [FiscalStart], [Counter], [Name]) VALUES (?, ?, ?, ?)", szPeriod, New Date(Today.Year, Today.Month, 1), 9999, szPeriod)
            ObnoFen.modSQLParams.ExecuteParams(m_Co.Conn, "INSERT INTO [FinPeriod] ([PeriodID], [FiscalID], [Counter], [DateBegin], [DateEnd]) VALUES (?, ?, 1, ?, ?)", szPeriod, szPeriod, New Date(Today.Year, Today.Month, 1), New Date(Today.Year, Today.Month, 1).AddMonths(1).AddDays(-1))
        End If
        Dim entry As New ObnoFen.LedgerJournalEntry With {.CurrentUser = "ADMIN", .LogonDate = Today}
        entry.SetConnection(m_Co.Conn)
        entry.SetProperties(m_Co.Props)
        EnterJournal("Reconcile check", 30, 30, "103000", Today)
        entry.ShowDialog()
        Dim bank As String = ItemAccount("103000")

        Dim seen As New List(Of String)
        Dim answer As Timer = CollectMessages(seen)
        UI.WhenShown("frmLedgerReconcileBegin", Sub(f)
                                                     Dim b As ObnoFen.frmLedgerReconcileBegin = f
                                                     b.cbAccount.Value = bank
                                                     b.dtpDate.Value = Today
                                                     b.txtBeginBal.Text = "0.00"
                                                     b.txtEndingBal.Text = "-30.00"
                                                     UI.WhenShown("frmLedgerReconcile", Sub(g)
                                                                                            Dim r As ObnoFen.frmLedgerReconcile = g
                                                                                            EditCell(r, r.fgJournal, 1, "Cleared", True)
                                                                                            r.TB.GetType().GetMethod("RaiseToolClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(r.TB, New Object() {r.TB.Tools("Save")})
                                                                                            If r.Visible Then r.Close()
                                                                                        End Sub)
                                                     b.btnBegin.PerformClick()
                                                 End Sub)
        Using frm As ObnoFen.frmMDI = MainWindow()
            Assert.True(frm.RunCommand("J5"))
        End Using
        answer.Stop()
        Assert.Equal({"Reconciliation is complete."}, seen)
        Assert.Equal(100, CInt(ObnoFen.modSQLParams.ScalarParams(m_Co.Conn, 0, "SELECT [Cleared] FROM [FinLedger] WHERE [TransID] = ? AND [AccountID] = ?", entry.LastSavedTransaction, bank)))
    End Sub

    ''' <summary>Process payroll (command K4): the sample company's licence has no payroll, so the job stops at the licence check.</summary>
    <Fact>
    Public Sub ProcessPayrollCommandStopsAtTheLicence()
        Dim seen As New List(Of String)
        Dim answer As Timer = CollectMessages(seen)
        Using frm As ObnoFen.frmMDI = MainWindow()
            Assert.True(frm.RunCommand("K4"))
        End Using
        answer.Stop()
        Assert.Equal({"Payroll is not part of this license."}, seen)
        Assert.Null(ObnoFen.PublicForms.frmProcessChecks)
    End Sub
End Class
