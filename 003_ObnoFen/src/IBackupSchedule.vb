' Holds connection, server and database settings, with a form to show and a Boolean backup-active
' query.
Option Strict Off
Option Explicit On

Public Interface IBackupSchedule
	
	
	Property ConnectionObject() As SolveTia.DatabaseConnection
	
	Property Server() As String
	
	Property Database() As String
	
	Sub ShowForm()
	
	Function IsBackupActive() As Boolean
	
End Interface
