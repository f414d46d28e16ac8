Public Interface IPicturesProperties

    'Set the system path
    Property SysPath() As String
	
	''' <summary>
	''' ShowDialog returns nothing, so this contract exposes no cancel or result flag.
	''' </summary>
	Sub ShowDialog()
	
End Interface
