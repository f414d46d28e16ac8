''' <summary>
''' The list of documents attached to a record, for AttachedDocuments: it shows what it is given
''' and reports what the user asks for (attach a file, open, rename, remove, save a copy, create a
''' document of a custom type) through its events; AttachedDocuments does the work.
''' </summary>
Public Class frmAttachedDocuments

    ''' <summary>
    ''' FileAdded carries a full file path; the other events carry the item's text and the key kept
    ''' in its Tag.
    ''' </summary>
    Public Event FileAdded(ByVal szFilename As String)
    Public Event FileDoubleClick(ByVal szFilename As String, ByVal szID As String)
    Public Event FileRemoved(ByVal szFilename As String, ByVal szID As String)
    Public Event FileRenamed(ByVal szOldName As String, ByVal szNewName As String, ByVal szID As String)
    Public Event FileSave(ByVal szFilename As String, ByVal szID As String)
    Public Event AddCustomType(ByVal szExtension As String)

    ''' <summary>
    ''' Every permission defaults to True. The setters enable toolbar buttons, and the handlers
    ''' check the flags again, so double-click and drag-and-drop obey them too.
    ''' </summary>
    Private m_bCanAdd As Boolean = True
    Private m_bCanDelete As Boolean = True
    Private m_bCanEdit As Boolean = True
    Private m_bCanOpen As Boolean = True
    Private m_bCanModify As Boolean = True
    Private m_arrayCustomTypes As ArrayList

    Public Property CanAddDocuments() As Boolean
        Get
            Return m_bCanAdd
        End Get
        Set(ByVal value As Boolean)
            m_bCanAdd = value
            ' CanAddDocuments controls both attaching a file and creating a document of a custom
            ' type.
            tsbAdd.Enabled = value
            tsbNew.Enabled = value
        End Set
    End Property

    Public Property CanDeleteDocuments() As Boolean
        Get
            Return m_bCanDelete
        End Get
        Set(ByVal value As Boolean)
            m_bCanDelete = value
            tsbDelete.Enabled = value
        End Set
    End Property

    Public Property CanEditDocuments() As Boolean
        Get
            Return m_bCanEdit
        End Get
        Set(ByVal value As Boolean)
            m_bCanEdit = value
            ' Rename needs both CanEdit and CanModify; each setter combines its own value with the
            ' other flag's current value, so the order in which they are set does not matter.
            tsbRename.Enabled = value AndAlso m_bCanModify
        End Set
    End Property

    Public Property CanOpenDocuments() As Boolean
        Get
            Return m_bCanOpen
        End Get
        Set(ByVal value As Boolean)
            m_bCanOpen = value
            ' Opening a document and saving a copy share one permission.
            tsbOpen.Enabled = value
            tsbSave.Enabled = value
        End Set
    End Property

    Public Property CanModifyDocuments() As Boolean
        Get
            Return m_bCanModify
        End Get
        Set(ByVal value As Boolean)
            m_bCanModify = value
            tsbRename.Enabled = value AndAlso m_bCanEdit
        End Set
    End Property

    ''' <summary>The custom document types (clsAttachedDocumentCustomType) offered under New.</summary>
    Public Property CustomDocumentTypes() As ArrayList
        Get
            Return m_arrayCustomTypes
        End Get
        Set(ByVal value As ArrayList)
            m_arrayCustomTypes = value
            ' The New dropdown is rebuilt from scratch each time, and each item's Tag holds its
            ' extension. Every element must be a clsAttachedDocumentCustomType, or the For Each
            ' conversion throws.
            tsbNew.DropDownItems.Clear()
            If value IsNot Nothing Then
                For Each objType As clsAttachedDocumentCustomType In value
                    tsbNew.DropDownItems.Add(objType.MenuOption).Tag = objType.Extension
                Next
            End If
            ' New is hidden when there are no custom types; whether it is enabled is controlled
            ' separately by CanAddDocuments.
            tsbNew.Visible = tsbNew.DropDownItems.Count > 0
        End Set
    End Property

    Public Function ClearListView() As Boolean
        lvDocuments.Items.Clear()
        ' Always returns True.
        Return True
    End Function

    ''' <summary>Adds one document to the list; the key (its ID) is kept in the item's Tag.</summary>
    Public Function AddFileToListView(ByVal szName As String, ByVal szExtension As String, ByVal szDateAdded As String, ByVal szSourceText As String, ByVal szAddedBy As String, ByVal szKey As String) As System.Windows.Forms.ListViewItem
        ' The column order is name, extension, date added, source, added by; tsbSave reads
        ' SubItems(1) as the extension.
        Dim objItem As System.Windows.Forms.ListViewItem = lvDocuments.Items.Add(szName)
        objItem.SubItems.Add(szExtension)
        objItem.SubItems.Add(szDateAdded)
        objItem.SubItems.Add(szSourceText)
        objItem.SubItems.Add(szAddedBy)
        objItem.Tag = szKey
        Return objItem
    End Function

    Private Function SelectedItem() As System.Windows.Forms.ListViewItem
        ' Only the first selected item counts; every handler stops when nothing is selected.
        If lvDocuments.SelectedItems.Count = 0 Then Return Nothing
        Return lvDocuments.SelectedItems(0)
    End Function

    Private Sub tsbAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbAdd.Click
        If Not m_bCanAdd Then Return
        Using dlg As New System.Windows.Forms.OpenFileDialog
            dlg.Title = "Attach document"
            ' Only the event is raised; the handler adds the row through AddFileToListView.
            If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then RaiseEvent FileAdded(dlg.FileName)
        End Using
    End Sub

    Private Sub tsbNew_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsbNew.DropDownItemClicked
        If m_bCanAdd Then RaiseEvent AddCustomType(CStr(e.ClickedItem.Tag))
    End Sub

    ''' <summary>
    ''' Double-clicking the list raises the same event as the Open button.
    ''' </summary>
    Private Sub tsbOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbOpen.Click, lvDocuments.DoubleClick
        Dim objItem As System.Windows.Forms.ListViewItem = SelectedItem()
        If m_bCanOpen AndAlso objItem IsNot Nothing Then RaiseEvent FileDoubleClick(objItem.Text, CStr(objItem.Tag))
    End Sub

    Private Sub tsbRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbRename.Click
        Dim objItem As System.Windows.Forms.ListViewItem = SelectedItem()
        If objItem Is Nothing OrElse Not (m_bCanEdit AndAlso m_bCanModify) Then Return
        Dim objInput As IInputForm = New InputForm
        objInput.Setup("Document name", objItem.Text)
        ' Nothing happens if the input is cancelled or blank, or if the trimmed text equals the
        ' current name.
        If Not objInput.Show() OrElse objInput.Text.Trim.Length = 0 OrElse objInput.Text.Trim = objItem.Text Then Return
        Dim szOld As String = objItem.Text
        ' The list is renamed before the event is raised, so the handler sees the new name both in
        ' the argument and in the list.
        objItem.Text = objInput.Text.Trim
        RaiseEvent FileRenamed(szOld, objItem.Text, CStr(objItem.Tag))
    End Sub

    Private Sub tsbSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSave.Click
        Dim objItem As System.Windows.Forms.ListViewItem = SelectedItem()
        If objItem Is Nothing OrElse Not m_bCanOpen Then Return
        Using dlg As New System.Windows.Forms.SaveFileDialog
            ' The suggested name appends the extension only when there is one, e.g. "Invoice" with
            ' "pdf" gives "Invoice.pdf".
            dlg.FileName = objItem.Text & If(objItem.SubItems(1).Text.Length > 0, "." & objItem.SubItems(1).Text, "")
            If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then RaiseEvent FileSave(dlg.FileName, CStr(objItem.Tag))
        End Using
    End Sub

    Private Sub tsbDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbDelete.Click
        Dim objItem As System.Windows.Forms.ListViewItem = SelectedItem()
        If objItem Is Nothing OrElse Not m_bCanDelete Then Return
        If ShowMessageBox("Remove """ & objItem.Text & """ from the attached documents?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Attached Documents") <> MsgBoxResult.Yes Then Return
        ' The event is raised before the row is removed, and the row is removed whatever the
        ' handler does.
        RaiseEvent FileRemoved(objItem.Text, CStr(objItem.Tag))
        lvDocuments.Items.Remove(objItem)
    End Sub

    Private Sub lvDocuments_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvDocuments.DragEnter
        ' Copy is allowed only for dropped files while adding is permitted, so the permission
        ' check for drag-and-drop is made here rather than in DragDrop.
        If m_bCanAdd AndAlso e.Data.GetDataPresent(System.Windows.Forms.DataFormats.FileDrop) Then e.Effect = System.Windows.Forms.DragDropEffects.Copy
    End Sub

    Private Sub lvDocuments_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvDocuments.DragDrop
        ' Dropping several files raises one FileAdded per file, in the order the files are given.
        For Each szFile As String In CType(e.Data.GetData(System.Windows.Forms.DataFormats.FileDrop), String())
            RaiseEvent FileAdded(szFile)
        Next
    End Sub

End Class
