' Wraps a clsBrowseList so a host can drive it through plain integer, string and panel arguments,
' forwarding drawing, column, row, style, key, mouse and data-source calls straight through. A
' private scroll model is shared with the list through SetScroll in the constructor. Every change
' the list or caller makes to that model comes back here and is re-raised as a public event, so a
' host can mirror it on a real scrollbar. The constructor wires the scroll model and an image
' object into the list before any forwarded call can run.
Imports System.Windows.Forms
Imports SolveTia

''' <summary>
''' Each of the four delegates carries the new integer that the matching scroll property now holds.
''' </summary>
Public Delegate Sub BrowseListMaxChangedDelegate(ByVal value As Integer)
Public Delegate Sub BrowseListMinChangedDelegate(ByVal value As Integer)
Public Delegate Sub BrowseListValueChangedDelegate(ByVal value As Integer)
Public Delegate Sub BrowseListLargeScrollChangedDelegate(ByVal value As Integer)

   Public Class BrowseListVB6
    Private m_objBrowse As clsBrowseList
    Private m_objImages As clsImages

    Public Event ScrollMaxChanged As BrowseListMaxChangedDelegate
    Public Event ScrollMinChanged As BrowseListMinChangedDelegate
    Public Event ScrollValueChanged As BrowseListValueChangedDelegate
    Public Event ScrollLargeScrollChanged As BrowseListLargeScrollChangedDelegate

    ''' <summary>
    ''' WithEvents lets the Handles clauses below attach to this instance. Because the same object
    ''' is passed to the list, changes the list makes to it surface through these handlers too.
    ''' </summary>
    Private WithEvents m_objBrowseScroll As BrowseListScroll
    ''' <summary>
    ''' Each handler re-raises the value unchanged, so subscribers see events in the same order the
    ''' scroll model fires them.
    ''' </summary>
    Private Sub m_objBrowseScroll_ScrollMaxChanged(ByVal value As Integer) Handles m_objBrowseScroll.ScrollMaxChanged
        RaiseEvent ScrollMaxChanged(value)
    End Sub
    Private Sub m_objBrowseScroll_ScrollMinChanged(ByVal value As Integer) Handles m_objBrowseScroll.ScrollMinChanged
        RaiseEvent ScrollMinChanged(value)
    End Sub
    Private Sub m_objBrowseScroll_ScrollValueChanged(ByVal value As Integer) Handles m_objBrowseScroll.ScrollValueChanged
        RaiseEvent ScrollValueChanged(value)
    End Sub
    Private Sub m_objBrowseScroll_ScrollLargeScrollChanged(ByVal value As Integer) Handles m_objBrowseScroll.ScrollLargeScrollChanged
        RaiseEvent ScrollLargeScrollChanged(value)
    End Sub

    Public Sub Draw()
        m_objBrowse.Draw()
    End Sub
    Public Sub AddColumn(ColName As String, ColCaption As String, ColWidth As Integer, ColFormat As String)
        m_objBrowse.AddColumn(ColName, ColCaption, ColWidth, ColFormat)
    End Sub
    Public Sub SetHDC(hDC As IntPtr)
        m_objBrowse.SetHDC(hDC)
    End Sub
    Public Sub FormatBrowse()
        m_objBrowse.FormatBrowse()
    End Sub
    Public Sub ExtendRightColumn()
        m_objBrowse.ExtendRightColumn()
    End Sub
    Public Sub Clear()
        m_objBrowse.Clear()
    End Sub
    Public Sub AddRow(RowData As String, Style As Integer)
        m_objBrowse.AddRow(RowData, Style)
    End Sub
    Public Sub Dispose()
        m_objBrowse.Dispose()
    End Sub
    Public Function ColByName(ColName As String) As String
        Return m_objBrowse.ColByName(ColName)
    End Function
    Public Sub KeyDown(KeyCode As Integer, Shift As Integer)
        m_objBrowse.KeyDown(KeyCode, Shift)
    End Sub
    Public Sub MouseDown(Button As Integer, Shift As Integer, X As [Single], Y As [Single])
        m_objBrowse.MouseDown(Button, Shift, X, Y)
    End Sub
    Public Sub AddStyle(Color As Integer, field As String, FieldValue As String)
        ' The integer is read as a Win32 COLORREF (0x00BBGGRR), so 255 becomes pure red before it
        ' reaches the list.
        Dim mColor As System.Drawing.Color = System.Drawing.ColorTranslator.FromWin32(Color)
        m_objBrowse.AddStyle(mColor, field, FieldValue)
    End Sub
    Public Function ColValue(col As Integer) As String
        Return m_objBrowse.ColValue(col)
    End Function
    Public Sub Fill()
        m_objBrowse.Fill()
    End Sub

    Public ReadOnly Property ListCount() As Integer
        Get
            Return CInt(m_objBrowse.ListCount)
        End Get
    End Property

    Public Property ListIndex() As Integer
        Get
            Return CInt(m_objBrowse.ListIndex)
        End Get
        Set(NewIndex As Integer)
            ' Setting the index redraws at once, so the caller needs no separate Draw call to show
            ' the new selection.
            m_objBrowse.ListIndex = NewIndex
            m_objBrowse.Draw()
        End Set
    End Property

    Public Property UseGridlines() As Boolean
        Get
            Return m_objBrowse.UseGridlines
        End Get
        Set(NewVal As Boolean)
            m_objBrowse.UseGridlines = NewVal
        End Set
    End Property

    Public Property ScrollValue() As Integer
        Get
            Return m_objBrowseScroll.Value
        End Get
        Set(NewVal As Integer)
            ' The scroll model fires ScrollValueChanged only when the value differs. The redraw
            ' after it runs either way.
            m_objBrowseScroll.Value = NewVal
            m_objBrowse.Draw()
        End Set
    End Property

    Public Property DataSource() As SolveTia.Recordset
        Get
            Return m_objBrowse.DataSource
        End Get
        Set(value As SolveTia.Recordset)
            m_objBrowse.DataSource = value
        End Set
    End Property

    Public Sub New()
        m_objBrowseScroll = New BrowseListScroll
        m_objBrowse = New clsBrowseList
        m_objImages = New clsImages
        m_objBrowse.SetScroll(m_objBrowseScroll)
        m_objBrowse.ImageResourceObj = m_objImages
    End Sub
    Public Sub SetControl(CtlObj As System.Windows.Forms.Panel)
        m_objBrowse.SetControl(CtlObj)
    End Sub

    ''' <summary>
    ''' A scrollbar model without any UI: four integers, all starting at zero, each paired with an
    ''' event fired from its setter.
    ''' </summary>
    Private Class BrowseListScroll
        Private m_maximum As Int32 = 0
        Private m_minimum As Int32 = 0
        Private m_value As Int32 = 0
        Private m_large As Int32 = 0
        Public Event ScrollValueChanged(ByVal value As Int32)
        Public Event ScrollMaxChanged(ByVal value As Int32)
        Public Event ScrollMinChanged(ByVal value As Int32)
        Public Event ScrollLargeScrollChanged(ByVal value As Int32)
        Public Property Maximum() As Int32
            Get
                Return m_maximum
            End Get
            Set(ByVal value As Int32)
                ' The max event fires even when the value is unchanged. The current value is then
                ' pulled down to fit, so with value 10 and max set to 5, listeners get
                ' ScrollMaxChanged(5) then ScrollValueChanged(5). The minimum is not rechecked
                ' here.
                m_maximum = value
                RaiseEvent ScrollMaxChanged(m_maximum)
                If m_value > m_maximum Then
                    m_value = m_maximum
                    RaiseEvent ScrollValueChanged(m_value)
                End If
            End Set
        End Property
        Public Property Minimum() As Int32
            Get
                Return m_minimum
            End Get
            Set(ByVal value As Int32)
                m_minimum = value
                ' The event reports the requested minimum before it is capped at the maximum. With
                ' max 5 and min set to 8, listeners see 8 while 5 is stored, then the value is
                ' raised to at least that stored minimum.
                RaiseEvent ScrollMinChanged(m_minimum)
                If m_minimum > m_maximum Then m_minimum = m_maximum
                If m_value < m_minimum Then
                    m_value = m_minimum
                    RaiseEvent ScrollValueChanged(m_value)
                End If
            End Set
        End Property
        Public Property Value() As Int32
            Get
                Return m_value
            End Get
            Set(ByVal value As Int32)
                ' No clamping to Minimum or Maximum happens here. Only a real change raises the
                ' event.
                If value <> m_value Then
                    m_value = value
                    RaiseEvent ScrollValueChanged(m_value)
                End If
            End Set
        End Property
        Public Property LargeChange() As Int32
            Get
                Return m_large
            End Get
            Set(ByVal value As Int32)
                ' Any value is accepted, and the event fires on every assignment, even a repeat.
                m_large = value
                RaiseEvent ScrollLargeScrollChanged(m_large)
            End Set
        End Property
    End Class


End Class
