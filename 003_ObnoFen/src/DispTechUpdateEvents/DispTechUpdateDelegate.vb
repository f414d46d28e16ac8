' Declares two dispatch callbacks whose ByRef Boolean lets the handler pass a yes-or-no answer
' back to the caller.
Namespace DispTechUpdateEvents
Public Delegate Sub ChangeAllWithStatus(ByVal DispatchNo As String, ByVal OldStatus As String, ByVal NewStatus As String, ByRef Change As Boolean)
Public Delegate Sub CompleteAllTechsOnDispatch(ByVal DispatchNo As String, ByRef Complete As Boolean)
End Namespace
