' Contract for a text prompt: Setup takes label and default, Show returns a Boolean.
Option Strict Off
Option Explicit On

Public Interface IInputForm

	Sub Setup(ByRef sendlabel As String, ByRef senddefault As String)

	ReadOnly Property Text As String
	Function Show() As Boolean

End Interface
