''' <summary>
''' Declares a dialog fed rows through AddRow whose ShowDialog returns a string.
''' </summary>
Public Interface IReportAddFilter
    
	Sub AddRow(ByRef RowData As String)
	Function ShowDialog() As String
	
End Interface
