' Form contract configured with a connection, a table name, a field count and a warning string.
Option Strict Off
Option Explicit On

Public Interface ICustomDefine
	
	
	
	
	
	Property ConnectionObject() As SolveTia.DatabaseConnection
	
	Property TableName() As String
	
	Property FieldCount() As Integer
	
	Property Warning() As String
	
	Sub ShowForm()
	
	Sub Dispose()
	
End Interface
