''' <summary>
''' Contract for a progress-billing form. Current and previous amounts go in through write-only
''' properties, and lines go in through AddInvoiceLine. Results come back through the read-only
''' bill, retainage and additional-charge amounts, Canceled, and SelectedLines, which fills an
''' Integer array passed ByRef. ShowForm returns a Boolean.
''' </summary>
Public Interface IInvProgBillForm

	Sub SetPropertiesObject(objProp As ESCProperties)

	Property Request() As Integer

	ReadOnly Property LabBillAmount As Double
	ReadOnly Property MatBillAmount As Double
	ReadOnly Property OtherBillAmount As Double
	ReadOnly Property RetainageBillAmount As Double
	ReadOnly Property AdditionalCharges As Double
	ReadOnly Property RetainageAmount As Double
	ReadOnly Property RetainagePercent As Double

	WriteOnly Property InvAmount As Double
	WriteOnly Property LabAmount As Double
	WriteOnly Property MatAmount As Double
	WriteOnly Property OtherAmount As Double
	WriteOnly Property PrevInvAmount As Double
	WriteOnly Property PrevLabAmount As Double
	WriteOnly Property PrevOtherAmount As Double
	WriteOnly Property PrevRetainage As Double
	WriteOnly Property PrevMatAmount As Double

	Sub SelectedLines(ByRef SelLines() As Integer)

	Sub AddInvoiceLine(LineDesc As String, InvLine As Integer)

	Function ShowForm() As Boolean

	ReadOnly Property Canceled() As Boolean

	Sub Dispose()
End Interface
