' Contract for charging a card amount in one step or in separate authorize and charge steps. Card,
' track, security and billing data are set as properties, alongside transaction identifier
' properties.
Option Strict Off
Option Explicit On

Public Interface ICreditCardCharge
	
	Sub SetProperties(ByRef Prop As ESCProperties)
	
	Property NameOnCard() As String
	
	Property CardNumber() As String
	
	Property ExpireDate() As Date
	
	Property AuthorizationCode() As String
	
	Property Track2Data() As String
	
	Property SecurityCode() As String

	Property BillingZip() As String
	
	Property Amount() As Double
	
	Function ChargeCreditCard() As Boolean
	
	''' <summary>
	''' ErrorDescription is a method here, so callers invoke it rather than read a property.
	''' </summary>
	Function ErrorDescription() As String
	
	Property QuietMode() As Boolean
	
	Function AuthorizeOnly() As Boolean
	
	Function ChargeOnly() As Boolean
	
	
	
	
	
	Property ClientTransID() As String
	
	Property CreditCardTransID() As String
	
	Property TransRequestID() As String
	
	Property UsePTC() As Boolean
End Interface
