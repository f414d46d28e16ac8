' Export dialog contract given a connection and tables added one at a time.
Option Strict Off
Option Explicit On
Public Interface IExportFiletoAscii
	Sub AddTable(ByVal szTable As String)

	Sub SetConnectionObject(ByVal objConn As SolveTia.DatabaseConnection)

	Function ShowDialog() As Boolean

End Interface
