' Image-panel control contract wrapping an IImagingSupport object. It takes a parent window handle
' and exposes transparency, draw type, color, grid and caption settings.
Option Strict Off
Option Explicit On

Public Interface IImageControl
	
	
	ReadOnly Property ImageObject() As IImagingSupport
		
	Sub RedrawPanel()
	
	Sub SetParentWindow(ByVal hWnd As IntPtr)
	
	Sub ReSize()
	
	Sub Dispose()

	
	
	
	Sub ResetDefaults()

	Sub ResetBrightness()
	
	
	ReadOnly Property ImageEdited() As Boolean
		

	Sub ShowForm()
	
	Property TransparencyLevel() As Integer
	
	Property DrawObjectType() As Integer
	
	Property ColorPick() As Integer

	Sub SetFocus()

	
	Property Grid() As Integer
	
	Property ImageCaption() As String

	
End Interface
