' Renders a dispatch board: one column per technician, with a header strip of names and marks and,
' below it, job cards grouped under date blocks. Both parts are drawn into off-screen bitmaps and
' then copied to a panel or device context. Callers set the board and header targets, add
' technicians with AddTech, then add each technician's jobs with AddJob, which inserts a date
' block whenever the day changes. Draw must run DrawHeader before DrawBoard, because the header
' pass records each visible column's x position and the right-most visible column. The board,
' hit-testing and cursor code all read those values. Scroll state (left column, top row) and a
' keyboard cursor measured in screen rows are shared by drawing, hit-testing and cursor movement.
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D

Public Class DispatchView
    Implements iDispatchView
    ''' <summary>
    ''' Height in pixels of every board row; rows are laid out every TECHROWHEIGHT + 2 pixels, which
    ''' leaves a 2-pixel gap between them.
    ''' </summary>
    Private Const TECHROWHEIGHT As Integer = 25
    ''' <summary>
    ''' One technician column. x is written by DrawHeader for visible columns; w is the pixel width
    ''' given to AddTech.
    ''' </summary>
    Public Structure sCols
        Dim TechID As String
        Dim TechName As String
        Dim x As Integer
        Dim w As Integer
        ''' <summary>
        ''' Holds date blocks and jobs in insertion order, always followed by one empty trailing
        ''' slot, so real entries are indexes 0 to Length - 2.
        ''' </summary>
        Dim Jobs() As sJob
        ''' <summary>
        ''' Index in Jobs of the most recent date block; AddJob adds each job's count and duration
        ''' to it.
        ''' </summary>
        Dim LastDateBlock As Integer
        Private m_ShowMark As Boolean
        Property ShowMark() As Boolean
            Get
                ShowMark = m_ShowMark
            End Get
            Set(ByVal Value As Boolean)
                m_ShowMark = Value
            End Set
        End Property
        ''' <summary>
        ''' Used only when MarkStyle is eImageColorLiteral, in which case DrawHeader fills a circle
        ''' with this color instead of drawing an image.
        ''' </summary>
        Dim MarkColor As Color
        Dim MarkStyle As clsImages.eImage
    End Structure
    ''' <summary>
    ''' Technician columns. The array always ends with one empty element after the real columns,
    ''' which AddTech fills before growing the array, so loops over columns stop at Length - 2.
    ''' </summary>
    Dim m_Cols() As sCols
    ''' <summary>
    ''' One board entry: either a job card or, when DateDisplay is True, a date block that heads the
    ''' jobs of one day.
    ''' </summary>
    Public Structure sJob
        Dim JobID As Integer
        ''' <summary>
        ''' Caller's reference for the job, returned by CursorArrayRef; date blocks store -1.
        ''' </summary>
        Dim ArrayRef As Integer
        Dim Scheduled As Date
        Dim JobTypeID As Integer
        Dim StatusIcon As clsImages.eImage
        Dim Caption1 As String
        Dim Caption2 As String
        ''' <summary>
        ''' y and height are written by DrawBoard with the card's on-screen bounds and read by
        ''' ReturnObject for hit-testing.
        ''' </summary>
        Dim y As Integer
        Dim height As Integer
        Dim row As Integer
        Dim JobBackg As Color
        Dim DateDisplay As Boolean
        ''' <summary>
        ''' Used on date blocks only: the number of jobs added under this date and the sum of their
        ''' Duration values, which DrawBoard can show divided by 60.
        ''' </summary>
        Dim DateCount As Integer
        Dim DateDuration As Integer
        Dim CrewMember As Boolean
    End Structure
    ''' <summary>
    ''' Screen row band on the board panel, built from the panel height; like m_Cols, the array ends
    ''' with one unused trailing element.
    ''' </summary>
    Public Structure sRows
        Dim y As Integer
        Dim height As Integer
    End Structure
    Dim m_Rows() As sRows
    ''' <summary>
    ''' JobID of the selected job, -1 when none; DrawBoard highlights every job card whose JobID
    ''' matches.
    ''' </summary>
    Dim m_iSelID As Integer
    ''' <summary>
    ''' Chooses whether Refresh and HighlightColumn draw to the Panel objects or to the raw
    ''' device-context handles.
    ''' </summary>
    Dim m_eGraphicType As GraphicTypeEnum
    Dim m_objPanel As Panel
    ''' <summary>
    ''' Device-context handle used in hDCType mode, as given to TargetPanelHDC.
    ''' </summary>
    Dim m_hDCPanel As IntPtr
    Dim m_sizePanel As Size
    ''' <summary>
    ''' Off-screen bitmap and Graphics for the board; all board drawing goes here, and Refresh
    ''' copies the result to the screen.
    ''' </summary>
    Dim m_objBitmap As Bitmap
    Dim m_objGr As Graphics
    Dim m_objHeader As Panel
    Dim m_hDCHeader As IntPtr
    Dim m_sizeHeader As Size
    ''' <summary>
    ''' Off-screen bitmap for the header strip, filled by DrawHeader.
    ''' </summary>
    Dim m_objHeadBitmap As Bitmap
    Dim m_objHeadGr As Graphics
    Dim m_objImages As clsImages
    Dim m_brBackground As Brush
    Dim m_brHeadBackground As Brush
    Dim m_brJobDate As Brush
    Dim m_brCurrent As Brush
    Dim m_brFuture As Brush
    Dim m_brCursor As Brush
    Dim m_brShadow As Brush
    Dim m_brHeadTech As Brush
    Dim m_brHighlight As Brush
    Dim m_brSelBackground As Brush
    Dim m_brSelForeground As Brush
    Dim m_pnHeadDarkDark As Pen
    Dim m_pnHeadDark As Pen
    Dim m_pnHeadLight As Pen
    Dim m_pnHeadLightLight As Pen
    Dim m_pnJobBorder As Pen
    Dim m_pnSeparator As Pen
    Dim m_pnCursor As Pen
    Dim m_fntHeadTech As Font
    Dim m_fntJob As Font
    Dim m_fntDay As Font
    ''' <summary>
    ''' First visible column and first visible job row (an index into each column's Jobs), set by
    ''' the caller or by ScrollJobIntoView.
    ''' </summary>
    Dim m_iLeftCol As Integer
    ''' <summary>
    ''' Last visible column and last fully visible job row; these are outputs, recomputed on every
    ''' DrawHeader and DrawBoard.
    ''' </summary>
    Dim m_iRightCol As Integer
    Dim m_iTopRow As Integer
    Dim m_iBottomRow As Integer
    ''' <summary>
    ''' Keyboard cursor as a column index and a screen row index (not a job index); -1 means no
    ''' cursor.
    ''' </summary>
    Dim m_iCursorCol As Integer = -1
    Dim m_iCursorRow As Integer = -1
    Dim m_bHasFocus As Boolean = False
    ''' <summary>
    ''' Selects what date blocks show beside the date: the number of calls or the summed duration as
    ''' hours.
    ''' </summary>
    Dim m_eDateDisplayMode As eDateDisplayMode = eDateDisplayMode.Calls
    Dim m_bDisplaySeparator As Boolean = True

    Public Enum eDateDisplayMode
        Calls
        Duration
    End Enum

    ''' <summary>
    ''' Returned by the MoveCursor functions; HitLimit means the cursor reached the edge of the
    ''' visible area.
    ''' </summary>
    Public Enum eMoveCursorReturn
        NoError
        HitLimit
    End Enum

    ''' <summary>
    ''' Kind of object reported by ReturnObject for a point on the board.
    ''' </summary>
    Enum eObjectType
        NoObject = -1
        Job = 1
        Tech = 2
    End Enum

    ''' <summary>
    ''' Rendering target kind: Panel objects or hDC handles.
    ''' </summary>
    Private Enum GraphicTypeEnum
        ObjectType
        hDCType
    End Enum

    Property SelectedID() As Integer
        Get
            SelectedID = m_iSelID
        End Get
        Set(ByVal Value As Integer)
            m_iSelID = Value
        End Set
    End Property

    Property TargetPanel() As Panel
        Get
            TargetPanel = m_objPanel
        End Get
        Set(ByVal Value As Panel)
            ' Switches to Panel mode, takes the panel's current size and rebuilds the bitmap and
            ' row bands; any exception is shown in a message box instead of being thrown.
            Try

                m_objPanel = Value
                m_eGraphicType = GraphicTypeEnum.ObjectType
                m_sizePanel.Width = m_objPanel.Width
                m_sizePanel.Height = m_objPanel.Height

                InitTargetPanel()


            Catch ex As Exception

                ShowMessageBox("Error setting target panel: " & ex.Message, MsgBoxStyle.Critical, "Error")

            End Try
        End Set
    End Property

    Property TargetSize() As Size
        Get
            TargetSize = m_sizePanel
        End Get
        Set(ByVal Value As Size)

            ' Changes the board size without changing the target mode, then rebuilds the bitmap
            ' and row bands.
            m_sizePanel = Value
            InitTargetPanel()

        End Set
    End Property

    ''' <summary>
    ''' Makes the board bitmap match m_sizePanel and rebuilds m_Rows. Sizes are clamped to at least
    ''' 10 pixels so a Bitmap is never created with zero size. Rows start 27 pixels apart: for a
    ''' height of 100 they start at 0, 27, 54 and 81, and m_Rows ends with five elements, the last
    ''' one empty.
    ''' </summary>
    Private Sub InitTargetPanel()

        Dim y As Integer
        Dim r As Integer

        If m_sizePanel.Width < 10 Then m_sizePanel.Width = 10
        If m_sizePanel.Height < 10 Then m_sizePanel.Height = 10

        If Not m_objGr Is Nothing Then
            ' The bitmap is recreated only when the size changed, and the old Graphics is disposed
            ' before the bitmap it draws on.
            If m_objBitmap.Width <> m_sizePanel.Width Or m_objBitmap.Height <> m_sizePanel.Height Then
                m_objGr.Dispose()
                m_objBitmap.Dispose()
                m_objBitmap = New Bitmap(m_sizePanel.Width, m_sizePanel.Height)
                m_objGr = Graphics.FromImage(m_objBitmap)
            End If
        Else
            m_objBitmap = New Bitmap(m_sizePanel.Width, m_sizePanel.Height)
            m_objGr = Graphics.FromImage(m_objBitmap)
        End If

        y = 0
        r = 0

        ' The loop fills the trailing element and then grows the array by one, so afterwards the
        ' array holds one unused element.
        ReDim m_Rows(0)

        Do While y < m_sizePanel.Height
            m_Rows(r).y = y
            m_Rows(r).height = TECHROWHEIGHT
            y = y + TECHROWHEIGHT + 2
            r = r + 1
            ReDim Preserve m_Rows(r)
        Loop

    End Sub

    Property TargetHeaderPanel() As Panel
        Get
            TargetHeaderPanel = m_objHeader
        End Get
        Set(ByVal Value As Panel)
            ' Takes the header panel's size and rebuilds the header bitmap; this does not set the
            ' target mode, which the board panel setters control.
            Try

                m_objHeader = Value

                m_sizeHeader.Width = m_objHeader.Width
                m_sizeHeader.Height = m_objHeader.Height

                InitTargetHeaderPanel()

            Catch ex As Exception

                ShowMessageBox("Error setting header panel: " & ex.Message, MsgBoxStyle.Critical, "Error")

            End Try
        End Set
    End Property

    Property TargetHeaderSize() As Size
        Get
            TargetHeaderSize = m_sizeHeader
        End Get
        Set(ByVal Value As Size)
            m_sizeHeader = Value
            InitTargetHeaderPanel()
        End Set
    End Property

    ''' <summary>
    ''' Performs the same bitmap rebuild as InitTargetPanel for the header, with the same 10-pixel
    ''' minimum; the header has no row bands.
    ''' </summary>
    Private Sub InitTargetHeaderPanel()

        If m_sizeHeader.Width < 10 Then m_sizeHeader.Width = 10
        If m_sizeHeader.Height < 10 Then m_sizeHeader.Height = 10
        If Not m_objHeadGr Is Nothing Then
            If m_objHeadBitmap.Width <> m_sizeHeader.Width Or m_objHeadBitmap.Height <> m_sizeHeader.Height Then
                m_objHeadGr.Dispose()
                m_objHeadBitmap.Dispose()
                m_objHeadBitmap = New Bitmap(m_sizeHeader.Width, m_sizeHeader.Height)
                m_objHeadGr = Graphics.FromImage(m_objHeadBitmap)
            End If
        Else
            m_objHeadBitmap = New Bitmap(m_sizeHeader.Width, m_sizeHeader.Height)
            m_objHeadGr = Graphics.FromImage(m_objHeadBitmap)
        End If
    End Sub

    Property ImageResourceObj() As clsImages
        Get
            ImageResourceObj = m_objImages
        End Get
        Set(ByVal Value As clsImages)
            m_objImages = Value
        End Set
    End Property

    ''' <summary>
    ''' The board bitmap as last drawn.
    ''' </summary>
    ReadOnly Property PersBitmap() As Bitmap
        Get
            PersBitmap = m_objBitmap
        End Get
    End Property

    ReadOnly Property HeaderPersBitmap() As Bitmap
        Get
            Return m_objHeadBitmap
        End Get
    End Property

    ''' <summary>
    ''' Setting LeftColumn or TopRow only changes the scroll position; the change appears on the
    ''' next Draw, which also recomputes RightColumn and BottomRow.
    ''' </summary>
    Property LeftColumn() As Integer
        Get
            LeftColumn = m_iLeftCol
        End Get
        Set(ByVal Value As Integer)
            m_iLeftCol = Value
        End Set
    End Property

    Property TopRow() As Integer
        Get
            TopRow = m_iTopRow
        End Get
        Set(ByVal Value As Integer)
            m_iTopRow = Value
        End Set
    End Property

    ReadOnly Property BottomRow() As Integer
        Get
            BottomRow = m_iBottomRow
        End Get
    End Property

    ReadOnly Property RightColumn() As Integer
        Get
            RightColumn = m_iRightCol
        End Get
    End Property

    ''' <summary>
    ''' Largest useful TopRow: the longest column's entry count minus m_Rows.Length plus 3, never
    ''' below 0. For a longest column of 10 entries and m_Rows.Length of 5, the result is 8.
    ''' </summary>
    ReadOnly Property MaxScroll() As Integer
        Get

            Dim c As Integer
            Dim ret As Integer = 0

            For c = 0 To m_Cols.Length - 2
                If ret < m_Cols(c).Jobs.Length - 1 Then ret = m_Cols(c).Jobs.Length - 1
            Next

            ret = ret - m_Rows.Length + 3
            If ret < 0 Then ret = 0

            MaxScroll = ret

        End Get
    End Property

    ''' <summary>
    ''' Largest useful LeftColumn, estimated from the first column's width: m_Cols.Length minus how
    ''' many such columns fit in the panel, plus 1, rounded by CInt. With 5 technicians (Length 6),
    ''' a panel width of 300 and a first width of 100, the result is 4. It returns 0 with no
    ''' technicians or on any error, including a zero first width, which makes CInt overflow.
    ''' </summary>
    ReadOnly Property MaxHorzScroll() As Integer
        Get
            Dim ret As Integer
            Try
                If m_Cols.Length > 1 Then
                    ret = CInt(m_Cols.Length - m_sizePanel.Width / m_Cols(0).w + 1)
                    If ret < 0 Then ret = 0
                Else
                    ret = 0
                End If
                MaxHorzScroll = ret

            Catch ex As Exception
                MaxHorzScroll = 0
            End Try
        End Get
    End Property


    ''' <summary>
    ''' Number of real technician columns, excluding the trailing slot.
    ''' </summary>
    ReadOnly Property ColumnCount() As Integer
        Get
            ColumnCount = m_Cols.Length - 1
        End Get
    End Property


    ''' <summary>
    ''' Reads or writes the JobID of entry JobRef in column Col; both are raw array indexes, and
    ''' out-of-range values throw.
    ''' </summary>
    Property JobID(ByVal Col As Integer, ByVal JobRef As Integer) As Integer
        Get
            JobID = m_Cols(Col).Jobs(JobRef).JobID
        End Get
        Set(ByVal Value As Integer)
            m_Cols(Col).Jobs(JobRef).JobID = Value
        End Set
    End Property

    Property ArrayRef(ByVal Col As Integer, ByVal JobRef As Integer) As Integer
        Get
            ArrayRef = m_Cols(Col).Jobs(JobRef).ArrayRef
        End Get
        Set(ByVal Value As Integer)
            m_Cols(Col).Jobs(JobRef).ArrayRef = Value
        End Set
    End Property

    Property DisplaySeparator() As Boolean
        Get
            DisplaySeparator = m_bDisplaySeparator
        End Get
        Set(ByVal Value As Boolean)
            m_bDisplaySeparator = Value
        End Set
    End Property

    ReadOnly Property TechID(ByVal Col As Integer) As String Implements iDispatchView.TechID
        Get
            TechID = m_Cols(Col).TechID
        End Get
    End Property

    ReadOnly Property TechName(ByVal Col As Integer) As String Implements iDispatchView.TechName
        Get
            TechName = m_Cols(Col).TechName
        End Get
    End Property


    ReadOnly Property Cols() As sCols()
        Get
            Cols = m_Cols
        End Get
    End Property

    ''' <summary>
    ''' Creates the drawing brushes, pens and fonts, then calls ClearSchedule so m_Cols has its
    ''' trailing slot before any AddTech call. Targets must still be set before anything is drawn.
    ''' </summary>
    Public Sub New()

        m_brBackground = New SolidBrush(Color.WhiteSmoke)
        m_brHeadBackground = New SolidBrush(Color.FromArgb(235, 234, 219))
        m_brJobDate = New SolidBrush(Color.White)
        m_brCurrent = New SolidBrush(Color.FromKnownColor(KnownColor.SteelBlue))
        m_brFuture = New SolidBrush(Color.DarkGray)
        m_brShadow = New SolidBrush(Color.FromArgb(100, Color.DarkGray))
        m_brHeadTech = New SolidBrush(Color.Black)
        m_brHighlight = New SolidBrush(Color.FromArgb(60, Color.LightBlue))
        m_brSelBackground = New SolidBrush(Color.FromKnownColor(KnownColor.Highlight))
        m_brSelForeground = New SolidBrush(Color.FromKnownColor(KnownColor.HighlightText))
        m_brCursor = New SolidBrush(Color.FromArgb(80, Color.SteelBlue))
        m_pnHeadDarkDark = New Pen(Color.FromArgb(203, 199, 184))
        m_pnHeadDark = New Pen(Color.FromArgb(214, 210, 194))
        m_pnHeadLight = New Pen(Color.FromArgb(226, 222, 205))
        m_pnHeadLightLight = New Pen(Color.White)
        m_pnJobBorder = New Pen(Color.Black)
        m_pnCursor = New Pen(Color.Black, 2)
        m_pnSeparator = New Pen(Color.DarkGray)
        m_fntHeadTech = New Font("Arial", 8)
        m_fntJob = New Font("Arial", 8)
        m_fntDay = New Font("Arial", 8)

        ClearSchedule()

    End Sub

    ''' <summary>
    ''' Releases the GDI brushes, pens and fonts created in New; drawing afterwards would use
    ''' disposed objects.
    ''' </summary>
    Public Sub Dispose()

        m_brBackground.Dispose()
        m_brHeadBackground.Dispose()
        m_brJobDate.Dispose()
        m_brFuture.Dispose()
        m_brShadow.Dispose()
        m_brHeadTech.Dispose()
        m_brHighlight.Dispose()
        m_brSelBackground.Dispose()
        m_brSelForeground.Dispose()
        m_brCursor.Dispose()

        m_pnHeadDarkDark.Dispose()
        m_pnHeadDark.Dispose()
        m_pnHeadLight.Dispose()
        m_pnHeadLightLight.Dispose()
        m_pnJobBorder.Dispose()
        m_pnCursor.Dispose()
        m_pnSeparator.Dispose()
        m_fntHeadTech.Dispose()
        m_fntJob.Dispose()
        m_fntDay.Dispose()

    End Sub

    ''' <summary>
    ''' Appends a job to the column whose TechID matches; if no column matches, the job is dropped.
    ''' A date block is inserted first when the column is empty or the previous entry falls on
    ''' another calendar day, so jobs must arrive sorted by date per technician to share one block.
    ''' Every job adds 1 to the current block's DateCount and Duration to its DateDuration; jobs of
    ''' 90 and 30 show as Hours 2.0.
    ''' </summary>
    Public Sub AddJob(ByVal JobID As Integer, ByVal ArrayRef As Integer, ByVal Scheduled As Date, ByVal TechID As String, ByVal JobTypeID As Integer, ByVal StatusIcon As clsImages.eImage, ByVal Caption1 As String, ByVal Caption2 As String, ByVal JobBackg As Color, ByVal CrewMember As Boolean, Optional ByVal Duration As Integer = 0)

        Dim c As Integer
        Dim ci As Integer

        For c = 0 To m_Cols.Length - 2

            If m_Cols(c).TechID = TechID Then
                ' ci is the trailing empty slot where the new entry goes.
                ci = m_Cols(c).Jobs.Length - 1
                If ci = 0 Then
                    AddDateDisplayBlock(Scheduled, TechID)
                    ' AddDateDisplayBlock used that slot and grew the array, so the slot index is
                    ' read again.
                    ci = m_Cols(c).Jobs.Length - 1
                Else
                    ' Only the date parts are compared, so jobs at different times on the same day
                    ' share one block.
                    If m_Cols(c).Jobs(ci - 1).Scheduled.Date <> Scheduled.Date Then
                        AddDateDisplayBlock(Scheduled, TechID)
                        ci = m_Cols(c).Jobs.Length - 1
                    End If
                End If
                With m_Cols(c).Jobs(ci)
                    .Caption1 = Caption1
                    .Caption2 = Caption2
                    .JobID = JobID
                    .JobTypeID = JobTypeID
                    .ArrayRef = ArrayRef
                    .Scheduled = Scheduled
                    .StatusIcon = StatusIcon
                    .JobBackg = JobBackg
                    .DateDisplay = False
                    .CrewMember = CrewMember
                End With
                With m_Cols(c).Jobs(m_Cols(c).LastDateBlock)
                    .DateCount += 1
                    .DateDuration += Duration
                End With
                ' Grows the array so that a new empty trailing slot follows the job.
                ReDim Preserve m_Cols(c).Jobs(ci + 1)
                Exit For
            End If

        Next

    End Sub

    ''' <summary>
    ''' Writes a date block into the trailing slot of the matching column and records its index in
    ''' LastDateBlock. The caption is the weekday name above the short date, formatted with the
    ''' current culture. JobID and ArrayRef of -1 mark the block as not a job, and its counters
    ''' start at 0.
    ''' </summary>
    Private Sub AddDateDisplayBlock(ByVal DateDisplay As Date, ByVal TechID As String) _
        Implements iDispatchView.AddDateDisplayBlock
        Dim c As Integer
        Dim ci As Integer

        For c = 0 To m_Cols.Length - 2

            If m_Cols(c).TechID = TechID Then
                ci = m_Cols(c).Jobs.Length - 1
                With m_Cols(c).Jobs(ci)
                    .Caption1 = Format(DateDisplay, "dddd") & vbNewLine & Format(DateDisplay, "Short Date")
                    .Caption2 = ""
                    .JobID = -1
                    .JobTypeID = 0
                    .ArrayRef = -1
                    .Scheduled = DateDisplay
                    .StatusIcon = clsImages.eImage.eImageNone
                    .JobBackg = Color.WhiteSmoke
                    .DateDisplay = True
                    .DateCount = 0
                    .DateDuration = 0
                    m_Cols(c).LastDateBlock = ci
                End With
                ReDim Preserve m_Cols(c).Jobs(ci + 1)
                Exit For
            End If

        Next

    End Sub

    ''' <summary>
    ''' Fills the trailing column slot and grows m_Cols. Duplicate TechIDs are not checked: AddJob
    ''' stops at the first match, while SetMarked and SetMarkedEx mark every match.
    ''' </summary>
    Public Sub AddTech(ByVal TechID As String, ByVal TechName As String, ByVal Width As Integer)

        Dim c As Integer
        c = m_Cols.Length - 1
        m_Cols(c).TechID = TechID
        m_Cols(c).TechName = TechName
        m_Cols(c).w = Width
        m_Cols(c).ShowMark = False
        ' Starts the job list with only its empty trailing slot.
        ReDim m_Cols(c).Jobs(0)
        ReDim Preserve m_Cols(c + 1)

    End Sub

    ''' <summary>
    ''' Removes all columns and jobs and clears the selection; scroll and cursor positions keep
    ''' their values.
    ''' </summary>
    Public Sub ClearSchedule()

        ReDim m_Cols(0)
        m_iSelID = -1

    End Sub

    ''' <summary>
    ''' Each pass has its own handler, so a header failure still lets the board draw. The header
    ''' pass must run first because it sets each visible column's x and RightColumn, which DrawBoard
    ''' reads.
    ''' </summary>
    Public Sub Draw()

        Try

            DrawHeader()

        Catch ex As Exception

            ShowMessageBox("Error drawing header in dispatch view: " & ex.Message, MsgBoxStyle.Critical, "Error")

        End Try

        Try

            DrawBoard()

        Catch ex As Exception

            ShowMessageBox("Error drawing board in dispatch view: " & ex.Message, MsgBoxStyle.Critical, "Error")

        End Try

    End Sub

    ''' <summary>
    ''' Clears the header bitmap, then lays out columns from LeftColumn until the real columns or
    ''' the header width run out, storing x for each column.
    ''' </summary>
    Public Sub DrawHeader()

        Dim i As Integer
        Dim x As Integer
        Dim sf As New StringFormat(StringFormatFlags.NoClip)
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center

        m_objHeadGr.FillRectangle(m_brHeadBackground, 0, 0, m_sizeHeader.Width, m_sizeHeader.Height)

        i = m_iLeftCol
        x = 0
        ' RightColumn ends as the last laid-out column whose right edge lies inside the board
        ' panel width, or LeftColumn if none does.
        m_iRightCol = m_iLeftCol

        Do While Not (i >= m_Cols.Length - 1 Or x >= m_sizeHeader.Width)
            m_Cols(i).x = x
            ' A mark is drawn as a 16-pixel symbol at the left edge, vertically centered. It is
            ' either an image from the image resource object or, for eImageColorLiteral, a circle
            ' filled with MarkColor.
            If m_Cols(i).ShowMark Then
                If m_Cols(i).MarkStyle <> clsImages.eImage.eImageNone Then
                    If m_Cols(i).MarkStyle <> clsImages.eImage.eImageColorLiteral Then
                        Dim symbolRect As Rectangle = New Rectangle(x + 2, CInt(m_sizeHeader.Height / 2 - 8), 16, 16)
                        m_objHeadGr.DrawImageUnscaled(m_objImages.Image(m_Cols(i).MarkStyle), symbolRect)
                    Else
                        Dim br As SolidBrush
                        br = New SolidBrush(m_Cols(i).MarkColor)
                        m_objHeadGr.FillEllipse(br, New RectangleF(x + 2, m_sizeHeader.Height / 2 - 8, 16, 16))
                    End If
                End If
            End If
            ' The name is centered in the column; NoClip lets the text run past the rectangle.
            m_objHeadGr.DrawString(m_Cols(i).TechName, m_fntHeadTech, m_brHeadTech, New RectangleF(x + 2, 0, m_Cols(i).w - 2, m_sizeHeader.Height), sf)
            If m_bDisplaySeparator Then
                ' The separator is a white line one pixel to the right of a dark line, giving an
                ' etched look.
                m_objHeadGr.DrawLine(m_pnHeadLightLight, x + m_Cols(i).w + 1, 3, x + m_Cols(i).w + 1, m_sizeHeader.Height - 6)
                m_objHeadGr.DrawLine(m_pnHeadDarkDark, x + m_Cols(i).w, 3, x + m_Cols(i).w, m_sizeHeader.Height - 6)
            End If
            If x + m_Cols(i).w < m_sizePanel.Width Then m_iRightCol = i
            i += 1
            x += m_Cols(i).w
        Loop

        ' A border plus four horizontal lines, darkest at the bottom, shade the bottom edge of the
        ' header.
        m_objHeadGr.DrawRectangle(m_pnHeadDarkDark, 0, 0, m_sizeHeader.Width - 1, m_sizeHeader.Height - 1)

        m_objHeadGr.DrawLine(System.Drawing.Pens.Black, 1, m_sizeHeader.Height - 1, m_sizeHeader.Width - 2, m_sizeHeader.Height - 1)
        m_objHeadGr.DrawLine(m_pnHeadDarkDark, 1, m_sizeHeader.Height - 2, m_sizeHeader.Width - 2, m_sizeHeader.Height - 2)
        m_objHeadGr.DrawLine(m_pnHeadDark, 1, m_sizeHeader.Height - 3, m_sizeHeader.Width - 2, m_sizeHeader.Height - 3)
        m_objHeadGr.DrawLine(m_pnHeadLight, 1, m_sizeHeader.Height - 4, m_sizeHeader.Width - 2, m_sizeHeader.Height - 4)

    End Sub

    ''' <summary>
    ''' Paints the board bitmap. For each visible column it draws the column's entries from TopRow
    ''' downward, one per screen row band, and then the keyboard cursor. It also writes each drawn
    ''' entry's y and height for ReturnObject and updates BottomRow.
    ''' </summary>
    Public Sub DrawBoard()

        Dim r As Integer
        Dim ri As Integer

        Dim i As Integer
        Dim x As Integer
        Dim y As Integer
        Dim w As Integer
        Dim h As Integer

        ' If the fill throws, such as when the bitmap has not been created yet, the pass ends
        ' here.
        Try
            m_objGr.FillRectangle(m_brBackground, 0, 0, m_sizePanel.Width, m_sizePanel.Height)
        Catch
            Exit Sub
        End Try
        m_objGr.DrawLine(m_pnSeparator, 0, 0, 0, m_sizePanel.Height)
        ' BottomRow is recomputed from scratch on every pass.
        m_iBottomRow = m_iTopRow

        i = m_iLeftCol
        ' The board stays empty when LeftColumn is past the last real column.
        If Not i < m_Cols.Length - 1 Then Exit Sub
        x = m_Cols(i).x
        w = m_Cols(i).w
        ' The loop stops at the header width and uses the x positions that DrawHeader stored.
        Do While Not (i >= m_Cols.Length - 1 Or x >= m_sizeHeader.Width)

            If m_bDisplaySeparator Then
                m_objGr.DrawLine(m_pnSeparator, x + w, 0, x + w, m_sizePanel.Height)
            End If

            r = m_iTopRow
            ri = 0

            Try
                ' Screen row ri shows entry TopRow + ri, so with TopRow 3, band 0 shows entry 3;
                ' the loop stops when the column's entries or the row bands run out.
                Do While Not (r >= m_Cols(i).Jobs.Length - 1 Or ri >= m_Rows.Length - 1)

                    y = m_Rows(ri).y
                    h = m_Rows(ri).height

                    ' A job card gets a shadow, a JobBackg background, a selection band over its
                    ' top half when selected, an icon, and two caption lines.
                    If Not m_Cols(i).Jobs(r).DateDisplay Then
                        'draw shadow
                        m_objGr.FillRectangle(m_brShadow, x + 8, y + 8, w - 4, h - 2)
                        ' The card is inset 2 pixels in its band, and the shadow drawn before it
                        ' sits 6 pixels further right and down.
                        Dim br As New SolidBrush(m_Cols(i).Jobs(r).JobBackg)
                        m_objGr.FillRectangle(br, x + 2, y + 2, w - 4, h - 2)
                        br.Dispose()
                        If m_Cols(i).Jobs(r).JobID = m_iSelID Then
                            m_objGr.FillRectangle(m_brSelBackground, x + 2, y + 2, w - 4, CInt((h - 2) / 2))
                        End If
                        Dim imageRect As New Rectangle(x + 2, y + 2, w - 2, h - 2)
                        ' Crew-member entries always show the employee icon instead of their
                        ' status icon.
                        If m_Cols(i).Jobs(r).CrewMember Then
                            m_objGr.DrawImageUnscaled(m_objImages.Image(clsImages.eImage.eImageIconEmployee), imageRect)
                        Else
                            If m_Cols(i).Jobs(r).StatusIcon <> clsImages.eImage.eImageNone Then
                                m_objGr.DrawImageUnscaled(m_objImages.Image(m_Cols(i).Jobs(r).StatusIcon), imageRect)
                            End If
                        End If
                        Dim brText As Brush
                        ' Text is white on dark backgrounds (brightness below 130) and black
                        ' otherwise. The selected job's first caption uses the selection text
                        ' color instead, because it sits on the highlighted top half.
                        If Brightness(m_Cols(i).Jobs(r).JobBackg) < 130 Then
                            brText = New SolidBrush(Color.White)
                        Else
                            brText = New SolidBrush(Color.Black)
                        End If

                        If m_Cols(i).Jobs(r).JobID = m_iSelID Then
                            m_objGr.DrawString(m_Cols(i).Jobs(r).Caption1, m_fntJob, m_brSelForeground, New RectangleF(x + 19, y + 1, w - 19, h - 1), New StringFormat(StringFormatFlags.NoWrap))
                        Else
                            m_objGr.DrawString(m_Cols(i).Jobs(r).Caption1, m_fntJob, brText, New RectangleF(x + 19, y + 1, w - 19, h - 1), New StringFormat(StringFormatFlags.NoWrap))
                        End If
                        ' The second caption starts 10 pixels lower; both lines leave 19 pixels at
                        ' the left for the icon and do not wrap.
                        m_objGr.DrawString(m_Cols(i).Jobs(r).Caption2, m_fntJob, brText, New RectangleF(x + 19, y + 11, w - 19, h - 11), New StringFormat(StringFormatFlags.NoWrap))
                        m_objGr.DrawRectangle(m_pnJobBorder, m_Cols(i).x + 2, y + 2, m_Cols(i).w - 4, h - 2)

                    Else

                        'draw shadow
                        m_objGr.FillRectangle(m_brShadow, x + 8, y + 8, w - 4, h - 2)
                        ' For date blocks, future days use the gray brush and today and past days
                        ' use the steel-blue one; only the date parts are compared.
                        If m_Cols(i).Jobs(r).Scheduled.Date > Now.Date Then
                            m_objGr.FillRectangle(m_brFuture, x + 2, y + 2, w - 4, h - 2)
                        Else
                            m_objGr.FillRectangle(m_brCurrent, x + 2, y + 2, w - 4, h - 2)
                        End If
                        m_objGr.DrawString(m_Cols(i).Jobs(r).Caption1, m_fntDay, m_brJobDate, New RectangleF(x + 3, y + 1, w - 3, h - 1))

                        ' Calls mode shows DateCount. Duration mode shows DateDuration / 60 with
                        ' one decimal, so a sum of 150 displays as 2.5.
                        Select Case m_eDateDisplayMode
                            Case eDateDisplayMode.Calls
                                m_objGr.DrawString("Calls:" & vbNewLine &
                                m_Cols(i).Jobs(r).DateCount.ToString,
                                m_fntDay, m_brJobDate,
                                New RectangleF(x + 68, y + 1, w - 68, h - 1))

                            Case eDateDisplayMode.Duration

                                m_objGr.DrawString("Hours:" & vbNewLine &
                                Format(m_Cols(i).Jobs(r).DateDuration / 60, "#####0.0"),
                                m_fntDay, m_brJobDate,
                                New RectangleF(x + 64, y + 1, w - 64, h - 1))

                        End Select

                        m_objGr.DrawRectangle(m_pnJobBorder, m_Cols(i).x + 2, y + 2, m_Cols(i).w - 4, h - 2)

                    End If

                    ' Stores the card bounds, matching the drawn rectangle, for ReturnObject.
                    m_Cols(i).Jobs(r).y = y + 2
                    m_Cols(i).Jobs(r).height = h - 2

                    ' BottomRow becomes the last entry whose band ends inside the panel, so a
                    ' partly cut-off final row is not counted.
                    If r > m_iBottomRow And y + h < m_sizePanel.Height Then m_iBottomRow = r
                    r += 1
                    ri += 1

                Loop
            Catch
            End Try

            ' Errors while drawing the column above were swallowed, so layout still moves on to
            ' the next column.
            i += 1
            x += m_Cols(i).w

        Loop

        ' The cursor is drawn last so its translucent fill lies over the cards.
        DrawCursor()

    End Sub

    ''' <summary>
    ''' Hit-tests a board point; ColRef is the column under x, or -1. With IncludeJobSearch, entries
    ''' from TopRow onward are checked against the card bounds DrawBoard stored. A hit on a job (not
    ''' a date block) returns Job with ObjRef as its index in Jobs. Otherwise a hit column returns
    ''' Tech with ObjRef as the screen row whose band holds y, or 0. Any exception yields NoObject.
    ''' </summary>
    Public Sub ReturnObject(ByVal x As Integer, ByVal y As Integer, ByVal IncludeJobSearch As Boolean, ByRef ObjectType As eObjectType, ByRef ColRef As Integer, ByRef ObjRef As Integer)

        Dim c As Integer
        Dim rMin As Integer
        Dim rMax As Integer


        Try

            ObjRef = 0
            ColRef = ReturnColumn(x)
            ObjectType = eObjectType.NoObject

            If ColRef <> -1 Then

                With m_Cols(ColRef)

                    If IncludeJobSearch Then

                        rMin = m_iTopRow
                        rMax = .Jobs.Length - 2

                        For c = rMin To rMax
                            ' The bounds are inclusive at both ends, so a point on the border line
                            ' counts as a hit.
                            If y >= .Jobs(c).y And y <= .Jobs(c).y + .Jobs(c).height Then
                                If Not .Jobs(c).DateDisplay Then
                                    ObjectType = eObjectType.Job
                                    ObjRef = c
                                    Exit Sub
                                End If
                            End If
                        Next

                    End If

                    ObjectType = eObjectType.Tech

                    ObjRef = 0

                    For c = 0 To m_Rows.Length - 2
                        If y >= m_Rows(c).y And y <= m_Rows(c).y + m_Rows(c).height Then
                            ObjRef = c
                            Exit Sub
                        End If
                    Next

                End With

            End If

        Catch
            ObjectType = eObjectType.NoObject
        End Try

    End Sub

    ''' <summary>
    ''' Gets a Graphics for both targets according to the current mode, redraws both bitmaps and
    ''' copies them to the screen; errors during the copy are ignored.
    ''' </summary>
    Public Sub Refresh()

        Dim gPanel As Graphics = Nothing
        Dim gHeader As Graphics = Nothing

        ' The same mode applies to both targets; TargetHeaderPanelHDC on its own never switches to
        ' hDC mode.
        Select Case m_eGraphicType

            Case GraphicTypeEnum.ObjectType

                gPanel = m_objPanel.CreateGraphics()
                gHeader = m_objHeader.CreateGraphics()

            Case GraphicTypeEnum.hDCType

                gPanel = Graphics.FromHdc(m_hDCPanel)
                gHeader = Graphics.FromHdc(m_hDCHeader)

        End Select

        Try

            Draw()

            Try

                gPanel.DrawImage(m_objBitmap, 0, 0)
                gHeader.DrawImage(m_objHeadBitmap, 0, 0)

                gPanel.Dispose()
                gHeader.Dispose()

            Catch ex As Exception

            End Try

        Catch ex As Exception

            ShowMessageBox("Error refreshing dispatch view: " & ex.Message, MsgBoxStyle.Critical, "Error")

        End Try

    End Sub

    ''' <summary>
    ''' Repaints the panel from the board bitmap and lays a translucent light-blue band over column
    ''' Col, but only when Col is between LeftColumn and RightColumn. The bitmap itself is
    ''' unchanged, so the next Refresh removes the highlight.
    ''' </summary>
    Public Sub HighlightColumn(ByVal Col As Integer)

        Dim g As Graphics = Nothing
        Dim c As Integer

        For c = m_iLeftCol To m_iRightCol

            If Col = c Then

                Select Case m_eGraphicType

                    Case GraphicTypeEnum.ObjectType

                        g = m_objPanel.CreateGraphics()

                    Case GraphicTypeEnum.hDCType

                        g = Graphics.FromHdc(m_hDCPanel)

                End Select

                g.DrawImage(m_objBitmap, 0, 0)
                g.FillRectangle(m_brHighlight, m_Cols(c).x, 1, m_Cols(c).w, m_sizePanel.Height)

                g.Dispose()

            End If

        Next

    End Sub

    ''' <summary>
    ''' Returns the column whose stored x range contains x, searching from LeftColumn, or -1 if none
    ''' does. The trailing slot has width 0, so it never matches.
    ''' </summary>
    Public Function ReturnColumn(ByVal x As Integer) As Integer

        Dim c As Integer

        For c = m_iLeftCol To m_Cols.Length - 1
            If x >= m_Cols(c).x And x < m_Cols(c).x + m_Cols(c).w Then
                Return c
            End If
        Next

        ReturnColumn = -1

    End Function

    ''' <summary>
    ''' Switches to hDC mode, drawing to the given handle at the given size. It rebuilds the bitmap
    ''' and row bands as InitTargetPanel does, but without the 10-pixel minimum.
    ''' </summary>
    Public Sub TargetPanelHDC(ByVal hDC As IntPtr, ByVal width As Integer, ByVal height As Integer)

        m_eGraphicType = GraphicTypeEnum.hDCType

        m_hDCPanel = hDC

        m_sizePanel.Width = width
        m_sizePanel.Height = height

        If Not m_objGr Is Nothing Then

            If m_objBitmap.Width <> m_sizePanel.Width Or m_objBitmap.Height <> m_sizePanel.Height Then

                m_objGr.Dispose()
                m_objBitmap.Dispose()
                m_objBitmap = New Bitmap(m_sizePanel.Width, m_sizePanel.Height)
                m_objGr = Graphics.FromImage(m_objBitmap)

            End If

        Else

            m_objBitmap = New Bitmap(m_sizePanel.Width, m_sizePanel.Height)
            m_objGr = Graphics.FromImage(m_objBitmap)

        End If

        Dim y As Integer
        Dim r As Integer

        y = 0
        r = 0

        ReDim m_Rows(0)

        Do While y < m_sizePanel.Height

            m_Rows(r).y = y
            m_Rows(r).height = TECHROWHEIGHT
            y = y + TECHROWHEIGHT + 2
            r = r + 1
            ReDim Preserve m_Rows(r)

        Loop

    End Sub

    ''' <summary>
    ''' Sets the header handle and size and rebuilds the header bitmap; the target mode stays as it
    ''' was.
    ''' </summary>
    Public Sub TargetHeaderPanelHDC(ByVal hDC As IntPtr, ByVal width As Integer, ByVal height As Integer)

        m_hDCHeader = hDC
        m_sizeHeader.Width = width
        m_sizeHeader.Height = height
        If Not m_objHeadGr Is Nothing Then

            If m_objHeadBitmap.Width <> m_sizeHeader.Width Or m_objHeadBitmap.Height <> m_sizeHeader.Height Then

                m_objHeadGr.Dispose()
                m_objHeadBitmap.Dispose()
                m_objHeadBitmap = New Bitmap(m_sizeHeader.Width, m_sizeHeader.Height)
                m_objHeadGr = Graphics.FromImage(m_objHeadBitmap)

            End If

        Else

            m_objHeadBitmap = New Bitmap(m_sizeHeader.Width, m_sizeHeader.Height)
            m_objHeadGr = Graphics.FromImage(m_objHeadBitmap)

        End If

    End Sub

    ''' <summary>
    ''' Finds the first entry with the given JobID, scanning columns and then rows, and returns
    ''' False if there is none. Otherwise it scrolls one row and one column at a time until the
    ''' entry lies within the visible rows and columns, then returns True. It redraws after each
    ''' step because Draw recomputes BottomRow and RightColumn.
    ''' </summary>
    Public Function ScrollJobIntoView(ByVal JobId As Integer) As Boolean


        Dim i As Integer
        Dim c As Integer
        Dim iRow As Integer = -1
        Dim iCol As Integer = -1

        For c = 0 To m_Cols.Length - 2
            For i = 0 To m_Cols(c).Jobs.Length - 2
                If m_Cols(c).Jobs(i).JobID = JobId Then
                    iRow = i
                    iCol = c
                    Exit For
                End If
            Next
            ' Stops the outer scan once the inner scan has found the job.
            If iRow <> -1 Then Exit For
        Next

        If iRow = -1 Then
            Return False
        End If

        Do Until iRow >= m_iTopRow And iRow <= m_iBottomRow _
            And iCol >= m_iLeftCol And iCol <= m_iRightCol

            If iRow < m_iTopRow Then
                m_iTopRow -= 1
            ElseIf iRow > m_iBottomRow Then
                m_iTopRow += 1
            End If

            If iCol < m_iLeftCol Then
                m_iLeftCol -= 1
            ElseIf iCol > m_iRightCol Then
                m_iLeftCol += 1
            End If

            Draw()

        Loop

        Return True

    End Function

    Property HasFocus() As Boolean
        Get
            HasFocus = m_bHasFocus
        End Get
        Set(ByVal Value As Boolean)
            m_bHasFocus = Value
        End Set
    End Property

    ''' <summary>
    ''' Converts a pixel position to a cursor column and screen row. Each band is widened by the
    ''' 2-pixel gap, so a point in a gap selects the card above or to the left. A point outside
    ''' every band sets the cursor to -1, -1.
    ''' </summary>
    Public Sub SetCursorPosition(ByVal x As Integer, ByVal y As Integer)

        Dim i As Integer
        Dim r As Integer

        For i = m_iLeftCol To m_Cols.Length - 2
            If x >= m_Cols(i).x And x < m_Cols(i).x + m_Cols(i).w + 2 Then
                For r = 0 To m_Rows.Length - 2
                    If y >= m_Rows(r).y And y < m_Rows(r).y + m_Rows(r).height + 2 Then
                        m_iCursorCol = i
                        m_iCursorRow = r
                        Exit Sub
                    End If
                Next
            End If
        Next

        m_iCursorCol = -1
        m_iCursorRow = -1

    End Sub

    ''' <summary>
    ''' Fills a translucent rectangle over the cursor cell in the board bitmap, only while the view
    ''' has focus and the cursor column is visible.
    ''' </summary>
    Private Sub DrawCursor()

        Dim x As Integer
        Dim y As Integer
        Dim w As Integer
        Dim h As Integer

        If Not m_iCursorCol = -1 And Not m_iCursorRow = -1 And m_bHasFocus Then

            If m_iCursorCol < m_Cols.Length And m_iCursorRow < m_Rows.Length And m_iCursorCol >= m_iLeftCol And m_iCursorCol <= m_iRightCol Then

                x = m_Cols(m_iCursorCol).x
                w = m_Cols(m_iCursorCol).w
                y = m_Rows(m_iCursorRow).y
                h = m_Rows(m_iCursorRow).height

                m_objGr.FillRectangle(m_brCursor, x + 2, y + 2, (w - 4), (h - 2))

            End If

        End If

    End Sub

    ''' <summary>
    ''' Moves down while the cursor stays within the visible job rows. The last allowed screen row
    ''' is BottomRow - TopRow, so with TopRow 3 and BottomRow 7 the cursor stops at row 4 and
    ''' HitLimit is returned. A cursor with no column is put in column 0, and exceptions return
    ''' NoError.
    ''' </summary>
    Public Function MoveCursorDown() As eMoveCursorReturn

        Try

            If m_iCursorRow < m_iBottomRow - m_iTopRow Then
                m_iCursorRow += 1
                If m_iCursorCol = -1 Then m_iCursorCol = 0
                Refresh()
                MoveCursorDown = eMoveCursorReturn.NoError
                Exit Function
            End If

            MoveCursorDown = eMoveCursorReturn.HitLimit

        Catch ex As Exception

            MoveCursorDown = eMoveCursorReturn.NoError

        End Try

    End Function

    ''' <summary>
    ''' Inside the visible columns it steps left and refreshes. At LeftColumn it still steps left,
    ''' but not below 0, without refreshing, and returns HitLimit; the cursor then lies left of the
    ''' visible range until LeftColumn changes.
    ''' </summary>
    Public Function MoveCursorLeft() As eMoveCursorReturn

        Try

            If m_iCursorCol > m_iLeftCol Then
                m_iCursorCol -= 1
                Refresh()
                MoveCursorLeft = eMoveCursorReturn.NoError
                Exit Function
            End If

            If m_iCursorCol > 0 Then m_iCursorCol -= 1
            MoveCursorLeft = eMoveCursorReturn.HitLimit

        Catch ex As Exception

            MoveCursorLeft = eMoveCursorReturn.NoError

        End Try

    End Function

    Public Function MoveCursorRight() As eMoveCursorReturn

        Try

            ' A cursor left of the visible range, or unset at -1 with LeftColumn 0, is placed just
            ' before LeftColumn so that the step below lands on LeftColumn.
            If m_iCursorCol < m_iLeftCol Then m_iCursorCol = m_iLeftCol - 1

            If m_iCursorCol < m_iRightCol Then
                m_iCursorCol += 1
                If m_iCursorRow = -1 Then m_iCursorRow = 0
                Refresh()
                MoveCursorRight = eMoveCursorReturn.NoError
                Exit Function
            End If

            ' At RightColumn it still steps right, up to the last real column, without refreshing,
            ' and returns HitLimit.
            If m_iCursorCol < m_Cols.Length - 2 Then m_iCursorCol += 1
            MoveCursorRight = eMoveCursorReturn.HitLimit

        Catch ex As Exception

            MoveCursorRight = eMoveCursorReturn.NoError

        End Try

    End Function

    ''' <summary>
    ''' Row 0 is the top screen row, so moving up from it returns HitLimit with no change.
    ''' </summary>
    Public Function MoveCursorUp() As eMoveCursorReturn

        Try

            If m_iCursorRow > 0 Then
                m_iCursorRow -= 1
                Refresh()
                MoveCursorUp = eMoveCursorReturn.NoError
                Exit Function
            End If

            MoveCursorUp = eMoveCursorReturn.HitLimit

        Catch ex As Exception

            MoveCursorUp = eMoveCursorReturn.NoError

        End Try

    End Function


    ''' <summary>
    ''' ArrayRef of the entry under the cursor, found by adding TopRow to the screen row: cursor row
    ''' 2 with TopRow 5 reads entry 7. Returns -1 when the cursor is unset or outside the visible
    ''' columns, when it is below the column's last entry, or when it is on a date block, whose
    ''' ArrayRef is -1.
    ''' </summary>
    ReadOnly Property CursorArrayRef() As Integer
        Get

            Try

                If m_iCursorCol >= 0 And m_iCursorCol < m_Cols.Length - 1 _
                    And m_iCursorCol >= m_iLeftCol And m_iCursorCol <= m_iRightCol Then

                    If m_iCursorRow >= 0 And m_iCursorRow + m_iTopRow < m_Cols(m_iCursorCol).Jobs.Length - 1 Then
                        CursorArrayRef = m_Cols(m_iCursorCol).Jobs(m_iCursorRow + m_iTopRow).ArrayRef
                        Exit Property
                    Else
                        CursorArrayRef = -1
                        Exit Property
                    End If

                End If

                CursorArrayRef = -1

            Catch ex As Exception

                CursorArrayRef = -1

            End Try

        End Get

    End Property

    ''' <summary>
    ''' Setting CursorCol or CursorRow does no range check; the new position appears on the next
    ''' Draw.
    ''' </summary>
    Property CursorCol() As Integer
        Get
            CursorCol = m_iCursorCol
        End Get
        Set(ByVal Value As Integer)
            m_iCursorCol = Value
        End Set
    End Property

    Property CursorRow() As Integer
        Get
            CursorRow = m_iCursorRow
        End Get
        Set(ByVal Value As Integer)
            m_iCursorRow = Value
        End Set
    End Property

    ''' <summary>
    ''' A change takes effect on the next Draw.
    ''' </summary>
    Property DateDisplayMode() As eDateDisplayMode
        Get
            Return m_eDateDisplayMode
        End Get
        Set(ByVal Value As eDateDisplayMode)
            m_eDateDisplayMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Hides every column's mark; MarkColor and MarkStyle keep their values.
    ''' </summary>
    Public Sub ClearMarked()

        Try

            Dim i As Integer

            For i = 0 To m_Cols.Length - 2
                m_Cols(i).ShowMark = False
            Next

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Marks every column whose TechID matches with a circle filled in the model's RGB color.
    ''' Errors, such as a component outside 0 to 255, are swallowed, and columns marked before the
    ''' error stay marked.
    ''' </summary>
    Public Sub SetMarkedEx(ByVal techColor As SolveTia.Models.TechColorModel)

        Try

            Dim i As Integer

            For i = 0 To m_Cols.Length - 2
                If m_Cols(i).TechID = techColor.TechID Then
                    m_Cols(i).ShowMark = True
                    m_Cols(i).MarkColor = Color.FromArgb(techColor.Red, techColor.Green, techColor.Blue)
                    m_Cols(i).MarkStyle = clsImages.eImage.eImageColorLiteral
                End If
            Next

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Marks every matching column with Symbol. Color is a Win32 color value converted with
    ''' ColorTranslator.FromWin32 and is used only when Symbol is eImageColorLiteral. With
    ''' eImageNone nothing is drawn even though ShowMark is set.
    ''' </summary>
    Public Sub SetMarked(ByVal TechID As String, ByVal Color As Integer, ByVal Symbol As clsImages.eImage)

        Try

            Dim i As Integer

            For i = 0 To m_Cols.Length - 2
                If m_Cols(i).TechID = TechID Then
                    m_Cols(i).ShowMark = True
                    m_Cols(i).MarkColor = ColorTranslator.FromWin32(Color)
                    m_Cols(i).MarkStyle = Symbol
                End If
            Next

        Catch ex As Exception

        End Try

    End Sub

End Class
