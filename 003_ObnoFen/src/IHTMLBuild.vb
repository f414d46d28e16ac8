' Builds an HTML string from positioned text, images, lines and rectangles, with scale, title and
' font helpers. The result is read back through the HTML property.
Option Strict Off
Option Explicit On

Public Interface IHTMLBuild
	Sub Clear()

	ReadOnly Property HTML() As String

	''' <summary>
	''' Takes the same font settings as DrawText and returns a String identifier for them.
	''' </summary>
	Function FontIDFromSettings(ByRef Clr As Integer, ByRef Size As Single, ByRef FontName As String, ByRef Bold As Boolean, ByRef Italic As Boolean, ByRef Underline As Boolean) As String

	''' <summary>
	''' FontScale and ObjectScale are write-only and typed String, not numeric.
	''' </summary>
	WriteOnly Property FontScale() As String

	WriteOnly Property ObjectScale() As String

	Property Title() As String

	''' <summary>
	''' Align uses HTMLFontAlign, declared at the end of this interface, which is allowed because
	''' declaration order within it doesn't matter.
	''' </summary>
	Sub DrawText(ByRef TextString As String, ByRef Left As Single, ByRef Top As Single, ByRef width As Single, ByRef height As Single, ByRef Clr As Integer, ByRef Size As Single, ByRef FontName As String, ByRef Bold As Boolean, ByRef Italic As Boolean, ByRef Underline As Boolean, ByRef Align As HTMLFontAlign)

	Sub DrawImage(ByRef ImgSrc As String, ByRef Left As Single, ByRef Top As Single, ByRef width As Single, ByRef height As Single)

	Sub DrawLine(ByRef Clr As Integer, ByRef x As Single, ByRef y As Single, ByRef X2 As Single, ByRef Y2 As Single, ByRef width As Single)

	Sub DrawRect(ByRef BorderClr As Integer, ByRef BackClr As Integer, ByRef x As Single, ByRef y As Single, ByRef width As Single, ByRef height As Single, ByRef LineWidth As Single)

	Function HTMLColor(ByRef Clr As Integer) As String

	Sub TrimTopLeft()

	Enum HTMLFontAlign
		eHTMLLeft = 0
		eHTMLCenter = 1
		eHTMLRight = 2
	End Enum

End Interface
