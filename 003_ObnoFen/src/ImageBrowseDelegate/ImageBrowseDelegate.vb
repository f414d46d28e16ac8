' Declares image browser callbacks; RetrieveInitialPath passes Path ByRef so a handler can supply
' it.
Namespace ImageBrowseDelegate
Public Delegate Sub SelectionChanged()
Public Delegate Sub RetrieveInitialPath(ByRef Path As String)
Public Delegate Sub ImportImages()
Public Delegate Sub DontShowImportedChanged()
Public Delegate Sub ShowImageProperties()
End Namespace
