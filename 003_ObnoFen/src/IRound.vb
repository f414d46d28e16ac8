''' <summary>
''' Declares FinRound, taking a Double and an Integer Dig and returning a Double.
''' </summary>
Public Interface IRound
    
    Function FinRound(ByVal Amnt As Double, ByVal Dig As Integer) As Double
    
End Interface
