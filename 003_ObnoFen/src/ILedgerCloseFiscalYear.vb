' Close-fiscal-year dialog shown in one call with connection, properties and user.
Option Strict Off
Option Explicit On


Public Interface ILedgerCloseFiscalYear

	Sub ShowDialog(ByRef Conn As SolveTia.DatabaseConnection, ByRef Prop As ESCProperties, UserName As String)

End Interface
