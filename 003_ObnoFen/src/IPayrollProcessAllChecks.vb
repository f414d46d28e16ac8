''' <summary>
''' Process returns nothing, so this contract gives callers no success flag and no error text.
''' </summary>
Public Interface IPayrollProcessAllChecks


    'Procedure to set connection object
	Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)

    'Procedure to set properties object
	Sub SetProperties(ByRef Prop As ESCProperties)

    'Procedure to set/get logon name
	Property LoginID() As String

	'Procedure to set/get current username
	Property CurrentUser() As String

    'Procedure to run the processing
	Sub Process()
	
End Interface
