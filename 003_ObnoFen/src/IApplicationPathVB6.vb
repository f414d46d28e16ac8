' Exposes a single read-only Path string to implementers.
Option Strict Off
Option Explicit On

Public Interface IApplicationPathVB6
	ReadOnly Property Path() As String
		
End Interface
