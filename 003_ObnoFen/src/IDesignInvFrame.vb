' Frame-settings form contract with style and thickness, plus back and fore colors held as plain
' Integers.
Option Strict Off
Option Explicit On

Public Interface IDesignInvFrame
	
	
	
	
	
	
	
	Property Style() As modDesignInvoice.DesignInvFrameStyle
	
	
	Property Thickness() As Integer
	
	Property FrameBackColor() As Integer
	
	Property FrameForeColor() As Integer
	
	Function ShowForm() As Boolean
End Interface
