' A text box with a drop-down button that completes typed text from a database table. As the user
' types, the name column is searched by prefix, the first match is written back with its untyped
' tail selected, and the matching key column is kept as Value. SetConnection and one of
' SetNameValue, SetNameValueFilter or SetBoundField must run before typing or assigning Value
' reaches the database. Value and the TextChanged handler share the m_bBusy flag, so text written
' by code is not looked up again. The button and the inner box's DropDown event both call
' RaiseDropDownEvent, and once GridObject is set, Tab and the keys reported by the inner box move
' the grid's cursor instead.
Imports SolveTia

''' <summary>
''' Wraps the inner box tbText. Most of its events are re-raised under the same names and most of
''' its properties are passed through, so hosts work with this control and never touch tbText.
''' </summary>
Public Class ctlAutoFillText

#Region "Properties"

#Region "Fields"

    ''' <summary>
    ''' When Nothing, the Value setter shows the value's ToString and TextChanged makes no query. It
    ''' is cleared again in OnHandleDestroyed.
    ''' </summary>
    Private m_Conn As DatabaseConnection = Nothing
    Private m_Table As String = ""
    ''' <summary>
    ''' The column that is shown and searched by prefix. When m_SortFieldExpression is set, this
    ''' name is used only as the alias of that expression.
    ''' </summary>
    Private m_NameField As String = ""
    ''' <summary>
    ''' The key column stored in m_Value. When empty, typing only completes the text and leaves
    ''' Value as Nothing, and the Value setter shows the given value as text.
    ''' </summary>
    Private m_ValueField As String = ""
    ''' <summary>
    ''' A SQL expression that is both the displayed column, aliased as m_NameField, and the ORDER
    ''' BY. When set, TextChanged loads the whole table and filters it on the client.
    ''' </summary>
    Private m_SortFieldExpression As String = ""
    ''' <summary>
    ''' Extra condition joined with "and" to both the SQL WHERE and the recordset Filter.
    ''' m_AutofillFilterField is added to the select list of the full-table loads so the client-side
    ''' Filter can refer to it.
    ''' </summary>
    Private m_AutofillFilter As String = ""
    Private m_AutofillFilterField As String = ""
    Private m_Value As Object = Nothing
    ''' <summary>
    ''' Set while code writes tbText.Text, so TextChanged skips its lookup and does not recurse when
    ''' it writes the completed name itself.
    ''' </summary>
    Private m_bBusy As Boolean = False
    ''' <summary>
    ''' Snapshot taken on Enter and after a drop-down choice, and compared in tbText_Validating to
    ''' decide whether the host hears Validating.
    ''' </summary>
    Private m_oldValue As Object = Nothing
    Private m_oldText As String = ""
    Private m_Grid As Object = Nothing
    Private m_DisconnectedMode As Boolean = False
    ''' <summary>
    ''' Shared recordset that the TextChanged handler opens and closes on each keystroke.
    ''' CloseRecordset closes it if it was left open.
    ''' </summary>
    Private m_rs As New SolveTia.Recordset
    Private m_bAutoHighlightOnMouseDown As Boolean = True
    ''' <summary>
    ''' When True, tbText_Validated clears the text if no list value was matched.
    ''' </summary>
    Private m_bRequireListEntry As Boolean = False

#End Region

    Public Event AcceptsTabChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ReadOnlyChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event TextAlignChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Validated(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    ''' <summary>
    ''' ReturnValue is ByRef so a handler can hand back the chosen value. DefaultValue is the text
    ''' before the caret.
    ''' </summary>
    Public Event DropDown(ByVal sender As Object, ByRef ReturnValue As Object, ByVal DefaultValue As String)
    Public Event KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public Event KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event KeyPressAction(ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event KeyPressCancel()
    Public Event PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
    Public Event GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs)
    Public Event ImeModeChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Property RequireListEntry() As Boolean
        Get
            Return m_bRequireListEntry
        End Get
        Set(ByVal value As Boolean)
            m_bRequireListEntry = value
        End Set
    End Property

    Public Property HighlightOnMouseDown() As Boolean
        Get
            Return m_bAutoHighlightOnMouseDown
        End Get
        Set(ByVal value As Boolean)
            m_bAutoHighlightOnMouseDown = value
        End Set
    End Property

    ''' <summary>
    ''' Dropping the connection here means later Value assignments only show raw text and typing
    ''' makes no lookups.
    ''' </summary>
    Protected Overrides Sub OnHandleDestroyed(ByVal e As System.EventArgs)
        m_Conn = Nothing
        MyBase.OnHandleDestroyed(e)
    End Sub

    Public Property AutoFillFilter() As String
        Get
            Return m_AutofillFilter
        End Get
        Set(ByVal value As String)
            m_AutofillFilter = value
        End Set
    End Property

    Public Property AutoFillFilterField() As String
        Get
            Return m_AutofillFilterField
        End Get
        Set(ByVal value As String)
            m_AutofillFilterField = value
        End Set
    End Property

    Public Property DisconnectedMode() As Boolean
        Get
            Return m_DisconnectedMode
        End Get
        Set(ByVal value As Boolean)
            m_DisconnectedMode = value
        End Set
    End Property

    Public Sub CloseRecordset()
        ' ADO raises an error when Close is called on a recordset that is already closed, so the
        ' state is checked first.
        If m_rs.State <> ADODB.ObjectStateEnum.adStateClosed Then m_rs.Close()
    End Sub

    ''' <summary>
    ''' Must be set before Tab or the inner box's cursor keys arrive, because MoveCursor calls into
    ''' this object with late binding.
    ''' </summary>
    Public Property GridObject() As Object
        Get
            Return m_Grid
        End Get
        Set(ByVal value As Object)
            m_Grid = value
            If m_Grid Is Nothing Then
                tbText.GridBehavior = False
            Else
                tbText.GridBehavior = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the inner box's handle, not the user control's, so callers reach the editing window.
    ''' </summary>
    Public ReadOnly Property Handle() As System.IntPtr
        Get
            Return tbText.Handle
        End Get
    End Property

    Public Function C1EditorFormat(ByVal value As Object, ByVal mask As String) As String
        Return ""
    End Function

    Public Function C1EditorGetStyle() As System.Drawing.Design.UITypeEditorEditStyle
        Return Drawing.Design.UITypeEditorEditStyle.DropDown
    End Function

    ''' <summary>
    ''' Returns the displayed text, while C1EditorSetValue assigns the key through Value.
    ''' </summary>
    Public Function C1EditorGetValue() As Object
        Return Me.Text
    End Function

    ''' <summary>
    ''' Assigning tbText.Text rather than Value makes the incoming value count as typed text, so
    ''' TextChanged runs its prefix lookup on it when a connection is set.
    ''' </summary>
    Public Sub C1EditorInitialize(ByVal value As Object, ByVal editorAttributes As System.Collections.IDictionary)
        tbText.Font = CType(editorAttributes.Item("Font"), System.Drawing.Font)
        tbText.BackColor = CType(editorAttributes.Item("BackColor"), System.Drawing.Color)
        tbText.ForeColor = CType(editorAttributes.Item("ForeColor"), System.Drawing.Color)

        If (value IsNot Nothing) Then
            tbText.Text = value
        Else
            tbText.Text = ""
        End If
    End Sub

    Public Function C1EditorKeyDownFinishEdit(ByVal e As System.Windows.Forms.KeyEventArgs) As Boolean
        Return True
    End Function

    Public Sub C1EditorSetValue(ByVal value As Object)
        Me.Value = value
    End Sub

    Public Sub C1EditorUpdateBounds(ByVal rc As System.Drawing.Rectangle)
        SetBounds(rc.Left, rc.Top, rc.Width, rc.Height)
    End Sub

    Public Function C1EditorValueIsValid() As Boolean
        ' You can put your own validation logic here.
        Return True
    End Function

    Public Property AcceptsReturn() As Boolean
        Get
            Return tbText.AcceptsReturn
        End Get
        Set(ByVal value As Boolean)
            tbText.AcceptsReturn = value
        End Set
    End Property

    Public Property AcceptsTab() As Boolean
        Get
            Return tbText.AcceptsTab
        End Get
        Set(ByVal value As Boolean)
            tbText.AcceptsTab = value
        End Set
    End Property

    Public ReadOnly Property CanFocus() As Boolean
        Get
            Return tbText.CanFocus
        End Get
    End Property

    ''' <summary>
    ''' Invalidates the inner box so it repaints along with the user control.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        tbText.Invalidate()
        MyBase.OnPaint(e)
    End Sub

    ''' <summary>
    ''' Asks the host for a value through DropDown. Nothing changes if the handler leaves
    ''' ReturnValue as Nothing.
    ''' </summary>
    Public Sub RaiseDropDownEvent()
        Dim sData As Object = Nothing
        ' After autocompletion the caret sits at the end of the typed part. For example, typing
        ' "Sm" that completed to "Smith" leaves SelectionStart at 2, so DefaultValue is "Sm". A
        ' caret at 0 gives "".
        Dim DefaultValue As String = Mid(Me.Text, 1, Me.SelectionStart)

        RaiseEvent DropDown(Me, sData, DefaultValue)
        If sData IsNot Nothing Then
            ' Goes through the Value setter, which looks up the display name when a value field is
            ' configured.
            Me.Value = sData
            If m_ValueField.Length = 0 Then Me.Text = sData
            ' Updating the snapshot makes the later focus-loss Validating see no change.
            ' Validating is raised here directly instead, and its Cancel result is not read.
            m_oldValue = Me.Value
            m_oldText = Me.Text
            Dim e As New System.ComponentModel.CancelEventArgs(False)
            RaiseEvent Validating(Me, e)
        End If
    End Sub

    ''' <summary>
    ''' Applies to the inner box only. The button repaints through tbText_EnabledChanged.
    ''' </summary>
    Public Property Enabled() As Boolean
        Get
            Return tbText.Enabled
        End Get
        Set(ByVal value As Boolean)
            tbText.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' Same flag as the ReadOnly property below. Both map to tbText.ReadOnly.
    ''' </summary>
    Public Property Locked() As Boolean
        Get
            Return tbText.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            tbText.ReadOnly = value
        End Set
    End Property

    Public Property Value() As Object
        Get
            Return m_Value
        End Get
        Set(ByVal value As Object)
            ' m_bBusy stops the text writes below from starting the TextChanged lookup.
            Try
                m_bBusy = True
                m_Value = value
                If m_Conn IsNot Nothing Then
                    ' With a connection and a value field, the key is compared as a quoted string.
                    ' For example, Value = 42 gives WHERE [ValueField] = '42'. With a sort
                    ' expression, that expression is returned under the name alias.
                    If m_Value Is Nothing Then
                        tbText.Text = ""
                    ElseIf m_ValueField.Length > 0 Then
                        With New SolveTia.Recordset
                            Dim sSQL As String = ""
                            If m_SortFieldExpression.Length > 0 Then
                                sSQL = "SELECT (" & m_SortFieldExpression & ") AS " & m_NameField & " FROM [" & m_Table & "] WHERE [" & m_ValueField & "] = '" & SQLStr(value.ToString()) & "'"
                            Else
                                sSQL = "SELECT [" & m_NameField & "] FROM [" & m_Table & "] WHERE [" & m_ValueField & "] = '" & SQLStr(value.ToString()) & "'"
                            End If
                            .Open(sSQL, m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                            If .EOF Then
                                tbText.Text = ""
                                ' An unknown key clears the text and resets m_Value, so Value
                                ' reads back Nothing instead of the assigned key.
                                m_Value = Nothing
                            Else
                                tbText.Text = .Fields(m_NameField).Value
                            End If
                            .Close()
                        End With
                    Else
                        ' Bound-field mode: there is no key column, so the value itself is shown.
                        tbText.Text = m_Value.ToString
                    End If
                Else
                    If m_Value Is Nothing Then
                        tbText.Text = ""
                    Else
                        tbText.Text = m_Value.ToString()
                    End If
                End If
                m_bBusy = False
            Catch ex As Exception
                ' Failures are only written to the debug output, and the caller gets no exception.
                Debug.WriteLine("ctlAutoFillText.Value " & ex.Message)
            End Try
        End Set
    End Property

    Public Sub SetConnection(ByRef Conn As DatabaseConnection)
        m_Conn = Conn
    End Sub

    ''' <summary>
    ''' Clearing the sort expression selects the per-keystroke TOP 1 queries in TextChanged, unless
    ''' DisconnectedMode is on.
    ''' </summary>
    Public Sub SetNameValue(ByVal Table As String, ByVal NameField As String, ByVal ValueField As String)
        m_Table = Table
        m_NameField = NameField
        m_ValueField = ValueField
        m_SortFieldExpression = ""
    End Sub

    ''' <summary>
    ''' The fourth argument becomes m_SortFieldExpression. Setting it makes TextChanged switch
    ''' DisconnectedMode on, and nothing in this control switches it off again.
    ''' </summary>
    Public Sub SetNameValueFilter(ByVal Table As String, ByVal NameField As String, ByVal ValueField As String, ByVal SortFieldExpression As String)
        m_Table = Table
        m_NameField = NameField
        m_ValueField = ValueField
        m_SortFieldExpression = SortFieldExpression
    End Sub

    ''' <summary>
    ''' An empty value field selects bound-field behaviour in both Value and TextChanged.
    ''' </summary>
    Public Sub SetBoundField(ByVal Table As String, ByVal NameField As String)
        SetNameValue(Table, NameField, "")
    End Sub

#End Region

#Region "Button Events"

    ''' <summary>
    ''' Redraws the button as pressed on an off-screen Graphics taken from the panel. Visual-style
    ''' drawing is used when available, otherwise the classic combo button is drawn. The sender's
    ''' width is read through late binding.
    ''' </summary>
    Private Sub pnlButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlButton.MouseDown
        If tbText.Enabled Then
            Dim g As System.Drawing.Graphics = pnlButton.CreateGraphics
            If ComboBoxRenderer.IsSupported Then
                ComboBoxRenderer.DrawDropDownButton(g, New Rectangle(0, 1, sender.width - 1, tbText.Height - 2), System.Windows.Forms.VisualStyles.ComboBoxState.Pressed)
            Else
                ControlPaint.DrawComboButton(g, New Rectangle(0, 2, sender.width - 2, tbText.Height - 4), ButtonState.Flat)
            End If
            g.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Hot and normal states are drawn only with visual styles. The classic button has no hover
    ''' look.
    ''' </summary>
    Private Sub pnlButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlButton.MouseEnter
        If tbText.Enabled Then
            Dim g As System.Drawing.Graphics = pnlButton.CreateGraphics
            If ComboBoxRenderer.IsSupported Then ComboBoxRenderer.DrawDropDownButton(g, New Rectangle(0, 1, sender.width - 1, tbText.Height - 2), System.Windows.Forms.VisualStyles.ComboBoxState.Hot)
            g.Dispose()
        End If
    End Sub

    Private Sub pnlButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlButton.MouseLeave
        If tbText.Enabled Then
            Dim g As System.Drawing.Graphics = pnlButton.CreateGraphics
            If ComboBoxRenderer.IsSupported Then ComboBoxRenderer.DrawDropDownButton(g, New Rectangle(0, 1, sender.width - 1, tbText.Height - 2), System.Windows.Forms.VisualStyles.ComboBoxState.Normal)
            g.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Redraws the button released, then opens the drop-down only when the box is editable and
    ''' enabled.
    ''' </summary>
    Private Sub pnlButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlButton.MouseUp
        If tbText.Enabled Then
            Dim g As System.Drawing.Graphics = pnlButton.CreateGraphics
            If ComboBoxRenderer.IsSupported Then
                ComboBoxRenderer.DrawDropDownButton(g, New Rectangle(0, 1, sender.width - 1, tbText.Height - 2), System.Windows.Forms.VisualStyles.ComboBoxState.Hot)
            Else
                ControlPaint.DrawComboButton(g, New Rectangle(0, 2, sender.width - 2, tbText.Height - 4), ButtonState.Normal)
            End If
            g.Dispose()
            If Not [ReadOnly] And Enabled Then RaiseDropDownEvent()
        End If
    End Sub

    ''' <summary>
    ''' The text-box frame starts left of the panel so its left edge is cut off, and the panel looks
    ''' like the right end of a combo box next to tbText. The button follows the inner box's Enabled
    ''' state.
    ''' </summary>
    Private Sub pnlButton_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlButton.Paint
        If ComboBoxRenderer.IsSupported Then
            ComboBoxRenderer.DrawTextBox(e.Graphics, New Rectangle(-3, 0, sender.width + 3, tbText.Height), System.Windows.Forms.VisualStyles.ComboBoxState.Normal)
            If tbText.Enabled Then
                ComboBoxRenderer.DrawDropDownButton(e.Graphics, New Rectangle(0, 1, sender.width - 1, tbText.Height - 2), System.Windows.Forms.VisualStyles.ComboBoxState.Normal)
            Else
                ComboBoxRenderer.DrawDropDownButton(e.Graphics, New Rectangle(0, 1, sender.width - 1, tbText.Height - 2), System.Windows.Forms.VisualStyles.ComboBoxState.Disabled)
            End If
        Else
            ControlPaint.DrawBorder3D(e.Graphics, New Rectangle(-2, 0, sender.width + 2, sender.height), Border3DStyle.Sunken)
            If tbText.Enabled Then
                ControlPaint.DrawComboButton(e.Graphics, New Rectangle(0, 2, sender.width - 2, sender.height - 4), ButtonState.Normal)
            Else
                ControlPaint.DrawComboButton(e.Graphics, New Rectangle(0, 2, sender.width - 2, sender.height - 4), ButtonState.Inactive)
            End If
        End If
    End Sub

#End Region

#Region "tbText Events"

    Private Sub tbText_AcceptsTabChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbText.AcceptsTabChanged
        RaiseEvent AcceptsTabChanged(sender, e)
    End Sub

    ''' <summary>
    ''' The inner box's own drop-down request goes through the same path as the button.
    ''' </summary>
    Private Sub tbText_DropDown(ByVal sender As Object) Handles tbText.DropDown
        RaiseDropDownEvent()
    End Sub

    Private Sub tbText_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbText.EnabledChanged
        ' Repaints the button so it switches between its normal and disabled look.
        pnlButton.Refresh()
    End Sub

    ''' <summary>
    ''' Resets the snapshot, so the next Validating compares against an empty value and empty text.
    ''' </summary>
    Public Sub ClearOriginalValues()
        m_oldValue = Nothing
        m_oldText = ""
    End Sub

    ''' <summary>
    ''' Hosts can call this after loading a value in code, so focus loss does not count that load as
    ''' a user change.
    ''' </summary>
    Public Sub BackupOriginalValues()
        m_oldValue = Me.Value
        m_oldText = Me.tbText.Text
    End Sub

    Private Sub tbText_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbText.Enter
        ' The mouse-down highlight flag also controls selection when focus arrives by keyboard.
        If m_bAutoHighlightOnMouseDown Then tbText.SelectAll()
        BackupOriginalValues()
    End Sub

    Private Sub tbText_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles tbText.GiveFeedback
        RaiseEvent GiveFeedback(sender, e)
    End Sub

    Private Sub tbText_ImeModeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbText.ImeModeChanged
        RaiseEvent ImeModeChanged(sender, e)
    End Sub

    Private Sub tbText_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbText.KeyDown
        Try
            If Me.DoubleBuffered = False Then Me.DoubleBuffered = True
            ' After autocompletion the selection is the completed tail, and plain Backspace would
            ' only delete that tail before the lookup added it back. Extending the selection one
            ' character left removes the last typed character as well. For example, "Sm|ith"
            ' (start 2, length 3) becomes start 1, length 4, leaving "S" to be looked up again.
            If (e.KeyCode = Keys.Back) Then
                If tbText.SelectionStart > 0 And tbText.SelectionLength > 0 Then
                    e.Handled = True
                    tbText.SelectionStart = tbText.SelectionStart - 1
                    tbText.SelectionLength = tbText.SelectionLength + 1
                    tbText.SelectedText = ""
                End If
            ElseIf (e.KeyCode = Keys.Delete) Then
                If m_SortFieldExpression.Length = 0 Then
                    m_bBusy = True
                    tbText.SelectedText = ""
                    With New SolveTia.Recordset
                        .Open("SELECT [" & m_ValueField & "] FROM [" & m_Table & "] WHERE [" & m_NameField & "] = '" & SQLStr(tbText.Text) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                        If .EOF Then
                            m_Value = Nothing
                        Else
                            m_Value = .Fields(m_ValueField).Value
                        End If
                        .Close()
                    End With
                    m_bBusy = False
                End If
            ElseIf (e.KeyCode = Keys.Tab) Then
                MoveCursor(e.KeyCode)
                e.Handled = True
            End If
            ' Hosts receive KeyDown after the internal handling above, for every key.
            RaiseEvent KeyDown(sender, e)
        Catch ex As Exception
            Debug.WriteLine("ctlAutoFillText.KeyDown " & ex.Message)
        End Try
    End Sub

    Private Sub tbText_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbText.KeyPress
        RaiseEvent KeyPress(sender, e)
    End Sub

    ''' <summary>
    ''' Keys reported by the inner box are passed to MoveCursor.
    ''' </summary>
    Private Sub tbText_KeyPressAction(ByVal e As System.Windows.Forms.Keys) Handles tbText.KeyPressAction
        MoveCursor(e)
    End Sub

    ''' <summary>
    ''' Focuses the grid, then moves its current cell. Tab takes the column from
    ''' FlexGridNextVisibleColumn, Up and Down move one row, and PageUp moves ten. Any other key
    ''' keeps the row and column.
    ''' </summary>
    Protected Sub MoveCursor(ByVal key As System.Windows.Forms.Keys)
        m_Grid.Focus()
        Dim Row As Integer = m_Grid.Row
        Dim Col As Integer = m_Grid.Col
        Select Case key
            Case Keys.Tab
                Col = FlexGridNextVisibleColumn(m_Grid)
            Case Keys.Up
                Row = Row - 1
            Case Keys.Down
                Row = Row + 1
            Case Keys.PageUp
                Row = Row - 10
        End Select

        ' Clamps the cell to the range from the fixed rows and columns up to the last one. For
        ' example, with one fixed row, row 5 after PageUp becomes -5 and is clamped to 1. With 20
        ' rows, Down from row 19 is held at 19.
        If Row < m_Grid.Rows.Fixed Then Row = m_Grid.Rows.Fixed
        If Col < m_Grid.Cols.Fixed Then Col = m_Grid.Cols.Fixed
        If Row > m_Grid.Rows.Count - 1 Then Row = m_Grid.Rows.Count - 1
        If Col > m_Grid.Cols.Count - 1 Then Col = m_Grid.Cols.Count - 1

        m_Grid.Select(Row, Col)
    End Sub

    Private Sub tbText_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbText.KeyUp
        RaiseEvent KeyUp(sender, e)
    End Sub

    Private Sub tbText_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tbText.MouseDown
        Try
            If m_bAutoHighlightOnMouseDown Then tbText.SelectAll()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tbText_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles tbText.PreviewKeyDown
        RaiseEvent PreviewKeyDown(sender, e)
    End Sub

    Private Sub tbText_ReadOnlyChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbText.ReadOnlyChanged
        RaiseEvent ReadOnlyChanged(sender, e)
    End Sub

    Private Sub tbText_TextAlignChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbText.TextAlignChanged
        RaiseEvent TextAlignChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Autocompletion. Only user-originated changes run a lookup, and hosts receive TextChanged in
    ''' every case. Errors are shown in a message box.
    ''' </summary>
    Private Sub tbText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbText.TextChanged
        Try
            If Not m_bBusy Then
                m_bBusy = True
                If m_Conn IsNot Nothing Then
                    If m_NameField.Length > 0 Then
                        If tbText.TextLength > 0 Then
                            With m_rs
                                ' Sort-expression mode loads every row with the expression as the
                                ' name and applies a client-side prefix Filter, which also forces
                                ' disconnected mode.
                                If m_SortFieldExpression.Length > 0 Then
                                    DisconnectedMode = True
                                    If .State = ADODB.ObjectStateEnum.adStateClosed Then
                                        If m_AutofillFilter.Length = 0 Then
                                            .Open("SELECT [" & m_ValueField & "], (" & m_SortFieldExpression & ") AS " & m_NameField & " FROM [" & m_Table & "] ORDER BY " & m_SortFieldExpression, m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                                        Else
                                            .Open("SELECT [" & m_ValueField & "], [" & m_AutofillFilterField & "], (" & m_SortFieldExpression & ") AS " & m_NameField & " FROM [" & m_Table & "] ORDER BY " & m_SortFieldExpression, m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                                        End If
                                    End If
                                    If m_AutofillFilter.Length = 0 Then
                                        ' The trailing % makes the Filter a prefix match on the
                                        ' aliased name.
                                        .Filter = m_NameField & " LIKE '" & SQLStr(tbText.Text) & "%'"
                                    Else
                                        .Filter = m_NameField & " LIKE '" & SQLStr(tbText.Text) & "%' and " & m_AutofillFilter
                                    End If
                                Else
                                    ' Connected mode asks the server for only the first match,
                                    ' ordered by name, on each keystroke. Disconnected mode loads
                                    ' the whole ordered table and filters it in the recordset.
                                    If m_ValueField.Length > 0 And m_ValueField <> m_NameField Then
                                        If Not DisconnectedMode Then
                                            If m_AutofillFilter.Length = 0 Then
                                                .Open("SELECT TOP 1 [" & m_ValueField & "], [" & m_NameField & "] FROM [" & m_Table & "] WHERE [" & m_NameField & "] LIKE '" & SQLStr(tbText.Text) & "%' ORDER BY [" & m_NameField & "]", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                                            Else
                                                .Open("SELECT TOP 1 [" & m_ValueField & "], [" & m_NameField & "] FROM [" & m_Table & "] WHERE [" & m_NameField & "] LIKE '" & SQLStr(tbText.Text) & "%' and " & m_AutofillFilter & " ORDER BY [" & m_NameField & "]", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                                            End If
                                        Else
                                            If .State = ADODB.ObjectStateEnum.adStateClosed Then
                                                If m_AutofillFilter.Length = 0 Then
                                                    .Open("SELECT [" & m_ValueField & "], [" & m_NameField & "] FROM [" & m_Table & "] ORDER BY [" & m_NameField & "]", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                                                    .Filter = m_NameField & " LIKE '" & SQLStr(tbText.Text) & "%'"
                                                Else
                                                    .Open("SELECT [" & m_ValueField & "], [" & m_NameField & "], [" & m_AutofillFilterField & "] FROM [" & m_Table & "] ORDER BY [" & m_NameField & "]", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                                                    .Filter = m_NameField & " LIKE '" & SQLStr(tbText.Text) & "%' and " & m_AutofillFilter
                                                End If
                                            End If
                                        End If
                                    Else
                                        ' Without a separate value field only the name column is
                                        ' selected, so a match completes the text but leaves Value
                                        ' as Nothing.
                                        If Not DisconnectedMode Then
                                            If m_AutofillFilter.Length = 0 Then
                                                .Open("SELECT TOP 1 [" & m_NameField & "] FROM [" & m_Table & "] WHERE [" & m_NameField & "] LIKE '" & SQLStr(tbText.Text) & "%' ORDER BY [" & m_NameField & "]", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                                            Else
                                                .Open("SELECT TOP 1 [" & m_NameField & "] FROM [" & m_Table & "] WHERE [" & m_NameField & "] LIKE '" & SQLStr(tbText.Text) & "%' and " & m_AutofillFilter & " ORDER BY [" & m_NameField & "]", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                                            End If
                                        Else
                                            If .State = ADODB.ObjectStateEnum.adStateClosed Then
                                                If m_AutofillFilter.Length = 0 Then
                                                    .Open("SELECT [" & m_NameField & "] FROM [" & m_Table & "] ORDER BY [" & m_NameField & "]", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                                                    .Filter = m_NameField & " LIKE '" & SQLStr(tbText.Text) & "%'"
                                                Else
                                                    .Open("SELECT [" & m_NameField & "], [" & m_AutofillFilterField & "] FROM [" & m_Table & "] ORDER BY [" & m_NameField & "]", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                                                    .Filter = m_NameField & " LIKE '" & SQLStr(tbText.Text) & "%' and " & m_AutofillFilter
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                                If .EOF = False Then
                                    Try
                                        ' The text length before the overwrite is the typed
                                        ' prefix.
                                        Dim iOldSelectionStart As Integer = Len(tbText.Text)
                                        If m_ValueField.Length > 0 Then
                                            m_Value = .Fields(m_ValueField).Value
                                        Else
                                            m_Value = Nothing
                                        End If
                                        ' Writing the full name while m_bBusy is set does not
                                        ' re-enter this handler. Selecting from the old length
                                        ' onward highlights only the completed tail. For example,
                                        ' typed "Sm" with a first row of "Smith" gives
                                        ' SelectionStart 2 and SelectionLength 3, so the next
                                        ' keystroke replaces "ith".
                                        tbText.Text = .Fields(m_NameField).Value
                                        tbText.SelectionStart = iOldSelectionStart
                                        tbText.SelectionLength = Len(tbText.Text) - iOldSelectionStart
                                    Catch ex As Exception
                                    End Try
                                Else
                                    ' No match keeps the typed text but clears Value.
                                    m_Value = Nothing
                                End If
                                ' The recordset is closed after every lookup, so each keystroke
                                ' queries again.
                                .Close()
                            End With
                        Else
                            ' Empty text clears Value without querying.
                            m_Value = Nothing
                        End If
                    End If
                End If
                m_bBusy = False
            End If
            RaiseEvent TextChanged(sender, e)
        Catch ex As Exception
            modUtilsBase.ShowMessageBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Sub

    Private Sub tbText_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbText.Validated
        ' Hosts are told first, then the selection collapses. With RequireListEntry, an unmatched
        ' entry is cleared, and that clear runs TextChanged on empty text, which also resets
        ' Value.
        RaiseEvent Validated(sender, e)
        tbText.SelectionStart = 0
        tbText.SelectionLength = 0
        If m_bRequireListEntry Then
            If String.IsNullOrEmpty(Value) Then tbText.Text = ""
        End If
    End Sub

    Private Sub tbText_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tbText.Validating
        ' Hosts hear Validating only when Value or the text differ from the snapshot, so a host's
        ' Cancel applies only to changed entries.
        If Value <> m_oldValue Or tbText.Text <> m_oldText Then RaiseEvent Validating(sender, e)
    End Sub

    Public ReadOnly Property TextLength() As Integer
        Get
            Return tbText.TextLength
        End Get
    End Property

    Public Property SelectionLength() As Integer
        Get
            Return tbText.SelectionLength
        End Get
        Set(ByVal value As Integer)
            tbText.SelectionLength = value
        End Set
    End Property

    Public Property SelectionStart() As Integer
        Get
            Return tbText.SelectionStart
        End Get
        Set(ByVal value As Integer)
            tbText.SelectionStart = value
        End Set
    End Property

    Public Property Lines() As String()
        Get
            Return tbText.Lines
        End Get
        Set(ByVal value As String())
            tbText.Lines = value
        End Set
    End Property

    ''' <summary>
    ''' Setting Text from code goes through tbText, so it triggers the same prefix lookup as typing
    ''' unless m_bBusy is set.
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            Return tbText.Text
        End Get
        Set(ByVal value As String)
            tbText.Text = value
        End Set
    End Property

    Public Property TextAlign() As System.Windows.Forms.HorizontalAlignment
        Get
            Return tbText.TextAlign
        End Get
        Set(ByVal value As System.Windows.Forms.HorizontalAlignment)
            tbText.TextAlign = value
        End Set
    End Property

    Public Property HideSelection() As Boolean
        Get
            Return tbText.HideSelection
        End Get
        Set(ByVal value As Boolean)
            tbText.HideSelection = value
        End Set
    End Property

    Public Property MaxLength() As Integer
        Get
            Return tbText.MaxLength
        End Get
        Set(ByVal value As Integer)
            tbText.MaxLength = value
        End Set
    End Property

    Public Property SelectedText() As String
        Get
            Return tbText.SelectedText
        End Get
        Set(ByVal value As String)
            tbText.SelectedText = value
        End Set
    End Property

    Public Property CharacterCasing() As System.Windows.Forms.CharacterCasing
        Get
            Return tbText.CharacterCasing
        End Get
        Set(ByVal value As System.Windows.Forms.CharacterCasing)
            tbText.CharacterCasing = value
        End Set
    End Property

    Public Property [ReadOnly]() As Boolean
        Get
            Return tbText.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            tbText.ReadOnly = value
        End Set
    End Property

#End Region

#Region "Control Events"

#Region "User Control Events"

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        ' Pins the control's height to the inner box, so resizing changes only the width.
        Me.Height = tbText.Height
        MyBase.OnResize(e)
    End Sub

    Private Sub ctlAutoFillText_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        ' Focus given to the user control is passed on to the inner box, which then runs
        ' tbText_Enter.
        tbText.Focus()
    End Sub

#End Region

    ''' <summary>
    ''' Doubles every single quote so the text can sit inside a quoted SQL literal or Filter. For
    ''' example, "O'Neil" becomes "O''Neil". The scan runs backwards so inserted quotes do not shift
    ''' positions still to be visited, and an empty string is returned unchanged.
    ''' </summary>
    Private Function SQLStr(ByVal st As String) As String
        Dim x As Integer
        Dim Z As String = st
        For x = Len(Z) To 1 Step -1
            If Mid(Z, x, 1) = "'" Then Z = Mid(Z, 1, x) + "'" + Mid(Z, x + 1)
        Next
        SQLStr = Z
    End Function

    ''' <summary>
    ''' Opens the drop-down the same way the button and the inner box do.
    ''' </summary>
    Protected Sub OnDropDown(ByVal e As System.EventArgs)
        RaiseDropDownEvent()
    End Sub

#End Region

End Class
