' Declares purchase order form callbacks for a transaction mode change and for closing.
Namespace PurchaseOrderFormEvents
Public Delegate Sub TransModeChanged(TransMode As IPurchaseOrder.TransType)
Public Delegate Sub Closed()
End Namespace
