''' <summary>
''' The resulting account comes back through ReturnAcct, and the Boolean says whether validation
''' passed.
''' </summary>
Public Interface IValidateAccount

    'Sets the connection object
	Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)

    'Validate account
	Function ValidateAccount(ByVal Acct As String, ByVal xxok As Boolean, ByVal Dept As String, ByRef ReturnAcct As String) As Boolean
	
End Interface
