' Search contract taking a connection by reference and returning a String.
Option Strict Off
Option Explicit On

Public Interface IEmployeeSearch
	
    Function Show(ByRef Conn As SolveTia.DatabaseConnection) As String
	
End Interface
