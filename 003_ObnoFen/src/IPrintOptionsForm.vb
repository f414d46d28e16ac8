''' <summary>
''' Takes the properties object ByVal, where most sibling contracts take it ByRef.
''' </summary>
Public Interface IPrintOptionsForm

    'Sets the form's properties object
	Sub SetPropertiesObject(ByVal objProp As ESCProperties)
	

	'Shows the form
	Sub ShowForm()

    'Disposes of the form
	Sub Dispose()
	
End Interface
