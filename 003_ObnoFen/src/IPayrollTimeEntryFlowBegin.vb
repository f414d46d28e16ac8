''' <summary>
''' Declares a dialog taking a properties object and exposing read-only begin and end dates.
''' </summary>
Public Interface IPayrollTimeEntryFlowBegin
	
	Function ShowDialog(ByRef Prop As ESCProperties) As Boolean
	ReadOnly Property DateBegin() As Date
	ReadOnly Property DateEnd() As Date
	
End Interface
