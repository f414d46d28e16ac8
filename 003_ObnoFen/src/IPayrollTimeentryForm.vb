''' <summary>
''' Properties and user are passed on each AddNew or Modify call. This contract has no separate
''' setters for them.
''' </summary>
Public Interface IPayrollTimeentryForm


    'Sets things up for a new time slip
	Sub AddNew(ByRef Prop As ESCProperties, ByVal User As String)

    'Modifies an existing time slip
	Sub Modify(ByRef Prop As ESCProperties, ByVal ID As String, ByVal User As String)


	'Returns whether the user cancelled the form
	ReadOnly Property Cancelled() As Boolean
	
End Interface
