' Collects column names with visibility flags, shows a form, and reports visibility by position.
Option Strict Off
Option Explicit On

Public Interface IDesignInvColVis
	
    Function ShowForm() As Boolean
    Sub AddColumn(ByVal FieldName As String, ByVal Visible As Boolean)
	
	Function IsVisible(ByVal count As Integer) As Boolean
End Interface
