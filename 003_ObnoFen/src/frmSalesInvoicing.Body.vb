' Edits one sales document (invoice, quote, credit memo or point-of-sale) held in m_Invoice, a
' SalesRecord that NewSalesRecord builds together with its tax, payment, technician and equipment
' objects. FillHeaderFieldsFromSalesRecord and RefreshLineItems copy m_Invoice onto the header
' controls and the line grid. Edits come back through ReadHeaderFields and fgInvoice_AfterEdit,
' and CalculateTotals follows each of them. While the form writes to its own controls, m_Filling
' is raised so the change handlers ignore those writes. m_Modified marks unsaved edits, which
' CheckToSaveInvoice offers to save before the document is replaced or the form closes.
' SetProperties has to come first, because it connects the combos and lookups and creates the
' first record.
Imports ADODB
Imports SolveTia.Models
Imports C1.Win.C1FlexGrid

''' <summary>
''' The invoice, quote or credit memo on screen. The caller sets it up (SetProperties, LogonName,
''' LogonDate, SetLicense, SetQuickBooksObject, SetPeachtreeObject, FormType) and shows it; a new
''' blank document with the next number opens with it. The header fields and the lines are kept in
''' m_Invoice as they are edited; the totals are worked out again after every change.
''' </summary>
Partial Public Class frmSalesInvoicing
    Inherits clsFormBase

    ''' <summary>
    ''' Names of the grid's data columns: grid column i+1 holds s_Cols(i), because column 0 is the
    ''' fixed row-header column. Cells are addressed by these names in RefreshLineItems and
    ''' fgInvoice_AfterEdit, so renaming one means changing both.
    ''' </summary>
    Private Shared ReadOnly s_Cols As String() = {"Product", "Description", "Quantity", "Price", "Amount", "Taxed", "Warehouse"}
    ''' <summary>
    ''' True while the form fills its own controls. The change handlers return at once while it is
    ''' set, so programmatic writes neither re-read the header nor mark the document modified.
    ''' Clearfields, FillHeaderFieldsFromSalesRecord and RefreshLineItems set it.
    ''' </summary>
    Private m_Filling As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Defaults until the caller sets FormType, LogonDate and LogonName; the empty loaded
        ' customer and location mean nothing is on screen yet.
        m_FormType = SalesInvoicing.FormTypeEnum.Invoice
        m_LogonDate = Now.Date
        m_LogonName = ""
        m_CustomerLoad = ""
        m_LocationLoad = ""
    End Sub

#Region "Set up by the caller"
    Public Sub SetProperties(ByVal Prop As ESCProperties)
        m_Prop = Prop
        tbCustomer.SetProperties(m_Prop)
        ctlBalances.SetProperties(m_Prop)
        ctlBillAddress.SetConnection(m_Prop.ConnectionObject)
        ' Every combo in this array gets the connection before any of them is filled below;
        ' FillNameValue on a combo without a connection would have nothing to query.
        For Each cb As ctlADOFillCombo In New ctlADOFillCombo() {cbForm, cbLocation, cbBillTo, cbSalesPerson, cbSortCode, cbTerms, cbPriceCode, cbAgreement, cbTaxCode, cbDepartment, cbClerk, cbStatus, cbReasonLost}
            cb.SetConnection(m_Prop.ConnectionObject)
        Next
        cbSalesPerson.FillNameValue(ctlADOFillCombo.FillTypeEnum.Employee)
        cbClerk.FillNameValue(ctlADOFillCombo.FillTypeEnum.Employee)
        cbSortCode.FillNameValue(ctlADOFillCombo.FillTypeEnum.SalesSortCode)
        cbTaxCode.FillNameValue(ctlADOFillCombo.FillTypeEnum.TaxCodes)
        cbReasonLost.FillNameValue(ctlADOFillCombo.FillTypeEnum.ReasonLost)
        cbDepartment.FillNameValue("SELECT [Dept] + ' ' + [Desc] AS [Name], [Dept] AS [Value], Inactive FROM SlDept ORDER BY [Dept]")
        cbTerms.FillNameValue("SELECT [Term] AS [Name], [Term] AS [Value], 0 AS Inactive FROM Terms ORDER BY Term")
        For Each code As String In New String() {"A", "B", "C"}
            cbPriceCode.AddNameValue(code, code, False)
        Next
        ' The stored value is the enum's number as text; ReadHeaderFields turns it back with CInt,
        ' so the values here must stay numeric.
        cbStatus.AddNameValue("Pending", CStr(SalesRecordBase.QuoteStatusEnum.Pending), False)
        cbStatus.AddNameValue("Accepted", CStr(SalesRecordBase.QuoteStatusEnum.Accepted), False)
        cbStatus.AddNameValue("Rejected", CStr(SalesRecordBase.QuoteStatusEnum.Rejected), False)
        ' Creates the first blank record. NewSalesRecord reads m_Prop, so it cannot run before
        ' this point.
        NewSalesRecord()
    End Sub

    Public Sub SetLicense(ByVal Lic As LansaZo)
        m_Lic = Lic
    End Sub

    Public Sub SetQuickBooksObject(ByVal QB As QBInterface)
        m_QB = QB
        ctlBalances.SetQuickbooksObject(QB)
    End Sub

    Public Sub SetPeachtreeObject(ByVal PT As PeachtreeInt)
        m_PT = PT
        ctlBalances.SetPeachtreeObject(PT)
    End Sub

    Public Property LogonName() As String
        Get
            Return m_LogonName
        End Get
        Set(ByVal value As String)
            m_LogonName = value
            ' NewSalesRecord copies m_LogonName into CurrentUser and Clerk when it builds a
            ' record. A record that already exists keeps the name it was built with, and only
            ' records built later use the new one. LogonDate behaves the same way.
            ctlTechs.LogonName = value
        End Set
    End Property

    Public Property LogonDate() As Date
        Get
            Return m_LogonDate
        End Get
        Set(ByVal value As Date)
            m_LogonDate = value
        End Set
    End Property

    ''' <summary>
    ''' Invoice, quote, credit memo or point-of-sale; decides the form list, the document type
    ''' saved and the title.
    ''' </summary>
    Public Property FormType() As SalesInvoicing.FormTypeEnum
        Get
            Return m_FormType
        End Get
        Set(ByVal value As SalesInvoicing.FormTypeEnum)
            m_FormType = value
            ' Before SetProperties the form combo has no connection, so the list is filled only
            ' once m_Prop is set; SetProperties itself does not call FillFormList.
            If m_Prop IsNot Nothing Then FillFormList()
            Text = TypeName()
        End Set
    End Property

    Public ReadOnly Property IsClosed() As Boolean
        Get
            Return m_bClosed
        End Get
    End Property

    Public Sub HideToolbar()
        tb.Visible = False
    End Sub

    Public Sub SetSize(ByVal width As Integer, ByVal height As Integer)
        SetBounds(0, 0, width, height)
    End Sub

    ''' <summary>
    ''' Opens what an activity asks for: a stored invoice or quote, a new one for a customer, a
    ''' credit memo, or an invoice billed from a quote.
    ''' </summary>
    Public Sub HandleMessage(ByVal e As ReportViewActivityModel)
        Dim szInvoice As String = ""
        Dim szCustomer As String = ""
        Dim szLocation As String = ""
        ' The activity's values are read only when it carries any; each missing one stays an empty
        ' string, and the cases below test those lengths.
        If e.ValueCount > 0 Then
            szInvoice = e.Value(ReportViewActivityFieldModel.ParamEnum.Invoice) & ""
            szCustomer = e.Value(ReportViewActivityFieldModel.ParamEnum.Customer) & ""
            szLocation = e.Value(ReportViewActivityFieldModel.ParamEnum.Locations) & ""
        End If
        Select Case e.ActivityID
            Case ReportViewActivityModel.ActivityIDEnum.Invoice, ReportViewActivityModel.ActivityIDEnum.RecallInvoice, ReportViewActivityModel.ActivityIDEnum.Quote, ReportViewActivityModel.ActivityIDEnum.RecallQuote
                LoadInvoice(szInvoice)
            Case ReportViewActivityModel.ActivityIDEnum.ConvertQuoteToInvoice_55
                FormType = SalesInvoicing.FormTypeEnum.Invoice
                ' Switches to an invoice first, so TypeName gives "Invoice"; a new number is drawn
                ' only when Bill returns True.
                If Bill(szInvoice) Then AssignInvoiceNumber()
            Case ReportViewActivityModel.ActivityIDEnum.ProgressiveBillQuote_54
                FormType = SalesInvoicing.FormTypeEnum.Invoice
                If ProgressiveBill(szInvoice) Then AssignInvoiceNumber()
            Case ReportViewActivityModel.ActivityIDEnum.CreateCreditMemo_24, ReportViewActivityModel.ActivityIDEnum.CreateCreditMemo_25
                FormType = SalesInvoicing.FormTypeEnum.CreditMemo
                AddNew()
                ' For a credit memo made from an invoice, the customer and location stored on that
                ' invoice replace any that came with the activity; when the invoice is not found,
                ' the activity's values stay.
                If szInvoice.Length > 0 Then
                    Dim rs As SolveTia.Recordset = ParamOpen(m_Prop.ConnectionObject, LockTypeEnum.adLockReadOnly, "SELECT [CustNo], [LocNo] FROM [Sales] WHERE [Invoice] = ?", szInvoice)
                    If Not rs.EOF Then
                        szCustomer = rs.Fields("CustNo").Value & ""
                        szLocation = rs.Fields("LocNo").Value & ""
                    End If
                    rs.Close()
                End If
                If szCustomer.Length > 0 Then LoadCustomer(szCustomer, szLocation)
            Case ReportViewActivityModel.ActivityIDEnum.AddQuote, ReportViewActivityModel.ActivityIDEnum.CreateQuote
                FormType = SalesInvoicing.FormTypeEnum.Quote
                AddNew()
                If szCustomer.Length > 0 Then LoadCustomer(szCustomer, szLocation)
            ' Any other activity opens a blank document of the current type, with the customer
            ' when one was given.
            Case Else
                AddNew()
                If szCustomer.Length > 0 Then LoadCustomer(szCustomer, szLocation)
        End Select
    End Sub

    ''' <summary>
    ''' Shows a stored invoice, quote or credit memo for editing.
    ''' </summary>
    Public Function LoadInvoice(ByVal Invoice As String) As Boolean
        ' Pending changes are offered first; a Cancel or a failed save stops here and the current
        ' document stays on screen.
        If Not CheckToSaveInvoice() Then Return False
        If Not Clearfields() Then Return False
        m_Invoice.Invoice = Invoice
        ' On a failed load the screen is cleared again, so the number put on the record above does
        ' not stay with a blank record.
        If Not m_Invoice.Load() Then
            ShowMessageBox(m_Invoice.ErrorDescription, vbCritical, "Error")
            Clearfields()
            Return False
        End If
        ' Edit mode marks a stored document; DeleteInvoice deletes rows only in this mode, and
        ' Save raises ModifiedInvoice rather than AddedInvoice.
        m_Invoice.Mode = SalesRecord.SalesRecordStateEnum.ModeEdit
        m_Invoice.PaymentsObject.LoadPayments(m_Invoice.Customer, m_Invoice.Invoice, 0)
        m_Invoice.SalesEmpObject.Load(m_Invoice.Invoice)
        ' Maps the stored type text back to a form type, and any other text counts as an invoice.
        ' m_FormType is set directly rather than through FormType, which is why the title and form
        ' list are refreshed by hand below.
        Select Case m_Invoice.InvoiceType
            Case "Quote" : m_FormType = SalesInvoicing.FormTypeEnum.Quote
            Case "Credit Memo" : m_FormType = SalesInvoicing.FormTypeEnum.CreditMemo
            Case "Credit POS" : m_FormType = SalesInvoicing.FormTypeEnum.CreditPOS
            Case "POS" : m_FormType = SalesInvoicing.FormTypeEnum.POS
            Case Else : m_FormType = SalesInvoicing.FormTypeEnum.Invoice
        End Select
        Text = TypeName()
        FillFormList()
        ' ReadHeaderFields writes these two back as the record's customer and location, so they
        ' must match the loaded record before any header edit is read.
        m_CustomerLoad = m_Invoice.Customer
        m_LocationLoad = m_Invoice.Location
        FillHeaderFields()
        RefreshLineItems()
        ctlTechs.SalesEmpObject = m_Invoice.SalesEmpObject
        ctlTechs.Initialize()
        FillAttachedDocuments()
        CalculateTotals()
        m_Modified = False
        Return True
    End Function
#End Region

#Region "Members the commands use"
    ''' <summary>
    ''' Gives both the window title and the InvoiceType that is saved. Each text must equal a case
    ''' in LoadInvoice's Select; for example, CreditPOS gives "Credit POS", which reads back as
    ''' CreditPOS.
    ''' </summary>
    Private Function TypeName() As String
        Select Case m_FormType
            Case SalesInvoicing.FormTypeEnum.Quote : Return "Quote"
            Case SalesInvoicing.FormTypeEnum.CreditMemo : Return "Credit Memo"
            Case SalesInvoicing.FormTypeEnum.CreditPOS : Return "Credit POS"
            Case SalesInvoicing.FormTypeEnum.POS : Return "POS"
            Case Else : Return "Invoice"
        End Select
    End Function

    ''' <summary>
    ''' Credit memos and credit POS documents share one form list, and every other non-quote,
    ''' non-POS type gets the invoice list.
    ''' </summary>
    Private Sub FillFormList()
        Select Case m_FormType
            Case SalesInvoicing.FormTypeEnum.Quote : cbForm.FillNameValue(ctlADOFillCombo.FillTypeEnum.QuoteFormList)
            Case SalesInvoicing.FormTypeEnum.CreditMemo, SalesInvoicing.FormTypeEnum.CreditPOS : cbForm.FillNameValue(ctlADOFillCombo.FillTypeEnum.CreditMemoFormList)
            Case SalesInvoicing.FormTypeEnum.POS : cbForm.FillNameValue(ctlADOFillCombo.FillTypeEnum.InvoicePOSFormList)
            Case Else : cbForm.FillNameValue(ctlADOFillCombo.FillTypeEnum.InvoiceFormList)
        End Select
    End Sub

    ''' <summary>
    ''' A new sales record with its tax code, payments, technicians and equipment objects.
    ''' </summary>
    Private Sub NewSalesRecord()
        Dim tax As New TaxCode()
        tax.SetConnection(m_Prop.ConnectionObject)
        tax.SetProperties(m_Prop)
        Dim Payments As New TenderPayments()
        With Payments
            .SetConnectionObject(m_Prop.ConnectionObject)
            .SetPropertiesObject(m_Prop)
            .SetLogonDate(m_LogonDate)
            .Init()
        End With
        Dim objSalesEmp As New SalesEmp()
        objSalesEmp.SetProperties(m_Prop)
        Dim Equip As New Equipment()
        Equip.SetProperties(m_Prop)
        ' Replaces the previous record outright: its header and lines, as well as the tax,
        ' payment, technician and equipment objects built above, belong to the new record alone.
        m_Invoice = New SalesRecord
        With m_Invoice
            .CurrentUser = m_LogonName
            .LogonDate = m_LogonDate
            .SetPropertiesObject(m_Prop)
            .SetPeachtreeObject(m_PT)
            .SetQuickBooksObject(m_QB)
            .Tax = tax
            .PaymentsObject = Payments
            .SetSalesEmpObject(objSalesEmp)
            .EquipmentObject = Equip
            .FillJobClassList()
            .Mode = SalesRecord.SalesRecordStateEnum.ModeAdd
            .InvoiceType = TypeName()
            .InvoiceDate = m_LogonDate
            .Clerk = m_LogonName
            ' Department and warehouse defaults come from the properties; & "" turns a missing
            ' value into an empty string.
            .Department = m_Prop.Value(ESCPropertiesBase.eProperties.propDefNormalDept) & ""
            .Warehouse = m_Prop.Value(ESCPropertiesBase.eProperties.propInvDefWH) & ""
            ' Takes the form name that the form combo shows at this moment, so FormType (which
            ' refills that list) should be set before a new record is made.
            .FormName = cbForm.Value
        End With
        ' The technician control is pointed at the new record's object, so it no longer edits the
        ' previous document's technicians.
        ctlTechs.SalesEmpObject = objSalesEmp
    End Sub

    ''' <summary>
    ''' Empties the screen for a new document. False leaves the screen as it was.
    ''' </summary>
    Private Function Clearfields() As Boolean
        Try
            ' m_Filling is held for the whole clearing and reset in Finally, even when a step
            ' throws.
            m_Filling = True
            NewSalesRecord()
            m_CustomerLoad = ""
            m_LocationLoad = ""
            tbCustomer.Value = ""
            txtInvoice.Text = ""
            For Each tbx As TextBox In New TextBox() {tbShipName, tbShipAddr1, tbShipAddr2, tbShipCSZ, tbPO}
                tbx.Text = ""
            Next
            cbLocation.ClearNameValue()
            cbBillTo.ClearNameValue()
            cbAgreement.ClearNameValue()
            tbJob.Value = ""
            chkOnHold.Checked = False
            lblDispatch.Text = ""
            lblAgrType.Text = ""
            lblSalesRef.Text = ""
            ctlBalances.ClearBalances()
            ' Fills the header from the fresh record, so its defaults (date, clerk, department,
            ' warehouse) show at once.
            FillHeaderFields()
            InitializeInvoiceGrid()
            RefreshLineItems()
            ctlTechs.Initialize()
            CalculateTotals()
            m_Modified = False
            Return True
        Catch ex As Exception
            ShowMessageBox(ex.Message, vbCritical, "Error")
            Return False
        Finally
            m_Filling = False
        End Try
    End Function

    ''' <summary>
    ''' Takes the next number from Counters, puts it on the record and shows it; the record is not
    ''' saved here.
    ''' </summary>
    Private Sub AssignInvoiceNumber()
        With New Counters
            .SetConnection(m_Prop.ConnectionObject)
            m_Invoice.Invoice = .GetNextNumber("Invoice", "Sales", "Invoice")
        End With
        txtInvoice.Text = m_Invoice.Invoice
    End Sub

    ''' <summary>
    ''' Offers to save pending changes. False when the user cancels or the save fails.
    ''' </summary>
    Private Function CheckToSaveInvoice() As Boolean
        ' Commits a grid cell still being edited, so its AfterEdit can mark the document modified
        ' before the test below.
        FinishEditing()
        ' Nothing is asked when there are no changes or no customer; an unsaved document without a
        ' customer is dropped silently.
        If Not m_Modified OrElse m_Invoice.Customer.Length = 0 Then Return True
        ' Yes returns the result of Save, No discards the changes, and Cancel or closing the box
        ' returns False so the caller keeps the screen.
        Select Case ShowMessageBox("Do you want to save the changes to " & TypeName().ToLower & " " & m_Invoice.Invoice & "?", vbYesNoCancel Or vbQuestion, "Save Changes")
            Case MsgBoxResult.Yes : Return Save()
            Case MsgBoxResult.No : Return True
            Case Else : Return False
        End Select
    End Function

    ''' <summary>
    ''' Writes the document. Errors are shown and False returned.
    ''' </summary>
    Private Function Save() As Boolean
        FinishEditing()
        ReadHeaderFields()
        ' The type is taken from the current form type, so a document whose FormType was changed
        ' is saved as the new type.
        m_Invoice.InvoiceType = TypeName()
        m_Invoice.CalculateTotals()
        If Not m_Invoice.Save() Then
            ShowMessageBox(m_Invoice.ErrorDescription, vbCritical, "Error Saving")
            Return False
        End If
        m_Modified = False
        ' Raises AddedInvoice when the record's mode at this point is Add and ModifiedInvoice
        ' otherwise, carrying the document number to the other screens.
        RaiseActivity(IIf(m_Invoice.Mode = SalesRecord.SalesRecordStateEnum.ModeAdd, ReportViewActivityModel.ActivityIDEnum.AddedInvoice, ReportViewActivityModel.ActivityIDEnum.ModifiedInvoice))
        Return True
    End Function

    Private Sub RaiseActivity(ByVal ID As ReportViewActivityModel.ActivityIDEnum)
        ' The activity carries a single field set holding only the document number; EventRouting
        ' passes it to whoever listens.
        Dim act As New ReportViewActivityModel With {.ActivityID = ID}
        Dim fields As New ReportViewActivityFieldsModel
        fields.Fields.Add(New ReportViewActivityFieldModel With {.Value = m_Invoice.Invoice, .ParamType = ReportViewActivityFieldModel.ParamEnum.Invoice})
        act.LaunchValues.Add(fields)
        EventRouting.Events.Handler.RaiseActivity(act)
    End Sub

    Private Function DeleteInvoice() As Boolean
        ' A document never saved in edit mode has no rows to delete, so it is only cleared from
        ' the screen.
        If m_Invoice.Mode <> SalesRecord.SalesRecordStateEnum.ModeEdit Then Return Clearfields()
        If ShowMessageBox("Delete " & TypeName().ToLower & " " & m_Invoice.Invoice & "?", vbYesNo Or vbQuestion, "Delete") <> MsgBoxResult.Yes Then Return False
        Dim conn As SolveTia.DatabaseConnection = m_Prop.ConnectionObject
        ' Any ledger row in RecLed for this invoice and customer blocks the delete; with one or
        ' more, nothing is removed.
        Dim rs As SolveTia.Recordset = ParamOpen(conn, LockTypeEnum.adLockReadOnly, "SELECT COUNT(*) AS N FROM [RecLed] WHERE [Invoice] = ? AND [CustNo] = ?", m_Invoice.Invoice, m_Invoice.Customer)
        Dim iPayments As Integer = ObjectToInteger(rs.Fields("N").Value)
        rs.Close()
        If iPayments > 0 Then
            ShowMessageBox("Payments have been received on this " & TypeName().ToLower & ". Cancel them before deleting it.", vbCritical, "Error")
            Return False
        End If
        ' Rows in the line and related tables go first and the Sales header last; the receivable
        ' row is then matched on both invoice and customer.
        For Each szTable As String In New String() {"SalesLed", "SalesFRP", "SalesEmp", "Sales"}
            ParamExecute(conn, "DELETE FROM [" & szTable & "] WHERE [Invoice] = ?", m_Invoice.Invoice)
        Next
        ParamExecute(conn, "DELETE FROM [Receivab] WHERE [Invoice] = ? AND [CustNo] = ?", m_Invoice.Invoice, m_Invoice.Customer)
        Return True
    End Function

    Private Sub PrintInvoice(ByVal Preview As Boolean)
        ' A new or changed document is saved before printing, and a failed save stops the print.
        If m_Modified OrElse m_Invoice.Mode = SalesRecord.SalesRecordStateEnum.ModeAdd Then
            If Not Save() Then Return
        End If
        m_Invoice.ToShowDialog = True
        ' A False result with an empty error description shows no message.
        If Not m_Invoice.PrintInvoice(Preview, SolveTia.ESCBase.ESCBase.LocalProperties.PrintPackingListBool) AndAlso m_Invoice.ErrorDescription.Length > 0 Then
            ShowMessageBox(m_Invoice.ErrorDescription, vbCritical, "Error Printing")
        End If
    End Sub

    Private Sub EmailInvoice()
        If m_Modified OrElse m_Invoice.Mode = SalesRecord.SalesRecordStateEnum.ModeAdd Then
            If Not Save() Then Return
        End If
        If Not m_Invoice.EmailInvoice("") AndAlso m_Invoice.ErrorDescription.Length > 0 Then
            ShowMessageBox(m_Invoice.ErrorDescription, vbCritical, "Error Emailing")
        End If
    End Sub

    ''' <summary>
    ''' Takes payment for the document on the tender screen; it is saved (and printed) as the
    ''' tender screen asks.
    ''' </summary>
    Private Sub Tender()
        FinishEditing()
        ReadHeaderFields()
        ' Reads the header first, so the customer test sees the loaded customer.
        If m_Invoice.Customer.Length = 0 Then
            ShowMessageBox("You must provide a customer before using this option", vbCritical, "Error")
            Return
        End If
        CalculateTotals()
        Dim objTender As New TenderScreen
        With objTender
            .SetConnection(m_Prop.ConnectionObject)
            .SetProperties(m_Prop)
            .LogonName = m_LogonName
            .LogonDate = m_LogonDate
            .SalesRecordObject = m_Invoice
            .FillPayMethods()
            .ShowDialog()
            ' Totals are worked out again after the tender screen, because payments may have
            ' changed. The document counts as modified whatever was done there.
            CalculateTotals()
            m_Modified = True
            If .ToSave Then
                ' The document is printed only when the tender screen asked for it and the save
                ' succeeded.
                If Save() AndAlso .ToPrint Then PrintInvoice(False)
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Fills a new invoice from a completed dispatch: asks for the dispatch when none is given.
    ''' </summary>
    Private Sub CreateFromDispatch(ByVal Dispatch As String)
        If Dispatch.Length = 0 Then
            Dim frm As New frmSalesDispatchList
            frm.SetProperties(m_Prop)
            frm.LogonName = m_LogonName
            frm.LogonDate = m_LogonDate
            ' Closing the dispatch list without OK leaves the number empty, and the next test
            ' stops there.
            If frm.ShowDialog() = DialogResult.OK Then Dispatch = frm.Selected
            frm.Dispose()
        End If
        If Dispatch.Length = 0 Then Return
        ' The save offer and the clearing come only once a dispatch is known, so cancelling the
        ' picker never touches the current document.
        If Not CheckToSaveInvoice() OrElse Not Clearfields() Then Return
        Dim objDispatch As New DispatchRecord(m_Prop.ConnectionObject, m_LogonName, m_LogonDate)
        objDispatch.SetProperties(m_Prop)
        If Not objDispatch.Load(Dispatch) Then
            ShowMessageBox(objDispatch.ErrorDescription, vbCritical, "Error")
            Return
        End If
        ' ImportDispatch fills the fresh record that Clearfields just built.
        If Not m_Invoice.ImportDispatch(objDispatch) Then
            ShowMessageBox(m_Invoice.ErrorDescription, vbCritical, "Error")
            Return
        End If
        ' A number is drawn only after a successful import. The document stays unsaved and is
        ' marked modified.
        AssignInvoiceNumber()
        m_CustomerLoad = m_Invoice.Customer
        m_LocationLoad = m_Invoice.Location
        FillHeaderFields()
        RefreshLineItems()
        ctlTechs.Initialize()
        CalculateTotals()
        m_Modified = True
    End Sub

    ''' <summary>
    ''' Brings in the invoice a technician wrote on a mobile device for a dispatch.
    ''' </summary>
    Private Sub ImportFromMobile()
        ' Offers the current document's dispatch; an empty answer, which is also what Cancel
        ' returns, stops here.
        Dim szDispatch As String = InputBox("Dispatch number of the mobile invoice", "Import from Mobile", m_Invoice.Dispatch)
        If szDispatch.Length = 0 Then Return
        If Not CheckToSaveInvoice() OrElse Not Clearfields() Then Return
        Dim objImport As New InvoiceMobileImportNew
        objImport.SetProperties(m_Prop)
        objImport.LogonName = m_LogonName
        objImport.LogonDate = m_LogonDate
        objImport.Dispatch = szDispatch
        objImport.FormName = cbForm.Value
        objImport.SetInvoice(m_Invoice)
        If Not objImport.Import() Then
            ShowMessageBox(objImport.ErrorMessage, vbCritical, "Error")
            Return
        End If
        ' A number set by the import is kept; one is drawn only when the record still has none.
        If m_Invoice.Invoice.Length = 0 Then AssignInvoiceNumber()
        If objImport.Notification.Length > 0 Then ShowMessageBox(objImport.Notification, vbInformation, "Import from Mobile")
        m_CustomerLoad = m_Invoice.Customer
        m_LocationLoad = m_Invoice.Location
        FillHeaderFields()
        RefreshLineItems()
        CalculateTotals()
        m_Modified = True
    End Sub

    ''' <summary>
    ''' Adds the lines of a purchase order to the document.
    ''' </summary>
    Private Sub ImportPurchaseOrder()
        Dim szPO As String = InputBox("Purchase order number", "Import Purchase Order")
        If szPO.Length = 0 Then Return
        ' Only lines with a part are taken, in the order they were entered on the purchase order.
        ImportPOLines(ParamOpen(m_Prop.ConnectionObject, LockTypeEnum.adLockReadOnly, "SELECT [Part], [Desc], [Quan] AS [Qty] FROM [POLed] WHERE [PO] = ? AND [Part] > '' ORDER BY [Counter]", szPO))
    End Sub

    ''' <summary>
    ''' Adds the items received on purchase orders for the document's job or dispatch.
    ''' </summary>
    Private Sub ImportReceivedItems()
        If m_Invoice.Job.Length = 0 AndAlso m_Invoice.Dispatch.Length = 0 Then
            ShowMessageBox("You must select a job or dispatch before using this feature.", vbInformation, "OK")
            Return
        End If
        ' The > '' tests keep an empty job or dispatch from matching rows where that column is
        ' empty. With Job "" and Dispatch "D1", the job branch is false for every row, so only
        ' rows of dispatch D1 come in.
        ImportPOLines(ParamOpen(m_Prop.ConnectionObject, LockTypeEnum.adLockReadOnly, "SELECT [Part], [Desc], [Received] AS [Qty] FROM [POLed] WHERE [Received] <> 0 AND [Part] > '' AND (([Job] = ? AND [Job] > '') OR ([DispatchNo] = ? AND [DispatchNo] > ''))", m_Invoice.Job, m_Invoice.Dispatch))
    End Sub

    Private Sub ImportPOLines(ByVal rs As SolveTia.Recordset)
        FinishEditing()
        Do While Not rs.EOF
            Dim rec As New SalesLedRecord
            rec.Product = rs.Fields("Part").Value & ""
            rec.Description = rs.Fields("Desc").Value & ""
            rec.Quantity = ObjectToDouble(rs.Fields("Qty").Value)
            ' A zero result means the part was filled from inventory and the line is added. A
            ' non-zero result, which AfterEdit treats as an error, skips the line with no message.
            If m_Invoice.UpdateRowInfo(rec, False) = 0 Then m_Invoice.Items.Add(rec)
            rs.MoveNext()
        Loop
        rs.Close()
        RefreshLineItems()
        CalculateTotals()
        m_Modified = True
    End Sub

    ''' <summary>
    ''' Picks a quote of the customer on screen (any customer when none is loaded).
    ''' </summary>
    Private Function SelectQuote(ByVal Quote As String) As String
        ' A quote number that is already known is used without showing the search.
        If Quote.Length > 0 Then Return Quote
        Dim frm As New frmSalesSearchQuote
        frm.SetProperties(m_Prop)
        frm.Customer = m_CustomerLoad
        Dim szQuote As String = ""
        If frm.ShowDialog() = DialogResult.OK Then szQuote = frm.Selected
        frm.Dispose()
        Return szQuote
    End Function
#End Region

#Region "Header"
    ''' <summary>
    ''' Brings in a customer and location: billing and shipping address, terms, price code,
    ''' salesperson, tax code of the location and the customer's balances.
    ''' </summary>
    Private Sub LoadCustomer(ByVal Customer As String, ByVal Location As String)
        If Customer.Length = 0 Then Return
        m_Invoice.Customer = Customer
        cbLocation.FillNameValue(ctlADOFillCombo.FillTypeEnum.Location, Customer)
        cbBillTo.FillNameValue(ctlADOFillCombo.FillTypeEnum.Location, Customer)
        ' With no location given, the customer's first location is taken; a customer without
        ' locations keeps an empty location.
        If Location.Length = 0 AndAlso cbLocation.Items.Count > 0 Then
            cbLocation.SelectedIndex = 0
            Location = cbLocation.Value
        End If
        m_Invoice.Location = Location
        m_Invoice.ServiceCustomer = Customer
        m_Invoice.ServiceLocation = Location
        m_Invoice.BillingLocation = Location
        m_Invoice.Terms = ""
        m_Invoice.PriceCode = ""
        m_Invoice.Salesman = ""
        m_Invoice.FillCustomerFields()
        m_Invoice.FillLocationFields(True)
        ' Falls back to the default tax code in the properties when the customer and location gave
        ' none.
        If m_Invoice.Tax.Code.Length = 0 Then m_Invoice.Tax.Load(m_Prop.Value(ESCPropertiesBase.eProperties.propDefTaxCode) & "")
        m_Invoice.FillSalespersonName()
        m_CustomerLoad = Customer
        m_LocationLoad = Location
        cbAgreement.FillNameValue(ctlADOFillCombo.FillTypeEnum.Agreements, Customer, Location)
        FillHeaderFields()
        ctlBalances.SetCustomer(Customer)
        ' Reprices the lines for the new customer's price code and marks the document changed.
        RecalculateLines()
        m_Modified = True
    End Sub

    ''' <summary>
    ''' Shows the header of m_Invoice.
    ''' </summary>
    Private Sub FillHeaderFields()
        FillHeaderFieldsFromSalesRecord(m_Invoice, False)
    End Sub

    ''' <summary>
    ''' Shows the header of a sales record; with CopyToInvoice its header becomes the invoice's too.
    ''' </summary>
    Private Sub FillHeaderFieldsFromSalesRecord(ByVal SaleRecord As SalesRecord, ByVal CopyToInvoice As Boolean)
        m_Filling = True
        Try
            ' Copies only from another record; FillHeaderFields passes m_Invoice with False, so
            ' that call just shows the header.
            If CopyToInvoice AndAlso SaleRecord IsNot m_Invoice Then
                With m_Invoice
                    .Customer = SaleRecord.Customer
                    .Location = SaleRecord.Location
                    .ServiceCustomer = SaleRecord.ServiceCustomer
                    .ServiceLocation = SaleRecord.ServiceLocation
                    .BillingLocation = SaleRecord.BillingLocation
                    .Department = SaleRecord.Department
                    .Salesman = SaleRecord.Salesman
                    .Terms = SaleRecord.Terms
                    .PriceCode = SaleRecord.PriceCode
                    .PurchaseOrder = SaleRecord.PurchaseOrder
                    .SortCode = SaleRecord.SortCode
                    .Job = SaleRecord.Job
                    .AgreementNo = SaleRecord.AgreementNo
                    .Dispatch = SaleRecord.Dispatch
                    .Warehouse = SaleRecord.Warehouse
                    ' The source's number becomes the original quote, which ties the new document
                    ' to the quote it was billed from.
                    .OriginalQuote = SaleRecord.Invoice
                    .Tax.Load(SaleRecord.Tax.Code)
                    .FillCustomerFields()
                    .FillLocationFields(False)
                End With
                m_CustomerLoad = SaleRecord.Customer
                m_LocationLoad = SaleRecord.Location
                cbLocation.FillNameValue(ctlADOFillCombo.FillTypeEnum.Location, SaleRecord.Customer)
                cbBillTo.FillNameValue(ctlADOFillCombo.FillTypeEnum.Location, SaleRecord.Customer)
            End If
            With SaleRecord
                ' The number shown always comes from m_Invoice, even when another record's header
                ' is on screen.
                txtInvoice.Text = m_Invoice.Invoice
                If tbCustomer.Value <> .Customer Then tbCustomer.Value = .Customer
                cbLocation.Value = .Location
                cbBillTo.Value = .BillingLocation
                tbShipName.Text = .ShippingName
                tbShipAddr1.Text = .ShippingAddress1
                tbShipAddr2.Text = .ShippingAddress2
                tbShipCSZ.Text = .ShippingCityStateZip
                If .Customer.Length > 0 Then ctlBillAddress.Fill(.Customer, True)
                cbSalesPerson.Value = .Salesman
                cbSortCode.Value = .SortCode
                tbPO.Text = .PurchaseOrder
                cbTerms.Value = .Terms
                dteDate.Value = .InvoiceDate
                cbPriceCode.Value = .PriceCode
                tbJob.Value = .Job
                cbAgreement.Value = .AgreementNo
                ' The tax code comes from m_Invoice's tax object, which the copy above loaded from
                ' the source.
                cbTaxCode.Value = m_Invoice.Tax.Code
                cbDepartment.Value = .Department
                cbClerk.Value = .Clerk
                cbForm.Value = .FormName
                cbStatus.Value = CStr(.QuoteStatus)
                cbReasonLost.Value = .ReasonLostID
                chkOnHold.Checked = .OnHold
                lblDispatch.Text = .Dispatch
                lblSalesRef.Text = .CustomerLocationProperties.SalesRef
            End With
            ' The quote panel shows only while the form type is Quote.
            pnlQuote.Visible = m_FormType = SalesInvoicing.FormTypeEnum.Quote
        Finally
            m_Filling = False
        End Try
    End Sub

    ''' <summary>
    ''' Copies the header fields on screen into m_Invoice.
    ''' </summary>
    Private Sub ReadHeaderFields()
        With m_Invoice
            ' The number is taken as typed. Customer and location come from the loaded values
            ' rather than the controls, so only LoadCustomer, LoadInvoice and the copy paths
            ' change them.
            .Invoice = txtInvoice.Text.Trim
            .Customer = m_CustomerLoad
            .Location = m_LocationLoad
            ' A blank combo does not overwrite bill-to, terms, price code, department, clerk, form
            ' or status, which keep the record's value. Salesperson, sort code, job, agreement and
            ' reason lost are always copied, even when empty.
            If cbBillTo.Value.Length > 0 Then .BillingLocation = cbBillTo.Value
            .ShippingName = tbShipName.Text
            .ShippingAddress1 = tbShipAddr1.Text
            .ShippingAddress2 = tbShipAddr2.Text
            .ShippingCityStateZip = tbShipCSZ.Text
            .Salesman = cbSalesPerson.Value
            .SortCode = cbSortCode.Value
            .PurchaseOrder = tbPO.Text
            If cbTerms.Value.Length > 0 Then .Terms = cbTerms.Value
            ' Only the date part is kept; a value that is not a date leaves the record's date as
            ' it was.
            If IsDate(dteDate.Value) Then .InvoiceDate = CDate(dteDate.Value).Date
            If cbPriceCode.Value.Length > 0 Then .PriceCode = cbPriceCode.Value
            .Job = tbJob.Value & ""
            .AgreementNo = cbAgreement.Value
            If cbDepartment.Value.Length > 0 Then .Department = cbDepartment.Value
            If cbClerk.Value.Length > 0 Then .Clerk = cbClerk.Value
            If cbForm.Value.Length > 0 Then .FormName = cbForm.Value
            If cbStatus.Value.Length > 0 Then .QuoteStatus = CInt(cbStatus.Value)
            .ReasonLostID = cbReasonLost.Value
            .OnHold = chkOnHold.Checked
        End With
    End Sub

    Private Sub FillAttachedDocuments()
        With ctlAttachedDocuments
            .PropertiesObject = m_Prop
            .User = m_LogonName
            .CustNo = m_Invoice.Customer
            .LocNo = m_Invoice.Location
            .Invoice = m_Invoice.Invoice
            .Dispatch = m_Invoice.Dispatch
            .Source = ctlAttachedDocuments.AttachedSource.Invoice
            .LoadDocuments()
        End With
    End Sub

    Private Sub HeaderChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkOnHold.CheckedChanged, dteDate.Validated,
            cbSortCode.Validated, cbForm.Validated, tbPO.TextChanged, tbPO.Validating, tbShipName.TextChanged, tbShipName.Validating, tbShipAddr1.Validating, tbShipAddr2.Validating, tbShipCSZ.Validating, tbJob.Validating
        ' Ignored while the form fills its controls and before SetProperties; otherwise the whole
        ' header is read back, not just the control that changed.
        If m_Filling OrElse m_Prop Is Nothing Then Return
        ReadHeaderFields()
        m_Modified = True
    End Sub

    Private Sub HeaderCommitted(ByVal e As EventArgs) Handles cbBillTo.CommittedValue, cbClerk.CommittedValue, cbDepartment.CommittedValue, cbForm.CommittedValue,
            cbReasonLost.CommittedValue, cbSalesPerson.CommittedValue, cbStatus.CommittedValue, cbTerms.CommittedValue, cbAgreement.CommittedValue
        ' Combo commits take the same path as the other header controls.
        HeaderChanged(Nothing, e)
    End Sub

    Private Sub cbPriceCode_CommittedValue(ByVal e As EventArgs) Handles cbPriceCode.CommittedValue
        If m_Filling OrElse m_Prop Is Nothing Then Return
        HeaderChanged(Nothing, e)
        ' HeaderChanged puts the new price code on the record before the lines are repriced with
        ' it.
        RecalculateLines()
    End Sub

    Private Sub cbLocation_CommittedValue(ByVal e As EventArgs) Handles cbLocation.CommittedValue
        ' A new location reloads the whole customer with that location (addresses, tax and
        ' repriced lines); it is ignored when no customer is loaded.
        If m_Filling OrElse m_CustomerLoad.Length = 0 Then Return
        LoadCustomer(m_CustomerLoad, cbLocation.Value)
    End Sub

    Private Sub cbTaxCode_CommittedValue(ByVal e As EventArgs) Handles cbTaxCode.CommittedValue
        If m_Filling Then Return
        ' The chosen tax code takes effect at once and the totals are worked out again.
        m_Invoice.Tax.Load(cbTaxCode.Value)
        m_Modified = True
        CalculateTotals()
    End Sub

    Private Sub tbCustomer_LoadCustomer(ByVal szCustomer As String, ByVal szLocation As String) Handles tbCustomer.LoadCustomer
        If m_Filling Then Return
        LoadCustomer(szCustomer, szLocation)
    End Sub

    Private Sub txtInvoice_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtInvoice.Validating
        Dim szInvoice As String = txtInvoice.Text.Trim
        ' Nothing happens when the box is empty or unchanged. A number already in Sales loads that
        ' document (offering to save the current one); any other number becomes this document's
        ' number.
        If m_Filling OrElse szInvoice.Length = 0 OrElse szInvoice = m_Invoice.Invoice Then Return
        Dim rs As SolveTia.Recordset = ParamOpen(m_Prop.ConnectionObject, LockTypeEnum.adLockReadOnly, "SELECT [Invoice] FROM [Sales] WHERE [Invoice] = ?", szInvoice)
        Dim bExists As Boolean = Not rs.EOF
        rs.Close()
        If bExists Then
            LoadInvoice(szInvoice)
        Else
            m_Invoice.Invoice = szInvoice
        End If
    End Sub
#End Region

#Region "Lines and totals"
    Private Sub InitializeInvoiceGrid()
        ' Column 0 is a narrow fixed row-header column; the data columns follow from 1, in s_Cols
        ' order.
        fgInvoice.Cols.Count = s_Cols.Length + 1
        fgInvoice.Cols.Fixed = 1
        fgInvoice.Cols(0).Width = 16
        For i As Integer = 0 To s_Cols.Length - 1
            With fgInvoice.Cols(i + 1)
                .Name = s_Cols(i)
                .Caption = s_Cols(i)
            End With
        Next
        fgInvoice.Cols("Quantity").Format = "0.00"
        fgInvoice.Cols("Price").Format = "0.00"
        fgInvoice.Cols("Amount").Format = "0.00"
        ' A Boolean column shows a check box.
        fgInvoice.Cols("Taxed").DataType = GetType(Boolean)
        fgInvoice.Cols("Description").Width = 260
    End Sub

    ''' <summary>
    ''' Shows the lines of m_Invoice, with one empty row to add a line.
    ''' </summary>
    Private Sub RefreshLineItems()
        m_Filling = True
        fgInvoice.Rows.Count = 1
        fgInvoice.Rows.Count = m_Invoice.Items.Count + 2
        For i As Integer = 0 To m_Invoice.Items.Count - 1
            Dim rec As SalesLedRecord = m_Invoice.Item(i)
            Dim r As Integer = i + 1
            fgInvoice(r, "Product") = rec.Product
            fgInvoice(r, "Description") = rec.Description
            fgInvoice(r, "Quantity") = rec.Quantity
            fgInvoice(r, "Price") = rec.Price
            fgInvoice(r, "Amount") = rec.Amount
            fgInvoice(r, "Taxed") = rec.Taxed
            fgInvoice(r, "Warehouse") = rec.Warehouse
        Next
        m_Filling = False
    End Sub

    Private Sub FinishEditing()
        ' Commits the cell being edited, which fires AfterEdit for it.
        fgInvoice.FinishEditing()
    End Sub

    ''' <summary>
    ''' A line's cell was edited: a new part fills the line from inventory, a quantity or price
    ''' works out the amount again, an amount gives the price.
    ''' </summary>
    Private Sub fgInvoice_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles fgInvoice.AfterEdit
        ' Grid row r shows line r-1, so row 0 (the header) is skipped. Any row past the last line
        ' is the blank row for a new line.
        If m_Filling OrElse e.Row < 1 Then Return
        Dim rec As SalesLedRecord
        If e.Row > m_Invoice.Items.Count Then
            ' Leaving the blank row's cell empty adds no line.
            If (fgInvoice(e.Row, e.Col) & "").ToString.Length = 0 Then Return
            rec = New SalesLedRecord
            rec.Warehouse = m_Invoice.Warehouse
            ' Credit documents start a new line at quantity -1 and all others at 1.
            rec.Quantity = IIf(m_FormType = SalesInvoicing.FormTypeEnum.CreditMemo OrElse m_FormType = SalesInvoicing.FormTypeEnum.CreditPOS, -1, 1)
            m_Invoice.Items.Add(rec)
        Else
            rec = m_Invoice.Item(e.Row - 1)
        End If
        Select Case fgInvoice.Cols(e.Col).Name
            Case "Product"
                ' Product is trimmed and upper-cased, and description and cost are cleared so the
                ' inventory lookup fills them.
                rec.Product = (fgInvoice(e.Row, "Product") & "").ToString.Trim.ToUpper
                rec.Description = ""
                rec.Cost = 0
                ' A non-zero result shows the error and removes the new or edited line; a part
                ' with a repair code is then priced as a flat rate.
                If m_Invoice.UpdateRowInfo(rec, False) <> 0 Then
                    ShowMessageBox(m_Invoice.ErrorDescription, vbExclamation, "Item")
                    m_Invoice.Items.Remove(rec)
                ElseIf rec.Repair.Length > 0 Then
                    m_Invoice.CalculateFlatRate(rec, rec.Repair)
                End If
            Case "Description"
                rec.Description = fgInvoice(e.Row, "Description") & ""
            Case "Quantity"
                rec.Quantity = ObjectToDouble(fgInvoice(e.Row, "Quantity"))
                ' Amount is quantity × price rounded to cents: 1.5 × 10.333 = 15.4995, shown as
                ' 15.50.
                rec.Amount = Math.Round(rec.Quantity * rec.Price, 2)
                ' Assembly component quantities follow the new quantity.
                m_Invoice.RecalcAssemblyQuantities(rec)
            Case "Price"
                rec.Price = ObjectToDouble(fgInvoice(e.Row, "Price"))
                rec.Amount = Math.Round(rec.Quantity * rec.Price, 2)
            Case "Amount"
                rec.Amount = ObjectToDouble(fgInvoice(e.Row, "Amount"))
                ' Price is derived from amount when quantity is not zero: amount 100 over quantity
                ' 3 gives 33.33. With quantity 0 the price is left alone.
                If rec.Quantity <> 0 Then rec.Price = Math.Round(rec.Amount / rec.Quantity, 2)
            Case "Taxed"
                rec.Taxed = ObjectToBoolean(fgInvoice(e.Row, "Taxed"))
            Case "Warehouse"
                rec.Warehouse = fgInvoice(e.Row, "Warehouse") & ""
        End Select
        m_Modified = True
        ' The grid is rebuilt from the records after every edit, so it shows the values the record
        ' holds (rounded amounts, removed lines) and a fresh blank row.
        RefreshLineItems()
        CalculateTotals()
    End Sub

    Private Sub fgInvoice_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles fgInvoice.KeyDown
        ' Only line rows react; the header and the blank row do not. Handled stops the grid from
        ' acting on the key itself.
        If e.KeyCode = Keys.Delete AndAlso fgInvoice.Row >= 1 AndAlso fgInvoice.Row <= m_Invoice.Items.Count Then
            m_Invoice.Items.RemoveAt(fgInvoice.Row - 1)
            m_Modified = True
            RefreshLineItems()
            CalculateTotals()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Prices the lines again for the customer's price code (lines not edited by hand keep theirs).
    ''' </summary>
    Private Sub RecalculateLines()
        For Each rec As SalesLedRecord In m_Invoice.Items
            ' Lines without a part and flat-rate lines keep their prices; the result of
            ' UpdateRowInfo is not checked here.
            If rec.Product.Length > 0 AndAlso Not rec.IsFlatRate Then m_Invoice.UpdateRowInfo(rec, False)
        Next
        RefreshLineItems()
        CalculateTotals()
    End Sub

    ''' <summary>
    ''' Works out tax and totals and shows them.
    ''' </summary>
    Private Sub CalculateTotals()
        ' Guards calls made before SetProperties has built a record.
        If m_Invoice Is Nothing Then Return
        m_Invoice.CalculateTotals()
        With m_Invoice.Totals
            lblTax.Text = Format(.Tax, "#,##0.00")
            lblTotal.Text = Format(.Total, "#,##0.00")
            lblTendered.Text = Format(.Paid, "#,##0.00")
            lblCredits.Text = Format(m_Invoice.PaymentAppliedCredits, "#,##0.00")
            ' Payments applied is tendered plus credits: 50.00 tendered with 20.00 in credits
            ' shows 70.00.
            lblPaymentsApplied.Text = Format(.Paid + m_Invoice.PaymentAppliedCredits, "#,##0.00")
            lblBalanceDue.Text = Format(.Balance, "#,##0.00")
            lblMatCost.Text = Format(.MaterialCost, "#,##0.00")
            lblLaborCost.Text = Format(.LaborCost, "#,##0.00")
            lblOtherCost.Text = Format(.OtherCost, "#,##0.00")
            ' Gross profit is the subtotal less the three costs, so tax does not count toward it.
            lblGrossProfit.Text = Format(.SubTotal - .MaterialCost - .LaborCost - .OtherCost, "#,##0.00")
        End With
    End Sub
#End Region

#Region "Form and toolbar"
    Private Sub frmSalesInvoicing_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Without SetProperties there is no connection or record, so loading is skipped.
        If m_Prop Is Nothing Then Return
        Text = TypeName()
        InitializeInvoiceGrid()
        ' A new document is opened only when nothing has been loaded, so one that HandleMessage or
        ' LoadInvoice loaded before the form was shown stays.
        If m_Invoice.Invoice.Length = 0 AndAlso m_CustomerLoad.Length = 0 Then AddNew()
    End Sub

    Private Sub frmSalesInvoicing_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' A cancelled or failed save keeps the form open; IsClosed turns True only after the
        ' changes have been dealt with.
        If Not CheckToSaveInvoice() Then
            e.Cancel = True
            Return
        End If
        m_bClosed = True
    End Sub

    Private Sub tb_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tb.ToolClick
        ' Each toolbar button is dispatched by its key to ToolbarCommand.
        ToolbarCommand(e.Tool.Key)
    End Sub
#End Region
End Class
