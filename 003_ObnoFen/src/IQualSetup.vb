''' <summary>
''' The properties object is passed on each ShowDialog call, and the result is a Boolean.
''' </summary>
Public Interface IQualSetup

    'Procedure to show the dialog
    Function ShowDialog(ByRef objProp As ESCProperties) As Boolean
	
	
End Interface
