' Dialog contract that receives connection and properties objects and a company object typed only
' as Object, and returns a Boolean.
Option Strict Off
Option Explicit On 
Public Interface IBackupOnServer
	
	Sub SetConnectionObject(ByRef obj As SolveTia.DatabaseConnection)
	
	Sub SetPropertiesObject(ByRef obj As ESCProperties)
	Sub SetCompanyObject(ByRef objCompany As Object)
	Function ShowDialog() As Boolean
	
End Interface
