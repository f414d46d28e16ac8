' Warehouse-transfer form contract: properties ByRef, a settable date, ShowForm and Dispose.
Option Strict Off
Option Explicit On


Public Interface IInventoryWarehouseTransfer
	Sub SetProperties(ByRef Prop As ESCProperties)
	Sub Dispose()

	Sub ShowForm()

	Property SelectedDate() As Date
End Interface
