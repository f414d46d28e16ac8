' Allocates a customer payment across open receivables and records it. A caller sets the customer,
' the optional invoice, job or agreement filters, the amount in Balance, and the card and
' payment-method details, then calls SelectTransactions. SelectTransactions fills the transaction
' list oldest invoice first and, when ApplyCredit is set, adds an open-credit entry for any
' remainder. TotalToCharge sums that list. Record then looks up the payment account, deposit
' number and period, and passes each entry to WriteSingleTransaction, which posts it through a
' shared Receivables object and journal entry. SelectTransactions consumes Balance, so Balance
' must be set again before selecting again.
Imports SolveTia

Public Class ReceivablesMemorizedCharge
    Inherits ObjectBase
    Private m_Customer As String = ""
    Private m_JobID As String = ""
    Private m_Invoice As String = ""
    ''' <summary>
    ''' Amount still to allocate, in currency units; SelectTransactions reduces it as entries are
    ''' made. The default of 9999999 lets a selection with no Balance set take every matching open
    ''' invoice in full. Because it is compared as CInt(m_Balance * 100), the value times 100 must
    ''' fit in an Integer.
    ''' </summary>
    Private m_Balance As Double = 9999999
    Private m_ApplyCredit As Boolean = False
    Private m_AgrLocation As String = ""
    Private m_Agreement As String = ""
    Private m_PaymentMethod As String = ""
    Private m_CustomerName As String = ""
    Private m_Dept As String = ""
    Private m_CreditExp As Date = Nothing
    Private m_CreditAuth As String = ""
    Private m_CreditName As String = ""
    Private m_CreditNum As String = ""
    ''' <summary>
    ''' Entries built by SelectTransactions and read back through Count and Item; Record writes them
    ''' in list order.
    ''' </summary>
    Private m_Trans As New List(Of Transaction)
    ''' <summary>
    ''' Card transaction identifier, exposed as CredTransID and passed with the card data for every
    ''' posted entry.
    ''' </summary>
    Private m_TransID As String = ""
    ''' <summary>
    ''' One allocation line: InvType "I" pays an existing invoice and "O" creates an open credit;
    ''' Amount is already rounded to cents.
    ''' </summary>
    Public Class Transaction
        Public Amount As Double = 0
        Public Invoice As String = ""
        Public InvType As String = ""
        Public PayFlag As Boolean = True
        Public Dept As String = ""
    End Class
    '
    '   AgrLocation property
    '
    Public Property AgrLocation() As String
        Get
            AgrLocation = m_AgrLocation
        End Get
        Set(ByVal Value As String)
            m_AgrLocation = Value
        End Set
    End Property
    '
    '   Agreement property
    '
    Public Property Agreement() As String
        Get
            Agreement = m_Agreement
        End Get
        Set(ByVal Value As String)
            m_Agreement = Value
        End Set
    End Property
    '
    '   CredTransID Property
    '
    Public Property CredTransID() As String
        Get
            CredTransID = m_TransID
        End Get
        Set(ByVal Value As String)
            m_TransID = Value
        End Set
    End Property
    '
    '   CreditExp property
    '
    Public Property CreditExp() As Date
        Get
            CreditExp = m_CreditExp
        End Get
        Set(ByVal Value As Date)
            m_CreditExp = Value
        End Set
    End Property
    '
    '   CreditAuth property
    '
    Public Property CreditAuth() As String
        Get
            CreditAuth = m_CreditAuth
        End Get
        Set(ByVal Value As String)
            m_CreditAuth = Value
        End Set
    End Property
    '
    '   CreditName property
    '
    Public Property CreditName() As String
        Get
            CreditName = m_CreditName
        End Get
        Set(ByVal Value As String)
            m_CreditName = Value
        End Set
    End Property
    '
    '   CreditNum property
    '
    Public Property CreditNum() As String
        Get
            CreditNum = m_CreditNum
        End Get
        Set(ByVal Value As String)
            m_CreditNum = Value
        End Set
    End Property
    '
    '   PaymentMethod property
    '
    Public Property PaymentMethod() As String
        Get
            PaymentMethod = m_PaymentMethod
        End Get
        Set(ByVal Value As String)
            m_PaymentMethod = Value
        End Set
    End Property
    '
    '   OpenCreditDept property
    '
    Public Property OpenCreditDept() As String
        Get
            ' Department given to the open-credit entry that SelectTransactions creates from any
            ' leftover balance.
            OpenCreditDept = m_Dept
        End Get
        Set(ByVal Value As String)
            m_Dept = Value
        End Set
    End Property
    '
    '   CustomerName property
    '
    Public Property CustomerName() As String
        Get
            CustomerName = m_CustomerName
        End Get
        Set(ByVal Value As String)
            m_CustomerName = Value
        End Set
    End Property
    Public Function Count() As Integer
        Count = m_Trans.Count
    End Function
    Public Property ApplyCredit() As Boolean
        Get
            ApplyCredit = m_ApplyCredit
        End Get
        Set(ByVal Value As Boolean)
            m_ApplyCredit = Value
        End Set
    End Property
    Public Property Balance() As Double
        Get
            Balance = m_Balance
        End Get
        Set(ByVal Value As Double)
            m_Balance = Value
        End Set
    End Property
    Default Public ReadOnly Property Item(ByVal Index As Integer) As Transaction
        Get
            ' Zero-based position into the list, as List(Of T) indexing; an out-of-range index
            ' raises.
            Item = m_Trans(Index)
        End Get
    End Property
    Public Property Customer() As String
        Get
            Customer = m_Customer
        End Get
        Set(ByVal Value As String)
            m_Customer = Value
        End Set
    End Property
    Public Property JobID() As String
        Get
            JobID = m_JobID
        End Get
        Set(ByVal Value As String)
            m_JobID = Value
        End Set
    End Property
    '
    '   Invoice property
    '
    Public Property Invoice() As String
        Get
            Invoice = m_Invoice
        End Get
        Set(ByVal Value As String)
            m_Invoice = Value
        End Set
    End Property
    Public Sub SelectTransactions()
        'This sub will set up the transactions collection with records matched to the criteria specified
        Dim szSQL As String
        Dim r As New Recordset
        Dim sTrans As Transaction

        m_Trans.Clear()
        ' Only unpaid receivables (PaidOff is null) for the customer are considered; each optional
        ' filter below is added only when its value is non-empty.
        szSQL = "Receivab.CustNo = '" & SQLStr(m_Customer) & "' and PaidOff IS NULL"
        If m_Invoice.Length > 0 Then
            szSQL = szSQL & " and Invoice = '" & SQLStr(m_Invoice) & "'"
        End If
        If m_JobID.Length > 0 Then
            szSQL = szSQL & " and Jobs.JobId = '" & SQLStr(m_JobID) & "'"
        End If
        If m_Agreement.Length > 0 Then
            ' This filter is switched on by Agreement alone but also matches on AgrLocation, so
            ' both should be set together.
            szSQL = szSQL & " and LocNo = '" & SQLStr(m_AgrLocation) & "' and AgrmtNo = '" & SQLStr(m_Agreement) & "'"
        End If
        ' Ordering by invoice date then invoice number makes the balance pay the oldest invoices
        ' first.
        szSQL = "SELECT Invoice, [Type], InvAmt, Paid, Dept FROM Receivab LEFT JOIN Jobs ON Receivab.JobNumber = Jobs.[Name] " &
            "WHERE " & szSQL & " ORDER BY InvDate, Invoice"
        With r
            .Open(szSQL, m_objProperties.ConnectionObject)
            ' Amounts are compared in whole cents so that tiny floating-point remainders do not
            ' keep the loop going; it stops at end of data or once the balance reaches zero cents.
            Do Until .EOF Or CInt(m_Balance * 100) = 0
                ' Only types "I" and "F" are allocated, and both are recorded as InvType "I";
                ' other rows are skipped without using any balance.
                If .Fields("Type").Value = "I" Or .Fields("Type").Value = "F" Then
                    sTrans = New Transaction
                    ' Example: with Balance 150.00 and open amounts 100.00 then 80.00, the first
                    ' invoice is paid in full, leaving 50.00. The second gets 50.00 in the Else
                    ' branch, and the loop ends with Balance 0.
                    If CInt(m_Balance * 100) >= CInt((.Fields("InvAmt").Value - .Fields("Paid").Value) * 100) Then
                        sTrans.Amount = Math.Round(.Fields("invamt").Value - .Fields("Paid").Value, 2)
                        sTrans.Invoice = .Fields("Invoice").Value
                        sTrans.InvType = "I"
                        sTrans.Dept = .Fields("Dept").Value
                        m_Balance = m_Balance - Math.Round(.Fields("invamt").Value - .Fields("Paid").Value, 2)
                    Else
                        sTrans.Amount = Math.Round(m_Balance, 2)
                        sTrans.Invoice = .Fields("Invoice").Value
                        sTrans.InvType = "I"
                        sTrans.Dept = .Fields("Dept").Value
                        m_Balance = 0
                    End If
                    m_Trans.Add(sTrans)
                End If
                .MoveNext()
            Loop
            .Close()
        End With

        ' When ApplyCredit is set, any leftover after all open invoices becomes one open-credit
        ' entry in the OpenCreditDept department.
        If m_ApplyCredit And CInt(m_Balance * 100) > 0 Then
            'Create the credit
            sTrans = New Transaction
            sTrans.Amount = Math.Round(m_Balance, 2)
            ' Credit numbers are "CR" plus today's month and day, followed by a four-digit
            ' sequence.
            sTrans.Invoice = "CR" & Format(Now.Date, "MMdd")
            Dim z As Integer = 0
            With r
                ' The highest existing invoice with that prefix is read, and Mid from position 7
                ' takes the part after the six-character prefix. A last suffix of 0007 gives z = 7
                ' and a new number ending in 0008; no match starts the sequence at 0001.
                .Open("SELECT TOP 1 Invoice FROM Receivab WHERE Invoice LIKE '" & sTrans.Invoice & "%' ORDER BY Invoice DESC;", m_objProperties.ConnectionObject)
                If Not (.EOF) Then
                    z = Val(Mid(.Fields("Invoice").Value, 7))
                End If
                .Close()
            End With
            sTrans.Invoice &= Format(z + 1, "0000")
            sTrans.InvType = "O"
            sTrans.Dept = m_Dept
            m_Balance = 0
            m_Trans.Add(sTrans)
        End If
    End Sub
    ''' <summary>
    ''' Posts every selected entry as a payment and returns False, with ErrorMessage set, on the
    ''' first failure; entries already written before a failure are not reversed here.
    ''' </summary>
    Public Function Record() As Boolean
        Dim r As Recordset
        Dim szPeriod As String = ""
        Dim szDeposit As String = ""
        Dim szChkAcct As String
        Dim I As Integer
        Dim objRec As Receivables
        Dim dblChkAmount As Double
        Dim objJournal As IJournalEntry
        ' When the accounting package setting is not 6, the deposit number comes from the first
        ' DepInfo row if its date is today; otherwise a new one of month-day plus "01" is used.
        If m_objProperties.Value(DorteRioBase.eProperties.propAcctPackageInt) <> 6 Then
            r = New Recordset
            With r
                .Open("SELECT Date, Deposit FROM DepInfo;", m_objProperties.ConnectionObject)
                If .EOF Then
                    szDeposit = Format(Now.Date, "MMdd") & "01"
                Else
                    If .Fields("Date").Value <> Now.Date Then
                        szDeposit = Format(Now.Date, "MMdd") & "01"
                    Else
                        szDeposit = .Fields("Deposit").Value
                    End If
                End If
                .Close()
            End With
        End If
        ' When the setting is 6, today's period must not be earlier than the open period (compared
        ' as strings). It is then rearranged so its first four characters follow the rest after a
        ' slash, e.g. "abcdef" becomes "ef/abcd"; otherwise szPeriod stays empty.
        If m_objProperties.Value(DorteRioBase.eProperties.propAcctPackageInt) = 6 Then
            objJournal = New JournalEntry
            objJournal.SetConnection(m_objProperties.ConnectionObject)
            objJournal.SetProperties(m_objProperties)
            szPeriod = objJournal.PeriodFromDate(Now.Date)
            objJournal.Dispose()
            If szPeriod < modAccounting.OpenPeriod(m_objProperties.ConnectionObject) Then
                Me.ErrorMessage = "The date you are logged into the system cannot be used - the accounting period is closed."
                Return False
            End If
            szPeriod = Mid(szPeriod, 5) & "/" & Mid(szPeriod, 1, 4)
        End If
        szChkAcct = ""
        r = New Recordset
        With r
            ' The payment method must exist in PayMethd; its Account becomes the cash account for
            ' every posted entry.
            .Open("SELECT [Account] FROM PayMethd WHERE [PayMethod] = '" & SQLStr(m_PaymentMethod) & "'", m_objProperties.ConnectionObject)
            If .EOF Then
                .Close()
                Me.ErrorMessage = "The payment method '" & m_PaymentMethod & "' could not be found."
                Return False
            End If
            szChkAcct = .Fields("Account").Value
            .Close()
        End With
        ' One journal entry is shared by all entries so their postings accumulate together; with
        ' setting 6, a transaction header dated today is opened first.
        objJournal = New JournalEntry
        With objJournal
            .SetConnection(m_objProperties.ConnectionObject)
            .SetProperties(m_objProperties)
            .CurrentUser = Me.LogonName
            .AllowTransToClosedJob = True
            If m_objProperties.Value(DorteRioBase.eProperties.propAcctPackageInt) = 6 Then
                .AddTransaction()
                .HeaderTransDate = Now.Date
            End If
        End With
        ' Collects the amounts of successfully posted entries for the single ledger payment below.
        dblChkAmount = 0
        objRec = New Receivables
        With objRec
            .CurrentUser = Me.LogonName
            .LogonDate = Now.Date
            .SetConnection(m_objProperties.ConnectionObject)
            .SetProperties(m_objProperties)
        End With
        For I = 0 To Count() - 1
            If Not WriteSingleTransaction(Item(I), dblChkAmount, "R", objRec, objJournal, szPeriod, szChkAcct, szDeposit) Then
                objJournal.Dispose()
                Return False
            End If
        Next
        ' With setting 6, the accumulated total is posted to the ledger once, after all entries,
        ' through the same journal.
        If m_objProperties.Value(DorteRioBase.eProperties.propAcctPackageInt) = 6 And dblChkAmount <> 0 Then
            If Not objRec.RecordPaymentInLedger(objRec.EntryID, dblChkAmount, m_PaymentMethod, Now.Date, "R", m_CustomerName, szChkAcct, objJournal, m_Customer) Then
                objJournal.Dispose()
                objRec.Dispose()
                Me.ErrorMessage = objRec.ErrorDescription
                Return False
            End If
        End If
        objRec.Dispose()
        objJournal.Dispose()
        Return True
    End Function
    ''' <summary>
    ''' Sums the entry amounts and rounds to cents; after SelectTransactions this equals the amount
    ''' allocated from Balance.
    ''' </summary>
    Public Function TotalToCharge() As Double
        TotalToCharge = 0
        For I As Integer = 0 To Count() - 1
            TotalToCharge += Item(I).Amount
        Next
        TotalToCharge = Math.Round(TotalToCharge, 2)
    End Function
    ''' <summary>
    ''' Posts one entry according to its InvType; ByRef dblTotalAmount grows only when the payment
    ''' call succeeds. Any other InvType does nothing and returns True.
    ''' </summary>
    Private Function WriteSingleTransaction(ByRef sTrans As Transaction, ByRef dblTotalAmount As Double, ByVal typ As String, ByRef objRec As Receivables, ByRef objJournal As IJournalEntry, ByVal szPeriod As String, ByVal szCheckAcct As String, ByVal szDeposit As String) As Boolean
        Dim szDefRecAcct As String = ""
        Dim lReturn As Integer
        Dim szChkData As String
        WriteSingleTransaction = True
        With sTrans
            Select Case .InvType
                Case "I"
                    '
                    '   Invoice Item
                    '
                    Dim szData As String
                    szData = ""

                    szData = objRec.WriteCreditCardInfo(Me.m_Customer, szData, m_CreditName, m_PaymentMethod,
                                                        m_CreditNum, m_CreditExp, m_CreditAuth, m_TransID)
                    ' RecRecordPayment returns zero on success; any non-zero result is treated as
                    ' failure and its description copied to ErrorMessage.
                    lReturn = objRec.RecRecordPayment(RTrim(.Invoice), m_Customer, "R", .Amount, m_PaymentMethod, Now.Date, szDeposit,
                                                      szPeriod, "", szCheckAcct, typ, szData, m_PaymentMethod, objJournal, "")
                    If lReturn Then
                        Me.ErrorMessage = objRec.ErrorDescription
                        WriteSingleTransaction = False
                    Else
                        dblTotalAmount += .Amount
                    End If
                    ' The agreement update runs whether or not the payment succeeded.
                    objRec.UpdateAgreement(m_Customer, .Invoice, .Amount, "R", Now.Date)
                Case "O"
                    '
                    '   Open Credit
                    '
                    Dim objRecAccount As New AccountValidator
                    With objRecAccount
                        .SetConnection(m_objProperties.ConnectionObject)
                        ' The default receivables account is combined with the entry's department;
                        ' the resulting account is returned in szDefRecAcct.
                        If Not .ValidateAccount(m_objProperties.Value(DorteRioBase.eProperties.propDefRecAccount), True, sTrans.Dept, szDefRecAcct) Then
                            Me.ErrorMessage = "The receivables account could not be produced based on account '" & m_objProperties.Value(DorteRioBase.eProperties.propDefRecAccount) & "' combined with department '" & sTrans.Dept & "'"
                            WriteSingleTransaction = False
                            ' On this failure and on the header failure, the shared Receivables
                            ' object is disposed before returning False.
                            objRec.Dispose()
                            Exit Function
                        End If
                    End With
                    ' A zero-amount header of type "O" is written first so the payment below has
                    ' an invoice to apply to. Mid(szPeriod, 4) & Left(szPeriod, 2) reverses the
                    ' rearrangement made in Record, e.g. "ef/abcd" back to "abcdef".
                    If Not objRec.WriteHeader(m_Customer, "", RTrim(.Invoice), Now.Date, 0, sTrans.Dept, "", "", "O", "", Mid(szPeriod, 4) & Left(szPeriod, 2), "", False) Then
                        Me.ErrorMessage = "Error writing receivable header: " & objRec.ErrorDescription
                        WriteSingleTransaction = False
                        objRec.Dispose()
                        Exit Function
                    End If
                    '
                    '   Record payments
                    '
                    szChkData = ""
                    szChkData = objRec.WriteCreditCardInfo(Me.m_Customer, szChkData, m_CreditName, m_PaymentMethod,
                                                           m_CreditNum, m_CreditExp, m_CreditAuth, m_TransID)
                    lReturn = objRec.RecRecordPayment(.Invoice, m_Customer, "R", .Amount, m_PaymentMethod, Now.Date, szDeposit, szPeriod, "", szCheckAcct, typ, szChkData, m_PaymentMethod, objJournal, "")
                    If lReturn Then
                        Me.ErrorMessage = objRec.ErrorDescription
                        WriteSingleTransaction = False
                    Else
                        dblTotalAmount += .Amount
                    End If
            End Select
        End With
    End Function
End Class
