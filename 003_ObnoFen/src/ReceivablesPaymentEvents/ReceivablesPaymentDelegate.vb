' Declares a parameterless Closed callback signature for the receivables payment area.
Namespace ReceivablesPaymentEvents
Public Delegate Sub Closed()
End Namespace
