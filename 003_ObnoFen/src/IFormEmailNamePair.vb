' Dialog contract with a settable caption, an editable e-mail name and address, and a Cancelled
' flag.
Option Strict Off
Option Explicit On

Public Interface IFormEmailNamePair
	
    Sub SetCaption(ByVal Caption As String)

    Sub ShowDialog()
	
	Property EmailName() As String
	

	Property EmailAddress() As String
	
	ReadOnly Property Cancelled() As Boolean
		

End Interface
