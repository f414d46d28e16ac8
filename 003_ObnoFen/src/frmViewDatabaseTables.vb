' A Windows form for browsing the rows of a database table or view in a grid. On load it reads the
' database structure and lists every table and view in a combo, but shows USERS and USERLED only
' when LogonName is ADMIN. Picking a table runs a one-row query to learn its column names and ADO
' types, which fill m_FieldList and the filter and sort combos. The Display button then builds a
' SELECT with an optional TOP, up to two filters and up to two sort columns. It opens that query
' into m_rsTable, copies the rows into a DataTable bound to the grid and closes the recordset.
' SetProperties must be called before a table is selected, since every query uses its connection.
Option Explicit On

Imports ADODB

Public Class frmViewDatabaseTables
    ''' <summary>
    ''' Pairs a column name with its ADO type so OpenTable can decide how to write a filter value
    ''' for that column.
    ''' </summary>
    Private Class FieldTypeItem
        Public Property FieldName As String
        Public Property FieldType As ADODB.DataTypeEnum
    End Class
    ''' <summary>
    ''' Rebuilt by SetupScreen for each selected table; OpenTable finds the chosen filter columns
    ''' here by exact name.
    ''' </summary>
    Dim m_FieldList As New List(Of FieldTypeItem)
    Dim m_objProperties As ESCProperties = Nothing
    Dim m_objStructure As DBStructure = Nothing
    ''' <summary>
    ''' Name of the selected table or view; while it is empty, LoadTable returns without querying.
    ''' </summary>
    Private m_szTable As String = ""
    ''' <summary>
    ''' CloseTable sets this to Nothing after each load and OpenTable creates a new one, so it holds
    ''' an open recordset only between those two calls.
    ''' </summary>
    Private m_rsTable As SolveTia.Recordset = New SolveTia.Recordset()

    ''' <summary>
    ''' Compared case-insensitively with ADMIN, so a logon of "admin" also sees the USERS and
    ''' USERLED tables.
    ''' </summary>
    Public Property LogonName As String = ""

    ''' <summary>
    ''' The stored object's ConnectionObject is used for every query and for formatting date
    ''' filters.
    ''' </summary>
    Public Sub SetProperties(ByRef obj As ESCProperties)
        m_objProperties = obj
    End Sub

    Private Sub frmViewDatabaseTables_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call modUtils.BeginWaitCursor
        Call LoadStructure()
        Call LoadTableCombo()
        Call modUtils.EndWaitCursor
    End Sub

    ''' <summary>
    ''' Replaces any earlier structure and loads it; LoadTableCombo reads its table and view lists.
    ''' </summary>
    Private Sub LoadStructure()
        m_objStructure = New DBStructure()

        Dim obj = m_objStructure
        obj.Load()
        obj = Nothing
    End Sub

    Private Sub LoadTableCombo()
        Dim szTable As String

        cbTable.Items.Clear()
        Dim objStruct = m_objStructure
        szTable = objStruct.TableFirst
        ' TableFirst and TableNext return names one at a time; an empty name ends the loop.
        While Len(szTable) > 0
            ' Both sides are upper-cased, so "Users" or "userled" is also hidden from anyone but
            ' ADMIN.
            If (szTable.ToUpper = "USERS" Or szTable.ToUpper = "USERLED") Then
                If LogonName.ToUpper = "ADMIN" Then
                    cbTable.Items.Add(szTable)
                End If
            Else
                cbTable.Items.Add(szTable)
            End If
            szTable = objStruct.TableNext
        End While

        ' Views are listed after the tables, with no name filtering.
        szTable = objStruct.ViewFirst
        While Len(szTable) > 0
            cbTable.Items.Add(szTable)
            szTable = objStruct.ViewNext
        End While
        objStruct = Nothing
    End Sub

    ''' <summary>
    ''' A new selection only resets the inputs and reloads the column lists; rows are not fetched
    ''' until Display is clicked.
    ''' </summary>
    Private Sub cbTable_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbTable.SelectedValueChanged
        m_szTable = cbTable.SelectedItem.ToString
        BeginWaitCursor()
        Call SetupScreen()
        Call EndWaitCursor()
    End Sub

    Private Sub LoadTable()
        If Len(m_szTable) = 0 Then Return

        BeginWaitCursor()

        ' The Finally block closes the recordset whether the load succeeds or fails; the wait
        ' cursor is ended on both paths.
        Try
            Call OpenTable()
            Call FillGrid()
            Call EndWaitCursor()
        Catch ex As Exception
            Call EndWaitCursor()
            Call ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error loading table")
        Finally
            Call CloseTable()
        End Try
    End Sub

    Private Sub CloseTable()
        If m_rsTable Is Nothing Then Return

        ' A State of 0 means the recordset is already closed, so Close is called only when it is
        ' open.
        If m_rsTable.State <> 0 Then
            m_rsTable.Close()
        End If
        m_rsTable = Nothing
    End Sub

    Private Sub SetupScreen()
        Dim szSQL As New System.Text.StringBuilder
        Dim rs As SolveTia.Recordset

        ' Clearing the grid and every filter and sort input stops column names from the previous
        ' table from reaching the next query.
        fg.DataSource = Nothing
        cbFilterField1.Items.Clear()
        cbFilterField2.Items.Clear()
        cbSortField1.Items.Clear()
        cbSortField2.Items.Clear()
        txtFilter1.Text = ""
        txtFilter2.Text = ""
        txtMax.Text = ""

        ' One row is enough to read the column names and types, so the whole table is not fetched
        ' here.
        szSQL.Append("SELECT TOP 1 * FROM [")
        szSQL.Append(m_szTable)
        szSQL.Append("]")

        rs = New SolveTia.Recordset
        rs.Open(szSQL.ToString, m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

        m_FieldList.Clear()
        For i As Integer = 0 To rs.Fields.Count - 1
            Dim obj As New FieldTypeItem()
            obj.FieldName = rs.Fields(i).Name
            obj.FieldType = rs.Fields(i).Type
            m_FieldList.Add(obj)
            cbFilterField1.Items.Add(obj.FieldName)
            cbFilterField2.Items.Add(obj.FieldName)
            cbSortField1.Items.Add(obj.FieldName)
            cbSortField2.Items.Add(obj.FieldName)
        Next

        rs.Close()
    End Sub

    ''' <summary>
    ''' Builds the display query from the inputs. For example, max 50, filter Name "Sm" and sort
    ''' Name with Descending checked gives "SELECT  TOP 50 * FROM [T] WHERE [Name] LIKE 'Sm%' ORDER
    ''' BY [Name] DESC".
    ''' </summary>
    Private Sub OpenTable()
        Dim szSQL As New System.Text.StringBuilder

        'Build SQL statement
        szSQL.Append("SELECT ")

        ' Val returns 0 for empty, zero or non-numeric text such as "abc", so the box is cleared
        ' and no TOP is added; "12.7" becomes TOP 13 through CLng.
        If Val(txtMax.Text) = 0 Then
            txtMax.Text = ""
        End If

        If Len(txtMax.Text) > 0 Then
            szSQL.Append(" TOP ")
            szSQL.Append(CLng(Val(txtMax.Text)))
            szSQL.Append(" ")
        End If

        szSQL.Append("* FROM [")
        szSQL.Append(m_szTable)
        szSQL.Append("]")

        ' The first filter applies only when both a column and some filter text are given.
        If cbFilterField1.SelectedItem <> Nothing Then
            If Len(cbFilterField1.SelectedItem.ToString) > 0 And Len(txtFilter1.Text) > 0 Then
                For Each field In m_FieldList
                    If field.FieldName = cbFilterField1.SelectedItem.ToString Then
                        Select Case field.FieldType
                            ' Text columns get a prefix match: "Sm" matches "Smith" and "Smythe".
                            Case ADODB.DataTypeEnum.adChar,
                                    ADODB.DataTypeEnum.adWChar,
                                    ADODB.DataTypeEnum.adVarChar,
                                    ADODB.DataTypeEnum.adLongVarChar,
                                    ADODB.DataTypeEnum.adVarWChar,
                                    ADODB.DataTypeEnum.adLongVarWChar
                                szSQL.Append(" WHERE [")
                                szSQL.Append(cbFilterField1.SelectedItem.ToString)
                                szSQL.Append("] LIKE '")
                                szSQL.Append(SQLStr(txtFilter1.Text))
                                szSQL.Append("%'")
                            ' Date columns use ConvertADODate with the current connection to turn
                            ' the typed text into a date literal for an exact match.
                            Case ADODB.DataTypeEnum.adDate,
                                    ADODB.DataTypeEnum.adDBDate,
                                    ADODB.DataTypeEnum.adDBTime,
                                    ADODB.DataTypeEnum.adDBTimeStamp
                                szSQL.Append(" WHERE [")
                                szSQL.Append(cbFilterField1.SelectedItem.ToString)
                                szSQL.Append("] = ")
                                szSQL.Append(ConvertADODate(m_objProperties.ConnectionObject, txtFilter1.Text))
                            Case Else
                                szSQL.Append(" WHERE [")
                                szSQL.Append(cbFilterField1.SelectedItem.ToString)
                                szSQL.Append("] = ")
                                Dim dValue1 As Decimal
                                ' Any other type is parsed with the invariant culture, so
                                ' "1,234.5" becomes 1234.5; text that fails to parse is quoted
                                ' instead.
                                If Decimal.TryParse(txtFilter1.Text, Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, dValue1) Then
                                    szSQL.Append(dValue1.ToString(Globalization.CultureInfo.InvariantCulture))
                                Else
                                    szSQL.Append("'" & SQLStr(txtFilter1.Text) & "'")
                                End If
                        End Select
                    End If
                Next
            End If
        End If

        If cbFilterField2.SelectedItem <> Nothing Then
            ' The second filter starts with AND, so it is added only when the first filter is also
            ' complete and has written the WHERE.
            If Len(cbFilterField1.SelectedItem.ToString) > 0 And
            Len(txtFilter1.Text) > 0 And
            Len(cbFilterField2.SelectedItem.ToString) > 0 And
            Len(txtFilter2.Text) > 0 Then
                For Each field In m_FieldList
                    If field.FieldName = cbFilterField2.SelectedItem.ToString Then
                        Select Case field.FieldType
                            Case ADODB.DataTypeEnum.adChar,
                                    ADODB.DataTypeEnum.adWChar,
                                    ADODB.DataTypeEnum.adVarChar,
                                    ADODB.DataTypeEnum.adLongVarChar,
                                    ADODB.DataTypeEnum.adVarWChar,
                                    ADODB.DataTypeEnum.adLongVarWChar
                                szSQL.Append(" AND [")
                                szSQL.Append(cbFilterField2.SelectedItem.ToString)
                                szSQL.Append("] LIKE '")
                                szSQL.Append(SQLStr(txtFilter2.Text))
                                szSQL.Append("%'")
                            Case ADODB.DataTypeEnum.adDate,
                                    ADODB.DataTypeEnum.adDBDate,
                                    ADODB.DataTypeEnum.adDBTime,
                                    ADODB.DataTypeEnum.adDBTimeStamp
                                szSQL.Append(" AND [")
                                szSQL.Append(cbFilterField2.SelectedItem.ToString)
                                szSQL.Append("] = ")
                                szSQL.Append(ConvertADODate(m_objProperties.ConnectionObject, txtFilter2.Text))
                            Case Else
                                szSQL.Append(" AND [")
                                szSQL.Append(cbFilterField2.SelectedItem.ToString)
                                szSQL.Append("] = ")
                                Dim dValue2 As Decimal
                                If Decimal.TryParse(txtFilter2.Text, Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, dValue2) Then
                                    szSQL.Append(dValue2.ToString(Globalization.CultureInfo.InvariantCulture))
                                Else
                                    szSQL.Append("'" & SQLStr(txtFilter2.Text) & "'")
                                End If
                        End Select
                    End If
                Next
            End If
        End If

        If cbSortField1.SelectedItem <> Nothing Then
            If Len(cbSortField1.SelectedItem.ToString) > 0 Then
                szSQL.Append(" ORDER BY [")
                szSQL.Append(cbSortField1.SelectedItem.ToString)
                szSQL.Append("]")
                ' The one Descending checkbox applies to both sort columns.
                If chkDescending.Checked Then
                    szSQL.Append(" DESC")
                End If
                If cbSortField2.SelectedItem <> Nothing Then
                    If Len(cbSortField2.SelectedItem.ToString) > 0 Then
                        szSQL.Append(", [")
                        szSQL.Append(cbSortField2.SelectedItem.ToString)
                        szSQL.Append("]")
                        If chkDescending.Checked Then
                            szSQL.Append(" DESC")
                        End If
                    End If
                End If
            End If

        End If

        ' Forward-only and read-only, since the rows are only read once to fill the grid.
        m_rsTable = New SolveTia.Recordset()
        m_rsTable.Open(szSQL.ToString, m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
    End Sub

    ''' <summary>
    ''' The adapter copies all rows from the underlying ADO recordset into a DataTable, so the grid
    ''' keeps its data after CloseTable releases the recordset.
    ''' </summary>
    Private Sub FillGrid()
        fg.AutoGenerateColumns = True
        fg.BeginUpdate()

        Dim dt As System.Data.DataTable = New DataTable()
        Dim oleDa As New System.Data.OleDb.OleDbDataAdapter()
        oleDa.Fill(dt, m_rsTable.BaseRecordset)
        Dim dv As New System.Data.DataView(dt)

        fg.DataSource = dt

        fg.EndUpdate()
    End Sub

    Private Sub cmdDisplay_Click(sender As Object, e As EventArgs) Handles cmdDisplay.Click
        Call LoadTable()
    End Sub

    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click
        ' Copies the value of the current grid cell to the clipboard as text.
        Dim data As Object = fg.GetData(fg.Row, fg.Col)
        System.Windows.Clipboard.SetData(System.Windows.DataFormats.Text, data)
    End Sub
End Class
