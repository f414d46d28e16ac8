''' <summary>
''' The current user is passed along with the connection, not through a separate property. ShowForm
''' reports its outcome as a Boolean.
''' </summary>
Public Interface IPayrollTimeEntryFlow

    'Sets connection object
	Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection, ByVal CurrentUser As String)

    'Sets properties object
	Sub SetProperties(ByRef Prop As ESCProperties)

    'Connects to the QB object
	Sub SetQuickbooksObject(ByRef QBObject As QBInterface)

    'Connects to the PT object
	Sub SetPeachtreeObject(ByRef PTObject As PeachtreeInt)

	'Sets the start date
	Property StartDate() As Date

	'Sets the end date
	Property EndDate() As Date

	'Shows the form
	Function ShowForm() As Boolean

	'Disposes of the form
	Sub Dispose()
	
End Interface
