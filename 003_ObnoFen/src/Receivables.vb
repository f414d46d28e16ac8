' Keeps a customer's receivables in the company database through the connection given by
' SetProperties or SetConnection: invoice headers in Receivab, payment and credit lines applied to
' them in RecLed, stored cards in CredCard and one deposit number per date in DepInfo. Balances
' and aging are summed from Receivab as invoice amount less paid. Recording a payment raises Paid
' on the header, adds a numbered RecLed line and stamps LastPaid on the customer; cancelling
' subtracts the lines back from the headers and deletes them. The balance, header, payment, ledger
' and cancel methods clear ErrorDescription and catch exceptions into it, while the agreement,
' card and deposit methods let exceptions reach the caller.
Imports ADODB

''' <summary>
''' Accounts receivable: invoice headers (Receivab), payments and credits applied to them (RecLed),
''' the customer's balance and aging, stored credit cards (CredCard, numbers encrypted), the day's
''' deposit number (DepInfo) and the ledger entries of a payment.
''' </summary>
Public Class Receivables
    ''' <summary>
    ''' Needed by RecordPaymentInLedger for the default receivables account, and by SetProperties as
    ''' a source of the connection.
    ''' </summary>
    Private m_objProperties As ESCProperties
    ''' <summary>
    ''' Used by every database call, so it must be set before any of them runs.
    ''' </summary>
    Private m_Conn As SolveTia.DatabaseConnection
    Private m_szError As String = ""
    ''' <summary>
    ''' Set by RecRecordPayment just before it adds the RecLed row; a failure before that point
    ''' leaves the previous value in place.
    ''' </summary>
    Private m_szEntryID As String = ""

    Public Property CurrentUser As String = ""
    ''' <summary>
    ''' Reference date for aging and the key of the day's DepInfo row; it defaults to today.
    ''' </summary>
    Public Property LogonDate As Date = Now.Date

    Public ReadOnly Property ErrorDescription As String
        Get
            Return m_szError
        End Get
    End Property

    ''' <summary>
    ''' The EntryID of the RecLed row the last RecRecordPayment wrote.
    ''' </summary>
    Public ReadOnly Property EntryID As String
        Get
            Return m_szEntryID
        End Get
    End Property

    ''' <summary>
    ''' The properties' connection is taken only when none is set yet, so an earlier SetConnection
    ''' wins, and a later SetConnection replaces it.
    ''' </summary>
    Public Sub SetProperties(ByVal Prop As ESCProperties)
        m_objProperties = Prop
        If m_Conn Is Nothing Then m_Conn = Prop.ConnectionObject
    End Sub

    Public Sub SetConnection(ByVal Conn As SolveTia.DatabaseConnection)
        m_Conn = Conn
    End Sub

    ''' <summary>
    ''' The accounting-package objects are kept for the posting the package does; receivables are
    ''' stored in the company database either way.
    ''' </summary>
    Public Sub SetQuickBooksObject(ByVal QB As Object)
    End Sub

    Public Sub SetPeachtreeObject(ByVal PT As Object)
    End Sub

    ''' <summary>
    ''' Drops the references only; the connection itself is not closed here.
    ''' </summary>
    Public Sub Dispose()
        m_objProperties = Nothing
        m_Conn = Nothing
    End Sub

    ''' <summary>
    ''' What the customer owes (invoices less what was paid on them); Over30/60/90 receive the
    ''' parts of it from invoices older than 30, 60 and 90 days at LogonDate.
    ''' </summary>
    Public Function RecCustomerBalance(ByVal CustNo As String, ByVal Flag As Integer, ByVal AgeBalance As Double, ByRef Over30 As Double, ByRef Over60 As Double, ByRef Over90 As Double,
                                       ByVal DelinquentBeforeCharge As Integer, ByVal DelinquentAmount As Double, Optional ByVal IncludeOpenCredits As Boolean = True) As Double
        Dim rs As New SolveTia.Recordset
        Dim dblBalance As Double = 0
        m_szError = ""
        ' The ByRef buckets are reset first so that nothing from the caller's earlier values is
        ' added in; after an error they hold the partial sums.
        Over30 = 0 : Over60 = 0 : Over90 = 0
        Try
            rs.Open("SELECT [InvAmt], [Paid], [InvDate], [Type] FROM [Receivab] WHERE [CustNo] = '" & SQLStr(CustNo) & "'", m_Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            Do While Not rs.EOF
                ' The open part of one header, rounded to cents; a credit, where Paid exceeds
                ' InvAmt, gives a negative amount.
                Dim dblOpen As Double = Math.Round(ObjectToDouble(rs.Fields("InvAmt").Value) - ObjectToDouble(rs.Fields("Paid").Value), 2)
                ' With IncludeOpenCredits False, only rows with a positive open amount count,
                ' which drops credits; a fully paid row adds 0 either way.
                If IncludeOpenCredits OrElse dblOpen > 0 Then
                    dblBalance += dblOpen
                    ' Whole days from InvDate to LogonDate. A header dated after LogonDate gives
                    ' negative days and falls into no bucket.
                    Dim iDays As Integer = (LogonDate.Date - rs.GetDateField(rs.Fields("InvDate")).Date).Days
                    ' The buckets are cumulative and strictly "more than". An invoice 95 days old
                    ' with 100 open adds 100 to Over90, Over60 and Over30. One 45 days old adds
                    ' only to Over30. One exactly 30 days old adds to none.
                    If iDays > 90 Then Over90 += dblOpen
                    If iDays > 60 Then Over60 += dblOpen
                    If iDays > 30 Then Over30 += dblOpen
                End If
                rs.MoveNext()
            Loop
            rs.Close()
        Catch ex As Exception
            ' The balance summed so far is still returned, with the message in ErrorDescription.
            m_szError = ex.Message
        End Try
        ' The final rounding removes floating-point drift from the running sum.
        Return Math.Round(dblBalance, 2)
    End Function

    ''' <summary>
    ''' Shows the customer's balance and aging on a balance display (its Balance and Over30/60/90).
    ''' </summary>
    Public Sub DisplayCustomerBalance(ByVal CustNo As String, ByVal Display As Object)
        Dim d30, d60, d90 As Double
        ' Errors are not checked here: the display shows whatever was summed, and the message
        ' stays in ErrorDescription.
        Dim dblBalance As Double = RecCustomerBalance(CustNo, 0, 0, d30, d60, d90, 0, 0, True)
        ' Display is late-bound, so any object with settable Balance and Over30/60/90 members
        ' works; the values go in as text such as "1,234.50".
        Display.Balance = Format(dblBalance, "#,##0.00")
        Display.Over30 = Format(d30, "#,##0.00")
        Display.Over60 = Format(d60, "#,##0.00")
        Display.Over90 = Format(d90, "#,##0.00")
    End Sub

    ''' <summary>
    ''' Writes (or updates) the receivable header of an invoice, prepayment ("P") or open credit ("O").
    ''' </summary>
    Public Function WriteHeader(ByVal CustNo As String, ByVal LocNo As String, ByVal Invoice As String, ByVal InvDate As Date, ByVal Amount As Double, ByVal Dept As String, ByVal JobNumber As String,
                                ByVal AgrmtNo As String, ByVal RecType As String, ByVal Acct As String, ByVal Period As String, ByVal Notes As String, ByVal PaidOff As Boolean) As Boolean
        Dim rs As New SolveTia.Recordset
        m_szError = ""
        Try
            ' The customer and invoice pair identifies the header; an existing row is updated in
            ' place.
            rs.Open("SELECT * FROM [Receivab] WHERE [CustNo] = '" & SQLStr(CustNo) & "' AND [Invoice] = '" & SQLStr(Invoice) & "'", m_Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If rs.EOF Then
                ' Only a new row gets Paid 0 and a fresh TransID, so rewriting an existing header
                ' keeps its payments and id.
                rs.AddNew()
                rs.Fields("CustNo").Value = CustNo
                rs.Fields("Invoice").Value = Invoice
                rs.Fields("Paid").Value = 0
                rs.Fields("TransID").Value = Guid.NewGuid.ToString
            Else
                rs.Edit()
            End If
            rs.Fields("LocNo").Value = LocNo
            rs.SetDateField(InvDate, rs.Fields("InvDate"))
            rs.Fields("InvAmt").Value = Math.Round(Amount, 2)
            rs.Fields("Dept").Value = Dept
            rs.Fields("JobNumber").Value = JobNumber
            rs.Fields("AgrmtNo").Value = AgrmtNo
            rs.Fields("Type").Value = RecType
            rs.Fields("Acct").Value = Acct
            rs.Fields("Period").Value = Period
            rs.Fields("Notes").Value = Notes
            ' PaidOff is stamped with InvDate only when asked; False leaves any existing PaidOff
            ' date as it is.
            If PaidOff Then rs.SetDateField(InvDate, rs.Fields("PaidOff"))
            rs.Update()
            rs.Close()
            Return True
        Catch ex As Exception
            m_szError = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Records a payment (or credit) against an invoice: a RecLed line, the invoice's paid amount
    ''' and paid-off date, and the customer's last payment. 0 on success, -1 with ErrorDescription.
    ''' </summary>
    Public Function RecRecordPayment(ByVal Invoice As String, ByVal CustNo As String, ByVal Source As String, ByVal Amount As Double, ByVal CheckNo As String, ByVal RecordDate As Date,
                                     ByVal DepositNo As String, ByVal Period As String, ByVal Notes As String, ByVal DebitAccount As String, ByVal RecType As String, ByVal CreditCardSerial As String,
                                     ByVal PayMethod As String, ByVal Journal As IJournalEntry, ByVal AppliedFromID As String) As Integer
        Dim rs As New SolveTia.Recordset
        m_szError = ""
        Try
            rs.Open("SELECT * FROM [Receivab] WHERE [CustNo] = '" & SQLStr(CustNo) & "' AND [Invoice] = '" & SQLStr(Invoice) & "'", m_Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            ' When there is no header, nothing is written and -1 is returned.
            If rs.EOF Then
                rs.Close()
                m_szError = "Could not locate receivable " & Invoice & " for customer " & CustNo
                Return -1
            End If
            ' The new paid total; a negative Amount lowers it.
            Dim dblPaid As Double = Math.Round(ObjectToDouble(rs.Fields("Paid").Value) + Amount, 2)
            rs.Edit()
            rs.Fields("Paid").Value = dblPaid
            rs.SetDateField(RecordDate, rs.Fields("LastPaid"))
            ' The header is paid off once Paid reaches InvAmt. For example, InvAmt 100 with Paid
            ' 60 and Amount 40 gives 100 >= 100, so PaidOff becomes RecordDate. A total below
            ' InvAmt does not clear an existing PaidOff.
            If dblPaid >= Math.Round(ObjectToDouble(rs.Fields("InvAmt").Value), 2) Then rs.SetDateField(RecordDate, rs.Fields("PaidOff"))
            rs.Update()
            rs.Close()

            ' Reads every line of this invoice to find the highest Counter; Val reads the leading
            ' number of the text and gives 0 for text that is not numeric.
            rs.Open("SELECT * FROM [RecLed] WHERE [CustNo] = '" & SQLStr(CustNo) & "' AND [Invoice] = '" & SQLStr(Invoice) & "' ORDER BY [Counter]", m_Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            Dim iCounter As Integer = 0
            Do While Not rs.EOF
                iCounter = Math.Max(iCounter, CInt(Val(rs.Fields("Counter").Value & "")))
                rs.MoveNext()
            Loop
            ' One new GUID serves as both EntryID and PaymentID. The EntryID property returns it
            ' so the caller can pass it to RecordPaymentInLedger.
            m_szEntryID = Guid.NewGuid.ToString
            rs.AddNew()
            rs.Fields("CustNo").Value = CustNo
            rs.Fields("Invoice").Value = Invoice
            ' The next counter, zero-padded to three digits: a highest value of 7 gives "008", and
            ' the first line gets "001"; past 999 the counter has four digits.
            rs.Fields("Counter").Value = Format(iCounter + 1, "000")
            rs.Fields("Source").Value = Source
            rs.Fields("Amount").Value = Math.Round(Amount, 2)
            rs.Fields("CkNo").Value = CheckNo
            ' CkDate holds RecordDate, and it is the date that CancelCheck and CancelCredit match
            ' on; EntryDate takes the current clock time.
            rs.SetDateField(RecordDate, rs.Fields("CkDate"))
            rs.SetDateField(Now, rs.Fields("EntryDate"))
            rs.Fields("DepNo").Value = DepositNo
            rs.Fields("Period").Value = Period
            rs.Fields("Notes").Value = Notes
            rs.Fields("Debit").Value = DebitAccount
            rs.Fields("Type").Value = RecType
            rs.Fields("CrSerial").Value = CreditCardSerial
            rs.Fields("PayMethod").Value = PayMethod
            rs.Fields("AppliedFromID").Value = AppliedFromID
            rs.Fields("EntryID").Value = m_szEntryID
            rs.Fields("PaymentID").Value = m_szEntryID
            rs.Update()
            rs.Close()

            ' The customer's LastPaid is overwritten with RecordDate even when that date is older
            ' than the stored one.
            m_Conn.Execute("UPDATE [Customer] SET [LastPaid] = " & ConvertADODate(m_Conn, RecordDate) & " WHERE [CustNo] = '" & SQLStr(CustNo) & "'")
            Return 0
        Catch ex As Exception
            m_szError = ex.Message
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Adds the ledger lines of a payment to the journal: the cash (or checking) account takes the
    ''' amount, the receivables account gives it.
    ''' </summary>
    Public Function RecordPaymentInLedger(ByVal EntryID As String, ByVal Amount As Double, ByVal PayMethod As String, ByVal RecordDate As Date, ByVal RecType As String,
                                          ByVal CustomerName As String, ByVal CheckAccount As String, ByVal Journal As IJournalEntry, ByVal CustNo As String) As Boolean
        m_szError = ""
        Try
            ' Read from the properties, so SetProperties must have been called first.
            Dim szRecAcct As String = m_objProperties.Value(ESCPropertiesBase.eProperties.propDefRecAccount)
            Dim szMemo As String = "Payment " & PayMethod & " " & CustomerName
            ' Two lines that sum to zero: Amount 125.00 puts +125.00 on the check account and
            ' -125.00 on the receivables account. Both carry EntryID so they can be traced to the
            ' RecLed line.
            Dim r As Integer = Journal.AddLine()
            Journal.ValueString(IJournalEntry.JournalFieldsEnum.eAccountID, r) = Journal.IDFromAccount(CheckAccount)
            Journal.ValueDouble(IJournalEntry.JournalFieldsEnum.eAmount, r) = Math.Round(Amount, 2)
            Journal.ValueString(IJournalEntry.JournalFieldsEnum.eMemo, r) = szMemo
            Journal.ValueString(IJournalEntry.JournalFieldsEnum.eRelatedTransID, r) = EntryID
            r = Journal.AddLine()
            Journal.ValueString(IJournalEntry.JournalFieldsEnum.eAccountID, r) = Journal.IDFromAccount(szRecAcct)
            Journal.ValueDouble(IJournalEntry.JournalFieldsEnum.eAmount, r) = -Math.Round(Amount, 2)
            Journal.ValueString(IJournalEntry.JournalFieldsEnum.eMemo, r) = szMemo
            Journal.ValueString(IJournalEntry.JournalFieldsEnum.eRelatedTransID, r) = EntryID
            Return True
        Catch ex As Exception
            m_szError = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Marks the agreement billed by the invoice as paid on RecordDate (nothing when the invoice
    ''' is not an agreement's).
    ''' </summary>
    Public Sub UpdateAgreement(ByVal CustNo As String, ByVal Invoice As String, ByVal Amount As Double, ByVal RecType As String, ByVal RecordDate As Date)
        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT [LocNo], [AgrmtNo] FROM [Receivab] WHERE [CustNo] = '" & SQLStr(CustNo) & "' AND [Invoice] = '" & SQLStr(Invoice) & "'", m_Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        ' A header without an agreement number, or no header at all, changes nothing.
        If Not rs.EOF AndAlso (rs.Fields("AgrmtNo").Value & "").Length > 0 Then
            ' The statement is built while the recordset is still open because it reads LocNo and
            ' AgrmtNo from the current row.
            Dim szSql As String = "UPDATE [ServAgr] SET [LastPaid] = " & ConvertADODate(m_Conn, RecordDate) & " WHERE [CustNo] = '" & SQLStr(CustNo) & "' AND [LocNo] = '" & SQLStr(rs.Fields("LocNo").Value & "") & "' AND [AgrmtNo] = '" & SQLStr(rs.Fields("AgrmtNo").Value & "") & "'"
            rs.Close()
            m_Conn.Execute(szSql)
        Else
            rs.Close()
        End If
    End Sub

    ''' <summary>
    ''' Stores the card a payment was made with (number encrypted) and returns its serial; a card
    ''' already on file under Serial is updated.
    ''' </summary>
    Public Function WriteCreditCardInfo(ByVal CustNo As String, ByVal Serial As String, ByVal NameOnCard As String, ByVal CardType As String, ByVal CardNumber As String,
                                        ByVal Expires As Date, ByVal Auth As String, ByVal TransID As String) As String
        ' With no number and no authorization there is nothing to store, so the given Serial is
        ' returned and no row is touched.
        If CardNumber.Length = 0 AndAlso Auth.Length = 0 Then Return Serial
        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT * FROM [CredCard] WHERE [CustNo] = '" & SQLStr(CustNo) & "' ORDER BY [Serial]", m_Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Dim iLast As Integer = 0
        Dim bFound As Boolean = False
        Do While Not rs.EOF
            ' An empty Serial matches no row, so a new card row is always added for it.
            If Serial.Length > 0 AndAlso rs.Fields("Serial").Value & "" = Serial Then
                bFound = True
                Exit Do
            End If
            ' The highest serial seen is tracked only up to a match; it is used only when no match
            ' is found.
            iLast = Math.Max(iLast, CInt(Val(rs.Fields("Serial").Value & "")))
            rs.MoveNext()
        Loop
        If bFound Then
            rs.Edit()
        Else
            ' The new serial is the highest one plus one, in three digits: "002" and "003" on file
            ' give "004". A Serial that was given but not found is replaced by this new one, and
            ' the new one is returned.
            Serial = Format(iLast + 1, "000")
            rs.AddNew()
            rs.Fields("CustNo").Value = CustNo
            rs.Fields("Serial").Value = Serial
        End If
        rs.Fields("Name").Value = NameOnCard
        rs.Fields("Card").Value = CardType
        ' Stored encrypted; ReadCreditCardInfo decrypts it with the same class.
        rs.Fields("Number").Value = New EncryptString().Encrypt(CardNumber)
        rs.SetDateField(Expires, rs.Fields("Expire"))
        rs.Fields("Auth").Value = Auth
        rs.Fields("TransID").Value = TransID
        rs.Update()
        rs.Close()
        Return Serial
    End Function

    ''' <summary>
    ''' When no row matches, the ByRef arguments are left exactly as the caller passed them.
    ''' </summary>
    Public Sub ReadCreditCardInfo(ByVal CustNo As String, ByVal Serial As String, ByRef NameOnCard As String, ByRef CardType As String, ByRef CardNumber As String,
                                  ByRef Expires As Date, ByRef Auth As String, ByRef TransID As String)
        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT * FROM [CredCard] WHERE [CustNo] = '" & SQLStr(CustNo) & "' AND [Serial] = '" & SQLStr(Serial) & "'", m_Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        If Not rs.EOF Then
            NameOnCard = rs.Fields("Name").Value & ""
            CardType = rs.Fields("Card").Value & ""
            CardNumber = New EncryptString().Decrypt(rs.Fields("Number").Value & "")
            Expires = rs.GetDateField(rs.Fields("Expire"))
            Auth = rs.Fields("Auth").Value & ""
            TransID = rs.Fields("TransID").Value & ""
        End If
        rs.Close()
    End Sub

    ''' <summary>
    ''' Takes back the payments of one check (by number and date) from the invoices it paid.
    ''' </summary>
    Public Function CancelCheck(ByVal CustNo As String, ByVal CheckNo As String, ByVal CheckDate As Date) As Boolean
        Return CancelPayments(CustNo, "[CkNo] = '" & SQLStr(CheckNo) & "' AND [CkDate] = " & ConvertADODate(m_Conn, CheckDate))
    End Function

    ''' <summary>
    ''' Takes back the credits applied from a credit invoice.
    ''' </summary>
    Public Function CancelCredit(ByVal CustNo As String, ByVal Invoice As String, ByVal CreditDate As Date) As Boolean
        ' Matches the RecLed lines filed under this invoice number with the given date.
        Return CancelPayments(CustNo, "[Invoice] = '" & SQLStr(Invoice) & "' AND [CkDate] = " & ConvertADODate(m_Conn, CreditDate))
    End Function

    Private Function CancelPayments(ByVal CustNo As String, ByVal Where As String) As Boolean
        Dim rs As New SolveTia.Recordset
        m_szError = ""
        Try
            ' The same Where fragment selects the rows here and deletes them below, so exactly the
            ' lines whose amounts were taken back are removed.
            rs.Open("SELECT [Invoice], [Amount] FROM [RecLed] WHERE [CustNo] = '" & SQLStr(CustNo) & "' AND " & Where, m_Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
            ' When nothing matches, the method returns False with a message and changes nothing.
            If rs.EOF Then
                rs.Close()
                m_szError = "No payment was found to cancel"
                Return False
            End If
            Do While Not rs.EOF
                ' Each line's amount comes off its own invoice's Paid, and PaidOff is cleared
                ' whatever balance remains. Str writes a "." decimal point whatever the culture.
                m_Conn.Execute("UPDATE [Receivab] SET [Paid] = [Paid] - " & Str(ObjectToDouble(rs.Fields("Amount").Value)) & ", [PaidOff] = NULL WHERE [CustNo] = '" & SQLStr(CustNo) & "' AND [Invoice] = '" & SQLStr(rs.Fields("Invoice").Value & "") & "'")
                rs.MoveNext()
            Loop
            rs.Close()
            ' Deleted only after every invoice has been adjusted.
            m_Conn.Execute("DELETE FROM [RecLed] WHERE [CustNo] = '" & SQLStr(CustNo) & "' AND " & Where)
            Return True
        Catch ex As Exception
            m_szError = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The deposit number recorded for the logon date, "" when none is.
    ''' </summary>
    Public Function RecGetDeposit() As String
        Dim rs As New SolveTia.Recordset
        ' DepInfo is keyed by date alone, and the time part of LogonDate is dropped.
        rs.Open("SELECT [Deposit] FROM [DepInfo] WHERE [Date] = " & ConvertADODate(m_Conn, LogonDate.Date), m_Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        RecGetDeposit = If(rs.EOF, "", rs.Fields("Deposit").Value & "")
        rs.Close()
    End Function

    Public Sub RecSaveDeposit(ByVal Deposit As String)
        Dim rs As New SolveTia.Recordset
        ' One row per logon date: an existing row is overwritten, otherwise a new one is added.
        rs.Open("SELECT * FROM [DepInfo] WHERE [Date] = " & ConvertADODate(m_Conn, LogonDate.Date), m_Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If rs.EOF Then
            rs.AddNew()
            rs.SetDateField(LogonDate.Date, rs.Fields("Date"))
        Else
            rs.Edit()
        End If
        ' Val keeps only the leading number of the text: "0012" is stored as 12 and "A5" as 0.
        rs.Fields("Deposit").Value = Val(Deposit)
        rs.Update()
        rs.Close()
    End Sub
End Class
