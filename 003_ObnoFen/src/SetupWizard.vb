' Creates a new company database and fills it with starting data. ShowForm opens the private host
' form, which steps through its pages and, on Finish, calls Apply with the page controls. Apply
' first calls CreateDatabase, which opens the server, issues CREATE DATABASE, reconnects to the
' new database, builds its structure through DBConvert and writes the version into Setup. Apply
' then reopens the same connection and writes the company, account categories, accounts,
' departments, tax code, labor rate, setup defaults, inventory setup, warehouse, user and
' technicians. A failure at either stage leaves its message in m_szError, which ErrorDescription
' exposes and the host shows.
Imports ADODB

''' <summary>
''' Creates a company database (tables, views and procedures from the embedded structure through
''' DBConvert, and the Setup row with the program's version) and runs the new-company wizard: its
''' pages collect the server and database, the chart of accounts, departments, sales tax, customer
''' defaults, inventory valuation and technicians, and are written to the new company.
''' </summary>
Public Class SetupWizard
    Implements ISetupWizard

    ''' <summary>
    ''' Set by SetCompanyObject or created in CreateDatabase. Its connection object is the one both
    ''' CreateDatabase and Apply open and close.
    ''' </summary>
    Private m_objCompany As WelnoRix = Nothing
    ''' <summary>
    ''' Only CreateDatabase clears it at its start; Apply overwrites it when its own writes throw.
    ''' </summary>
    Private m_szError As String = ""

    ''' <summary>
    ''' Written into the Version field of the Setup row of each database this creates.
    ''' </summary>
    Public Property Version As String = "0014.0001.0006" Implements ISetupWizard.Version

    Public ReadOnly Property ErrorDescription As String Implements ISetupWizard.ErrorDescription
        Get
            Return m_szError
        End Get
    End Property

    ''' <summary>
    ''' The field keeps the same object the caller holds, so the server, database and login that
    ''' CreateDatabase writes onto it are visible to the caller too.
    ''' </summary>
    Public Sub SetCompanyObject(ByRef objCompany As WelnoRix) Implements ISetupWizard.SetCompanyObject
        m_objCompany = objCompany
    End Sub

    ''' <summary>
    ''' Creates the database on the server and builds its structure. The company object (a new one
    ''' when none was set) is left pointing at the new database, closed.
    ''' </summary>
    Public Function CreateDatabase(ByVal szDatabase As String, ByVal szServer As String, ByVal szUser As String, ByVal szPassword As String, ByVal szProtocol As String, ByVal bWindowsAuthenticate As Boolean, Optional ByVal AppendConnectionStr As String = "") As Boolean Implements ISetupWizard.CreateDatabase
        m_szError = ""
        ' Without a set company object, a new one is made and kept in the field, so Apply can
        ' reach it afterwards.
        If m_objCompany Is Nothing Then m_objCompany = New WelnoRix
        With m_objCompany
            .Server = szServer
            .Database = szDatabase
            .User = szUser
            .Password = szPassword
            .Protocol = szProtocol
            .WindowsAuthenticate = bWindowsAuthenticate
        End With
        ' The one connection is used for the server-level command and then reopened on the new
        ' database; the Finally closes it whichever path is taken.
        Dim conn As SolveTia.DatabaseConnection = m_objCompany.ConnectionObject
        Try
            If Not m_objCompany.OpenServer(AppendConnectionStr) Then
                m_szError = m_objCompany.ErrorDescription
                Return False
            End If
            ' Closing brackets are doubled, so a name such as a]b becomes [a]]b] and cannot end
            ' the bracketed identifier early.
            conn.Execute("CREATE DATABASE [" & szDatabase.Replace("]", "]]") & "]")
            conn.Close()
            ' Extra connection text is appended after a semicolon only when some was given;
            ' otherwise the company's own connection string is used as it is.
            conn.Open(m_objCompany.ConnectionString(szDatabase, True) & IIf(AppendConnectionStr.Length > 0, ";" & AppendConnectionStr, ""))

            Dim objConvert As New DBConvert
            ' Nothing removes the database created above, so it stays on the server when this step
            ' returns False.
            If Not objConvert.Init(conn) Then
                m_szError = "Could not read the database structure"
                Return False
            End If
            ' Builds the tables, views and procedures that the later writes here and in Apply go
            ' into, Setup among them.
            objConvert.Convert()

            Dim rs As New SolveTia.Recordset
            rs.Open("SELECT * FROM [Setup]", conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            ' Only the first Setup row is touched: it is edited if the structure step left one,
            ' otherwise a row is added.
            If rs.EOF Then rs.AddNew() Else rs.Edit()
            rs.Fields("Version").Value = Version
            rs.Update()
            rs.Close()
            Return True
        Catch ex As Exception
            m_szError = ex.Message
            Return False
        Finally
            ' State is nonzero while open, so the connection is closed after success, failure or
            ' exception alike, leaving it closed for Apply to reopen.
            If conn.State Then conn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Runs the wizard. True when the company was created and its settings written.
    ''' </summary>
    Public Function ShowForm() As Boolean Implements ISetupWizard.ShowForm
        ' The host gets this object so its Finish button can call Apply; Using disposes the host
        ' once the dialog returns.
        Using frm As New frmSetupWizardHost(Me)
            Return frm.ShowDialog() = DialogResult.OK
        End Using
    End Function

    ''' <summary>
    ''' Creates the company named on the connect page and writes what the other pages hold.
    ''' </summary>
    Friend Function Apply(ByVal Connect As ctlWizardConnect, ByVal Accounts As ctlWizardChartOfAccounts, ByVal Departments As ctlWizardDepartments,
                          ByVal SalesTax As ctlWizardSalesTax, ByVal Defaults As ctlWizardCustomerDefaults, ByVal Inventory As ctlWizardInventory, ByVal Techs As ctlWizardTechs) As Boolean
        With Connect.DatabaseConnect
            ' The connect page supplies every argument; NetworkLibrary is passed as the protocol,
            ' and no extra connection text is given.
            If Not CreateDatabase(.Database, .Server, .User, .Password, .NetworkLibrary, .WindowsAuthenticate) Then Return False
        End With
        ' The same connection object that CreateDatabase closed in its Finally, reopened here on
        ' the new database.
        Dim conn As SolveTia.DatabaseConnection = m_objCompany.ConnectionObject
        Try
            conn.Open(m_objCompany.ConnectionString(m_objCompany.Database, True))
            Dim rs As New SolveTia.Recordset

            ' One Company row, named after the database.
            rs.Open("SELECT * FROM [Company]", conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            rs.AddNew()
            rs.Fields("Name").Value = m_objCompany.Database
            rs.Update()
            rs.Close()

            ' names, types and boxes are parallel: index i pairs a fixed description, an account
            ' category ID and a text box of the accounts page. For example, index 1 gives
            ' "Accounts Receivable", category "02" and Account1, and index 2 gives "Trade
            ' Discounts" under "15", Other Expenses.
            Dim names() As String = {"Undeposited Funds", "Accounts Receivable", "Trade Discounts", "Late Charges", "Inventory", "Inventory Cost", "Accounts Payable", "Labor Cost", "Sales"}
            Dim types() As String = {"01", "02", "15", "12", "03", "13", "07", "13", "11"}
            Dim boxes() As TextBox = {Accounts.Account0, Accounts.Account1, Accounts.Account2, Accounts.Account3, Accounts.Account4, Accounts.Account5, Accounts.Account6, Accounts.Account7, Accounts.Account8}
            ' The account categories (ILedger.AccountCategoryEnum: AcctCat.ID "01" to "15") in their groups.
            Dim cats() As String = {"A", "Cash", "A", "Accounts Receivable", "A", "Inventory", "A", "Other Current Assets", "A", "Fixed Assets", "A", "Other Assets",
                                    "L", "Accounts Payable", "L", "Other Current Liabilities", "L", "Long Term Liabilities", "L", "Owner's Equity",
                                    "I", "Sales Income", "I", "Other Income", "E", "Cost of Sales", "E", "Overhead", "E", "Other Expenses"}
            rs.Open("SELECT * FROM [AcctCat]", conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            ' cats holds group/description pairs, so i steps by 2 and the ID is the pair number: i
            ' = 0 gives "01" Cash in group A, and i = 28 gives 28 \ 2 + 1 = 15, "15" Other
            ' Expenses in group E.
            For i As Integer = 0 To cats.Length - 1 Step 2
                rs.AddNew()
                rs.Fields("ID").Value = Format(i \ 2 + 1, "00")
                rs.Fields("Group").Value = cats(i)
                rs.Fields("Desc").Value = cats(i + 1)
                rs.Update()
            Next
            rs.Close()
            rs.Open("SELECT * FROM [COA]", conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            For i As Integer = 0 To boxes.Length - 1
                ' An empty box writes no account; Setup and InvSetup below still copy that box's
                ' (empty) text.
                If boxes(i).Text.Trim.Length > 0 Then
                    rs.AddNew()
                    rs.Fields("Account").Value = boxes(i).Text.Trim
                    ' Each account gets a new GUID as its AccountID.
                    rs.Fields("AccountID").Value = Guid.NewGuid.ToString
                    rs.Fields("Desc").Value = names(i)
                    rs.Fields("Type").Value = "S"
                    rs.Fields("ID").Value = types(i)
                    rs.Fields("Inactive").Value = 0
                    rs.Update()
                End If
            Next
            rs.Close()

            rs.Open("SELECT * FROM [SlDept]", conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            ' Each item of the departments list becomes one row. Its code is the name upper-cased
            ' and cut to 10 characters, e.g. "Installation Dept" gives "INSTALLATI", so two names
            ' that share their first ten letters get the same code.
            For Each szDept As String In Departments.Departments.Items
                rs.AddNew()
                rs.Fields("Dept").Value = Left(szDept.ToUpper, 10)
                rs.Fields("Desc").Value = szDept
                rs.Fields("DeptID").Value = Guid.NewGuid.ToString
                rs.Fields("Inactive").Value = 0
                rs.Update()
            Next
            rs.Close()

            rs.Open("SELECT * FROM [TaxCodes]", conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            ' A single tax code, "TAX", is written; Setup and InvSetup below refer to it by that
            ' code.
            rs.AddNew()
            rs.Fields("Code").Value = "TAX"
            rs.Fields("Desc").Value = SalesTax.Name0.Text
            ' -1 is the value of True in Visual Basic.
            rs.Fields("Sales").Value = -1
            Dim iLine As Integer = 1
            ' Each array lists one tax line's controls in a fixed order: name, account,
            ' description, rate, labor, material and service agreement. a(0) to a(6) are read
            ' late-bound through Object.
            For Each a As Object() In {New Object() {SalesTax.Name0, SalesTax.TaxAccount0, SalesTax.TaxDesc0, SalesTax.TaxPerc0, SalesTax.TaxLabor0, SalesTax.TaxMat0, SalesTax.TaxSA0},
                                       New Object() {SalesTax.Name1, SalesTax.TaxAccount1, SalesTax.TaxDesc1, SalesTax.TaxPerc1, SalesTax.TaxLabor1, SalesTax.TaxMat1, SalesTax.TaxSA1}}
                ' Lines with no name are skipped, and iLine advances only when a line is written,
                ' so when only the second line is filled it is stored as Name1, Rate1 and so on.
                If a(0).Text.Trim.Length > 0 Then
                    rs.Fields("Name" & iLine).Value = a(0).Text.Trim
                    rs.Fields("Acct" & iLine).Value = a(1).Text.Trim
                    rs.Fields("TDesc" & iLine).Value = a(2).Text.Trim
                    ' Val reads the leading number, e.g. "7.5%" gives 7.5 and "" gives 0.
                    rs.Fields("Rate" & iLine).Value = Val(a(3).Text)
                    ' CInt of a Boolean gives -1 for checked and 0 for unchecked.
                    rs.Fields("Labor" & iLine).Value = CInt(a(4).Checked)
                    rs.Fields("Material" & iLine).Value = CInt(a(5).Checked)
                    rs.Fields("ServAgr" & iLine).Value = CInt(a(6).Checked)
                    iLine += 1
                End If
            Next
            ' One Update saves the tax row with its code, description, sales flag and the filled
            ' lines together.
            rs.Update()
            rs.Close()

            rs.Open("SELECT * FROM [CustLaborRate]", conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            rs.AddNew()
            rs.Fields("ID").Value = "STD"
            rs.Fields("Name").Value = "Standard"
            ' CustDef1 gives the labor rate and CustDef2 the helper rate; CustDef0 and CustDef3 go
            ' to Setup below as the late and trip charges.
            rs.Fields("Labor").Value = Val(Defaults.CustDef1.Text)
            rs.Fields("Helper").Value = Val(Defaults.CustDef2.Text)
            rs.Fields("Inactive").Value = 0
            rs.Update()
            rs.Close()

            rs.Open("SELECT * FROM [Setup]", conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            ' Edit with no AddNew relies on the Setup row that CreateDatabase already wrote the
            ' version into.
            rs.Edit()
            rs.Fields("LateCharge").Value = Val(Defaults.CustDef0.Text)
            rs.Fields("TripCharge").Value = Val(Defaults.CustDef3.Text)
            rs.Fields("LaborID").Value = "STD"
            rs.Fields("TaxCode").Value = "TAX"
            ' Receivables, trade discounts and the late charge credit take the account numbers
            ' typed in boxes 1, 2 and 3, the same text used for those COA rows above.
            rs.Fields("RecAcct").Value = Accounts.Account1.Text.Trim
            rs.Fields("RecTrade").Value = Accounts.Account2.Text.Trim
            rs.Fields("LateCredit").Value = Accounts.Account3.Text.Trim
            rs.Update()
            rs.Close()

            rs.Open("SELECT * FROM [InvSetup]", conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            rs.AddNew()
            rs.Fields("WH").Value = "MAIN"
            ' The cost debit is box 5 (Inventory Cost), the cost credit box 4 (Inventory), and the
            ' purchases credit box 6 (Accounts Payable).
            rs.Fields("CostDB").Value = Accounts.Account5.Text.Trim
            rs.Fields("CostCR").Value = Accounts.Account4.Text.Trim
            rs.Fields("PurchCR").Value = Accounts.Account6.Text.Trim
            rs.Fields("STaxCode").Value = "TAX"
            ' The valuation method from the inventory page, stored as its integer value.
            rs.Fields("AcctType").Value = CInt(Inventory.Method)
            rs.Update()
            rs.Close()

            rs.Open("SELECT * FROM [Warehous]", conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            rs.AddNew()
            ' "MAIN" matches the warehouse InvSetup.WH names above.
            rs.Fields("WH").Value = "MAIN"
            rs.Fields("Desc").Value = "Main warehouse"
            rs.Fields("Inactive").Value = 0
            rs.Update()
            rs.Close()

            rs.Open("SELECT * FROM [Users]", conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            rs.AddNew()
            ' The first logon user, ADMIN.
            rs.Fields("User").Value = "ADMIN"
            rs.Fields("Password").Value = ""
            rs.Update()
            rs.Close()

            ' The technicians page writes its own rows on the still-open connection, so this has
            ' to run before the Finally closes it.
            Techs.WriteData(conn)
            Return True
        Catch ex As Exception
            ' Rows written before the exception remain in the database; the message is kept for
            ' the host to show.
            m_szError = ex.Message
            Return False
        Finally
            If conn.State Then conn.Close()
        End Try
    End Function

    ''' <summary>
    ''' The wizard window: one page at a time with Back, Next (Finish on the last page) and Cancel.
    ''' </summary>
    Private Class frmSetupWizardHost
        Inherits Form

        Private ReadOnly m_Wizard As SetupWizard
        Private ReadOnly m_Connect As New ctlWizardConnect
        Private ReadOnly m_Accounts As New ctlWizardChartOfAccounts
        Private ReadOnly m_Departments As New ctlWizardDepartments
        Private ReadOnly m_SalesTax As New ctlWizardSalesTax
        Private ReadOnly m_Defaults As New ctlWizardCustomerDefaults
        Private ReadOnly m_Inventory As New ctlWizardInventory
        Private ReadOnly m_Techs As New ctlWizardTechs
        ''' <summary>
        ''' Pages in Back/Next order, filled in the constructor: 10 of them, from welcome at 0 and
        ''' connect at 1 to complete at 9.
        ''' </summary>
        Private ReadOnly m_Pages As Control()
        Private m_iPage As Integer = 0
        Private WithEvents cmdBack As New Button With {.Text = "< Back"}
        Private WithEvents cmdNext As New Button With {.Text = "Next >"}
        Private WithEvents cmdCancel As New Button With {.Text = "Cancel"}
        Private ReadOnly pnlPage As New Panel With {.Dock = DockStyle.Fill}

        Public Sub New(ByVal Wizard As SetupWizard)
            m_Wizard = Wizard
            ' The pages Apply reads are held in fields; the welcome, company type and complete
            ' pages are made here only to be shown, and Apply is not passed them.
            m_Pages = {New ctlWizardWelcome, m_Connect, New ctlWizardCompanyType, m_Accounts, m_Departments, m_SalesTax, m_Defaults, m_Inventory, m_Techs, New ctlWizardComplete}
            Text = "New Company Setup"
            StartPosition = FormStartPosition.CenterScreen
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            ClientSize = New System.Drawing.Size(640, 480)
            Dim pnlButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 40, .FlowDirection = FlowDirection.RightToLeft}
            ' A right-to-left flow places the first control added at the right, so Cancel sits
            ' rightmost, with Next and then Back to its left.
            pnlButtons.Controls.AddRange({cmdCancel, cmdNext, cmdBack})
            Controls.Add(pnlPage)
            Controls.Add(pnlButtons)
            ' Esc presses Cancel.
            CancelButton = cmdCancel
            ' Page 0 is in place before the form appears, with Back disabled.
            ShowPage()
        End Sub

        Private Sub ShowPage()
            ' Clear takes the previous page out of the panel without disposing it, so its entries
            ' survive going Back and Next.
            pnlPage.Controls.Clear()
            m_Pages(m_iPage).Dock = DockStyle.Fill
            pnlPage.Controls.Add(m_Pages(m_iPage))
            ' Back is disabled on the first page, so m_iPage never drops below 0.
            cmdBack.Enabled = m_iPage > 0
            ' On the last page, index 9, Next reads Finish, and cmdNext_Click then runs Apply
            ' instead of moving on.
            cmdNext.Text = IIf(m_iPage = m_Pages.Length - 1, "Finish", "Next >")
        End Sub

        Private Sub cmdBack_Click(sender As Object, e As EventArgs) Handles cmdBack.Click
            m_iPage -= 1
            ShowPage()
        End Sub

        Private Sub cmdNext_Click(sender As Object, e As EventArgs) Handles cmdNext.Click
            ' Only the connect page is checked before it can be left; the other pages can be
            ' passed with anything in them.
            If m_Pages(m_iPage) Is m_Connect AndAlso Not m_Connect.DatabaseConnect.InformationFilledOut Then
                ShowMessageBox("Enter the server, the name of the new company's database and the user.", MsgBoxStyle.Exclamation, "New Company")
                Exit Sub
            End If
            If m_iPage < m_Pages.Length - 1 Then
                m_iPage += 1
                ShowPage()
                Exit Sub
            End If
            ' Apply runs on the UI thread, so the wait cursor covers the database creation and all
            ' the writes.
            BeginWaitCursor()
            Dim bDone As Boolean = m_Wizard.Apply(m_Connect, m_Accounts, m_Departments, m_SalesTax, m_Defaults, m_Inventory, m_Techs)
            EndWaitCursor()
            If bDone Then
                ' Setting DialogResult closes the modal dialog and makes ShowForm return True; on
                ' failure the wizard stays open on its last page.
                DialogResult = DialogResult.OK
            Else
                ShowMessageBox("The company could not be created: " & m_Wizard.ErrorDescription, MsgBoxStyle.Critical, "New Company")
            End If
        End Sub

        Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
            ' Closes the dialog, so ShowForm returns False.
            DialogResult = DialogResult.Cancel
        End Sub
    End Class
End Class
