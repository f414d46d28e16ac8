''' <summary>
''' Lets the user pin activities of the Activities menu to the toolbar: one row per activity of
''' ActivitiesObject.Items, with "Show on toolbar" and "Icon only". OK writes the choices back to
''' the items and closes with DialogResult.OK (ActivitiesToolbar.Configure then rebuilds and saves).
''' </summary>
Friend Class frmActivitiesConfigure
    Inherits System.Windows.Forms.Form

    Public ActivitiesObject As ActivitiesToolbar

    Private Sub frmActivitiesConfigure_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        grdActivities.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn With {.HeaderText = "Activity", .ReadOnly = True, .Width = 220})
        grdActivities.Columns.Add(New System.Windows.Forms.DataGridViewCheckBoxColumn With {.HeaderText = "Show on toolbar", .Width = 80})
        grdActivities.Columns.Add(New System.Windows.Forms.DataGridViewCheckBoxColumn With {.HeaderText = "Icon only", .Width = 70})
        For Each AI As ActivitiesToolbar.ActivityItem In ActivitiesObject.Items
            Dim i As Integer = grdActivities.Rows.Add(AI.Tool.SharedProps.Caption.Replace("&", ""), AI.DisplayOnMain, AI.DisplayIconOnly)
            ' Icon only applies to activities that have an icon.
            grdActivities.Rows(i).Cells(2).ReadOnly = Not AI.HasIcon
        Next
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        grdActivities.EndEdit()
        For i As Integer = 0 To ActivitiesObject.Items.Count - 1
            Dim AI As ActivitiesToolbar.ActivityItem = ActivitiesObject.Items(i)
            AI.DisplayOnMain = CBool(grdActivities.Rows(i).Cells(1).Value)
            AI.DisplayIconOnly = CBool(grdActivities.Rows(i).Cells(2).Value)
        Next
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
