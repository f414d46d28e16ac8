' Export dialog contract given a connection and write-only table and file names.
Option Strict Off
Option Explicit On

Public Interface IExportFile
	Sub SetConnectionObject(ByVal objConn As SolveTia.DatabaseConnection)
	WriteOnly Property TableName() As String
	WriteOnly Property Filename() As String
	Function ShowDialog() As Boolean
End Interface
