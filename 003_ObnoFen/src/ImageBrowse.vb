''' <summary>
''' Hosts an image browser form inside another window that is known only by its handle, and gives
''' callers one object to drive it with. The nested form subclass drops its border and top-level
''' status so it can become a child window. ImageBrowse creates that form in its constructor, passes
''' each property and method on to it, and raises each of the form's events again as its own.
''' Callers should call SetParentWindow before ShowForm so the form is sized and reparented first.
''' After that, SizeToParent runs again when the form signals Loaded.
''' </summary>
Friend Class frmImageBrowseVB6Mod
    Inherits frmImageBrowse
    Sub New()
        MyBase.New()
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.SetTopLevel(False)
    End Sub

End Class

Public Class ImageBrowse

    Public Event SelectionChanged As ImageBrowseDelegate.SelectionChanged
    Public Event RetrieveInitialPath As ImageBrowseDelegate.RetrieveInitialPath
    Public Event ImportImages As ImageBrowseDelegate.ImportImages
    Public Event ShowImageProperties As ImageBrowseDelegate.ShowImageProperties
    Public Event DontShowImportedChanged As ImageBrowseDelegate.DontShowImportedChanged


    ''' <summary>
    ''' WithEvents is needed for the Handles clauses below to connect the form's events to the
    ''' handlers that raise them again.
    ''' </summary>
    Private WithEvents frmBrowse As frmImageBrowseVB6Mod
    ''' <summary>
    ''' Parent window handle stored by SetParentWindow and read by SizeToParent; it stays
    ''' IntPtr.Zero until SetParentWindow is called.
    ''' </summary>
    Private m_ptrParent As IntPtr

    ''' <summary>
    ''' How several selected images are combined into one: side by side or one above the other.
    ''' The value is stored as the "Combine Image Setting".
    ''' </summary>
    Public Enum LayoutEnum
        IMAGE_COMBINE_LEFT_RIGHT = 0
        IMAGE_COMBINE_TOP_BOTTOM = 1
    End Enum

    Public Sub ShowForm()
        frmBrowse.Show()
    End Sub
    ''' <summary>
    ''' Records the handle, sizes the form to the parent's client area, then makes the form a child
    ''' of that window through the Win32 SetParent call, passing both handles as 32-bit integers.
    ''' </summary>
    Public Sub SetParentWindow(ByVal hWnd As IntPtr)
        m_ptrParent = hWnd
        SizeToParent()
        SetParent(frmBrowse.Handle.ToInt32, hWnd.ToInt32)

    End Sub
    Public Sub SetFocus()

        ' Any exception thrown while focusing the text box is caught and ignored, so the caller
        ' gets no sign that the focus change failed.
        Try
            frmBrowse.TextBox1.Focus()
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' GetClientRect reports the client area with Left and Top at zero, so Right and Bottom are the
    ''' width and height. A parent client area of 800 by 600, for example, gives bounds (0, 0, 800,
    ''' 600), which fills the parent.
    ''' </summary>
    Public Sub SizeToParent()
        Dim msgRect As New RECT

        GetClientRect(CInt(m_ptrParent.ToInt32), msgRect)
        frmBrowse.SetBounds(0, 0, msgRect.Right, msgRect.Bottom)
    End Sub
    Public Property TempPath() As String
        Get
            TempPath = frmBrowse.TempPath
        End Get
        Set(ByVal value As String)
            frmBrowse.TempPath = value
        End Set
    End Property
    Public Property DontShowMarkedFiles() As Boolean
        Get
            DontShowMarkedFiles = frmBrowse.DontShowMarkedFiles
        End Get
        Set(ByVal value As Boolean)
            frmBrowse.DontShowMarkedFiles = value
        End Set
    End Property

    Public Property ShowFilenames() As Boolean
        Get
            ShowFilenames = frmBrowse.ShowFilenames
        End Get
        Set(ByVal value As Boolean)
            frmBrowse.ShowFilenames = value
        End Set
    End Property

    Public Sub RedrawThumbnails(ByVal SetToTop As Boolean)
        frmBrowse.RedrawThumbnails(SetToTop)
    End Sub

    Public Sub SetDateFilter(ByVal DateFilter As Date)
        frmBrowse.SetDateFilter(DateFilter)
    End Sub

    Public Sub MarkSelectedItems()
        frmBrowse.MarkSelectedItems()
    End Sub

    Public Property ThumbSize() As Integer
        Get
            ThumbSize = frmBrowse.ThumbSize
        End Get
        Set(ByVal value As Integer)
            frmBrowse.ThumbSize = value
        End Set
    End Property

    ''' <summary>
    ''' Disposes only the hosted form; any later member call on this object goes to a disposed form.
    ''' </summary>
    Public Sub Dispose()
        frmBrowse.Dispose()
    End Sub
    Public Sub StopLoading()
        frmBrowse.StopLoading()
    End Sub

    Public Sub LoadFiles()
        frmBrowse.LoadFiles()
    End Sub

    Public ReadOnly Property SelectedCount() As Integer
        Get
            SelectedCount = frmBrowse.SelectedCount
        End Get
    End Property
    ''' <summary>
    ''' Default property, so a caller can write browser(Index) with a String index; the value comes
    ''' straight from the form.
    ''' </summary>
    Default Public ReadOnly Property SelectedImage(ByVal Index As String) As String
        Get
            SelectedImage = frmBrowse.SelectedImage(Index)
        End Get
    End Property
    Public ReadOnly Property SelectedPath(ByVal Index As String) As String
        Get
            SelectedPath = frmBrowse.SelectedPath(Index)
        End Get
    End Property
    Public ReadOnly Property ItemCount() As Integer
        Get
            ItemCount = frmBrowse.ItemCount
        End Get
    End Property
    Public Property ListIndex() As Integer
        Get
            ListIndex = frmBrowse.ListIndex
        End Get
        Set(ByVal value As Integer)
            frmBrowse.ListIndex = value
        End Set
    End Property

    Public ReadOnly Property Filename(ByVal Index As Integer) As String
        Get
            Filename = frmBrowse.Filename(Index)
        End Get
    End Property

    Public ReadOnly Property FilePath() As String
        Get
            Return frmBrowse.FilePath
        End Get

    End Property

    Public Sub SelectFile(ByVal File As String)
        frmBrowse.SelectFile(File)
    End Sub


    Public Property ThumbView() As Boolean
        Get
            ThumbView = frmBrowse.ThumbView
        End Get
        Set(ByVal Value As Boolean)
            frmBrowse.ThumbView = Value
        End Set
    End Property

    Private Sub frmBrowse_SelectionChanged() Handles frmBrowse.SelectionChanged

        RaiseEvent SelectionChanged()

    End Sub

    ''' <summary>
    ''' Path is passed ByRef, so any value a handler of this class's event assigns is passed back to
    ''' the form.
    ''' </summary>
    Private Sub frmBrowse_RetrieveInitialPath(ByRef Path As String) Handles frmBrowse.RetrieveInitialPath
        RaiseEvent RetrieveInitialPath(Path)
    End Sub

    Sub New()
        ' The form is created here so that every member above can pass work to it without a null
        ' check.
        frmBrowse = New frmImageBrowseVB6Mod
    End Sub

    Private Sub frmBrowse_ImportImages() Handles frmBrowse.ImportImages
        RaiseEvent ImportImages()
    End Sub

    Private Sub frmBrowse_ShowImageProperties() Handles frmBrowse.ShowImageProperties
        RaiseEvent ShowImageProperties()
    End Sub

    Private Sub frmBrowse_DontShowImportedChanged() Handles frmBrowse.DontShowImportedChanged
        RaiseEvent DontShowImportedChanged()
    End Sub

    Public Property AllowManualMark() As Boolean
        Get
            Return frmBrowse.AllowManualMark
        End Get
        Set(ByVal value As Boolean)

            frmBrowse.AllowManualMark = value
        End Set
    End Property

    ''' <summary>
    ''' Sizes the form again once it signals Loaded, so it fills the parent's client area using the
    ''' handle stored earlier.
    ''' </summary>
    Private Sub frmBrowse_Loaded() Handles frmBrowse.Loaded
        SizeToParent()
    End Sub
End Class
