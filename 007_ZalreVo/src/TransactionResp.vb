''' <summary>
''' Serializable response that holds reply XML as a string, which starts empty.
''' </summary>
<Serializable()>
Public Class TransactionResp
    Public Property Xml As String
    Public Sub New()
        Me.Xml = ""
    End Sub
End Class
