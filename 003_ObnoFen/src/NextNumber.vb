' Opens the counter editing dialog modally, handing it the connection and counter settings before
' showing it so its load step can read them, then disposes it.
Imports SolveTia

Public Class NextNumber
    Implements INextNumber
    Public Sub ShowForm(ByVal objConn As DatabaseConnection, ByVal szCounterLabel As String, ByVal szCounterKey As String, ByVal iCounterLength As Integer) Implements INextNumber.ShowForm
        Dim objForm As New frmNextNumber
        With objForm
            .SetConnection(objConn)
            .CounterKey = szCounterKey
            .CounterLabel = szCounterLabel
            .CounterLength = iCounterLength
            .ShowDialog()
            .Dispose()
        End With
    End Sub
End Class
