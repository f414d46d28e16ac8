' Custom-label form contract: connection and properties setters, a Boolean ShowDialog, and
' Dispose.
Option Strict Off
Option Explicit On

Public Interface ILabelsCustomForm

	Sub SetConnection(objConn As SolveTia.DatabaseConnection)
	Sub SetProperties(objProp As ESCProperties)
	Function ShowDialog() As Boolean
	Sub Dispose()

End Interface
