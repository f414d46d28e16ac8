' Binds a C1FlexGrid to one database table so a user can edit its rows as a list. The caller adds
' column definitions with AddField, sets Table, Connection and Grid, then calls FormatGrid and
' Load. It also forwards the grid's AfterEdit, KeyUp and OwnerDrawCell events to the Event_
' methods. Grid column 0 is a marker column, so field J of the definitions shows in grid column
' J+1, and the last grid row is kept as a blank entry row marked with an asterisk. Edits set a
' changed flag, and Save rewrites the whole table from the grid rows only when that flag is set.
Imports System.Drawing.Graphics
Imports SolveTia

Public Class FlexEditList

    Private objGrid As C1.Win.C1FlexGrid.C1FlexGrid     ' C1 flex grid
    Private cn As DatabaseConnection
    Public Property Grid() As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Grid = objGrid
        End Get
        Set(ByVal value As C1.Win.C1FlexGrid.C1FlexGrid)
            objGrid = value
        End Set
    End Property
    Public Property Connection() As DatabaseConnection
        Get
            Connection = cn
        End Get
        Set(ByVal value As DatabaseConnection)
            cn = value
        End Set
    End Property

    ''' <summary>
    ''' Holds one column definition. AddField does not set fldMaxLen; Load fills it from the field's
    ''' defined size. Until then it stays 0, which turns off truncation in Event_AfterEdit.
    ''' </summary>
    Private Structure ColStruct
        Dim fldName As String
        Dim fldCaption As String
        Dim FldType As feFieldType
        Dim FldWidth As Long
        Dim fldFormat As String
        Dim fldMaxLen As Integer
    End Structure
    Enum feFieldType
        feFieldText = 0
        feFieldNumeric = 1
        feFieldDate = 2
        feFieldCheck = 3
    End Enum
    ''' <summary>
    ''' Sizes the grid to one fixed marker column plus one column per field and keeps only the
    ''' header row. Because Cols carries a spare last slot, three AddField calls give UBound 3, four
    ''' grid columns, and J running from 0 to 2.
    ''' </summary>
    Public Sub FormatGrid()
        Dim J As Integer
        With objGrid
            .Cols.Count = UBound(Cols) + 1
            .Rows.Count = 1
            .Styles("Fixed").ForeColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.ControlText)
            .Styles("Fixed").BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            .Styles("EmptyArea").BackColor = .Styles("Normal").BackColor
            .Styles("Fixed").Border.Style = 3
            .Styles("Normal").Border.Style = 1
            .Styles("Normal").Border.Direction = 2
            .AllowEditing = True
            .FocusRect = 2
            .DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
            .Rows.DefaultSize = 21
            .Cols(0).Width = 18
            .KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
            .KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveDown

            ' Only check and date columns get a data type here; text and numeric columns keep the
            ' grid default. fldFormat is applied to values in Load and Event_AfterEdit rather than
            ' here.
            For J = 0 To UBound(Cols) - 1
                .Rows(0).Item(J + 1) = Cols(J).fldCaption
                .Cols.Item(J + 1).Width = Cols(J).FldWidth
                Select Case Cols(J).FldType
                    Case feFieldType.feFieldCheck
                        .Cols.Item(J + 1).DataType = System.Type.GetType("System.Boolean")
                    Case feFieldType.feFieldDate
                        .Cols.Item(J + 1).DataType = System.Type.GetType("System.DateTime")
                        .Cols.Item(J + 1).Format = "d"
                End Select
            Next


        End With

    End Sub
    ''' <summary>
    ''' Column definitions in the order they were added. The last element is the unfilled slot that
    ''' the next AddField writes into.
    ''' </summary>
    Private Cols() As ColStruct
    Private varTable As String
    ''' <summary>
    ''' Set by edits and row deletions, and cleared by ClearGrid and by a Save that finishes without
    ''' error. Save does nothing while this is False.
    ''' </summary>
    Private varChanged As Boolean
    ''' <summary>
    ''' Drops all column definitions and the changed flag but leaves the grid's rows and columns as
    ''' they are. FormatGrid and Load are needed to rebuild the grid for new definitions.
    ''' </summary>
    Public Sub ClearGrid()
        ReDim Cols(0)
        varChanged = False
    End Sub
    Sub New()
        ClearGrid()
    End Sub
    ''' <summary>
    ''' Writes into the spare last slot and then grows the array by one. Fields therefore keep the
    ''' order in which they were added, and that order sets both the SELECT column order and the
    ''' grid column order.
    ''' </summary>
    Public Sub AddField(ByVal FieldName As String, ByVal Caption As String, _
            ByVal width As Long, ByVal FieldType As feFieldType, ByVal FormatString As String)
        Dim i As Integer
        i = UBound(Cols)
        With Cols(i)
            .fldName = FieldName
            .fldCaption = Caption
            .FldWidth = width
            .fldFormat = FormatString
            .FldType = FieldType
        End With
        ReDim Preserve Cols(i + 1)
    End Sub
    Public Property Table() As String

        Get
            Table = varTable
        End Get
        Set(ByVal value As String)
            varTable = value
        End Set
    End Property
    ''' <summary>
    ''' Appends one grid row per record after the rows the grid already holds, then appends the
    ''' blank entry row. It leaves the cursor on column 1 of that entry row.
    ''' </summary>
    Public Sub Load()
        Dim rs As Recordset = New Recordset
        Dim sql As String
        Dim J As Integer
        Dim Item As String

        sql = CreateSQL
        With rs
            .Open(sql, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

            ' which is a lot easier than setting the flexgrid property "Data..."
            For J = 0 To UBound(Cols) - 1
                ' Fields are read by position, which matches Cols because CreateSQL selects them
                ' in definition order. The defined size later caps text length in Event_AfterEdit.
                Cols(J).fldMaxLen = .Fields(J).DefinedSize
            Next
            Do While Not .EOF
                ' Each value is prefixed with a tab so the row's first cell, the marker column,
                ' stays empty. For example, fields Code and Name with values 7 and Box give tab,
                ' 7, tab, Box.
                Item = ""
                For J = 0 To UBound(Cols) - 1
                    ' Fields with a format string go through Format, and the others are appended
                    ' as they are. A null value becomes an empty cell either way.
                    If Len(Cols(J).fldFormat) > 0 Then
                        If .Fields(J).Value Is System.DBNull.Value Then
                            Item = Item & vbTab & ""
                        Else
                            Item = Item & vbTab & Format(.Fields(J).Value, Cols(J).fldFormat)
                        End If
                    Else
                        If .Fields(J).Value Is System.DBNull.Value Then
                            Item = Item & vbTab & ""
                        Else
                            Item = (Item & vbTab & .Fields(J).Value)
                        End If
                    End If
                Next
                objGrid.AddItem(Item)
                .MoveNext()
            Loop
            .Close()
        End With
        ' Always add a blank line
        Item = "*"
        ' The asterisk goes into the marker column and marks the entry row that Event_AfterEdit
        ' and Event_KeyUp treat specially.
        For J = 0 To UBound(Cols) - 1
            Item = Item & vbTab & ""
        Next
        objGrid.AddItem(Item)
        objGrid.Col = 1
        objGrid.Row = objGrid.Rows.Count - 1
        objGrid.ShowCell(objGrid.Row, objGrid.Col)
    End Sub

    ''' <summary>
    ''' Builds a bracketed SELECT over the defined fields, sorted by the first one. For example,
    ''' fields Code and Name on table Units give SELECT [Code], [Name] FROM [Units] ORDER BY [Code].
    ''' </summary>
    Private Function CreateSQL() As String
        ' Form a SQL statement
        Dim J As Integer
        Dim sql As String
        sql = "SELECT "
        For J = 0 To UBound(Cols) - 1
            If J > 0 Then
                sql = sql & ", "
            End If
            sql = sql & "[" & Cols(J).fldName & "]"
        Next
        sql = sql & " FROM [" & varTable & "]"
        sql = sql & " ORDER BY [" & Cols(0).fldName & "]"
        Return sql
    End Function

    ''' <summary>
    ''' Returns True without touching the database when nothing has changed. Otherwise it deletes
    ''' every row of the table and inserts grid rows 1 to Rows.Count - 2, skipping the header and
    ''' the blank entry row.
    ''' </summary>
    Public Function Save() As Boolean
        Dim I As Integer, J As Integer
        Dim sql As String
        Dim rs As Recordset = New Recordset
        Save = True
        If varChanged = True Then
            If objGrid.Rows.Count > 1 Then
                ' With errors resumed, each step runs even if an earlier one failed, and Err is
                ' checked only after each Update and after Close. On such an error the method
                ' returns False and varChanged stays set.
                On Error Resume Next
                cn.Execute("DELETE FROM [" & varTable & "]")
                sql = CreateSQL()
                ' Reopening the same SELECT gives an updatable recordset whose AddNew writes rows
                ' into the now empty table.
                rs.Open(sql, cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
                With rs

                    For I = 1 To objGrid.Rows.Count - 2
                        .AddNew()
                        For J = 0 To UBound(Cols) - 1
                            ' Grid text is converted by field type. Numerics go through Val, so
                            ' non-numeric text becomes 0; an empty date becomes a database null;
                            ' an empty check cell becomes 0, and any other value goes through
                            ' CInt.
                            Select Case Cols(J).FldType
                                Case feFieldType.feFieldText
                                    .Fields(Cols(J).fldName).Value = objGrid.Rows(I).Item(J + 1)
                                Case feFieldType.feFieldNumeric
                                    .Fields(Cols(J).fldName).Value = Val(objGrid.Rows(I).Item(J + 1))
                                Case feFieldType.feFieldDate
                                    If Len(objGrid.Rows(I).Item(J + 1)) > 0 Then
                                        .Fields(Cols(J).fldName).Value = objGrid.Rows(I).Item(J + 1)
                                    Else
                                        .Fields(Cols(J).fldName).Value = DBNull.Value
                                    End If
                                Case feFieldType.feFieldCheck
                                    If Len(objGrid.Rows(I).Item(J + 1)) = 0 Then
                                        .Fields(Cols(J).fldName).Value = 0
                                    Else
                                        .Fields(Cols(J).fldName).Value = CInt(objGrid.Rows(I).Item(J + 1))
                                    End If
                            End Select
                        Next
                        .Update()
                        If Err.Number <> 0 Then
                            Save = False
                            modUtilsBase.ShowMessageBox("Error saving data:" & vbCrLf _
                                            & Err.Description, vbCritical, "Error")
                            .Close()
                            Err.Number = 0
                            Exit Function
                        End If
                    Next
                    .Close()


                    If Err.Number <> 0 Then
                        Save = False
                        modUtilsBase.ShowMessageBox("Error saving data:" & vbCrLf _
                                        & Err.Description, vbCritical, "Error")
                        Err.Number = 0
                        Exit Function
                    End If

                End With
            End If
            ' Also reached when the grid held only its header row; in that case the table is left
            ' as it was.
            varChanged = False
        End If
    End Function

    ''' <summary>
    ''' Row and col are grid positions, so the field definition is Cols(col - 1). Any edit marks the
    ''' list as changed; then the value is re-formatted, truncated to the field's defined size, and
    ''' the entry-row rules are applied.
    ''' </summary>
    Public Sub Event_AfterEdit(ByVal Row As Long, ByVal col As Integer)
        varChanged = True
        If Len(Cols(col - 1).fldFormat) > 0 Then
            With objGrid
                If Len(.Rows(Row).Item(col)) > 0 Then
                    ' A value that Format cannot handle is left as typed. The error is cleared and
                    ' normal error handling is restored.
                    On Error Resume Next
                    .Rows(Row).Item(col) = Format(.Rows(Row).Item(col), Cols(col - 1).fldFormat)
                    Err.Number = 0
                    On Error GoTo 0
                End If
            End With
        End If
        ' Handle changes in text length

        If Cols(col - 1).fldMaxLen > 0 Then
            With objGrid
                ' For example, with a defined size of 10, typing 12 characters keeps the first 10.
                If Len(.Rows(Row).Item(col)) > Cols(col - 1).fldMaxLen Then
                    .Rows(Row).Item(col) = Left(.Rows(Row).Item(col), Cols(col - 1).fldMaxLen)
                End If
            End With
        End If
        ' Handle changes to last line (if empty don't indicate change, if not empty,
        ' create a new blank line and mark the change)
        If col = 1 And Row = objGrid.Rows.Count - 1 Then
            With objGrid
                ' Filling column 1 of the entry row clears its asterisk, which turns it into a
                ' data row, and appends a fresh asterisk row below it.
                If Len(.Rows(Row).Item(col)) > 0 Then
                    .Rows(Row).Item(0) = ""
                    .AddItem("*")
                End If
            End With
        ElseIf col = 1 And Row < objGrid.Rows.Count - 1 Then
            ' User deleted contents of first column. Remove line
            With objGrid
                ' Only an emptied first column removes a row; emptying any other column keeps the
                ' row.
                If Len(.Rows(Row).Item(col)) = 0 Then
                    .RemoveItem(Row)
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' Delete without Shift removes the current data row. The header row and the blank entry row
    ''' cannot be removed this way, and every removal marks the list as changed.
    ''' </summary>
    Public Sub Event_KeyUp(ByRef e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Delete And e.Shift = False And objGrid.Row > 0 _
            And objGrid.Row < objGrid.Rows.Count - 1 Then
            e.Handled = True
            objGrid.RemoveItem(objGrid.Row)
            varChanged = True
        End If
    End Sub
    ''' <summary>
    ''' Header cells get a flat fill with three shaded lines along the bottom, a separator on the
    ''' right of every column but the last, and a white highlight on the left of every column but
    ''' the marker. The other fixed-column cells get the same fill. Both then draw only their
    ''' content and set Handled; all remaining cells are painted by the grid.
    ''' </summary>
    Public Sub Event_OwnerDrawCell(ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs)
        If e.Row = 0 Then

            ' Fill the header cell and draw shaded lines at its bottom:
            Dim myBrush As Brush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(235, 234, 219))
            Dim Pen5 As Pen = New Pen(Color.FromArgb(203, 199, 184))
            Dim Pen6 As Pen = New Pen(Color.FromArgb(214, 210, 194))
            Dim Pen7 As Pen = New Pen(Color.FromArgb(226, 222, 205))
            Dim Pen8 As Pen = New Pen(Color.White)

            ' The fill stops 3 pixels short of the bottom, leaving room for the three lines drawn
            ' next.
            e.Graphics.FillRectangle(myBrush, e.Bounds.X, e.Bounds.Y, e.Bounds.Width, _
                e.Bounds.Height - 3)

            e.Graphics.DrawLine(Pen5, e.Bounds.X, e.Bounds.Y + e.Bounds.Height - 1, _
                e.Bounds.X + e.Bounds.Width, e.Bounds.Y + e.Bounds.Height - 1)
            e.Graphics.DrawLine(Pen6, e.Bounds.X, e.Bounds.Y + e.Bounds.Height - 2, _
                e.Bounds.X + e.Bounds.Width, e.Bounds.Y + e.Bounds.Height - 2)
            e.Graphics.DrawLine(Pen7, e.Bounds.X, e.Bounds.Y + e.Bounds.Height - 3, _
                e.Bounds.X + e.Bounds.Width, e.Bounds.Y + e.Bounds.Height - 3)

            If e.Col < objGrid.Cols.Count - 1 Then
                ' Draw margin on right:
                e.Graphics.DrawLine(Pen5, e.Bounds.X + e.Bounds.Width - 1, e.Bounds.Y + 2, _
  e.Bounds.X + e.Bounds.Width - 1, e.Bounds.Y + e.Bounds.Height - 5)
            End If

            If e.Col > 0 Then
                ' Draw highlight on left:
                e.Graphics.DrawLine(Pen8, e.Bounds.X, e.Bounds.Y + 2, _
                e.Bounds.X, e.Bounds.Y + e.Bounds.Height - 5)
            End If

            ' Release drawing objects, then draw the text without background:
            myBrush.Dispose()
            Pen5.Dispose()
            Pen6.Dispose()
            Pen7.Dispose()
            Pen8.Dispose()

            e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Content)
            e.Handled = True
        ElseIf e.Col < objGrid.Cols.Fixed Then
            Dim myBrush As Brush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(235, 234, 219))
            e.Graphics.FillRectangle(myBrush, e.Bounds.X, e.Bounds.Y, e.Bounds.Width, _
              e.Bounds.Height)
            myBrush.Dispose()
            e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Content)
            e.Handled = True
        End If

    End Sub
End Class
