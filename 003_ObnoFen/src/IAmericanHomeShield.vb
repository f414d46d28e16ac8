' Contract for fetching, counting and processing e-mails, configured through connection,
' properties, logon and delete-flag properties, with a read-only ErrorMessage for failures.
Option Strict Off
Option Explicit On
Imports System.DateTime
Public Interface IAmericanHomeShield
	
	Property ConnectionObject() As SolveTia.DatabaseConnection
	
	Property PropertiesObject() As ESCProperties
	
	Property LogonDate() As Date
	
	Property LogonName() As String
	
	ReadOnly Property ErrorMessage() As String
	
	Property DeleteEmails() As Boolean

	
	
	Sub Dispose()
	
	
	Function GetEmailCount() As Integer
	
	Function GetEmails() As Boolean
	
	
	
	
	
	Function ProcessEmails() As Boolean
	
	Sub Close()
End Interface
