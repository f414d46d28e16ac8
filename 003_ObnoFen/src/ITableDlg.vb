''' <summary>
''' Declares a Boolean-returning dialog with a read-write CurrentEditor typed as Object.
''' </summary>
Public Interface ITableDlg
	
	Function ShowDialog() As Boolean
	Property CurrentEditor() As Object
	
End Interface
