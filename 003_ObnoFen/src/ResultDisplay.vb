' Shows the results text in a modal result form with the given title, then disposes the form once
' it closes.
Option Strict On
Option Explicit On

Public Class ResultDisplay
    Implements IResultDisplay

    Public Sub ShowDialog(ByVal Title As String, ByVal Results As String) Implements IResultDisplay.ShowDialog
        Dim m_frm As New frmResultDisplay
        With m_frm
            .SetCaption(Title)
            .SetResults(Results)
            .ShowDialog()
            .Dispose()
        End With
    End Sub
End Class
