''' <summary>
''' AddNew and Modify take a connection themselves, besides the one passed to SetConnectionObject.
''' </summary>
Public Interface IServiceRequests

    'Procedure to show the dialog
    Function ShowDialog() As Boolean

    'Procedure to set connection object
    Sub SetConnectionObject(ByVal objConn As SolveTia.DatabaseConnection)

    'Procedure to add a new service request
    Sub AddNew(ByVal objConn As SolveTia.DatabaseConnection)

    'Procedure to modify an existing service request
    Sub Modify(ByVal objConn As SolveTia.DatabaseConnection, ByVal szCode As String)
	
End Interface
