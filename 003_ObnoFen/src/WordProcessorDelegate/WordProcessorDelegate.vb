' Declares word processor callbacks; GetReportPath and FillMRU pass ByRef so a handler can supply
' a path or a recently-used list.
Namespace WordProcessorDelegate
Public Delegate Sub FormClosed()
Public Delegate Sub GetReportPath(ByRef Path As String)
Public Delegate Sub DocumentLoaded(ByVal File As String)
Public Delegate Sub DocumentCleared()
Public Delegate Sub DocumentSaved(ByVal File As String)
Public Delegate Sub FileSaved()
Public Delegate Sub FillMRU(ByRef MRU As IRecentlyUsed)
End Namespace
