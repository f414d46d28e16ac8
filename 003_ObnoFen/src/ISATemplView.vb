Public Interface ISATemplView
	
	''' <summary>
	''' ShowForm returns nothing. The text to show goes in through SetDisplay.
	''' </summary>
	Sub ShowForm()
	
	Sub Dispose()
	
    'Sets the information to display
	Sub SetDisplay(ByVal szDisplay As String)
	
End Interface
