' Check-writing dialog contract. SetAccount takes an account, EditTransaction takes an existing
' transaction ID, SetJournalObject takes a JournalEntry, and LastSavedTransaction is read-only.
Option Strict Off
Option Explicit On
Imports System.ComponentModel

Public Interface ILedgerWriteCheck

	Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
	Sub EditTransaction(TransID As String, RecallVoided As Boolean)
	Sub SetProperties(ByRef Prop As ESCProperties)
	Sub SetAccount(Account As String)
	Property CurrentUser() As String
	ReadOnly Property LastSavedTransaction() As String
	Sub ShowDialog()
	Sub SetJournalObject(ByRef JournalObj As JournalEntry)
	Property LogonDate() As Date

End Interface
