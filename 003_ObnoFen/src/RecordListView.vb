' Stores a record list's setup (context menu texts, columns, rows and an icon name) and replays it
' into a frmRecordListView form when ShowRecordListViewWindow is called. Callers configure the
' list and add rows first, optionally pass a host window handle to SetParentWindow, and then show
' the list. SetFocus, ReSize and ColumnWidth do nothing, or return -1, until the form exists. Menu
' choices made on the form come back as ContextMenuEvent, carrying the chosen text and the row's
' ID tag.
Imports filters = ObnoFen.modSQLFilters
Imports System
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports System.Collections
Imports System.Collections.Specialized
Imports System.Windows.Forms
'Disable warning: Creates a member variable for a statically typed object in VB6
'The RecordListView class was designed for use in VB6 and changing to member functions would make the API vastly different.

Public Class RecordListView
    Implements IDisposable

    Public Enum ColumnDataTypeEnum As Integer
        TextCompare
        DateCompare
        NumberCompare
    End Enum

    ''' <summary>
    ''' The flag and handle are set together by SetParentWindow, and both are read by
    ''' ShowRecordListViewWindow and ReSize.
    ''' </summary>
    Private m_bHasParent As Boolean = False
    Private m_hWnd As IntPtr = Nothing

    ''' <summary>
    ''' Declared WithEvents so that the form's MenuEvent can be relayed. The form is created on the
    ''' first show and reused by later shows.
    ''' </summary>
    Private WithEvents m_frmRecordListView As frmRecordListView = Nothing

    Public Event ContextMenuEvent As ContextMenuEventDelegate

    Private Class clsColumn
        Private m_szName As String = ""
        Private m_iWidth As Integer = 0
        Private m_bRightAlign As Boolean = False
        Private m_eDataType As ColumnDataTypeEnum = ColumnDataTypeEnum.TextCompare

        Public Property Name() As String
            Get
                Return m_szName
            End Get
            Set(ByVal value As String)
                m_szName = value
            End Set
        End Property

        Public Property Width() As Integer
            Get
                Return m_iWidth
            End Get
            Set(ByVal value As Integer)
                m_iWidth = value
            End Set
        End Property

        Public Property RightAlign() As Boolean
            Get
                Return m_bRightAlign
            End Get
            Set(ByVal value As Boolean)
                m_bRightAlign = value
            End Set
        End Property

        Public Property DataType() As ColumnDataTypeEnum
            Get
                Return m_eDataType
            End Get
            Set(ByVal value As ColumnDataTypeEnum)
                m_eDataType = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Menu texts, columns and rows keep the order they were added in and are replayed in that
    ''' order on each show.
    ''' </summary>
    Private m_arrayContextMenuOptions As StringCollection = New StringCollection()
    Private m_arrayColumns As ArrayList = New ArrayList()
    Private Class clsRow
        ''' <summary>
        ''' The column values are kept as the array passed to AddRow, and Tag holds the ID that is
        ''' reported back with menu events.
        ''' </summary>
        Private m_szColumns() As String
        Private m_szTag As String = ""

        Public Property Columms() As String()
            Get
                Return m_szColumns
            End Get
            Set(ByVal value As String())
                m_szColumns = value
            End Set
        End Property

        Public Property Tag() As String
            Get
                Return m_szTag
            End Get
            Set(ByVal value As String)
                m_szTag = value
            End Set
        End Property
    End Class
    Private m_arrayRows As ArrayList = New ArrayList()
    Private m_szIconName As String = ""

    Private m_bSortable As Boolean = True

    ''' <summary>
    ''' All three lists are set to Nothing here, so the object cannot be configured or shown again
    ''' after Dispose. The form is disposed only if it was created.
    ''' </summary>
    Public Sub Dispose() Implements System.IDisposable.Dispose
        m_arrayColumns.Clear()
        m_arrayColumns = Nothing

        m_arrayRows.Clear()
        m_arrayRows = Nothing

        m_arrayContextMenuOptions.Clear()
        m_arrayContextMenuOptions = Nothing

        If m_frmRecordListView IsNot Nothing Then
            m_frmRecordListView.Dispose()
            m_frmRecordListView = Nothing
        End If

    End Sub

    Public Property Sortable() As Boolean
        Get
            Return m_bSortable
        End Get
        Set(ByVal value As Boolean)
            m_bSortable = value
        End Set
    End Property

    Public Sub AddContextMenuOption(ByVal szText As String)
        m_arrayContextMenuOptions.Add(szText)
    End Sub

    Public Sub AddColumn(ByVal szName As String, ByVal iWidth As Integer, Optional ByVal bRightAlign As Boolean = False, Optional ByVal DataType As ColumnDataTypeEnum = ColumnDataTypeEnum.TextCompare)
        Dim objCol As clsColumn
        objCol = New clsColumn
        With objCol
            .Name = szName
            .Width = iWidth
            .RightAlign = bRightAlign
            .DataType = DataType
        End With
        m_arrayColumns.Add(objCol)
    End Sub

    ''' <summary>
    ''' Returns the zero-based position from ArrayList.Add, so the first row gets 0 and the next
    ''' gets 1.
    ''' </summary>
    Public Function AddRow(ByVal szColumns() As String, ByVal szID As String) As Integer
        Dim objRow As clsRow = New clsRow()
        objRow.Columms = szColumns
        objRow.Tag = szID
        Return m_arrayRows.Add(objRow)
    End Function

    ''' <summary>
    ''' Rows and the icon name are kept; ClearRows removes rows separately.
    ''' </summary>
    Public Sub ClearSettings()
        m_arrayContextMenuOptions.Clear()
        m_arrayColumns.Clear()
    End Sub

    Public Sub ClearRows()
        m_arrayRows.Clear()
    End Sub

    Public Sub ShowRecordListViewWindow()
        BeginWaitCursor()

        If m_frmRecordListView Is Nothing Then m_frmRecordListView = New frmRecordListView()

        With m_frmRecordListView
            ' The form is cleared before the stored settings are replayed, so each show rebuilds
            ' it from these lists.
            .Clear()

            Dim szText As String
            Dim objEnumerator As System.Collections.Specialized.StringEnumerator
            objEnumerator = m_arrayContextMenuOptions.GetEnumerator
            While objEnumerator.MoveNext
                szText = objEnumerator.Current
                .AddContextMenuOption(szText)
            End While

            Dim objColumn As clsColumn = New clsColumn()
            For Each obj As Object In m_arrayColumns
                objColumn = CType(obj, clsColumn)
                .AddColumn(objColumn.Name, objColumn.Width, objColumn.RightAlign, objColumn.DataType)
            Next obj
            ' Sorting stays off and the window stays locked while rows are loaded. The Sortable
            ' setting is applied before sorting is turned back on.
            .DisableSorting()
            .LockWindow()

            Dim objRow As clsRow
            For Each obj As Object In m_arrayRows
                objRow = CType(obj, clsRow)
                m_frmRecordListView.AddRow(objRow.Columms, objRow.Tag)
            Next obj
            .UnlockWindow()
            .ItemIcon = m_szIconName
            If m_bHasParent = True Then
                ' The form is placed inside the host window only when SetParentWindow supplied a
                ' handle.
                SetParent(.Handle, m_hWnd)
            End If
            .Sortable = m_bSortable
            .EnableSorting()
            .Show()

        End With
        EndWaitCursor()
    End Sub

    Public Sub SetParentWindow(ByVal hWnd As IntPtr)
        m_hWnd = hWnd
        m_bHasParent = True
    End Sub

    Public Sub SetFocus()
        If m_frmRecordListView Is Nothing Then Exit Sub

        m_frmRecordListView.Focus()
    End Sub

    Public Sub ReSize()
        If m_frmRecordListView Is Nothing Then Exit Sub

        Dim rc As RECT

        ' Fits the form to the host's client area from the origin, which is meaningful only after
        ' SetParentWindow.
        GetClientRect(m_hWnd, rc)

        m_frmRecordListView.SetBounds(0, 0, rc.Right, rc.Bottom)
    End Sub

    Protected Function ColumnWidth(ByVal iCol As Integer) As Integer
        ' Returns -1 before the first show, because there is no form to ask.
        If m_frmRecordListView Is Nothing Then Return -1

        Return m_frmRecordListView.Item(iCol)
    End Function


    Public Property Icon() As String
        Get
            Return m_szIconName
        End Get
        Set(ByVal value As String)
            m_szIconName = value
        End Set
    End Property

    Private Sub m_frmRecordListView_ContextMenuEvent(ByVal szText As String, ByVal szID As String) Handles m_frmRecordListView.MenuEvent
        ' Passes the form's menu text and row ID to subscribers unchanged.
        RaiseEvent ContextMenuEvent(szText, szID)
    End Sub
End Class
