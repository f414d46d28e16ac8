''' <summary>
''' The rows of MatchFields: each left item beside a list of the right items to pair it with (blank:
''' none). Moving to a lower or higher row asks the parent to scroll, which keeps the row in view.
''' </summary>
Public Class MatchFieldsPanel
    Inherits UserControl

    Public Event FieldMatchModified()
    Public Event ScrollParentDown()
    Public Event ScrollParentUp()

    Private Const RowHeight As Integer = 25
    Private m_LeftItems As IList = New ArrayList
    Private m_RightItems As IList = New ArrayList
    Private m_nRow As Integer = -1

    Public Property LeftItems() As IList
        Get
            Return m_LeftItems
        End Get
        Set(ByVal value As IList)
            m_LeftItems = value
        End Set
    End Property

    Public Property RightItems() As IList
        Get
            Return m_RightItems
        End Get
        Set(ByVal value As IList)
            m_RightItems = value
        End Set
    End Property

    ''' <summary>Lays out one row for each left item.</summary>
    Public Sub Initialize()
        Controls.Clear()
        m_nRow = -1
        For n As Integer = 0 To m_LeftItems.Count - 1
            Dim nRow As Integer = n
            Controls.Add(New Label With {.Text = m_LeftItems(n).ToString, .Location = New Point(3, n * RowHeight + 4), .Width = Width \ 2 - 6})
            Dim cb As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(Width \ 2, n * RowHeight + 1), .Width = Width \ 2 - 3, .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right}
            cb.Items.Add("")
            For Each item As Object In m_RightItems
                cb.Items.Add(item)
            Next
            AddHandler cb.SelectedIndexChanged, Sub() RaiseEvent FieldMatchModified()
            AddHandler cb.Enter, Sub()
                                     If m_nRow >= 0 AndAlso nRow > m_nRow Then RaiseEvent ScrollParentDown()
                                     If nRow < m_nRow Then RaiseEvent ScrollParentUp()
                                     m_nRow = nRow
                                 End Sub
            Controls.Add(cb)
        Next
        Height = m_LeftItems.Count * RowHeight + 4
    End Sub
End Class
