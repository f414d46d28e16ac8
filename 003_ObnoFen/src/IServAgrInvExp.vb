''' <summary>
''' ShowForm returns nothing, so this contract gives no cancel result.
''' </summary>
Public Interface IServAgrInvExp
	
    Property Notes() As String          'Notes to appear on fill form
    Sub DisableFillCodes()              'Disables fill in code if set to assigned
	Sub ShowForm()                     'Shows the form
    Sub Dispose()						'Disposes of the form objects
	
End Interface
