' Bank-entry dialog contract. BankEntryType takes an IJournalEntry.TransTypeEnum, EditTransaction
' takes a transaction ID, SetJournalObject takes a JournalEntry, and LastSavedTransaction is
' read-only.
Option Strict Off
Option Explicit On
Public Interface ILedgerBankEntry

	Property BankEntryType() As IJournalEntry.TransTypeEnum
	Property Account() As String
	Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
	Sub SetProperties(ByRef Prop As ESCProperties)
	Property CurrentUser() As String
	ReadOnly Property LastSavedTransaction() As String
	Sub EditTransaction(TransID As String, RecallVoided As Boolean)
	Sub ShowDialog()
	Sub SetJournalObject(ByRef JournalObj As JournalEntry)
	Property LogonDate() As Date

End Interface
