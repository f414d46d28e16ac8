''' <summary>Inserts a table of the rows and columns chosen at the insertion point of the editor's document.</summary>
Public Class TableDlg
    Implements ITableDlg

    Private m_Editor As Object

    Public Property CurrentEditor() As Object Implements ITableDlg.CurrentEditor
        Get
            Return m_Editor
        End Get
        Set(ByVal value As Object)
            m_Editor = value
        End Set
    End Property

    ''' <summary>True when the table was inserted.</summary>
    Private Function ShowDialogTable() As Boolean Implements ITableDlg.ShowDialog
        Return MyBase.ShowDialog() = System.Windows.Forms.DialogResult.OK
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim TX As TXTextControl.TextControl = m_Editor.TextControl
        If Not TX.Tables.Add(CInt(nudRows.Value), CInt(nudColumns.Value)) Then
            ShowMessageBox("A table can't be inserted here.", MsgBoxStyle.Exclamation, "Insert Table")
            Return
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
