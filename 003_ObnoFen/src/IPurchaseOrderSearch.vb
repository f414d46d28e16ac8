''' <summary>
''' ShowDialog returns the chosen entry as a String. TransMode picks between purchase orders and
''' vendor credits.
''' </summary>
Public Interface IPurchaseOrderSearch

    'Sets the properties object
	Sub SetProperties(ByVal Prop As ESCProperties)

    'Shows the form
	Function ShowDialog() As String

    'Set/get the transmode
    Property TransMode() As IPurchaseOrder.TransType

End Interface
