Public Interface IW3DFile
    ReadOnly Property ErrorDescription() As String
	Property TextControl() As Object
	Function SaveDocument(ByRef Doc As String) As Boolean
	''' <summary>
	''' Takes whole inches. At 1440 twips per inch, 2 inches gives 2880.
	''' </summary>
	Function InchesToTwips(ByVal Inches As Integer) As Integer
	Function ReadDocumentHeader(ByRef Doc As String) As Boolean
	''' <summary>
	''' Add defaults to False, and Doc is passed ByRef.
	''' </summary>
	Function LoadDocument(ByRef Doc As String, Optional ByVal Add As Boolean = False) As Boolean
	Function SetMargins(ByVal t As Integer, ByVal b As Integer, ByVal l As Integer, ByVal r As Integer, ByVal ht As Integer, ByVal fb As Integer, ByVal FirstPageHeaderDist As Integer, ByVal FirstPageFooterDist As Integer) As Boolean
	''' <summary>
	''' CreateControl and TextControl are typed Object, so no compile-time type check applies.
	''' </summary>
	Function CreateControl() As Object
	Sub CopyDocument(ByRef Source As Object, ByRef Dest As Object)
	
    Property Text() As String
    Property SelStart() As Integer
    Property SelLength() As Integer
    Property SelIndentL() As Integer
    Property SelText() As String

    'Adjust the top margin to match the header's height
	Sub AdjustTopMarginToHeader()

    'Adjust the bottom margin to match the footer's height
	Sub AdjustBottomMarginToFooter()
	
	Sub TrimEmptyLines()
	
    'Determines whether the last page is empty
	Function IsLastPageEmpty() As Boolean
	
    'Returns the amount of pages from the TextControl.
	Function Pages() As Integer
	
	''' <summary>
	''' Returns a System.Drawing.Printing.PaperSize, while SetPaperSize takes the kind as a plain
	''' Integer.
	''' </summary>
	Function GetPaperSize(ByVal Landscape As Boolean) As System.Drawing.Printing.PaperSize
	Sub SetPaperSize(ByVal PaperKind As Integer, ByVal Landscape As Boolean)
	
	
End Interface
