Option Strict Off
Option Explicit On 

Imports System.ComponentModel

Public Class ctlAutoFillCombo
    Inherits System.Windows.Forms.ComboBox

    Friend Structure NameValueStructure
        Public Name As String
        Public Value As String
        Public Inactive As Boolean
    End Structure

    ''' <summary>
    ''' Stays Nothing until ClearNameValue runs. Until then AddNameValue only fills Items and Value
    ''' falls back to scanning Items.
    ''' </summary>
    Friend objNameValue As Collection = Nothing
    Private m_WindowLocked As Boolean = False
    Private m_bCommitted As Boolean = False
    Private m_bRequireListEntry As Boolean = False
    Private m_OrgValue As String = ""
    Private m_bColors As Boolean = False
    Public Event CommittedValue(ByVal e As EventArgs)

    'These functions are used to enforce list item selecion rather than
    'manual text entry

    Public ReadOnly Property NameValueCollection() As Collection
        Get
            NameValueCollection = objNameValue
        End Get
    End Property

    Public Property RequireListEntry() As Boolean
        Get
            RequireListEntry = m_bRequireListEntry
        End Get
        Set(ByVal NewValue As Boolean)
            m_bRequireListEntry = NewValue
        End Set
    End Property

    Public Property Colors() As Boolean
        Get
            Colors = m_bColors
        End Get
        Set(ByVal bNewValue As Boolean)
            m_bColors = bNewValue
        End Set
    End Property

    Protected Overrides Sub OnValidating(ByVal e As CancelEventArgs)
        MyBase.OnValidating(e)

        ' With RequireListEntry, text that resolves to no value is cleared when focus leaves.
        If m_bRequireListEntry And Text.Length > 0 And Value.Length = 0 Then
            Text = ""
        End If

        'Only raise the CommittedValue Event in OnValidating, not
        'In the this.Leave Event......
        If m_OrgValue <> Value Then
            RaiseEvent CommittedValue(e)
        End If

    End Sub

    'Do autocomplete, and this should be the only code change required
    'for AutoComplete.

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)

        ' Setting Text below raises OnTextChanged again; this flag makes that nested call return
        ' at once, so the completion is not reapplied to its own result.
        Static bInTextChanged As Boolean = False

        'Exit if we're re-entering this method
        If bInTextChanged = True Then Exit Sub

        'And this is a good point to process an external text changed
        'filter event
        bInTextChanged = True

        'No items, exit 
        If Items.Count = 0 Then
            bInTextChanged = False
            MyBase.OnTextChanged(e)
            Exit Sub
        End If

        'Nothing has been typed, send back an empty string
        'if there are items in the string, so aclear can be done on listcontrols
        If Len(Text) = 0 Then
            bInTextChanged = False
            MyBase.OnTextChanged(e)
            Exit Sub
        End If

        ' The exact match is tried first so a complete entry is not extended to a longer item that
        ' shares its prefix.
        Dim index As Integer = FindStringExact(Text)
        If index = -1 Then index = FindString(Text)

        If index <> -1 Then
            Try
                ' Typed length before completion. Typing "Ca" with an item "Canada" sets Text to
                ' "Canada" and selects "nada" (start 2, length 4), so the next keystroke replaces
                ' the suggestion.
                Dim positionStart As Integer = Len(Text)
                Text = Items.Item(index).ToString()
                SelectionStart = positionStart
                SelectionLength = Len(Text) - positionStart
            Catch ex As Exception
            End Try
        End If

        bInTextChanged = False
        MyBase.OnTextChanged(e)

    End Sub

    'Disable windows redraw to avoid flickering
    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Double buffering reduces flicker while autocomplete rewrites the text on each key.
        If Not Me.DoubleBuffered Then Me.DoubleBuffered = True
        m_WindowLocked = True

        Call MyBase.OnKeyDown(e)


        'In autocomplete mode the backspace does not delete selected text
        'Some special handling required
        If e.KeyCode = System.Windows.Forms.Keys.Back Then
            ' The completed tail is selected, so a plain backspace would remove only the
            ' suggestion. The selection is widened one character left and cleared instead,
            ' removing the last typed character as well.
            If SelectionStart > 0 And SelectionLength > 0 Then
                SelectionStart = SelectionStart - 1
                SelectionLength = SelectionLength + 1
                SelectedText = ""
                e.Handled = True
            End If
        End If


    End Sub

    Protected Overrides Sub OnKeyUp(ByVal e As System.Windows.Forms.KeyEventArgs)
        Call MyBase.OnKeyUp(e)

        UnlockWindow()

    End Sub

    'Handle the leave/getfocus events
    Protected Overrides Sub OnEnter(ByVal e As System.EventArgs)
        ' Value on entering the control is the baseline that OnValidating compares against to
        ' decide on CommittedValue.
        m_OrgValue = Value
        Call MyBase.OnEnter(e)
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As System.EventArgs)
        UnlockWindow()
        Call MyBase.OnLeave(e)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        UnlockWindow()
        Call MyBase.OnMouseDown(e)
    End Sub

    'The next two functuions need to be seperated so the committed event can be raised
    'Both in the onselectionchange and the onselectelected value changed events
    'The committed changed event is a stub, thought, I can't anticpate all possible events
    'That should be detected to say that somethig is committed.....
    Protected Overrides Sub OnSelectionChangeCommitted(ByVal e As EventArgs)

        Try
            If SelectedItem IsNot Nothing Then
                ' Value reads Text, so Text is brought in line with the chosen item before
                ' OnSelectedValueChanged reads Value.
                If Text <> SelectedItem.ToString And SelectedItem.ToString <> "" Then Text = SelectedItem.ToString()
            End If
        Catch ex As Exception
            'Do nothing
        End Try

        m_bCommitted = True
        MyBase.OnSelectionChangeCommitted(e)
    End Sub

    Protected Overrides Sub OnSelectedValueChanged(ByVal e As EventArgs)
        MyBase.OnSelectedValueChanged(e)

        ' Only a user commit sets this flag, so programmatic changes to SelectedIndex never raise
        ' CommittedValue here.
        If m_bCommitted Then
            m_bCommitted = False
            ' The baseline is moved to the committed value so OnValidating does not raise
            ' CommittedValue a second time for the same change.
            m_OrgValue = Value
            RaiseEvent CommittedValue(e)
        End If
    End Sub

    'Added this function because its not critical to unlock the window in these events
    'its just a performance resource.
    Private Sub UnlockWindow()
        If m_WindowLocked Then
        End If
    End Sub

    'This is the value property
    Public Overridable Property Value() As String
        Get
            Try
                ' Name/value mode: the collection is keyed by Name, so Text is looked up as a
                ' name. Inactive entries resolve here even though they are not in Items.
                If objNameValue Is Nothing = False Then
                    If objNameValue.Contains(Text) Then
                        Dim NVStruct As NameValueStructure = objNameValue.Item(Text)
                        Value = NVStruct.Value
                    Else : Value = ""
                    End If
                    Exit Property
                End If
                Dim i As Integer

                ' Without the collection, a clsListItem matches on its display text and yields its
                ' Tag; any other item must equal Text and is returned itself.
                For i = 0 To Items.Count - 1
                    If TypeOf Items.Item(i) Is clsListItem Then
                        If Items(i).ToString = Text Then
                            Value = Items.Item(i).Tag
                            Exit Property
                        End If
                    Else
                        If Items.Item(i) = Text Then
                            Value = Items.Item(i)
                            Exit Property
                        End If
                    End If
                Next

                Value = "" 'Not found
            Catch ex As Exception
                Value = ""
            End Try
        End Get
        Set(ByVal NewValue As String)
            Try
                Dim i As Integer

                ' The selection is cleared first, so a value that matches nothing leaves no item
                ' selected.
                SelectedIndex = -1
                If NewValue.Length > 0 Then
                    'Does it have a value
                    For i = 0 To Items.Count - 1
                        If TypeOf Items.Item(i) Is clsListItem Then
                            If Items.Item(i).Tag = NewValue Then
                                SelectedIndex = i
                                m_OrgValue = NewValue
                                Exit Property
                            End If
                        Else
                            If Items.Item(i) = NewValue Then
                                SelectedIndex = i
                                m_OrgValue = NewValue
                                Exit Property
                            End If
                        End If
                    Next

                    'Does it have a name?
                    If objNameValue Is Nothing = False Then
                        Dim NVStruct As New NameValueStructure
                        For Each NVStruct In objNameValue
                            If NVStruct.Value = NewValue Then
                                ' A DropDownList shows only listed items, so an inactive entry is
                                ' added to Items before its name is shown.
                                If DropDownStyle = ComboBoxStyle.DropDownList Then
                                    'You cant set a value and have it show, add it to the list 
                                    'Bug# 1842...in DevTrack and it got blanked out.......
                                    Items.Add(New clsListItem(NVStruct.Name, NVStruct.Value))
                                    Text = NVStruct.Name
                                Else 'its editable 
                                    Text = NVStruct.Name
                                End If
                            End If
                        Next
                    End If

                Else
                    'Set the control to an Empty String
                    If String.IsNullOrEmpty(Text) = False Then Text = ""
                End If
            Catch ex As Exception
                'Catch any assign exceptions focusing on the assign of a text value
                'That does not exist......
            End Try
            ' Programmatic assignment becomes the new baseline, so it is not reported as a user
            ' commit on validation.
            m_OrgValue = NewValue
        End Set
    End Property

    Public ReadOnly Property SelectedObject() As Object
        Get
            Dim i As Integer

            For i = 0 To Items.Count - 1
                ' Returns the first item whose display text equals Text, or Nothing.
                If Items.Item(i).ToString = Text Then
                    SelectedObject = Items.Item(i)
                    Exit Property
                End If
            Next i

            'Not found
            Return Nothing
        End Get
    End Property

    Public Sub ClearNameValue()
        Clear()
        If objNameValue Is Nothing = False Then
            objNameValue.Clear()
        Else
            ' Creating the collection switches the control into name/value mode.
            objNameValue = New Collection
        End If
    End Sub

    Private Overloads Sub Clear()
        Items.Clear()
    End Sub

    Public Sub CopyListFrom(ByRef obj As ctlAutoFillCombo)
        Dim objNV As NameValueStructure

        'Copy a list to this object
        If obj.NameValueCollection Is Nothing = False Then
            ' Inactive entries are copied too; they are recorded only if this control's collection
            ' already exists.
            For Each objNV In obj.NameValueCollection
                If m_bColors = False Then
                    AddNameValue(objNV.Name, objNV.Value, objNV.Inactive)
                Else
                    AddNameValue(objNV.Name, objNV.Value, objNV.Inactive)
                End If
            Next
        End If

    End Sub

    Public Function AddNameValue(ByVal Name As String, ByVal Value As String, ByVal Inactive As Boolean) As Boolean
        'Do all the local processing, no database here, keep db access in windows
        Try

            If Not objNameValue Is Nothing Then
                Dim NVStruct As NameValueStructure

                NVStruct.Name = Name
                NVStruct.Value = Value
                NVStruct.Inactive = Inactive
                ' Name is the key; a duplicate name throws, the catch returns False, and the entry
                ' is not added to Items either.
                objNameValue.Add(NVStruct, NVStruct.Name)
            End If

            ' Inactive entries are kept only in the collection: they can be found by Value but
            ' cannot be picked from the list.
            If Inactive <> True Then
                'Add as a list item
                Dim li As New clsListItem(Name, Value)
                Items.Add(li)
            End If
            Return True

        Catch ex As Exception
            Return False

        End Try


    End Function

    Public Function AddNameValue(ByVal Name As String, ByVal Value As String, ByVal Inactive As Boolean, ByVal Color As System.Drawing.Color) As Boolean

        'Do all the local processing, no database here, keep db access in windows
        Try

            If Not objNameValue Is Nothing Then
                Dim nvStruct As NameValueStructure

                nvStruct.Name = Name
                nvStruct.Value = Value
                nvStruct.Inactive = Inactive
                objNameValue.Add(nvStruct, nvStruct.Name)
            End If

            'Add as a list item
            If Inactive <> True Then
                Dim li As New clsListItem(Name, Value)
                li.Color = Color
                Items.Add(li)
            End If
            Return True

        Catch ex As Exception
            Return False

        End Try


    End Function

    Public ReadOnly Property NameValueCount() As Integer
        Get
            ' Requires ClearNameValue to have run first, since objNameValue is Nothing until then.
            NameValueCount = objNameValue.Count
        End Get
    End Property

    Public Function ValueExists(ByVal Key As String) As Boolean
        Dim nvStruct As New NameValueStructure
        If Not objNameValue Is Nothing Then
            For Each nvStruct In objNameValue
                ' Comparison ignores case.
                If nvStruct.Value.ToUpper = Key.ToUpper Then
                    Return True
                End If
            Next
        Else
            ' Every item is cast to clsListItem here.
            For Each li As clsListItem In Items
                If li.Tag.ToUpper = Key.ToUpper Then
                    Return True

                End If
            Next
        End If

        Return False
    End Function

    'This code renders the color list itme so do your magic here.....
    Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
        If m_bColors = False Then

        Else

            e.DrawBackground()

            Dim myColor As Color
            Dim itemText As String = ""
            Dim brush As SolidBrush

            'If the combobox is editable, the SelectedIndex will be -1
            'so inspect and follow the Text property
            If e.Index = -1 Then
                itemText = ""
                myColor = BackColor
            Else
                'Get an list item object 
                Dim li As clsListItem
                ' With Colors on, every item must be a clsListItem for this cast.
                li = CType(Items(e.Index), clsListItem)
                itemText = li.ToString()
                myColor = li.Color
            End If

            brush = New SolidBrush(myColor)

            ' Colour swatch 22 pixels wide at the right edge, inset 1 pixel top and bottom. For
            ' bounds X=0 and width 120, it covers x 98 to 120.
            e.Graphics.FillRectangle(brush, e.Bounds.X + e.Bounds.Width - 22, e.Bounds.Y + 1, 22, e.Bounds.Height - 2)

            brush = New SolidBrush(e.ForeColor)
            e.Graphics.DrawString(itemText, Font, brush, e.Bounds.X, e.Bounds.Y)
        End If

        MyBase.OnDrawItem(e)

    End Sub

End Class
