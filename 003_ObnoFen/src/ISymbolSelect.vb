''' <summary>
''' Declares a symbol picker whose SelectedSymbol and Cancelled are functions rather than
''' properties, with font settings.
''' </summary>
Public Interface ISymbolSelect
    Function SelectedSymbol() As String
    Function Cancelled() As Boolean
    Sub ShowDialog()
    Sub Dispose()
    Sub SetFont(ByVal FontName As String, ByVal Bold As Boolean, ByVal Italic As Boolean, ByVal Underline As Boolean)
End Interface
