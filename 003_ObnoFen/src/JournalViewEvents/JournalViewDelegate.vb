' Declares a drill-down callback taking a ledger source kind and a transaction string.
Namespace JournalViewEvents
Public Delegate Sub DrillDownEventDelegate(TransactionSource As ILedger.GLSourceEnum, Transaction As String)
End Namespace
