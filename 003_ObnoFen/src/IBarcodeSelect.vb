' Dialog contract returning a Boolean, with a settable Integer selection and a read-only Cancelled
' flag.
Option Strict Off
Option Explicit On

Public Interface IBarcodeSelect
	
	Property Selected() As Integer
	
	ReadOnly Property Cancelled() As Boolean
	
	Function ShowDialog() As Boolean
	
End Interface
