' Declares dispatch-update callbacks whose ByRef Boolean and String parameters let a handler hand
' a decision or an invoice number back to the caller.
Namespace DispatchUpdateEvents
Public Delegate Sub ChangeAllWithStatus(ByVal DispatchNo As String, ByVal OldStatus As String, ByVal NewStatus As String, ByRef Change As Boolean)
Public Delegate Sub UpdateDispOnMobile(ByVal DispatchNo As String, ByRef Update As Boolean)
Public Delegate Sub CompleteAllTechsOnDispatch(ByVal DispatchNo As String, ByRef Complete As Boolean)
Public Delegate Sub InvoiceNumber(ByRef InvoiceNum As String)
End Namespace
