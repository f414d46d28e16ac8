' Lets a caller load column names, let the user reorder them in a modal dialog, and read back the
' final order. AddColumn fills the list before ShowForm, and the up and down buttons move the
' selected entry by one place. OK copies the list order into m_szFieldName, which FieldName reads,
' so results exist only after ShowForm returns True.
Option Strict Off
Option Explicit On

Friend Class frmDesignInvColOrd
	Implements IDesignInvColOrd
    Dim m_szFieldName() As String


    Private Sub frmDesignInvColOrd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub


    Public Sub AddColumn(ByVal FieldName As String) Implements IDesignInvColOrd.AddColumn

        lstColumns.Items.Add(FieldName)

    End Sub


    ''' <summary>
    ''' count is zero-based and matches the list order at the moment OK was pressed.
    ''' </summary>
    Public Function FieldName(ByVal count As Integer) As String Implements IDesignInvColOrd.FieldName

        FieldName = m_szFieldName(count)

    End Function


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim x As Integer
        ' ReDim takes an upper bound, so this allocates Count + 1 slots: with 4 columns, slots 0
        ' to 3 get names and slot 4 stays Nothing.
        ReDim m_szFieldName(lstColumns.Items.Count)
        For x = 0 To lstColumns.Items.Count - 1
            m_szFieldName(x) = lstColumns.Items.Item(x).ToString
        Next x
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click


        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click


        Call MoveListItemUp(lstColumns)


    End Sub

    Private Sub cmdDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDown.Click

        Call MoveListItemDown(lstColumns)

    End Sub

    ''' <summary>
    ''' Does nothing when nothing is selected or the last item is selected. Otherwise the item is
    ''' removed and reinserted one place lower, so selected index 1 of 3 moves to index 2. The
    ''' selection follows it, so repeated clicks keep moving the same entry.
    ''' </summary>
    Private Sub MoveListItemDown(ByVal obj As System.Windows.Forms.ListBox)

        If obj.SelectedIndex > -1 Then
            If obj.SelectedIndex < obj.Items.Count - 1 Then

                Dim ListIndex As Integer
                Dim Value As String
                Dim blnSelected As Boolean
                ListIndex = obj.SelectedIndex
                blnSelected = obj.GetSelected(ListIndex)
                Value = obj.Items(ListIndex)
                obj.Items.RemoveAt(ListIndex)
                obj.Items.Insert(ListIndex + 1, Value)
                obj.SelectedIndex = ListIndex + 1
                obj.SetSelected(ListIndex + 1, blnSelected)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Works like MoveListItemDown in the other direction: the first item, or no selection, leaves
    ''' the list unchanged.
    ''' </summary>
    Private Sub MoveListItemUp(ByVal obj As System.Windows.Forms.ListBox)


        If obj.SelectedIndex > -1 Then
            If obj.SelectedIndex > 0 Then

                Dim ListIndex As Integer
                Dim Value As String
                Dim blnSelected As Boolean
                ListIndex = obj.SelectedIndex
                blnSelected = obj.GetSelected(ListIndex)
                Value = obj.Items(ListIndex)
                obj.Items.RemoveAt(ListIndex)
                obj.Items.Insert(ListIndex - 1, Value)
                obj.SelectedIndex = ListIndex - 1
                obj.SetSelected(ListIndex - 1, blnSelected)
            End If
        End If

    End Sub


    ''' <summary>
    ''' True only when OK closed the dialog, and any other result, including Cancel, gives False.
    ''' </summary>
    Public Function ShowForm() As Boolean Implements IDesignInvColOrd.ShowForm

        If Me.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ShowForm = True
        Else
            ShowForm = False
        End If

    End Function

End Class
