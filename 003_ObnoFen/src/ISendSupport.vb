''' <summary>
''' Declares a form shown with a properties object and a customer number.
''' </summary>
Public Interface ISendSupport


    Sub ShowForm(ByVal objProperties As ESCProperties, ByVal szESCCustomerNumber As String)
	
End Interface
