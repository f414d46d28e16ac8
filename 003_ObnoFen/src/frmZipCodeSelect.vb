''' <summary>
''' Lets the user pick one of the cities that share a zip code. List holds "City Tab State Tab Zip"
''' lines; SelectedItem is the line picked, or "" when cancelled.
''' </summary>
Friend Class frmZipCodeSelect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The lines are read only in the Load handler, so List must be set or filled before the form
    ''' is shown.
    ''' </summary>
    Private m_List As New List(Of String)
    Private m_szSelected As String = ""

    Public Property List() As List(Of String)
        Get
            Return m_List
        End Get
        Set(ByVal value As List(Of String))
            m_List = value
        End Set
    End Property

    Public ReadOnly Property SelectedItem() As String
        Get
            Return m_szSelected
        End Get
    End Property

    Private Sub frmZipCodeSelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lvList.Columns.Add("City", 160)
        lvList.Columns.Add("State", 50)
        lvList.Columns.Add("Zip", 70)
        For Each szLine As String In m_List
            ' Splitting on Tab turns "City Tab State Tab Zip" into the three columns, in order.
            Dim item As New System.Windows.Forms.ListViewItem(szLine.Split(ChrW(9)))
            ' The whole line is kept so SelectedItem returns it exactly as given.
            item.Tag = szLine
            lvList.Items.Add(item)
        Next
        If lvList.Items.Count > 0 Then lvList.Items(0).Selected = True
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, lvList.DoubleClick
        ' If nothing is selected, the dialog still returns OK, but SelectedItem keeps its earlier
        ' value, "" on first use.
        If lvList.SelectedItems.Count > 0 Then m_szSelected = lvList.SelectedItems(0).Tag
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_szSelected = ""
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
