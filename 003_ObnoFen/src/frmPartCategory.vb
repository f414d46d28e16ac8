' Edits one part category and its subcategory rows in a grid, in either add or modify mode. The
' caller picks the mode by calling AddNew or Modify, which also store the connection, before the
' form loads. The Load handler then either clears the grid or fills it from InvSCat, turning
' stored markup and pricebook codes into display names through the two lookup combos. Save inserts
' the category when adding, after checking the name is unused. It then deletes every InvSCat row
' for the category and writes each nonblank grid row back, turning names into codes again. A
' shared edit-mode flag is set when a grid editor gets focus and cleared on a cell change, and it
' steers Tab handling in ProcessKeyPreview.
Imports C1.Win.C1FlexGrid

Friend Class frmPartCategory
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Used by every query and by the lookup combos, so it must be set through SetConnectionObject,
    ''' AddNew or Modify before Load runs.
    ''' </summary>
    Private m_objConn As SolveTia.DatabaseConnection = Nothing
    ''' <summary>
    ''' True in add mode. It decides whether Load reads existing rows and whether Save first inserts
    ''' into InvCat.
    ''' </summary>
    Private m_bAdding As Boolean = False
    ''' <summary>
    ''' These are the column editors attached in Load. The two ADO combos hold name/code pairs (item
    ''' text and Tag) that translate between grid text and stored codes.
    ''' </summary>
    Private WithEvents m_cbMarkupCode As New ctlADOFillCombo, m_cbPricebook As New ctlADOFillCombo
    Private WithEvents m_cbApplyMarkupTo As New ctlAutoFillCombo, m_txtSubCat As New TextBox

    'Get the inventory connection as passed in
    Public Sub SetConnectionObject(ByVal objConn As SolveTia.DatabaseConnection)
        ' Only the connection is stored and the mode flag keeps its current value, which defaults
        ' to False, so Load will read the named category.
        m_objConn = objConn
    End Sub

    'Set the form up for add mode
    Public Sub AddNew(ByVal objConn As SolveTia.DatabaseConnection)
        ' Add mode clears the name box and makes it editable, so the user types the new category
        ' name.
        m_objConn = objConn
        m_bAdding = True

        tbCategory.Text = ""
        tbCategory.ReadOnly = False
    End Sub

    'Set the form up for modify mode
    Public Sub Modify(ByVal objConn As SolveTia.DatabaseConnection, ByVal szCategory As String)
        ' Modify mode makes the name read-only, so Save's delete-and-rewrite targets the existing
        ' category key.
        m_objConn = objConn
        m_bAdding = False

        tbCategory.Text = szCategory.Trim
        tbCategory.ReadOnly = True
    End Sub


    Private Sub frmPartCategory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Add the apply markup to combo table
        m_cbApplyMarkupTo.AddNameValue("Average Cost", "Average Cost", False)
        m_cbApplyMarkupTo.AddNameValue("Base Price", "Base Price", False)

        With fgSubcategories
            .Cols.Item("Markup").Editor = m_cbMarkupCode
            .Cols.Item("Pricebook").Editor = m_cbPricebook
            .Cols.Item("ApplyMarkup").Editor = m_cbApplyMarkupTo
            .Cols.Item("SubCat").Editor = m_txtSubCat

            .Rows.DefaultSize = 21
        End With

        ' The mode must already be set at this point, because Load decides here whether to read
        ' rows or start empty.
        If Not m_bAdding Then
            LoadCategory()
        Else
            ClearGrid()
        End If
    End Sub

    Private Sub ClearGrid()
        ' Keeps only the header row (row 0), removing all data rows.
        With fgSubcategories
            .Rows.Count = 1
            .Col = 0
        End With
    End Sub

    Private Sub LoadCategory()
        ClearGrid()

        ' With an empty name the grid stays empty and no query runs.
        If tbCategory.Text.Trim <> "" Then
            ' The combos are filled before rows are read because NameFromValue searches their
            ' items; a stored code with no matching item shows as blank.
            LoadPricebook()
            LoadMarkupCode()
            Dim rsSubCat As New SolveTia.Recordset

            With rsSubCat
                .Open("SELECT * FROM InvSCat WHERE Cat = '" & SqlText(tbCategory.Text.Trim) & "';", m_objConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, -1)
                ' The new-row line is turned off while rows are appended and turned back on after
                ' the recordset is closed.
                fgSubcategories.AllowAddNew = False
                fgSubcategories.Rows.Count = 1
                Do While Not .EOF
                    Dim row As Row
                    row = fgSubcategories.AddItem("")
                    row("SubCat") = .Fields("SubCat").Value
                    row("ApplyMarkup") = .Fields("ApplyMarkp").Value
                    row("Markup") = NameFromValue(m_cbMarkupCode, CStr(.Fields("MarkupCode").Value))
                    row("Pricebook") = NameFromValue(m_cbPricebook, CStr(.Fields("PriceBk").Value))
                    .MoveNext()
                Loop
                .Close()
                fgSubcategories.AllowAddNew = True
            End With

            rsSubCat = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal, e.g. O'Neil becomes
    ''' O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal szValue As String) As String
        Return Replace(szValue, "'", "''")
    End Function

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ShowHelp("Enter Part Categories")
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' bOK stays True unless the add-mode duplicate check fails, and it gates both the
        ' subcategory write and closing the form.
        Dim szCategory As String = tbCategory.Text.Trim, bOK As Boolean = True

        If m_bAdding Then
            Dim rsCat As New SolveTia.Recordset

            'Check for unique category name
            With rsCat
                ' The optimistic lock lets the same recordset add the new row when no match is
                ' found.
                .Open("SELECT * FROM [InvCat] WHERE [Cat] = '" & SqlText(szCategory) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)

                If Not .EOF Then
                    'A category already exists with the selected name
                    ShowMessageBox("There is already a Part Category called " & szCategory & " in the database.  Please choose another name", MsgBoxStyle.Exclamation, "Part Category Name Error")
                    tbCategory.Focus()
                    bOK = False
                Else
                    .AddNew()
                    .Fields("Cat").Value = szCategory
                    .Update()
                End If

                .Close()
            End With

            rsCat = Nothing
        End If

        If bOK Then
            ' All stored subcategories of the category are deleted before the loop, so rows
            ' removed in the grid vanish from the database. The Edit branch below applies when a
            ' name appears twice in the grid, and the later row overwrites the earlier one.
            Dim rsSubcat As SolveTia.Recordset

            'Delete all subcategories in the database
            m_objConn.Execute("DELETE FROM InvSCat WHERE Cat = '" & SqlText(szCategory) & "'")
            
            'HD case #3176 - If the scroll bar was not needed before, it wasn't needed
            '   after delete. My guess is that the change to the category window in release 15 (adding a
            '   scroll bar), put the fgSubcategories into the "Add New Row" mode. Given that there is only
            '   one row to begin with, and at least two are needed, I assume that was the case for the 
            '   failure to save
            If fgSubcategories.Rows.Count <= 2 Then
                ' With at most one data row, row 1 is created if missing and its SubCat is set to
                ' the category name, replacing any value already there. For example, a new
                ' category "Pipe" with an empty grid is saved with subcategory "Pipe".
                If fgSubcategories.Rows.Count = 1 Then
                    fgSubcategories.Rows.Count += 1
                End If
                fgSubcategories.Rows(1).Item("SubCat") = szCategory
            End If

            rsSubcat = New SolveTia.Recordset

            ' Row 0 is the header, so data rows start at 1. Rows with a blank SubCat, including
            ' the empty new-row line, are skipped.
            For i As Integer = 1 To (fgSubcategories.Rows.Count - 1)
                If fgSubcategories.Rows(i).Item("SubCat") IsNot Nothing Then
                    Dim szSubCat As String = ObjToStr(fgSubcategories.Rows(i).Item("SubCat"))

                    If szSubCat <> "" Then
                        'Save subcategories back into the database
                        rsSubcat.Open("SELECT * FROM [InvSCat] WHERE [Cat] = '" & SqlText(szCategory) & "' AND [SubCat] = '" & SqlText(szSubCat) & "'", m_objConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)

                        If Not rsSubcat.EOF Then
                            rsSubcat.Edit()
                        Else
                            rsSubcat.AddNew()
                        End If

                        With rsSubcat
                            .Fields("Cat").Value = szCategory
                            .Fields("SubCat").Value = szSubCat
                            .Fields("ApplyMarkp").Value = ObjToStr(fgSubcategories.Rows(i).Item("ApplyMarkup"))
                            ' A name not found in the combo is stored as an empty string.
                            .Fields("MarkupCode").Value = ValueFromName(m_cbMarkupCode, ObjToStr(fgSubcategories.Rows(i).Item("Markup")))
                            .Fields("PriceBk").Value = ValueFromName(m_cbPricebook, ObjToStr(fgSubcategories.Rows(i).Item("Pricebook")))
                            .Update()
                            ' Closed on each pass so the same recordset object can be reopened for
                            ' the next row.
                            .Close()
                        End With
                    End If
                End If
            Next

            rsSubcat = Nothing
        End If

        If bOK Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns "" for Nothing and otherwise the trimmed string, typed as Object.
    ''' </summary>
    Private Function ObjToStr(ByVal obj As Object) As Object
        If obj Is Nothing Then
            Return ""
        Else
            Return CStr(obj).Trim
        End If
    End Function

    ''' <summary>
    ''' Late-bound linear search that returns the Tag of the first item whose text equals the name,
    ''' or "" when none matches.
    ''' </summary>
    Private Function ValueFromName(ByVal obj As Object, ByVal szName As String) As String
        For i As Integer = 0 To (obj.Items.Count - 1)
            If obj.Items.Item(i).ToString = szName Then
                Return obj.Items.Item(i).Tag
            End If
        Next

        Return ""
    End Function

    ''' <summary>
    ''' The inverse of ValueFromName: the first item whose Tag equals the code gives its text, or ""
    ''' when none matches.
    ''' </summary>
    Private Function NameFromValue(ByVal obj As Object, ByVal szValue As String) As String
        For i As Integer = 0 To (obj.Items.Count - 1)
            If obj.Items.Item(i).Tag = szValue Then
                Return obj.Items.Item(i).ToString
            End If
        Next

        Return ""
    End Function

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub fgSubcategories_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgSubcategories.AfterEdit
        ' Normalises the edited cell according to its column.
        Select Case fgSubcategories.Cols(e.Col).Name
            Case "SubCat"
                Dim szSubCat As String = m_txtSubCat.Text

                'Validate text in this column
                szSubCat = Mid(szSubCat.Trim, 1, 36)
                fgSubcategories.Rows(e.Row).Item("SubCat") = szSubCat
                ' A nonblank name resets ApplyMarkup and Pricebook to their defaults, overwriting
                ' earlier choices each time SubCat is edited. A blank name clears both.
                If szSubCat <> "" Then
                    'HD 38324, we need to assign a default value to the two applymarkup and pricebook columns because the default value is used to determine what rate is used for califax
                    fgSubcategories.Rows(e.Row).Item("ApplyMarkup") = "Average Cost"
                    fgSubcategories.Rows(e.Row).Item("Pricebook") = "All"
                Else
                    fgSubcategories.Rows(e.Row).Item("ApplyMarkup") = ""
                    fgSubcategories.Rows(e.Row).Item("Pricebook") = ""
                End If


            Case "ApplyMarkup"
                ' An empty choice is replaced and the edit cancelled. Clearing ApplyMarkup yields
                ' "Average Cost", Pricebook yields "All", and Markup stays blank.
                If m_cbApplyMarkupTo.Value.Length = 0 Then
                    fgSubcategories.Rows(e.Row).Item("ApplyMarkup") = "Average Cost"
                    e.Cancel = True
                End If

            Case "Markup"
                If m_cbMarkupCode.Value.Length = 0 Then
                    fgSubcategories.Rows(e.Row).Item("Markup") = ""
                    e.Cancel = True
                End If

            Case "Pricebook"
                If m_cbPricebook.Value.Length = 0 Then
                    fgSubcategories.Rows(e.Row).Item("Pricebook") = "All"
                    e.Cancel = True
                End If
        End Select
    End Sub

    Private Sub m_cbMarkupCode_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_cbMarkupCode.Enter
        ' Entering either lookup editor flags edit mode for Tab handling and fills its list on
        ' first use.
        m_bEditMode = True
        LoadMarkupCode()
    End Sub

    Private Sub m_cbPricebook_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_cbPricebook.Enter
        m_bEditMode = True
        LoadPricebook()
    End Sub

    Private Sub LoadMarkupCode()
        ' Fills only while the list is empty, so the table is read once per form even though
        ' LoadCategory also calls this.
        If m_cbMarkupCode.Items.Count = 0 Then
            m_cbMarkupCode.SetConnection(m_objConn)
            m_cbMarkupCode.FillNameValue(ctlADOFillCombo.FillTypeEnum.InvMarkupCode, "", "", False)
        End If
    End Sub

    Private Sub LoadPricebook()
        If m_cbPricebook.Items.Count = 0 Then
            m_cbPricebook.SetConnection(m_objConn)
            m_cbPricebook.FillNameValue(ctlADOFillCombo.FillTypeEnum.InvPriceBook, "", "", False)
        End If
    End Sub

    Private Sub tbCategory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbCategory.KeyPress
        ' The box is read-only in modify mode, so key filtering applies only when adding.
        If Not tbCategory.ReadOnly Then
            modUtils.Properstring(sender, e, False)
        End If
    End Sub

    Private Sub fgSubcategories_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fgSubcategories.KeyDown
        If e.KeyCode = Keys.Delete Then
            ' Delete removes the current row only from the SubCat column, and only when more than
            ' one data row exists.
            If fgSubcategories.Cols(fgSubcategories.Col).Name = "SubCat" And fgSubcategories.Rows.Count > 2 Then
                fgSubcategories.RemoveItem(fgSubcategories.Row)

                ' If the cursor lands on the last row after removal, it moves up one row.
                If fgSubcategories.Row = (fgSubcategories.Rows.Count - 1) Then
                    fgSubcategories.Row = fgSubcategories.Row - 1
                End If
            End If
        End If
    End Sub

    Private Sub m_cbApplyMarkupTo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_cbApplyMarkupTo.Enter
        m_bEditMode = True
    End Sub

    Private Sub fgSubcategories_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgSubcategories.RowColChange
        ' Any cell move ends edit mode, so Tab falls back to default handling until an editor
        ' combo is entered again.
        m_bEditMode = False
    End Sub

    Protected Sub MoveCursorDown()
        ' Advances one row unless the cursor is already on the last row; exceptions from the grid
        ' are ignored.
        Try
            If fgSubcategories.Row < (fgSubcategories.Rows.Count - 1) Then
                fgSubcategories.Row += 1
            End If
        Catch ex As Exception

        End Try
    End Sub

    Protected Overrides Function ProcessKeyPreview(ByRef m As System.Windows.Forms.Message) As Boolean
        ' 257 is WM_KEYUP. On Tab release in edit mode, the cursor moves right one column, or from
        ' Pricebook wraps to SubCat on the next row, and returning True consumes the key.
        If m.Msg = 257 And m.WParam.ToInt32 = 9 And m_bEditMode Then 'VK_TAB = 9
            If fgSubcategories.Cols(fgSubcategories.Col).Name = "Pricebook" Then
                MoveCursorDown()
                fgSubcategories.Col = fgSubcategories.Cols("SubCat").Index
            Else
                fgSubcategories.Col = fgSubcategories.Col + 1
            End If
            Return True
        ElseIf m.Msg = 258 And m.WParam.ToInt32 = 13 And Me.ActiveControl Is fgSubcategories Then 'VK_RETURN = 13
            Me.MoveCursorDown()

            fgSubcategories.Col = fgSubcategories.Cols("SubCat").Index
            Return True
        Else
            ' All other messages take the base key event path.
            Return Me.ProcessKeyEventArgs(m)
        End If
    End Function

    ''' <summary>
    ''' Set by the editor Enter handlers, cleared by RowColChange, and read only in
    ''' ProcessKeyPreview.
    ''' </summary>
    Dim m_bEditMode As Boolean = False

    Private Sub tbCategory_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbCategory.TextChanged

    End Sub

    Private Sub fgSubcategories_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fgSubcategories.Click

    End Sub

    
    Private Sub m_txtSubCat_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles m_txtSubCat.KeyPress
        ' Applies the same key filtering as the category name box to the grid's SubCat editor.
        modUtils.Properstring(sender, e, False)
    End Sub
End Class
