' Open-period dialog shown in one call with connection, properties and user.
Option Strict Off
Option Explicit On


Public Interface ILedgerOpenPeriod

	Sub ShowDialog(ByRef Connection As SolveTia.DatabaseConnection, ByRef PropertiesObject As ESCProperties, User As String)

End Interface
