''' <summary>What the dispatch board asks of its DispatchView; the members DispatchView implements.</summary>
Public Interface iDispatchView
    ReadOnly Property TechID(ByVal Col As Integer) As String
    ReadOnly Property TechName(ByVal Col As Integer) As String
    Sub AddDateDisplayBlock(ByVal DateDisplay As Date, ByVal TechID As String)
End Interface
