' Payroll-stub printing dialog contract: connection, properties, current user and ShowDialog.
Option Strict Off
Option Explicit On

Public Interface ILedgerPrintPayrollStubs

	Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
	Sub SetProperties(ByRef Prop As ESCProperties)
	Property CurrentUser() As String
	Sub ShowDialog()

End Interface
