' Holds one general-ledger transaction in memory as header properties plus a list of line
' dictionaries keyed by field enum, and moves it to and from FinLedger, where each line is a row
' that repeats the header values. Lines enter through AddLine and AddJournalLine, or through
' LoadTransaction, which also snapshots them for RestoreJournal and the change checks.
' UpdateTransaction runs ValidateTransaction, assigns a TranNumber if none is set, deletes every
' row for HeaderTransID and reinserts the lines in order. A connection must be set through
' SetConnection or SetProperties before any database call. Each lookup helper returns the first
' column of the first matching row, or an empty string.
Imports ADODB

''' <summary>
''' A general-ledger transaction: a header and its lines, kept as one FinLedger row per line that
''' all share the header's TransID. UpdateTransaction checks it (description, period, accounts,
''' balance) and writes it; EditTransaction reads a stored one back.
''' </summary>
Public Class JournalEntry
    Implements IJournalEntry

    Private m_Conn As SolveTia.DatabaseConnection
    Private m_objProperties As ESCProperties
    Private m_NameValue As JournalRelationalNameValue
    ''' <summary>
    ''' Each line maps field enums to boxed values of mixed types (strings, doubles, integers,
    ''' dates); a field never set is absent from the dictionary, which Value reads as an empty
    ''' string.
    ''' </summary>
    Private m_Lines As New List(Of Dictionary(Of IJournalEntry.JournalFieldsEnum, Object))
    ''' <summary>
    ''' Copy of the lines as last loaded, with each dictionary duplicated so edits to m_Lines do not
    ''' reach it; Nothing for a transaction started by AddTransaction.
    ''' </summary>
    Private m_Saved As List(Of Dictionary(Of IJournalEntry.JournalFieldsEnum, Object))
    ''' <summary>
    ''' True once a transaction has been loaded or written; CanBeVoided depends on it.
    ''' </summary>
    Private m_bEditing As Boolean
    Private m_szError As String = ""
    Private m_eError As IJournalEntry.ErrorConditionsEnum = IJournalEntry.ErrorConditionsEnum.None
    Private m_szModifiedBy As String = ""
    ''' <summary>
    ''' Set when the object is created and written to AddedDate on every save; LoadTransaction
    ''' replaces it with the stored value, so saving again keeps the first date.
    ''' </summary>
    Private m_dAdded As Date = Now
    ''' <summary>
    ''' Zero means not yet numbered; UpdateTransaction then assigns the highest stored TranNumber
    ''' plus one and keeps it for later saves.
    ''' </summary>
    Private m_iTranNumber As Integer

    Public Property HeaderTransID As String = "" Implements IJournalEntry.HeaderTransID
    Public Property HeaderTransDesc As String = "" Implements IJournalEntry.HeaderTransDesc
    Public Property HeaderTransDate As Date = Now.Date Implements IJournalEntry.HeaderTransDate
    Public Property HeaderPeriodID As String = "" Implements IJournalEntry.HeaderPeriodID
    Public Property HeaderActive As Boolean = True Implements IJournalEntry.HeaderActive
    Public Property HeaderHeaderModified As Date = Now Implements IJournalEntry.HeaderHeaderModified
    Public Property HeaderVoided As Boolean Implements IJournalEntry.HeaderVoided
    Public Property HeaderVoidDesc As String = "" Implements IJournalEntry.HeaderVoidDesc
    Public Property HeaderTransType As IJournalEntry.TransTypeEnum = IJournalEntry.TransTypeEnum.eGeneral Implements IJournalEntry.HeaderTransType
    Public Property HeaderCheckTieType As IJournalEntry.CheckTieTypeEnum = IJournalEntry.CheckTieTypeEnum.eCheckNormal Implements IJournalEntry.HeaderCheckTieType
    Public Property HeaderCheckTieCustNo As String = "" Implements IJournalEntry.HeaderCheckTieCustNo
    Public Property HeaderCheckTieEmpNo As String = "" Implements IJournalEntry.HeaderCheckTieEmpNo
    Public Property HeaderCheckTieVendorNo As String = "" Implements IJournalEntry.HeaderCheckTieVendorNo
    Public Property HeaderReference As String = "" Implements IJournalEntry.HeaderReference
    Public Property HeaderDeliveryDate As Date = Date.MinValue Implements IJournalEntry.HeaderDeliveryDate
    Public Property HeaderTermID As String = "" Implements IJournalEntry.HeaderTermID
    Public Property HeaderContact As String = "" Implements IJournalEntry.HeaderContact
    Public Property HeaderBillReceived As Boolean Implements IJournalEntry.HeaderBillReceived
    Public Property HeaderPayWeeks As Double Implements IJournalEntry.HeaderPayWeeks
    Public Property HeaderGrossPay As Double Implements IJournalEntry.HeaderGrossPay
    Public Property CurrentUser As String = "" Implements IJournalEntry.CurrentUser
    Public Property Source As ILedger.GLSourceEnum = ILedger.GLSourceEnum.eSourceJournal Implements IJournalEntry.Source
    Public Property AllowUpdatePaidTransaction As Boolean Implements IJournalEntry.AllowUpdatePaidTransaction
    Public Property AllowUpdateTiedTransaction As Boolean Implements IJournalEntry.AllowUpdateTiedTransaction
    Public Property AllowReversal As Boolean Implements IJournalEntry.AllowReversal
    Public Property AllowDirectPayablesEntry As Boolean Implements IJournalEntry.AllowDirectPayablesEntry
    Public Property AllowTransToClosedJob As Boolean Implements IJournalEntry.AllowTransToClosedJob
    Public Property DisableBackload As Boolean Implements IJournalEntry.DisableBackload

    Public ReadOnly Property HeaderModifiedBy As String Implements IJournalEntry.HeaderModifiedBy
        Get
            Return m_szModifiedBy
        End Get
    End Property

    Public ReadOnly Property HeaderAddedDate As Date Implements IJournalEntry.HeaderAddedDate
        Get
            Return m_dAdded
        End Get
    End Property

    Public ReadOnly Property ErrorDescription As String Implements IJournalEntry.ErrorDescription
        Get
            Return m_szError
        End Get
    End Property

    Public ReadOnly Property ErrorCondition As IJournalEntry.ErrorConditionsEnum Implements IJournalEntry.ErrorCondition
        Get
            Return m_eError
        End Get
    End Property

    Public ReadOnly Property CanBeEdited As Boolean Implements IJournalEntry.CanBeEdited
        Get
            Return Not HeaderVoided
        End Get
    End Property

    Public ReadOnly Property CanBeVoided As Boolean Implements IJournalEntry.CanBeVoided
        Get
            ' Voiding needs a transaction that is already in the table (loaded or saved at least
            ' once) and not voided yet.
            Return m_bEditing AndAlso Not HeaderVoided
        End Get
    End Property

    Public ReadOnly Property NameValue As IJournalRelationalNameValue Implements IJournalEntry.NameValue
        Get
            ' Created on first use and bound to the connection current at that moment; a later
            ' SetConnection does not rebind it.
            If m_NameValue Is Nothing Then
                m_NameValue = New JournalRelationalNameValue
                m_NameValue.SetConnection(m_Conn, "JournalEntry")
            End If
            Return m_NameValue
        End Get
    End Property

    Public ReadOnly Property Connection As Object Implements IJournalEntry.Connection
        Get
            Return m_Conn
        End Get
    End Property

    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection) Implements IJournalEntry.SetConnection
        m_Conn = Conn
    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties) Implements IJournalEntry.SetProperties
        m_objProperties = Prop
        ' Both fields are filled here, so SetProperties alone is enough; calling only
        ' SetConnection leaves m_objProperties Nothing, and IsSystemAccount then answers False.
        m_Conn = Prop.ConnectionObject
    End Sub

    Public Sub Dispose() Implements IJournalEntry.Dispose
        ' Only the lines are dropped; the header, the snapshot and the connection stay as they
        ' were.
        m_Lines.Clear()
    End Sub

#Region "Lines"
    ''' <summary>
    ''' A line's field as text ("" when never set); setting it stores the value as given.
    ''' </summary>
    Public Property Value(ByVal Field As IJournalEntry.JournalFieldsEnum, Optional ByVal Item As Integer = 0) As String Implements IJournalEntry.Item
        Get
            Dim o As Object = Nothing
            ' The index must exist, because an out-of-range Item throws instead of giving "".
            ' Stored doubles, integers and dates come back as text through CStr.
            If m_Lines(Item).TryGetValue(Field, o) AndAlso o IsNot Nothing Then Return CStr(o)
            Return ""
        End Get
        Set(ByVal value As String)
            ' The string is stored as given and replaces any typed value; Num later reads it with
            ' Val.
            m_Lines(Item)(Field) = value
        End Set
    End Property

    Public WriteOnly Property ValueString(ByVal Field As IJournalEntry.JournalFieldsEnum, ByVal Item As Integer) As String Implements IJournalEntry.ValueString
        Set(ByVal value As String)
            m_Lines(Item)(Field) = value
        End Set
    End Property

    Public WriteOnly Property ValueDouble(ByVal Field As IJournalEntry.JournalFieldsEnum, ByVal Item As Integer) As Double Implements IJournalEntry.ValueDouble
        Set(ByVal value As Double)
            m_Lines(Item)(Field) = value
        End Set
    End Property

    Public WriteOnly Property ValueInt(ByVal Field As IJournalEntry.JournalFieldsEnum, ByVal Item As Integer) As Integer Implements IJournalEntry.ValueInt
        Set(ByVal value As Integer)
            m_Lines(Item)(Field) = value
        End Set
    End Property

    Public WriteOnly Property ValueDate(ByVal Field As IJournalEntry.JournalFieldsEnum, ByVal Item As Integer) As Date Implements IJournalEntry.ValueDate
        Set(ByVal value As Date)
            m_Lines(Item)(Field) = value
        End Set
    End Property

    Private Function Num(ByVal Field As IJournalEntry.JournalFieldsEnum, ByVal Item As Integer) As Double
        ' Val reads the leading number of the text and gives 0 for an empty or missing field, so
        ' "12.50" counts as 12.5 and an unset amount counts as 0 in Balance.
        Return Val(Value(Field, Item))
    End Function

    ''' <summary>
    ''' Adds an empty line with a new EntryID and returns its index.
    ''' </summary>
    Public Function AddLine() As Integer Implements IJournalEntry.AddLine
        ' Every new line starts with a fresh GUID as its EntryID, so it has an identity before it
        ' is ever written.
        m_Lines.Add(New Dictionary(Of IJournalEntry.JournalFieldsEnum, Object) From {{IJournalEntry.JournalFieldsEnum.eEntryID, Guid.NewGuid.ToString}})
        Return m_Lines.Count - 1
    End Function

    Public Function AddJournalLine(EntryID As String, AccountID As String, Amount As Double, DeptID As String, JobID As String, JobClassID As String, CostCode As IJournalEntry.CostTypeEnum, Memo As String, Units As Double,
                                   Cleared As IJournalEntry.ClearedEnum, DocNum As String, Optional ByVal AccrualType As IJournalEntry.AccrualTypeEnum = IJournalEntry.AccrualTypeEnum.eNone, Optional ByVal AccrualLink As String = "",
                                   Optional ByVal DocAddress As String = "", Optional ByVal ClearedDate As Date = #1/1/1962#, Optional ByVal PayItemID As String = "", Optional ByVal PayRate As Double = 0, Optional ByVal RelatedTransID As String = "",
                                   Optional ByVal PayPeriodEnding As Date = #1/1/1962#, Optional ByVal WorkCompID As String = "", Optional ByVal WorkCompRate As Double = 0, Optional ByVal TaxableAmount As Double = 0,
                                   Optional ByVal DepositCheckNo As String = "", Optional ByVal DepositPayMethod As String = "") As Integer Implements IJournalEntry.AddJournalLine
        Dim r As Integer = AddLine()
        Dim l As Dictionary(Of IJournalEntry.JournalFieldsEnum, Object) = m_Lines(r)
        ' An empty EntryID keeps the GUID from AddLine; LoadTransaction passes the stored ID, so
        ' lines keep their identity when saved again.
        If EntryID.Length > 0 Then l(IJournalEntry.JournalFieldsEnum.eEntryID) = EntryID
        l(IJournalEntry.JournalFieldsEnum.eAccountID) = AccountID
        l(IJournalEntry.JournalFieldsEnum.eAmount) = Amount
        l(IJournalEntry.JournalFieldsEnum.eDeptID) = DeptID
        l(IJournalEntry.JournalFieldsEnum.eJobID) = JobID
        l(IJournalEntry.JournalFieldsEnum.eJobClassID) = JobClassID
        ' Enums are stored as Integer so UpdateTransaction can read them back through Num and CInt
        ' like any other number.
        l(IJournalEntry.JournalFieldsEnum.eCostType) = CInt(CostCode)
        l(IJournalEntry.JournalFieldsEnum.eMemo) = Memo
        l(IJournalEntry.JournalFieldsEnum.eUnits) = Units
        l(IJournalEntry.JournalFieldsEnum.eCleared) = CInt(Cleared)
        l(IJournalEntry.JournalFieldsEnum.eDocNum) = DocNum
        l(IJournalEntry.JournalFieldsEnum.eAccrualType) = CInt(AccrualType)
        l(IJournalEntry.JournalFieldsEnum.eAccrualLinkEntryID) = AccrualLink
        l(IJournalEntry.JournalFieldsEnum.eDocAddress) = DocAddress
        ' The 1/1/1962 default works as a no-date value: UpdateTransaction writes the cleared and
        ' pay-period dates only when they are later than it.
        l(IJournalEntry.JournalFieldsEnum.eClearedDate) = ClearedDate
        l(IJournalEntry.JournalFieldsEnum.ePayItemID) = PayItemID
        l(IJournalEntry.JournalFieldsEnum.ePayRate) = PayRate
        l(IJournalEntry.JournalFieldsEnum.eRelatedTransID) = RelatedTransID
        l(IJournalEntry.JournalFieldsEnum.ePayPeriodEnding) = PayPeriodEnding
        l(IJournalEntry.JournalFieldsEnum.eWorkCompID) = WorkCompID
        l(IJournalEntry.JournalFieldsEnum.eWorkCompRate) = WorkCompRate
        l(IJournalEntry.JournalFieldsEnum.eTaxableAmount) = TaxableAmount
        l(IJournalEntry.JournalFieldsEnum.eDepositCheckNo) = DepositCheckNo
        l(IJournalEntry.JournalFieldsEnum.eDepositPayMethod) = DepositPayMethod
        Return r
    End Function

    ''' <summary>
    ''' A debit and a credit line of the same amount.
    ''' </summary>
    Public Sub AddJournalDebitCredit(DebitAccountID As String, CreditAccountID As String, Amount As Double, DeptID As String, JobID As String, JobClassID As String, CostType As IJournalEntry.CostTypeEnum, Memo As String, Units As Double, Optional ByVal DocNum As String = "") Implements IJournalEntry.AddJournalDebitCredit
        ' The credit line carries the negated amount, so the pair adds to zero and leaves Balance
        ' unchanged: 250 on the debit account, -250 on the credit account.
        AddJournalLine("", DebitAccountID, Amount, DeptID, JobID, JobClassID, CostType, Memo, Units, IJournalEntry.ClearedEnum.eClearedOpen, DocNum)
        AddJournalLine("", CreditAccountID, -Amount, DeptID, JobID, JobClassID, CostType, Memo, Units, IJournalEntry.ClearedEnum.eClearedOpen, DocNum)
    End Sub

    Public Sub ClearLines() Implements IJournalEntry.ClearLines
        m_Lines.Clear()
    End Sub

    Public Function LineCount() As Integer Implements IJournalEntry.LineCount
        Return m_Lines.Count
    End Function

    ''' <summary>
    ''' The sum of the lines; a transaction balances when it is 0.
    ''' </summary>
    Public Function Balance() As Double Implements IJournalEntry.Balance
        Dim d As Double = 0
        For i As Integer = 0 To m_Lines.Count - 1
            d += Num(IJournalEntry.JournalFieldsEnum.eAmount, i)
        Next
        ' Rounding to cents keeps floating-point leftovers from failing the zero test: 0.1 + 0.2 -
        ' 0.3 sums to about 5.5E-17, which rounds to 0.
        Return Math.Round(d, 2)
    End Function

    Public Sub RestoreJournal() Implements IJournalEntry.RestoreJournal
        ' Each restored line is a new copy of the snapshot, so the snapshot survives for another
        ' restore; before any load the lines stay as they are.
        If m_Saved IsNot Nothing Then m_Lines = m_Saved.Select(Function(l) New Dictionary(Of IJournalEntry.JournalFieldsEnum, Object)(l)).ToList
    End Sub
#End Region

#Region "Transactions"
    ''' <summary>
    ''' Starts a new transaction: a new TransID, the logon date's period, no lines.
    ''' </summary>
    Public Sub AddTransaction() Implements IJournalEntry.AddTransaction
        m_Lines.Clear()
        ' With no snapshot, HasTransactionChanged reports True until this transaction is loaded
        ' again.
        m_Saved = Nothing
        ' A new transaction cannot be voided until it has been written once.
        m_bEditing = False
        HeaderTransID = Guid.NewGuid.ToString
        HeaderVoided = False
        HeaderActive = True
        ' A PeriodID already set is kept; otherwise it is derived from HeaderTransDate, and it
        ' stays empty when no FinPeriod spans that date, which ValidateTransaction then rejects.
        If HeaderPeriodID.Length = 0 Then HeaderPeriodID = PeriodFromDate(HeaderTransDate)
    End Sub

    Public Function EditTransaction(TransID As String, Optional RecallVoided As Boolean = False) As Boolean
        ' The interface's EditTransaction is met by the private LoadTransaction; this public
        ' method gives the same call to code that holds the class itself.
        Return LoadTransaction(TransID, RecallVoided)
    End Function

    Private Function LoadTransaction(TransID As String, RecallVoided As Boolean) As Boolean Implements IJournalEntry.EditTransaction
        Dim rs As New SolveTia.Recordset
        m_szError = ""
        ' Lines come back in TranCount order, the order UpdateTransaction wrote them; voided rows
        ' are left out unless RecallVoided is set.
        rs.Open("SELECT * FROM [FinLedger] WHERE [TransID] = '" & SQLStr(TransID) & "'" & IIf(RecallVoided, "", " AND [Voided] = 0") & " ORDER BY [TranCount]", m_Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        ' When nothing matches, the header and lines stay untouched and only ErrorDescription is
        ' set; ErrorCondition keeps its earlier value.
        If rs.EOF Then
            rs.Close()
            m_szError = "Could not locate transaction " & TransID
            Return False
        End If
        m_Lines.Clear()
        ' Header values are read from the first row only, since every row of a transaction repeats
        ' them.
        With rs
            HeaderTransID = TransID
            HeaderTransDesc = .Fields("TransDesc").Value & ""
            HeaderTransDate = .GetDateField(.Fields("TransDate"))
            HeaderPeriodID = .Fields("PeriodID").Value & ""
            HeaderActive = ObjectToBoolean(.Fields("Active").Value)
            HeaderVoided = ObjectToBoolean(.Fields("Voided").Value)
            HeaderVoidDesc = .Fields("VoidDesc").Value & ""
            HeaderTransType = ObjectToInteger(.Fields("TransType").Value)
            HeaderCheckTieType = ObjectToInteger(.Fields("CheckTieType").Value)
            HeaderCheckTieCustNo = .Fields("CheckTieCustNo").Value & ""
            HeaderCheckTieEmpNo = .Fields("CheckTieEmpNo").Value & ""
            HeaderCheckTieVendorNo = .Fields("CheckTieVendorNo").Value & ""
            HeaderReference = .Fields("Reference").Value & ""
            HeaderDeliveryDate = .GetDateField(.Fields("DeliveryDate"))
            HeaderTermID = .Fields("TermID").Value & ""
            HeaderContact = .Fields("Contact").Value & ""
            HeaderBillReceived = ObjectToBoolean(.Fields("BillReceived").Value)
            HeaderPayWeeks = ObjectToDouble(.Fields("PayWeeks").Value)
            HeaderGrossPay = ObjectToDouble(.Fields("GrossPay").Value)
            Source = ObjectToInteger(.Fields("Source").Value)
            m_szModifiedBy = .Fields("ModifiedBy").Value & ""
            m_dAdded = .GetDateField(.Fields("AddedDate"))
            m_iTranNumber = ObjectToInteger(.Fields("TranNumber").Value)
            Do While Not .EOF
                ' Loading through AddJournalLine gives each stored line the same fields as one
                ' built in code; the columns that method does not take are added just below.
                Dim r As Integer = AddJournalLine(.Fields("EntryID").Value & "", .Fields("AccountID").Value & "", ObjectToDouble(.Fields("Amount").Value), .Fields("DeptID").Value & "", .Fields("JobID").Value & "",
                                                  .Fields("JobClassID").Value & "", ObjectToInteger(.Fields("CostType").Value), .Fields("TransMemo").Value & "", ObjectToDouble(.Fields("Units").Value),
                                                  ObjectToInteger(.Fields("Cleared").Value), .Fields("DocNum").Value & "", ObjectToInteger(.Fields("AccrualType").Value), .Fields("AccrualLinkEntryID").Value & "",
                                                  .Fields("DocAddress").Value & "", .GetDateField(.Fields("ClearedDate")), .Fields("PayItemID").Value & "", ObjectToDouble(.Fields("PayRate").Value),
                                                  .Fields("RelatedTransID").Value & "", .GetDateField(.Fields("PayPeriodEnding")), .Fields("WorkCompID").Value & "", ObjectToDouble(.Fields("WorkCompRate").Value),
                                                  ObjectToDouble(.Fields("TaxableAmount").Value), .Fields("DepositCheckNo").Value & "", .Fields("DepositPayMethod").Value & "")
                m_Lines(r)(IJournalEntry.JournalFieldsEnum.eItemID) = .Fields("ItemID").Value & ""
                m_Lines(r)(IJournalEntry.JournalFieldsEnum.eAccrualVendor) = .Fields("AccrualVendor").Value & ""
                m_Lines(r)(IJournalEntry.JournalFieldsEnum.eDueDate) = .GetDateField(.Fields("DueDate"))
                m_Lines(r)(IJournalEntry.JournalFieldsEnum.eDiscountDate) = .GetDateField(.Fields("DiscountDate"))
                m_Lines(r)(IJournalEntry.JournalFieldsEnum.eDiscountAmount) = ObjectToDouble(.Fields("DiscountAmount").Value)
                m_Lines(r)(IJournalEntry.JournalFieldsEnum.eDiscountTaken) = ObjectToDouble(.Fields("DiscountTaken").Value)
                m_Lines(r)(IJournalEntry.JournalFieldsEnum.eAccrualPaidAmount) = ObjectToDouble(.Fields("AccrualPaidAmount").Value)
                .MoveNext()
            Loop
        End With
        rs.Close()
        m_bEditing = True
        ' The snapshot is taken after all lines are in, so RestoreJournal and HasAccountingChanged
        ' compare against the state as loaded.
        m_Saved = m_Lines.Select(Function(l) New Dictionary(Of IJournalEntry.JournalFieldsEnum, Object)(l)).ToList
        Return True
    End Function

    ''' <summary>
    ''' The checks a transaction must pass before it is written; False with ErrorDescription and ErrorCondition.
    ''' </summary>
    Public Function ValidateTransaction(Optional ByVal IgnorePeriodValidate As Boolean = False) As Boolean Implements IJournalEntry.ValidateTransaction
        m_szError = ""
        m_eError = IJournalEntry.ErrorConditionsEnum.None
        ' Checks stop at the first failure, in this order: description, period present, period
        ' open, balance, then accounts; ErrorCondition names only that first problem.
        If HeaderTransDesc.Trim.Length = 0 Then
            Fail(IJournalEntry.ErrorConditionsEnum.NoTransDesc, "A transaction description is required")
        ElseIf HeaderPeriodID.Length = 0 Then
            Fail(IJournalEntry.ErrorConditionsEnum.NoPeriodID, "The transaction has no financial period")
        ElseIf Not IgnorePeriodValidate AndAlso HeaderPeriodID < modAccounting.OpenPeriod(m_Conn) Then
            Fail(IJournalEntry.ErrorConditionsEnum.PeriodClosed, "The financial period of the transaction is closed")
        ElseIf Balance() <> 0 Then
            ' Balance is called again to put the rounded difference into the message, e.g. "out of
            ' balance by 0.05".
            Fail(IJournalEntry.ErrorConditionsEnum.OutOfBalance, "The transaction is out of balance by " & Format(Balance(), "0.00"))
        Else
            For i As Integer = 0 To m_Lines.Count - 1
                ' The first line whose AccountID finds no COA row ends the loop; the message
                ' counts lines from 1.
                If AccountFromID(Value(IJournalEntry.JournalFieldsEnum.eAccountID, i)).Length = 0 Then
                    Fail(IJournalEntry.ErrorConditionsEnum.InvalidAccount, "Line " & (i + 1) & " has no valid account")
                    Exit For
                End If
            Next
        End If
        ' Success is read from m_eError, which only Fail sets.
        Return m_eError = IJournalEntry.ErrorConditionsEnum.None
    End Function

    Public Function ValidateBeforeSave(Optional ByVal IgnorePeriodValidate As Boolean = False) As Boolean Implements IJournalEntry.ValidateBeforeSave
        Return ValidateTransaction(IgnorePeriodValidate)
    End Function

    Private Sub Fail(ByVal Condition As IJournalEntry.ErrorConditionsEnum, ByVal Message As String)
        m_eError = Condition
        m_szError = Message
    End Sub

    ''' <summary>
    ''' Validates and writes the transaction (its earlier rows replaced); with VoidOnly the stored
    ''' rows are only marked void.
    ''' </summary>
    Public Function UpdateTransaction(Optional ByVal VoidOnly As Boolean = False, Optional ByVal IgnorePeriodValidate As Boolean = False) As Boolean Implements IJournalEntry.UpdateTransaction
        If VoidOnly Then
            ' VoidOnly skips validation and the line list entirely and updates the stored rows in
            ' place, with -1 as the true value for the flag; ModifiedBy and Modified are not
            ' touched.
            m_Conn.Execute("UPDATE [FinLedger] SET [Voided] = -1, [Active] = 0, [VoidDesc] = '" & SQLStr(HeaderVoidDesc) & "' WHERE [TransID] = '" & SQLStr(HeaderTransID) & "'")
            HeaderVoided = True
            Return True
        End If
        ' Nothing is written when validation fails, so the stored rows stay as they were.
        If Not ValidateTransaction(IgnorePeriodValidate) Then Return False
        Try
            ' The number is assigned only once: if the highest stored TranNumber is 41, this
            ' transaction gets 42 and keeps it on later saves.
            If m_iTranNumber = 0 Then
                Dim rsN As New SolveTia.Recordset
                rsN.Open("SELECT MAX([TranNumber]) AS N FROM [FinLedger]", m_Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                m_iTranNumber = ObjectToInteger(rsN.Fields("N").Value) + 1
                rsN.Close()
            End If
            ' Replace-all write: every stored row of the transaction, voided or not, is deleted
            ' before the lines are inserted, so lines removed in memory disappear from the table.
            m_Conn.Execute("DELETE FROM [FinLedger] WHERE [TransID] = '" & SQLStr(HeaderTransID) & "'")
            Dim rs As New SolveTia.Recordset
            ' The query matches nothing after the delete; the static, optimistic cursor only lets
            ' AddNew insert into FinLedger.
            rs.Open("SELECT * FROM [FinLedger] WHERE [TransID] = '" & SQLStr(HeaderTransID) & "'", m_Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            For i As Integer = 0 To m_Lines.Count - 1
                rs.AddNew()
                rs.Fields("TransID").Value = HeaderTransID
                ' TranCount is the 1-based position in the list; LoadTransaction sorts on it to
                ' rebuild the same order.
                rs.Fields("TranCount").Value = i + 1
                rs.Fields("TranNumber").Value = m_iTranNumber
                rs.Fields("TransDesc").Value = HeaderTransDesc
                rs.SetDateField(HeaderTransDate, rs.Fields("TransDate"))
                ' The header holds PeriodID as text, but it is written as a number through Val.
                rs.Fields("PeriodID").Value = Val(HeaderPeriodID)
                ' Flags are written as -1 for true and 0 for false, the same values the void
                ' update uses.
                rs.Fields("Active").Value = IIf(HeaderActive, -1, 0)
                rs.Fields("Voided").Value = IIf(HeaderVoided, -1, 0)
                rs.Fields("VoidDesc").Value = HeaderVoidDesc
                rs.Fields("TransType").Value = CInt(HeaderTransType)
                rs.Fields("Source").Value = CInt(Source)
                rs.Fields("CheckTieType").Value = CInt(HeaderCheckTieType)
                rs.Fields("CheckTieCustNo").Value = HeaderCheckTieCustNo
                rs.Fields("CheckTieEmpNo").Value = HeaderCheckTieEmpNo
                rs.Fields("CheckTieVendorNo").Value = HeaderCheckTieVendorNo
                rs.Fields("Reference").Value = HeaderReference
                rs.SetDateField(HeaderDeliveryDate, rs.Fields("DeliveryDate"))
                rs.Fields("TermID").Value = HeaderTermID
                rs.Fields("Contact").Value = HeaderContact
                rs.Fields("BillReceived").Value = IIf(HeaderBillReceived, "-1", "0")
                rs.Fields("PayWeeks").Value = HeaderPayWeeks
                rs.Fields("GrossPay").Value = HeaderGrossPay
                ' Modified is stamped with the current time on every save, and ModifiedBy with
                ' CurrentUser.
                rs.SetDateField(Now, rs.Fields("Modified"))
                rs.Fields("ModifiedBy").Value = CurrentUser
                rs.SetDateField(m_dAdded, rs.Fields("AddedDate"))
                rs.Fields("EntryID").Value = Value(IJournalEntry.JournalFieldsEnum.eEntryID, i)
                rs.Fields("AccountID").Value = Value(IJournalEntry.JournalFieldsEnum.eAccountID, i)
                ' Amounts are written rounded to cents, the same rounding Balance used when the
                ' transaction was validated.
                rs.Fields("Amount").Value = Math.Round(Num(IJournalEntry.JournalFieldsEnum.eAmount, i), 2)
                rs.Fields("DeptID").Value = Value(IJournalEntry.JournalFieldsEnum.eDeptID, i)
                rs.Fields("JobID").Value = Value(IJournalEntry.JournalFieldsEnum.eJobID, i)
                rs.Fields("JobClassID").Value = Value(IJournalEntry.JournalFieldsEnum.eJobClassID, i)
                rs.Fields("ItemID").Value = Value(IJournalEntry.JournalFieldsEnum.eItemID, i)
                rs.Fields("CostType").Value = CInt(Num(IJournalEntry.JournalFieldsEnum.eCostType, i))
                rs.Fields("TransMemo").Value = Value(IJournalEntry.JournalFieldsEnum.eMemo, i)
                rs.Fields("Units").Value = Num(IJournalEntry.JournalFieldsEnum.eUnits, i)
                rs.Fields("Cleared").Value = CInt(Num(IJournalEntry.JournalFieldsEnum.eCleared, i))
                rs.Fields("DocNum").Value = Value(IJournalEntry.JournalFieldsEnum.eDocNum, i)
                rs.Fields("AccrualType").Value = CInt(Num(IJournalEntry.JournalFieldsEnum.eAccrualType, i))
                rs.Fields("AccrualLinkEntryID").Value = Value(IJournalEntry.JournalFieldsEnum.eAccrualLinkEntryID, i)
                rs.Fields("AccrualVendor").Value = Value(IJournalEntry.JournalFieldsEnum.eAccrualVendor, i)
                rs.Fields("AccrualPaidAmount").Value = Num(IJournalEntry.JournalFieldsEnum.eAccrualPaidAmount, i)
                rs.Fields("DocAddress").Value = Value(IJournalEntry.JournalFieldsEnum.eDocAddress, i)
                rs.Fields("DiscountAmount").Value = Num(IJournalEntry.JournalFieldsEnum.eDiscountAmount, i)
                rs.Fields("DiscountTaken").Value = Num(IJournalEntry.JournalFieldsEnum.eDiscountTaken, i)
                rs.Fields("PayItemID").Value = Value(IJournalEntry.JournalFieldsEnum.ePayItemID, i)
                rs.Fields("PayRate").Value = Num(IJournalEntry.JournalFieldsEnum.ePayRate, i)
                rs.Fields("RelatedTransID").Value = Value(IJournalEntry.JournalFieldsEnum.eRelatedTransID, i)
                rs.Fields("WorkCompID").Value = Value(IJournalEntry.JournalFieldsEnum.eWorkCompID, i)
                rs.Fields("WorkCompRate").Value = Num(IJournalEntry.JournalFieldsEnum.eWorkCompRate, i)
                rs.Fields("TaxableAmount").Value = Num(IJournalEntry.JournalFieldsEnum.eTaxableAmount, i)
                rs.Fields("DepositCheckNo").Value = Value(IJournalEntry.JournalFieldsEnum.eDepositCheckNo, i)
                rs.Fields("DepositPayMethod").Value = Value(IJournalEntry.JournalFieldsEnum.eDepositPayMethod, i)
                ' These four dates are written only when the line holds a real date after
                ' 1/1/1962; otherwise the column keeps the new row's default. The column name is
                ' the enum name without its leading letter, so eDueDate writes DueDate.
                For Each f As IJournalEntry.JournalFieldsEnum In {IJournalEntry.JournalFieldsEnum.eDueDate, IJournalEntry.JournalFieldsEnum.eDiscountDate, IJournalEntry.JournalFieldsEnum.eClearedDate, IJournalEntry.JournalFieldsEnum.ePayPeriodEnding}
                    Dim o As Object = Nothing
                    If m_Lines(i).TryGetValue(f, o) AndAlso IsDate(o) AndAlso CDate(o) > #1/1/1962# Then rs.SetDateField(CDate(o), rs.Fields(f.ToString.Substring(1)))
                Next
                rs.Update()
            Next
            rs.Close()
            ' After the first successful save the object counts as editing, so CanBeVoided can
            ' turn True.
            m_bEditing = True
            Return True
        Catch ex As Exception
            ' Any database error becomes GeneralError, with the exception text as
            ' ErrorDescription.
            Fail(IJournalEntry.ErrorConditionsEnum.GeneralError, ex.Message)
            Return False
        End Try
    End Function

    Public Function HasTransactionChanged() As Boolean Implements IJournalEntry.HasTransactionChanged
        ' True for a transaction with no snapshot, or when the number of lines differs from the
        ' snapshot.
        Return m_Saved Is Nothing OrElse m_Saved.Count <> m_Lines.Count
    End Function

    Public Function HasAccountingChanged() As Boolean Implements IJournalEntry.HasAccountingChanged
        ' Apart from a change in line count, a line counts as changed only when its amount or
        ' account differs from the snapshot line at the same index; memo, job and other fields are
        ' not compared.
        If HasTransactionChanged() Then Return True
        For i As Integer = 0 To m_Lines.Count - 1
            Dim o As Object = Nothing
            ' Amounts are compared as numbers through Val, so a stored 100 and a typed "100.00"
            ' are equal.
            If Not m_Saved(i).TryGetValue(IJournalEntry.JournalFieldsEnum.eAmount, o) OrElse Val(o) <> Num(IJournalEntry.JournalFieldsEnum.eAmount, i) Then Return True
            If Not m_Saved(i).TryGetValue(IJournalEntry.JournalFieldsEnum.eAccountID, o) OrElse CStr(o) <> Value(IJournalEntry.JournalFieldsEnum.eAccountID, i) Then Return True
        Next
        Return False
    End Function
#End Region

#Region "Lookups"
    Private Function Lookup(ByVal Sql As String) As String
        Dim rs As New SolveTia.Recordset
        rs.Open(Sql, m_Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        ' Only the first column of the first row is used; no row gives "", which every caller
        ' treats as not found.
        Lookup = If(rs.EOF, "", rs.Fields(0).Value & "")
        rs.Close()
    End Function

    Public Function IDFromAccount(Account As String) As String Implements IJournalEntry.IDFromAccount
        Return Lookup("SELECT [AccountID] FROM [COA] WHERE [Account] = '" & SQLStr(Account) & "'")
    End Function

    Public Function AccountFromID(ID As String) As String Implements IJournalEntry.AccountFromID
        Return Lookup("SELECT [Account] FROM [COA] WHERE [AccountID] = '" & SQLStr(ID) & "'")
    End Function

    Public Function IDFromTerms(Terms As String) As String Implements IJournalEntry.IDFromTerms
        Return Lookup("SELECT [TermID] FROM [Terms] WHERE [Term] = '" & SQLStr(Terms) & "'")
    End Function

    Public Function IDFromJob(JobName As String) As String Implements IJournalEntry.IDFromJob
        Return Lookup("SELECT [JobID] FROM [Jobs] WHERE [Name] = '" & SQLStr(JobName) & "'")
    End Function

    Public Function IDFromJobClass(JobClass As String) As String Implements IJournalEntry.IDFromJobClass
        Return Lookup("SELECT [JobClassID] FROM [JobClass] WHERE [Name] = '" & SQLStr(JobClass) & "'")
    End Function

    Public Function AccrualVendor(AccountID As String) As String Implements IJournalEntry.AccrualVendor
        Return Lookup("SELECT [AccrualVendor] FROM [COA] WHERE [AccountID] = '" & SQLStr(AccountID) & "'")
    End Function

    ''' <summary>
    ''' The category of an account (COA.ID, the AcctCat it belongs to); eAccountCatError when the account is unknown.
    ''' </summary>
    Public Function AccountCategory(AccountID As String) As ILedger.AccountCategoryEnum Implements IJournalEntry.AccountCategory
        Dim szType As String = Lookup("SELECT [ID] FROM [COA] WHERE [AccountID] = '" & SQLStr(AccountID) & "'")
        ' An unknown account, or an ID that is zero or not numeric, gives eAccountCatError; an ID
        ' of "3" returns category value 3.
        If szType.Length = 0 OrElse Val(szType) = 0 Then Return ILedger.AccountCategoryEnum.eAccountCatError
        Return CInt(Val(szType))
    End Function

    Public Function ValidateSubAccount(ID As String) As Boolean Implements IJournalEntry.ValidateSubAccount
        ' True when no account names this ID as its parent, meaning the account has no
        ' sub-accounts.
        Return Lookup("SELECT [AccountID] FROM [COA] WHERE [ParentID] = '" & SQLStr(ID) & "'").Length = 0
    End Function

    ''' <summary>
    ''' True for an account the settings name (receivables, retained earnings, undeposited funds ...).
    ''' </summary>
    Public Function IsSystemAccount(ID As String) As Boolean Implements IJournalEntry.IsSystemAccount
        Dim szAccount As String = AccountFromID(ID)
        ' Without properties there are no settings to compare against, so the answer is False.
        If szAccount.Length = 0 OrElse m_objProperties Is Nothing Then Return False
        For Each p As ESCPropertiesBase.eProperties In {ESCPropertiesBase.eProperties.propDefRecAccount, ESCPropertiesBase.eProperties.propRetainedEarnings, ESCPropertiesBase.eProperties.propUndepositedFunds,
                                                       ESCPropertiesBase.eProperties.propNetProfitAccount, ESCPropertiesBase.eProperties.propDiscountsTaken}
            ' A setting may hold either the account text or its ID, so both are compared.
            If m_objProperties.Value(p) = szAccount OrElse m_objProperties.Value(p) = ID Then Return True
        Next
        Return False
    End Function

    Public Function IsUsedCheckNumber(AccountID As String, DocNum As String) As Boolean Implements IJournalEntry.IsUsedCheckNumber
        ' The current transaction is excluded, so saving a check again does not flag its own
        ' number; voided rows do not count.
        Return Lookup("SELECT [TransID] FROM [FinLedger] WHERE [AccountID] = '" & SQLStr(AccountID) & "' AND [DocNum] = '" & SQLStr(DocNum) & "' AND [TransID] <> '" & SQLStr(HeaderTransID) & "' AND [Voided] = 0").Length > 0
    End Function

    Public Function DoesBillExist(AccrualVendor As String, DocNum As String) As Boolean Implements IJournalEntry.DoesBillExist
        ' Voided transactions do not count, so the same vendor and document number can be used
        ' again after a void.
        Return Lookup("SELECT [TransID] FROM [FinLedger] WHERE [AccrualVendor] = '" & SQLStr(AccrualVendor) & "' AND [DocNum] = '" & SQLStr(DocNum) & "' AND [AccrualType] = 100 AND [Voided] = 0").Length > 0
    End Function

    ''' <summary>
    ''' The financial period (FinPeriod.PeriodID) that holds the date; "" when none does.
    ''' </summary>
    Public Function PeriodFromDate(TranDate As Date) As String Implements IJournalEntry.PeriodFromDate
        ' Both bounds are inclusive and the time of day is dropped, so a date equal to DateEnd
        ' still falls in that period; if periods overlap, the first row returned wins.
        Return Lookup("SELECT [PeriodID] FROM [FinPeriod] WHERE [DateBegin] <= " & ConvertADODate(m_Conn, TranDate.Date) & " AND [DateEnd] >= " & ConvertADODate(m_Conn, TranDate.Date))
    End Function

    ''' <summary>
    ''' After a payroll check is written: a declining-balance pay item's remaining limit (EmployeePay.LimitPerEmp)
    ''' goes down by what the check pays on it.
    ''' </summary>
    Public Sub UpdateDecliningBalances(ByVal Check As PayrollCalculateCheck)
        For Each e As PayrollEarning In Check.Earnings
            ' Math.Abs lets an earning of -75 lower the limit by 75, just as +75 does. The
            ' subquery limits the update to pay items whose LimitType is declining balance, and
            ' the parameters bind in the order of the question marks.
            ExecuteParams(m_Conn, "UPDATE [EmployeePay] SET [LimitPerEmp] = [LimitPerEmp] - ? WHERE [EmpNo] = ? AND [PayItemID] = ? AND [PayItemID] IN (SELECT [ItemID] FROM [PRPayItem] WHERE [LimitType] = ?)",
                          Math.Abs(e.Amount), Check.EmployeeNumber, e.PayItemID, CInt(PRLimitType.DecliningBalance))
        Next
    End Sub

    Public Function BeginDateFromPeriodID(Period As String) As Date Implements IJournalEntry.BeginDateFromPeriodID
        Dim s As String = Lookup("SELECT [DateBegin] FROM [FinPeriod] WHERE [PeriodID] = '" & SQLStr(Period) & "'")
        Return IIf(IsDate(s), CDate(s), Date.MinValue)
    End Function

    Public Function EndDateFromPeriodID(Period As String) As Date Implements IJournalEntry.EndDateFromPeriodID
        Dim s As String = Lookup("SELECT [DateEnd] FROM [FinPeriod] WHERE [PeriodID] = '" & SQLStr(Period) & "'")
        Return IIf(IsDate(s), CDate(s), Date.MinValue)
    End Function
#End Region

#Region "Name and value lists"
    ''' <summary>
    ''' Builds parallel name and value arrays from an enum: the prefix is cut off, then a space goes
    ''' between a lower-case letter and the capital after it. With prefix "eCleared", eClearedOpen
    ''' becomes "Open", and a remaining "OpenItem" would read "Open Item".
    ''' </summary>
    Private Shared Sub EnumPairs(ByVal EnumType As Type, ByVal Prefix As String, ByRef Names() As String, ByRef Values() As Integer)
        Dim n() As String = [Enum].GetNames(EnumType)
        ReDim Names(n.Length - 1)
        ReDim Values(n.Length - 1)
        For i As Integer = 0 To n.Length - 1
            Dim s As String = n(i)
            If Prefix.Length > 0 AndAlso s.StartsWith(Prefix) Then s = s.Substring(Prefix.Length)
            Names(i) = System.Text.RegularExpressions.Regex.Replace(s, "(?<=[a-z])(?=[A-Z])", " ")
            ' Values come from parsing each original name, so they are the enum's own numbers, not
            ' array positions.
            Values(i) = CInt([Enum].Parse(EnumType, n(i)))
        Next
    End Sub

    Public Sub ReturnCostTypeNameValuePairs(ByRef Names() As String, ByRef Values() As Integer) Implements IJournalEntry.ReturnCostTypeNameValuePairs
        EnumPairs(GetType(IJournalEntry.CostTypeEnum), "eType", Names, Values)
    End Sub

    Public Sub ReturnClearedNameValuePairs(ByRef Names() As String, ByRef Values() As Integer) Implements IJournalEntry.ReturnClearedNameValuePairs
        EnumPairs(GetType(IJournalEntry.ClearedEnum), "eCleared", Names, Values)
    End Sub

    Public Sub ReturnJobStatusNameValuePairs(ByRef Names() As String, ByRef Values() As Integer) Implements IJournalEntry.ReturnJobStatusNameValuePairs
        EnumPairs(GetType(modJobEnum.JobStatusEnum), "eStatus", Names, Values)
    End Sub

    Public Sub ReturnSourceNameValuePairs(ByRef Names() As String, ByRef Values() As Integer) Implements IJournalEntry.ReturnSourceNameValuePairs
        EnumPairs(GetType(ILedger.GLSourceEnum), "eSource", Names, Values)
    End Sub

    Public Sub ReturnTransTypeNameValuePairs(ByRef Names() As String, ByRef Values() As Integer) Implements IJournalEntry.ReturnTransTypeNameValuePairs
        ' The one-letter prefix "e" strips only the leading letter, so eGeneral is shown as
        ' "General".
        EnumPairs(GetType(IJournalEntry.TransTypeEnum), "e", Names, Values)
    End Sub

    Public Sub ReturnAccountCatNameValuePairs(ByRef Names() As String, ByRef Values() As Integer) Implements IJournalEntry.ReturnAccountCatNameValuePairs
        EnumPairs(GetType(ILedger.AccountCategoryEnum), "eAccountCat", Names, Values)
    End Sub

    Public Sub ReturnPRRptTypeNameValuePairs(ByRef Names() As String, ByRef Values() As Integer) Implements IJournalEntry.ReturnPRRptTypeNameValuePairs
        ' An empty prefix keeps the member names whole; only the spacing between words is added.
        EnumPairs(GetType(SolveTia.Models.PayrollEarningModel.PRReportingType), "", Names, Values)
    End Sub

    Public Sub ReturnPRTypeSubNameValuePairs(ByRef Names() As String, ByRef values() As Integer) Implements IJournalEntry.ReturnPRTypeSubNameValuePairs
        EnumPairs(GetType(modPayrollEnum.PRPayTypeSub), "", Names, values)
    End Sub

    ''' <summary>
    ''' The unemployment reporting types, as SolveTia's report filter lists them (FUTA and SUI).
    ''' </summary>
    Public Sub ReturnPRRptTypeUnemployment(ByRef Names() As String, ByRef Values() As Integer) Implements IJournalEntry.ReturnPRRptTypeUnemployment
        ' Only these two types are listed, in this order; underscores in their names become spaces
        ' in the displayed text.
        Dim lst As New List(Of SolveTia.Models.PayrollEarningModel.PRReportingType) From {SolveTia.Models.PayrollEarningModel.PRReportingType.FUTA, SolveTia.Models.PayrollEarningModel.PRReportingType.CoPaidSUI}
        ReDim Names(lst.Count - 1)
        ReDim Values(lst.Count - 1)
        For i As Integer = 0 To lst.Count - 1
            Names(i) = lst(i).ToString.Replace("_", " ")
            Values(i) = CInt(lst(i))
        Next
    End Sub
#End Region
End Class
