Public Interface ITermsForm

    'Procedure to set the connection object
	Sub SetConnection(ByRef obj As SolveTia.DatabaseConnection)

    'Procedure to set the properties object
	Sub SetProperties(ByRef obj As ESCProperties)

    'Sets things up for a new terms
	Function AddNew() As Boolean
	
    'Modifies an existing terms
	Function Modify(ByVal TermID As String) As Boolean


	
	''' <summary>
	''' Both values are read-only, and callers read them after AddNew or Modify.
	''' </summary>
	ReadOnly Property SelectedTerms() As String
	ReadOnly Property SelectedTermsID() As String
	
End Interface
