' Extends the sales record with database lookups and the steps that fill an invoice or quote from
' a dispatch. The Clerk and Job setters query the database as soon as they are assigned, so
' m_Properties and its connection must be ready before either is set. ImportDispatch copies header
' fields from a dispatch and matches the customer to the dispatch's job. It then loads equipment,
' technician hours, departments, quote fields and notes in turn, returning False with m_ErrDesc
' set when a step fails. FillAppliedCredits builds the customer's applicable credits, and
' AutoApplyPrepaymentFromQuote applies the originating quote's credit against the sale total.
Imports SolveTia

<Serializable()>
<System.Xml.Serialization.XmlInclude(GetType(SalesLedRecord))>
<System.Xml.Serialization.XmlInclude(GetType(RecRecordPayments))>
<System.Xml.Serialization.XmlInclude(GetType(RecRecordPayments.Transaction))>
Partial Public Class SalesRecord
    Inherits SalesRecordBase

    Public Event PostEquipment As SalesRecordEvents.PostEquipment
    Public Event EditEquipmentRecord As SalesRecordEvents.EditEquipmentRecord
    Public Event DisplayNotification As SalesRecordEvents.DisplayNotification
    Public Event RetrieveSerial As SalesRecordEvents.RetrieveSerial

    Private m_Mode As SalesRecordStateEnum

    Private m_Properties As ESCProperties
    Private m_OriginInv As New List(Of SalesLedRecord)
    Private m_DisableLoadEquipment As Boolean
    Private m_OriginType As String
    Private m_OriginPeriod As String
    Private m_OriginOnHold As Boolean
    Private m_OriginInvoiceDate As Date
    Private m_OriginJob As String
    Private m_SalesEmp As SalesEmp
    Private m_CurrentUser As String
    Private m_LogonDate As Date
    Private m_ShowDialog As Boolean

    ''' <summary>
    ''' NonSerialized keeps both accounting interface objects out of serialization, so a
    ''' deserialized record has them as Nothing until SetPeachtreeObject or SetQuickBooksObject is
    ''' called again.
    ''' </summary>
    <NonSerialized()> Private m_objPT As PeachtreeInt
    <NonSerialized()> Private m_objQB As QBInterface
    Private m_objJobClass As IJobClassList
    Private m_LedgerDataChanged As Boolean
    Private m_RemoteControl As Boolean

    Private m_szARAccount As String
    Private m_szARAccountID As String

    Private m_PostEquipmentOnSave As Boolean
    Private m_AppliedCredits As RecRecordPayments

    Public Overrides Property Clerk() As String
        Get
            Return MyBase.Clerk
        End Get
        Set(ByVal value As String)
            MyBase.Clerk = value
            ' Both Nothing and an empty clerk clear ClerkName without a query; otherwise the name
            ' comes from Employee, or is blank when no employee matches.
            If String.IsNullOrEmpty(value) Then
                ClerkName = ""
            Else
                Dim rsTemp As New Recordset
                rsTemp.Open("SELECT EmpName FROM Employee WHERE EmpNo = '" & SQLStr(value) & "'", m_Properties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                If rsTemp.EOF Then
                    ClerkName = ""
                Else
                    ClerkName = rsTemp.Fields("EmpName").Value
                End If
                rsTemp.Close()
            End If
        End Set
    End Property

    Public Overrides Property Job() As String
        Get
            Return MyBase.Job
        End Get
        Set(value As String)
            MyBase.Job = value
            ' JobType is reset to Normal before the lookup, so a blank or unknown job never keeps
            ' the type of a previous job.
            JobType = modJobEnum.eJobType.Normal
            If Not String.IsNullOrEmpty(value) Then
                Dim rec As New JobRecord
                With rec
                    .SetProperties(m_Properties)
                    If .Load(value) Then
                        JobType = .JobType
                    End If
                End With
            End If
        End Set
    End Property

    Public Property PostEquipmentOnSave() As Boolean
        Get
            Return m_PostEquipmentOnSave
        End Get
        Set(value As Boolean)
            m_PostEquipmentOnSave = value
        End Set
    End Property

    Public Overrides Property Notification() As String
        Get
            Return MyBase.Notification
        End Get
        Set(ByVal value As String)
            MyBase.Notification = value
            ' Only a non-empty notification raises DisplayNotification; clearing the text stays
            ' silent.
            If value.Length > 0 Then
                RaiseEvent DisplayNotification(value)
            End If
        End Set
    End Property

    Public Property RemoteControl() As Boolean
        Get
            Return m_RemoteControl
        End Get
        Set(ByVal value As Boolean)
            m_RemoteControl = value
        End Set
    End Property

    Public Property LedgerDataChanged() As Boolean
        Get
            Return m_LedgerDataChanged
        End Get
        Set(ByVal value As Boolean)
            m_LedgerDataChanged = value
        End Set
    End Property

    Public Sub CalculateTotals()
        ' Totals are added once so the tax calculation sees current amounts, then added again so
        ' they include the exempt amount that the tax calculation produced.
        AddTotals()
        Tax.CalculateTax(Me)
        ExemptAmount = Tax.CalculatedExempt
        AddTotals()
    End Sub

    Public Sub SetQuickBooksObject(ByRef QB As QBInterface)
        m_objQB = QB
    End Sub

    Public Sub SetPeachtreeObject(ByRef PT As PeachtreeInt)
        m_objPT = PT
    End Sub

    Public Sub FillHistory(TopN As Integer)
        Dim rec As New HistoryRecords
        With rec
            .Clear()
            .SetProperties(m_Properties)
            ' Loads at most TopN history entries for the current Customer and Location, then
            ' replaces History with them.
            .Load(Me.Customer, Me.Location, TopN)
            Me.History = rec
        End With
    End Sub

    Public Property Mode() As SalesRecordStateEnum
        Get
            Return m_Mode
        End Get
        Set(ByVal value As SalesRecordStateEnum)
            m_Mode = value
        End Set
    End Property

    Public Property ToShowDialog() As Boolean
        Get
            Return m_ShowDialog
        End Get
        Set(ByVal value As Boolean)
            m_ShowDialog = value
        End Set
    End Property

    Public Property CurrentUser() As String
        Get
            Return m_CurrentUser
        End Get
        Set(ByVal value As String)
            m_CurrentUser = value
        End Set
    End Property

    Public Property LogonDate() As Date
        Get
            Return m_LogonDate
        End Get
        Set(value As Date)
            m_LogonDate = value
        End Set
    End Property

    Public Sub SetSalesEmpObject(ByRef obj As SalesEmp)
        m_SalesEmp = obj
    End Sub
    Public ReadOnly Property SalesEmpObject() As SalesEmp
        Get
            Return m_SalesEmp
        End Get
    End Property

    Public Property DisableLoadEquipment() As Boolean
        Get
            Return m_DisableLoadEquipment
        End Get
        Set(ByVal value As Boolean)
            m_DisableLoadEquipment = value
        End Set
    End Property

    Public Property AppliedCredits() As RecRecordPayments
        Get
            Return m_AppliedCredits
        End Get
        Set(value As RecRecordPayments)
            m_AppliedCredits = value
        End Set
    End Property

    Private Sub FillAppliedCredits()
        Dim rec As New Recordset

        ' AppliedCredits must already be assigned; its item list is cleared and rebuilt from two
        ' queries.
        With AppliedCredits
            .LogonName = m_CurrentUser
            .LogonDate = m_LogonDate
            .Customer = Customer
            .PaymentSource = RecRecordPayments.PaymentSourceEnum.Sales
            .Items.Clear()

            ' First pass: credits this transaction already applied, matched on AppliedFromID. Rows
            ' for this record's own Invoice are skipped.
            If TransactionID.Length > 0 Then
                rec.Open("SELECT RecLed.Invoice, RecLed.Amount, Receivab.InvAmt, Receivab.Paid, Receivab.InvDate, RecLed.PayMethod FROM RecLed INNER JOIN Receivab ON RecLed.CustNo = Receivab.CustNo and RecLed.Invoice = Receivab.Invoice WHERE AppliedFromID = '" & SQLStr(TransactionID) & "'", m_Properties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                If Not rec.EOF Then
                    ' The payment method is taken from the first applied row only.
                    .PaymentMethod = rec.Fields("PayMethod").Value
                    While Not rec.EOF
                        If rec.Fields("Invoice").Value <> Invoice Then
                            Dim dblInvAmt As Double = CDbl(rec.Fields("InvAmt").Value)
                            Dim dblPaid As Double = CDbl(rec.Fields("Paid").Value)
                            Dim payment As Double = CDbl(rec.Fields("Amount").Value)
                            Dim Transaction As New RecRecordPayments.Transaction
                            Transaction.Invoice = rec.Fields("Invoice").Value
                            ' Adds this payment back to rebuild the balance before it was applied.
                            ' For example, InvAmt 100, Paid 80 and a payment of 30 give 100 - 80 +
                            ' 30 = 50.
                            Transaction.InvoiceAmount = dblInvAmt - dblPaid + payment
                            Transaction.InvType = RecRecordPayments.InvoicePaymentTypeEnum.Invoice
                            Transaction.Amount = payment
                            Transaction.InvoiceDate = rec.Fields("InvDate").Value
                            .Items.Add(Transaction)
                        End If
                        rec.MoveNext()
                    End While
                End If
                rec.Close()
            End If

            ' Second pass: unpaid-off receivables of this customer whose balance is negative, in
            ' invoice order. Each one enters with Amount 0, so it is offered but not yet applied.
            rec.Open("SELECT Invoice, InvDate, InvAmt, Paid, InvDate FROM Receivab WHERE PaidOff IS NULL AND CustNo = '" & SQLStr(Customer) & "' AND InvAmt-Paid < 0  ORDER BY Invoice", m_Properties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            While Not rec.EOF
                Dim Transaction As New RecRecordPayments.Transaction
                Transaction.Invoice = rec.Fields("Invoice").Value
                Transaction.InvoiceAmount = rec.Fields("InvAmt").Value - rec.Fields("Paid").Value
                Transaction.InvType = RecRecordPayments.InvoicePaymentTypeEnum.Invoice
                Transaction.Amount = 0
                Transaction.InvoiceDate = rec.Fields("InvDate").Value
                ' The credit from the originating quote is always listed. Other credits are listed
                ' only when the accounting package setting is neither 4 nor 5.
                If OriginalQuote.Equals(Transaction.Invoice) Then
                    .Items.Add(Transaction)
                Else
                    If m_Properties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) <> 4 And m_Properties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) <> 5 Then
                        .Items.Add(Transaction)
                    End If
                End If
                rec.MoveNext()
            End While
            rec.Close()
        End With
    End Sub

    Public Sub AutoApplyPrepaymentFromQuote()
        ' Runs only when TransactionID is empty and changes only the item whose invoice matches
        ' OriginalQuote.
        If String.IsNullOrEmpty(TransactionID) Then
            With AppliedCredits
                For Each Trans As RecRecordPayments.Transaction In .Items
                    If (OriginalQuote.Equals(Trans.Invoice)) Then
                        .PaymentMethod = m_Properties.Value(ESCPropertiesBase.eProperties.propAutoApplyPayMethod)
                        ' InvoiceAmount is negative, so the credit is capped at the sale total. A
                        ' credit of -50 on a total of 30 gives 50 > 30 and Amount -30; on a total
                        ' of 80 the whole -50 is applied.
                        If (-Trans.InvoiceAmount > Totals.Total) Then
                            Trans.Amount = -Totals.Total
                        Else
                            Trans.Amount = Trans.InvoiceAmount
                        End If
                    End If
                Next
                ' PaymentAppliedCredits is set to the negated result of TotalPayments, even when
                ' no item matched the quote.
                PaymentAppliedCredits = -AppliedCredits.TotalPayments()
            End With
        End If
    End Sub

    Public Function AppliedCreditsAvailable() As Boolean
        ' Credit memos, credit POS sales and quotes never take applied credits. Otherwise credits
        ' are available only when the list has items and the accounting package setting is not 5.
        If (InvoiceType = "Credit Memo") Or (InvoiceType = "Credit POS") Or (InvoiceType = "Quote") Then
            Return False
        Else
            If AppliedCredits.Items.Count = 0 Then Return False
            If m_Properties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 5 Then Return False
            Return True
        End If
    End Function

    Public Function AttachDispatchToInvoicedQuote(ByRef objDispatch As DispatchRecord, Optional NoInterface As Boolean = False) As Boolean
        Me.Dispatch = objDispatch.Dispatch
        ' Customer and Location are not taken from the dispatch here. The service location comes
        ' from the record's current customer, and may be replaced from the dispatch's job.
        HandleServiceLocationForDispatch(objDispatch.Job)

        If Not LoadEquipmentForDispatch() Then Return False
        If Not ImportHoursForDispatch() Then Return False
        FillDispatchNotes(objDispatch, True, False)
        Return True
    End Function

    Public Function FillQuoteFromDispatch(ByRef objDispatch As DispatchRecord, Optional NoInterface As Boolean = False) As Boolean
        Me.Dispatch = objDispatch.Dispatch
        ' Assigning Job runs the Job setter, which looks up JobType.
        Me.Job = objDispatch.Job
        Me.ServiceCustomer = objDispatch.Customer
        Me.ServiceLocation = objDispatch.Location

        If Not LoadEquipmentForDispatch() Then Return False
        FillDispatchNotes(objDispatch, False, False)
        ' Dispatch is set only long enough for the equipment load and notes to use it, so the
        ' quote does not stay linked to the dispatch.
        Me.Dispatch = ""
        Return True
    End Function

    Public Function ImportDispatch(ByRef objDispatch As DispatchRecord, Optional NoInterface As Boolean = False) As Boolean
        With objDispatch
            Dispatch = .Dispatch
            SortCode = .Sort
            AgreementNo = .Agreement
            Customer = .Customer
            Location = .Location
            Job = .Job
            PurchaseOrder = .PurchaseOrder
            BillingLocation = .BillLocation
            OriginalQuote = .QuoteSource
            ' Runs after Customer and Location are copied. It may swap them for the job's customer
            ' and location, so the customer and location fields are filled afterwards to match the
            ' final values.
            HandleServiceLocationForDispatch(objDispatch.Job)
            FillCustomerFields()
            FillLocationFields(True)
            ' When DisableLoadEquipment is set, equipment is skipped entirely and cannot cause a
            ' failure.
            If m_DisableLoadEquipment = False Then
                If Not LoadEquipmentForDispatch() Then Return False
            End If
        End With

        If Not ImportHoursForDispatch() Then Return False
        ' Department is set in order of precedence: the technician's department first, then the
        ' job's department, then the quote's department. A non-empty later value overwrites an
        ' earlier one.
        FillDefaultDepartmentForTech()
        FillDefaultDepartmentForJob()
        If Not String.IsNullOrEmpty(objDispatch.QuoteSource) Then
            FillFieldsFromQuote(objDispatch.QuoteSource)
        End If
        If Not FillDispatchNotes(objDispatch, False, NoInterface) Then Return False
        Return True
    End Function

    Private Sub FillFieldsFromQuote(Quote As String)
        Dim rec As New Recordset
        rec.Open("SELECT Salesman, Dept, TaxCode, AuthorizeID FROM Sales WHERE Invoice = '" & SQLStr(Quote) & "'", m_Properties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        If Not rec.EOF Then
            ' Each quote field is copied only when it is non-empty, so blank quote values keep
            ' what the dispatch import already set.
            If Not String.IsNullOrEmpty(rec.Fields("Salesman").Value) Then Salesman = rec.Fields("Salesman").Value
            If Not String.IsNullOrEmpty(rec.Fields("TaxCode").Value) Then Tax.Load(rec.Fields("TaxCode").Value)

            If Not String.IsNullOrEmpty(rec.Fields("Dept").Value) Then Department = rec.Fields("Dept").Value

            If Not String.IsNullOrEmpty(rec.Fields("AuthorizeID").Value) Then
                AuthorizeSignature = SQLControllers.SignatureController.Load(rec.Fields("AuthorizeID").Value)
            End If
        End If
        rec.Close()
    End Sub

    Private Sub FillDefaultDepartmentForJob()
        ' A job, its ID or its department ID that is empty leaves Department unchanged. The helper
        ' is disposed whenever a job is given.
        If Job.Length > 0 Then
            Dim objJournal As New JournalRelationalNameValue
            objJournal.SetConnection(m_Properties.ConnectionObject, "SalesRecord")
            Dim JobID As String = objJournal.IDFromJob(Job)
            If JobID.Length > 0 Then
                Dim DeptID As String = objJournal.DeptIDFromJobID(JobID)
                If DeptID.Length > 0 Then
                    Department = objJournal.DeptFromID(DeptID)
                End If
            End If
            objJournal.Dispose()
        End If
    End Sub

    Private Sub FillDefaultDepartmentForTech()
        Dim rec As New Recordset
        If m_SalesEmp IsNot Nothing AndAlso m_SalesEmp.RecCount > 0 Then
            ' Uses the last employee in m_SalesEmp. A missing employee only records m_ErrDesc and
            ' does not stop the import.
            If Len(m_SalesEmp(m_SalesEmp.RecCount - 1)) > 0 Then
                rec.Open("SELECT Dept FROM Employee WHERE EmpNo = '" & SQLStr(m_SalesEmp(m_SalesEmp.RecCount - 1)) & "'", m_Properties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                If Not rec.EOF Then
                    If Len(rec.Fields("Dept").Value) > 0 Then
                        Department = rec.Fields("Dept").Value
                    End If
                Else
                    m_ErrDesc = "Could not find technician " & m_SalesEmp(m_SalesEmp.RecCount - 1)
                End If
                rec.Close()
            End If
        End If
    End Sub

    Private Function ImportHoursForDispatch() As Boolean
        ' With no SalesEmp object there are no hours to import, and the step succeeds.
        If m_SalesEmp IsNot Nothing Then
            If Not m_SalesEmp.ImportDispatchHours(Dispatch, Nothing) Then
                m_ErrDesc = m_SalesEmp.ErrDescription
                Return False
            End If
        End If
        Return True
    End Function

    Private Function LoadEquipmentForDispatch() As Boolean
        ' Any exception while loading equipment becomes a False result with the message in
        ' m_ErrDesc, instead of propagating to the caller.
        Try
            EquipmentObject.SetProperties(m_Properties)
            ' Equipment is loaded for the service customer and location, then narrowed to items
            ' attached to this dispatch and invoice.
            EquipmentObject.Load(ServiceCustomer, ServiceLocation)
            EquipmentObject.LoadAttached(Dispatch, Invoice)
            Return True
        Catch ex As Exception
            m_ErrDesc = "Could not load equipment: " & ex.Message
            Return False
        End Try
    End Function

    Private Sub HandleServiceLocationForDispatch(Job As String)
        ' The service location keeps the values from before any job override, so the work site
        ' stays where the dispatch was even if billing moves to the job's customer.
        ServiceCustomer = Customer
        ServiceLocation = Location

        If Job.Length > 0 Then
            Dim rec As New JobRecord
            rec.SetProperties(m_Properties)
            If rec.Load(Job) Then
                ' Overrides when the job's customer differs, or when the job names a non-empty
                ' location that differs. A job with a blank location and the same customer changes
                ' nothing.
                If rec.CustNo <> Customer Or (rec.Location <> Location And rec.Location.Length > 0) Then
                    'If the job is for a different customer or location, reset customer, location and agreement
                    Customer = rec.CustNo
                    If rec.Location.Length > 0 Then
                        Location = rec.Location
                    Else
                        ' With no location on the job, Location falls back to the fixed code
                        ' "00001".
                        Location = "00001"
                    End If
                    AgreementNo = ""
                End If
            End If
        End If
    End Sub

    Public Sub SetDefaults()
        ' A new record's invoice date is the logon date rather than the system clock, so LogonDate
        ' must be set before this call.
        InvoiceDate = LogonDate
        Warehouse = m_Properties.Value(ESCPropertiesBase.eProperties.propInvDefWH)
    End Sub
End Class
