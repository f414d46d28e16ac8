Public Interface IValidateForm

    'Logon name
	Property LogonName() As String
	''' <summary>
	''' LogonPassword and LogonDate can be set and read, like LogonName.
	''' </summary>
	Property LogonPassword() As String
	Property LogonDate() As Date

    'Sets the form caption
	Sub SetCaption(ByVal st As String)

    'Shows the dialog
	Function ShowDialog() As Boolean
	
End Interface
