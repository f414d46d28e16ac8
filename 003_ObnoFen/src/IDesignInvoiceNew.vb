' Designer contract taking a late-bound parent object and returning a Boolean from ShowDesigner.
Option Strict Off
Option Explicit On

Public Interface IDesignInvoiceNew
	
	
	
	
	
	
	
	
	
	Property ParentObj() As Object
	
	
	
	
	Function ShowDesigner() As Boolean
End Interface
