''' <summary>
''' Alter applies Sort and Filter to dtData and returns a DataView. dtData is typed Object.
''' </summary>
Public Interface IReportAlter

    'Procedure to set connection object
    Sub SetConnection(ByRef ConnObj As SolveTia.DatabaseConnection)

    'Set the sort order
    Property Sort() As String
	
    'Set the filter
    Property Filter() As String
	
	'Process the report
	Function Alter(ByRef dtData As Object) As DataView
	
End Interface
