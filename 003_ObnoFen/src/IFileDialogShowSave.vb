' Save-file dialog contract with title, file name, initial directory and filter properties and a
' Boolean ShowSave.
Option Strict Off
Option Explicit On

Public Interface IFileDialogShowSave
	
	
	
	
	
	
	
	
	
	
	Property DialogTitle() As String
	
	
	Property Filename() As String
	
	
	Property InitDir() As String
	
	
	Property Filter() As String
	
	
	Function ShowSave() As Boolean
	Sub Dispose()

End Interface
