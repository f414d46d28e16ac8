''' <summary>Shows the text of a finished job (e.g. what a repair or import did) under a title.</summary>
Public Class frmResultDisplay

    Public Sub SetCaption(ByVal Caption As String)
        Me.Text = Caption
    End Sub

    Public Sub SetResults(ByVal Results As String)
        txtResults.Text = Results
        txtResults.SelectionLength = 0
    End Sub

End Class
