' Preview form whose ShowForm takes a connection ByRef and returns an Integer.
Option Strict Off
Option Explicit On

Public Interface ILeadGenPreview

	Function ShowForm(ByRef Conn As SolveTia.DatabaseConnection) As Integer

End Interface
