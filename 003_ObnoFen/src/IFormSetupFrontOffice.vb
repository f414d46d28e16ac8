' Form contract with a properties object, a Show method and a read-only Cancelled flag.
Option Strict Off
Option Explicit On

Public Interface IFormSetupFrontOffice
	
	Sub Show()
	
	ReadOnly Property Cancelled() As Boolean
	Property PropertiesObject() As ESCProperties
	
End Interface
