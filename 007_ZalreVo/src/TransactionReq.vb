''' <summary>
''' Serializable request that pairs an envelope with a wait-for string; they start as Nothing and
''' empty.
''' </summary>
<Serializable()>
Public Class TransactionReq
    Public Property WaitFor As String
    Public Property Envelope As ZalreVo.Envelope
    Public Sub New()
        Me.WaitFor = ""
        Me.Envelope = Nothing
    End Sub
End Class
