''' <summary>
''' AddNew or Modify prepares the form, and ShowForm displays it.
''' </summary>
Public Interface IRecPayMethods

    'Sets the properties object for the class
	Sub SetProperties(ByRef obj As ESCProperties)

    'Sets things up for adding a new code
	Sub AddNew()
	
    'Modifies an existing pay method
	Sub Modify(ByVal szPayMethod As String)

    'Shows the form
	Sub ShowForm()

    'Disposes of the form's objects
	Sub Dispose()
	
End Interface
