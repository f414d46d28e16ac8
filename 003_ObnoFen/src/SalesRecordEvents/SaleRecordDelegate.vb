' Declares sales record callbacks; ByRef parameters let a handler swap the record passed in and
' set Handled for the caller.
Namespace SalesRecordEvents
Public Delegate Sub RetrieveSerial(ByRef Item As SalesLedRecord)
Public Delegate Sub PostEquipment(ByRef Record As SalesLedRecord, ByRef Handled As Boolean)
Public Delegate Sub EditEquipmentRecord(ByRef Record As EquipmentItem, ByRef Handled As Boolean)
Public Delegate Sub DisplayNotification(ByVal Notification As String)
End Namespace
