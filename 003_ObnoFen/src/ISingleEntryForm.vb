''' <summary>
''' Declares a form shown for one table field, given connection, caption and data type.
''' </summary>
Public Interface ISingleEntryForm

	Sub Show(ByRef Connection As SolveTia.DatabaseConnection, ByVal FormCaption As String, ByVal TableName As String, ByVal FieldName As String, ByVal dataType As Integer)
	
End Interface
