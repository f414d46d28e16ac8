' Form contract given a connection by reference and a properties object by value, returning a
' Boolean from ShowForm.
Option Strict Off
Option Explicit On

Public Interface ICustomFormsPayrollPrint
	
	Sub SetConnection(ByRef obj As SolveTia.DatabaseConnection)
	
	Sub SetPropertiesObject(ByVal PropObj As ESCProperties)
	
	Function ShowForm() As Boolean
	Sub Dispose()

End Interface
