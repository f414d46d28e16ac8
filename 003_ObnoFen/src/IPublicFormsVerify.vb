''' <summary>
''' Declares one Boolean check of whether forms are open.
''' </summary>
Public Interface IPublicFormsVerify

	Function AreFormsOpen() As Boolean

End Interface
