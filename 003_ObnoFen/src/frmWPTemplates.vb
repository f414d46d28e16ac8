''' <summary>
''' The list of word-processor templates: Open (DialogResult OK), Add (Retry) or Delete (Ignore)
''' the one selected, or Close (Cancel); WPTemplates turns the result into its action.
''' </summary>
Public Class frmWPTemplates

    Public Sub New()
        InitializeComponent()
        ' One column nearly as wide as the list, which holds the template names.
        lvTemplates.Columns.Add("Template", lvTemplates.Width - 24)
    End Sub

    Public Sub AddFileToListView(ByVal Name As String, ByVal ID As String)
        lvTemplates.Items.Add(New ListViewItem(Name) With {.Tag = ID})
        ' The first item added gets selected, so Open and Delete are usable as soon as the list
        ' has items.
        If lvTemplates.SelectedItems.Count = 0 Then lvTemplates.Items(0).Selected = True
    End Sub

    Public ReadOnly Property SelectedTemplateID() As String
        Get
            If lvTemplates.SelectedItems.Count = 0 Then Return ""
            ' The Tag holds the template ID given to AddFileToListView.
            Return CStr(lvTemplates.SelectedItems(0).Tag)
        End Get
    End Property

    Public ReadOnly Property SelectedTemplateName() As String
        Get
            If lvTemplates.SelectedItems.Count = 0 Then Return ""
            Return lvTemplates.SelectedItems(0).Text
        End Get
    End Property

    Private Sub lvTemplates_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvTemplates.SelectedIndexChanged
        ' Without a selection neither Open nor Delete has a template to act on.
        btnOpen.Enabled = lvTemplates.SelectedItems.Count > 0
        btnDelete.Enabled = lvTemplates.SelectedItems.Count > 0
    End Sub

    Private Sub lvTemplates_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvTemplates.DoubleClick
        ' Going through btnOpen gives the same dialog result as pressing Open.
        If lvTemplates.SelectedItems.Count > 0 Then btnOpen.PerformClick()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If ShowMessageBox("Delete the template " & SelectedTemplateName & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Templates") <> MsgBoxResult.Yes Then
            ' The button sets the form's DialogResult before Click is raised, so resetting it to
            ' None keeps the dialog open when the answer is No.
            Me.DialogResult = System.Windows.Forms.DialogResult.None
        End If
    End Sub

End Class
