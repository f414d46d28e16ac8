' Line-settings form contract with an Integer thickness and color and a Boolean ShowForm.
Option Strict Off
Option Explicit On

Public Interface IDesignInvLine
	
	
	
	
	
	
	
	Property Thickness() As Integer
	
	
	Property FrameForeColor() As Integer
	
	
	Function ShowForm() As Boolean
End Interface
