' Declares a drill-down callback with the same signature as the journal view's.
Namespace LedgerRegisterEvents
Public Delegate Sub DrillDownEventDelegate(TransactionSource As ILedger.GLSourceEnum, Transaction As String)
End Namespace
