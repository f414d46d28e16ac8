''' <summary>
''' Declares a warehouse form that either adds a new warehouse or modifies a named one.
''' </summary>
Public Interface IWarehouseSetup

	Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
	Sub AddNew()
	Sub Modify(ByVal szWarehouse As String)
	Function ShowForm() As Boolean
	Sub Dispose()
	
End Interface
