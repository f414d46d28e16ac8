' Opens the ledger entry form for a payables bill, a bank or card entry, or a written check. The
' caller sets the connection, properties, user, date and account or journal object first, then
' calls ShowDialog for a new entry or EditTransaction for a stored one. Both calls go through
' ShowEntry, which copies the shared fields onto a new frmLedgerJournalEntry, shows it modally and
' keeps the ID it reports as last saved. Values are copied only when the form is shown, so setters
' called later affect only the next showing. Of the three classes, only PayablesVendorBill passes
' the form's Memorized event on to its own callers.
Option Strict Off
Option Explicit On

''' <summary>
''' What the entry classes of the register and the journal list share: the connection, user and
''' date handed on to frmLedgerJournalEntry, which they show for a new entry (ShowDialog) or a
''' stored one (EditTransaction).
''' </summary>
Public MustInherit Class LedgerEntryBase
    ''' <summary>
    ''' Every field below is only copied onto the form by ShowEntry. A SetConnection or
    ''' SetProperties call made after a dialog has opened does not reach that dialog.
    ''' </summary>
    Protected m_Conn As SolveTia.DatabaseConnection
    Protected m_Prop As ESCProperties
    Protected m_szUser As String = ""
    Protected m_LogonDate As Date = Now.Date
    ''' <summary>
    ''' Filled after each dialog closes, from the form's LastSavedTransaction.
    ''' </summary>
    Protected m_szLastSaved As String = ""
    Protected m_szAccount As String = ""
    ''' <summary>
    ''' Each subclass constructor replaces this default, and the value goes to the form as
    ''' TransType.
    ''' </summary>
    Protected m_eType As IJournalEntry.TransTypeEnum = IJournalEntry.TransTypeEnum.eGeneral
    ''' <summary>
    ''' When it is set, the form is handed this prepared journal instead of starting empty.
    ''' </summary>
    Protected m_objJournal As IJournalEntry
    ''' <summary>
    ''' Only PayablesVendorBill exposes a setter, so the bank and check entries always pass True.
    ''' </summary>
    Protected m_bUpdateOnSave As Boolean = True

    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
        m_Conn = Conn
    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Prop = Prop
    End Sub

    Public Property CurrentUser() As String
        Get
            Return m_szUser
        End Get
        Set(ByVal Value As String)
            m_szUser = Value
        End Set
    End Property

    Public Property LogonDate() As Date
        Get
            Return m_LogonDate
        End Get
        Set(ByVal Value As Date)
            m_LogonDate = Value
        End Set
    End Property

    Public ReadOnly Property LastSavedTransaction() As String
        Get
            Return m_szLastSaved
        End Get
    End Property

    ''' <summary>
    ''' Handler for the form's Memorized event, which does nothing here. A subclass overrides it to
    ''' pass the memorized ID on.
    ''' </summary>
    Protected Overridable Sub OnMemorized(ByVal ID As String)
    End Sub

    ''' <summary>Shows the entry form, for the stored transaction TransID when it is not empty.</summary>
    Protected Sub ShowEntry(ByVal TransID As String, ByVal RecallVoided As Boolean)
        ' The order matters: type, account and journal are set before EditTransaction loads the
        ' stored entry. The handler is attached before the modal ShowDialog. LastSavedTransaction
        ' is read before Dispose releases the form.
        Dim frm As New frmLedgerJournalEntry
        With frm
            .SetConnection(m_Conn)
            .SetProperties(m_Prop)
            .CurrentUser = m_szUser
            .LogonDate = m_LogonDate
            .UpdateOnSave = m_bUpdateOnSave
            .TransType = m_eType
            .Account = m_szAccount
            If Not m_objJournal Is Nothing Then .SetJournalObject(m_objJournal)
            ' An empty TransID means a new entry, and RecallVoided is then ignored.
            If TransID.Length > 0 Then .EditTransaction(TransID, RecallVoided)
            AddHandler .Memorized, AddressOf OnMemorized
            .ShowDialog()
            ' Read after the dialog closes; this is the only result passed back to the caller.
            m_szLastSaved = .LastSavedTransaction
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Only drops the journal reference; the form itself is already disposed in ShowEntry.
    ''' </summary>
    Public Sub Dispose()
        m_objJournal = Nothing
    End Sub
End Class

''' <summary>A vendor bill or credit of the payables ledger.</summary>
Public Class PayablesVendorBill
    Inherits LedgerEntryBase

    Public Event Memorized As Memorized

    Public Sub New()
        m_eType = IJournalEntry.TransTypeEnum.eAPBill
    End Sub

    Public Property UpdateOnSave() As Boolean
        Get
            Return m_bUpdateOnSave
        End Get
        Set(ByVal Value As Boolean)
            m_bUpdateOnSave = Value
        End Set
    End Property

    ''' <summary>A bill built by the caller (line 0 the vendor's payable), shown to be checked and saved.</summary>
    Public Sub SetJournalObject(ByRef JournalObj As IJournalEntry)
        m_objJournal = JournalObj
        ' The entry type comes from the journal's header, replacing eAPBill, so the form opens in
        ' the type of the bill or credit that was built.
        m_eType = JournalObj.HeaderTransType
    End Sub

    Public Sub ShowDialog()
        ShowEntry("", False)
    End Sub

    Public Sub EditTransaction(ByVal TransID As String, ByVal RecallVoided As Boolean)
        ShowEntry(TransID, RecallVoided)
    End Sub

    Protected Overrides Sub OnMemorized(ByVal ID As String)
        RaiseEvent Memorized(ID)
    End Sub
End Class

''' <summary>A deposit, fee, interest or card entry of a bank or card account.</summary>
Public Class LedgerBankEntry
    Inherits LedgerEntryBase
    Implements ILedgerBankEntry

    Public Sub New()
        ' Defaults to a deposit; set BankEntryType before showing to open another kind of bank or
        ' card entry.
        m_eType = IJournalEntry.TransTypeEnum.eCashDeposit
    End Sub

    Public Property BankEntryType() As IJournalEntry.TransTypeEnum Implements ILedgerBankEntry.BankEntryType
        Get
            Return m_eType
        End Get
        Set(ByVal Value As IJournalEntry.TransTypeEnum)
            m_eType = Value
        End Set
    End Property

    Public Property Account() As String Implements ILedgerBankEntry.Account
        Get
            Return m_szAccount
        End Get
        Set(ByVal Value As String)
            m_szAccount = Value
        End Set
    End Property

    ''' <summary>
    ''' These private members implement the interface by delegating to the base. Callers that hold
    ''' an ILedgerBankEntry therefore reach the same shared fields.
    ''' </summary>
    Private Sub SetConnectionI(ByRef Conn As SolveTia.DatabaseConnection) Implements ILedgerBankEntry.SetConnection
        SetConnection(Conn)
    End Sub

    Private Sub SetPropertiesI(ByRef Prop As ESCProperties) Implements ILedgerBankEntry.SetProperties
        SetProperties(Prop)
    End Sub

    Private Property CurrentUserI() As String Implements ILedgerBankEntry.CurrentUser
        Get
            Return CurrentUser
        End Get
        Set(ByVal Value As String)
            CurrentUser = Value
        End Set
    End Property

    Private Property LogonDateI() As Date Implements ILedgerBankEntry.LogonDate
        Get
            Return LogonDate
        End Get
        Set(ByVal Value As Date)
            LogonDate = Value
        End Set
    End Property

    Private ReadOnly Property LastSavedTransactionI() As String Implements ILedgerBankEntry.LastSavedTransaction
        Get
            Return LastSavedTransaction
        End Get
    End Property

    Public Sub EditTransaction(ByVal TransID As String, ByVal RecallVoided As Boolean) Implements ILedgerBankEntry.EditTransaction
        ShowEntry(TransID, RecallVoided)
    End Sub

    Public Sub ShowDialog() Implements ILedgerBankEntry.ShowDialog
        ShowEntry("", False)
    End Sub

    Public Sub SetJournalObject(ByRef JournalObj As JournalEntry) Implements ILedgerBankEntry.SetJournalObject
        ' Unlike PayablesVendorBill, the entry type is not taken from the journal here, so
        ' BankEntryType decides it.
        m_objJournal = JournalObj
    End Sub
End Class

''' <summary>A check written from a bank account.</summary>
Public Class LedgerWriteCheck
    Inherits LedgerEntryBase
    Implements ILedgerWriteCheck

    Public Sub New()
        ' The write-check form always opens as a cash check, since this class has no setter for
        ' the type.
        m_eType = IJournalEntry.TransTypeEnum.eCashCheck
    End Sub

    Public Sub SetAccount(ByVal Account As String) Implements ILedgerWriteCheck.SetAccount
        m_szAccount = Account
    End Sub

    ''' <summary>
    ''' Delegates the interface members to the base in the same way as LedgerBankEntry.
    ''' </summary>
    Private Sub SetConnectionI(ByRef Conn As SolveTia.DatabaseConnection) Implements ILedgerWriteCheck.SetConnection
        SetConnection(Conn)
    End Sub

    Private Sub SetPropertiesI(ByRef Prop As ESCProperties) Implements ILedgerWriteCheck.SetProperties
        SetProperties(Prop)
    End Sub

    Private Property CurrentUserI() As String Implements ILedgerWriteCheck.CurrentUser
        Get
            Return CurrentUser
        End Get
        Set(ByVal Value As String)
            CurrentUser = Value
        End Set
    End Property

    Private Property LogonDateI() As Date Implements ILedgerWriteCheck.LogonDate
        Get
            Return LogonDate
        End Get
        Set(ByVal Value As Date)
            LogonDate = Value
        End Set
    End Property

    Private ReadOnly Property LastSavedTransactionI() As String Implements ILedgerWriteCheck.LastSavedTransaction
        Get
            Return LastSavedTransaction
        End Get
    End Property

    Public Sub EditTransaction(ByVal TransID As String, ByVal RecallVoided As Boolean) Implements ILedgerWriteCheck.EditTransaction
        ShowEntry(TransID, RecallVoided)
    End Sub

    Public Sub ShowDialog() Implements ILedgerWriteCheck.ShowDialog
        ShowEntry("", False)
    End Sub

    Public Sub SetJournalObject(ByRef JournalObj As JournalEntry) Implements ILedgerWriteCheck.SetJournalObject
        m_objJournal = JournalObj
    End Sub
End Class
