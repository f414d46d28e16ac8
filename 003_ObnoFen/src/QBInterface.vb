''' <summary>
''' The QuickBooks session of the program: opens the qbXML request processor and a session on the
''' company file, and offers the list and transaction calls the posting classes make. Each call
''' builds its request with QBXML, sends it through QBConnect (directly or to the relay server) and
''' reads the reply with XMLTools. A transaction is built in steps: ...Master starts it, ...AddLine
''' adds its lines and ...Post sends it; TxnID then holds the new transaction's ID. Validate...
''' looks a list element up by its ListID, or by its name when no ListID is given, and hands both
''' back. ErrorCode is the reply's status code, -99 when QuickBooks could not be reached.
''' </summary>
Public Class QBInterface

    ''' <summary>
    ''' Numbers for the way a company file is opened. BeginSession takes its Mode as a plain Integer
    ''' and hands it unchanged to the request processor, so a caller passes one of these values
    ''' converted to Integer.
    ''' </summary>
    Public Enum OpenMode
        qbmOpenSingleUser = 0
        qbmOpenMultiUser = 1
        qbmDoNotCare = 2
    End Enum

    ''' <summary>
    ''' Every request this class builds carries this same request ID. Each message sent through Send
    ''' holds a single request, so the ID needs no other value.
    ''' </summary>
    Private Const REQUEST_ID As String = "1"

    ''' <summary>
    ''' Set by SetProperties, which also gives the same object to m_XML and m_Connect, so all three
    ''' work from one set of properties.
    ''' </summary>
    Private m_objProperties As ESCProperties
    ''' <summary>
    ''' The late-bound request processor object. It is Nothing until OpenConnection creates it, and
    ''' again after a failed OpenConnection or after CloseConnection.
    ''' </summary>
    Private m_RP As Object
    ''' <summary>
    ''' The session ticket returned by BeginSession. It is handed to QBConnect for each request and
    ''' given back to EndSession in CloseConnection.
    ''' </summary>
    Private m_Ticket As String = ""
    ''' <summary>
    ''' Becomes True only after BeginSession succeeds, and False again in CloseConnection. Send
    ''' refuses to send anything while it is False.
    ''' </summary>
    Private m_Opened As Boolean
    Private m_XML As New QBXML
    ''' <summary>
    ''' Declared WithEvents so that m_Connect_RequestComplete receives each reply and status from
    ''' QBConnect.
    ''' </summary>
    Private WithEvents m_Connect As New QBConnect

    ''' <summary>
    ''' The reply to the last request, filled by the RequestComplete handler. Send clears it first,
    ''' so Answer never reads a reply left over from an earlier request.
    ''' </summary>
    Private m_Reply As String = ""
    ''' <summary>
    ''' 0 after a request QuickBooks answered OK. The class sets -99 when there is no connection or
    ''' session, and -1 when ValidateClosingDate rejects a date. Any other value comes from the
    ''' reply.
    ''' </summary>
    Private m_ErrorCode As Integer
    Private m_ErrorDescription As String = ""
    ''' <summary>
    ''' PostTxn clears this before sending, so after a failed post it is "" and does not hold the ID
    ''' of an earlier transaction.
    ''' </summary>
    Private m_TxnID As String = ""

    ' The transaction being built by the Master / AddLine calls
    Private m_Master As String = ""
    ''' <summary>
    ''' The line fragments appended by the ...AddLine calls, in call order. StartTxn and PostTxn
    ''' both empty it.
    ''' </summary>
    Private m_Lines As New System.Text.StringBuilder
    ''' <summary>
    ''' The auto-apply fragment that only ReceivePaymentPost uses. It goes between the payment's
    ''' master and its applied lines.
    ''' </summary>
    Private m_AutoApply As String = ""

    Public Sub New()
        m_Connect.TimeOutSegs = 1
    End Sub

    ''' <summary>
    ''' ByRef makes no difference here: the object is shared, not copied, so later changes to it are
    ''' seen by this class, QBXML and QBConnect.
    ''' </summary>
    Public Sub SetProperties(ByRef objProperties As ESCProperties)
        m_objProperties = objProperties
        m_XML.SetProperties(objProperties)
        m_Connect.SetProperties(objProperties)
    End Sub

    Public ReadOnly Property Opened() As Boolean
        Get
            Return m_Opened
        End Get
    End Property

    Public ReadOnly Property ErrorCode() As Integer
        Get
            Return m_ErrorCode
        End Get
    End Property

    Public ReadOnly Property ErrorDescription() As String
        Get
            Return m_ErrorDescription
        End Get
    End Property

    Public ReadOnly Property TxnID() As String
        Get
            Return m_TxnID
        End Get
    End Property

    Private Sub SetError(ByVal Code As Integer, ByVal Description As String)
        m_ErrorCode = Code
        m_ErrorDescription = Description
    End Sub

    ''' <summary>Creates the request processor and registers the program under AppName.</summary>
    Public Function OpenConnection(ByVal AppName As String) As Boolean
        ' Cleared first, so that a successful call leaves ErrorCode at 0.
        SetError(0, "")
        Try
            ' An existing processor is reused, so calling OpenConnection again does not create a
            ' second COM object. CreateObject binds to it late by its ProgID.
            If m_RP Is Nothing Then m_RP = CreateObject("QBXMLRP2.RequestProcessor")
            ' The first argument, the application ID, is passed as an empty string. QuickBooks
            ' sees the program under AppName.
            m_RP.OpenConnection("", AppName)
        Catch ex As Exception
            ' The processor is dropped on failure, so the next OpenConnection starts from a fresh
            ' object.
            m_RP = Nothing
            SetError(-99, "Could not connect to QuickBooks: " & ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>Opens the company file (empty: the one open in QuickBooks) and keeps the ticket.</summary>
    Public Function BeginSession(ByVal CompanyFile As String, ByVal Mode As Integer) As Boolean
        ' OpenConnection must have succeeded first. If m_RP is Nothing, the late-bound call below
        ' throws, and that ends up here as error -99 like any other failure.
        SetError(0, "")
        Try
            ' An empty CompanyFile uses the company that is open in QuickBooks.
            m_Ticket = m_RP.BeginSession(CompanyFile, Mode)
        Catch ex As Exception
            SetError(-99, "Could not open the QuickBooks company: " & ex.Message)
            Return False
        End Try
        ' QBConnect receives the processor and the ticket only after the session has opened.
        ' m_Opened is set last, so Send works only once all of this is in place.
        m_Connect.SetQBXMLObject(m_RP)
        m_Connect.SetTicket(m_Ticket)
        m_Opened = True
        Return True
    End Function

    Public Sub CloseConnection()
        ' Errors from ending the session or closing the connection are swallowed, so the local
        ' state below is always reset. Afterwards, OpenConnection and BeginSession must be called
        ' again before any request.
        Try
            If m_Opened Then m_RP.EndSession(m_Ticket)
            If m_RP IsNot Nothing Then m_RP.CloseConnection()
        Catch ex As Exception
        End Try
        m_Connect.CloseConnection()
        m_Opened = False
        m_Ticket = ""
        m_RP = Nothing
    End Sub

    ''' <summary>
    ''' Send judges success by m_ErrorCode right after ProcessRequest. So this handler must have
    ''' copied the reply and its status by the time ProcessRequest returns.
    ''' </summary>
    Private Sub m_Connect_RequestComplete(ByVal Reply As String, ByVal ErrorCode As Integer, ByVal ErrorDescription As String, ByVal Parameter As String) Handles m_Connect.RequestComplete
        m_Reply = Reply
        SetError(ErrorCode, ErrorDescription)
    End Sub

    ''' <summary>Sends one request (the body of a QBXMLMsgsRq); True when QuickBooks answered OK.</summary>
    Private Function Send(ByVal Request As String) As Boolean
        ' The reply and the error are reset before the guard, so a refused request reports -99 and
        ' no stale reply.
        m_Reply = ""
        SetError(0, "")
        If Not m_Opened Then
            SetError(-99, "QuickBooks is not open.")
            Return False
        End If
        ' Each request gets a new XMLTools object, so no parse state is carried over from one
        ' request to the next.
        m_Connect.SetXMLObject(New XMLTools)
        ' The caller passes only the request body. HeaderFooter wraps it in the full qbXML message
        ' before it is sent.
        m_Connect.SetRequestXML(m_XML.HeaderFooter(Request))
        m_Connect.ProcessRequest()
        Return m_ErrorCode = 0
    End Function

    ''' <summary>A field of the first element named Tag in the last reply.</summary>
    Private Function Answer(ByVal Tag As String, ByVal Field As String) As String
        ' Answer parses m_Reply on every call and takes record 1, the first element named Tag.
        ' Field may name a nested value with a dot, such as "TaxVendorRef.ListID". It returns ""
        ' when the reply has no such element.
        Dim x As IXMLTools = New XMLTools
        x.Doc = m_Reply
        x.TagName = Tag
        If x.Records = 0 Then Return ""
        Return x(1, Field)
    End Function

    ''' <summary>Sends a list query; when found, hands back the element's ListID and name.</summary>
    Private Function FindList(ByVal Query As String, ByVal Tag As String, ByRef ListID As String, ByRef Name As String, Optional ByVal NameField As String = "FullName") As Boolean
        ' On a failed send, ListID and Name keep the caller's values. On success, both are
        ' overwritten from the first matching element, and each is "" when the reply holds none.
        If Not Send(Query) Then Return False
        ListID = Answer(Tag, "ListID")
        Name = Answer(Tag, NameField)
        Return True
    End Function

    ''' <summary>
    ''' When a ListID is known, the name is dropped so the query filters by ID alone. For example,
    ''' ("X1", "Acme") gives "" and ("", "Acme") gives "Acme".
    ''' </summary>
    Private Function IdOrEmpty(ByVal ListID As String, ByVal Name As String) As String
        Return IIf(Len(ListID) > 0, "", Name)
    End Function

    ''' <summary>The EditSequence of a list element, or "" when QuickBooks does not hold it.</summary>
    Private Function EditSequence(ByVal Query As String, ByVal Tag As String) As String
        ' The mod requests need the element's current EditSequence. Callers treat "" (send failed,
        ' or no element in the reply) as the signal to add a new element instead.
        If Not Send(Query) Then Return ""
        Return Answer(Tag, "EditSequence")
    End Function

    ''' <summary>Sends an add or mod of a list element and hands back its ListID.</summary>
    Private Function PostList(ByVal Request As String, ByVal Tag As String, ByRef ListID As String) As Boolean
        ' ListID is overwritten with the ID from the reply. Callers that pass the literal "" get a
        ' temporary copy, so the new ID is thrown away and only the Boolean result reaches them.
        If Not Send(Request) Then Return False
        ListID = Answer(Tag, "ListID")
        Return True
    End Function

    ''' <summary>Sends the transaction built so far and keeps its TxnID.</summary>
    Private Function PostTxn(ByVal Request As String, ByVal Tag As String) As Boolean
        ' The builder state is cleared before sending. A failed post therefore also drops the
        ' master and its lines, and the caller must start again with the ...Master call.
        m_TxnID = ""
        m_Master = ""
        m_Lines.Length = 0
        m_AutoApply = ""
        If Not Send(Request) Then Return False
        m_TxnID = Answer(Tag, "TxnID")
        Return True
    End Function

    ''' <summary>
    ''' Starting a transaction drops any lines and auto-apply fragment that were never posted. So
    ''' the ...Master call must come before the ...AddLine calls.
    ''' </summary>
    Private Sub StartTxn(ByVal Master As String)
        m_Master = Master
        m_Lines.Length = 0
        m_AutoApply = ""
    End Sub

#Region "Company"
    ''' <summary>The preferences reply of the open company, "" when it could not be read.</summary>
    Public Function Preferences() As String
        ' The whole reply is returned and also stays in m_Reply, where Answer can read single
        ' preferences from it.
        If Not Send(m_XML.PreferencesQuery(REQUEST_ID)) Then Return ""
        Return m_Reply
    End Function

    ''' <summary>False when the date falls on or before the company's closing date.</summary>
    Public Function ValidateClosingDate(ByVal TranDate As String) As Boolean
        ' The method returns False when the preferences cannot be read, with the error set by
        ' Send. Preferences must run before the Answer call below, because Answer reads the reply
        ' that Preferences leaves behind.
        If Len(Preferences()) = 0 Then Return False
        Dim Closing As String = Answer("AccountingPreferences", "ClosingDate")
        ' A company with no closing date, or a TranDate that IsDate cannot parse, is accepted.
        If Len(Closing) = 0 OrElse Not IsDate(TranDate) Then Return True
        ' The test is <=, so a date equal to the closing date is rejected as well as any earlier
        ' one.
        If CDate(TranDate) <= CDate(Closing) Then
            ' Code -1 sets this rejection apart from the -99 connection errors.
            SetError(-1, "The date " & TranDate & " is on or before the QuickBooks closing date " & CDate(Closing).ToShortDateString & ".")
            Return False
        End If
        Return True
    End Function
#End Region

#Region "Lists"
    Public Function ValidateAccount(ByRef ListID As String, ByRef Name As String, ByVal AccountType As String) As Boolean
        ' ActiveStatus "All" finds inactive accounts too. AccountType narrows the query to one
        ' account type.
        Return FindList(m_XML.AccountQuery(REQUEST_ID, ListID, IdOrEmpty(ListID, Name), 0, "All", "", "", "", "", "", "", AccountType), "AccountRet", ListID, Name)
    End Function

    Public Function ValidateClass(ByRef ListID As String, ByRef Name As String) As Boolean
        Return FindList(m_XML.ClassQuery(REQUEST_ID, ListID, IdOrEmpty(ListID, Name), 0, "All", "", "", "", "", "", ""), "ClassRet", ListID, Name)
    End Function

    Public Function ClassPost(ByVal Name As String, ByVal IsActive As Boolean, ByVal ParentListID As String, ByVal ParentFullName As String) As Boolean
        ' ClassPost always adds and never looks for an existing class. The literal "" discards the
        ' new ListID.
        Return PostList(m_XML.ClassAdd(REQUEST_ID, Name, IsActive, ParentListID, ParentFullName), "ClassRet", "")
    End Function

    Public Function ValidateSalesTaxCode(ByRef ListID As String, ByRef Name As String) As Boolean
        ' Sales tax codes are matched and returned by "Name" instead of the "FullName" used for
        ' the other lists.
        Return FindList(m_XML.SalesTaxCodeQuery(REQUEST_ID, ListID, IdOrEmpty(ListID, Name), 0, "All", "", "", "", "", "", ""), "SalesTaxCodeRet", ListID, Name, "Name")
    End Function

    Public Function SalesTaxCodePost(ByVal Name As String, ByVal IsActive As Boolean, ByVal IsTaxable As Boolean, ByVal Desc As String) As Boolean
        Return PostList(m_XML.SalesTaxCodeAdd(REQUEST_ID, Name, IsActive, IsTaxable, Desc), "SalesTaxCodeRet", "")
    End Function

    Public Function ValidateSalesRep(ByRef ListID As String, ByRef Initial As String) As Boolean
        ' A sales rep is found by its Initial, which is overwritten with the Initial from the
        ' reply.
        Return FindList(m_XML.SalesRepQuery(REQUEST_ID, ListID, IdOrEmpty(ListID, Initial), 0), "SalesRepRet", ListID, Initial, "Initial")
    End Function

    Public Function ValidatePaymentMethod(ByRef ListID As String, ByRef Name As String) As Boolean
        Return FindList(m_XML.PaymentMethodQuery(REQUEST_ID, ListID, IdOrEmpty(ListID, Name), 0, "All", "", "", "", "", "", ""), "PaymentMethodRet", ListID, Name)
    End Function

    Public Function PaymentMethodPost(ByRef ListID As String, ByVal Name As String, ByVal IsActive As Boolean) As Boolean
        ' PaymentMethodPost always adds. ListID comes back holding the new element's ID.
        Return PostList(m_XML.PaymentMethodAdd(REQUEST_ID, Name, IsActive), "PaymentMethodRet", ListID)
    End Function

    ''' <summary>Standard terms are due a number of days after the date, others on a day of the month.</summary>
    Public Function ValidateTerms(ByVal Standard As Boolean, ByRef ListID As String, ByRef Name As String) As Boolean
        ' Standard chooses both the query and the element tag that FindList reads, so a query for
        ' one kind of terms never matches the other kind.
        Return FindList(m_XML.TermsQuery(Standard, REQUEST_ID, ListID, IdOrEmpty(ListID, Name), 0, "All", "", "", "", "", "", ""), IIf(Standard, "StandardTermsRet", "DateDrivenTermsRet"), ListID, Name)
    End Function

    Public Function TermsPost(ByRef ListID As String, ByVal Standard As Boolean, ByVal Name As String, ByVal IsActive As Boolean, ByVal NetDue As Object, ByVal PaidWithin As Object, ByVal Discount As Object, ByVal NetDueDay As Object, ByVal NxtMoDay As Object, ByVal DiscDay As Object) As Boolean
        ' TermsPost always adds. Standard terms use NetDue, PaidWithin and Discount, and
        ' date-driven terms use NetDueDay, NxtMoDay, DiscDay and Discount. Val reads the leading
        ' number, so "30 days" gives 30, and CInt then rounds it to a whole day.
        If Standard Then
            Return PostList(m_XML.StandardTermsAdd(REQUEST_ID, Name, IsActive, CInt(Val(NetDue)), CInt(Val(PaidWithin)), Val(Discount)), "StandardTermsRet", ListID)
        End If
        Return PostList(m_XML.DateDrivenTermsAdd(REQUEST_ID, Name, IsActive, CInt(Val(NetDueDay)), CInt(Val(NxtMoDay)), CInt(Val(DiscDay)), Val(Discount)), "DateDrivenTermsRet", ListID)
    End Function

    Public Function ValidateItemNonInventory(ByRef ListID As String, ByRef Name As String) As Boolean
        Return FindList(m_XML.ItemNonInventoryQuery(REQUEST_ID, ListID, IdOrEmpty(ListID, Name), 0, "All", "", "", "", "", "", ""), "ItemNonInventoryRet", ListID, Name)
    End Function

    Public Function ItemNonInventoryPost(ByRef ListID As String, ByVal Name As String, ByVal IsActive As Boolean, ByVal ParentListID As String, ByVal ParentFullName As String, ByVal SalesTaxCodeListID As String, ByVal SalesTaxCodeFullName As String, ByVal SalesOrPurchaseDesc As String, ByVal SalesOrPurchasePrice As Double, ByVal SalesOrPurchasePricePercent As Double, ByVal AccountListID As String, ByVal AccountFullName As String, ByVal SalesDesc As String, ByVal SalesPrice As Double, ByVal IncomeAccountListID As String, ByVal IncomeAccountFullName As String, ByVal PurchaseDesc As String, ByVal PurchaseCost As Double, ByVal ExpenseAccountListID As String, ByVal ExpenseAccountFullName As String, ByVal PrefVendorListID As String, ByVal PrefVendorFullName As String) As Boolean
        ' ItemNonInventoryPost always adds, with no lookup of an existing item. ListID receives
        ' the new item's ID.
        Return PostList(m_XML.ItemNonInventoryAdd(REQUEST_ID, Name, IsActive, ParentListID, ParentFullName, SalesTaxCodeListID, SalesTaxCodeFullName, SalesOrPurchaseDesc, SalesOrPurchasePrice, SalesOrPurchasePricePercent, AccountListID, AccountFullName, SalesDesc, SalesPrice, IncomeAccountListID, IncomeAccountFullName, PurchaseDesc, PurchaseCost, ExpenseAccountListID, ExpenseAccountFullName, PrefVendorListID, PrefVendorFullName), "ItemNonInventoryRet", ListID)
    End Function

    ''' <summary>The reply of a sales tax item query (IncludeRetElement: names separated by ";").</summary>
    Public Function ItemSalesTaxQuery(ByVal ListID As String, ByVal FullName As String, ByVal MaxReturned As Integer, ByVal ActiveStatus As String, ByVal FromModifiedDate As String, ByVal ToModifiedDate As String, ByVal NameFilterMatchCriterion As String, ByVal NameFilterName As String, ByVal NameRangeFromName As String, ByVal IncludeRetElement As String, ByVal NameRangeToName As String) As String
        ' The result of Send is ignored, so the reply is returned even when the request failed.
        ' Callers must check ErrorCode.
        Send(m_XML.ItemSalesTaxQuery(REQUEST_ID, ListID, FullName, MaxReturned, ActiveStatus, FromModifiedDate, ToModifiedDate, NameFilterMatchCriterion, NameFilterName, NameRangeFromName, NameRangeToName, IncludeRetElement))
        Return m_Reply
    End Function

    Public Function ItemSalesTaxGroupQuery(ByVal ListID As String, ByVal FullName As String, ByVal MaxReturned As Integer, ByVal ActiveStatus As String, ByVal FromModifiedDate As String, ByVal ToModifiedDate As String, ByVal NameFilterMatchCriterion As String, ByVal NameFilterName As String, ByVal NameRangeFromName As String, ByVal NameRangeToName As String, ByVal IncludeRetElement As String) As String
        ' As with ItemSalesTaxQuery, callers must check ErrorCode, because the reply is returned
        ' whether or not Send succeeded.
        Send(m_XML.ItemSalesTaxGroupQuery(REQUEST_ID, ListID, FullName, MaxReturned, ActiveStatus, FromModifiedDate, ToModifiedDate, NameFilterMatchCriterion, NameFilterName, NameRangeFromName, NameRangeToName, IncludeRetElement))
        Return m_Reply
    End Function

    Public Function ValidateItemSalesTax(ByRef ListID As String, ByRef Name As String, ByRef ItemDesc As String, ByRef TaxRate As Double, ByRef TaxVendorListID As String) As Boolean
        ' The extra fields are read from the same reply that FindList left in m_Reply. Val turns a
        ' missing TaxRate into 0.
        If Not FindList(m_XML.ItemSalesTaxQuery(REQUEST_ID, ListID, IdOrEmpty(ListID, Name), 0, "All", "", "", "", "", "", ""), "ItemSalesTaxRet", ListID, Name) Then Return False
        ItemDesc = Answer("ItemSalesTaxRet", "ItemDesc")
        TaxRate = Val(Answer("ItemSalesTaxRet", "TaxRate"))
        TaxVendorListID = Answer("ItemSalesTaxRet", "TaxVendorRef.ListID")
        Return True
    End Function

    Public Function ItemSalesTaxPost(ByRef ListID As String, ByVal Name As String, ByVal IsActive As Boolean, ByVal ItemDesc As String, ByVal TaxRate As Double, ByVal TaxVendorListID As String, ByVal TaxVendorFullName As String) As Boolean
        Dim Seq As String = ""
        ' The lookup runs only when a ListID is given. If QuickBooks no longer holds that ID, Seq
        ' stays "" and a new item is added, and ListID is then replaced by the new ID.
        If Len(ListID) > 0 Then Seq = EditSequence(m_XML.ItemSalesTaxQuery(REQUEST_ID, ListID, "", 0, "All", "", "", "", "", "", ""), "ItemSalesTaxRet")
        If Len(Seq) > 0 Then
            Return PostList(m_XML.ItemSalesTaxMod(REQUEST_ID, ListID, Seq, Name, IsActive, ItemDesc, TaxRate, TaxVendorListID, TaxVendorFullName), "ItemSalesTaxRet", ListID)
        End If
        Return PostList(m_XML.ItemSalesTaxAdd(REQUEST_ID, Name, IsActive, ItemDesc, TaxRate, TaxVendorListID, TaxVendorFullName), "ItemSalesTaxRet", ListID)
    End Function

    ''' <summary>
    ''' A sales tax group is built like a transaction: this master first, then one
    ''' ItemSalesTaxGroupAdd call per tax item, then ItemSalesTaxGroupPost.
    ''' </summary>
    Public Sub ItemSalesTaxGroupMaster(ByVal ListID As String, ByVal Name As String, ByVal IsActive As Boolean, ByVal ItemDesc As String)
        StartTxn(m_XML.ItemSalesTaxGroup(ListID, Name, IsActive, ItemDesc))
    End Sub

    Public Sub ItemSalesTaxGroupAdd(ByVal ListID As String, ByVal FullName As String)
        m_Lines.Append(m_XML.ItemSalesTaxGroupTaxItem(ListID, FullName))
    End Sub

    Public Function ItemSalesTaxGroupPost() As Boolean
        ' The master and the lines are wrapped together by the group's own header and footer,
        ' which also carries the request ID.
        Return PostTxn(m_XML.ItemSalesTaxGroupHeaderFooter(REQUEST_ID, m_Master & m_Lines.ToString), "ItemSalesTaxGroupRet")
    End Function

    Public Function ValidateItemSalesTaxGroup(ByRef ListID As String, ByRef Name As String) As Boolean
        Return FindList(m_XML.ItemSalesTaxGroupQuery(REQUEST_ID, ListID, IdOrEmpty(ListID, Name), 0, "All", "", "", "", "", "", ""), "ItemSalesTaxGroupRet", ListID, Name)
    End Function

    ''' <summary>The full name (customer:job) of a customer or job.</summary>
    Public Function CustomerFullNameFromId(ByVal ListID As Object) As String
        ' ListID is taken as Object and converted with CStr. The result is "" when the send fails
        ' or no customer is found.
        If Not Send(m_XML.CustomerQuery(REQUEST_ID, CStr(ListID), "", "All", "", "", "", "")) Then Return ""
        Return Answer("CustomerRet", "FullName")
    End Function

    Public Function ValidateCustomer(ByRef ListID As String, ByRef FullName As String) As Boolean
        Return FindList(m_XML.CustomerQuery(REQUEST_ID, ListID, IdOrEmpty(ListID, FullName), "All", "", "", "", ""), "CustomerRet", ListID, FullName)
    End Function

    ''' <summary>
    ''' Adds the customer (or the job, under ParentListID) or, when QuickBooks holds it by ListID or
    ''' by its full name, changes it; ListID then holds its QuickBooks ID.
    ''' </summary>
    Public Function CustomerPost(ByRef ListID As String, ByRef CustName As String, ByVal IsActive As Boolean, ByVal ParentListID As String, ByVal ParentFullName As String, ByVal CompanyName As String, ByVal Salutation As String, ByVal FirstName As String, ByVal MiddleName As String, ByVal LastName As String, ByVal Suffix As String, _
                                 ByVal BAddr1 As String, ByVal BAddr2 As String, ByVal BAddr3 As String, ByVal BCity As String, ByVal BState As String, ByVal BZip As String, ByVal BCountry As String, _
                                 ByVal SAddr1 As String, ByVal SAddr2 As String, ByVal SAddr3 As String, ByVal SCity As String, ByVal SState As String, ByVal SZip As String, ByVal SCountry As String, _
                                 ByVal printAs As String, ByVal Phone As String, ByVal Mobile As String, ByVal Pager As String, ByVal AltPhone As String, ByVal Fax As String, ByVal Email As String, ByVal Contact As String, ByVal AltContact As String, _
                                 ByVal CustType As String, ByVal Terms As String, ByVal SalesRep As String, ByVal TaxCode As String, ByVal JobStart As String, ByVal JobProjEnd As String, ByVal JobDesc As String, ByVal JobType As String, ByVal Notes As String) As Boolean
        ' FullName is the name QuickBooks holds for a job, parent and child joined by a colon. For
        ' example, a parent "Acme" and a CustName "Job1" give "Acme:Job1". That full name is used
        ' in the lookup only when ListID is empty.
        Dim FullName As String = CustName
        ' A ParentListID replaces any ParentFullName passed in. If this lookup fails,
        ' ParentFullName becomes "" and FullName stays as CustName alone.
        If Len(ParentListID) > 0 Then ParentFullName = CustomerFullNameFromId(ParentListID)
        If Len(ParentFullName) > 0 Then FullName = ParentFullName & ":" & CustName
        Dim Seq As String = EditSequence(m_XML.CustomerQuery(REQUEST_ID, ListID, IdOrEmpty(ListID, FullName), "All", "", "", "", ""), "CustomerRet")
        If Len(Seq) > 0 Then
            ' The ListID must be read here, while m_Reply still holds the query reply. The Send
            ' inside PostList replaces that reply.
            ListID = Answer("CustomerRet", "ListID")
            Return PostList(m_XML.CustomerMod(REQUEST_ID, ListID, Seq, CustName, IsActive, CompanyName, Salutation, FirstName, MiddleName, LastName, Suffix, BAddr1, BAddr2, BAddr3, BCity, BState, BZip, BCountry, SAddr1, SAddr2, SAddr3, SCity, SState, SZip, SCountry, printAs, Phone, Mobile, Pager, AltPhone, Fax, Email, Contact, AltContact, CustType, SalesRep, TaxCode, JobStart, JobProjEnd, JobDesc, JobType, Notes), "CustomerRet", ListID)
        End If
        ' The parent is passed by ID when one is known, and by its full name only when there is no
        ' parent ID.
        Return PostList(m_XML.CustomerAdd(REQUEST_ID, CustName, IsActive, ParentListID, IIf(Len(ParentListID) > 0, "", ParentFullName), CompanyName, Salutation, FirstName, MiddleName, LastName, Suffix, BAddr1, BAddr2, BAddr3, BCity, BState, BZip, BCountry, SAddr1, SAddr2, SAddr3, SCity, SState, SZip, SCountry, printAs, Phone, Mobile, Pager, AltPhone, Fax, Email, Contact, AltContact, CustType, Terms, SalesRep, TaxCode, JobStart, JobProjEnd, JobDesc, JobType, Notes), "CustomerRet", ListID)
    End Function

    Public Function VendorPost(ByRef ListID As String, ByVal Name As String, ByVal CompanyName As String, ByVal IsActive As Object, ByVal Salutation As String, ByVal FirstName As String, ByVal MiddleName As String, ByVal LastName As String, ByVal Suffix As String, _
                               ByVal VAddr1 As String, ByVal VAddr2 As String, ByVal VAddr3 As Object, ByVal VCity As Object, ByVal VState As Object, ByVal VPostalCode As Object, ByVal VCountry As Object, _
                               ByVal Phone As String, ByVal Mobile As Object, ByVal Pager As String, ByVal AltPhone As String, ByVal Fax As Object, ByVal Email As Object, ByVal Contact As Object, ByVal AltContact As String, ByVal NameOnCheck As String, ByVal Notes As String, _
                               ByVal AccountNumber As String, ByVal VendorType As Object, ByVal TermsRef As String, ByVal CreditLimit As Double, ByVal VendorTaxIdent As String, ByVal IsVendorEligibleFor1099 As Object, ByVal OpenBalance As Double, ByVal OpenBalanceDate As String) As Boolean
        ' The lookup works as in CustomerPost. The Object arguments go through CStr and CBool,
        ' which give "" and False for Nothing but throw for DBNull.
        Dim Seq As String = EditSequence(m_XML.VendorQuery(REQUEST_ID, ListID, IdOrEmpty(ListID, Name), 0, "All", "", "", "", "", "", "", "", 0), "VendorRet")
        If Len(Seq) > 0 Then
            ' As in CustomerPost, the ID must be read from the query reply before PostList sends
            ' again.
            ListID = Answer("VendorRet", "ListID")
            Return PostList(m_XML.VendorMod(REQUEST_ID, ListID, Seq, Name, CompanyName, CBool(IsActive), Salutation, FirstName, MiddleName, LastName, Suffix, VAddr1, VAddr2, CStr(VAddr3), CStr(VCity), CStr(VState), CStr(VPostalCode), CStr(VCountry), Phone, CStr(Mobile), Pager, AltPhone, CStr(Fax), CStr(Email), CStr(Contact), AltContact, NameOnCheck, Notes, AccountNumber, CStr(VendorType), TermsRef, CreditLimit, VendorTaxIdent, CBool(IsVendorEligibleFor1099), OpenBalance, OpenBalanceDate), "VendorRet", ListID)
        End If
        Return PostList(m_XML.VendorAdd(REQUEST_ID, Name, CompanyName, CBool(IsActive), Salutation, FirstName, MiddleName, LastName, Suffix, VAddr1, VAddr2, CStr(VAddr3), CStr(VCity), CStr(VState), CStr(VPostalCode), CStr(VCountry), Phone, CStr(Mobile), Pager, AltPhone, CStr(Fax), CStr(Email), CStr(Contact), AltContact, NameOnCheck, Notes, AccountNumber, CStr(VendorType), TermsRef, CreditLimit, VendorTaxIdent, CBool(IsVendorEligibleFor1099), OpenBalance, OpenBalanceDate), "VendorRet", ListID)
    End Function

    Public Function EmployeePost(ByRef ListID As String, ByVal IsActive As Object, ByVal Salutation As String, ByVal FirstName As Object, ByVal MiddleName As Object, ByVal LastName As Object, ByVal Suffix As Object, ByVal Addr1 As Object, ByVal Addr2 As Object, ByVal City As Object, ByVal State As Object, ByVal Zip As Object, ByVal Country As Object, _
                                 ByVal printAs As String, ByVal Phone As Object, ByVal Mobile As Object, ByVal Pager As Object, ByVal AltPhone As Object, ByVal Fax As Object, ByVal SSN As Object, ByVal Email As Object, ByVal Gender As String, ByVal HiredDate As String, ByVal ReleasedDate As String, ByVal BirthDate As String, ByVal Notes As Object) As Boolean
        Dim Seq As String = ""
        ' An employee is found only by ListID. With no ID, or an ID QuickBooks does not hold, a
        ' new employee is added.
        If Len(ListID) > 0 Then Seq = EditSequence(m_XML.EmployeeQuery(REQUEST_ID, ListID, "", 0, "All", "", "", "", "", "", "", ""), "EmployeeRet")
        If Len(Seq) > 0 Then
            Return PostList(m_XML.EmployeeMod(REQUEST_ID, ListID, Seq, CBool(IsActive), Salutation, CStr(FirstName), CStr(MiddleName), CStr(LastName), CStr(Suffix), CStr(Addr1), CStr(Addr2), CStr(City), CStr(State), CStr(Zip), CStr(Country), printAs, CStr(Phone), CStr(Mobile), CStr(Pager), CStr(AltPhone), CStr(Fax), CStr(SSN), CStr(Email), HiredDate, ReleasedDate, BirthDate, CStr(Notes)), "EmployeeRet", ListID)
        End If
        Return PostList(m_XML.EmployeeAdd(REQUEST_ID, CBool(IsActive), Salutation, CStr(FirstName), CStr(MiddleName), CStr(LastName), CStr(Suffix), CStr(Addr1), CStr(Addr2), CStr(City), CStr(State), CStr(Zip), CStr(Country), printAs, CStr(Phone), CStr(Mobile), CStr(Pager), CStr(AltPhone), CStr(Fax), CStr(SSN), CStr(Email), Gender, HiredDate, ReleasedDate, BirthDate, CStr(Notes)), "EmployeeRet", ListID)
    End Function

    ''' <summary>The reply of an employee query (all employees when ListID and FullName are empty).</summary>
    Public Function EmployeeList(ByVal FullName As String, ByVal ActiveStatus As String, ByVal ListID As String, ByVal IncludeRetElement As String) As String
        ' The Send result is ignored, so the reply comes back even after a failed request.
        ' ErrorCode tells the caller whether it succeeded.
        Send(m_XML.EmployeeQuery(REQUEST_ID, ListID, FullName, 0, ActiveStatus, "", "", "", "", "", "", "", IncludeRetElement))
        Return m_Reply
    End Function
#End Region

#Region "Invoices and credit memos"
    ''' <summary>
    ''' Set by InvoiceMaster and CreditMemoMaster and read by TaxAmount, so TaxAmount looks for the
    ''' element type that matches the master posted last.
    ''' </summary>
    Private m_IsCreditMemo As Boolean

    Public Sub InvoiceMaster(ByVal CustListID As String, ByVal ClassListID As String, ByVal ARAcctListID As String, ByVal TxnDate As Object, ByVal InvoiceNum As String, _
                             ByVal BAddr1 As String, ByVal BAddr2 As String, ByVal BAddr3 As String, ByVal BCity As String, ByVal BState As String, ByVal BZip As String, ByVal BCountry As String, _
                             ByVal SAddr1 As String, ByVal SAddr2 As String, ByVal SAddr3 As String, ByVal SCity As String, ByVal SState As String, ByVal SZip As String, ByVal SCountry As String, _
                             ByVal IsPending As Boolean, ByVal PO As String, ByVal TermsListID As String, ByVal DueDate As String, ByVal SalesRepListID As String, ByVal FOB As String, ByVal ShipDate As String, ByVal ShipMethodListID As String, _
                             ByVal ItemSalesTaxListID As String, ByVal Memo As String, ByVal CustMsgListID As String, ByVal IsToBePrinted As Boolean, ByVal CustSalesTaxCodeID As String)
        ' Invoices and credit memos share one builder. The final flag passed to QBXML chooses
        ' between them.
        m_IsCreditMemo = False
        StartTxn(m_XML.Invoice(CustListID, ClassListID, ARAcctListID, CStr(TxnDate), InvoiceNum, BAddr1, BAddr2, BAddr3, BCity, BState, BZip, BCountry, SAddr1, SAddr2, SAddr3, SCity, SState, SZip, SCountry, IsPending, PO, TermsListID, DueDate, SalesRepListID, FOB, ShipDate, ShipMethodListID, ItemSalesTaxListID, Memo, CustMsgListID, IsToBePrinted, CustSalesTaxCodeID, False))
    End Sub

    Public Sub CreditMemoMaster(ByVal CustListID As String, ByVal ClassListID As String, ByVal ARAcctListID As String, ByVal TxnDate As Object, ByVal InvoiceNum As String, _
                             ByVal BAddr1 As String, ByVal BAddr2 As String, ByVal BAddr3 As String, ByVal BCity As String, ByVal BState As String, ByVal BZip As String, ByVal BCountry As String, _
                             ByVal SAddr1 As String, ByVal SAddr2 As String, ByVal SAddr3 As String, ByVal SCity As String, ByVal SState As String, ByVal SZip As String, ByVal SCountry As String, _
                             ByVal IsPending As Boolean, ByVal PO As String, ByVal TermsListID As String, ByVal DueDate As String, ByVal SalesRepListID As String, ByVal FOB As String, ByVal ShipDate As String, ByVal ShipMethodListID As String, _
                             ByVal ItemSalesTaxListID As String, ByVal Memo As String, ByVal CustMsgListID As String, ByVal IsToBePrinted As Boolean, ByVal CustSalesTaxCodeID As String)
        m_IsCreditMemo = True
        StartTxn(m_XML.Invoice(CustListID, ClassListID, ARAcctListID, CStr(TxnDate), InvoiceNum, BAddr1, BAddr2, BAddr3, BCity, BState, BZip, BCountry, SAddr1, SAddr2, SAddr3, SCity, SState, SZip, SCountry, IsPending, PO, TermsListID, DueDate, SalesRepListID, FOB, ShipDate, ShipMethodListID, ItemSalesTaxListID, Memo, CustMsgListID, IsToBePrinted, CustSalesTaxCodeID, True))
    End Sub

    Public Sub InvoiceAddLine(ByVal ItemListID As String, ByVal ItemFullName As String, ByVal Desc As String, ByVal Quantity As Double, ByVal Rate As Double, ByVal ClassListID As String, ByVal Amount As Double, ByVal ServiceDate As String, ByVal SalesTaxCodeID As String, ByVal SalesTaxCodeName As String)
        ' Lines are not checked against the master. An invoice must be built with InvoiceMaster,
        ' InvoiceAddLine and InvoicePost together.
        m_Lines.Append(m_XML.InvoiceLine(ItemListID, ItemFullName, Desc, Quantity, Rate, ClassListID, Amount, ServiceDate, SalesTaxCodeID, SalesTaxCodeName, False))
    End Sub

    Public Sub CreditMemoAddLine(ByVal ItemListID As String, ByVal ItemFullName As String, ByVal Desc As String, ByVal Quantity As Double, ByVal Rate As Double, ByVal ClassListID As String, ByVal Amount As Double, ByVal ServiceDate As String, ByVal SalesTaxCodeID As String, ByVal SalesTaxCodeName As String)
        ' The True flag builds credit memo lines. Use them only after CreditMemoMaster and before
        ' CreditMemoPost.
        m_Lines.Append(m_XML.InvoiceLine(ItemListID, ItemFullName, Desc, Quantity, Rate, ClassListID, Amount, ServiceDate, SalesTaxCodeID, SalesTaxCodeName, True))
    End Sub

    Public Function InvoicePost() As Boolean
        ' The new invoice's ID is taken from InvoiceRet. The False flag must match the flag given
        ' to the master and the lines.
        Return PostTxn(m_XML.InvoiceHeaderFooter(REQUEST_ID, m_Master & m_Lines.ToString, False), "InvoiceRet")
    End Function

    Public Function CreditMemoPost() As Boolean
        Return PostTxn(m_XML.InvoiceHeaderFooter(REQUEST_ID, m_Master & m_Lines.ToString, True), "CreditMemoRet")
    End Function

    ''' <summary>The sales tax QuickBooks figured on the invoice or credit memo posted last.</summary>
    Public Function TaxAmount() As Double
        ' TaxAmount reads m_Reply, so it must be called right after InvoicePost or CreditMemoPost,
        ' before any other request. It returns 0 when the post failed or the reply holds no total.
        Return Val(Answer(IIf(m_IsCreditMemo, "CreditMemoRet", "InvoiceRet"), "SalesTaxTotal"))
    End Function
#End Region

#Region "Payments, checks, bills and journal entries"
    Public Sub ReceivePaymentMaster(ByVal CustomerListID As String, ByVal CustomerFullName As String, ByVal ARAccountListID As String, ByVal ARAccountFullName As String, ByVal TxnDate As String, ByVal RefNumber As String, ByVal TotalAmount As Double, ByVal PaymentMethodListID As String, ByVal PaymentMethodFullName As String, ByVal CreditCardNumber As String, ByVal ExpirationDate As String, ByVal Memo As String, ByVal DepositToAccountListID As String, ByVal DepositToAccountFullName As String)
        ' The master is built with the request ID, so it opens the whole request.
        ' ReceivePaymentPost then adds the rest and the closing part.
        StartTxn(m_XML.ReceivePaymentAdd(REQUEST_ID, CustomerListID, CustomerFullName, ARAccountListID, ARAccountFullName, TxnDate, RefNumber, TotalAmount, PaymentMethodListID, PaymentMethodFullName, CreditCardNumber, ExpirationDate, Memo, DepositToAccountListID, DepositToAccountFullName))
    End Sub

    Public Sub ReceivePaymentInsertAutoApply(ByVal IsAutoApply As Boolean)
        ' StartTxn clears this fragment, so this call must come after ReceivePaymentMaster.
        m_AutoApply = m_XML.ReceivePaymentAutoApply(IsAutoApply)
    End Sub

    Public Sub ReceivePaymentAdd(ByVal TxnID As String, ByVal PaymentAmount As Double, ByVal TxnLineID As String, ByVal TxnLineAmount As Double, ByVal CreditTxnID As String, ByVal CreditTxnLineID As String, ByVal CreditAppliedAmount As Double, ByVal DiscountAmount As Double, ByVal DiscountAccountListID As String, ByVal DiscountAccountFullName As String)
        ' Each call adds one applied-to-transaction element for one invoice or credit being paid.
        m_Lines.Append(m_XML.ReceivePaymentAppliedToTxnAdd(TxnID, PaymentAmount, TxnLineID, TxnLineAmount, CreditTxnID, CreditTxnLineID, CreditAppliedAmount, DiscountAmount, DiscountAccountListID, DiscountAccountFullName))
    End Sub

    Public Function ReceivePaymentPost() As Boolean
        ' The parts are joined in a fixed order: master, auto-apply, applied lines, closing part.
        ' Send then wraps the result in the message envelope.
        Return PostTxn(m_Master & m_AutoApply & m_Lines.ToString & m_XML.ReceivePaymentFinalize(), "ReceivePaymentRet")
    End Function

    Public Sub CheckMaster(ByVal AccountListID As Object, ByVal AccountFullName As String, ByVal PayeeListID As String, ByVal PayeeFullName As String, ByVal RefNumber As Object, ByVal TxnDate As Object, ByVal Memo As String, ByVal Addr1 As String, ByVal Addr2 As String, ByVal Addr3 As String, ByVal City As String, ByVal State As String, ByVal Zip As String, ByVal Country As String, ByVal IsToBePrinted As Boolean)
        ' The check request is opened here with the request ID. CheckPost adds the closing part
        ' after the expense lines.
        StartTxn(m_XML.CheckAdd(REQUEST_ID, CStr(AccountListID), AccountFullName, PayeeListID, PayeeFullName, CStr(RefNumber), CStr(TxnDate), Memo, Addr1, Addr2, Addr3, City, State, Zip, Country, IsToBePrinted))
    End Sub

    Public Sub CheckExpenseLineAdd(ByVal AccountListID As String, ByVal AccountFullName As String, ByVal Amount As Double, ByVal Memo As String, ByVal CustomerListID As String, ByVal CustomerFullName As String, ByVal ClassListID As String, ByVal ClassFullName As String)
        m_Lines.Append(m_XML.CheckAddExpenseLineAdd(AccountListID, AccountFullName, Amount, Memo, CustomerListID, CustomerFullName, ClassListID, ClassFullName))
    End Sub

    Public Function CheckPost() As Boolean
        Return PostTxn(m_Master & m_Lines.ToString & m_XML.CheckAddFinalize(), "CheckRet")
    End Function

    Public Sub BillAdd(ByVal VendorListID As String, ByVal VendorFullName As String, ByVal TxnDate As Object, ByVal DueDate As Object, ByVal RefNumber As String, ByVal TermsListID As String, ByVal TermsFullName As String, ByVal Memo As String)
        ' Despite its name, BillAdd only starts a bill. Its expense lines and BillPost must
        ' follow.
        StartTxn(m_XML.BillAdd(REQUEST_ID, VendorListID, VendorFullName, CStr(TxnDate), CStr(DueDate), RefNumber, TermsListID, TermsFullName, Memo))
    End Sub

    Public Sub BillAddExpenseLine(ByVal AccountListID As String, ByVal AccountFullName As String, ByVal Amount As Double, ByVal Memo As String, ByVal CustomerListID As String, ByVal CustomerFullName As String, ByVal ClassListID As String, ByVal ClassFullName As String)
        m_Lines.Append(m_XML.BillAddExpenseLine(AccountListID, AccountFullName, Amount, Memo, CustomerListID, CustomerFullName, ClassListID, ClassFullName))
    End Sub

    Public Function BillPost() As Boolean
        ' Sends the bill started by BillAdd with its expense lines. The new bill's ID is read from
        ' BillRet.
        Return PostTxn(m_Master & m_Lines.ToString & m_XML.BillAddFinalize(), "BillRet")
    End Function

    Public Sub VendorCreditAdd(ByVal VendorListID As String, ByVal VendorFullName As String, ByVal TxnDate As Object, ByVal RefNumber As String, ByVal Memo As String)
        ' Starts a vendor credit, which is finished the same way as a bill: expense lines, then
        ' VendorCreditPost.
        StartTxn(m_XML.VendorCreditAdd(REQUEST_ID, VendorListID, VendorFullName, CStr(TxnDate), RefNumber, Memo))
    End Sub

    Public Sub VendorCreditAddExpenseLine(ByVal AccountListID As String, ByVal AccountFullName As String, ByVal Amount As Double, ByVal Memo As String, ByVal CustomerListID As String, ByVal CustomerFullName As String, ByVal ClassListID As String, ByVal ClassFullName As String)
        m_Lines.Append(m_XML.VendorCreditAddExpenseLine(AccountListID, AccountFullName, Amount, Memo, CustomerListID, CustomerFullName, ClassListID, ClassFullName))
    End Sub

    Public Function VendorCreditPost() As Boolean
        Return PostTxn(m_Master & m_Lines.ToString & m_XML.VendorCreditAddFinalize(), "VendorCreditRet")
    End Function

    Public Sub JournalEntryMaster(ByVal TxnDate As String, ByVal RefNumber As String)
        ' The journal entry master carries no request ID. JournalEntryPost adds it through the
        ' header and footer.
        StartTxn(m_XML.JournalEntry(TxnDate, RefNumber))
    End Sub

    Public Sub JournalEntryAddLine(ByVal DebitAccountListID As String, ByVal DebitAccountFullName As String, ByVal DebitAmount As Double, ByVal DebitMemo As String, ByVal DebitEntityListID As String, ByVal DebitEntityFullName As String, ByVal DebitClassListID As String, ByVal DebitClassFullName As String, _
                                   ByVal CreditAccountListID As String, ByVal CreditAccountFullName As String, ByVal CreditAmount As Double, ByVal CreditMemo As String, ByVal CreditEntityListID As String, ByVal CreditEntityFullName As String, ByVal CreditClassListID As String, ByVal CreditClassFullName As String)
        ' Each call adds a debit part and a credit part together, so the lines can be entered as
        ' balanced pairs.
        m_Lines.Append(m_XML.JournalEntryLine(DebitAccountListID, DebitAccountFullName, DebitAmount, DebitMemo, DebitEntityListID, DebitEntityFullName, DebitClassListID, DebitClassFullName, CreditAccountListID, CreditAccountFullName, CreditAmount, CreditMemo, CreditEntityListID, CreditEntityFullName, CreditClassListID, CreditClassFullName))
    End Sub

    Public Function JournalEntryPost() As Boolean
        ' The master and the lines are wrapped together by the journal entry's header and footer
        ' before sending.
        Return PostTxn(m_XML.JournalEntryHeaderFooter(REQUEST_ID, m_Master & m_Lines.ToString), "JournalEntryRet")
    End Function

    ''' <summary>Deletes the transactions of a posting list such as "Invoice:A1;ReceivePayment:B2;".</summary>
    Public Sub DeleteTransactions(ByVal Transactions As String)
        ' Each entry is "Type:TxnID" and is deleted with its own request. For example,
        ' "Invoice:A1;ReceivePayment:B2;" gives two deletions. The empty piece after the last ";"
        ' is skipped because it has no ":".
        For Each Item As String In Transactions.Split(";"c)
            Dim Parts() As String = Item.Split(":"c)
            ' Entries with no ID, or with more than one colon, are skipped. A failed deletion does
            ' not stop the loop, and only the last request's status remains in ErrorCode.
            If Parts.Length = 2 AndAlso Len(Parts(1)) > 0 Then Send(m_XML.TxnDelete(REQUEST_ID, Parts(0), Parts(1)))
        Next
    End Sub
#End Region

End Class
