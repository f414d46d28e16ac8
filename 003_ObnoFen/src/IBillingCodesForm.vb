' Form contract for adding a code, or for modifying or loading one named by a string, configured
' through SetProperties.
Option Strict Off
Option Explicit On

Public Interface IBillingCodesForm
	
	Sub SetProperties(ByRef obj As ESCProperties)
	
	
	Sub AddNew()
	
	
	Sub Modify(ByVal szCode As String)
	
	
	
	
	Sub ExtLoad(ByVal szBillingCode As String)
	
	Sub Dispose()
	
	Sub ShowForm()
	
End Interface
