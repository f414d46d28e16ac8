''' <summary>
''' Declares a dialog shown with a title and a results string.
''' </summary>
Public Interface IResultDisplay
    Sub ShowDialog(ByVal Title As String, ByVal Results As String)
End Interface
