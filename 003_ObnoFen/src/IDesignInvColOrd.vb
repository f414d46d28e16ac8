' Collects column field names, shows a form, and returns field names by position.
Option Strict Off
Option Explicit On

Public Interface IDesignInvColOrd
	
	Sub AddColumn(ByVal FieldName As String)
	
	Function FieldName(ByVal count As Integer) As String
	
	Function ShowForm() As Boolean
End Interface
