' A small topmost window that shows which page is being rendered and raises Cancelled when its
' cancel button is clicked.
Imports System.Windows.Forms

Friend Class frmC1ReportPreviewProgress

    Public Event Cancelled()
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        RaiseEvent Cancelled()
    End Sub

    ''' <summary>
    ''' Each call adds 5 to the bar, whatever the page number. Starting from 0, the 20th call
    ''' reaches 100 and the 21st resets it to 0.
    ''' </summary>
    Public Sub SetProgress(ByVal Page As Integer)
        Label1.Text = "Rendering Page " & Page.ToString
        If pb.Value = 100 Then
            pb.Value = 0
        Else
            pb.Value += 5
        End If
        Label1.Refresh()
    End Sub

    Private Sub frmC1ReportPreviewProgress_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.TopMost = True
    End Sub

End Class
