''' <summary>
''' Warning dialog whose OK and Cancel buttons both just close it, so ShowAgain, the inverse of the
''' don't-show checkbox, does not depend on the button pressed.
''' </summary>
Friend Class frmRouteOptimizeWarning


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub frmRouteOptimizeWarning_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Public ReadOnly Property ShowAgain() As Boolean
        Get
            Return Not (chkDontShow.Checked)
        End Get
    End Property

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
