' Declares the same two callback signatures as the purchase order form, here for receiving.
Namespace PurchaseOrderReceiveEvents
Public Delegate Sub TransModeChanged(TransMode As IPurchaseOrder.TransType)
Public Delegate Sub Closed()
End Namespace
