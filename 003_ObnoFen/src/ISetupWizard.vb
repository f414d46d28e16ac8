Public Interface ISetupWizard
    
	Property Version() As String
	Function ShowForm() As Boolean
	''' <summary>
	''' CreateDatabase returns False on failure and leaves the text in ErrorDescription.
	''' </summary>
	Sub SetCompanyObject(ByRef objCompany As WelnoRix)

    'Procedure to create the database
	Function CreateDatabase(ByVal szDatabase As String, ByVal szServer As String, ByVal szUser As String, ByVal szPassword As String, ByVal szProtocol As String, ByVal bWindowsAuthenticate As Boolean, Optional ByVal AppendConnectionStr As String = "") As Boolean

    'Returns the last error, if any
	ReadOnly Property ErrorDescription() As String
	
End Interface
