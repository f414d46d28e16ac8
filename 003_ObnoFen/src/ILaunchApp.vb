' A single Launch call that takes a file string and returns a Boolean.
Option Strict Off
Option Explicit On

Public Interface ILaunchApp
	Function Launch(ByVal File As String) As Boolean
End Interface
