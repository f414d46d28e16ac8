Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' A sample company of its own for the lists, reports, documents and posting tests, opened the way
''' the main window opens a company (the SolveTia statics set, logged on as ADMIN).
''' </summary>
Public Class ListsCompanyFixture
    Implements IDisposable
    Public Const TestDatabase As String = "obnofen_lists_test"
    Public ReadOnly Sample As New ObnoFen.clsCreateSampleDatabase
    Public ReadOnly Props As SolveTia.ESCProperties
    Public ReadOnly WorkFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "obnofen_lists_test")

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
        If IO.Directory.Exists(WorkFolder) Then IO.Directory.Delete(WorkFolder, True)
        IO.Directory.CreateDirectory(WorkFolder)

        Props = New SolveTia.ESCProperties With {.ConnectionObject = Company.ConnectionObject}
        Props.Load()
        SolveTia.SQLControllers.SQLControllerBase.Conn = Company.ConnectionObject
        SolveTia.ESCBase.ESCBase.Properties = SolveTia.SQLControllers.PropertiesController.Load()
        SolveTia.ESCBase.ESCBase.LocalProperties = New SolveTia.Models.PropertiesLocalUserModel With {.QuickBooksPath = IO.Path.Combine(WorkFolder, "company")}
        SolveTia.ESCBase.ESCBase.LogonName = "ADMIN"
        SolveTia.ESCBase.ESCBase.LogonDate = Today
    End Sub

    Public ReadOnly Property Company As ObnoFen.WelnoRix
        Get
            Return Sample.Company
        End Get
    End Property

    Public ReadOnly Property Conn As SolveTia.DatabaseConnection
        Get
            Return Company.ConnectionObject
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        Sample.Company.CloseDatabase()
    End Sub
End Class

''' <summary>Drives the program's windows the way a user does: finds them once shown and works their controls.</summary>
Public Module UI
    ''' <summary>Runs Action on the window named FormName as soon as the code under test has shown it.</summary>
    Public Sub WhenShown(ByVal FormName As String, ByVal Action As Action(Of Form))
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 Dim f As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Name = FormName AndAlso x.Visible)
                                 If f Is Nothing Then Return
                                 tmr.Stop()
                                 tmr.Dispose()
                                 Action(f)
                             End Sub
        tmr.Start()
    End Sub

    ''' <summary>Answers OK to every message box shown from now on and keeps its title and text; Stop ends it.</summary>
    Public Function AnswerMessages(ByVal Seen As List(Of String)) As Timer
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                     If f.Visible AndAlso f.GetType().Name.Contains("MessageBox") Then
                                         Dim text As Reflection.FieldInfo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                         Seen.Add(f.Text & ": " & If(text Is Nothing, "", CStr(text.GetValue(f))))
                                         f.DialogResult = DialogResult.OK
                                         f.Close()
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Return tmr
    End Function

    ''' <summary>Activates a shown window as a window manager would (a bare X server has none to do it).</summary>
    Public Sub Activate(ByVal f As Form)
        GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, New Object() {EventArgs.Empty})
    End Sub

    Public Function Ctl(Of T As Control)(ByVal Parent As Control, ByVal Name As String) As T
        Return CType(Parent.Controls.Find(Name, True)(0), T)
    End Function

    Public Sub Click(ByVal Parent As Control, ByVal Name As String)
        Ctl(Of Button)(Parent, Name).PerformClick()
    End Sub

    ''' <summary>Shows a dialog the way its caller would (not modally, so the test goes on) and returns it.</summary>
    Public Function Shown(Of T As Form)(ByVal f As T) As T
        f.Show()
        Application.DoEvents()
        Return f
    End Function
End Module

<Collection("Company statics")>
Public Class ListsTests
    Implements IClassFixture(Of ListsCompanyFixture)
    Private ReadOnly m_Co As ListsCompanyFixture

    Public Sub New(ByVal Fixture As ListsCompanyFixture)
        m_Co = Fixture
    End Sub

    <Fact>
    Public Sub TermsAndTaxCodeAddedThroughTheirFormsPriceAnInvoice()
        Dim frmTerm As ObnoFen.frmTerms = Shown(New ObnoFen.frmTerms)
        frmTerm.AddNew(m_Co.Conn, m_Co.Props)
        Ctl(Of TextBox)(frmTerm, "txtTerm").Text = "Net 30"
        Ctl(Of TextBox)(frmTerm, "txtNetDue").Text = "30"
        Click(frmTerm, "btnOK")
        Assert.Equal(DialogResult.OK, frmTerm.DialogResult)
        Assert.NotEqual("", frmTerm.SelectedTermsID)

        Dim frmTax As ObnoFen.frmTaxCodes = Shown(New ObnoFen.frmTaxCodes)
        frmTax.SetConnection(m_Co.Conn)
        frmTax.SetProperties(m_Co.Props)
        frmTax.AddNew("CO7", "Seven percent")
        frmTax.FillGridRow(1, "2300", "State", 7, "", True, True, True, True)
        Click(frmTax, "btnOK")
        Assert.Equal("CO7", frmTax.Record)

        ' The invoice takes its due date from its terms and its tax from its tax code.
        Dim invoiceDate As Date = #3/10/2024#
        Dim tc As ObnoFen.TermsCalculate = CType(ObnoFen.TermsCalculate.Create(m_Co.Conn, "Net 30"), ObnoFen.TermsCalculate)
        tc.TransactionDate = invoiceDate
        Assert.True(tc.Calculate())
        Assert.Equal(#4/9/2024#, tc.DueDate)

        Dim inv As New ObnoFen.SalesRecordBase
        inv.SetPropertiesObject(m_Co.Props)
        Assert.True(inv.Tax.Load("CO7"))
        inv.Add(New ObnoFen.SalesLedRecord With {.Product = "FILTER", .Quantity = 2, .Price = 50, .Amount = 100, .ProductType = "M", .Taxed = True})
        inv.Add(New ObnoFen.SalesLedRecord With {.Product = "LABOR", .Quantity = 1, .Price = 80, .Amount = 80, .ProductType = "L", .Taxed = False})
        inv.Tax.CalculateTax(inv)
        inv.AddTotals()
        Assert.Equal(7.0, inv.Totals.Tax)
        Assert.Equal(187.0, inv.Totals.Total)
    End Sub

    <Fact>
    Public Sub AgingReportPreviewHoldsTheSampleCustomers()
        Dim rpt As New ObnoFen.ReportRecAging
        rpt.SetProperties(m_Co.Props)
        rpt.LogonName = "ADMIN"
        rpt.LogonDate = Today
        rpt.AgingType = ObnoFen.ReportRecAging.eAgingReportType.eAgingReportNormal
        WhenShown("ReportInterfaceForm", Sub(f) Click(f, "btnPreview"))
        rpt.ShowForm()

        Dim preview As Form = Application.OpenForms.Cast(Of Form)().Single(Function(x) x.Name = "frmC1ReportPreviewNew")
        Dim search As C1.Win.C1Preview.C1PreviewTextSearchPanel = Ctl(Of C1.Win.C1Preview.C1PrintPreviewControl)(preview, "objPrintPreview").PreviewTextSearchPanel
        search.Visible = True
        Dim Find = Function(Text As String) As String
                       search.Controls.OfType(Of TextBox)().Single().Text = Text
                       search.Controls.OfType(Of Button)().Single().PerformClick()
                       Return search.Controls.OfType(Of Label)().Single().Text
                   End Function
        Assert.Equal("Page 1", Find("Johnson"))
        Assert.Equal("Page 1", Find("0001001"))
        Assert.Equal("Not found", Find("Garcia"))
        preview.Close()
    End Sub
    <Fact>
    Public Sub SalesTaxReportPreviewHoldsTheInvoiceTax()
        Dim rpt As New ObnoFen.ReportSalesTax
        rpt.SetProperties(m_Co.Props)
        rpt.LogonName = "ADMIN"
        ' The report opens on the logon month: the sample invoice's.
        rpt.LogonDate = #1/20/2024#
        WhenShown("ReportInterfaceForm", Sub(f) Click(f, "btnPreview"))
        rpt.ShowForm()

        Dim preview As Form = Application.OpenForms.Cast(Of Form)().Single(Function(x) x.Name = "frmC1ReportPreviewNew")
        Dim search As C1.Win.C1Preview.C1PreviewTextSearchPanel = Ctl(Of C1.Win.C1Preview.C1PrintPreviewControl)(preview, "objPrintPreview").PreviewTextSearchPanel
        search.Visible = True
        search.Controls.OfType(Of TextBox)().Single().Text = "3.71"
        search.Controls.OfType(Of Button)().Single().PerformClick()
        Assert.Equal("Page 1", search.Controls.OfType(Of Label)().Single().Text)
        preview.Close()
    End Sub
    <Fact>
    Public Sub BackupIsMadeAndRestoredThroughTheBackupJob()
        Const Db As String = "obnofen_lists_backup"
        Dim sample As New ObnoFen.clsCreateSampleDatabase With {.Server = m_Co.Sample.Server, .DatabaseName = Db, .XMLFilename = m_Co.Sample.XMLFilename}
        m_Co.Conn.Execute("DROP DATABASE IF EXISTS [" & Db & "]")
        Assert.True(sample.OpenSampleDatabase(), sample.ErrorDescription)
        Dim co As ObnoFen.WelnoRix = sample.Company
        Dim props As New SolveTia.ESCProperties With {.ConnectionObject = co.ConnectionObject}
        props.Load()
        Dim folder As String = IO.Path.Combine(m_Co.WorkFolder, "backups")
        IO.Directory.CreateDirectory(folder)

        Dim backup As New ObnoFen.BackupOnServer
        CType(backup, ObnoFen.IBackupOnServer).SetConnectionObject(co.ConnectionObject)
        CType(backup, ObnoFen.IBackupOnServer).SetPropertiesObject(props)
        CType(backup, ObnoFen.IBackupOnServer).SetCompanyObject(co)
        WhenShown("BackupOnServer", Sub(f)
                                        Ctl(Of TextBox)(f, "txtPath").Text = folder
                                        Click(f, "btnBackup")
                                    End Sub)
        Assert.True(CType(backup, ObnoFen.IBackupOnServer).ShowDialog())
        Assert.True(IO.File.Exists(IO.Path.Combine(folder, Db & ".dat_bak")))
        Assert.Equal(folder, SolveTia.ESCBase.ESCBase.LocalProperties.BackupPath)

        co.ConnectionObject.Execute("DELETE FROM Customer WHERE CustNo = '0000003'")
        co.CloseDatabase()

        ' The restore wizard (the main window opens it) reads the folder kept by the backup.
        Dim target As New ObnoFen.WelnoRix With {.Server = co.Server, .Database = Db, .WindowsAuthenticate = True, .User = "ADMIN", .Password = ""}
        Dim frm As Form = CType(Activator.CreateInstance(GetType(ObnoFen.WelnoRix).Assembly.GetType("ObnoFen.frmRestoreData"), True), Form)
        frm.GetType().GetMethod("SetCompanyObject").Invoke(frm, New Object() {target})
        frm.GetType().GetMethod("SetPropertiesObject").Invoke(frm, New Object() {props})
        Dim messages As New List(Of String)
        Dim answer As Timer = AnswerMessages(messages)
        WhenShown("frmRestoreData", Sub(f)
                                        Click(f, "cmdNext")
                                        Assert.Equal(1, Ctl(Of ListBox)(f, "lstSets").Items.Count)
                                        Click(f, "cmdNext")
                                        Click(f, "cmdNext")
                                    End Sub)
        Assert.Equal(DialogResult.OK, frm.ShowDialog())
        answer.Stop()
        Assert.Equal(New String() {"Done: Restore is complete"}, messages.ToArray())

        Assert.True(target.OpenDatabase(), target.ErrorDescription)
        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT LastName FROM Customer WHERE CustNo = '0000003'", target.ConnectionObject)
        Assert.Equal("Garcia", CStr(rs.Fields("LastName").Value))
        rs.Close()
        target.CloseDatabase()
    End Sub
    <Fact>
    Public Sub LetterWrittenFromATemplateFillsItsMergeFields()
        ' A template saved as the word processor saves documents, kept among the customer templates.
        Dim blank As New ObnoFen.W3DFile
        Dim tx As TXTextControl.TextControl = CType(blank.CreateControl(), TXTextControl.TextControl)
        tx.Text = "Dear [DB:Customer.First Name] [DB:Customer.Last Name]," & vbLf & "Thank you for your business."
        blank.TextControl = tx
        Dim templateFile As String = IO.Path.Combine(m_Co.WorkFolder, "welcome.ESCWord")
        Assert.True(blank.SaveDocument(templateFile), blank.ErrorDescription)
        Dim templates As ObnoFen.IWPTemplates = New ObnoFen.WPTemplates
        templates.ConnectionObject = m_Co.Conn
        templates.Source = ObnoFen.WPTemplates.WPTemplatesSource.Customer
        Assert.True(templates.UpdateTemplate("", "Welcome letter", templateFile))

        ' The customer's new document: the template is chosen, copied out and opened with the customer's merge codes.
        WhenShown("frmWPAddDocument", Sub(f)
                                          Dim lst As ListBox = Ctl(Of ListBox)(f, "lstTemplates")
                                          lst.SelectedIndex = lst.FindStringExact("Welcome letter")
                                          Click(f, "btnOK")
                                      End Sub)
        Assert.True(templates.ShowAddWPDocumentDialog())
        Dim letter As String = IO.Path.Combine(m_Co.WorkFolder, "letter.ESCWord")
        Assert.True(templates.ExtractTemplateToDisk(templates.SelectedTemplateID, letter))

        Dim codes As New ObnoFen.FillMergeCodes
        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT FirstName, LastName FROM Customer WHERE CustNo = '0000001'", m_Co.Conn)
        codes.AddMergeField("Customer.First Name", CStr(rs.Fields("FirstName").Value))
        codes.AddMergeField("Customer.Last Name", CStr(rs.Fields("LastName").Value))
        rs.Close()
        Dim wp As New ObnoFen.WordProcessor
        wp.SetConnection(m_Co.Conn)
        wp.SetProperties(m_Co.Props)
        wp.MergeCodes = codes
        wp.FillImportCodes()
        Dim text As String = ""
        Dim messages As New List(Of String)
        Dim answer As Timer = AnswerMessages(messages)
        WhenShown("frmWordProcessor", Sub(f)
                                          text = Ctl(Of TXTextControl.TextControl)(f, "txWrite").Text
                                          f.Close()
                                      End Sub)
        wp.ShowDialog(letter)
        answer.Stop()
        ' Closing the filled letter asks whether to save it.
        Assert.Equal(New String() {"Close: Do you wish to save your changes?"}, messages.ToArray())
        Assert.StartsWith("Dear Mark Johnson," & vbLf & "Thank you", text)
    End Sub
    <Fact>
    Public Sub InvoicesPostedToQuickBooksAreRecorded()
        Dim acct As SolveTia.ESCPropertiesBase.eProperties = SolveTia.ESCPropertiesBase.eProperties.propAcctPackageInt
        Dim saved As String = m_Co.Props.Value(acct)
        m_Co.Props.set_ValueStr(acct, "4")
        Try
            ' The QuickBooks company as its user keeps it: the chart of accounts and the taxable sales tax code.
            Dim xml As New ObnoFen.QBXML
            xml.SetProperties(m_Co.Props)
            Dim rp As New QBXMLRP2Lib.RequestProcessor
            rp.OpenConnection("", "setup")
            Dim ticket As String = rp.BeginSession(SolveTia.ESCBase.ESCBase.LocalProperties.QuickBooksPath, 1)
            Dim coa As New SolveTia.Recordset
            coa.Open("SELECT [Desc] FROM COA", m_Co.Conn)
            Do While Not coa.EOF
                rp.ProcessRequest(ticket, xml.HeaderFooter(xml.AccountAdd("1", CStr(coa.Fields("Desc").Value), "", "", "Income", "", "", "", "", 0, "")))
                coa.MoveNext()
            Loop
            coa.Close()
            rp.ProcessRequest(ticket, xml.HeaderFooter(xml.SalesTaxCodeAdd("1", "Tax", True, True, "Taxable")))
            rp.EndSession(ticket)
            rp.CloseConnection()

            ' The company's side: the tax agency as the vendor of its tax lines.
            Dim agency As ObnoFen.VendorRecord = ObnoFen.VendorRecord.Create(m_Co.Conn)
            agency.Clear()
            agency.Vendor = "900"
            agency.Company = "State Comptroller"
            Assert.True(agency.Save())
            For Each code As String In New String() {"TX", "CO7"}
                Dim tax As New ObnoFen.TaxCode
                tax.SetConnection(m_Co.Conn)
                If Not tax.Load(code) Then Continue For
                For i As Integer = 0 To tax.Items.Count - 1
                    If tax.Items(i).Rate <> 0 Then
                        tax.Items(i).Vendor = "900"
                        tax.Items(i).Name = code & " tax " & (i + 1)
                    End If
                Next
                Assert.True(tax.Save(), tax.ErrorMessage)
            Next

            ' The main window's QuickBooks session, as it makes it.
            Dim qb As New ObnoFen.QBInterface
            qb.SetProperties(m_Co.Props)
            Dim frm As New ObnoFen.frmQuickBooksPost
            frm.SetProperties(m_Co.Props)
            frm.SetQuickbooksObject(qb)
            frm.LogonName = "ADMIN"
            frm.LogonDate = Today
            frm.InitializeForm()
            Dim messages As New List(Of String)
            Dim answer As Timer = AnswerMessages(messages)
            WhenShown("frmQuickBooksPost", Sub(f)
                                               Ctl(Of TextBox)(f, "txtFinPeriod").Text = ""
                                               Ctl(Of TextBox)(f, "txtFromInvoice").Text = "0001001"
                                               Ctl(Of TextBox)(f, "txtToInvoice").Text = "0001001"
                                               WhenShown("frmQuickBooksPostProgress", AddressOf Activate)
                                               Click(f, "cmdOK")
                                           End Sub)
            frm.ShowDialog()
            answer.Stop()
            Assert.True(messages.Count = 0, String.Join(" | ", messages))

            Dim rs As New SolveTia.Recordset
            rs.Open("SELECT Post, TxnID FROM Sales WHERE Invoice = '0001001'", m_Co.Conn)
            Assert.Equal("P", CStr(rs.Fields("Post").Value))
            Dim txn As String = CStr(rs.Fields("TxnID").Value)
            rs.Close()
            ' The invoice and the journal entry of the part's cost, as posted.
            Assert.Matches("^Invoice:[0-9A-F]+-\d+;JournalEntry:[0-9A-F]+-\d+;$", txn)
            rs.Open("SELECT ListID FROM Customer WHERE CustNo = '0000001'", m_Co.Conn)
            Dim customerID As String = CStr(rs.Fields("ListID").Value)
            rs.Close()
            Dim company As XElement = XElement.Load(SolveTia.ESCBase.ESCBase.LocalProperties.QuickBooksPath & ".xml")
            Dim invoice As XElement = company.Elements("InvoiceRet").Single(Function(i) txn.Contains(CStr(i.Element("TxnID"))))
            Assert.Equal("0001001", CStr(invoice.Element("RefNumber")))
            Assert.Equal(customerID, CStr(invoice.Element("CustomerRef").Element("ListID")))
            Assert.Equal("3.71", CStr(invoice.Element("SalesTaxTotal")))
        Finally
            m_Co.Props.set_ValueStr(acct, saved)
        End Try
    End Sub
    <Fact>
    Public Sub SystemSetupPagesSaveTheCompanySettings()
        ' frmSetupESC itself hosts the WPF 1099 page, which Mono can't load; its pages are driven
        ' as the form drives them: loaded, edited, saved into the properties, which are saved.
        Dim props As New SolveTia.ESCProperties With {.ConnectionObject = m_Co.Conn}
        props.Load()
        Dim company As New ObnoFen.ctlSetupCompany With {.UpdateSystemProperties = True}
        Dim email As New ObnoFen.ctlSetupEmail With {.UpdateSystemProperties = True}
        Dim accounting As New ObnoFen.ctlSetupAccounting With {.UpdateSystemProperties = True}
        company.SetProperties(props)
        email.SetProperties(props)
        accounting.SetLicence(New ObnoFen.LansaZo)
        accounting.SetProperties(props)
        Ctl(Of TextBox)(company, "txtCompanyName").Text = "Zenta Heating and Air"
        Ctl(Of TextBox)(email, "txtSMTPServer").Text = "127.0.0.1"
        Ctl(Of TextBox)(email, "txtPort").Text = "2525"
        company.Save()
        email.Save()
        accounting.Save()
        Assert.True(props.Validate(), props.ErrorDescription)
        props.Save()

        Dim saved As New SolveTia.ESCProperties With {.ConnectionObject = m_Co.Conn}
        saved.Load()
        Assert.Equal("Zenta Heating and Air", saved.Value(SolveTia.ESCPropertiesBase.eProperties.propCompanyName))
        Assert.Equal("127.0.0.1", saved.Value(SolveTia.ESCPropertiesBase.eProperties.propSMTPServer))
        Assert.Equal("2525", saved.Value(SolveTia.ESCPropertiesBase.eProperties.propSMTPPort))
        Assert.Equal(m_Co.Props.Value(SolveTia.ESCPropertiesBase.eProperties.propAcctPackageInt), saved.Value(SolveTia.ESCPropertiesBase.eProperties.propAcctPackageInt))
    End Sub
    <Fact>
    Public Sub LookupListDialogsSaveTheirRows()
        Dim zip As ObnoFen.frmZipCode = Shown(New ObnoFen.frmZipCode)
        zip.AddNew(m_Co.Conn)
        Ctl(Of TextBox)(zip, "txtZip").Text = "30301"
        Ctl(Of TextBox)(zip, "txtCity").Text = "Atlanta"
        Ctl(Of TextBox)(zip, "txtState").Text = "GA"
        Click(zip, "btnOK")
        Assert.Equal(DialogResult.OK, zip.DialogResult)

        Dim rate As ObnoFen.frmLaborRate = Shown(New ObnoFen.frmLaborRate)
        rate.AddNew(m_Co.Conn)
        Ctl(Of TextBox)(rate, "txtName").Text = "Commercial"
        Ctl(Of TextBox)(rate, "txtLabor").Text = "95"
        Click(rate, "btnOK")
        Assert.Equal(DialogResult.OK, rate.DialogResult)

        Dim sort As ObnoFen.frmSalesSortCodes = Shown(New ObnoFen.frmSalesSortCodes)
        sort.AddNew(m_Co.Props)
        Ctl(Of TextBox)(sort, "txtSortCode").Text = "RES"
        Ctl(Of TextBox)(sort, "txtDescription").Text = "Residential"
        Click(sort, "btnOK")
        Assert.Equal(DialogResult.OK, sort.DialogResult)

        ' A user with one right, given through the rights tree.
        Dim user As ObnoFen.frmUserInformation = Shown(New ObnoFen.frmUserInformation)
        user.SetConnection(m_Co.Conn)
        user.SetProperties(m_Co.Props)
        user.SetCompany(m_Co.Company)
        user.AddNew()
        Ctl(Of TextBox)(user, "txtUser").Text = "JANE"
        Ctl(Of TextBox)(user, "txtPassword").Text = "pw"
        Ctl(Of TextBox)(user, "txtConfirm").Text = "pw"
        Dim tree As TreeView = Ctl(Of TreeView)(user, "tvSecurity")
        Dim right As TreeNode = tree.Nodes.Cast(Of TreeNode)().SelectMany(Function(g) g.Nodes.Cast(Of TreeNode)()).SelectMany(Function(c) c.Nodes.Cast(Of TreeNode)()).First(Function(n) n.Text = "Enter Customers")
        right.Checked = True
        Click(user, "btnOK")
        Assert.Equal(DialogResult.OK, user.DialogResult)

        Dim check = Function(sql As String) As String
                        Dim rs As New SolveTia.Recordset
                        rs.Open(sql, m_Co.Conn)
                        Dim v As String = If(rs.EOF, "", CStr(rs.Fields(0).Value))
                        rs.Close()
                        Return v
                    End Function
        Assert.Equal("GA", check("SELECT State FROM ZipCodes WHERE Zip = '30301' AND City = 'Atlanta'"))
        Assert.Equal("95", check("SELECT Labor FROM CustLaborRate WHERE Name = 'Commercial'"))
        Assert.Equal("Residential", check("SELECT [Desc] FROM SlSort WHERE Code = 'RES'"))
        Assert.Equal("pw", check("SELECT Password FROM Users WHERE [User] = 'JANE'"))
        Dim sec As New ObnoFen.Security With {.ConnectionObject = m_Co.Conn, .LogonName = "JANE"}
        Assert.True(sec.CheckPrivilege("Enter Customers", True))
        Assert.False(sec.CheckPrivilege("Enter Dispatch Types", True))
    End Sub
    <Fact>
    Public Sub TermsListAddsATermThroughItsDialog()
        Dim lists As New ObnoFen.FormSetupLists
        lists.LogonName = "ADMIN"
        lists.SetLicense(New ObnoFen.LansaZo)
        lists.SetCompany(m_Co.Company)
        ' The list window takes the name of its list.
        WhenShown("Terms", Sub(f)
                                       WhenShown("frmTerms", Sub(t)
                                                                 Ctl(Of TextBox)(t, "txtTerm").Text = "Net 15"
                                                                 Ctl(Of TextBox)(t, "txtNetDue").Text = "15"
                                                                 Click(t, "btnOK")
                                                             End Sub)
                                       Dim tb As Object = f.GetType().GetField("_tb", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
                                       tb.GetType().GetMethod("RaiseToolClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tb, New Object() {tb.Tools("Add New")})
                                       f.Close()
                                   End Sub)
        lists.Show(m_Co.Conn, m_Co.Props, ObnoFen.FormSetupLists.ListTypeEnum.Terms)
        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT NetDue FROM Terms WHERE Term = 'Net 15'", m_Co.Conn)
        Assert.False(rs.EOF)
        Assert.Equal(15, CInt(rs.Fields("NetDue").Value))
        rs.Close()
    End Sub
    <Fact>
    Public Sub InvoiceEmailedArrivesAtTheMailServer()
        ' A mail server of the test's own: it takes one message and keeps what it was sent.
        Dim listener As New System.Net.Sockets.TcpListener(System.Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, System.Net.IPEndPoint).Port
        Dim received As String = ""
        Dim server As Threading.Tasks.Task = Threading.Tasks.Task.Run(Sub() received = TakeOneMail(listener))

        ' The company's mail server, as System Setup keeps it.
        Dim props As New SolveTia.ESCProperties With {.ConnectionObject = m_Co.Conn}
        props.Load()
        props.set_ValueStr(SolveTia.ESCPropertiesBase.eProperties.propSMTPServer, "127.0.0.1")
        props.set_ValueStr(SolveTia.ESCPropertiesBase.eProperties.propSMTPPort, CStr(port))
        props.set_ValueStr(SolveTia.ESCPropertiesBase.eProperties.propSMTPServerUser, "")
        props.Save()
        SolveTia.ESCBase.ESCBase.Properties.SMTPSlAddr = "billing@zenta.example"

        Dim job As New ObnoFen.InvoicePrintEmail
        job.SetProperties(m_Co.Props)
        job.LogonName = "ADMIN"
        Dim messages As New List(Of String)
        Dim answer As Timer = AnswerMessages(messages)
        WhenShown("frmEmailSend", Sub(f) Click(f, "btnSend"))
        job.EmailInvoice("0001001", "mark.johnson@example.com")
        answer.Stop()
        Assert.True(messages.Count = 0, String.Join(" | ", messages))
        Assert.True(server.Wait(10000))
        listener.Stop()
        Assert.Contains("Subject: Invoice 0001001", received)
        Assert.Contains("RCPT TO:<mark.johnson@example.com>", received)
        Assert.Contains("Invoice 0001001.pdf", received)
    End Sub

    ''' <summary>Speaks SMTP to one client for one message and returns all it was sent.</summary>
    Private Shared Function TakeOneMail(ByVal listener As System.Net.Sockets.TcpListener) As String
        Using client As System.Net.Sockets.TcpClient = listener.AcceptTcpClient()
            Dim stream As System.Net.Sockets.NetworkStream = client.GetStream()
            Dim reader As New IO.StreamReader(stream, System.Text.Encoding.ASCII)
            Dim writer As New IO.StreamWriter(stream, System.Text.Encoding.ASCII) With {.NewLine = vbCrLf, .AutoFlush = True}
            Dim log As New System.Text.StringBuilder
            writer.WriteLine("220 localhost ESMTP")
            Do
                Dim line As String = reader.ReadLine()
                If line Is Nothing Then Exit Do
                log.AppendLine(line)
                Select Case line.Split(" "c)(0).ToUpperInvariant()
                    Case "EHLO", "HELO" : writer.WriteLine("250 localhost")
                    Case "DATA"
                        writer.WriteLine("354 End data with <CR><LF>.<CR><LF>")
                        Do
                            line = reader.ReadLine()
                            If line Is Nothing OrElse line = "." Then Exit Do
                            log.AppendLine(line)
                        Loop
                        writer.WriteLine("250 OK queued")
                    Case "QUIT"
                        writer.WriteLine("221 Bye")
                        Exit Do
                    Case Else : writer.WriteLine("250 OK")
                End Select
            Loop
            Return log.ToString()
        End Using
    End Function
End Class
