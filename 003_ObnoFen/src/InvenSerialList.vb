''' <summary>
''' The serial numbers picked for an invoice line (the stored type of SalesLedRecord.SerialList).
''' </summary>
<Serializable()>
Public Class InvenSerialList
    Inherits InvenSerialListBase
End Class
