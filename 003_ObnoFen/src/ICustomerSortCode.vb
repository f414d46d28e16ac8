' A pair of read-write string properties, Sort and Desc.
Option Strict Off
Option Explicit On

Public Interface ICustomerSortCode
	
	
	
	
	Property Sort() As String
	
	Property Desc() As String
	
End Interface
