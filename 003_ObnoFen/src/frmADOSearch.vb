''' <summary>
''' The pick-from-a-list dialog of the lookup fields: the rows of a query (its SELECT, order and
''' filter given by the caller), narrowed as the user types to those whose search field starts with
''' the text; OK picks the selected row, whose fields GetField then reads.
''' </summary>
Public Class frmADOSearch

    Private m_objConn As SolveTia.DatabaseConnection
    Private m_szSelect As String = ""
    Private m_szOrderBy As String = ""
    Private m_szWhere As String = ""
    Private m_szSearchField As String = ""
    Private m_lstCaptions As New List(Of KeyValuePair(Of String, Integer))
    Private m_lstFieldNames As New List(Of String)
    Private m_Selected As System.Windows.Forms.ListViewItem
    Private m_bCancelled As Boolean = True

    Public WriteOnly Property Connection() As SolveTia.DatabaseConnection
        Set(ByVal value As SolveTia.DatabaseConnection)
            m_objConn = value
        End Set
    End Property

    ''' <summary>True unless the user picked a row with OK.</summary>
    Public ReadOnly Property Cancelled() As Boolean
        Get
            Return m_bCancelled
        End Get
    End Property

    ''' <summary>The query: its SELECT ... FROM, ORDER BY list, WHERE filter and the field the typed text searches ("" for none).</summary>
    Public Sub SetSQL(ByVal szSelect As String, ByVal szOrderBy As String, ByVal szWhere As String, ByVal szSearchField As String)
        m_szSelect = szSelect
        m_szOrderBy = szOrderBy
        m_szWhere = szWhere
        m_szSearchField = szSearchField
    End Sub

    ''' <summary>A column heading with its width, one a selected field in their order.</summary>
    Public Sub SetCaption(ByVal szCaption As String, ByVal iWidth As Integer)
        m_lstCaptions.Add(New KeyValuePair(Of String, Integer)(szCaption, iWidth))
    End Sub

    Public Sub SetSearch(ByVal szSearch As String)
        tbSearch.Text = szSearch
    End Sub

    ''' <summary>Sets up the columns and lists the rows.</summary>
    Public Sub Format()
        lvResults.Columns.Clear()
        For Each kv As KeyValuePair(Of String, Integer) In m_lstCaptions
            lvResults.Columns.Add(kv.Key, kv.Value)
        Next
        tbSearch.Enabled = m_szSearchField.Length > 0
        FillResults()
    End Sub

    ''' <summary>A field of the picked row, by its name in the query; "" when there is none.</summary>
    Public Function GetField(ByVal szField As String) As String
        Dim i As Integer = m_lstFieldNames.FindIndex(Function(n) String.Compare(n, szField, True) = 0)
        If m_Selected Is Nothing OrElse i < 0 Then Return ""
        Return CStr(CType(m_Selected.Tag, String())(i))
    End Function

    Private Sub FillResults()
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = m_objConn.BaseConnection
        Dim szWhere As String = m_szWhere
        If m_szSearchField.Length > 0 AndAlso tbSearch.Text.Length > 0 Then
            szWhere = If(szWhere.Length > 0, "(" & szWhere & ") AND ", "") & m_szSearchField & " LIKE ?"
            cmd.Parameters.Append(cmd.CreateParameter("Search", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, tbSearch.Text & "%"))
        End If
        cmd.CommandText = m_szSelect & If(szWhere.Length > 0, " WHERE " & szWhere, "") & If(m_szOrderBy.Length > 0, " ORDER BY " & m_szOrderBy, "")
        Dim rs As New SolveTia.Recordset
        rs.Open(cmd, cmd.ActiveConnection, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        m_lstFieldNames.Clear()
        For i As Integer = 0 To rs.Fields.Count - 1
            m_lstFieldNames.Add(rs.Fields(i).Name)
        Next
        lvResults.BeginUpdate()
        lvResults.Items.Clear()
        Do While Not rs.EOF
            Dim aValues(rs.Fields.Count - 1) As String
            For i As Integer = 0 To rs.Fields.Count - 1
                aValues(i) = ObjectToString(rs.Fields(i).Value)
            Next
            Dim aShown As String() = aValues.Take(Math.Max(1, Math.Min(lvResults.Columns.Count, aValues.Length))).ToArray()
            lvResults.Items.Add(New System.Windows.Forms.ListViewItem(aShown) With {.Tag = aValues})
            rs.MoveNext()
        Loop
        rs.Close()
        lvResults.EndUpdate()
        If lvResults.Items.Count > 0 Then lvResults.Items(0).Selected = True
    End Sub

    Private Sub tbSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSearch.TextChanged
        If lvResults.Columns.Count > 0 Then FillResults()
    End Sub

    ''' <summary>Up and down in the search box move through the list.</summary>
    Private Sub tbSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSearch.KeyDown
        If lvResults.Items.Count = 0 OrElse (e.KeyCode <> System.Windows.Forms.Keys.Down AndAlso e.KeyCode <> System.Windows.Forms.Keys.Up) Then Return
        Dim i As Integer = If(lvResults.SelectedIndices.Count > 0, lvResults.SelectedIndices(0), 0)
        i = Math.Max(0, Math.Min(lvResults.Items.Count - 1, i + If(e.KeyCode = System.Windows.Forms.Keys.Down, 1, -1)))
        lvResults.Items(i).Selected = True
        lvResults.EnsureVisible(i)
        e.Handled = True
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click, lvResults.DoubleClick
        If lvResults.SelectedItems.Count = 0 Then Return
        m_Selected = lvResults.SelectedItems(0)
        m_bCancelled = False
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

End Class
