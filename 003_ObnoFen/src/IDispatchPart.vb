' Plain property bag for one part line: identifying strings, Double quantity and price, and
' Boolean print and accepted flags.
Option Strict Off
Option Explicit On
Public Interface IDispatchPart
	
	Property Warehouse() As String
	
	
	Property Product() As String
	
	
	Property Description() As String

	
	Property Quantity() As Double
	
	
	Property Price() As Double
	
	
	
	Property NoPrint() As Boolean

	
	
	Property JobClass() As String
	
	Property Repair() As String
	
	Property Accepted() As Boolean
	
End Interface
