Imports ADODB

''' <summary>
''' Saving an invoice and the line helpers the invoicing screens call: the header (Sales), the lines
''' (SalesLed), the technicians (SalesEmp), the receivable of an invoice or credit memo and the
''' payments taken with it; flat-rate and assembly lines, markups, ordering parts, printing and
''' e-mailing.
''' </summary>
Partial Public Class SalesRecord
    Inherits SalesRecordBase

    Public Overrides Sub SetPropertiesObject(ByVal PropObj As Object)
        MyBase.SetPropertiesObject(PropObj)
        m_Properties = CType(PropObj, ESCProperties)
        AppliedCredits = New RecRecordPayments
        AppliedCredits.SetProperties(m_Properties)
    End Sub

    ''' <summary>
    ''' The customer's fields, and the open credits that can be applied to the sale.
    ''' </summary>
    Public Shadows Sub FillCustomerFields()
        MyBase.FillCustomerFields()
        FillAppliedCredits()
    End Sub

    Public Overrides Function Load() As Boolean
        If Not MyBase.Load() Then Return False
        ' The lines as loaded: saving tells of equipment posted by a line since removed.
        m_OriginInv = New List(Of SalesLedRecord)(Items)
        FillAppliedCredits()
        Return True
    End Function

    ''' <summary>
    ''' A line of the invoice by its position; the invoicing screens read the invoice's lines this way.
    ''' </summary>
    Default Public Shadows ReadOnly Property Line(ByVal Index As Integer) As SalesLedRecord
        Get
            Return Items(Index)
        End Get
    End Property

    Public Sub FillJobClassList()
        Dim objList As New JobClassList
        objList.Fill(m_Properties.ConnectionObject)
        m_objJobClass = objList
    End Sub

    ''' <summary>
    ''' Writes the invoice. A new invoice (Mode Add) must not exist yet; an edited one is written over
    ''' its lines. Quotes get no receivable; invoices and credit memos do, and the payments tendered
    ''' with them are recorded against it.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        m_ErrDesc = ""
        If Not ValidateSaveInvoice() Then Return False
        If Not ValidatePayments Then Return False
        If FinancialPeriod.Length = 0 Then FinancialPeriod = Format(InvoiceDate, "yyyyMM")
        If String.IsNullOrEmpty(m_szARAccount) Then m_szARAccount = m_Properties.Value(ESCPropertiesBase.eProperties.propDefRecAccount) & ""
        If String.IsNullOrEmpty(Warehouse) Then Warehouse = m_Properties.Value(ESCPropertiesBase.eProperties.propInvDefWH) & ""
        If m_objJobClass Is Nothing Then FillJobClassList()
        CalculateTotals()
        If Not SalesSaveMaster() Then Return False
        If Not SalesSaveLedger() Then Return False
        If m_SalesEmp IsNot Nothing Then m_SalesEmp.Save(Invoice, Dispatch)
        If m_InvoiceType <> "Quote" Then
            Dim objRec As New Receivables
            objRec.CurrentUser = m_CurrentUser
            objRec.LogonDate = m_LogonDate
            objRec.SetConnection(m_Properties.ConnectionObject)
            objRec.SetProperties(m_Properties)
            If Not objRec.WriteHeader(Customer, Location, Invoice, InvoiceDate, Totals.Total, Department, Job, AgreementNo, m_InvoiceType, m_szARAccount, FinancialPeriod, "", False) Then
                m_ErrDesc = objRec.ErrorDescription
                Return False
            End If
            If Not RecordTenderedPayments() Then Return False
        End If
        m_Mode = SalesRecordStateEnum.ModeEdit
        Return True
    End Function

    ''' <summary>
    ''' Records each payment tendered at the sale that is not recorded yet as a receivables payment
    ''' on this invoice.
    ''' </summary>
    Private Function RecordTenderedPayments() As Boolean
        For Each objTender As Tender In PaymentsObject.Payments
            If objTender.TransID.Length > 0 OrElse objTender.Amount = 0 Then Continue For
            Dim objPay As New RecRecordPayments
            With objPay
                .SetProperties(m_Properties)
                .LogonName = m_CurrentUser
                .LogonDate = m_LogonDate
                .Customer = Customer
                .PaymentSource = RecRecordPayments.PaymentSourceEnum.Sales
                .PaymentMethod = objTender.PayMethod
                .CheckNumber = objTender.Check
                .RecordDate = InvoiceDate
                .DepartmentID = Department
                .JobID = Job
                .CreditName = objTender.NameCard
                .CreditNum = objTender.CardNumber
                .CreditAuth = objTender.Auth
                .AppliedFromID = TransactionID
                .DepositNumber = .GenerateDepositNumber()
                .Items.Add(New RecRecordPayments.Transaction With {.Invoice = Invoice, .Amount = objTender.Amount, .InvoiceAmount = Totals.Total, .InvoiceDate = InvoiceDate})
                If Not .Record() Then
                    m_ErrDesc = .ErrorMessage
                    Return False
                End If
                objTender.TransID = .FinEntryID
            End With
        Next
        Return True
    End Function

    ''' <summary>
    ''' The markup of each line: what it is billed over what it costs.
    ''' </summary>
    Public Sub MarkupsCalculate()
        For Each rec As SalesLedRecord In Items
            rec.MarkupValue = Math.Round(rec.Amount - rec.Cost, 2)
        Next
    End Sub

    ''' <summary>
    ''' Prices a flat-rate line from the repair's flat-rate table (FRP): its material, labour and
    ''' trip charge make up the price of one repair.
    ''' </summary>
    Public Sub CalculateFlatRate(ByVal Rec As SalesLedRecord, ByVal Repair As String)
        Dim rs As SolveTia.Recordset = ParamOpen(m_Properties.ConnectionObject, LockTypeEnum.adLockReadOnly, "SELECT [Material], [Labor], [Trip], [MatlAddr], [Total] FROM [FRP] WHERE [Part] = ? ORDER BY [Count]", Repair)
        If Not rs.EOF Then
            Rec.Repair = Repair
            Rec.IsFlatRate = True
            Rec.Material = ObjectToDouble(rs.Fields("Material").Value) + ObjectToDouble(rs.Fields("MatlAddr").Value)
            Rec.Labor = ObjectToDouble(rs.Fields("Labor").Value)
            Rec.Other = ObjectToDouble(rs.Fields("Trip").Value)
            Rec.Price = ObjectToDouble(rs.Fields("Total").Value)
            If Rec.Price = 0 Then Rec.Price = Rec.Material + Rec.Labor + Rec.Other
            Rec.Amount = Math.Round(Rec.Price * Rec.Quantity, 2)
        End If
        rs.Close()
    End Sub

    ''' <summary>
    ''' Adds the parts of an assembly (InvAssem) after the assembly's own line, which stands at the
    ''' 1-based position Position: one line per part, quantity per assembly times the assembly's
    ''' quantity, priced in the assembly.
    ''' </summary>
    Public Sub LoadAssembly(ByVal Assembly As SalesLedRecord, ByVal Position As Integer, ByVal KeepPrice As Boolean)
        If String.IsNullOrEmpty(Assembly.AssemblyID) Then Assembly.AssemblyID = Guid.NewGuid.ToString
        Dim rs As SolveTia.Recordset = ParamOpen(m_Properties.ConnectionObject, LockTypeEnum.adLockReadOnly, "SELECT [SubPart], [Quan] FROM [InvAssem] WHERE [Part] = ? ORDER BY [Count]", Assembly.Product)
        Dim iAt As Integer = Math.Min(Position, Items.Count)
        Do While Not rs.EOF
            Dim part As New SalesLedRecord
            part.Product = rs.Fields("SubPart").Value & ""
            part.AssemblyQuantity = ObjectToDouble(rs.Fields("Quan").Value)
            part.Quantity = part.AssemblyQuantity * Assembly.Quantity
            part.Warehouse = Assembly.Warehouse
            part.AssemblyID = Assembly.AssemblyID
            If UpdateRowInfo(part, KeepPrice) = 0 Then
                part.Price = 0
                part.Amount = 0
                part.PrintLine = False
                Items.Insert(iAt, part)
                iAt += 1
            End If
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    ''' <summary>
    ''' After the assembly's quantity changed, each of its parts takes its quantity per assembly times
    ''' the new quantity.
    ''' </summary>
    Public Sub RecalcAssemblyQuantities(ByVal Assembly As SalesLedRecord)
        For Each rec As SalesLedRecord In Items
            If rec IsNot Assembly AndAlso rec.AssemblyID.Length > 0 AndAlso rec.AssemblyID = Assembly.AssemblyID Then
                rec.Quantity = rec.AssemblyQuantity * Assembly.Quantity
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shows the parts on order for the invoice's dispatch or job.
    ''' </summary>
    Public Sub ViewOrderedParts()
        Dim objParts As New PartsOnOrder
        objParts.SetQuickBooksObject(m_objQB)
        objParts.SetPeachtreeObject(m_objPT)
        objParts.ShowDialog(m_Properties.ConnectionObject, m_Properties, m_CurrentUser, Dispatch, Invoice)
        objParts.Dispose()
    End Sub

    ''' <summary>
    ''' Opens the purchase order flow with the invoice's stock lines to order.
    ''' </summary>
    Public Sub CreatePurchaseOrders()
        Dim objFlow As New PurchaseOrderFlow
        objFlow.Initialize(m_Properties, m_CurrentUser, m_LogonDate, Dispatch, Invoice, m_objPT, m_objQB)
        For Each rec As SalesLedRecord In Items
            If rec.Product.Length > 0 AndAlso rec.Quantity > 0 AndAlso rec.ProductType.ToUpper.StartsWith("P") Then
                objFlow.AddPart(rec.Product, CInt(Math.Ceiling(rec.Quantity)), rec.Warehouse, Job, rec.JobClass, Department)
            End If
        Next
        objFlow.ShowDialog()
        objFlow.Dispose()
    End Sub

    ''' <summary>
    ''' Prints the invoice on its form (FormName) to the printer, or to the PDF file given. With
    ''' PackingList the form's packing list is printed too.
    ''' </summary>
    Public Function PrintInvoice(ByVal Preview As Boolean, ByVal PackingList As Boolean, Optional ByVal PDFFile As String = "") As Boolean
        m_ErrDesc = ""
        Dim objForm As New DesignForm
        objForm.SetConnection(m_Properties.ConnectionObject)
        objForm.FormName = FormName
        If Not objForm.Load() Then
            m_ErrDesc = objForm.ErrorDescription
            Return False
        End If
        objForm.PackingList = objForm.PackingList Or PackingList
        Dim objPrint As New PrintInvoiceForm
        With objPrint
            .CompanyName = m_Properties.Value(ESCPropertiesBase.eProperties.propCompanyName) & ""
            .CompanyAddress1 = m_Properties.Value(ESCPropertiesBase.eProperties.propCompanyAddr1) & ""
            .CompanyAddress2 = m_Properties.Value(ESCPropertiesBase.eProperties.propCompanyAddr2) & ""
            .CompanyCity = m_Properties.Value(ESCPropertiesBase.eProperties.propCompanyCity) & ""
            .CompanyState = m_Properties.Value(ESCPropertiesBase.eProperties.propCompanyState) & ""
            .CompanyZip = m_Properties.Value(ESCPropertiesBase.eProperties.propCompanyZip) & ""
            .CompanyPhone = m_Properties.Value(ESCPropertiesBase.eProperties.propCompanyPhone) & ""
            .CompanyFax = m_Properties.Value(ESCPropertiesBase.eProperties.propCompanyFax) & ""
            .ShowPrinterSelectDialog = m_ShowDialog And Not Preview
            .PDFFilename = PDFFile
            .SalesRecordObject = Me
            .FormObject = objForm
            If Not .PrintInvoice() Then
                m_ErrDesc = .ErrorDescription
                Return False
            End If
        End With
        If PDFFile.Length = 0 AndAlso Not Printed Then
            Printed = True
            ParamExecute(m_Properties.ConnectionObject, "UPDATE [Sales] SET [Printed] = -1 WHERE [Invoice] = ?", Invoice)
        End If
        Return True
    End Function

    ''' <summary>
    ''' E-mails the invoice as a PDF to the address given, or to the location's e-mail address.
    ''' </summary>
    Public Function EmailInvoice(ByVal Email As String) As Boolean
        If String.IsNullOrEmpty(Email) Then Email = CustomerLocationProperties.Email
        Dim szFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "Invoice " & Invoice & ".pdf")
        If Not PrintInvoice(False, False, szFile) Then Return False
        Dim objMail As New EmailSend
        With objMail
            .LogonName = m_CurrentUser
            .SetToAddress(Email)
            .Subject = "Invoice " & Invoice
            .AddAttachment(szFile)
            .ShowDialog()
            EmailInvoice = .EmailSent()
            .Dispose()
        End With
    End Function
End Class
