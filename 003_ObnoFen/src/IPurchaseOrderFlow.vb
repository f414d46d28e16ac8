''' <summary>
''' Builds purchase orders from a single part, from the minimum reorder list or from agreement
''' parts. AddReorderParts returns an Integer. Initialize supplies the properties, user, logon date,
''' dispatch, invoice and the PT and QB objects.
''' </summary>
Public Interface IPurchaseOrderFlow


    'Add a single part
    Sub AddPart(ByVal szPart As String, ByVal iQuantity As Integer, ByVal szWarehouse As String, ByVal szJobID As String, ByVal szJobClassID As String, ByVal szDeptID As String)

    'Add the parts from the minimum reorder list
    Function AddReorderParts(ByRef objConn As SolveTia.DatabaseConnection) As Integer

    'Order agreement parts
    Function OrderAgreementParts() As Boolean

    'Initialize the class to other objects
    Sub Initialize(ByRef objProp As ESCProperties, ByVal szUser As String, ByVal dtLogonDate As Date, ByVal szDispatch As String, ByVal szInvoice As String, ByVal PT As PeachtreeInt, ByVal QB As QBInterface)

    'Show the dialog
    Sub ShowDialog()

    'Dispose of the class
    Sub Dispose()
	
End Interface
