' A single ShowForm call that returns an Integer to the caller.
Option Strict Off
Option Explicit On

Public Interface IOpenFirstTime
	Function ShowForm() As Integer
End Interface
