''' <summary>The items going to (or back from) jobs, and the job cost account they are charged to.</summary>
Friend Class frmInventoryJobTransfer

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Len(cbAccount.Value) = 0 Then
            ShowMessageBox("You must enter a cost account", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
