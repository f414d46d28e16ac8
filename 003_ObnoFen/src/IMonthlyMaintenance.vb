' Monthly-maintenance form contract with a settable connection, properties and logon date.
Option Strict Off
Option Explicit On

Public Interface IMonthlyMaintenance

	Property ConnectionObject() As SolveTia.DatabaseConnection
	Property PropertiesObject() As ESCProperties
	Property LogonDate() As Date
    Sub ShowForm()

End Interface
