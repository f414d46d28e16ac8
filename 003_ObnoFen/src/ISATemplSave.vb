''' <summary>
''' Works like the load contract, with SelDesc added for the description.
''' </summary>
Public Interface ISATemplSave
	Function ShowForm() As Boolean
	Sub Dispose()

    'Procedure to set the properties object
	Sub SetProperties(ByRef obj As ESCProperties)

	ReadOnly Property Cancelled() As Boolean
	ReadOnly Property SelName() As String
	ReadOnly Property SelDesc() As String

	
End Interface
