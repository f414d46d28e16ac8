''' <summary>
''' The window RecordListView fills: a list of records in columns, sorted by a clicked column
''' (as text, date or number) when sorting is on, with a context menu whose choice is reported
''' with the record's tag.
''' </summary>
Public Class frmRecordListView

    ''' <summary>
    ''' Raised from the context menu with the option's text and the Tag of the first selected row;
    ''' when no row is selected, nothing is raised.
    ''' </summary>
    Public Event MenuEvent(ByVal szText As String, ByVal szID As String)

    ''' <summary>
    ''' Holds one entry per column, in AddColumn order, and a clicked column's index picks its
    ''' comparison type here. Columns and entries must therefore be added together, and Clear
    ''' empties both.
    ''' </summary>
    Private m_aDataTypes As New List(Of RecordListView.ColumnDataTypeEnum)
    Private m_bSortable As Boolean
    Private m_bSortingEnabled As Boolean = True
    ''' <summary>
    ''' The column the list is sorted by; -1 means none, so the first click on any column sorts
    ''' ascending.
    ''' </summary>
    Private m_iSortCol As Integer = -1
    Private m_bDescending As Boolean
    Private m_szItemIcon As String = ""

    Public Property Sortable() As Boolean
        Get
            Return m_bSortable
        End Get
        Set(ByVal value As Boolean)
            m_bSortable = value
        End Set
    End Property

    ''' <summary>The name of the icon shown with the records.</summary>
    Public Property ItemIcon() As String
        Get
            Return m_szItemIcon
        End Get
        Set(ByVal value As String)
            m_szItemIcon = value
        End Set
    End Property

    Public Sub Clear()
        lvRecords.Items.Clear()
        lvRecords.Columns.Clear()
        cmsRecords.Items.Clear()
        m_aDataTypes.Clear()
        ' Forgets the sort column; the sorter already set on the list view stays.
        m_iSortCol = -1
    End Sub

    Public Sub AddColumn(ByVal szName As String, ByVal iWidth As Integer, ByVal bRightAlign As Boolean, ByVal DataType As RecordListView.ColumnDataTypeEnum)
        lvRecords.Columns.Add(szName, iWidth, If(bRightAlign, System.Windows.Forms.HorizontalAlignment.Right, System.Windows.Forms.HorizontalAlignment.Left))
        m_aDataTypes.Add(DataType)
    End Sub

    Public Sub AddContextMenuOption(ByVal szText As String)
        cmsRecords.Items.Add(szText)
    End Sub

    Public Sub AddRow(ByVal szColumns() As String, ByVal szTag As String)
        Dim objItem As New System.Windows.Forms.ListViewItem(szColumns)
        objItem.Tag = szTag
        lvRecords.Items.Add(objItem)
    End Sub

    ''' <summary>The width of a column.</summary>
    Public Function Item(ByVal iCol As Integer) As Integer
        ' Returns the width in pixels of column iCol; an index outside the columns throws.
        Return lvRecords.Columns(iCol).Width
    End Function

    Public Sub DisableSorting()
        m_bSortingEnabled = False
    End Sub

    Public Sub EnableSorting()
        m_bSortingEnabled = True
    End Sub

    Public Sub LockWindow()
        ' Pair with UnlockWindow so the list repaints once after many AddRow calls.
        lvRecords.BeginUpdate()
    End Sub

    Public Sub UnlockWindow()
        lvRecords.EndUpdate()
    End Sub

    Private Sub lvRecords_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvRecords.ColumnClick
        ' Sorting needs Sortable, which is off by default, and the enabled flag, which is on by
        ' default.
        If Not (m_bSortable AndAlso m_bSortingEnabled) Then Return
        ' A second click on the same column flips the direction, and a click on another column
        ' starts ascending. Clicking column 2 three times gives ascending, descending, ascending;
        ' a click on column 3 then gives ascending.
        m_bDescending = (e.Column = m_iSortCol) AndAlso Not m_bDescending
        m_iSortCol = e.Column
        ' Assigning a new sorter makes the list view sort at once.
        lvRecords.ListViewItemSorter = New RowComparer(e.Column, m_aDataTypes(e.Column), m_bDescending)
    End Sub

    Private Sub cmsRecords_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmsRecords.ItemClicked
        If lvRecords.SelectedItems.Count = 0 Then Return
        RaiseEvent MenuEvent(e.ClickedItem.Text, CStr(lvRecords.SelectedItems(0).Tag))
    End Sub

    Private Class RowComparer
        Implements IComparer

        Private m_iCol As Integer
        Private m_eType As RecordListView.ColumnDataTypeEnum
        Private m_iSign As Integer

        Public Sub New(ByVal iCol As Integer, ByVal eType As RecordListView.ColumnDataTypeEnum, ByVal bDescending As Boolean)
            m_iCol = iCol
            m_eType = eType
            ' The sign multiplies every result, so descending is the ascending order reversed.
            m_iSign = If(bDescending, -1, 1)
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim a As String = CType(x, System.Windows.Forms.ListViewItem).SubItems(m_iCol).Text
            Dim b As String = CType(y, System.Windows.Forms.ListViewItem).SubItems(m_iCol).Text
            Select Case m_eType
                Case RecordListView.ColumnDataTypeEnum.DateCompare
                    ' Dates and numbers compare by value only when both cells parse; otherwise the
                    ' case-insensitive text comparison below decides. In a number column "9" sorts
                    ' before "10", whereas "abc" against "5" falls back to text.
                    If IsDate(a) AndAlso IsDate(b) Then Return m_iSign * Date.Compare(CDate(a), CDate(b))
                Case RecordListView.ColumnDataTypeEnum.NumberCompare
                    If IsNumeric(a) AndAlso IsNumeric(b) Then Return m_iSign * CDbl(a).CompareTo(CDbl(b))
            End Select
            Return m_iSign * String.Compare(a, b, True)
        End Function
    End Class

End Class
