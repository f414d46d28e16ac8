' Opens a modal dialog for editing one field of one table, initialising it first and disposing it
' once the user closes it.
Imports SolveTia

Public Class SingleEntryForm
    Implements ISingleEntryForm


    Public Sub Show(ByRef Connection As DatabaseConnection, ByVal FormCaption As String, ByVal TableName As String, ByVal FieldName As String, ByVal dataType As Integer) Implements ISingleEntryForm.Show
        Dim frm As New frmSingleEntry
        frm.InitForm(Connection, FormCaption, TableName, FieldName, dataType)
        frm.ShowDialog()
        frm.Dispose()
        frm = Nothing
    End Sub

End Class
