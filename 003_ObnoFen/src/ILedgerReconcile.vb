' Reconciliation dialog contract with a settable account, statement date, beginning and ending
' balances, connection, properties and user.
Option Strict Off
Option Explicit On


Public Interface ILedgerReconcile

	Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
	Sub SetProperties(ByRef Prop As ESCProperties)
	Property Account() As String
	Property StatementDate() As Date
	Property BeginningBalance() As Double
	Property EndingBalance() As Double
	Sub ShowDialog()
	Property CurrentUser() As String

End Interface
