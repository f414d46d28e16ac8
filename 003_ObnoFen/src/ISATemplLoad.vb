''' <summary>
''' Cancelled and SelName are read-only results of ShowForm.
''' </summary>
Public Interface ISATemplLoad
	Function ShowForm() As Boolean
	Sub Dispose()

    'Procedure to set the properties object
	Sub SetProperties(ByRef obj As ESCProperties)
	ReadOnly Property Cancelled() As Boolean
	ReadOnly Property SelName() As String
End Interface
