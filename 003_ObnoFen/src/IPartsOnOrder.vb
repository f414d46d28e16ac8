Option Explicit On

Public Interface IPartsOnOrder

	'Set passed object references to the appropriate member
	Sub ShowDialog(ByRef objConn As SolveTia.DatabaseConnection, objProp As ESCProperties, CurrentUser As String, szDispatch As String, szInvoice As String)
	Sub Dispose()

	''' <summary>
	''' The Peachtree and QuickBooks objects are typed here, while IInventoryJobTransfer takes
	''' Object.
	''' </summary>
	Sub SetPeachtreeObject(ByRef PTObject As PeachtreeInt)
	Sub SetQuickBooksObject(ByRef QBObject As QBInterface)

End Interface
