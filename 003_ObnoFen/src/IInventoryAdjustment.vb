' Inventory-adjustment form contract with settable date, account, logon name, properties and
' accounting-link objects.
Option Strict Off
Option Explicit On

Public Interface IInventoryAdjustment


	Sub SetProperties(ByRef Prop As ESCProperties)
	Sub SetQuickBooksObject(ByRef QBObj As QBInterface)
	Sub SetPeachtreeObject(ByRef PTObj As PeachtreeInt)

	Sub Dispose()

	Sub ShowForm()
	Property SelectedDate() As Date
	Property Account() As String
	Property LogonName() As String


End Interface
