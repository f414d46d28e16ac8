' PeachtreePost
' Post ESC invoices into Peachtree
Option Compare Binary
Option Explicit On

Imports SolveTia

''' <summary>
''' Moves unposted ESC sales invoices into Peachtree through a PeachtreeInt object. It first checks
''' the chart of accounts and the tax setup against Peachtree. Then, for each invoice, it posts the
''' customer, the job, the invoice lines, the payments and a cost journal entry, and marks the
''' invoice posted. A caller sets the range properties and the Peachtree object, then calls Post and
''' reads ErrorMessage when it returns False.
''' </summary>
Public Class PeachtreePost
    Inherits ObjectBase

    ''' <summary>
    ''' Raised with a stage label before each phase of Post: connecting, validating accounts,
    ''' reading tax types, validating tax groups and posting.
    ''' </summary>
    Public Event ProgressCaption(ByVal Message As String)
    ''' <summary>
    ''' Carries a fraction, not a percentage: the invoice's position divided by the invoice count.
    ''' With four invoices it is raised with 0.25, 0.5, 0.75 and 1.
    ''' </summary>
    Public Event ProgressReport(ByVal Percent As Double)
    Public Event Notify(ByVal Msg As String)

    ' Invoice Range To Post
    Private m_szFromInvoice As String = ""
    ''' <summary>
    ''' The upper invoice bound pairs with m_szFromInvoice in a SQL BETWEEN, so both ends are
    ''' included and compared as text. This bound is only used when the lower one is non-empty.
    ''' </summary>
    Private m_szToInvoice As String = ""

    ''' <summary>
    ''' Period bounds are reordered before querying: the characters from the fourth onward come
    ''' first, then the first two. A value shaped MM/YYYY is therefore matched against the Period
    ''' column as YYYYMM. Either bound may be given alone.
    ''' </summary>
    Private m_szFinperiodFrom As String = ""
    Private m_szFinperiodTo As String = ""

    ''' <summary>
    ''' Supplied by the caller through SetPeachtreeObject. PTOpen and Post use it without a Nothing
    ''' check, so it must be set before either is called. Post calls Deinit on it when it finishes,
    ''' whether posting succeeded or not.
    ''' </summary>
    Private m_objPeachtree As PeachtreeInt = Nothing

    ''' <summary>
    ''' Only stores the reference; no session is opened here, PTOpen does that when needed.
    ''' </summary>
    Public Sub SetPeachtreeObject(ByRef PTObj As PeachtreeInt)
        m_objPeachtree = PTObj
    End Sub

    ''' <summary>
    ''' Returns True only when the accounting package setting equals 5 and the Peachtree object is
    ''' either already open or initializes successfully. Any other package value returns False
    ''' without touching the object.
    ''' </summary>
    Public Function PTOpen() As Boolean
        PTOpen = False

        If Me.m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 5 Then
            ' Peachtree is currently selected as the accounting package
            ' We open the Peachtree pointer here via an object if necessary
            ' We also make sure the Peachtree window is open

            PTOpen = True

            ' Init runs only when Opened is False, so repeated calls reuse an open session. A
            ' failed Init turns the result back to False, and Post then reports the object's
            ' ErrDescription.
            With Me.m_objPeachtree
                If Not .Opened Then
                    If Not .Init() Then
                        PTOpen = False
                    End If
                End If
            End With
        End If
    End Function

    ''' <summary>
    ''' Builds a fresh AccountValidator on the shared connection for each call and returns its
    ''' verdict, with ReturnAcct receiving the resolved account. Post uses it for the receivable
    ''' account by department and for cost-tax accounts that contain XX.
    ''' </summary>
    Private Function ValidateAccount(Account As String, xxok As Boolean, Dept As String, ByRef ReturnAcct As String) As Boolean
        Dim objVal As New AccountValidator

        objVal.SetConnection(Me.m_objProperties.ConnectionObject)

        Return objVal.ValidateAccount(Account, xxok, Dept, ReturnAcct)
    End Function

    ''' <summary>
    ''' Returns True when every selected invoice posted, or False with ErrorMessage set. The steps
    ''' run in order: build the filter, open Peachtree, check every COA account, find the taxable
    ''' and exempt item tax types, compare tax code rates, then loop over the invoices. Any
    ''' exception ends the whole run. Invoices already marked posted before the failure stay marked,
    ''' while the failing invoice and those after it stay unposted.
    ''' </summary>
    Public Function Post() As Boolean
        ' Post Invoices
        Post = True

        ' Set to track the invoice we are working with
        Dim adoInvoices As New Recordset
        ' Declared outside the Try so the Finally block can close whichever recordsets are still
        ' open after an exception.
        Dim adoInvoiceLines As New Recordset
        Dim adoFRP As New Recordset
        Dim adoCode As New Recordset
        Dim adoTaxCodes As New Recordset
        Dim adoDept As New Recordset
        Dim adoPayments As New Recordset
        Dim rsExp As New Recordset
        Dim adoCreditCard As New Recordset

        Try
            ' Clear error message
            ErrorMessage = ""

            Dim WhereClause As String = ""
            Dim InvCount As Long = 0

            Dim CustID As String = ""             ' ESC customer to pass to sales accounting functions
            Dim CustName As String = ""           ' Customer name to pass to sales accounting functions
            Dim JobID As String = ""              ' ESC Job number to pass to sales accounting functions
            Dim ShipName As String = ""           ' Invoice ship name/number
            Dim ShipAddr1 As String = ""          ' Ship address, line 1
            Dim ShipAddr2 As String = ""          ' Ship address, line 2
            Dim ShipCSZ As String = ""            ' Ship city, state, zip, (or country)
            Dim InvoiceID As String = ""          ' Invoice number

            Dim InvDueDate As String = ""         ' Invoice due (net) date
            Dim InvDiscDate As String = ""        ' Invoice discount date
            Dim InvTerms As String = ""           ' Invoice terms
            Dim InvDisc As Double = 0.0           ' Invoice discount
            Dim InvCredit As Boolean = False      ' Credit memo

            Dim InvDate As Date                   ' Invoice date
            Dim InvAmount As Double = 0.0         ' Invoice amount; this is the net
            Dim InvTaxCode As String = ""         ' Invoice tax type
            Dim i As Integer = 0

            Dim JSWhereClause As String = ""      ' Job and job class to pass with a line

            ' They must select either a Financial Period OR an Invoice Range

            If (Len(m_szFinperiodFrom) = 0) And (Len(m_szFromInvoice) = 0) Then
                ' At least a lower period or a lower invoice number is required; a To value given
                ' alone does not satisfy this check.
                Throw New ApplicationException("You must select either a financial period OR an invoice range")
            End If

            ' Handle SQL statement build
            ' If both are entered, the period will be used

            WhereClause = ""

            ' Each entered condition is joined to the others with and. When both a period and an
            ' invoice range are entered, an invoice must satisfy both.
            If (Len(m_szFinperiodFrom) > 0) Then
                WhereClause = "Period >= '" & modADOLib.SQLStr(Mid(m_szFinperiodFrom, 4) & Left(m_szFinperiodFrom, 2)) & "'"
            End If

            If (Len(m_szFinperiodTo) > 0) Then
                If (Len(WhereClause) > 0) Then
                    WhereClause = WhereClause & " and "
                End If

                WhereClause = WhereClause & "Period <= '" & modADOLib.SQLStr(Mid(m_szFinperiodTo, 4) & Left(m_szFinperiodTo, 2)) & "'"
            End If

            If (Len(m_szFromInvoice) > 0) Then
                If (Len(WhereClause) > 0) Then
                    WhereClause = WhereClause & " and "
                End If

                ' Each value passes through modADOLib.SQLStr before being placed between quotes.
                ' Example: From A100 and To A199 give Sales.Invoice BETWEEN 'A100' and 'A199'.
                WhereClause = WhereClause & "Sales.Invoice BETWEEN '" & modADOLib.SQLStr(m_szFromInvoice) & "' and '" & modADOLib.SQLStr(m_szToInvoice) & "'"
            End If

            ' The leading and lets this clause be appended directly after the fixed Hold, Post and
            ' InvType conditions of the invoice query. An empty clause adds nothing.
            If (Len(WhereClause) > 0) Then
                WhereClause = " and " & WhereClause
            End If

            RaiseEvent ProgressCaption("Connecting to Peachtree")

            ' Open our Peachtree connection
            If Not Me.PTOpen() Then ' This will initialize Peachtree if this is the first time
                ' The message is read from the Peachtree object's ErrDescription, since PTOpen
                ' returns only a flag.
                Throw New ApplicationException(m_objPeachtree.ErrDescription)
            End If

            RaiseEvent ProgressCaption("Validating Accounts")

            ' Make sure our account list is up-to-date

            With adoCode
                ' Every chart-of-accounts row must exist in Peachtree. The loop stops at the first
                ' account that ValidateAccount rejects, so only one missing account is reported
                ' per run.
                .Open("SELECT Account, [Desc], AcctListID, ItemListID FROM COA ORDER BY Account", Me.m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
                Do While (.EOF = False)
                    If (Not (m_objPeachtree.ValidateAccount(CStr(.Fields("Account").Value)))) Then
                        ' This one error number gets its own message; any other failure is
                        ' reported as the account being absent from Peachtree.
                        If m_objPeachtree.ErrNumber = -2147207450 Then
                            Throw New ApplicationException("Peachtree is currently in a mode that is preventing communicating with ESC.")
                        Else
                            Throw New ApplicationException("The following account needs to be entered into Peachtree:" & vbCrLf & .Fields("Account").Value & " " & .Fields("Desc").Value)
                        End If
                    End If

                    ' Otherwise our account exists in Peachtree

                    .MoveNext()
                Loop

                .Close()
            End With

            RaiseEvent ProgressCaption("Retrieving tax type information")

            ' ProductCode and ServiceCode will hold the Peachtree item tax type numbers used on
            ' every invoice line: the first for taxable lines, the second for exempt ones.
            Dim ProductCode As Integer = 0
            Dim ServiceCode As Integer = 0
            Dim ItemTaxType As Integer = 0
            Dim tmpLine As String = ""
            Dim tmpTran As Long = 0
            Dim cntTran As Long = 0

            ' Get our taxable and non-taxable item tax codes
            If m_objPeachtree.TaxTypesList() Then
                ProductCode = 0
                ServiceCode = 0

                ' ResultCount and ResultValueByName read the rows returned by the list call just
                ' made, here TaxTypesList, numbered from 1.
                cntTran = m_objPeachtree.ResultCount()
                tmpTran = 1

                Do While tmpTran <= cntTran
                    tmpLine = m_objPeachtree.ResultValueByName(tmpTran, "Is Taxable")
                    ' The first row whose Is Taxable text is exactly TRUE sets ProductCode, and
                    ' the first exactly FALSE sets ServiceCode; Option Compare Binary makes the
                    ' match case-sensitive. Zero doubles as not-found, so a row whose Number
                    ' parses to 0 through Val leaves the slot empty and the search goes on.
                    If tmpLine = "TRUE" And ProductCode = 0 Then
                        tmpLine = m_objPeachtree.ResultValueByName(tmpTran, "Number")
                        ProductCode = CInt(Val(tmpLine))
                    ElseIf m_objPeachtree.ResultValueByName(tmpTran, "Is Taxable") = "FALSE" And ServiceCode = 0 Then
                        tmpLine = m_objPeachtree.ResultValueByName(tmpTran, "Number")
                        ServiceCode = CInt(Val(tmpLine))
                    End If

                    tmpTran = tmpTran + 1
                Loop

                ' Both codes are required. If either is missing, the run stops before any invoice
                ' is touched.
                If ProductCode = 0 Then
                    Throw New ApplicationException("There is no item tax type setup in Peachtree that is taxable.")
                End If

                If ServiceCode = 0 Then
                    Throw New ApplicationException("There is no item tax type setup in Peachtree that is exempt.")
                End If
            Else
                Throw New ApplicationException("Tax Types List could not be retrieved from Peachtree")
            End If

            RaiseEvent ProgressCaption("Validating Tax Groups")

            Dim TaxCode As String = ""

            ' Called with the still-empty TaxCode; a False result stops the run before the
            ' per-code checks below.
            If Not m_objPeachtree.SalesTaxCodeList(TaxCode) Then
                Throw New ApplicationException("The Sales Tax Code List could not be retrieved from Peachtree.")
            End If

            With adoTaxCodes
                Dim testTax As String
                Dim ESCRate As Long = 0
                Dim PTRate As Long = 0
                Dim i1 As Long

                ' Come on down to the on-deck circle ...
                .Open("SELECT * FROM TaxCodes ORDER BY [Code]", Me.m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
                ' Only tax codes with a nonzero Sales field are compared against Peachtree; the
                ' rest are skipped here.
                Do While (.EOF = False)
                    testTax = .Fields("Code").Value

                    ' Check our rates
                    If .Fields("Sales").Value <> 0 Then
                        ' The same list call is reused for each code; on success its result rows
                        ' are that code's entries, each with its own Tax Rate.
                        If Not m_objPeachtree.SalesTaxCodeList(testTax) Then
                            Throw New ApplicationException("Sales tax code '" & testTax & "' is not entered in Peachtree.  It must be entered before posting.")
                        Else
                            Dim pVal As Double = 0.0
                            ' Count how many lines have this total
                            Dim pc As Long = m_objPeachtree.ResultCount()

                            ' Sums the Tax Rate of every returned row. Val reads a leading number
                            ' and yields 0 for text it cannot parse.
                            i1 = 1
                            Do While (i1 <= pc)
                                pVal = pVal + Val(m_objPeachtree.ResultValueByName(i1, "Tax Rate"))

                                i1 = i1 + 1
                            Loop

                            ' These rates are stored a 100,000 our of the actual rate (or 100% = 100000)
                            ESCRate = CLng(pVal * 100000.0)

                            ' Both sums are scaled by 100000 and held as Long, so tiny floating
                            ' differences round away. ESCRate here holds the Peachtree sum and
                            ' PTRate the ESC sum. Example: Peachtree rows of 0.05 and 0.025 give
                            ' 7500, and ESC Rate1 0.05 plus Rate2 0.025 also give 7500, so the
                            ' code passes.
                            PTRate = (.Fields("Rate1").Value + .Fields("Rate2").Value + .Fields("Rate3").Value + .Fields("Rate4").Value + .Fields("Rate5").Value + .Fields("Rate6").Value) * 100000

                            ' Any mismatch stops the run and names the code; the recordset is
                            ' closed before the throw.
                            If ESCRate <> PTRate Then
                                ' Error - rates don't match
                                .Close()
                                Throw New ApplicationException("Tax rates are different in Peachtree for tax group:" & vbCrLf & testTax)
                            End If
                        End If
                    End If

                    .MoveNext()
                Loop
                .Close()
            End With

            RaiseEvent ProgressCaption("Posting")

            ' The invoice query adds the range clause to the fixed conditions and sorts by
            ' invoice. Setting Post to P at the end of each invoice keeps it out of later runs.
            With adoInvoices
                ' Here is our query string to use for pulling invoices.  
                ' We are only pulling invoices that are not on hold and have not been posted.
                ' InvCount is the total number of invoices to post.

                .Open("SELECT * FROM Sales WHERE [Hold] = 0 and [Post] = '' and [InvType] <> 'Quote'" & WhereClause & " ORDER BY Invoice;" _
                    , Me.m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)

                If Not .EOF Then
                    ' The cursor is static, so moving to the last row and reading AbsolutePosition
                    ' gives the invoice count before returning to the first row.
                    .MoveLast()
                    InvCount = CInt(.AbsolutePosition)
                    .MoveFirst()

                    Do While Not .EOF

                        ' Fraction of invoices reached so far, counting the current one; position
                        ' 3 of 4 gives 0.75.
                        Dim esCnt As Double = CInt(.AbsolutePosition) / CDbl(InvCount)

                        RaiseEvent ProgressReport(esCnt)

                        ' A new PTDBInt is built for each invoice on the same connection and
                        ' Peachtree object, and is only used to post the customer.
                        Dim objPtZ As New PTDBInt
                        objPtZ.SetConnection(Me.m_objProperties.ConnectionObject)
                        objPtZ.SetAccountingObject(m_objPeachtree)

                        ' Squirt the customer over
                        Dim tmpCust As CustomerRecord = CustomerRecord.Load(Me.m_objProperties, CStr(adoInvoices.Fields("CustNo").Value), "00001")
                        ' Nothing here means the invoice's CustNo no longer has a customer record,
                        ' and the run stops with the message below.
                        If Not tmpCust Is Nothing Then
                            ' Handle customer class
                            With tmpCust
                                ' An existing AcctKey must still be present in Peachtree. An empty
                                ' key skips this check and goes straight to PostCustomerByClass.
                                If Len(.AcctKey) Then
                                    ' Make sure they are still in Peachtree
                                    If Not m_objPeachtree.ValidateCustomer(.AcctKey) Then
                                        Throw New ApplicationException("Customer '" & .AcctKey & "' was not found in Peachtree.  Please use the Peachtree wizard to re-connect customers in ESC to customers in Peachtree.")
                                    End If
                                End If

                                If Not objPtZ.PostCustomerByClass(tmpCust) Then
                                    Throw New ApplicationException("Error Posting Customer " & .Customer & ": " & vbCrLf & m_objPeachtree.ErrDescription)
                                End If

                                ' CustID takes AcctKey as read after PostCustomerByClass, and
                                ' every later Peachtree call for this invoice uses it. CustName
                                ' falls back to the last name alone when FirstName is empty.
                                CustID = .AcctKey
                                CustName = CustID
                                If Len(.FirstName) = 0 Then
                                    CustName = .LastName
                                Else
                                    CustName = .FirstName & " " & .LastName
                                End If

                                .Save()
                            End With
                        Else
                            Throw New ApplicationException("Could not locate customer '" & adoInvoices.Fields("CustNo").Value & "'.  Customer is used in an invoice, but has been deleted.  The customer will need to be re-entered into ESC before you can post.")
                        End If

                        ' Squirt over the job if it has one

                        If Len(RTrim(CStr(adoInvoices.Fields("JobNumber").Value))) > 0 Then
                            ' Job posting runs only when JobNumber has non-blank text after
                            ' trimming trailing spaces.
                            Dim JobStart As String = ""
                            Dim JobEnd As String = ""
                            Dim JobInactive As Boolean = False
                            Dim adoJobSearch As New Recordset

                            JobID = RTrim(CStr(adoInvoices.Fields("JobNumber").Value))

                            adoJobSearch.Open("SELECT [Start], [ProjEnd], [Inactive] FROM Jobs Where [Name] = '" & modADOLib.SQLStr(JobID) & "'" _
                                , Me.m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

                            ' When no Jobs row matches, the dates stay empty and inactive stays
                            ' False, but the job is still posted.
                            If Not adoJobSearch.EOF Then
                                If adoJobSearch.Fields("Start").Value IsNot System.DBNull.Value Then
                                    JobStart = CDate(adoJobSearch.Fields("Start").Value).ToShortDateString()
                                Else
                                    JobStart = ""
                                End If

                                If adoJobSearch.Fields("ProjEnd").Value IsNot System.DBNull.Value Then
                                    JobEnd = CDate(adoJobSearch.Fields("ProjEnd").Value).ToShortDateString()
                                Else
                                    JobEnd = ""
                                End If

                                JobInactive = CBool(adoJobSearch.Fields("Inactive").Value)
                            End If

                            adoJobSearch.Close()

                            ' The job is posted with the upper-cased name as the first argument
                            ' and the original name as the second, tied to CustID. The customer
                            ' therefore has to be posted before this call.
                            If Not m_objPeachtree.JobPost(UCase(JobID), JobID, True, "", CustID, JobStart, JobEnd, JobInactive) Then
                                Throw New ApplicationException("Error Posting Job: " & vbCrLf & Me.m_objPeachtree.ErrDescription)
                            End If

                            ' Later invoice lines use the upper-cased ID that JobPost received; an
                            ' invoice without a job leaves JobID empty.
                            JobID = UCase(JobID)
                        Else
                            JobID = ""
                        End If

                        If Len(adoInvoices.Fields("SlTerms").Value) > 0 Then
                            InvTerms = adoInvoices.Fields("SlTerms").Value
                        Else
                            InvTerms = ""
                        End If

                        ' Check to see if we want to handle a credit memo

                        If adoInvoices.Fields("InvType").Value = "Credit Memo" Or adoInvoices.Fields("InvType").Value = "Credit POS" Then
                            ' Handle Credit Memos                        
                            InvCredit = True
                        Else
                            ' Only the InvType values Credit Memo and Credit POS set the credit
                            ' flag. Every InvoiceAddLine call for the invoice passes this flag.
                            InvCredit = False
                        End If

                        ' Create our arrays

                        Dim CkNo(3) As String
                        ' Arrays declared with (3) have indexes 0 through 3, giving four payment
                        ' slots per invoice.
                        Dim CkDate(3) As String
                        Dim EntryDate(3) As String
                        Dim DepNo(3) As String
                        Dim PayMethodNo(3) As String
                        Dim DebitName(3) As String
                        Dim CardholderNames(3) As String
                        Dim CardNumbers(3) As String
                        Dim CardAuthKeys(3) As String
                        Dim CardExpirations(3) As String
                        Dim Amounts(3) As Double

                        ' Load our invoice payments

                        Dim key As Long

                        ' The slots are reset for each invoice because the payment step below
                        ' posts a slot only when its PayMethodNo is non-empty.
                        For key = 0 To 3
                            CkNo(key) = ""
                            CkDate(key) = ""
                            EntryDate(key) = ""
                            DepNo(key) = ""
                            PayMethodNo(key) = ""
                            DebitName(key) = ""
                            CardholderNames(key) = ""
                            CardNumbers(key) = ""
                            CardAuthKeys(key) = ""
                            CardExpirations(key) = ""
                            Amounts(key) = 0.0
                        Next

                        With adoPayments
                            ' RecLed rows for this customer and invoice fill the slots in Counter
                            ' order. The loop stops at four, so a fifth or later payment is never
                            ' read.
                            .Open("SELECT CustNo, CkNo, CkDate, DepNo, PayMethod, Debit, Amount, CrSerial, EntryDate FROM RecLed WHERE CustNo = '" & modADOLib.SQLStr(CStr(adoInvoices.Fields("CustNo").Value)) & "' and Invoice = '" & modADOLib.SQLStr(CStr(adoInvoices.Fields("Invoice").Value)) & "' ORDER BY [Counter]", Me.m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

                            key = 0
                            Do While Not (.EOF Or key = 4)
                                CkNo(key) = CStr(.Fields("ckno").Value)
                                ' The check date becomes short-date text; EntryDate is stored as
                                ' the field returns it.
                                CkDate(key) = Format$(.Fields("ckdate").Value, "short date")
                                PayMethodNo(key) = .Fields("PayMethod").Value
                                DebitName(key) = .Fields("Debit").Value
                                Amounts(key) = .Fields("Amount").Value
                                EntryDate(key) = .Fields("EntryDate").Value

                                ' Retrieve our credit card number
                                If Len(.Fields("crSerial").Value) > 0 Then
                                    ' Look up the credit card number
                                    rsExp.Open("SELECT [Name], [Number], [Expire] FROM CredCard WHERE [CustNo] = '" & modADOLib.SQLStr(CStr(.Fields("CustNo").Value)) & "' and [Serial] = '" & modADOLib.SQLStr(CStr(.Fields("crSerial").Value)) & "'", Me.m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                                    ' The card row is matched by the payment's customer and
                                    ' crSerial. When a row is found, its number and formatted
                                    ' expiry date are kept for this slot.
                                    If Not rsExp.EOF Then
                                        CardNumbers(key) = rsExp.Fields("Number").Value
                                        If Not rsExp.Fields("Expire").Value Is System.DBNull.Value Then
                                            CardExpirations(key) = Format(rsExp.Fields("Expire").Value, "MM/dd/yyyy")
                                        End If

                                        ' Decrypt our credit card number since we encrypt it
                                        If Len(CardNumbers(key)) > 0 Then
                                            Dim CrPtr As IEncryptString = New EncryptString

                                            CardNumbers(key) = CrPtr.Decrypt(CardNumbers(key))
                                            ' After decryption, every digit except those in the
                                            ' last four characters is replaced with X, and
                                            ' non-digits are left in place. Example: a 16-digit
                                            ' number becomes twelve X characters followed by its
                                            ' last four digits. A value of four characters or
                                            ' fewer is left unchanged.
                                            For i = 1 To Len(CardNumbers(key)) - 4
                                                If IsNumeric(Mid(CardNumbers(key), i, 1)) Then
                                                    Mid(CardNumbers(key), i, 1) = "X"
                                                End If
                                            Next
                                        End If
                                    End If

                                    rsExp.Close()
                                End If

                                .MoveNext()
                                key = key + 1
                            Loop

                            .Close()
                        End With

                        ' Loaded below from the invoice's tax code. Either the four group flags
                        ' are used (Sales nonzero), or a cost-tax account plus six vendor accounts
                        ' (conditions mode). Tax1Amt to Tax6Amt accumulate the invoice's six tax
                        ' columns across its lines.
                        Dim TaxCodeInvoice As String = ""         ' Tax code (or conditions) for the invoice
                        Dim TaxCodeGroup1 As Integer = 0          ' Tax code group for a material invoice line being posted
                        Dim TaxCodeGroup2 As Integer = 0          ' Tax code group for a labor invoice line being posted
                        Dim TaxCodeGroup3 As Integer = 0          ' Tax code group for an 'other' invoice line being posted
                        Dim TaxCodeGroup4 As Integer = 0          ' Tax code group for an 'service agreement' invoice line being posted
                        Dim UseConditions As Boolean = False      ' Use conditional costing
                        Dim CostTaxAcct As String = ""            ' Cost tax account
                        Dim Vendor1 As String = ""                ' Tax code for vendor type 1
                        Dim Vendor2 As String = ""                ' Tax code for vendor type 2
                        Dim Vendor3 As String = ""                ' Tax code for vendor type 3
                        Dim Vendor4 As String = ""                ' Tax code for vendor type 4
                        Dim Vendor5 As String = ""                ' Tax code for vendor type 5
                        Dim Vendor6 As String = ""                ' Tax code for vendor type 6
                        Dim Acct1 As String = ""                  ' Cost tax vendor 1 account number
                        Dim Acct2 As String = ""                  ' Cost tax vendor 2 account number
                        Dim Acct3 As String = ""                  ' Cost tax vendor 3 account number
                        Dim Acct4 As String = ""                  ' Cost tax vendor 4 account number
                        Dim Acct5 As String = ""                  ' Cost tax vendor 5 account number
                        Dim Acct6 As String = ""                  ' Cost tax vendor 6 account number
                        Dim Tax1Amt As Double = 0.0
                        Dim Tax2Amt As Double = 0.0
                        Dim Tax3Amt As Double = 0.0
                        Dim Tax4Amt As Double = 0.0
                        Dim Tax5Amt As Double = 0.0
                        Dim Tax6Amt As Double = 0.0

                        ' These are the invoice city/state/zip strings

                        Dim dp1 As String = ""
                        Dim dp2 As String = ""
                        Dim dp3 As String = ""

                        ' InvDeptAcct is the receivable account resolved for the invoice's
                        ' department and goes with every invoice line. SDiscAcct is the
                        ' department's Credit account and is used for description-only lines.
                        Dim InvDeptAcct As String = ""        ' Invoice department account
                        Dim SDiscAcct As String = ""          ' Sales department credit account

                        ' Handle invoice information
                        InvoiceID = adoInvoices.Fields("Invoice").Value
                        ShipName = adoInvoices.Fields("ShipName").Value
                        ShipAddr1 = adoInvoices.Fields("ShipAddr1").Value
                        ShipAddr2 = adoInvoices.Fields("ShipAddr2").Value
                        ShipCSZ = adoInvoices.Fields("ShipCSZ").Value
                        InvDate = adoInvoices.Fields("InvDate").Value
                        InvAmount = adoInvoices.Fields("InvAmount").Value
                        InvTaxCode = adoInvoices.Fields("TaxCode").Value
                        ' Retrieve the department account
                        If Not ValidateAccount(CStr(m_objProperties.Value(ESCPropertiesBase.eProperties.propDefRecAccount)), True, CStr(adoInvoices.Fields("Dept").Value), InvDeptAcct) Then
                            ' A failed lookup leaves the receivable account empty instead of
                            ' stopping the run, and the invoice lines then carry an empty account.
                            InvDeptAcct = ""
                        End If

                        ' Retrieve the sales department accounts

                        With adoDept
                            ' A missing SlDept row stops the run. Debit is selected, but only
                            ' Credit is read.
                            .Open("SELECT Debit, [Credit] FROM SlDept WHERE Dept = '" & modADOLib.SQLStr(CStr(adoInvoices.Fields("Dept").Value)) & "'" _
                                , Me.m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                            If .EOF Then
                                Throw New ApplicationException("Could not find sales department " & adoInvoices.Fields("Dept").Value & " in ESC.  It was used in an invoice and was deleted.  It will need to be re-entered into ESC before posting.")
                            End If
                            ' Do not pull the debit from SlDept as a straight translation; we will use the customer's account always
                            SDiscAcct = .Fields("Credit").Value
                            .Close()
                        End With

                        With adoTaxCodes
                            .Open("SELECT * FROM TaxCodes WHERE Code = '" & modADOLib.SQLStr(InvTaxCode) & "'", Me.m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

                            ' Determine if we want to use conditional costing

                            If .Fields("Sales").Value <> 0 Then
                                ' We have no conditions, so we want to pass the tax code for each line item
                                TaxCodeInvoice = CStr(InvTaxCode)

                                ' A nonzero flag makes material, labor, other or service-agreement
                                ' lines taxable under this code; zero makes them exempt.
                                TaxCodeGroup1 = .Fields("Material1").Value
                                TaxCodeGroup2 = .Fields("Labor1").Value
                                TaxCodeGroup3 = .Fields("Other1").Value
                                TaxCodeGroup4 = .Fields("ServAgr1").Value
                                UseConditions = False
                            Else
                                ' We have conditions, so we use the cost account, and provide the account conditions
                                TaxCodeInvoice = ""
                                ' In conditions mode TaxCodeInvoice is blank and every item line
                                ' later gets ServiceCode. The tax is instead booked in the cost
                                ' journal entry through CostTaxAcct and Acct1 to Acct6.
                                TaxCodeGroup1 = 0
                                TaxCodeGroup2 = 0
                                TaxCodeGroup3 = 0
                                TaxCodeGroup4 = 0
                                UseConditions = True

                                CostTaxAcct = .Fields("CostAcct").Value
                                Vendor1 = .Fields("Vendor1").Value
                                Vendor2 = .Fields("Vendor2").Value
                                Vendor3 = .Fields("Vendor3").Value
                                Vendor4 = .Fields("Vendor4").Value
                                Vendor5 = .Fields("Vendor5").Value
                                Vendor6 = .Fields("Vendor6").Value
                                Acct1 = .Fields("Acct1").Value
                                Acct2 = .Fields("Acct2").Value
                                Acct3 = .Fields("Acct3").Value
                                Acct4 = .Fields("Acct4").Value
                                Acct5 = .Fields("Acct5").Value
                                Acct6 = .Fields("Acct6").Value

                                ' Only a cost-tax account containing XX is sent through
                                ' ValidateAccount with the invoice's department, and the returned
                                ' account replaces it. If that lookup fails, the run stops.
                                If (Len(CostTaxAcct) > 0 And InStr(CostTaxAcct, "XX") > 0) Then
                                    If Not ValidateAccount(CostTaxAcct, True, CStr(adoInvoices.Fields("Dept").Value), CostTaxAcct) Then
                                        Throw New ApplicationException("Could not find cost tax account for tax code " & adoInvoices.Fields("TaxCode").Value & " using sales department " & adoInvoices.Fields("Dept").Value & " in ESC.")
                                    End If
                                End If
                            End If

                            .Close()
                        End With

                        ' Pull city/state/zip out
                        StringFormatVB.ReturnCSZ(ShipCSZ, dp1, dp2, dp3)

                        ' Retrieve our due and discount due dates
                        ' Compensate for no terms by using invoice date

                        If Len(InvTerms) > 0 Then

                            ' With terms, TermsCalculate supplies both dates; GetDiscDate also
                            ' writes the discount amount into InvDisc.
                            InvDueDate = GetDueDate(InvTerms, CStr(InvDate))

                            InvDiscDate = GetDiscDate(InvTerms, CStr(InvDate), InvAmount, InvDisc)

                        Else
                            ' Without terms, the due date is the invoice date, there is no
                            ' discount date and the discount is 0.
                            InvDueDate = CStr(InvDate)
                            InvDiscDate = ""
                            InvDisc = 0.0
                        End If

                        ' Start a peachtree transaction
                        m_objPeachtree.TransactionStart()

                        ' This first pass joins SalesFRP to reach Mat, Labor and Other for
                        ' flat-rate lines. It only totals the taxes and counts how many Peachtree
                        ' lines the invoice will have, because InvoiceAddLine takes that total
                        ' with every line.
                        With adoInvoiceLines
                            ' Here is our working lines
                            .Open("SELECT * FROM SalesLed LEFT JOIN SalesFRP ON SalesLed.Invoice = SalesFRP.Invoice and SalesLed.[Count] = SalesFRP.[Count] WHERE SalesLed.Invoice = '" & modADOLib.SQLStr(CStr(InvoiceID)) & "' and Prod <> 'SUB' ORDER BY SalesLed.[Count]", Me.m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                        End With

                        ' Get our total tax line items so we know which is our final line in the inventory
                        Dim LineItemCount As Integer = 0

                        Do While Not adoInvoiceLines.EOF
                            ' Total our tax amounts

                            If (adoInvoiceLines.Fields("Tax1").Value <> 0) Then Tax1Amt = Tax1Amt + adoInvoiceLines.Fields("Tax1").Value
                            If (adoInvoiceLines.Fields("Tax2").Value <> 0) Then Tax2Amt = Tax2Amt + adoInvoiceLines.Fields("Tax2").Value
                            If (adoInvoiceLines.Fields("Tax3").Value <> 0) Then Tax3Amt = Tax3Amt + adoInvoiceLines.Fields("Tax3").Value
                            If (adoInvoiceLines.Fields("Tax4").Value <> 0) Then Tax4Amt = Tax4Amt + adoInvoiceLines.Fields("Tax4").Value
                            If (adoInvoiceLines.Fields("Tax5").Value <> 0) Then Tax5Amt = Tax5Amt + adoInvoiceLines.Fields("Tax5").Value
                            If (adoInvoiceLines.Fields("Tax6").Value <> 0) Then Tax6Amt = Tax6Amt + adoInvoiceLines.Fields("Tax6").Value

                            ' Flat rates are a special case
                            If (adoInvoiceLines.Fields("pType").Value = "F") Then
                                ' A flat-rate line becomes one Peachtree line per nonzero part,
                                ' and every other line counts as one, comment lines included.
                                ' Example: two ordinary lines plus a flat rate with material and
                                ' labor give 4, and a tax code with two entries adds 2, for 6.
                                If (adoInvoiceLines.Fields("Mat").Value <> 0) Then LineItemCount = LineItemCount + 1
                                If (adoInvoiceLines.Fields("Labor").Value <> 0) Then LineItemCount = LineItemCount + 1
                                If (adoInvoiceLines.Fields("Other").Value <> 0) Then LineItemCount = LineItemCount + 1

                            Else
                                ' Otherwise we are charging, so count it
                                LineItemCount = LineItemCount + 1
                            End If

                            adoInvoiceLines.MoveNext()
                        Loop

                        adoInvoiceLines.Close()

                        ' Each entry of the invoice's tax code adds one line to the count, but
                        ' only outside conditions mode.
                        If Not UseConditions Then
                            If m_objPeachtree.SalesTaxCodeList(InvTaxCode) Then
                                LineItemCount = LineItemCount + m_objPeachtree.ResultCount()
                            End If
                        End If

                        ' We only want to lookup the tax type if use conditions is not true
                        If (Not UseConditions) Then
                            ' Tax lines are added before the item lines. The list is fetched again
                            ' so the result rows belong to this invoice's tax code.
                            If m_objPeachtree.SalesTaxCodeList(InvTaxCode) Then
                                Dim AuthorityID As String
                                Dim TaxCodeDescription As String
                                Dim i1 As Long

                                tmpTran = m_objPeachtree.ResultCount()
                                i1 = 1

                                ' Row n of the list receives TaxnAmt, rounded to cents and negated
                                ' like the item amounts, together with that row's Account ID and
                                ' Authority ID. Only rows 1 through 6 have a matching branch.
                                Do While i1 <= tmpTran
                                    AuthorityID = m_objPeachtree.ResultValueByName(i1, "Authority ID")
                                    TaxCodeDescription = m_objPeachtree.ResultValueByName(i1, "Tax Code Description")

                                    ' Select tax line

                                    If i1 = 1 Then
                                        m_objPeachtree.InvoiceAddLine(CustID, CustName, InvoiceID, InvDate, ShipName, ShipAddr1, ShipAddr2, dp1, dp2, dp3, "", InvDueDate, InvDisc, InvDiscDate, InvTerms, InvDeptAcct, TaxCodeInvoice, LineItemCount, 0, "", TaxCodeDescription, m_objPeachtree.ResultValueByName(i1, "Account ID"), 0, 0, -Math.Round(Tax1Amt, 2), "", "", 0, JobID, InvCredit, AuthorityID)
                                    End If

                                    If i1 = 2 Then
                                        m_objPeachtree.InvoiceAddLine(CustID, CustName, InvoiceID, InvDate, ShipName, ShipAddr1, ShipAddr2, dp1, dp2, dp3, "", InvDueDate, InvDisc, InvDiscDate, InvTerms, InvDeptAcct, TaxCodeInvoice, LineItemCount, 0, "", TaxCodeDescription, m_objPeachtree.ResultValueByName(i1, "Account ID"), 0, 0, -Math.Round(Tax2Amt, 2), "", "", 0, JobID, InvCredit, AuthorityID)
                                    End If

                                    If i1 = 3 Then
                                        m_objPeachtree.InvoiceAddLine(CustID, CustName, InvoiceID, InvDate, ShipName, ShipAddr1, ShipAddr2, dp1, dp2, dp3, "", InvDueDate, InvDisc, InvDiscDate, InvTerms, InvDeptAcct, TaxCodeInvoice, LineItemCount, 0, "", TaxCodeDescription, m_objPeachtree.ResultValueByName(i1, "Account ID"), 0, 0, -Math.Round(Tax3Amt, 2), "", "", 0, JobID, InvCredit, AuthorityID)
                                    End If

                                    If i1 = 4 Then
                                        m_objPeachtree.InvoiceAddLine(CustID, CustName, InvoiceID, InvDate, ShipName, ShipAddr1, ShipAddr2, dp1, dp2, dp3, "", InvDueDate, InvDisc, InvDiscDate, InvTerms, InvDeptAcct, TaxCodeInvoice, LineItemCount, 0, "", TaxCodeDescription, m_objPeachtree.ResultValueByName(i1, "Account ID"), 0, 0, -Math.Round(Tax4Amt, 2), "", "", 0, JobID, InvCredit, AuthorityID)
                                    End If

                                    If i1 = 5 Then
                                        m_objPeachtree.InvoiceAddLine(CustID, CustName, InvoiceID, InvDate, ShipName, ShipAddr1, ShipAddr2, dp1, dp2, dp3, "", InvDueDate, InvDisc, InvDiscDate, InvTerms, InvDeptAcct, TaxCodeInvoice, LineItemCount, 0, "", TaxCodeDescription, m_objPeachtree.ResultValueByName(i1, "Account ID"), 0, 0, -Math.Round(Tax5Amt, 2), "", "", 0, JobID, InvCredit, AuthorityID)
                                    End If

                                    If i1 = 6 Then
                                        m_objPeachtree.InvoiceAddLine(CustID, CustName, InvoiceID, InvDate, ShipName, ShipAddr1, ShipAddr2, dp1, dp2, dp3, "", InvDueDate, InvDisc, InvDiscDate, InvTerms, InvDeptAcct, TaxCodeInvoice, LineItemCount, 0, "", TaxCodeDescription, m_objPeachtree.ResultValueByName(i1, "Account ID"), 0, 0, -Math.Round(Tax6Amt, 2), "", "", 0, JobID, InvCredit, AuthorityID)
                                    End If

                                    i1 = i1 + 1
                                Loop
                            End If
                        End If

                        ' We want to re-open our table with line items
                        With adoInvoiceLines
                            ' Here is our working lines
                            .Open("SELECT * FROM SalesLed WHERE Invoice = '" & modADOLib.SQLStr(CStr(InvoiceID)) & "' and Prod <> 'SUB' ORDER BY [Count]", Me.m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

                            ' A second pass over the same lines, without the SalesFRP join;
                            ' flat-rate amounts are read from adoFRP below instead.
                            Do While Not (.EOF)

                                Dim InvComment As String = ""    ' Line item description
                                Dim ItemID As String = ""        ' Products item ID
                                Dim ItemName As String = ""      ' Line description
                                Dim adoProduct As New Recordset
                                Dim ItemSaleAcct As String = ""
                                Dim Quantity As Double           ' Line quantity
                                Dim UnitPrice As Double          ' Line unit price
                                Dim LineAmount As Double         ' Line amount

                                ' Pull our job number
                                If Len(adoInvoiceLines.Fields("JBClass").Value) > 0 Then
                                    ' Passes the job and, when the line has a job class, the class
                                    ' after a comma. Example: job ABC with class 10 gives ABC,10.
                                    JSWhereClause = JobID & "," & adoInvoiceLines.Fields("JBClass").Value
                                Else
                                    JSWhereClause = JobID
                                End If

                                ItemName = adoInvoiceLines.Fields("Desc").Value

                                ' A line with no sales credit account is posted as a
                                ' description-only line: quantity and amount 0, ServiceCode, the
                                ' department credit account and no job.
                                If Len(adoInvoiceLines.Fields("SCredit").Value) = 0 Then
                                    ' This is an invoice comment line item
                                    m_objPeachtree.InvoiceAddLine(CustID, CustName, InvoiceID, InvDate, ShipName, ShipAddr1, ShipAddr2, dp1, dp2, dp3, "", InvDueDate, InvDisc, InvDiscDate, InvTerms, InvDeptAcct, TaxCodeInvoice, LineItemCount, 0, "", ItemName, SDiscAcct, 0, ServiceCode, 0, "", "", 0, "", InvCredit, "")
                                Else
                                    ' This is actually an item or a flat rate
                                    If (ItemName <> "SUB") Then

                                        ' Prod is trimmed, and the matching inventory item is
                                        ' posted to Peachtree with an S_ prefix before the line
                                        ' that refers to it.
                                        ItemID = RTrim(CStr(adoInvoiceLines.Fields("Prod").Value))

                                        adoProduct.Open("SELECT * FROM Inven WHERE Part = '" & modADOLib.SQLStr(CStr(ItemID)) & "'" _
                                            , Me.m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

                                        If Not adoProduct.EOF Then
                                            Dim tmpDesc As String
                                            Dim tmpAPrice As String
                                            Dim tmpBPrice As String
                                            Dim tmpCPrice As String
                                            Dim tmpRUnit As String

                                            tmpDesc = CStr(adoProduct.Fields("Desc").Value)
                                            tmpAPrice = CStr(adoProduct.Fields("PriceA").Value)
                                            tmpBPrice = CStr(adoProduct.Fields("PriceB").Value)
                                            tmpCPrice = CStr(adoProduct.Fields("PriceC").Value)
                                            tmpRUnit = CStr(adoProduct.Fields("RUnits").Value)

                                            ' Sends the item ID (S_ plus the part number), the
                                            ' inventory description, the three prices converted
                                            ' from text to Double, and RUnits.
                                            If Not m_objPeachtree.ItemPost("S_" & ItemID, tmpDesc, CDbl(tmpAPrice), CDbl(tmpBPrice), CDbl(tmpCPrice), tmpRUnit, _
                                                "", "", "", 0, 0) Then
                                                ' This is bad, we can't add a part to Peachtree
                                                ' If we get the error back 'This happened Field Name ID, 
                                                ' this means we have a part number that already exists.
                                                ' At this point, we want to ignore it and post it again.
                                                If InStr(m_objPeachtree.ErrDescription, "This happened for Field Name: Item ID") = 0 Then
                                                    ItemID = ""
                                                    Throw New ApplicationException("Error posting part: " & m_objPeachtree.ErrDescription)
                                                End If
                                            End If
                                        Else
                                            ' When the part is not in Inven, the line is still
                                            ' posted, but with no item ID.
                                            ItemID = ""
                                        End If

                                        adoProduct.Close()

                                        ' Set the item description                   
                                        InvComment = ItemName
                                        ' Set the quantity
                                        Quantity = adoInvoiceLines.Fields("quan").Value

                                        ' Make sure we have an item number to work with
                                        If Len(ItemID) > 0 Then
                                            ' The prefix is added here so the line's item ID
                                            ' matches the one sent to ItemPost; an empty ItemID
                                            ' stays empty.
                                            ItemID = "S_" & ItemID
                                        End If

                                        ItemSaleAcct = CStr(adoInvoiceLines.Fields("SCredit").Value)

                                        ' Handle our flat rates
                                        If adoInvoiceLines.Fields("pType").Value = "F" Then
                                            ' We want to open our FRP table
                                            With adoFRP
                                                ' The flat-rate breakdown row is matched by invoice
                                                ' and line Count; a missing row stops the run.
                                                .Open("SELECT * FROM SalesFRP WHERE Invoice = '" & modADOLib.SQLStr(CStr(InvoiceID)) & "' and [Count] = '" & adoInvoiceLines.Fields("count").Value & "'", Me.m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

                                                If Not .EOF Then
                                                    ' Check our material
                                                    If .Fields("Mat").Value <> 0 Then
                                                        ' Each part's unit price is its amount divided by
                                                        ' the quantity, rounded to cents, and the line
                                                        ' amount is rebuilt from that, so cents can drop.
                                                        ' Example: material 100 at quantity 3 gives 33.33
                                                        ' each and 99.99 in total, sent as -99.99.
                                                        UnitPrice = Math.Round(.Fields("Mat").Value / Quantity, 2)
                                                        LineAmount = UnitPrice * Quantity

                                                        ' A part is taxable only when its group flag is
                                                        ' nonzero and the line carries some tax in Tax1 to
                                                        ' Tax6; otherwise it uses ServiceCode. Conditions
                                                        ' mode then forces ServiceCode either way.
                                                        If (TaxCodeGroup1 <> 0 And ((adoInvoiceLines.Fields("Tax1").Value + adoInvoiceLines.Fields("Tax2").Value + adoInvoiceLines.Fields("Tax3").Value + adoInvoiceLines.Fields("Tax4").Value + adoInvoiceLines.Fields("Tax5").Value + adoInvoiceLines.Fields("Tax6").Value) <> 0)) Then
                                                            ItemTaxType = ProductCode
                                                        Else
                                                            ItemTaxType = ServiceCode
                                                        End If

                                                        ' Amounts are sent negated, like the tax lines, so
                                                        ' item and tax lines share one sign for Peachtree.
                                                        LineAmount = -LineAmount

                                                        If (UseConditions = True) Then
                                                            ItemTaxType = ServiceCode
                                                        End If

                                                        m_objPeachtree.InvoiceAddLine(CustID, CustName, InvoiceID, InvDate, ShipName, ShipAddr1, ShipAddr2, dp1, dp2, dp3, "", InvDueDate, _
                                                            InvDisc, InvDiscDate, InvTerms, InvDeptAcct, TaxCodeInvoice, LineItemCount, Quantity, ItemID, InvComment & " - Material", ItemSaleAcct, _
                                                            UnitPrice, ItemTaxType, LineAmount, "", "", 0, JSWhereClause, InvCredit, "")
                                                    End If

                                                    ' Check our labor
                                                    If .Fields("Labor").Value <> 0 Then
                                                        ' Labor follows the same rounding and tax rules as
                                                        ' material, but checks TaxCodeGroup2; the Other part
                                                        ' below checks TaxCodeGroup3.
                                                        UnitPrice = Math.Round(.Fields("Labor").Value / Quantity, 2)
                                                        LineAmount = UnitPrice * Quantity

                                                        If (TaxCodeGroup2 <> 0 And ((adoInvoiceLines.Fields("Tax1").Value + adoInvoiceLines.Fields("Tax2").Value + adoInvoiceLines.Fields("Tax3").Value + adoInvoiceLines.Fields("Tax4").Value + adoInvoiceLines.Fields("Tax5").Value + adoInvoiceLines.Fields("Tax6").Value) <> 0)) Then
                                                            ItemTaxType = ProductCode
                                                        Else
                                                            ItemTaxType = ServiceCode
                                                        End If

                                                        LineAmount = -LineAmount

                                                        If (UseConditions = True) Then
                                                            ItemTaxType = ServiceCode
                                                        End If

                                                        m_objPeachtree.InvoiceAddLine(CustID, CustName, InvoiceID, InvDate, ShipName, ShipAddr1, ShipAddr2, dp1, dp2, dp3, "", InvDueDate, _
                                                            InvDisc, InvDiscDate, InvTerms, InvDeptAcct, TaxCodeInvoice, LineItemCount, Quantity, ItemID, InvComment & " - Labor", ItemSaleAcct, _
                                                            UnitPrice, ItemTaxType, LineAmount, "", "", 0, JSWhereClause, InvCredit, "")
                                                    End If

                                                    ' Check our other
                                                    If .Fields("Other").Value <> 0 Then
                                                        UnitPrice = Math.Round(.Fields("Other").Value / Quantity, 2)
                                                        LineAmount = UnitPrice * Quantity

                                                        If (TaxCodeGroup3 <> 0 And ((adoInvoiceLines.Fields("Tax1").Value + adoInvoiceLines.Fields("Tax2").Value + adoInvoiceLines.Fields("Tax3").Value + adoInvoiceLines.Fields("Tax4").Value + adoInvoiceLines.Fields("Tax5").Value + adoInvoiceLines.Fields("Tax6").Value) <> 0)) Then
                                                            ItemTaxType = ProductCode
                                                        Else
                                                            ItemTaxType = ServiceCode
                                                        End If

                                                        LineAmount = -LineAmount

                                                        If (UseConditions = True) Then
                                                            ItemTaxType = ServiceCode
                                                        End If

                                                        m_objPeachtree.InvoiceAddLine(CustID, CustName, InvoiceID, InvDate, ShipName, ShipAddr1, ShipAddr2, dp1, dp2, dp3, "", InvDueDate, _
                                                            InvDisc, InvDiscDate, InvTerms, InvDeptAcct, TaxCodeInvoice, LineItemCount, Quantity, ItemID, InvComment & " - Other", ItemSaleAcct, _
                                                            UnitPrice, ItemTaxType, LineAmount, "", "", 0, JSWhereClause, InvCredit, "")
                                                    End If
                                                Else
                                                    Throw New ApplicationException("Could not find flat rate line item for line " & adoInvoiceLines.Fields("count").Value & " in invoice " & InvoiceID & ". This line item will not be posted.")
                                                End If

                                                .Close()
                                            End With

                                        Else
                                            ' We are not in a flat rate line, so we want to handle these
                                            ' ones a little differently                
                                            UnitPrice = adoInvoiceLines.Fields("Price").Value
                                            ' Ordinary lines take their price and amount straight
                                            ' from SalesLed, without the flat-rate rounding.
                                            LineAmount = adoInvoiceLines.Fields("Amount").Value

                                            ' Set our tax group

                                            If adoInvoiceLines.Fields("pType").Value = "M" Or adoInvoiceLines.Fields("pType").Value = "E" Then
                                                ' pType M or E uses the material flag, L labor, O, C
                                                ' or D other, and A service agreement. For any other
                                                ' pType none of these branches runs, so ItemTaxType
                                                ' keeps its earlier value unless one of the checks
                                                ' below sets it.
                                                If TaxCodeGroup1 <> 0 Then
                                                    ItemTaxType = ProductCode
                                                Else
                                                    ItemTaxType = ServiceCode
                                                End If
                                            End If

                                            If adoInvoiceLines.Fields("pType").Value = "L" Then
                                                If TaxCodeGroup2 <> 0 Then
                                                    ItemTaxType = ProductCode
                                                Else
                                                    ItemTaxType = ServiceCode
                                                End If
                                            End If

                                            If adoInvoiceLines.Fields("pType").Value = "O" Or adoInvoiceLines.Fields("pType").Value = "C" Or adoInvoiceLines.Fields("pType").Value = "D" Then
                                                If TaxCodeGroup3 <> 0 Then
                                                    ItemTaxType = ProductCode
                                                Else
                                                    ItemTaxType = ServiceCode
                                                End If
                                            End If

                                            If adoInvoiceLines.Fields("pType").Value = "A" Then
                                                If TaxCodeGroup4 <> 0 Then
                                                    ItemTaxType = ProductCode
                                                Else
                                                    ItemTaxType = ServiceCode
                                                End If
                                            End If

                                            ' A line with no tax in any of the six columns is
                                            ' exempt, whatever its group flag says.
                                            If adoInvoiceLines.Fields("Tax1").Value + adoInvoiceLines.Fields("Tax2").Value + adoInvoiceLines.Fields("Tax3").Value + adoInvoiceLines.Fields("Tax4").Value + adoInvoiceLines.Fields("Tax5").Value + adoInvoiceLines.Fields("Tax6").Value = 0 Then
                                                ItemTaxType = ServiceCode
                                            End If

                                            LineAmount = -LineAmount

                                            If (UseConditions = True) Then
                                                ItemTaxType = ServiceCode
                                            End If

                                            m_objPeachtree.InvoiceAddLine(CustID, CustName, InvoiceID, InvDate, ShipName, ShipAddr1, ShipAddr2, dp1, dp2, dp3, _
                                                "", InvDueDate, InvDisc, InvDiscDate, InvTerms, InvDeptAcct, TaxCodeInvoice, LineItemCount, Quantity, ItemID, InvComment, ItemSaleAcct, UnitPrice, _
                                                ItemTaxType, LineAmount, "", "", 0, JSWhereClause, InvCredit, "")
                                        End If
                                    End If
                                End If

                                .MoveNext()
                            Loop

                            .Close()

                        End With

                        Dim PostError As String = ""

                        ' InvoicePost follows the TransactionStart call and every InvoiceAddLine
                        ' for this invoice. A failure is tolerated when SalesJournalList for this
                        ' invoice number returns True; only when that call also fails is the saved
                        ' error reported.
                        If Not m_objPeachtree.InvoicePost() Then
                            PostError = m_objPeachtree.ErrDescription

                            If Not m_objPeachtree.SalesJournalList(InvoiceID, "") Then
                                Throw New ApplicationException("Could not post invoice '" & InvoiceID & "'" & vbCrLf & PostError)
                            End If
                        End If

                        ' Apply our payments in Peachtree
                        If Len(PayMethodNo(0)) > 0 Then

                            ' We've preset our arrays with the cash receipt
                            For key = 0 To 3
                                ' Slot 0 must have a method for any payment to post. Each slot
                                ' with a method then becomes a cash receipt for CustID, with the
                                ' invoice number passed in both of the last two arguments. A
                                ' failed receipt throws and ends the run like any other error.
                                If Len(PayMethodNo(key)) > 0 Then
                                    If Not m_objPeachtree.CashReceiptPost(CustID, CustName, CkNo(key), CkDate(key), PayMethodNo(key), _
                                      DebitName(key), Amounts(key), adoInvoices.Fields("Invoice").Value, adoInvoices.Fields("Invoice").Value) Then
                                        Throw New ApplicationException("A payment for invoice '" & InvoiceID & "' could not be applied in Peachtree:" & vbCrLf & m_objPeachtree.ErrDescription & vbCrLf & vbCrLf & "Posting will continue, but you may need to manually apply the payment in Peachtree.")
                                    End If
                                End If
                            Next
                        End If

                        ' Calculate the number of items with non-zero costs multiplied by quantity
                        ' Each item has a debit and a credit

                        adoInvoiceLines.Open("SELECT * FROM SalesLed WHERE Invoice = '" & modADOLib.SQLStr(InvoiceID) & "' and Prod <> 'SUB' ORDER BY [Count]", Me.m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

                        ' The cost entry counts two lines, one debit and one credit, for every
                        ' line whose Cost times quan is nonzero.
                        LineItemCount = 0

                        ' Calculate our invoice lines

                        Do While Not adoInvoiceLines.EOF
                            If (adoInvoiceLines.Fields("Cost").Value * adoInvoiceLines.Fields("quan").Value <> 0) Then
                                LineItemCount = LineItemCount + 2
                            End If

                            adoInvoiceLines.MoveNext()
                        Loop

                        adoInvoiceLines.Close()

                        ' Add our tax lines here
                        If (UseConditions = True) Then
                            ' In conditions mode, each nonzero tax total adds one credit line, and
                            ' a nonzero overall total adds the single debit line. Example: three
                            ' costed lines with Tax1 and Tax2 nonzero give 6 + 2 + 1 = 9.
                            If (Tax1Amt <> 0) Then LineItemCount = LineItemCount + 1
                            If (Tax2Amt <> 0) Then LineItemCount = LineItemCount + 1
                            If (Tax3Amt <> 0) Then LineItemCount = LineItemCount + 1
                            If (Tax4Amt <> 0) Then LineItemCount = LineItemCount + 1
                            If (Tax5Amt <> 0) Then LineItemCount = LineItemCount + 1
                            If (Tax6Amt <> 0) Then LineItemCount = LineItemCount + 1

                            If Tax1Amt + Tax2Amt + Tax3Amt + Tax4Amt + Tax5Amt + Tax6Amt <> 0 Then
                                LineItemCount = LineItemCount + 1
                            End If
                        End If

                        ' No journal entry is started when no line has a cost and there is no cost
                        ' tax.
                        If LineItemCount > 0 Then
                            ' Start a Peachtree transaction
                            m_objPeachtree.TransactionStart()

                            ' Pull our line items
                            adoInvoiceLines.Open("SELECT * FROM SalesLed WHERE Invoice = '" & modADOLib.SQLStr(InvoiceID) & "' and Prod <> 'SUB' ORDER BY [Count]", Me.m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                            Do While Not (adoInvoiceLines.EOF)
                                ' We want to set the description to the product description

                                Dim tmpdbt As String = CStr(adoInvoiceLines.Fields("CDebit").Value)
                                Dim tmpcrd As String = CStr(adoInvoiceLines.Fields("CCredit").Value)
                                Dim tmpProd As String = CStr(adoInvoiceLines.Fields("Prod").Value)
                                Dim tmpDesc As String = CStr(adoInvoiceLines.Fields("Desc").Value)
                                Dim tmpplugin As String = CStr(adoInvoiceLines.Fields("JBClass").Value)
                                Dim tmpCost As Double = CDbl(adoInvoiceLines.Fields("Cost").Value)
                                Dim tmpQuan As Double = CDbl(adoInvoiceLines.Fields("Quan").Value)

                                ' Each costed line debits CDebit and credits CCredit for cost
                                ' times quantity, rounded to cents; only the debit carries the job
                                ' and job class. Example: cost 2.5 and quantity 3 give 7.5 debited
                                ' and -7.5 credited.
                                If (tmpCost * tmpQuan <> 0) Then
                                    If Len(tmpplugin) > 0 Then
                                        JSWhereClause = JobID & "," & tmpplugin
                                    Else
                                        JSWhereClause = JobID
                                    End If

                                    ' sales history debit and credit
                                    ' Debited = item cost * quantity
                                    ' Credited = item cost * quantity; negative
                                    ' Post a COGS journal entry

                                    m_objPeachtree.JournalEntryAddLine(LineItemCount, InvDate, InvoiceID, tmpdbt, tmpProd & " - " & tmpDesc, Math.Round(tmpCost * tmpQuan, 2), JSWhereClause)

                                    m_objPeachtree.JournalEntryAddLine(LineItemCount, InvDate, InvoiceID, tmpcrd, tmpProd & " - " & tmpDesc, -Math.Round(tmpCost * tmpQuan, 2), "")
                                End If

                                adoInvoiceLines.MoveNext()
                            Loop

                            adoInvoiceLines.Close()

                            ' Post our average cost tax

                            If (UseConditions = True) Then
                                ' The tax total is debited to CostTaxAcct with the job, and each
                                ' nonzero component is credited to its own Acct1 to Acct6 account.
                                ' Debit and credits therefore come from the same six totals.
                                If (Tax1Amt + Tax2Amt + Tax3Amt + Tax4Amt + Tax5Amt + Tax6Amt <> 0) Then
                                    ' Enter the total
                                    m_objPeachtree.JournalEntryAddLine(LineItemCount, InvDate, InvoiceID, CostTaxAcct, "Cost Tax", Math.Round((Tax1Amt + Tax2Amt + Tax3Amt + Tax4Amt + Tax5Amt + Tax6Amt), 2), JobID)

                                    ' Enter our components

                                    If (Tax1Amt <> 0) Then
                                        m_objPeachtree.JournalEntryAddLine(LineItemCount, InvDate, InvoiceID, Acct1, "Cost Tax", _
                                            -Math.Round(Tax1Amt, 2), "")
                                    End If

                                    If (Tax2Amt <> 0) Then
                                        m_objPeachtree.JournalEntryAddLine(LineItemCount, InvDate, InvoiceID, Acct2, "Cost Tax", _
                                            -Math.Round(Tax2Amt, 2), "")
                                    End If

                                    If (Tax3Amt <> 0) Then
                                        m_objPeachtree.JournalEntryAddLine(LineItemCount, InvDate, InvoiceID, Acct3, "Cost Tax", _
                                            -Math.Round(Tax3Amt, 2), "")
                                    End If

                                    If (Tax4Amt <> 0) Then
                                        m_objPeachtree.JournalEntryAddLine(LineItemCount, InvDate, InvoiceID, Acct4, "Cost Tax", _
                                            -Math.Round(Tax4Amt, 2), "")
                                    End If

                                    If (Tax5Amt <> 0) Then
                                        m_objPeachtree.JournalEntryAddLine(LineItemCount, InvDate, InvoiceID, Acct5, "Cost Tax", _
                                            -Math.Round(Tax5Amt, 2), "")
                                    End If

                                    If (Tax6Amt <> 0) Then
                                        m_objPeachtree.JournalEntryAddLine(LineItemCount, InvDate, InvoiceID, Acct6, "Cost Tax", _
                                            -Math.Round(Tax6Amt, 2), "")
                                    End If
                                End If

                            End If

                            ' A failed journal post stops the run. By then the invoice and its
                            ' payments have already been sent to Peachtree, and the invoice is not
                            ' marked posted.
                            If Not m_objPeachtree.JournalEntryPost() Then
                                Throw New ApplicationException("Cost journal entry for invoice '" & InvoiceID & "' could not be posted: " & m_objPeachtree.ErrDescription)
                            End If
                        End If

                        ' Mark the invoice as posted

                        Tax1Amt = 0.0
                        Tax2Amt = 0.0
                        Tax3Amt = 0.0
                        Tax4Amt = 0.0
                        Tax5Amt = 0.0
                        Tax6Amt = 0.0

                        ' Edit and Update on the static, optimistic recordset set Post to P and
                        ' Modified to the current time. From here on the invoice no longer matches
                        ' the empty-Post filter.
                        .Edit()
                        .Fields("Post").Value = "P"
                        .Fields("Modified").Value = Now
                        .Update()

                        .MoveNext()
                    Loop
                Else ' No invoices were posted
                    ' An empty selection is treated as an error, so Post returns False with this
                    ' message when nothing matched.
                    Throw New ApplicationException("No invoices were posted")
                End If

                .Close()
            End With

        Catch ex As Exception
            ' Every failure ends up here. ErrorMessage gets the exception text, replacing any note
            ' left by GetDueDate or GetDiscDate.
            ErrorMessage = ex.Message
            Post = False
        Finally
            ' Deinit runs after every call, whether it succeeded or not; its exceptions are
            ' swallowed so they cannot replace the result.
            Try
                m_objPeachtree.Deinit()
            Catch ex As Exception
                ' Do Nothing on Error
            End Try

            ' Only recordsets whose State is nonzero are closed. An exception while closing turns
            ' the result False.
            Try
                If (adoInvoices.State <> 0) Then
                    adoInvoices.Close()
                End If
                If (adoInvoiceLines.State <> 0) Then
                    adoInvoiceLines.Close()
                End If
                If (adoFRP.State <> 0) Then
                    adoFRP.Close()
                End If
                If (adoCode.State <> 0) Then
                    adoCode.Close()
                End If
                If (adoTaxCodes.State <> 0) Then
                    adoTaxCodes.Close()
                End If
                If (adoDept.State <> 0) Then
                    adoDept.Close()
                End If
                If (adoPayments.State <> 0) Then
                    adoPayments.Close()
                End If
                If (rsExp.State <> 0) Then
                    rsExp.Close()
                End If
                If (adoCreditCard.State <> 0) Then
                    adoCreditCard.Close()
                End If
            Catch ex As Exception
                Post = False
            End Try
        End Try

    End Function

    ''' <summary>
    ''' Returns the due date from TermsCalculate as short-date text. If Create returns Nothing or
    ''' Calculate fails, it writes a support message to ErrorMessage and returns the invoice date
    ''' unchanged; Post carries on either way.
    ''' </summary>
    Private Function GetDueDate(Terms As String, dt As String) As String
        Dim objCalcDate As TermsCalculate = TermsCalculate.Create(Me.m_objProperties.ConnectionObject, Terms)

        If Not objCalcDate Is Nothing Then
            objCalcDate.TransactionDate = CDate(dt)

            If objCalcDate.Calculate() Then
                Return Format$(objCalcDate.DueDate, "short date")
            Else
                ' Default to the invoice date
                ErrorMessage = "An error has occurred while calculating the due date.  Please provide the following information to your support technician:" & vbCrLf & "  Terms: " & Terms & vbCrLf & "  Date:  " & dt & vbCrLf
                Return dt
            End If
        End If

        ' Default to the invoice date
        ErrorMessage = "An error has occurred while calculating the due date.  Please provide the following information to your support technician:" & vbCrLf & "  Terms: " & Terms & vbCrLf & "  Date:  " & dt & vbCrLf
        Return dt
    End Function

    ''' <summary>
    ''' Uses the same fallback as GetDueDate. On success it also writes DiscountAmount to
    ''' DiscReturn, which is left untouched on failure. Amt appears only in the error text,
    ''' formatted with two decimals.
    ''' </summary>
    Private Function GetDiscDate(Terms As String, dt As String, Amt As Double, ByRef DiscReturn As Double) As String
        Dim objCalcDate As TermsCalculate = TermsCalculate.Create(Me.m_objProperties.ConnectionObject, Terms)

        If Not objCalcDate Is Nothing Then
            objCalcDate.TransactionDate = CDate(dt)

            If objCalcDate.Calculate() Then
                DiscReturn = objCalcDate.DiscountAmount
                Return Format$(objCalcDate.DiscountDate, "short date")
            Else
                ' Default to the invoice date
                ErrorMessage = "An error has occurred while calculating the discount date.  Please provide the following information to your support technician:" & vbCrLf & "  Terms: " & Terms & vbCrLf & "  Date:  " & dt & vbCrLf & "  Amount:" & Format(Amt, "######0.00")
                Return dt
            End If
        End If

        ' Default to the invoice date
        ErrorMessage = "An error has occurred while calculating the discount date.  Please provide the following information to your support technician:" & vbCrLf & "  Terms: " & Terms & vbCrLf & "  Date:  " & dt & vbCrLf & "  Amount:" & Format(Amt, "######0.00")
        Return dt
    End Function

    ''' <summary>
    ''' Lower invoice bound. An empty value turns off the invoice range filter, and then FromPeriod
    ''' must be set for Post to run.
    ''' </summary>
    Public Property FromInvoice As String
        Get
            Return Me.m_szFromInvoice
        End Get
        Set(ByVal value As String)
            m_szFromInvoice = value
        End Set
    End Property

    ''' <summary>
    ''' Upper invoice bound; it is read only when FromInvoice is non-empty.
    ''' </summary>
    Public Property ToInvoice As String
        Get
            Return Me.m_szToInvoice
        End Get
        Set(ByVal value As String)
            m_szToInvoice = value
        End Set
    End Property

    ''' <summary>
    ''' Lower period bound in the shape described at m_szFinperiodFrom. Together with FromInvoice,
    ''' it is one of the two values of which Post needs at least one.
    ''' </summary>
    Public Property FromPeriod As String
        Get
            Return Me.m_szFinperiodFrom
        End Get
        Set(ByVal value As String)
            m_szFinperiodFrom = value
        End Set
    End Property

    ''' <summary>
    ''' Upper period bound. It is applied on its own whenever set, but it does not stand in for
    ''' FromPeriod or FromInvoice.
    ''' </summary>
    Public Property ToPeriod As String
        Get
            Return Me.m_szFinperiodTo
        End Get
        Set(ByVal value As String)
            m_szFinperiodTo = value
        End Set
    End Property

End Class
