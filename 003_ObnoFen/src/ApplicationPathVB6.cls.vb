''' <summary>
''' Exposes IApplicationPathVB6.Path by returning ApplicationDataPath() on each read, with nothing
''' cached.
''' </summary>
Public Class ApplicationPathVB6
    Implements IApplicationPathVB6

    Public ReadOnly Property Path() As String Implements IApplicationPathVB6.Path
        Get
            Return ApplicationDataPath()
        End Get
    End Property
End Class
