' Multi-check printing dialog contract with a default account ID and a Collection of selected IDs
' passed ByRef.
Option Strict Off
Option Explicit On


Public Interface ILedgerPrintMultiChecks

	Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
	Sub SetProperties(ByRef Prop As ESCProperties)
	Property CurrentUser() As String
    Sub ShowDialog()
    Sub SetDefaultAccount(AccountID As String)
    Sub SetSelectedIDs(ByRef SelectIDs As Collection)

End Interface
