' Job-transfer form contract. Each AddItem call supplies a job, class, warehouse, department,
' item, quantity and serial. The accounting-link objects are typed Object, and Account, Direction
' and TransactionProcess are settable.
Option Strict Off
Option Explicit On


Public Interface IInventoryJobTransfer



	Sub SetProperties(ByRef Prop As ESCProperties)
	Sub Dispose()
	Function ShowForm() As Boolean
	Sub SetQuickBooksObject(ByRef QBObj As Object)
	Sub SetPeachtreeObject(ByRef PTObj As Object)

	Property LogonDate() As Date
	Property LogonName() As String

	Sub AddItem(szJobID As String, szJobClassID As String, szWarehouseID As String, szDeptID As String, szItemID As String, dblQuantity As Double, szSerial As String)

	Property Account() As String
	Property Direction() As String

	Property TransactionProcess() As Boolean

End Interface
