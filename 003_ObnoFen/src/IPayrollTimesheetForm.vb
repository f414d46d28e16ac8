''' <summary>
''' Both entry points take the connection, properties and user directly. ShowDialog starts a new
''' time sheet, and Modify opens the one with the given ID.
''' </summary>
Public Interface IPayrollTimesheetForm

    'Shows the form for a new time sheet
	Sub ShowDialog(ByRef Conn As SolveTia.DatabaseConnection, ByRef Prop As ESCProperties, ByVal User As String)

    'Shows the form for an existing time sheet
	Sub Modify(ByRef Conn As SolveTia.DatabaseConnection, ByRef Prop As ESCProperties, ByVal ID As String, ByVal User As String)

    'Indicates whether the user cancelled
	ReadOnly Property Cancelled() As Boolean
	
End Interface
