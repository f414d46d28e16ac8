' Label-settings form contract covering text, alignment, frame style and thickness, font name,
' size and styling, and three colors. All of these are read and written as properties around
' ShowForm, with colors and font size as Integers.
Option Strict Off
Option Explicit On

Public Interface IDesignInvLabel
	
	
	
	
	
	
	
	
	
	
	Property LabelText() As String
	
	
	Property Align() As modDesignInvoice.DesignInvAlign
	
	
	
	
	Property Style() As modDesignInvoice.DesignInvFrameStyle
	
	
	Property Thickness() As Integer
	
	
	Property FontName() As String
	
	
	Property FontSize() As Integer
	
	
	Property FontBold() As Boolean
	
	
	Property FontItalic() As Boolean
	
	
	Property FontUnderline() As Boolean
	
	
	Property FontColor() As Integer
	
	
	Property FrameBackColor() As Integer
	
	
	Property FrameForeColor() As Integer
	
	
	Function ShowForm() As Boolean
End Interface
