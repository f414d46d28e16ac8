''' <summary>
''' Declares a dialog opened with connection, properties and logon details, plus ExtLoad taking a
''' customer.
''' </summary>
Public Interface IReceivableCancel
	
	Function ShowDialog(ByVal objConn As SolveTia.DatabaseConnection, ByVal objProperties As ESCProperties, ByVal szLogonName As String, ByVal szLogonDate As String) As Boolean

	Sub ExtLoad(ByRef szCust As String)
	
End Interface
