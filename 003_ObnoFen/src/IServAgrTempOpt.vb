''' <summary>
''' Declares a Boolean-returning form with Cancelled and four Boolean option properties.
''' </summary>
Public Interface IServAgrTempOpt
	
	Function ShowForm() As Boolean
	Sub Dispose()
	''' <summary>
	''' With no As clause, this property's type is Object.
	''' </summary>
	ReadOnly Property Cancelled()
	Property DefaultValues() As Boolean
	Property TaskSched() As Boolean
	Property Estimate() As Boolean
	Property InvSched() As Boolean

	
End Interface
