' Shows a recordset in a DataGridView that holds only a row count and asks for each cell's text
' through CellValueNeeded, which moves the recordset to that row and reads the field named by the
' column. Columns decide which fields appear and how numbers are formatted, and Styles set a row's
' text colour when a field's text matches. Both are read by BuildColumns and the cell events, so
' changes show after DataSource, Refresh or ExtendRightColumn runs. The selection lives in
' m_lListIndex; both the ListIndex setter and the grid's own current-cell change update it and
' raise ListIndexChanged.
Namespace VirtualDataList

    ''' <summary>
    ''' A read-only list over an open recordset: one row a record, the fields named by Columns,
    ''' rows drawn in a style's colour when its field holds its value. Rows are read from the
    ''' recordset as they are shown; ListIndex is the selected record (0-based) and Value reads a
    ''' field of it.
    ''' </summary>
    Public Class VirtualDataList

        ''' <summary>
        ''' Raised from the ListIndex setter and from the grid's own current-cell change, and only
        ''' when the index really changes.
        ''' </summary>
        Public Event ListIndexChanged()

        ''' <summary>
        ''' Its order is the grid's column order: CellValueNeeded maps e.ColumnIndex straight back
        ''' into it, so a change here must be followed by another BuildColumns.
        ''' </summary>
        Private m_Columns As New ColumnCollection
        Private m_Styles As New StyleCollection
        ''' <summary>
        ''' The list only reads from it, but it moves the recordset's position whenever a cell is
        ''' drawn or Value is called.
        ''' </summary>
        Private m_rs As SolveTia.Recordset
        ''' <summary>
        ''' Stored and returned only; nothing else here reads it.
        ''' </summary>
        Private m_DataView As Object
        ''' <summary>
        ''' -1 means no selection. It is a Long, but it is used as an Integer row index.
        ''' </summary>
        Private m_lListIndex As Long = -1
        ''' <summary>
        ''' Kept so that every later BuildColumns, and so each Refresh, sets the last column to Fill
        ''' again.
        ''' </summary>
        Private m_bExtendRight As Boolean
        ''' <summary>
        ''' Stored and returned only.
        ''' </summary>
        Private m_Images As clsImages

        Public Sub New()
            InitializeComponent()
        End Sub

        Public ReadOnly Property Columns() As ColumnCollection
            Get
                Return m_Columns
            End Get
        End Property

        Public ReadOnly Property Styles() As StyleCollection
            Get
                Return m_Styles
            End Get
        End Property

        <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public Property DataSource() As SolveTia.Recordset
            Get
                Return m_rs
            End Get
            Set(ByVal value As SolveTia.Recordset)
                m_rs = value
                ' Assigning the recordset rebuilds the columns and the row count at once;
                ' assigning Nothing empties the list.
                Refresh()
            End Set
        End Property

        Public Property DataView() As Object
            Get
                Return m_DataView
            End Get
            Set(ByVal value As Object)
                m_DataView = value
            End Set
        End Property

        Public Property ImageResourceObj() As clsImages
            Get
                Return m_Images
            End Get
            Set(ByVal value As clsImages)
                m_Images = value
            End Set
        End Property

        Public Property HeaderBackColor() As System.Drawing.Color
            Get
                Return grid.ColumnHeadersDefaultCellStyle.BackColor
            End Get
            Set(ByVal value As System.Drawing.Color)
                grid.ColumnHeadersDefaultCellStyle.BackColor = value
            End Set
        End Property

        Public Property HeaderForeColor() As System.Drawing.Color
            Get
                Return grid.ColumnHeadersDefaultCellStyle.ForeColor
            End Get
            Set(ByVal value As System.Drawing.Color)
                grid.ColumnHeadersDefaultCellStyle.ForeColor = value
            End Set
        End Property

        Public Property HeaderFont() As System.Drawing.Font
            Get
                Return grid.ColumnHeadersDefaultCellStyle.Font
            End Get
            Set(ByVal value As System.Drawing.Font)
                grid.ColumnHeadersDefaultCellStyle.Font = value
            End Set
        End Property

        Public Property SelFont() As System.Drawing.Font
            Get
                Return grid.DefaultCellStyle.Font
            End Get
            Set(ByVal value As System.Drawing.Font)
                grid.DefaultCellStyle.Font = value
            End Set
        End Property

        Public Property SelectedBackColor() As System.Drawing.Color
            Get
                Return grid.DefaultCellStyle.SelectionBackColor
            End Get
            Set(ByVal value As System.Drawing.Color)
                grid.DefaultCellStyle.SelectionBackColor = value
            End Set
        End Property

        Public Property SelectedForeColor() As System.Drawing.Color
            Get
                Return grid.DefaultCellStyle.SelectionForeColor
            End Get
            Set(ByVal value As System.Drawing.Color)
                grid.DefaultCellStyle.SelectionForeColor = value
            End Set
        End Property

        ''' <summary>Horizontal lines between rows, in HorizontalLineColor.</summary>
        Public Property HorizontalLine() As Boolean
            Get
                Return grid.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
            End Get
            Set(ByVal value As Boolean)
                ' False sets None, which also removes any vertical lines.
                grid.CellBorderStyle = If(value, System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal, System.Windows.Forms.DataGridViewCellBorderStyle.None)
            End Set
        End Property

        Public Property HorizontalLineColor() As System.Drawing.Color
            Get
                Return grid.GridColor
            End Get
            Set(ByVal value As System.Drawing.Color)
                grid.GridColor = value
            End Set
        End Property

        Public Property VerticalLine() As Boolean
            Get
                ' HorizontalLine and VerticalLine share one CellBorderStyle, so the last True wins
                ' and both can't show at once. False changes nothing here, so vertical lines are
                ' turned off through HorizontalLine.
                Return grid.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
            End Get
            Set(ByVal value As Boolean)
                If value Then grid.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
            End Set
        End Property

        Public Property VerticalLineColor() As System.Drawing.Color
            Get
                Return grid.GridColor
            End Get
            Set(ByVal value As System.Drawing.Color)
                ' The same GridColor as HorizontalLineColor: one colour for all lines, the last
                ' one set wins.
                grid.GridColor = value
            End Set
        End Property

        ''' <summary>The selected record, 0-based; -1 when the list is empty.</summary>
        Public Property ListIndex() As Long
            Get
                Return m_lListIndex
            End Get
            Set(ByVal value As Long)
                ' Clamped into 0 to RowCount - 1: with 10 rows, 25 gives 9 and -3 gives 0; with no
                ' rows any value becomes -1.
                If value >= grid.RowCount Then value = grid.RowCount - 1
                If value < 0 AndAlso grid.RowCount > 0 Then value = 0
                ' No event when the clamped value equals the current one, e.g. Down on the last
                ' row.
                If value = m_lListIndex Then Return
                m_lListIndex = value
                If value >= 0 Then
                    ' Moving the grid's current cell fires CurrentCellChanged, which finds the row
                    ' already recorded and returns, so the event below is raised only once.
                    grid.CurrentCell = grid.Rows(CInt(value)).Cells(0)
                End If
                RaiseEvent ListIndexChanged()
            End Set
        End Property

        ''' <summary>The last column takes the width left over.</summary>
        Public Sub ExtendRightColumn()
            ' The columns are rebuilt at once, so the change shows without a Refresh.
            m_bExtendRight = True
            BuildColumns()
        End Sub

        ''' <summary>The field of the selected record as text; "" when nothing is selected.</summary>
        Public Function Value(ByVal Field As String) As String
            ' Reads the selected row from the recordset, moving its position there; with no
            ' selection (-1) the result is "".
            Return FieldText(CInt(m_lListIndex), Field)
        End Function

        ''' <summary>Moves the selection for a key pressed elsewhere (up, down, page up/down, home, end).</summary>
        Public Sub HandleKeyDown(ByVal KeyCode As Integer, ByVal Shift As Integer)
            ' A page is the number of fully shown rows, at least 1, so PageUp and PageDown always
            ' move.
            Dim iPage As Integer = Math.Max(1, grid.DisplayedRowCount(False))
            Select Case CType(KeyCode, System.Windows.Forms.Keys)
                ' Down and PageDown can overshoot; the setter clamps them to the last row. Shift
                ' is not used.
                Case System.Windows.Forms.Keys.Down : ListIndex = m_lListIndex + 1
                ' Math.Max stops at row 0; on an empty list the setter still turns that into -1.
                Case System.Windows.Forms.Keys.Up : ListIndex = Math.Max(0, m_lListIndex - 1)
                Case System.Windows.Forms.Keys.PageDown : ListIndex = m_lListIndex + iPage
                Case System.Windows.Forms.Keys.PageUp : ListIndex = Math.Max(0, m_lListIndex - iPage)
                Case System.Windows.Forms.Keys.Home : ListIndex = 0
                ' With no rows this is -1, which the setter keeps.
                Case System.Windows.Forms.Keys.End : ListIndex = grid.RowCount - 1
            End Select
        End Sub

        ''' <summary>Shows the data source's rows again (after it was reopened) and selects the first.</summary>
        Public Overrides Sub Refresh()
            BuildColumns()
            Dim n As Integer = 0
            ' State 0 is a closed recordset, so a missing or closed one gives no rows.
            If m_rs IsNot Nothing AndAlso m_rs.State <> 0 Then n = m_rs.RecordCount
            ' Setting 0 first drops every row, so the grid asks for all cell values again even
            ' when the count is unchanged.
            grid.RowCount = 0
            grid.RowCount = n
            ' Reset to -1 so that setting 0 differs from the stored value and raises
            ' ListIndexChanged; with no rows the setter keeps -1 and returns without the event.
            m_lListIndex = -1
            ListIndex = 0
            grid.Invalidate()
            MyBase.Refresh()
        End Sub

        Private Sub BuildColumns()
            ' Built from scratch each time, so widths changed in the grid go back to the
            ' collection's widths.
            grid.Columns.Clear()
            For Each col As Column In m_Columns
                Dim c As New System.Windows.Forms.DataGridViewTextBoxColumn
                c.HeaderText = col.Caption
                c.Name = col.Name
                ' At least 5 pixels, e.g. 0 becomes 5, because a DataGridView column rejects a
                ' width below its default minimum of 5.
                c.Width = Math.Max(col.Width, 5)
                ' Not sortable: the rows follow the recordset's order, and the grid holds no
                ' values of its own to sort.
                c.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
                grid.Columns.Add(c)
            Next
            If m_bExtendRight AndAlso grid.Columns.Count > 0 Then
                ' Only the last column fills the rest; the others keep fixed widths.
                grid.Columns(grid.Columns.Count - 1).AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
            End If
        End Sub

        Private Function FieldText(ByVal Row As Integer, ByVal Field As String) As String
            ' A missing or closed recordset, or a row outside 0 to RecordCount - 1, gives "".
            If m_rs Is Nothing OrElse m_rs.State = 0 OrElse Row < 0 OrElse Row >= m_rs.RecordCount Then Return ""
            ' AbsolutePosition counts from 1, so grid row 0 is record 1.
            m_rs.AbsolutePosition = Row + 1
            Dim v As Object = m_rs.Fields(Field).Value
            ' Null fields show as "".
            If v Is Nothing OrElse IsDBNull(v) Then Return ""
            Return CStr(v)
        End Function

        Private Sub grid_CellValueNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles grid.CellValueNeeded
            Dim col As Column = m_Columns(e.ColumnIndex)
            Dim sz As String = FieldText(e.RowIndex, col.Name)
            ' Only numeric text is formatted: with format "0.00", "3.5" shows as "3.50", while
            ' other text, and columns with no format, show as read.
            If col.StringFormat.Length > 0 AndAlso IsNumeric(sz) Then sz = Format(CDbl(sz), col.StringFormat)
            e.Value = sz
        End Sub

        Private Sub grid_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles grid.CellFormatting
            For Each st As Style In m_Styles
                ' Every matching style sets the colour in turn, so the last match in the
                ' collection wins; this runs for each cell, repeating the reads once per column of
                ' the row.
                If FieldText(e.RowIndex, st.Field) = st.Value Then e.CellStyle.ForeColor = st.Color
            Next
        End Sub

        Private Sub grid_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grid.CurrentCellChanged
            ' Ignores a cleared current cell and rows that ListIndex already recorded, so the
            ' event is not raised twice.
            If grid.CurrentCell Is Nothing OrElse grid.CurrentCell.RowIndex = m_lListIndex Then Return
            m_lListIndex = grid.CurrentCell.RowIndex
            RaiseEvent ListIndexChanged()
        End Sub

        Private Sub grid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grid.Click
            ' Passes the grid's click on as this control's own Click event, and the double click
            ' below the same way, so containers can handle them.
            OnClick(e)
        End Sub

        Private Sub grid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grid.DoubleClick
            OnDoubleClick(e)
        End Sub

    End Class

End Namespace
