' Records customer payments from a list of Transaction items against receivables. When the
' accounting-package property equals 6, it also posts them through a journal and ledger. Callers
' set the header properties (customer, payment method, date, deposit, card and check data) and
' fill Items, may call GenerateDepositNumber, and then call Record. Record checks the period,
' payment method and customer, then creates one Receivables object and one JournalEntry object and
' passes each non-zero item to WriteSingleTransaction, which adds every amount it writes to a
' shared running total. For payment types "A", "X" and "R" that total drives a single ledger
' posting, while other types post each item separately; any failure sets ErrorMessage and Record
' returns False.
Imports System.Collections.Generic
Imports ObnoFen.modSQLFilters
Imports SolveTia

''' <summary>
''' The XmlInclude attributes let XmlSerializer handle the nested Transaction type and both enums,
''' because Items is exposed only as an untyped IList.
''' </summary>
<Serializable()> _
<System.Xml.Serialization.XmlInclude(GetType(RecRecordPayments.Transaction))> _
<System.Xml.Serialization.XmlInclude(GetType(RecRecordPayments.InvoicePaymentTypeEnum))> _
<System.Xml.Serialization.XmlInclude(GetType(RecRecordPayments.PaymentSourceEnum))> _
Public Class RecRecordPayments
    Inherits ObjectBase
    'transaction object
    <Serializable()> _
    Public Class Transaction
        ''' <summary>
        ''' Amount is the value applied now. Record skips items whose Amount is 0, so they are never
        ''' written and never counted in the running total.
        ''' </summary>
        Public Amount As Double = 0
        Public Invoice As String = ""
        ''' <summary>
        ''' InvType selects the branch taken in WriteSingleTransaction; new items default to paying
        ''' an invoice.
        ''' </summary>
        Public InvType As RecRecordPayments.InvoicePaymentTypeEnum = InvoicePaymentTypeEnum.Invoice
        ''' <summary>
        ''' Only TotalInvoiceAmount reads InvoiceAmount; recording uses Amount alone.
        ''' </summary>
        Public InvoiceAmount As Double = 0
        Public InvoiceDate As System.DateTime = Nothing
    End Class
    'enumerations
    Public Enum InvoicePaymentTypeEnum As Integer
        ''' <summary>
        ''' Invoice records the payment against the given invoice, Prepayment first creates a "P"
        ''' header for a new invoice number, and OpenCredit first writes an "O" header.
        ''' </summary>
        Invoice
        OpenCredit
        Prepayment
    End Enum
    ''' <summary>
    ''' Stored internally as the one-letter code in m_Source and translated by the PaymentSource
    ''' property.
    ''' </summary>
    Public Enum PaymentSourceEnum As Integer
        Receivables
        Sales
    End Enum

    'local variables
    Private m_Customer As String = ""
    ''' <summary>
    ''' Passed as the deposit to every payment write in Record, whatever it holds at that moment;
    ''' GenerateDepositNumber overwrites it.
    ''' </summary>
    Private m_DepositNumber As String = ""
    ''' <summary>
    ''' Only Invoice items pass this value on; prepayment and open-credit writes pass an empty
    ''' applied-from value instead.
    ''' </summary>
    Private m_AppliedFromID As String = ""
    ''' <summary>
    ''' Record looks this up in PayMethd to get the account passed to every write and the type code
    ''' that decides how the journal is posted.
    ''' </summary>
    Private m_PaymentMethod As String = ""
    ''' <summary>
    ''' The department and job IDs are turned into names only for prepayment and open-credit
    ''' headers; an empty ID leaves the name empty.
    ''' </summary>
    Private m_DeptID As String = ""
    Private m_JobID As String = ""
    ''' <summary>
    ''' One-letter source code sent to every RecRecordPayment call; the default "R" corresponds to
    ''' Receivables.
    ''' </summary>
    Private m_Source As String = "R"
    ''' <summary>
    ''' Defaults to today with no time part; it drives the period check, the header dates and both
    ''' period strings.
    ''' </summary>
    Private m_RecordDate As System.DateTime = Now.Date
    Private m_CreditExp As System.DateTime = Nothing
    Private m_CreditAuth As String = ""
    Private m_CreditName As String = ""
    Private m_CreditNum As String = ""
    Private m_CheckNumber As String = ""

    ''' <summary>
    ''' Backing store for Items; Record reads it by index and casts each entry to Transaction.
    ''' </summary>
    Private m_Trans As List(Of Transaction) = New List(Of Transaction)
    Private m_TransID As String = ""

    ''' <summary>
    ''' Set from the Receivables entry ID at the end of Record, including when Record finishes with
    ''' a ledger error.
    ''' </summary>
    Private m_FinEntryID As String = ""

    Public Property AppliedFromID() As String
        Get
            Return m_AppliedFromID
        End Get
        Set(ByVal Value As String)
            m_AppliedFromID = Value
        End Set
    End Property

    Public ReadOnly Property FinEntryID() As String
        Get
            Return m_FinEntryID
        End Get
    End Property
    Public Property RecordDate() As System.DateTime
        Get
            Return m_RecordDate
        End Get
        Set(ByVal Value As System.DateTime)
            m_RecordDate = Value
        End Set
    End Property
    Public Property CheckNumber() As String
        Get
            Return m_CheckNumber
        End Get
        Set(ByVal Value As String)
            m_CheckNumber = Value
        End Set
    End Property
    ''' <summary>
    ''' XmlElement makes the serializer write the list as Transaction elements. The setter converts
    ''' the assigned IList to List(Of Transaction), so any other list implementation fails at
    ''' assignment.
    ''' </summary>
    <System.Xml.Serialization.XmlElement(GetType(List(Of Transaction)))> Public Property Items() As IList
        Get
            Return m_Trans
        End Get
        Set(ByVal value As IList)
            m_Trans = value
        End Set
    End Property
    ''' <summary>
    ''' The setter only ever writes "R" or "S", and the field starts as "R", so the getter meets
    ''' only those two codes.
    ''' </summary>
    Public Property PaymentSource() As PaymentSourceEnum
        Get
            Select Case m_Source
                Case "R"
                    Return PaymentSourceEnum.Receivables
                Case "S"
                    Return PaymentSourceEnum.Sales
            End Select
        End Get
        Set(ByVal Value As PaymentSourceEnum)
            Select Case Value
                Case PaymentSourceEnum.Receivables
                    m_Source = "R"
                Case PaymentSourceEnum.Sales
                    m_Source = "S"
            End Select
        End Set

    End Property
    Public Property DepositNumber() As String
        Get
            Return m_DepositNumber
        End Get
        Set(ByVal Value As String)
            m_DepositNumber = Value
        End Set
    End Property
    Public Property CredTransID() As String
        Get
            Return m_TransID
        End Get
        Set(ByVal Value As String)
            m_TransID = Value
        End Set
    End Property
    Public Property CreditExp() As System.DateTime
        Get
            Return m_CreditExp
        End Get
        Set(ByVal Value As System.DateTime)
            m_CreditExp = Value
        End Set
    End Property
    Public Property CreditAuth() As String
        Get
            Return m_CreditAuth
        End Get
        Set(ByVal Value As String)
            m_CreditAuth = Value
        End Set
    End Property
    Public Property CreditName() As String
        Get
            Return m_CreditName
        End Get
        Set(ByVal Value As String)
            m_CreditName = Value
        End Set
    End Property
    Public Property CreditNum() As String
        Get
            Return m_CreditNum
        End Get
        Set(ByVal Value As String)
            m_CreditNum = Value
        End Set
    End Property
    Public Property PaymentMethod() As String
        Get
            Return m_PaymentMethod
        End Get
        Set(ByVal Value As String)
            m_PaymentMethod = Value
        End Set
    End Property
    Public Property DepartmentID() As String
        Get
            Return m_DeptID
        End Get
        Set(ByVal Value As String)
            m_DeptID = Value
        End Set
    End Property
    Public Property Customer() As String
        Get
            Return m_Customer
        End Get
        Set(ByVal Value As String)
            m_Customer = Value
        End Set
    End Property
    Public Property JobID() As String
        Get
            Return m_JobID
        End Get
        Set(ByVal Value As String)
            m_JobID = Value
        End Set
    End Property
    ''' <summary>
    ''' Adds Amount over every item, including zero ones. For example, items of 100, 0 and 50 give
    ''' 150, whether or not they were recorded.
    ''' </summary>
    Public Function TotalPayments() As Double
        'purpose: returns the total payment amount for all transactions
        Dim dblTotal As Double = 0
        For Each T As Transaction In m_Trans
            dblTotal = dblTotal + T.Amount
        Next

        Return dblTotal
    End Function
    ''' <summary>
    ''' Sums InvoiceAmount the same way, independently of what Record writes.
    ''' </summary>
    Public Function TotalInvoiceAmount() As Double
        'purpose: returns the total invoice amount for all transactions
        Dim dblTotal As Double = 0
        For Each T As Transaction In m_Trans
            dblTotal = dblTotal + T.InvoiceAmount
        Next

        Return dblTotal
    End Function

    Public Function GenerateDepositNumber() As String
        'purpose: returns a deposit number based on either your company prefs accounting package
        m_DepositNumber = ""

        ' When the package property is 6, nothing is read, and the reset above makes the method
        ' return an empty string.
        If m_objProperties.Value(DorteRioBase.eProperties.propAcctPackageInt) <> 6 Then
            Dim objRs As New SolveTia.Recordset

            With objRs
                ' Only the first row of DepInfo is examined.
                .Open("SELECT Date, Deposit FROM DepInfo;", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                If .EOF = True Then
                    ' With no row, the number is month and day plus "01"; for example, 5 March
                    ' gives "030501".
                    m_DepositNumber = Format(Now.Date, "MMdd") & "01"
                Else
                    ' A stored row dated any other day also restarts at today's MMdd plus "01"; a
                    ' row dated today reuses its stored Deposit value unchanged.
                    If .Fields("Date").Value <> Now.Date Then
                        m_DepositNumber = Format(Now.Date, "MMdd") & "01"
                    Else
                        m_DepositNumber = .Fields("Deposit").Value
                    End If
                End If
                .Close()
            End With

        End If

        Return m_DepositNumber

    End Function

    Public Function Record() As Boolean
        'purpose: records the payment information.  Returns a boolean value
        '   describing the outcome of the procedure
        Dim x As Integer
        Dim objRec As Receivables
        Dim objTrans As Transaction
        Dim dblTotalPmtAppliedToSource As Double
        Dim IncomeBasisPeriod As String = ""
        Dim objJournal As IJournalEntry
        Dim sCustName As String = ""
        Dim szCheckAcct As String = ""
        Dim szType As String = ""
        Dim bReturn As Boolean = True

        ' The open-period check applies only to package 6. A temporary journal object converts the
        ' record date to a period and is disposed at once.
        If m_objProperties.Value(DorteRioBase.eProperties.propAcctPackageInt) = 6 Then
            objJournal = New JournalEntry
            objJournal.SetConnection(m_objProperties.ConnectionObject)
            objJournal.SetProperties(m_objProperties)

            ' The result is treated as year in its first four characters and month after them. It
            ' is compared with OpenPeriod as a string and then reshaped to MM/yyyy, so 202403
            ' becomes 03/2024.
            IncomeBasisPeriod = objJournal.PeriodFromDate(m_RecordDate)

            objJournal.Dispose()

            'check the period. If it is not open then return
            If IncomeBasisPeriod < OpenPeriod(m_objProperties.ConnectionObject) Then
                ErrorMessage = "The accounting period for the specified date is closed."
                Return False
            End If
            'now get the basis period
            IncomeBasisPeriod = Mid(IncomeBasisPeriod, 5) & "/" & Mid(IncomeBasisPeriod, 1, 4)
        Else
            ' Other packages build the same MM/yyyy shape straight from the date, so 15 March 2024
            ' gives 03/2024, and no closed-period check is made.
            IncomeBasisPeriod = Format(m_RecordDate, "MM/yyyy")
        End If


        Dim objRs As New SolveTia.Recordset
        With objRs
            ' A payment method that is not found ends Record before anything is written. Account
            ' becomes the check account for every write, and Type decides whether the journal is
            ' posted once per batch or once per item.
            .Open("SELECT [Account], [Type] FROM PayMethd WHERE [PayMethod] = '" & modADOLib.SQLStr(m_PaymentMethod) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            If .EOF Then
                .Close()
                ErrorMessage = "The payment method '" & m_PaymentMethod & "' could not be found."
                Return False
            Else
                szCheckAcct = .Fields("Account").Value
                szType = .Fields("Type").Value
            End If

            .Close()
            ' The customer must exist. The name is first and last name trimmed, so a blank first
            ' name leaves only the last name, and it is passed to each ledger posting.
            .Open("SELECT LastName, FirstName FROM Customer WHERE CustNo = '" & modADOLib.SQLStr(m_Customer) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            If .EOF Then
                .Close()
                ErrorMessage = "Customer '" & m_Customer & "' could not be found."
                Return False
            Else
                sCustName = Trim(.Fields("FirstName").Value & " " & .Fields("LastName").Value)
            End If

            .Close()
        End With
        'Set an instance of the Journal Entry object. This object will be
        'used in several of the Receivable's object method calls in this routine

        objJournal = New JournalEntry
        ' This journal object is shared by every item and by the ledger postings, and it accepts
        ' entries for closed jobs.
        With objJournal
            .SetConnection(m_objProperties.ConnectionObject)
            .SetProperties(m_objProperties)
            .CurrentUser = LogonName
            .AllowTransToClosedJob = True
            If m_objProperties.Value(DorteRioBase.eProperties.propAcctPackageInt) = 6 Then
                ' For types "A", "X" and "R", a single journal transaction is opened here for the
                ' whole batch; other types open one per item inside the loop.
                If szType = "A" Or szType = "X" Or szType = "R" Then
                    .AddTransaction()
                    .HeaderTransDate = m_RecordDate
                End If
            End If
        End With

        ' WriteSingleTransaction adds to this total through its ByRef parameter, and only for
        ' payments it wrote successfully.
        dblTotalPmtAppliedToSource = 0
        ' All items share one Receivables instance, so its EntryID after the last write is what
        ' FinEntryID reports.
        objRec = New Receivables
        objRec.CurrentUser = LogonName
        objRec.LogonDate = m_LogonDate
        objRec.SetConnection(m_objProperties.ConnectionObject)
        objRec.SetProperties(m_objProperties)

        ' Items are processed in list order, and zero-amount items are skipped entirely.
        For x = 0 To Items.Count - 1
            objTrans = CType(Items(x), Transaction)
            If objTrans.Amount <> 0 Then
                If Not (szType = "A" Or szType = "X" Or szType = "R") Then
                    With objJournal
                        If m_objProperties.Value(DorteRioBase.eProperties.propAcctPackageInt) = 6 Then
                            .AddTransaction()
                            .HeaderTransDate = m_RecordDate
                        End If
                    End With
                End If

                'now, see if writing a single transaction works
                If WriteSingleTransaction(objTrans, dblTotalPmtAppliedToSource, szType, objRec, objJournal, IncomeBasisPeriod, szCheckAcct, m_DepositNumber) = False Then
                    ' If one item fails, both helpers are disposed and Record returns False at
                    ' once; writes made for earlier items are not undone here.
                    objJournal.Dispose()
                    objRec.Dispose()
                    Return False
                End If

                If Not (szType = "A" Or szType = "X" Or szType = "R") Then 'Don't post if it is an asset or a liability...
                    If (m_objProperties.Value(DorteRioBase.eProperties.propAcctPackageInt) = 6) And (objTrans.Amount <> 0) Then
                        ' For the other types, each item is posted to the ledger right after its
                        ' write, using its own amount. A failure records ErrorMessage, but the
                        ' loop carries on with later items.
                        bReturn = objRec.RecordPaymentInLedger(objRec.EntryID, objTrans.Amount, m_PaymentMethod, m_RecordDate, szType, sCustName, szCheckAcct, objJournal, m_Customer)
                        If bReturn = False Then
                            ErrorMessage = objRec.ErrorDescription
                            bReturn = False
                        End If
                    End If
                End If
            End If
        Next

        If szType = "A" Or szType = "X" Or szType = "R" Then  'revision for import bug fix in asset payments.  This puts the first asset entry in after the 'for' loop
            If (m_objProperties.Value(DorteRioBase.eProperties.propAcctPackageInt) = 6) And (dblTotalPmtAppliedToSource <> 0) Then
                ' For "A", "X" and "R", one posting covers the summed total. For example, items of
                ' 100, 0 and 50 give two writes and a single posting of 150; nothing is posted
                ' when the total is 0.
                bReturn = objRec.RecordPaymentInLedger(objRec.EntryID, dblTotalPmtAppliedToSource, m_PaymentMethod, m_RecordDate, szType, sCustName, szCheckAcct, objJournal, m_Customer)
                If bReturn = False Then
                    ErrorMessage = objRec.ErrorDescription
                    bReturn = False
                End If
            End If
        End If

        'Set Finaial Entry ID
        m_FinEntryID = objRec.EntryID
        ' The entry ID has already been copied into m_FinEntryID, so FinEntryID stays readable
        ' after disposal.
        objRec.Dispose()
        objJournal.Dispose()
        Return bReturn
    End Function
    ''' <summary>
    ''' Writes one item according to its InvType through the caller's shared Receivables and journal
    ''' objects. It adds the item's Amount to dblTotalAmount only when RecRecordPayment returns 0.
    ''' Each failure sets ErrorMessage and leaves bReturn False, and Exit Select jumps straight to
    ''' the final Return.
    ''' </summary>
    Private Function WriteSingleTransaction(ByRef sTrans As Transaction, ByRef dblTotalAmount As Double, ByVal typ As String, ByRef objRec As Receivables, ByRef objJournal As IJournalEntry, ByVal szPeriod As String, ByVal szCheckAcct As String, ByVal szDeposit As String) As Boolean
        'purpose: records a single transaction
        Dim szRevAcct As String = ""
        Dim bReturn As Boolean = True
        Dim lErrorNumber As Integer
        Dim objJournalName As JournalRelationalNameValue
        Dim sJobname As String
        Dim sDeptname As String
        Select Case sTrans.InvType
            Case InvoicePaymentTypeEnum.Invoice
                Dim szCreditCardInfo As String = ""
                ' The card details come from the header fields, so every item in one Record call
                ' carries the same card information.
                szCreditCardInfo = objRec.WriteCreditCardInfo(m_Customer, szCreditCardInfo, m_CreditName, m_PaymentMethod, m_CreditNum, m_CreditExp, m_CreditAuth, m_TransID)
                ' The invoice number is right-trimmed, and AppliedFromID is passed only in this
                ' branch.
                lErrorNumber = objRec.RecRecordPayment(RTrim(sTrans.Invoice), Me.m_Customer, m_Source, sTrans.Amount, m_CheckNumber,
                                                       m_RecordDate, szDeposit, szPeriod, "", szCheckAcct, typ,
                                                       szCreditCardInfo, m_PaymentMethod, objJournal, m_AppliedFromID)
                ' Any non-zero return means the write failed. The agreement update below runs
                ' whether or not this write succeeded.
                If lErrorNumber <> 0 Then
                    ErrorMessage = objRec.ErrorDescription
                    bReturn = False
                Else
                    dblTotalAmount = dblTotalAmount + sTrans.Amount
                End If
                'update the agreement. If this is a prepayment, then it obviously won't
                'find a record, but it will return without any action taken
                objRec.UpdateAgreement(Me.m_Customer, sTrans.Invoice, sTrans.Amount, typ, m_RecordDate)

            Case InvoicePaymentTypeEnum.Prepayment
                'We cannot pass a '' for the invoice. This is appled to DrateVexNet.
                'if this record already exists, then don't add it again
                If sTrans.Invoice.Trim().Length = 0 Then
                    ' An invoice number that is empty or all spaces is rejected before any lookup.
                    ErrorMessage = "The invoice number is required"
                    bReturn = False
                Else
                    Dim objRs As New SolveTia.Recordset
                    Dim IsEof As Boolean
                    ' The lookup matches the customer and the invoice exactly as given, without
                    ' trimming.
                    objRs.Open("SELECT Invoice FROM Receivab WHERE CustNo = '" & modADOLib.SQLStr(m_Customer) & "' and Invoice = '" & modADOLib.SQLStr(sTrans.Invoice) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                    IsEof = objRs.EOF
                    objRs.Close()


                    ' Any existing receivable with this customer and invoice rejects the item, so
                    ' a prepayment can never reuse an invoice number.
                    If IsEof = False Then
                        ErrorMessage = "The invoice number specified already exists under the customer"
                        bReturn = False
                        Exit Select
                    End If

                    'This is a pre-payment, thus add a new header record first:
                    'Note that for pre-payments we need to write the header record,
                    'the journal entries to the detail ledgers and to the journal entry journal,
                    'and the revenue account also needs to be written for the charge
                    'amount.
                    objJournalName = New JournalRelationalNameValue
                    ' Job and department names are looked up only when the matching ID is
                    ' non-empty.
                    objJournalName.SetConnection(Me.m_objProperties.ConnectionObject, "RecRecordPayments")
                    sJobname = ""
                    If m_JobID.Length > 0 Then
                        sJobname = objJournalName.JobFromID(m_JobID)
                    End If
                    sDeptname = ""
                    If m_DeptID.Length > 0 Then
                        sDeptname = objJournalName.DeptFromID(m_DeptID)
                    End If
                    objJournalName.Dispose()

                    'Retrieve the default receivables account based on the selected
                    'department:
                    'Receivables (Property is validated)
                    Dim objAccount As New AccountValidator
                    objAccount.SetConnection(Me.m_objProperties.ConnectionObject)
                    ' If the default receivables account cannot be combined with the department
                    ' name, nothing is written for this item.
                    If objAccount.ValidateAccount(CStr(Me.m_objProperties.Value(DorteRioBase.eProperties.propDefRecAccount)), True, sDeptname, szRevAcct) = False Then
                        ErrorMessage = "The receivables account could not be produced based on account '" & Me.m_objProperties.Value(DorteRioBase.eProperties.propDefRecAccount) & "' combined with department '" & sDeptname & "'"
                        bReturn = False
                        Exit Select
                    End If

                    'Write the new receivable header
                    If objRec.WriteHeader(Me.m_Customer, "", RTrim(sTrans.Invoice), m_RecordDate, 0, sDeptname,
                                          sJobname, "", "P", "",
                                          Format(m_RecordDate, "yyyyMM"), "", False) = False Then
                        ' The header is written before the payment, with a zero amount, code "P"
                        ' and the period as the record date's yyyyMM (for example 202403). If it
                        ' fails, no payment is recorded.
                        ErrorMessage = "Error writing receivable header: " & objRec.ErrorDescription
                        bReturn = False
                        Exit Select
                    End If

                    Dim szCreditCardInfo As String = ""
                    szCreditCardInfo = objRec.WriteCreditCardInfo(m_Customer, szCreditCardInfo, m_CreditName, m_PaymentMethod, m_CreditNum, m_CreditExp, m_CreditAuth, m_TransID)
                    ' The prepayment payment goes to the newly created invoice and passes an empty
                    ' applied-from value.
                    lErrorNumber = objRec.RecRecordPayment(RTrim(sTrans.Invoice), Me.m_Customer, m_Source, sTrans.Amount,
                                                           m_CheckNumber, m_RecordDate, szDeposit, szPeriod, "", szCheckAcct, typ, szCreditCardInfo,
                                                           m_PaymentMethod, objJournal, "")
                    If lErrorNumber <> 0 Then
                        ErrorMessage = objRec.ErrorDescription
                        bReturn = False
                    Else
                        dblTotalAmount = dblTotalAmount + sTrans.Amount
                    End If
                End If
            ' Unlike a prepayment, an open credit has no duplicate-invoice check and no job name.
            Case InvoicePaymentTypeEnum.OpenCredit
                'this can use an existing open credit, because it was already entered in the system

                'retrieve the default receivable account
                'to be used in the open credit.
                'May choose to add property ecal as in above procedure.
                'Select case property should be sufficient for our use here:

                objJournalName = New JournalRelationalNameValue
                ' Only the department name is resolved here, and only when a department ID is set.
                objJournalName.SetConnection(Me.m_objProperties.ConnectionObject, "RecRecordPayments")
                sDeptname = ""
                If m_DeptID.Length > 0 Then
                    sDeptname = objJournalName.DeptFromID(m_DeptID)
                End If
                objJournalName.Dispose()


                Dim objAccount As New AccountValidator
                objAccount.SetConnection(Me.m_objProperties.ConnectionObject)
                ' This uses the same account validation as the prepayment branch, and a failure
                ' stops the item before any header is written.
                If objAccount.ValidateAccount(CStr(m_objProperties.Value(DorteRioBase.eProperties.propDefRecAccount)), True, sDeptname, szRevAcct) = False Then
                    ErrorMessage = "The receivables account could not be produced based on account '" & m_objProperties.Value(DorteRioBase.eProperties.propDefRecAccount) & "' combined with department '" & sDeptname & "'"
                    bReturn = False
                    Exit Select
                End If

                'write the header to the receivable tables
                If objRec.WriteHeader(m_Customer, "", RTrim(sTrans.Invoice), m_RecordDate, 0, sDeptname,
                                      "", "", "O", "",
                                      Mid(szPeriod, 4) & Left(szPeriod, 2), "", False) = False Then
                    ' The header takes code "O" and a period rebuilt from szPeriod: for "03/2024",
                    ' Mid from position 4 gives "2024" and Left 2 gives "03", which together make
                    ' "202403".
                    ErrorMessage = "Error writing receivable header: " & objRec.ErrorDescription
                    bReturn = False
                    Exit Select
                End If

                Dim szCreditCardInfo As String = ""
                szCreditCardInfo = objRec.WriteCreditCardInfo(m_Customer, szCreditCardInfo, m_CreditName, m_PaymentMethod, m_CreditNum, m_CreditExp, m_CreditAuth, m_TransID)
                ' The invoice is passed here untrimmed, whereas the other two branches right-trim
                ' it.
                lErrorNumber = objRec.RecRecordPayment(sTrans.Invoice, Me.m_Customer, m_Source, sTrans.Amount, m_CheckNumber,
                                                       m_RecordDate, szDeposit,
                                                       szPeriod, "", szCheckAcct, typ, szCreditCardInfo, m_PaymentMethod, objJournal, "")
                If lErrorNumber <> 0 Then
                    ErrorMessage = objRec.ErrorDescription
                    bReturn = False
                Else
                    dblTotalAmount = dblTotalAmount + sTrans.Amount
                End If

        End Select

        ' The result is True only if the selected branch reached a successful payment write.
        Return bReturn
    End Function
End Class
