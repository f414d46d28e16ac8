' Drives the sales forms end to end against one company database, and each test then checks with
' SQL the rows that saving wrote. A test builds a form, fills it the way a user would, and
' triggers toolbar or button commands. It then queries the database through the fixture.
' EnterInvoice is reused by the payment test so that the payment has a saved invoice to clear.
' Messages gathers the messages raised while it is open, so a test can require none or one exact
' text. WhenShown is always registered before the command that opens the window it answers.
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Invoices, payments and agreements made through the invoicing, payment, agreement and posting forms.
''' </summary>
<Collection("Company statics")>
Public Class SalesInvoicingTests
    Implements IClassFixture(Of SalesCompanyFixture)
    ''' <summary>
    ''' One fixture is shared by every test in the class, so rows written by one test, such as other
    ''' invoices for customer 0000002, stay visible to the others.
    ''' </summary>
    Private ReadOnly m_Co As SalesCompanyFixture

    Public Sub New(ByVal Fixture As SalesCompanyFixture)
        m_Co = Fixture
    End Sub

    ''' <summary>
    ''' The form is shown and the event queue is pumped before it is returned, so its load work has
    ''' run before any caller edits cells.
    ''' </summary>
    Private Function NewInvoiceForm() As ObnoFen.frmSalesInvoicing
        Dim frm As New ObnoFen.frmSalesInvoicing
        frm.SetProperties(m_Co.Props)
        frm.LogonName = "ADMIN"
        frm.LogonDate = Today
        frm.FormType = ObnoFen.SalesInvoicing.FormTypeEnum.Invoice
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>
    ''' Makes an invoice for customer 0000002 with two filters, a capacitor and 1.5 hours of labour,
    ''' saved through the toolbar; returns its number.
    ''' </summary>
    Private Function EnterInvoice(ByVal Seen As List(Of String)) As String
        Dim frm As ObnoFen.frmSalesInvoicing = NewInvoiceForm()
        Invoke(frm, "tbCustomer_LoadCustomer", "0000002", "00001")
        EditCell(frm, "fgInvoice", 1, "Product", "FLTR-1625")
        EditCell(frm, "fgInvoice", 1, "Quantity", 2)
        EditCell(frm, "fgInvoice", 2, "Product", "CAP-355")
        EditCell(frm, "fgInvoice", 3, "Product", "LABOR")
        EditCell(frm, "fgInvoice", 3, "Quantity", 1.5)
        ' The number is read while the form is still open, since a successful save closes it.
        Dim szInvoice As String = frm.Invoice
        ' 24 + 45 of parts taxed at 6.25% and 2% (the location's tax code), 142.50 of labour not taxed.
        Assert.Equal("5.69", Field(Of Label)(frm, "lblTax").Text)
        ' The total is 69 of parts plus 142.50 of labour plus 5.69 of tax, which gives 217.19. The
        ' tax is 69 × 8.25% = 5.6925.
        Assert.Equal("217.19", Field(Of Label)(frm, "lblTotal").Text)
        Using Messages(Seen)
            frm.ToolbarCommand("Save")
            Application.DoEvents()
        End Using
        ' Any gathered messages are put in the failure text, so a save that did not close the form
        ' shows why.
        Assert.True(frm.IsClosed, String.Join("; ", Seen))
        Return szInvoice
    End Function

    <Fact>
    Public Sub InvoiceOfTwoPartsAndLabourIsTotalledWithTaxAndSaved()
        Dim seen As New List(Of String)
        Dim szInvoice As String = EnterInvoice(seen)
        Assert.Empty(seen)
        Assert.Equal(217.19, CDbl(m_Co.Scalar("SELECT [BillAmount] FROM [Sales] WHERE [Invoice] = ?", szInvoice)), 2)
        ' InvAmount holds the amount before tax: 217.19 − 5.69 = 211.50.
        Assert.Equal(211.5, CDbl(m_Co.Scalar("SELECT [InvAmount] FROM [Sales] WHERE [Invoice] = ?", szInvoice)), 2)
        ' One ledger row is expected for each of the three grid lines.
        Assert.Equal(3, CInt(m_Co.Scalar("SELECT COUNT(*) FROM [SalesLed] WHERE [Invoice] = ?", szInvoice)))
        Assert.Equal(5.69, CDbl(m_Co.Scalar("SELECT SUM([Tax1] + [Tax2]) FROM [SalesLed] WHERE [Invoice] = ?", szInvoice)), 2)
        Assert.Equal(217.19, CDbl(m_Co.Scalar("SELECT [InvAmt] FROM [Receivab] WHERE [Invoice] = ? AND [CustNo] = '0000002'", szInvoice)), 2)
    End Sub

    <Fact>
    Public Sub InvoiceWithoutCustomerIsRefused()
        Dim frm As ObnoFen.frmSalesInvoicing = NewInvoiceForm()
        EditCell(frm, "fgInvoice", 1, "Product", "TSTAT-P")
        Dim seen As New List(Of String)
        Using Messages(seen)
            frm.ToolbarCommand("Save")
            Application.DoEvents()
        End Using
        Assert.Equal(New String() {"Error Saving: A customer is required"}, seen.ToArray)
        Assert.False(frm.IsClosed)
        ' No Sales row may exist for the number the form assigned, so Scalar must find nothing.
        Assert.Null(m_Co.Scalar("SELECT [Invoice] FROM [Sales] WHERE [Invoice] = ?", frm.Invoice))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub PaymentReceivedAgainstTheInvoiceClearsTheCustomerBalance()
        Dim szInvoice As String = EnterInvoice(New List(Of String))
        Dim objRec As New ObnoFen.Receivables
        objRec.SetConnection(m_Co.Conn)
        objRec.SetProperties(m_Co.Props)
        Dim d30, d60, d90 As Double
        ' Other tests may have added invoices for this customer, so the balance is only required
        ' to cover this one.
        Dim dblBalance As Double = objRec.RecCustomerBalance("0000002", 0, 0, d30, d60, d90, 0, 0)
        Assert.True(dblBalance >= 217.19)

        Dim frm As New ObnoFen.frmReceivablesPayments
        frm.LogonName = "ADMIN"
        frm.LogonDate = Today
        frm.SetProperties(m_Co.Props)
        frm.Show()
        Invoke(frm, "tbCustomer_LoadCustomer", "0000002", "")
        Field(Of ObnoFen.ctlADOFillCombo)(frm, "cbPayMethod").Value = "CHECK"
        Field(Of TextBox)(frm, "txtCheck").Text = "1001"
        ' The whole balance is paid, which is why the balance must afterwards be zero and this
        ' invoice fully paid.
        Field(Of ObnoFen.ctlFloatingText)(frm, "txtAmount").Value = dblBalance
        ' The Validated handler is called directly after the amount is set in code.
        Invoke(frm, "txtAmount_Validated", frm, EventArgs.Empty)
        Dim seen As New List(Of String)
        Using Messages(seen)
            ' ToolbarCommand returns whether the save succeeded here.
            Assert.True(frm.ToolbarCommand("Save"), String.Join("; ", seen))
        End Using
        frm.Close()

        Assert.Equal(0.0, objRec.RecCustomerBalance("0000002", 0, 0, d30, d60, d90, 0, 0), 2)
        Assert.Equal(217.19, CDbl(m_Co.Scalar("SELECT [Paid] FROM [Receivab] WHERE [Invoice] = ? AND [CustNo] = '0000002'", szInvoice)), 2)
        Assert.Equal("1001", m_Co.Scalar("SELECT [CkNo] FROM [RecLed] WHERE [Invoice] = ? AND [CustNo] = '0000002'", szInvoice))
    End Sub

    <Fact>
    Public Sub AgreementIsCreatedAndItsMonthlyInvoicePosted()
        ' The agreement's part is inserted as non-taxable (-1), so the posted invoice carries no
        ' tax and equals the month's agreement amount.
        ObnoFen.modParamSQL.ParamExecute(m_Co.Conn, "INSERT INTO [Inven] ([Part], [Desc], [Type], [SalesType], [PartType], [PriceA], [NonTaxable], [Inactive]) VALUES ('SA-PM', 'Maintenance agreement', 'B', 'A', '', 0, -1, 0)")
        Dim frm As New ObnoFen.frmAgreement
        frm.SetProperties(m_Co.Props)
        frm.LogonName = "ADMIN"
        frm.LogonDate = Today
        frm.Show()
        Application.DoEvents()
        Invoke(frm, "tbCustomer_LoadCustomer", "0000002", "00001")
        Field(Of ObnoFen.ctlADOFillCombo)(frm, "cbAgreement").Text = "PM100"
        Field(Of TextBox)(frm, "tbType").Text = "PM"
        Field(Of ObnoFen.ctlFloatingText)(frm, "tbContractAmt").Value = 240
        Field(Of ObnoFen.ctlDateEditor)(frm, "dteBeginInv").Value = New Date(Today.Year, Today.Month, 1)
        Dim seen As New List(Of String)
        Using Messages(seen)
            ' The fill dialog's OK must be clicked by the handler registered here, because
            ' "Invoice Every Month" opens it and waits.
            WhenShown("frmServAgrInvFill", Sub(f) Invoke(f, "cmdOK_Click", f, EventArgs.Empty))
            frm.ToolbarCommand("Invoice Every Month")
            frm.ToolbarCommand("Save")
            frm.Close()
        End Using
        frm.Dispose()
        Assert.Empty(seen)
        ' The contract of 240 spread over twelve months gives twelve rows of 20.
        Assert.Equal(12, CInt(m_Co.Scalar("SELECT COUNT(*) FROM [AgrInvoice] WHERE [CustNo] = '0000002' AND [AgrmtNo] = 'PM100'")))
        Assert.Equal(20.0, CDbl(m_Co.Scalar("SELECT [Amount] FROM [AgrInvoice] WHERE [CustNo] = '0000002' AND [AgrmtNo] = 'PM100' AND [Month] = ?", Today.Month)), 2)

        ' The month's invoice is posted the way Post Monthly Invoices posts each agreement due.
        Dim post As New ObnoFen.frmPostMonthlyInvoices
        post.SetPropertiesObject(m_Co.Props)
        ' The license is read from Setup, so the posting form runs with the company's own license.
        post.SetLicenseObject(New ObnoFen.LansaZo With {.License = m_Co.Scalar("SELECT [Lic] FROM [Setup]")})
        post.LogonName = "ADMIN"
        post.LogonDate = Today
        Using Messages(seen)
            post.Show()
            Application.DoEvents()
            Invoke(post, "cmdPost_Click", post, EventArgs.Empty)
            Dim until As Date = Now.AddSeconds(30)
            ' The agreements due load on a thread; the first one's invoice is then on screen.
            Do While Field(Of Object)(post, "m_objSAInv") Is Nothing AndAlso post.Visible AndAlso Now < until
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop
            ' Registered before saving, so the print window that the save opens is closed instead
            ' of left waiting.
            WhenShown("frmSalesPrintInvoiceProcess", Sub(f) f.Close())
            Invoke(post, "cmdSave_Click", post, EventArgs.Empty)
            Application.DoEvents()
            post.Close()
        End Using
        post.Dispose()
        Assert.Empty(seen)
        ' The highest invoice number recorded for the agreement is taken as the one just posted.
        Dim szInvoice As String = m_Co.Scalar("SELECT MAX([Invoice]) FROM [Sales] WHERE [AgrmtNo] = 'PM100'")
        Assert.NotNull(szInvoice)
        Assert.Equal(20.0, CDbl(m_Co.Scalar("SELECT [InvAmt] FROM [Receivab] WHERE [Invoice] = ?", szInvoice)), 2)
        ' The posted invoice's line must use the agreement part inserted above.
        Assert.Equal("SA-PM", m_Co.Scalar("SELECT [Prod] FROM [SalesLed] WHERE [Invoice] = ?", szInvoice))
    End Sub

End Class
