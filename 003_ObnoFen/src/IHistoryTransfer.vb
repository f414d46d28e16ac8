' Dialog contract given connection and properties objects by value and returning a Boolean.
Option Strict Off
Option Explicit On

Public Interface IHistoryTransfer
	
	
	Sub SetConnectionObject(ByVal objConn As SolveTia.DatabaseConnection)
	
	Sub SetPropertiesObject(ByVal objProperties As ESCProperties)
	
	
	Function ShowDialog() As Boolean
End Interface
