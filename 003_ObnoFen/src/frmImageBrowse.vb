' Implements an image browser form with a folder tree and a panel that paints the chosen folder as
' either a grid of thumbnails or a one-column file list, plus a selection list of up to four
' files. Selecting a tree node sets m_szCurrentDir and calls LoadFiles, which refills the
' Thumbnails object; DrawThumbnails and SetVScroll then lay out the panel. The scrollbar value
' counts rows, so the scroll handlers recompute iThumbFirst as Value times iThumbAcross and
' redraw. DrawThumbnails records each painted cell in DisplayedThumbs, which mouse hit testing and
' the redraw timer read back. Clicks, keys and menus update m_iListIndex and the szSel/szPath
' arrays, and the host is told through the public events.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Runtime.InteropServices
Imports Infragistics.Win.UltraWinTree

''' <summary>
''' The form owns one Thumbnails instance for its whole life and disposes it in the Dispose
''' overload. The grid geometry fields are only meaningful after DrawThumbnails has run at least
''' once.
''' </summary>
Friend Class frmImageBrowse
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These values match the return codes of the Win32 GetDriveType call, which GetDriveTypeApi
    ''' wraps; LoadTreeNodes compares its result against DRIVE_FIXED, DRIVE_REMOVABLE and
    ''' DRIVE_CDROM to choose a node image.
    ''' </summary>
    Friend Const DRIVE_UNKNOWN As Integer = 0
    Friend Const DRIVE_NO_ROOT_DIR As Integer = 1
    Friend Const DRIVE_REMOVABLE As Integer = 2
    Friend Const DRIVE_FIXED As Integer = 3
    Friend Const DRIVE_REMOTE As Integer = 4
    Friend Const DRIVE_CDROM As Integer = 5
    Friend Const DRIVE_RAMDISK As Integer = 6

    ''' <summary>
    ''' Takes a pointer to an ANSI string rather than a String, so callers must go through
    ''' GetDriveTypeApi, which allocates and frees that buffer.
    ''' </summary>
    <DllImport("KERNEL32.DLL", EntryPoint:="GetDriveType")> _
    Private Shared Function GetDriveType(ByVal lpString As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' One on-screen cell from the last DrawThumbnails pass: its rectangle, the Thumbnails index it
    ''' shows, and whether its image was already loaded when painted. A False value is what
    ''' DrawRemainingThumbnails looks for.
    ''' </summary>
    Private Structure DisplayedThumbsType
        Dim ThumbRef As Integer
        Dim X As Integer
        Dim y As Integer
        Dim width As Integer
        Dim height As Integer
        Dim Displayed As Boolean
    End Structure

    ''' <summary>
    ''' Full path of the folder whose files are loaded. It is taken from the selected tree node's
    ''' Tag, and an empty string means no folder, so LoadFiles adds nothing.
    ''' </summary>
    Private m_szCurrentDir As String = ""
    Private m_bThumbView As Boolean = True
    Private m_bShowCurrent As Boolean = False
    ''' <summary>
    ''' Start date passed to the Thumbnails date filter while m_bShowCurrent is True; otherwise
    ''' LoadFiles uses a fixed 1960 start date instead.
    ''' </summary>
    Private m_dDateFilter As Date
    Private m_bNoMarked As Boolean = False
    ''' <summary>
    ''' Stays False until the first LoadFiles finishes its selection step; Paint and Resize do
    ''' nothing until then, and the first load selects item 0 instead of resetting the scrollbar.
    ''' </summary>
    Private m_bLoadedYet As Boolean = False
    ''' <summary>
    ''' Index of the keyboard-focused item in the Thumbnails list. Arrow keys move it, and after
    ''' each key it becomes the single selected file.
    ''' </summary>
    Private m_iListIndex As Integer
    Private m_objThumbs As Thumbnails = New Thumbnails
    ''' <summary>
    ''' Index of the item drawn in the top-left cell. It is always set as vsScroll.Value times
    ''' iThumbAcross, so it points at the start of a row.
    ''' </summary>
    Private iThumbFirst As Integer
    ''' <summary>
    ''' iThumbAcross is the column count from the top row of the last grid draw, or 1 in list view.
    ''' iThumbDown counts rows that fit fully inside the panel; in grid view it is forced to at
    ''' least 1.
    ''' </summary>
    Private iThumbAcross As Integer
    Private iThumbDown As Integer
    ''' <summary>
    ''' Has one trailing unused element: each cell fills index iCount and then the array grows by
    ''' one. Readers therefore loop from 0 to UBound minus 1.
    ''' </summary>
    Private DisplayedThumbs() As DisplayedThumbsType
    ''' <summary>
    ''' szSel and szPath are kept in step and also end with one empty slot, so UBound equals the
    ''' number of selected files. ReDim to 0 means an empty selection, and adding is refused once
    ''' UBound reaches 4.
    ''' </summary>
    Private szSel() As String
    Private szPath() As String
    ''' <summary>
    ''' Index of the item under the last right-click, used by the context menu handlers. A value of
    ''' -1 means no item has been captured.
    ''' </summary>
    Private iAddToList As Integer = -1
    ''' <summary>
    ''' Vertical space below each thumbnail for its name. Cell height is ThumbSize plus this value
    ''' in layout, hit testing and the MouseUp scroll check; ShowFilenames switches it between 30
    ''' and 2.
    ''' </summary>
    Private iFilenameHeight As Integer = 30

    Public Event SelectionChanged()
    Public Event RetrieveInitialPath(ByRef Path As String)
    Public Event ImportImages()
    Public Event ShowImageProperties()
    Public Event DontShowImportedChanged()
    Public Event Loaded()

    ''' <summary>
    ''' Starts both selection arrays as a single empty slot, which is the empty-list state the rest
    ''' of the class expects.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ReDim szSel(0)
        ReDim szPath(0)
    End Sub

    ''' <summary>
    ''' The getter reports only the menu item's visibility; the setter also shows or hides the
    ''' separator next to it so the context menu stays tidy.
    ''' </summary>
    Public Property AllowManualMark() As Boolean
        Get
            Return mnuMarkAsImported.Visible
        End Get
        Set(ByVal Value As Boolean)
            mnuMarkAsImported.Visible = Value
            mnuSepMark.Visible = Value
        End Set
    End Property

    ''' <summary>
    ''' Besides forwarding the flag to Thumbnails, the setter changes the cell height used by the
    ''' next draw. A redraw is needed for the new layout to appear.
    ''' </summary>
    Public Property ShowFilenames() As Boolean
        Get
            Return m_objThumbs.ShowFilenames
        End Get
        Set(ByVal Value As Boolean)
            m_objThumbs.ShowFilenames = Value
            If Value Then
                iFilenameHeight = 30
            Else
                iFilenameHeight = 2
            End If
        End Set
    End Property

    Public Property ThumbView() As Boolean
        Get
            Return m_bThumbView
        End Get
        Set(ByVal Value As Boolean)
            m_bThumbView = Value
        End Set
    End Property

    ''' <summary>
    ''' Matches names without regard to case and scrolls so the matching item's row is at the top.
    ''' It then resets the selection to just that file and redraws. An empty File argument does
    ''' nothing.
    ''' </summary>
    Public Sub SelectFile(ByVal File As String)
        Dim iCount, iScrollCount As Integer
        If Len(File) > 0 Then
            For iCount = 0 To Me.ItemCount - 1
                If m_objThumbs.Filename(iCount).ToUpper = File.ToUpper Then
                    m_iListIndex = iCount
                    ' Row number of the item. For example, index 9 with 4 columns gives Int(2.25),
                    ' which is 2, so the scrollbar moves to row 2.
                    iScrollCount = Int((m_iListIndex / iThumbAcross))
                    ' A row outside the scrollbar range falls back to the top instead of assigning
                    ' an out-of-range Value.
                    If iScrollCount >= 0 And iScrollCount <= Me.vsScroll.Maximum Then
                        Me.vsScroll.Value = iScrollCount
                    Else
                        Me.vsScroll.Value = 0
                    End If
                    Me.timerScrollDown.Enabled = False
                    ' The scrollbar assignment above raises ValueChanged, which also sets
                    ' iThumbFirst. Setting it here as well keeps the value right even when Value
                    ' did not change and no event fired.
                    iThumbFirst = Me.vsScroll.Value * iThumbAcross
                End If
            Next
            ' The selection is rebuilt from scratch, so SelectFile always ends with exactly the
            ' focused file selected, however many were selected before.
            ClearImageList()
            SelectImageToList(m_szCurrentDir, m_iListIndex)
            DrawThumbnails()
        End If
    End Sub

    ''' <summary>
    ''' Releases the Thumbnails resources before the form's own disposal.
    ''' </summary>
    Public Overloads Sub Dispose()
        m_objThumbs.Dispose()
        MyBase.Dispose()
    End Sub

    Public Sub StopLoading()
        m_objThumbs.StopLoading()
    End Sub

    Public ReadOnly Property ItemCount() As Integer
        Get
            Return m_objThumbs.ItemCount
        End Get
    End Property

    Public Property ListIndex() As Integer
        Get
            Return m_iListIndex
        End Get
        Set(ByVal Value As Integer)
            m_iListIndex = Value
        End Set
    End Property

    ''' <summary>
    ''' Default indexed property, so callers can read a file name as form(i). It reads straight from
    ''' the current filtered Thumbnails list.
    ''' </summary>
    Default Public ReadOnly Property Filename(ByVal Index As Integer) As String
        Get
            Return m_objThumbs.Filename(Index)
        End Get
    End Property

    ''' <summary>
    ''' Keeps the field, the Thumbnails filter and the menu check mark in agreement. The check mark
    ''' is written only when it differs. The list is not refiltered here; RedrawThumbnails or
    ''' LoadFiles does that.
    ''' </summary>
    Public Property DontShowMarkedFiles() As Boolean
        Get
            Return m_bNoMarked
        End Get
        Set(ByVal Value As Boolean)
            m_bNoMarked = Value
            m_objThumbs.FilterNoMarked = m_bNoMarked
            If Not (m_bNoMarked = mnuNoImported.Checked) Then
                mnuNoImported.Checked = m_bNoMarked
            End If
        End Set
    End Property

    Public Property ThumbSize() As Integer
        Get
            Return m_objThumbs.ThumbSize
        End Get
        Set(ByVal Value As Integer)
            m_objThumbs.ThumbSize = Value
        End Set
    End Property

    Public Sub RefreshAll()
        FillDirTree()
    End Sub

    ''' <summary>
    ''' Turns the date filter on and clears both day menu checks. The Today and Yesterday handlers
    ''' then re-check their own item, which keeps the two menu items mutually exclusive.
    ''' </summary>
    Public Sub SetDateFilter(ByVal DateFilter As Date)
        m_dDateFilter = DateFilter
        m_bShowCurrent = True
        m_objThumbs.FilterDateBegin = m_dDateFilter
        mnuYesterday.Checked = False
        mnuToday.Checked = False
    End Sub

    ''' <summary>
    ''' #12:00:00 AM# is the default Date value, which means no date was ever set. When a date was
    ''' set, it is replaced with the same 1960 start date that LoadFiles uses when no filter is
    ''' active.
    ''' </summary>
    Public Sub ClearDateFilter()
        m_bShowCurrent = False
        If Not (m_dDateFilter = #12:00:00 AM#) Then
            SetDateFilter("#1960-01-01#")
        End If
        mnuYesterday.Checked = False
        mnuToday.Checked = False
    End Sub

    Public ReadOnly Property FilePath() As String
        Get
            Return m_szCurrentDir
        End Get
    End Property

    ''' <summary>
    ''' The arrays carry one trailing empty slot, so Length minus 1 is the number of files actually
    ''' selected.
    ''' </summary>
    Public ReadOnly Property SelectedCount() As Integer
        Get
            Return szSel.Length - 1
        End Get
    End Property

    ''' <summary>
    ''' Index is declared as String and converted implicitly when used as an array subscript. Valid
    ''' indexes run from 0 to SelectedCount minus 1.
    ''' </summary>
    Public ReadOnly Property SelectedImage(ByVal Index As String) As String
        Get
            Return szSel(Index)
        End Get
    End Property

    Public ReadOnly Property SelectedPath(ByVal Index As String) As String
        Get
            Return szPath(Index)
        End Get
    End Property

    Public Property TempPath() As String
        Get
            Return m_objThumbs.TempPath
        End Get
        Set(ByVal Value As String)
            m_objThumbs.TempPath = Value
        End Set
    End Property

    ''' <summary>
    ''' Reapplies the Thumbnails filters to the loaded files without rescanning the folder, then
    ''' repaints and resizes the scrollbar. With SetToTop, the view, focus and any pending
    ''' auto-scroll are reset to the first item.
    ''' </summary>
    Public Sub RedrawThumbnails(ByVal SetToTop As Boolean)
        Try
            If SetToTop Then
                Me.vsScroll.Value = 0
                iThumbFirst = 0
                m_iListIndex = 0
                Me.timerScrollDown.Enabled = False
            End If
            ' Filtering can change ItemCount, so it must run before DrawThumbnails and SetVScroll,
            ' which both size themselves from ItemCount.
            m_objThumbs.FilterList()
            DrawThumbnails()
            SetVScroll()
        Catch ex As Exception
            ShowMessageBox("Error redrawing thumbnails: " & ex.Message, MsgBoxStyle.Exclamation, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Paints the panel directly through CreateGraphics and rebuilds DisplayedThumbs and the row
    ''' and column counts as it goes. Grid view places cells left to right, ThumbSize+10 wide and
    ''' ThumbSize+iFilenameHeight tall, wrapping rows until the panel height is passed. List view
    ''' paints 13-pixel rows in the left part and a preview pane in the right 180 pixels.
    ''' </summary>
    Private Sub DrawThumbnails()

        Dim g As Graphics
        Dim iTop, iLeft, iIndex, iCount As Integer
        Dim iMinHeight As Integer = 0
        Dim bAllLoaded, bLoadedItem, bTopRow, bAllDisplayed As Boolean

        Try
            g = pnlThumbnails.CreateGraphics
            ' The cell table is rebuilt on every draw, so hit testing always matches what is
            ' currently on screen.
            ReDim DisplayedThumbs(0)
            ' The timer is stopped here and restarted only if this pass leaves some cell with an
            ' unloaded thumbnail.
            timerDrawRemaining.Enabled = False
            If m_bThumbView Then
                With m_objThumbs
                    iLeft = 2
                    iTop = 2
                    iIndex = iThumbFirst
                    iCount = 0
                    iThumbAcross = 0
                    iThumbDown = 0
                    bTopRow = True
                    bAllDisplayed = True
                    ' The loop keeps going while a row starts inside the panel, so a partly
                    ' visible last row is still drawn and recorded.
                    While Not iTop > Me.pnlThumbnails.Height
                        ' Cells past the end of the list count as loaded, so empty trailing slots
                        ' never keep the redraw timer running.
                        If iIndex < .ItemCount Then
                            bLoadedItem = .Loaded(iIndex)
                        Else
                            bLoadedItem = True
                        End If

                        ' Existing items are drawn and the 9-pixel gap to their right is blanked.
                        ' Empty slots are blanked entirely, which erases images left over from a
                        ' previous scroll position.
                        If iIndex < m_objThumbs.ItemCount Then
                            .DrawSingleIcon(iIndex, g, iLeft, iTop)
                            g.FillRectangle(Brushes.White, iLeft + m_objThumbs.ThumbSize + 1, iTop, 9, m_objThumbs.ThumbSize + iFilenameHeight + 2)
                        Else
                            g.FillRectangle(Brushes.White, iLeft, iTop, m_objThumbs.ThumbSize + 12, m_objThumbs.ThumbSize + iFilenameHeight + 2)
                        End If
                        ' Columns are counted only while filling the first row, so iThumbAcross is
                        ' the number of cells that fit before the first wrap.
                        If bTopRow Then
                            iThumbAcross = iThumbAcross + 1
                        End If
                        If Not bLoadedItem Then
                            bAllDisplayed = False
                        End If
                        With DisplayedThumbs(iCount)
                            .X = iLeft
                            .y = iTop
                            .width = m_objThumbs.ThumbSize + 10
                            .height = m_objThumbs.ThumbSize + iFilenameHeight
                            .ThumbRef = iIndex
                            .Displayed = bLoadedItem
                        End With
                        iCount = iCount + 1
                        ReDim Preserve DisplayedThumbs(iCount)
                        iLeft = iLeft + m_objThumbs.ThumbSize + 10

                        ' Wraps when the next cell would start within ThumbSize of the right edge.
                        ' For example, with width 500 and ThumbSize 100, cells start at 2, 112,
                        ' 222 and 332; the next start of 442 is past 400, so the grid has 4
                        ' columns.
                        If iLeft > Me.pnlThumbnails.Width - m_objThumbs.ThumbSize Then
                            iMinHeight = iLeft
                            ' Only rows whose bottom fits inside the panel are counted. iThumbDown
                            ' is the number of fully visible rows, which paging and keyboard
                            ' scrolling rely on.
                            If iTop + m_objThumbs.ThumbSize + iFilenameHeight - 4 < Me.pnlThumbnails.Height Then
                                iThumbDown = iThumbDown + 1
                            End If
                            bTopRow = False
                            iLeft = 2
                            iTop = iTop + m_objThumbs.ThumbSize + iFilenameHeight
                        End If
                        iIndex = iIndex + 1
                    End While
                End With

                ' iMinHeight holds the x position just after the last cell of a completed row, and
                ' everything from there to the right edge is blanked to clear leftover pixels.
                g.FillRectangle(Brushes.White, iMinHeight, 0, Me.pnlThumbnails.Width - iMinHeight, Me.pnlThumbnails.Height)
                If Not bAllDisplayed Then
                    timerDrawRemaining.Enabled = True
                End If
                ' A panel shorter than one row would otherwise give zero rows, which would make
                ' page keys and the visible-range checks do nothing.
                If iThumbDown = 0 Then
                    iThumbDown = 1
                End If
            Else
                With m_objThumbs
                    ' The preview pane occupies the right 180 pixels, and each file row spans the
                    ' remaining width.
                    .DrawFileImagePane(g, Me.pnlThumbnails.Width - 180, 180, Me.pnlThumbnails.Height)
                    iTop = 0
                    iIndex = iThumbFirst
                    iCount = 0
                    ' List view has one item per row, so the row index and the item index advance
                    ' together and the scrollbar steps one file at a time.
                    iThumbAcross = 1
                    iThumbDown = 0
                    bAllDisplayed = True
                    While Not iTop > Me.pnlThumbnails.Height
                        If iIndex < .ItemCount Then
                            .DrawSingleFile(iIndex, g, iTop, Me.pnlThumbnails.Width - 180)
                        Else
                            g.FillRectangle(Brushes.White, 0, iTop, Me.pnlThumbnails.Width - 180, 13)
                        End If
                        With DisplayedThumbs(iCount)
                            .X = 0
                            .y = iTop
                            .width = Me.pnlThumbnails.Width - 180
                            .height = 13
                            .ThumbRef = iIndex
                            .Displayed = True
                        End With
                        iCount = iCount + 1
                        ReDim Preserve DisplayedThumbs(iCount)
                        iTop = iTop + 13
                        ' Counts only rows that start above the bottom edge, giving the number of
                        ' visible lines used for paging.
                        If iTop < Me.pnlThumbnails.Height Then
                            iThumbDown = iThumbDown + 1
                        End If
                        iIndex = iIndex + 1
                    End While
                End With
            End If
            DrawThumbBorder(g)
            g.Dispose()
        Catch ex As Exception
            ShowMessageBox("Error during DrawThumbnails: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Draws a one-pixel frame around the panel after each paint, because the cell painting above
    ''' can overwrite the edges.
    ''' </summary>
    Private Sub DrawThumbBorder(ByRef gr As System.Drawing.Graphics)
        Dim p As New Pen(Color.FromArgb(127, 157, 185))
        gr.DrawRectangle(p, 0, 0, pnlThumbnails.Width - 1, pnlThumbnails.Height - 1)
    End Sub

    ''' <summary>
    ''' Sets the scrollbar range in rows. The Double quotient of ItemCount over iThumbAcross is
    ''' converted to Integer by rounding, so 9 items at 4 across gives 2.25 and Maximum 2. A list of
    ''' one row or less gets Maximum 1. Nothing is done before the first draw has set iThumbAcross.
    ''' </summary>
    Private Sub SetVScroll()
        Try
            If iThumbAcross <> 0 Then
                If (m_objThumbs.ItemCount / iThumbAcross - 1) > 0 Then
                    Me.vsScroll.Maximum = m_objThumbs.ItemCount / iThumbAcross
                Else
                    Me.vsScroll.Maximum = 1
                End If
                Me.vsScroll.SmallChange = 1
                ' The page step is one less than the visible rows, so one row stays in view after
                ' paging, and the step is capped at Maximum. For example, 5 visible rows give
                ' LargeChange 4.
                If iThumbDown > 2 Then
                    Me.vsScroll.LargeChange = iThumbDown - 1
                    If Me.vsScroll.LargeChange > Me.vsScroll.Maximum Then Me.vsScroll.LargeChange = Me.vsScroll.Maximum
                Else
                    Me.vsScroll.LargeChange = 1
                End If
            End If
        Catch ex As Exception
            ShowMessageBox("Error during SetVScroll: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Runs from the timer. It repaints only the cells recorded as not displayed whose thumbnails
    ''' have since loaded, and stops the timer once none are still loading. Errors are ignored so a
    ''' tick during a layout change cannot stop the form.
    ''' </summary>
    Private Sub DrawRemainingThumbnails()

        Dim g As Graphics
        Dim iCount As Integer
        Dim AllLoaded As Boolean

        Try
            g = pnlThumbnails.CreateGraphics()
            AllLoaded = True

            With m_objThumbs
                ' Uses the positions stored by the last DrawThumbnails, so it must not run against
                ' a table from a different layout. The next full draw rebuilds the table and stops
                ' the timer first.
                For iCount = 0 To UBound(DisplayedThumbs) - 1
                    If Not DisplayedThumbs(iCount).Displayed Then
                        If .Loaded(DisplayedThumbs(iCount).ThumbRef) Then
                            .DrawSingleIcon(DisplayedThumbs(iCount).ThumbRef, g, DisplayedThumbs(iCount).X, DisplayedThumbs(iCount).y)
                        Else
                            AllLoaded = False
                        End If
                    End If
                Next
            End With

            If AllLoaded Then
                timerDrawRemaining.Enabled = False
            End If

            DrawThumbBorder(g)

            g.Dispose()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reloads the current folder. It stops any background loading, clears the list, sets the date
    ''' and marked filters, adds the folder's files and starts buffering thumbnails, then redraws.
    ''' The cursor shows a wait state for the whole call.
    ''' </summary>
    Public Sub LoadFiles()

        Me.Cursor = Cursors.WaitCursor
        Try
            ' Loading must be stopped before Clear so that background work does not fill the list
            ' that is being emptied.
            If m_objThumbs.Loading Then
                m_objThumbs.StopLoading()
            End If

            m_objThumbs.Clear()
            ' Without an active date filter, the start date is set to 1960 so that effectively all
            ' files pass.
            If Not m_bShowCurrent Then
                m_objThumbs.FilterDateBegin = "01/01/1960"
            Else
                m_objThumbs.FilterDateBegin = m_dDateFilter
            End If
            m_objThumbs.FilterNoMarked = m_bNoMarked

            If m_szCurrentDir.Length > 0 Then

                m_objThumbs.AddFiles(m_szCurrentDir)
                m_objThumbs.BufferThumbnails()

            End If

            ' On the first load, the first file becomes the selection. Later loads leave the
            ' selection alone and only return the view to the top row.
            If m_bLoadedYet = False Then
                If m_objThumbs.ItemCount > 0 Then
                    m_objThumbs.Selected(0) = True
                    SelectImageToList(m_szCurrentDir, 0)
                End If
                m_bLoadedYet = True
            Else
                Me.vsScroll.Value = 0
            End If

            DrawThumbnails()
            SetVScroll()

        Catch ex As Exception

            ' Exceptions whose message starts with either of these texts are not shown; the panel
            ' and scrollbar are still redrawn from whatever loaded. Other errors are reported and
            ' the panel is left as is.
            If Not ex.Message.StartsWith("Bad file name") And Not ex.Message.StartsWith("Object reference not set") Then
                ShowMessageBox("Error loading files: " & ex.Message, MsgBoxStyle.Exclamation, "OK")
            Else
                DrawThumbnails()
                SetVScroll()
            End If
        End Try

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Toggles one file in the selection list. If its name is already listed, case-insensitively,
    ''' it is removed; otherwise it is appended when fewer than four are listed. Either change
    ''' refreshes the label and highlights and raises SelectionChanged, while a full list leaves
    ''' everything unchanged.
    ''' </summary>
    Public Sub SelectImageToList(ByVal szFilePath As String, ByVal Index As Integer)

        Dim iLoop, iSecondLoop As Integer
        Dim g As Graphics
        Dim szFile As String

        Try

            szFile = m_objThumbs.Filename(Index)

            ' Only the used slots are searched; the trailing empty slot is skipped.
            For iLoop = 0 To UBound(szSel) - 1
                If UCase(szSel(iLoop)) = UCase(szFile) Then
                    'Strip the file out
                    For iSecondLoop = iLoop + 1 To UBound(szSel)
                        szSel(iSecondLoop - 1) = szSel(iSecondLoop)
                    Next
                    ' Later names are shifted down one place and both arrays are then shortened by
                    ' one, keeping the trailing empty slot.
                    ReDim Preserve szSel(UBound(szSel) - 1)
                    ReDim Preserve szPath(UBound(szPath) - 1)
                    DisplayImageList()
                    RaiseEvent SelectionChanged()
                    Exit Sub
                End If
            Next

            'Else find an empty slot and slap the picture there

            If UBound(szSel) < 4 Then
                ' The new name goes into the trailing empty slot, and both arrays then grow so
                ' that a fresh empty slot follows it. For example, an empty list becomes one name
                ' plus one empty slot, and SelectedCount is 1.
                iLoop = UBound(szSel)
                szSel(iLoop) = szFile
                szPath(iLoop) = szFilePath
                ReDim Preserve szSel(iLoop + 1)
                ReDim Preserve szPath(iLoop + 1)
                DisplayImageList()
                ' Only list view has a preview pane, so only there is the newly selected file
                ' drawn at the right. Drawing errors are ignored.
                If Not m_bThumbView Then
                    Try
                        g = pnlThumbnails.CreateGraphics()
                        m_objThumbs.DrawFileImage(Index, g, pnlThumbnails.Width - 180, 180, pnlThumbnails.Height)
                        g.Dispose()
                        Err.Number = 0
                    Catch ex As Exception

                    End Try
                End If
                RaiseEvent SelectionChanged()
            End If

        Catch ex As Exception
            ShowMessageBox("Error selecting image to list: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the Thumbnails selection flags from szSel: all flags are cleared, then each listed
    ''' name is selected by file name. It also sets the label and redraws. The label starts with
    ''' Selected for one file and Combine for more, with names separated by two spaces.
    ''' </summary>
    Public Sub DisplayImageList()

        Dim iCount As Integer
        Dim szTemp As String

        Try
            For iCount = 0 To m_objThumbs.ItemCount - 1
                m_objThumbs.Selected(iCount) = False
            Next

            If UBound(szSel) = 0 Then
                Me.lblFiles.Text = ""
            ElseIf UBound(szSel) = 1 Then
                Me.lblFiles.Text = "Selected: " & szSel(0)
                m_objThumbs.SelectByFile(szSel(0))
            Else
                szTemp = "Combine: "
                For iCount = 0 To UBound(szSel) - 1
                    szTemp = szTemp & szSel(iCount) & "  "
                    m_objThumbs.SelectByFile(szSel(iCount))
                Next
                Me.lblFiles.Text = szTemp
            End If
            DrawThumbnails()
        Catch ex As Exception
            ShowMessageBox("Error while displaying the image list: " & ex.Message, MsgBoxStyle.Exclamation, "OK")
        End Try

    End Sub

    ''' <summary>
    ''' Marks every non-empty selected name in Thumbnails, then saves unless a load is still
    ''' running. With an empty selection it returns at once, and the two steps report their errors
    ''' separately.
    ''' </summary>
    Public Sub MarkSelectedItems()

        Dim iLoop As Integer

        If UBound(szSel) = 0 Then Return
        If m_objThumbs Is Nothing Then
            ShowMessageBox("MarkSelectedItems - the thumbnail object is not set.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        Try
            For iLoop = 0 To UBound(szSel) - 1
                If Len(szSel(iLoop)) > 0 Then
                    m_objThumbs.MarkByFile(szSel(iLoop))
                End If
            Next
        Catch ex As Exception
            ShowMessageBox("An error occurred while marking selected items: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try

        Try
            If Not m_objThumbs.Loading Then 'Force the save
                m_objThumbs.Save()
            End If
        Catch ex As Exception
            ShowMessageBox("An error occurred while forcing a save after marking selected items: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try

    End Sub

    ''' <summary>
    ''' Runs once when the form loads. It prepares the label and the hidden text box, builds the
    ''' folder tree, which selects a folder and loads it, and finally tells the host through Loaded.
    ''' </summary>
    Private Sub frmImageBrowse_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.lblFiles.Text = ""
        ' TextBox1 sits off screen and only receives focus, so clicks on the panel or scrollbar
        ' move the focus away from the tree. The ThumbSize self-assignment that follows runs the
        ' Thumbnails setter once with its current value.
        TextBox1.Top = -100

        'UPGRADE_WARNING: ThumbSize has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
        m_objThumbs.ThumbSize = m_objThumbs.ThumbSize

        FillDirTree()
        RaiseEvent Loaded()

    End Sub

    ''' <summary>
    ''' Rebuilds the tree from scratch with two root nodes, then selects a starting folder.
    ''' Selecting it raises AfterSelect, which loads that folder's files.
    ''' </summary>
    Public Sub FillDirTree()

        Dim szPath As String
        Dim n As UltraTreeNode

        ' Clearing removes every node, including any folders expanded earlier; SelectPathInTree
        ' reloads only the nodes along the path it opens.
        ultraTree1.Nodes.Clear()

        'Add the favorites node
        n = ultraTree1.Nodes.Add(Environment.GetFolderPath(Environment.SpecialFolder.Personal).ToLower, "My Documents")
        ' Node keys are lowercased full paths, while Tags keep the path as the system returned it.
        ' Lookups go through the key, and the file path used for loading comes from the Tag.
        n.Tag = Environment.GetFolderPath(Environment.SpecialFolder.Personal).ToLower
        n.Override.NodeAppearance.Image = 6
        'Load the tree with drives and such
        n = ultraTree1.Nodes.Add("", "My Computer")
        n.Override.NodeAppearance.Image = 2
        ' The documents node gets its subfolders, and the second root gets the drive list. Both
        ' roots are filled before the path is selected because SelectPathInTree looks up drive
        ' nodes by key.
        LoadTreeNodes(ultraTree1.Nodes(0), True, False)
        LoadTreeNodes(ultraTree1.Nodes(1), False, False)
        n.Expanded = True

        'Set the path
        If m_szCurrentDir.Length > 0 Then
            szPath = m_szCurrentDir
        Else
            ' Without a current folder, the start path is the application's startup folder. The
            ' host can replace it through the ByRef RetrieveInitialPath event.
            szPath = System.Windows.Forms.Application.StartupPath
            RaiseEvent RetrieveInitialPath(szPath)
        End If

        'Expand the tree
        SelectPathInTree(szPath)

    End Sub

    ''' <summary>
    ''' Sets the current folder from the newly selected node's Tag and reloads the file list. The
    ''' drive-list node has an empty key, so selecting it clears the folder and shows nothing.
    ''' Errors are ignored.
    ''' </summary>
    Private Sub ultraTree1_AfterSelect(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTree.SelectEventArgs) Handles ultraTree1.AfterSelect
        Try

            If Not (e.NewSelections(0).Key = "") Then
                m_szCurrentDir = CStr(e.NewSelections(0).Tag)
            Else
                m_szCurrentDir = ""
            End If
            LoadFiles()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Once the expansion has loaded the node's children and it still has none, its expand arrow is
    ''' hidden.
    ''' </summary>
    Private Sub ultraTree1_AfterExpand(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTree.NodeEventArgs) Handles ultraTree1.AfterExpand
        If e.TreeNode.Nodes.Count = 0 Then
            e.TreeNode.Override.ShowExpansionIndicator = ShowExpansionIndicator.Never
        End If
    End Sub

    ''' <summary>
    ''' Lazy loading: a node's subfolders are read only when it is about to expand. Repeat
    ''' expansions go through the merge in LoadTreeNodes, so children are not duplicated.
    ''' </summary>
    Private Sub ultraTree1_BeforeExpand(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTree.CancelableNodeEventArgs) Handles ultraTree1.BeforeExpand
        'Load files and directories
        LoadTreeNodes(e.TreeNode, True, False)
    End Sub

    ''' <summary>
    ''' Fills parentNode's children and returns True on success or False when an exception occurs.
    ''' An empty parent key loads logical drives; otherwise the parent key is used as a directory
    ''' path. Existing children are merged rather than rebuilt: their text is blanked, entries still
    ''' on disk get their text back or are added, and any child left blank is then removed.
    ''' </summary>
    Private Function LoadTreeNodes(ByVal parentNode As UltraTreeNode, ByVal loadDirectories As Boolean, ByVal loadFiles As Boolean) As Boolean

        Dim szNames() As String
        Dim szFileName As String
        Dim n As UltraTreeNode

        Try
            ' Only the root with the empty key takes this branch, so drive nodes are added once
            ' per tree rebuild.
            If parentNode.Key = "" Then
                'load logical drive names
                szNames = Directory.GetLogicalDrives

                '*** BeginUpdate must be called immediately before adding nodes
                ultraTree1.BeginUpdate()

                ' Drive keys are lowercased root paths such as "c:\", which is the form
                ' SelectPathInTree builds from the first part of a path.
                For Each szFileName In szNames

                    n = parentNode.Nodes.Add(szFileName.ToLower, szFileName)
                    n.Tag = szFileName
                    n.Override.ShowExpansionIndicator = ShowExpansionIndicator.Always

                    ' The A: drive is matched by name and given its own image before the
                    ' drive-type call is made; other drives get an image by type, and unknown
                    ' types only reserve image space.
                    If szFileName = "A:\" Then
                        'floppy
                        n.Override.NodeAppearance.Image = 3
                    Else
                        Select Case GetDriveTypeApi(szFileName)
                            Case DRIVE_FIXED
                                n.Override.NodeAppearance.Image = 4
                            Case DRIVE_REMOVABLE, DRIVE_CDROM
                                n.Override.NodeAppearance.Image = 5
                            Case Else
                                n.Override.ReserveImageSpace = Infragistics.Win.DefaultableBoolean.True
                        End Select
                    End If
                Next

                '*** EndUpdate must be called immediately after all nodes have been added
                Me.ultraTree1.EndUpdate()

            Else
                'load directory and/or file names
                If (loadDirectories Or loadFiles) Then
                    '*** BeginUpdate must be called immediately before adding nodes
                    ultraTree1.BeginUpdate()
                    'clean up the parent node by setting the text to the empty string 
                    'these will be deleted below. We do this to avoid the node flickering
                    For Each n In parentNode.Nodes
                        n.Text = ""
                    Next

                    If loadDirectories Then
                        ' Directory names come back as full paths and are sorted before adding, so
                        ' new children appear in name order.
                        szNames = Directory.GetDirectories(parentNode.Key)
                        'Sort the array
                        Array.Sort(szNames)
                        'loop through names and insert at end and fix up text
                        For Each szFileName In szNames
                            ' A directory that is already a child has its blanked text restored
                            ' and so survives the cleanup pass below; new directories are added
                            ' with the lowercased full path as key.
                            If parentNode.Nodes.Exists(szFileName.ToLower) Then
                                parentNode.Nodes(szFileName).Text = RemovePath(szFileName)
                                parentNode.Nodes(szFileName).Override.ShowExpansionIndicator = ShowExpansionIndicator.Always
                            Else
                                ' A failure to add one node, for example a duplicate key, skips
                                ' that folder without ending the whole load.
                                Try
                                    n = parentNode.Nodes.Add(szFileName.ToLower, RemovePath(szFileName))
                                    n.Tag = szFileName
                                    n.Override.ShowExpansionIndicator = ShowExpansionIndicator.Always
                                    n.Override.NodeAppearance.Image = 0


                                Catch ex As Exception

                                End Try
                            End If


                        Next
                    End If

                    ' Only runs when loadFiles is True; file nodes use the same key and Tag scheme
                    ' as folders, with a different image.
                    If loadFiles Then
                        'load file names
                        szNames = Directory.GetFiles(parentNode.Key)
                        For Each szFileName In szNames

                            'protect against duplication
                            If parentNode.Nodes.Exists(szFileName) Then
                                'fix the text
                                parentNode.Nodes(szFileName).Text = RemovePath(szFileName)
                            Else
                                'insert node
                                n = parentNode.Nodes.Add(szFileName.ToLower, RemovePath(szFileName))
                                n.Tag = szFileName
                                n.Override.NodeAppearance.Image = 1

                            End If
                        Next
                    End If

                    Dim n1 As UltraTreeNode
                    ' Any child whose text is still empty was not found on disk during this pass,
                    ' so it is removed.
                    For Each n1 In parentNode.Nodes.All
                        If n1.Text = "" Then
                            parentNode.Nodes.Remove(n1)
                        End If
                        Me.ultraTree1.EndUpdate()
                    Next
                End If
            End If
            ' Reaching this point means the listing succeeded; exceptions, such as access being
            ' denied, return False and leave the children as they were at the time.
            Return True
        Catch ex As Exception
            Return False
        Finally
            ' Ends the update batch even when the listing throws, so the tree does not stay in
            ' update mode.
            ultraTree1.EndUpdate()
        End Try

    End Function

    'Selects the correct UltraTreeNode. Returns false if for any reason
    'the path node can't be selected.
    Private Function SelectPathInTree(ByVal path As String) As Boolean
        ' Tries a direct key lookup first. If that fails, the path is walked part by part from its
        ' drive, loading each folder's children so the next key exists. For example,
        ' "D:\Photos\Trips" splits into "D:", "Photos" and "Trips", and looks up "d:\",
        ' "d:\photos" and finally "d:\photos\trips".
        Dim n As UltraTreeNode

        'First see if this path has already been expanded and scanned
        n = ultraTree1.GetNodeByKey(path.ToLower)
        If Not n Is Nothing Then
            'yes, select it and bring it into view.
            'NOTE: do NOT call n.Expanded = True, as this
            'has the effect of raising the BeforeNodeExpand event
            'which can cause funky code to run in the event handler
            n.Selected = True
            ' Selecting the node raises AfterSelect, which loads its files, so a successful call
            ' here also refreshes the file panel.
            n.BringIntoView()
            Return True
        Else
            'no, iterate through each part of the path, expanding
            'each node along the way.
            Dim parts() As String = path.Split(New Char() {Char.Parse("\")}, 100)
            Dim currentNode As UltraTreeNode
            ' The first part is the drive name without its backslash, so the backslash is added
            ' back to match drive keys.
            Dim currentPath As String = parts(0)
            Dim i As Integer

            'Get the root node first
            currentNode = ultraTree1.GetNodeByKey(parts(0).ToLower & "\")

            ' The drive was not in the list built by FillDirTree, so nothing is selected and the
            ' panel is not reloaded.
            If currentNode Is Nothing Then
                'non existant drive
                Return False
            End If
            For i = 1 To parts.Length - 1
                'expand this node
                LoadTreeNodes(currentNode, True, False)
                ' Keys are built in the same lowercased full-path form that LoadTreeNodes uses, so
                ' each lookup finds the node added by the load just before it.
                currentPath &= "\" & parts(i)
                currentNode = ultraTree1.GetNodeByKey(currentPath.ToLower)
                If currentNode Is Nothing Then
                    'this node wasn't found
                    Return False
                End If
            Next i

            'Now try to get the desited node
            n = ultraTree1.GetNodeByKey(path.ToLower)

            If Not n Is Nothing Then
                n.Selected = True
                n.BringIntoView()
                Return True
            Else
                Return False
            End If
        End If

    End Function

    ''' <summary>
    ''' Copies the path into unmanaged memory as ANSI text, passes the pointer to GetDriveType and
    ''' frees the buffer before returning the drive type code.
    ''' </summary>
    Friend Shared Function GetDriveTypeApi(ByVal path As String) As Integer
        Dim sPath As IntPtr = Marshal.StringToCoTaskMemAnsi(path)
        Dim lret As Integer = GetDriveType(sPath)
        Marshal.FreeCoTaskMem(sPath)
        Return lret
    End Function

    ''' <summary>
    ''' Returns the text after the last backslash, or the whole string when there is none. For
    ''' example, "C:\Pics\a.jpg" gives "a.jpg". It supplies the display text for tree nodes.
    ''' </summary>
    Public Shared Function RemovePath(ByVal fullyQualifedName As String) As String
        Dim index As Integer
        index = fullyQualifedName.LastIndexOf("\")
        If index = -1 Then
            Return fullyQualifedName
        Else
            Return fullyQualifedName.Substring(index + 1)
        End If
    End Function

    Private Sub frmImageBrowse_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

    End Sub

    ''' <summary>
    ''' Paints directly on the panel only after the first load; before that the panel has no layout
    ''' to draw.
    ''' </summary>
    Private Sub pnlThumbnails_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlThumbnails.Paint
        If Not (m_bLoadedYet = False) Then
            DrawThumbnails()
        End If
    End Sub

    ''' <summary>
    ''' A new size can change the number of columns and rows, so the view returns to the first item
    ''' before redrawing and resizing the scrollbar.
    ''' </summary>
    Private Sub pnlThumbnails_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlThumbnails.Resize
        If Not (m_bLoadedYet = False) Then
            Me.vsScroll.Value = 0
            iThumbFirst = 0
            m_iListIndex = 0
            DrawThumbnails()
            SetVScroll()
        End If
    End Sub

    ''' <summary>
    ''' The redraw timer's Elapsed event repaints cells whose thumbnails have finished loading since
    ''' the last full draw.
    ''' </summary>
    Private Sub timerDrawRemaining_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles timerDrawRemaining.Elapsed
        DrawRemainingThumbnails()
    End Sub

    ''' <summary>
    ''' Keeps iThumbFirst in step with the scrollbar position and repaints. Errors are ignored.
    ''' </summary>
    Private Sub vsScroll_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsScroll.Scroll
        Try
            'UPGRADE_WARNING: Change event Scroll has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="09B9C3FE-09BF-47A9-AFD1-D0B125E6467A"'
            'UPGRADE_WARNING: VScrollBar property vsScroll.Value has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0EA93BA0-9B4C-4487-8C3D-774A79A3BC93"'
            iThumbFirst = vsScroll.Value * iThumbAcross
            DrawThumbnails()
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Handles clicks on the panel. Ctrl-click toggles one item in the selection; a right click
    ''' only records the item for the context menu; a plain click makes the item the focused, single
    ''' selection. Clicks that miss every cell do nothing.
    ''' </summary>
    Private Sub pnlThumbnails_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlThumbnails.MouseUp

        Dim iSelectIndex As Integer
        Try
            iSelectIndex = ReturnPicIndex(e.X, e.Y)
            If iSelectIndex = -1 Then Exit Sub
            ' A click below the fully visible rows starts timerScrollDown, which scrolls one row
            ' on its next tick and then stops, as long as the view is not already at the bottom.
            If e.Y > iThumbDown * (m_objThumbs.ThumbSize + iFilenameHeight) Then
                'UPGRADE_WARNING: Control property Me.vsScroll.Value has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0EA93BA0-9B4C-4487-8C3D-774A79A3BC93"'
                If Me.vsScroll.Value < vsScroll.Maximum Then
                    timerScrollDown.Enabled = True
                End If
            End If
            ' Ctrl-click keeps the Thumbnails flag and the selection list in step for that one
            ' item, without clearing the other selected files.
            If (Control.ModifierKeys And Keys.Control) = Keys.Control Then 'Check to see if the CTRL key is depressed
                If m_objThumbs.Selected(iSelectIndex) Then
                    m_objThumbs.Selected(iSelectIndex) = False
                    RemoveImageFromList(m_objThumbs.Filename(iSelectIndex))
                Else
                    m_objThumbs.Selected(iSelectIndex) = True
                    SelectImageToList(m_szCurrentDir, iSelectIndex)
                End If
            Else
                ' A right click does not change the selection; the recorded index is what the
                ' rotate, add and mark menu items act on.
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    iAddToList = iSelectIndex
                Else
                    ' The plain-click path clears the list before adding, so SelectImageToList
                    ' always adds here instead of toggling the file back out.
                    If iSelectIndex < m_objThumbs.ItemCount Then
                        m_iListIndex = iSelectIndex
                        DrawThumbnails()
                        ClearImageList()
                        SelectImageToList(m_szCurrentDir, iSelectIndex)
                    End If
                End If
            End If
        Catch ex As Exception
            ShowMessageBox("Error during MouseUp: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the ThumbRef of the first recorded cell whose rectangle, edges included, contains
    ''' the point, or -1 when none does. Slots at or beyond ItemCount in the cell table are skipped,
    ''' and any error also gives -1.
    ''' </summary>
    Private Function ReturnPicIndex(ByVal X As Integer, ByVal Y As Integer) As Integer
        Dim iCount As Integer
        Try
            With Me
                For iCount = 0 To UBound(DisplayedThumbs) - 1
                    With DisplayedThumbs(iCount)
                        If X >= .X And Y >= .y And X <= .X + .width And Y <= .y + .height And (iCount < m_objThumbs.ItemCount) Then
                            Return .ThumbRef
                        End If
                    End With
                Next
            End With
            Return -1
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Removes a name from the selection, compared without regard to case, then refreshes
    ''' highlights and raises SelectionChanged. A name that is not listed changes nothing.
    ''' </summary>
    Public Sub RemoveImageFromList(ByVal szFile As String)
        Dim iLoop, iSecondLoop As Integer
        Try
            For iLoop = 0 To UBound(szSel) - 1
                If UCase(szSel(iLoop)) = UCase(szFile) Then
                    'Strip the file out
                    For iSecondLoop = iLoop + 1 To UBound(szSel)
                        szSel(iSecondLoop - 1) = szSel(iSecondLoop)
                    Next
                    ReDim Preserve szSel(UBound(szSel) - 1)
                    ReDim Preserve szPath(UBound(szPath) - 1)
                    DisplayImageList()
                    RaiseEvent SelectionChanged()
                End If
            Next
        Catch ex As Exception
            ShowMessageBox("Error removing image from list: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Empties the selection back to a single empty slot. The Thumbnails flags and the label are
    ''' not touched until DisplayImageList runs.
    ''' </summary>
    Public Sub ClearImageList()
        ReDim szSel(0)
        ReDim szPath(0)
    End Sub

    ''' <summary>
    ''' Moves focus to the hidden text box so later key presses are not taken by the tree, whose
    ''' focus would make KeyDown ignore them.
    ''' </summary>
    Private Sub pnlThumbnails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlThumbnails.Click
        TextBox1.Focus()
    End Sub

    ''' <summary>
    ''' Keyboard navigation over the panel. Arrow and page keys move m_iListIndex, clamped to the
    ''' list, and scroll when it leaves the visible range; the focused item then becomes the only
    ''' selection. Keys pressed while the tree is active are left to the tree.
    ''' </summary>
    Private Sub frmImageBrowse_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If Not Me.ActiveControl Is ultraTree1 Then

            Try

                ' Ctrl combinations leave the method before the reselection step, so they keep the
                ' current selection.
                If e.Modifiers = Keys.Control Then
                    Exit Sub
                ElseIf e.KeyCode = Keys.Down Then
                    'Scroll down one row
                    If m_iListIndex < m_objThumbs.ItemCount - iThumbAcross Then

                        ' Moves one row down, or to the last item when a full row is not left.
                        m_iListIndex += iThumbAcross

                    Else
                        m_iListIndex = m_objThumbs.ItemCount - 1

                    End If

                    ' Checks whether the index is past the last visible cell, which is Value times
                    ' across plus down times across minus 1. For example, with 4 across, 3 down
                    ' and Value 0, cells 0 to 11 are visible, so index 14 scrolls one row.
                    ' Changing Value raises ValueChanged, which redraws.
                    If m_iListIndex > (Me.vsScroll.Value * iThumbAcross) + (iThumbDown * iThumbAcross) - 1 Then

                        Me.vsScroll.Value += 1

                    Else

                        DrawThumbnails()

                    End If

                ElseIf e.KeyCode = Keys.Up Then
                    'Scroll up one row
                    If m_iListIndex >= iThumbAcross Then
                        ' Moves one row up, or to the first item when already in the top row.
                        m_iListIndex -= iThumbAcross
                    Else
                        m_iListIndex = 0
                    End If

                    ' When the index is above the first visible row, scrolling up one row brings
                    ' it back into view.
                    If m_iListIndex < Me.vsScroll.Value * iThumbAcross Then
                        Me.vsScroll.Value -= 1
                    Else
                        DrawThumbnails()
                    End If

                ElseIf e.KeyCode = Keys.Right Then

                    ' Right moves to the next item and stops at the last one; it scrolls one row
                    ' when that item falls past the visible range.
                    If m_iListIndex < m_objThumbs.ItemCount - 1 Then
                        m_iListIndex += 1
                    End If

                    If m_iListIndex > (Me.vsScroll.Value * iThumbAcross) + (iThumbDown * iThumbAcross) - 1 Then

                        Me.vsScroll.Value += 1

                    Else

                        DrawThumbnails()

                    End If

                ElseIf e.KeyCode = Keys.Left Then

                    'Scroll left one image
                    If m_iListIndex > 0 Then
                        ' Left moves to the previous item and stops at 0; it scrolls back one row
                        ' when that item is above the top row.
                        m_iListIndex -= 1
                    End If

                    If m_iListIndex < Me.vsScroll.Value * iThumbAcross Then
                        Me.vsScroll.Value -= 1
                    Else
                        DrawThumbnails()
                    End If

                ElseIf e.KeyCode = Keys.PageDown Then
                    'Scroll down one page
                    If m_iListIndex < m_objThumbs.ItemCount - (iThumbAcross * iThumbDown) Then

                        ' Page Down moves one screen of cells (across times down), or to the last
                        ' item if fewer remain.
                        m_iListIndex += iThumbAcross * iThumbDown

                    Else
                        m_iListIndex = m_objThumbs.ItemCount - 1

                    End If

                    If m_iListIndex > (Me.vsScroll.Value * iThumbAcross) + (iThumbDown * iThumbAcross) - 1 Then

                        ' Scrolls one page of rows but never past Maximum, so the assignment to
                        ' Value stays in range.
                        If Me.vsScroll.Value + iThumbDown < Me.vsScroll.Maximum Then

                            Me.vsScroll.Value += iThumbDown

                        Else
                            Me.vsScroll.Value = Me.vsScroll.Maximum

                        End If
                    Else
                        DrawThumbnails()

                    End If


                ElseIf e.KeyCode = Keys.PageUp Then
                    'Scroll up one page
                    If m_iListIndex >= iThumbAcross * iThumbDown Then

                        ' Page Up moves one screen back, or to the first item.
                        m_iListIndex -= iThumbAcross * iThumbDown

                    Else

                        m_iListIndex = 0

                    End If

                    If m_iListIndex < Me.vsScroll.Value * iThumbAcross Then

                        ' Scrolls up one page but stops at 0 rather than going negative.
                        If Me.vsScroll.Value - iThumbDown > 0 Then
                            Me.vsScroll.Value -= iThumbDown
                        Else
                            Me.vsScroll.Value = 0
                        End If
                    Else

                        DrawThumbnails()

                    End If

                End If
            Catch ex As Exception

            End Try
            ' After any handled key, the focused item becomes the only selected file, matching the
            ' plain-click behaviour. An empty folder is skipped so Filename is never read for a
            ' missing item.
            Try
                ClearImageList()
                If Me.m_objThumbs.ItemCount > 0 Then
                    SelectImageToList(m_szCurrentDir, m_iListIndex)
                End If
            Catch ex As Exception

            End Try
            ' Marks the key as handled so arrow and page keys are not also processed by the
            ' focused control.
            e.Handled = True

        End If
    End Sub

    ''' <summary>
    ''' The scrollbar passes focus to the hidden text box so that keyboard focus stays away from the
    ''' tree.
    ''' </summary>
    Private Sub vsScroll_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles vsScroll.Enter
        TextBox1.Focus()
    End Sub

    ''' <summary>
    ''' Raised both by user scrolling and by code that assigns Value, so setting Value elsewhere is
    ''' enough to move the view and repaint.
    ''' </summary>
    Private Sub vsScroll_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles vsScroll.ValueChanged
        Try
            'UPGRADE_WARNING: VScrollBar property vsScroll.Value has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0EA93BA0-9B4C-4487-8C3D-774A79A3BC93"'
            iThumbFirst = vsScroll.Value * iThumbAcross
            DrawThumbnails()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each wheel notch moves one row. A negative delta scrolls down and a positive one scrolls up,
    ''' both kept within 0 to Maximum.
    ''' </summary>
    Private Sub pnlThumbnails_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlThumbnails.MouseWheel
        If e.Delta < 0 Then
            If Me.vsScroll.Value < vsScroll.Maximum Then
                'UPGRADE_WARNING: Control property Me.vsScroll.Value has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0EA93BA0-9B4C-4487-8C3D-774A79A3BC93"'
                Me.vsScroll.Value = Me.vsScroll.Value + 1
            End If
        Else
            If vsScroll.Value > 0 Then
                'UPGRADE_WARNING: Control property Me.vsScroll.Value has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0EA93BA0-9B4C-4487-8C3D-774A79A3BC93"'
                Me.vsScroll.Value = Me.vsScroll.Value - 1
            End If
        End If
    End Sub


    ''' <summary>
    ''' Double-clicking the panel leaves the import to the host through the ImportImages event.
    ''' </summary>
    Private Sub pnlThumbnails_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlThumbnails.DoubleClick
        RaiseEvent ImportImages()
    End Sub

    ''' <summary>
    ''' Adds the right-clicked item to the selection when one was captured, fewer than four are
    ''' selected and it is not already selected. The captured index is cleared in every case, so the
    ''' menu item acts once per right click.
    ''' </summary>
    Private Sub mnuAddToList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddToList.Click

        If Not iAddToList = -1 And UBound(szSel) < 4 Then
            If Not m_objThumbs.Selected(iAddToList) Then
                m_objThumbs.Selected(iAddToList) = True
                SelectImageToList(m_szCurrentDir, iAddToList)
            End If
        End If
        iAddToList = -1

    End Sub

    ''' <summary>
    ''' Appends a timestamped line to a log file named relative to the current working directory.
    ''' Any write error is ignored.
    ''' </summary>
    Public Sub SendDebug(ByVal szLog As String)
        Try
            Dim sw As New System.IO.StreamWriter("Supp3DNet.log", True)
            sw.WriteLine(Now().ToShortDateString & " " & Now().ToShortTimeString & " " & szLog)
            sw.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub mnuImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImport.Click
        RaiseEvent ImportImages()
    End Sub

    Private Sub mnuProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProperties.Click
        'Temporary kluge until we get access to File Property Dialog
        RaiseEvent ShowImageProperties()
    End Sub

    ''' <summary>
    ''' Toggles the hide-marked filter, refilters from the top of the list and tells the host the
    ''' setting changed.
    ''' </summary>
    Private Sub mnuNoImported_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNoImported.Click
        If mnuNoImported.Checked Then
            mnuNoImported.Checked = False
        Else
            mnuNoImported.Checked = True
        End If
        ' Same state as the DontShowMarkedFiles setter, set here from the menu check mark after it
        ' has been flipped.
        m_bNoMarked = mnuNoImported.Checked
        m_objThumbs.FilterNoMarked = m_bNoMarked
        RedrawThumbnails(True)
        RaiseEvent DontShowImportedChanged()
    End Sub

    ''' <summary>
    ''' Toggles the filter to files from midnight yesterday onward. Clicking while it is checked
    ''' clears the date filter instead; either way the list is refiltered from the top.
    ''' </summary>
    Private Sub mnuYesterday_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuYesterday.Click
        If mnuYesterday.Checked Then
            ClearDateFilter()
        Else
            ' Now.AddDays(-1).Date is the start of yesterday. SetDateFilter clears both check
            ' marks, and the next line checks only this one.
            SetDateFilter(Now.AddDays(-1).Date)
            mnuYesterday.Checked = True
        End If
        RedrawThumbnails(True)
    End Sub

    ''' <summary>
    ''' Same toggle as the Yesterday item, with the filter starting at midnight today.
    ''' </summary>
    Private Sub mnuToday_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToday.Click
        If mnuToday.Checked Then
            ClearDateFilter()
        Else
            SetDateFilter(Now.Date)
            mnuToday.Checked = True
        End If
        RedrawThumbnails(True)
    End Sub

    ''' <summary>
    ''' Rebuilds the folder tree, which reselects and loads the current folder, and then loads the
    ''' file list again.
    ''' </summary>
    Private Sub mnuRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRefresh.Click
        FillDirTree()
        LoadFiles()
    End Sub

    ''' <summary>
    ''' Rotates the right-clicked file on disk: it loads the image, rotates it once and saves it
    ''' over the same path. Only after a successful save is the cached thumbnail rotated and the
    ''' panel redrawn. Each failing step shows the imaging object's error message, and the imaging
    ''' object is disposed on every path.
    ''' </summary>
    Private Sub mnuRotateClockwise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRotateClockwise.Click

        Dim lrImage As ImagingSupport

        ' The path is built as current folder plus backslash plus name, so Filename must return a
        ' bare file name.
        If m_objThumbs.Filename(iAddToList).Length > 0 Then
            lrImage = New ImagingSupport
            If lrImage.LoadImage(m_szCurrentDir & "\" & m_objThumbs.Filename(iAddToList)) Then
                If lrImage.Rotate() Then
                    If Not lrImage.SaveImage(m_szCurrentDir & "\" & m_objThumbs.Filename(iAddToList)) Then
                        ShowMessageBox(lrImage.ErrorMessage, MsgBoxStyle.Exclamation, "Error Saving Image")
                    Else
                        ' The thumbnail is rotated the same number of times as the image, so it
                        ' matches the saved file without reloading it.
                        m_objThumbs.Rotate(iAddToList)
                        DrawThumbnails()
                    End If
                Else
                    ShowMessageBox(lrImage.ErrorMessage, MsgBoxStyle.Exclamation, "Error Rotating Image")
                End If
            Else
                ShowMessageBox(lrImage.ErrorMessage, MsgBoxStyle.Exclamation, "Error Loading Image")
            End If
            lrImage.Dispose()
            lrImage = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Works like the clockwise handler but applies Rotate three times in total to both the image
    ''' and the thumbnail. Only the first image rotation is checked for failure.
    ''' </summary>
    Private Sub mnuRotateCounter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRotateCounter.Click
        Dim lrImage As ImagingSupport

        If m_objThumbs.Filename(iAddToList).Length > 0 Then
            lrImage = New ImagingSupport

            If lrImage.LoadImage(m_szCurrentDir & "\" & m_objThumbs.Filename(iAddToList)) Then
                ' The first Rotate result decides between the error path and continuing; the two
                ' extra calls that follow are not checked.
                If lrImage.Rotate() Then
                    lrImage.Rotate()
                    lrImage.Rotate()
                    If Not lrImage.SaveImage(m_szCurrentDir & "\" & m_objThumbs.Filename(iAddToList)) Then
                        ShowMessageBox(lrImage.ErrorMessage, MsgBoxStyle.Exclamation, "Error Saving Image")
                    Else
                        ' Three thumbnail rotations match the three image rotations, so the cached
                        ' thumbnail agrees with the saved file.
                        m_objThumbs.Rotate(iAddToList)
                        m_objThumbs.Rotate(iAddToList)
                        m_objThumbs.Rotate(iAddToList)
                        DrawThumbnails()
                    End If
                Else
                    ShowMessageBox(lrImage.ErrorMessage, MsgBoxStyle.Exclamation, "Error Rotating Image")
                End If
            Else
                ShowMessageBox(lrImage.ErrorMessage, MsgBoxStyle.Exclamation, "Error Loading Image")
            End If
            lrImage.Dispose()
            lrImage = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Marks the right-clicked item, saves when no load is running, and refilters in place without
    ''' scrolling. Errors, including reading the name for an invalid index, are reported in a
    ''' message box.
    ''' </summary>
    Private Sub mnuMarkAsImported_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMarkAsImported.Click
        Try
            If Me.m_objThumbs.Filename(Me.iAddToList).Length > 0 Then
                Me.m_objThumbs.Marked(Me.iAddToList) = True
                ' A running load is left alone, and the save is skipped until a later call, as in
                ' MarkSelectedItems.
                If Not m_objThumbs.Loading Then
                    Me.m_objThumbs.Save()
                End If
                RedrawThumbnails(False)
            End If
        Catch ex As Exception
            ShowMessageBox("Error while attempting to mark image as imported: " & ex.Message, MsgBoxStyle.Exclamation, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' One-shot delayed scroll started by MouseUp. It advances one row and always disables itself,
    ''' and an out-of-range Value is ignored.
    ''' </summary>
    Private Sub timerScrollDown_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerScrollDown.Tick

        Try
            Try
                'UPGRADE_WARNING: Control property Me.vsScroll.Value has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0EA93BA0-9B4C-4487-8C3D-774A79A3BC93"'
                Me.vsScroll.Value = Me.vsScroll.Value + 1
            Catch ex As Exception

            End Try
        Finally
            Me.timerScrollDown.Enabled = False
        End Try

    End Sub
End Class
