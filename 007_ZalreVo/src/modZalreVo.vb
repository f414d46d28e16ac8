''' <summary>
''' Module-level trace ID plus logging and trace entry points; every routine here has an empty body.
''' </summary>
Public Module modZalreVo

    Public g_TraceID As String = ""

    Public Sub Log(ByVal s As String, ByVal s1 As String)

    End Sub

    Public Sub WriteTrace(ByVal szServerID As String, ByVal szArea As String, ByVal szDetails As String)

    End Sub

    Public Sub CommitTrace()

    End Sub

    Public Sub FlushTrace()

    End Sub

End Module
