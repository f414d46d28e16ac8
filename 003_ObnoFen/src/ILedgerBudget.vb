' Budget dialog shown in one call with a connection and a user name.
Option Strict Off
Option Explicit On

Public Interface ILedgerBudget
	Sub ShowDialog(ByRef Connection As SolveTia.DatabaseConnection, CurrentUser As String)
End Interface
