' Declares vendor bill callbacks for a memorized entry, identified by string ID, and for closing.
Namespace VendorBillEvents
Public Delegate Sub Memorized(ByVal ID As String)
Public Delegate Sub Closed()
End Namespace
