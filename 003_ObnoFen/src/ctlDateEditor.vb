''' <summary>
''' A masked date editor that selects whole numeric fields as the user moves through the text, and
''' can serve as a cell editor for a grid held as a late-bound object. Setting GridObject turns on
''' grid behaviour. With it on, focus returns to the control after the dropdown closes, and
''' MoveCursor clamps and selects cells in that grid. The dropdown overrides track whether the
''' dropdown is open, and OnKeyDown applies its field-by-field Left/Right selection only while it is
''' closed. The C1Editor methods exchange value, style, bounds and finish-key decisions with the
''' host.
''' </summary>
Public Class ctlDateEditor
    Dim m_Grid As Object = Nothing
    ''' <summary>
    ''' True exactly when m_Grid is non-null; the GridObject setter keeps the two in step.
    ''' </summary>
    Dim m_GridBehavior As Boolean = False

    ''' <summary>
    ''' Set after the dropdown opens and cleared after it closes; while it is True, OnKeyDown passes
    ''' arrow keys straight to the base control.
    ''' </summary>
    Dim m_bIsDroppedDown As Boolean = False

    Protected Overrides Sub OnAfterCloseUp(ByVal args As System.EventArgs)
        m_bIsDroppedDown = False
        MyBase.OnAfterCloseUp(args)
        ' Only when hosted by a grid is focus pulled back to the editor, so the user can keep
        ' typing in the cell after picking a date.
        If m_GridBehavior = True Then
            Me.Focus()
        End If
    End Sub
    Public ReadOnly Property IsDroppedDown() As Boolean
        Get
            Return m_bIsDroppedDown
        End Get
    End Property
    Protected Overrides Sub OnAfterDropDown(ByVal args As System.EventArgs)
        m_bIsDroppedDown = True
        MyBase.OnAfterDropDown(args)
    End Sub
    Public Property GridObject() As Object
        Get
            Return m_Grid
        End Get
        Set(ByVal Value As Object)
            m_Grid = Value
            If m_Grid Is Nothing Then
                m_GridBehavior = False
            Else
                m_GridBehavior = True
            End If
        End Set
    End Property
    Public Sub InitializeCustomProperties()
        ' Runs from OnCreateControl, so these settings override whatever the designer set for
        ' MaskInput and TabNavigation.
        Me.MaskInput = ""
        Me.TabNavigation = Infragistics.Win.UltraWinMaskedEdit.MaskedEditTabNavigation.NextControl
    End Sub

    Protected Overrides Sub OnCreateControl()
        InitializeCustomProperties()
    End Sub
    Protected Overrides Sub OnEnter(ByVal e As System.EventArgs)
        MyBase.OnEnter(e)
        Try
            ' Entering the control or clicking it selects the whole text, so the first keystroke
            ' replaces the current date.
            SelectionStart = 0
            SelectionLength = Me.Text.Length
        Catch ex As Exception

        End Try
    End Sub
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
        Try
            SelectionStart = 0
            SelectionLength = Me.Text.Length
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ctlDateEditor_BeforeDropDown(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.BeforeDropDown
        ' An empty value would give the dropdown no date to show, so it opens on today's date
        ' instead.
        If Value Is DBNull.Value Or Value Is Nothing Then
            Value = Now.Date
        End If
    End Sub

#Region " C1 compliance "
    'TFS 9073
    Public Function C1EditorFormat(ByVal value As Object, ByVal mask As String) As String
        Return "d"
    End Function
    Public Function C1EditorGetStyle() As System.Drawing.Design.UITypeEditorEditStyle
        Return System.Drawing.Design.UITypeEditorEditStyle.DropDown
    End Function
    Public Function C1EditorGetValue() As Object
        Return Me.Text
    End Function
    Public Sub C1EditorInitialize(ByVal value As Object, ByVal editorAttributes As System.Collections.IDictionary)
        ' The dictionary must hold Font, BackColor and ForeColor entries of those types, or the
        ' casts fail.
        Me.Font = CType(editorAttributes("Font"), Font)
        Me.BackColor = CType(editorAttributes("BackColor"), Color)
        Me.ForeColor = CType(editorAttributes("ForeColor"), Color)
        If Not value Is Nothing Then
            Try
                ' A value the control rejects is ignored, and the previous value stays.
                Me.Value = value
            Catch ex As Exception
            End Try
        Else
            Me.Value = Nothing
        End If
    End Sub
    Public Function C1EditorKeyDownFinishEdit(ByVal e As System.Windows.Forms.KeyEventArgs) As Boolean
        ' Only Tab ends the edit; Enter and the other keys stay with the control.
        If e.KeyCode = Keys.Tab Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Sub C1EditorSetValue(ByVal value As Object)
        Me.Value = value
    End Sub
    Public Sub C1EditorUpdateBounds(ByVal rc As System.Drawing.Rectangle)
        Me.SetBounds(rc.Left, rc.Top, rc.Width, rc.Height)
    End Sub
    Public Function C1EditorValueIsValid() As Boolean
        Return True
    End Function

#End Region
    Protected Sub MoveCursor(ByVal key As Keys)

        ' m_Grid is late-bound, so Row, Col, Rows, Cols and Select are resolved at run time and
        ' must exist on the grid set through GridObject.
        m_Grid.Focus()

        Dim row As Integer = m_Grid.Row
        Dim col As Integer = m_Grid.Col

        Select Case key
            Case Keys.Tab
                col += 1
            Case Keys.Up
                row -= 1
            Case Keys.Down
                row += 1
            Case Keys.PageUp
                row -= 10
        End Select

        ' The target cell is clamped between the first non-fixed row or column and the last one.
        ' For example, Up on the first non-fixed row gives Fixed-1, which is clamped back to
        ' Fixed.
        If row < m_Grid.Rows.Fixed Then
            row = m_Grid.Rows.Fixed
        End If
        If col < m_Grid.Cols.Fixed Then
            col = m_Grid.Cols.Fixed
        End If
        If row > m_Grid.Rows.Count - 1 Then
            row = m_Grid.Rows.Count - 1
        End If
        If col > m_Grid.Cols.Count - 1 Then
            col = m_Grid.Cols.Count - 1
        End If
        m_Grid.Select(row, col)
    End Sub
    Private Function IsNumeric(ByVal sz As String) As Boolean
        ' The underscore counts as a digit here, so unfilled positions still belong to a field.
        If sz = "_" Then Return True
        Return Information.IsNumeric(sz)
    End Function
    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            If Not IsDroppedDown Then

                If e.KeyCode = Keys.Left Then
                    ' determine new selection start
                    Dim newSelStart As Integer = SelectionStart

                    Dim sCompanyMask As String = Text

                    ' When the whole text is selected, Left starts from the end. For "12/31/2023":
                    ' start at 10, step to 9, walk back to the '/' at 5, move forward to 6, then
                    ' extend over the digits to 10, which selects "2023".
                    If SelectionStart = 0 And SelectionLength = sCompanyMask.Length Then
                        newSelStart = sCompanyMask.Length
                    End If

                    If newSelStart > 0 Then
                        newSelStart -= 1
                    End If

                    ' skip back to the separator before the current field
                    While newSelStart <> 0
                        newSelStart -= 1
                        If Not IsNumeric(sCompanyMask.Substring(newSelStart, 1)) Then
                            Exit While
                        End If
                    End While
                    If newSelStart > 0 Then
                        newSelStart += 1
                    End If

                    SelectionStart = newSelStart

                    ' establish selection end
                    While newSelStart <> sCompanyMask.Length AndAlso IsNumeric(sCompanyMask.Substring(newSelStart, 1))
                        newSelStart += 1
                    End While
                    SelectionLength = newSelStart - SelectionStart

                    Return

                ElseIf e.KeyCode = Keys.Right Then
                    Dim newSelStart As Integer = SelectionStart

                    Dim sCompanyMask As String = Text

                    ' When the whole text is selected, Right starts at 0. It skips "12" to the '/'
                    ' at 2, steps to 3, and selects "31". From a caret inside a field, it likewise
                    ' jumps to the next field.
                    If SelectionStart = 0 And SelectionLength = sCompanyMask.Length Then
                        newSelStart = 0
                    End If

                    While newSelStart < sCompanyMask.Length AndAlso IsNumeric(sCompanyMask.Substring(newSelStart, 1))
                        newSelStart += 1
                    End While
                    ' Near the end of the text, it does not step past the last position.
                    If newSelStart < sCompanyMask.Length - 1 Then
                        newSelStart += 1
                    End If

                    SelectionStart = newSelStart

                    ' establish selection end
                    While newSelStart <> sCompanyMask.Length AndAlso IsNumeric(sCompanyMask.Substring(newSelStart, 1))
                        newSelStart += 1
                    End While
                    SelectionLength = newSelStart - SelectionStart

                    Return

                ElseIf e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 Then
                    ' With a field selected, the selection is cleared before the base handler
                    ' inserts the typed digit, so the digit replaces the whole field.
                    If SelectionLength > 0 Then
                        SelectedText = ""
                    End If
                End If
            End If
        Catch ex As System.Exception
        End Try
        MyBase.OnKeyDown(e)
    End Sub
    Protected Overrides Sub OnKeyUp(ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Left and Right were fully handled in OnKeyDown, so their key-up is kept from the base
        ' control.
        If e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right Then
            Return
        End If
        MyBase.OnKeyUp(e)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        'Control Standards: AutoFillDate property set to Year (mask is irrelevant as autofill positions the 1st field correctly
        Me.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year

    End Sub

End Class
