' Dialog contract that receives a connection by value and shows a dialog.
Option Strict Off
Option Explicit On
Imports System.DateTime
Public Interface IEDBViewMsg
	
	
	
	Sub SetConnectionObject(ByVal objConn As SolveTia.DatabaseConnection)
	
	
	
	Sub ShowDialog()
	
End Interface
