' Builds an icon from a file extension, exposes it, and draws it to a raw device context handle at
' given coordinates.
Option Strict Off
Option Explicit On

Public Interface IAssociatedIcon
	
	ReadOnly Property ReturnIcon() As System.Drawing.Icon
		
	
	Function CreateIconFromExtension(ByVal szExtension As String) As Boolean
	
	Sub DrawSmallIconToHdc(ByVal hDC As IntPtr, ByVal x As Integer, ByVal y As Integer)
	
	Sub Dispose()
	
End Interface
