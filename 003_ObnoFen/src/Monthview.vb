' Renders a six-week scheduling calendar into three off-screen bitmaps: the day grid, a header
' strip of weekday names, and a side strip with the month caption. It can copy them to WinForms
' panels or to device contexts, or leave them for the caller to read. Callers load time slots,
' technician availability and jobs into the 42-entry aDays array, and each day cell keeps its own
' arrays with one spare trailing element. One cell, chosen by X/Y, can be expanded: DrawCal lays
' out the grid and records every cell's rectangle, then DrawJobs draws load bars and, in the
' expanded cell, technician rows, job bars and scroll buttons. Hit-testing reads only the
' rectangles and button positions stored by the last draw, and scrolling takes two calls: an
' Action method marks a pending action, and ActionComplete applies it and redraws.
Imports SolveTia.Models

''' <summary>
''' Calls must come in this order. First set the three targets, because the CalendarDate setter
''' draws through objGr, objHeadGr and objSideGr. Then set CalendarDate, which wipes any schedule
''' already loaded. Then call AddTimeSlot, which measures captions with objGr; CalcSlots maps every
''' later time onto the slots already present. Next call AddTechAvailableTime, and then AddJob,
''' which keeps a job only if its technician already has availability that day. ImageResourceObj
''' must be set before any draw that lays out an expanded cell.
''' </summary>
Public Class MonthView
    Implements iMonthView

    ''' <summary>
    ''' Column widths are percentages of the bitmap width: one expanded column of 34 plus six normal
    ''' columns of 11 gives 34 + 66 = 100.
    ''' </summary>
    Private Const EXP_X As Integer = 34
    Private Const NORM_X As Integer = 11
    ''' <summary>
    ''' Row heights are percentages of the panel height: one expanded row of 40 plus five rows of 12
    ''' gives 100. NORM_Y also sizes the twelve-entry month brush array and sets the pixel height of
    ''' each availability bar.
    ''' </summary>
    Private Const EXP_Y As Integer = 40
    Private Const NORM_Y As Integer = 12
    ''' <summary>
    ''' Vertical step in pixels between technician rows in the expanded cell, and the height of the
    ''' name text box and colour mark.
    ''' </summary>
    Private Const TECHLINEHEIGHT As Integer = 13
    ''' <summary>
    ''' Fraction of the expanded cell's usable width (w - 10) reserved for technician names; the
    ''' time slots share the remaining 70 percent.
    ''' </summary>
    Private Const TECHWIDTHPERC As Double = 0.3

    ''' <summary>
    ''' Weekday abbreviations packed three characters apart, so InStr on a "ddd" name gives 1, 4, 7
    ''' … 19 and dividing by 3 yields a weekday index.
    ''' </summary>
    Private szDay As String
    ''' <summary>
    ''' The date the grid is built around: row 0 is the week that contains it, and its month decides
    ''' which cells count as out-of-month.
    ''' </summary>
    Private dCurDate As Date

    ''' <summary>
    ''' Largest TimeAvailable of any cell, in minutes. It is the denominator of the AvailableTime
    ''' percent bar, so each day's bar is scaled against the busiest day.
    ''' </summary>
    Private lMaxAvailTime As Long
    ''' <summary>
    ''' Width in pixels of the widest slot caption. DrawJobs skips captions that would start closer
    ''' than this to the last one drawn.
    ''' </summary>
    Private iMaxCapSize As Integer
    ''' <summary>
    ''' JobID drawn with the selection brushes; ClearSchedule resets it to -1.
    ''' </summary>
    Private iSelID As Integer
    Private objImages As clsImages

    ''' <summary>
    ''' Action recorded by the Action... methods and consumed, then reset, by ActionComplete.
    ''' </summary>
    Private Enum eActionInProg
        NoAction = -1
        TechButtonDownPress
        TechButtonUpPress
        Animating
        TechPageUp
        TechPageDown
    End Enum
    Private PercBarStyle As ePercBarStyle = ePercBarStyle.AvailableTime
    Private ActionInProg As eActionInProg = eActionInProg.NoAction

    ''' <summary>
    ''' Pixel rectangle of a scroll button inside the expanded cell, written by DrawJobs and read by
    ''' ReturnObject and the Action methods.
    ''' </summary>
    Private Structure sTechScrollButton
        Dim visible As Boolean
        Dim x As Integer
        Dim y As Integer
        Dim width As Integer
        Dim height As Integer
    End Structure

    Private TechButtonUp As sTechScrollButton
    Private TechButtonDown As sTechScrollButton

    ''' <summary>
    ''' A time slot: FromTime and ToTime are time strings that are joined to a date and parsed with
    ''' CDate. X and Width are recomputed by DrawJobs for the expanded cell only.
    ''' </summary>
    Public Structure sTimeSlots
        Dim FromTime As String
        Dim ToTime As String
        Dim Caption As String
        Dim X As Integer
        Dim Width As Integer
    End Structure

    ''' <summary>
    ''' Slot list using the spare-element convention: entries 0 to UBound - 1 are real, and UBound
    ''' equals the slot count.
    ''' </summary>
    Public TimeSlots() As sTimeSlots

    ''' <summary>
    ''' One job, or one day's part of a job. FromSlot and ToSlot are fixed when the job is added; X,
    ''' Y, width and height are pixel positions from the last detail draw, and are zero when the job
    ''' was not drawn.
    ''' </summary>
    Public Structure sJob
        Dim JobID As Integer
        Dim ArrayRef As Integer
        Dim TechID As String
        Dim TechName As String
        Dim Scheduled As Date
        Dim Duration As Long
        Dim JobTypeID As Integer
        Dim FromSlot As Integer
        Dim ToSlot As Integer
        Dim X As Integer
        Dim Y As Integer
        Dim width As Integer
        Dim height As Integer
        Dim JobBackg As Color
    End Structure

    ''' <summary>
    ''' One availability block of a technician on one day. Duration is in minutes; ShowMark and
    ''' MarkColor control the coloured strip left of the name.
    ''' </summary>
    Public Structure sTechAvail
        Dim TechID As String
        Dim TechName As String
        Dim BeginTime As String
        Dim Duration As Long
        Dim FromSlot As Integer
        Dim ToSlot As Integer
        Dim X As Integer
        Dim Y As Integer
        Dim width As Integer
        Dim height As Integer
        Dim ShowMark As Boolean
        Dim MarkColor As Color
        Dim MarkStyle As Integer
    End Structure

    ''' <summary>
    ''' One grid cell. x, y, w and h are its pixel rectangle from the last DrawCal; CellX and CellY
    ''' are its column and row. Jobs and Avail use the spare trailing element convention. TopTech is
    ''' the first Avail index shown, and TechsPerScr is how many technician rows fitted on the first
    ''' page.
    ''' </summary>
    Public Structure sDays
        Dim x As Integer
        Dim y As Integer
        Dim w As Integer
        Dim h As Integer

        Dim CellX As Integer
        Dim CellY As Integer
        Dim DateInMonth As Date

        Dim Jobs() As sJob
        Dim Avail() As sTechAvail
        Dim TopTech As Integer
        Dim TechsPerScr As Integer

        Dim TimeAvailable As Long
        Dim TimeAllocated As Long
    End Structure


    ''' <summary>
    ''' How finished bitmaps reach the screen: through Panel.CreateGraphics, through
    ''' Graphics.FromHdc on stored handles, or not at all, leaving them for the caller.
    ''' </summary>
    Private Enum GraphicTypeEnum
        ObjectType
        hDCType
        BitMapOnly
    End Enum

    ''' <summary>
    ''' Set only by the main panel setters (TargetPanel, TargetSize, TargetPanelHDC). Header and
    ''' side output follow the same mode.
    ''' </summary>
    Private m_eGraphicType As GraphicTypeEnum

    ''' <summary>
    ''' Main grid target: all drawing goes into objBitmap through objGr and is then copied to the
    ''' panel or device context in one DrawImage call.
    ''' </summary>
    Private objPanel As Panel
    Private m_hDCPanel As IntPtr
    Private m_sizePanel As Size
    Private objBitmap As Bitmap
    Private objGr As Graphics

    ''' <summary>
    ''' Header strip target, drawn by DrawCal alongside the grid.
    ''' </summary>
    Private objHeader As Panel
    Private m_hDCHeader As IntPtr
    Private m_sizeHeader As Size
    Private objHeadBitmap As Bitmap
    Private objHeadGr As Graphics

    ''' <summary>
    ''' Side strip target, drawn only by DrawMonth.
    ''' </summary>
    Private objSide As Panel
    Private m_hDCSide As IntPtr
    Private m_sizeSide As Size
    Private objSideBitmap As Bitmap
    Private objSideGr As Graphics

    Private bToday As Brush
    Private bDay As Brush
    Private bHeadBackground As Brush
    Private bHeadDay As Brush
    Private bMonth As Brush
    Private bAvailTime As Brush
    Private bSlot As Brush
    Private bBalloon As Brush

    ''' <summary>
    ''' One brush per month, indexed by month number minus 1. Brushes alternate White and
    ''' WhiteSmoke, so cells from adjacent months get different shades.
    ''' </summary>
    Private bMonthBackground(NORM_Y - 1) As Brush

    Private bSelBackground As Brush
    Private bSelForeground As Brush

    Private pWireFrame As Pen
    Private pHeadDarkDark As Pen
    Private pHeadDark As Pen
    Private pHeadLight As Pen
    Private pHeadLightLight As Pen
    Private pSlotLine As Pen
    Private pCursor As Pen
    Private pBalloon As Pen
    Private pJobBorder As Pen

    Private fDay As Font
    Private fHeadDay As Font
    Private fMonth As Font
    Private fTech As Font
    Private fSlot As Font
    Private fTimeShow As Font

    ''' <summary>
    ''' Column and row of the expanded cell, or -1 when no cell is expanded. Many methods compare
    ''' these with aDays CellX/CellY.
    ''' </summary>
    Private iX As Integer
    Private iY As Integer

    ''' <summary>
    ''' Cells in row-major order, so index = row * 7 + column; for example, row 2, column 3 is cell
    ''' 17.
    ''' </summary>
    Private aDays(41) As sDays

    ''' <summary>
    ''' Outline of the time balloon: a 52 by 19 box with a pointer reaching down to (12, 28), drawn
    ''' relative to a translated origin.
    ''' </summary>
    Private ptTimeShowBalloon(6) As PointF

    Public Property SelectedID() As Integer Implements iMonthView.SelectedID
        Get
            Return iSelID
        End Get
        Set(ByVal Value As Integer)
            iSelID = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigning a panel switches to panel output, copies its size and rebuilds the off-screen
    ''' bitmap. The panel size is read once here, so a later resize needs a new assignment.
    ''' </summary>
    Public Property TargetPanel() As System.Windows.Forms.Panel Implements iMonthView.TargetPanel
        Get
            Return objPanel
        End Get
        Set(ByVal Value As System.Windows.Forms.Panel)
            objPanel = Value
            m_eGraphicType = GraphicTypeEnum.ObjectType

            m_sizePanel.Width = objPanel.Width
            m_sizePanel.Height = objPanel.Height
            InitTargetPanel()
        End Set
    End Property

    ''' <summary>
    ''' Switches to bitmap-only output: Animate... and RefreshCalendar then return without drawing,
    ''' and the caller uses DrawCalendar, DrawJobs and DrawMonth directly and reads PersBitmap.
    ''' </summary>
    Public Property TargetSize() As System.Drawing.Size Implements iMonthView.TargetSize
        Get
            Return m_sizePanel
        End Get
        Set(ByVal Value As System.Drawing.Size)
            m_eGraphicType = GraphicTypeEnum.BitMapOnly
            m_sizePanel = Value
            InitTargetPanel()
        End Set
    End Property

    ''' <summary>
    ''' Clamps the size to at least 10 by 10 and builds the grid bitmap at least 300 pixels wide.
    ''' Every layout uses objBitmap.Width, so a narrow panel shows only the left part of a 300-pixel
    ''' grid.
    ''' </summary>
    Private Sub InitTargetPanel()
        Dim n As Integer

        If m_sizePanel.Width < 10 Then
            m_sizePanel.Width = 10
        End If
        If m_sizePanel.Height < 10 Then
            m_sizePanel.Height = 10
        End If

        If Not (objGr Is Nothing) Then
            ' The bitmap is rebuilt only when its size differs. With a panel narrower than 300 the
            ' stored width never equals the panel width, so such a panel gets a new bitmap on
            ' every call.
            If objBitmap.Width <> m_sizePanel.Width Or objBitmap.Height <> m_sizePanel.Height Then
                objGr.Dispose()
                objBitmap.Dispose()

                Dim iWidth As Integer = m_sizePanel.Width
                If iWidth < 300 Then
                    iWidth = 300
                End If
                objBitmap = New Bitmap(iWidth, m_sizePanel.Height)
                objGr = Graphics.FromImage(objBitmap)
            End If
        Else
            Dim iWidth As Integer = m_sizePanel.Width
            If iWidth < 300 Then
                iWidth = 300
            End If
            objBitmap = New Bitmap(iWidth, m_sizePanel.Height)
            objGr = Graphics.FromImage(objBitmap)
        End If

        ' Scroll positions are reset because the number of technician rows that fit depends on the
        ' cell height.
        For n = 0 To 41
            aDays(n).TopTech = 0
        Next n
    End Sub

    Public Property TargetHeaderPanel() As System.Windows.Forms.Panel Implements iMonthView.TargetHeaderPanel
        Get
            Return objHeader
        End Get
        Set(ByVal Value As System.Windows.Forms.Panel)
            objHeader = Value

            m_sizeHeader.Width = objHeader.Width
            m_sizeHeader.Height = objHeader.Height
            InitTargetHeader()
        End Set
    End Property

    Public Property TargetHeaderSize() As System.Drawing.Size Implements iMonthView.TargetHeaderSize
        Get
            Return m_sizeHeader
        End Get
        Set(ByVal Value As System.Drawing.Size)
            m_sizeHeader = Value
            InitTargetHeader()
        End Set
    End Property

    ''' <summary>
    ''' Same sizing rules as the grid bitmap: at least 10 by 10, and at least 300 pixels wide for
    ''' the header bitmap. Anti-aliased text is set again after any rebuild, because a new Graphics
    ''' does not keep the old setting.
    ''' </summary>
    Private Sub InitTargetHeader()
        If m_sizeHeader.Width < 10 Then
            m_sizeHeader.Width = 10
        End If
        If m_sizeHeader.Height < 10 Then
            m_sizeHeader.Height = 10
        End If

        If Not (objHeadGr Is Nothing) Then
            If objHeadBitmap.Width <> m_sizeHeader.Width Or objHeadBitmap.Height <> m_sizeHeader.Height Then
                objHeadGr.Dispose()
                objHeadBitmap.Dispose()

                Dim iWidth As Integer = m_sizeHeader.Width
                If iWidth < 300 Then
                    iWidth = 300
                End If
                objHeadBitmap = New Bitmap(iWidth, m_sizeHeader.Height)
                objHeadGr = Graphics.FromImage(objHeadBitmap)
            End If
        Else
            Dim iWidth As Integer = m_sizeHeader.Width
            If iWidth < 300 Then
                iWidth = 300
            End If
            objHeadBitmap = New Bitmap(iWidth, m_sizeHeader.Height)
            objHeadGr = Graphics.FromImage(objHeadBitmap)
        End If
        objHeadGr.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
    End Sub

    Public Property TargetSidePanel() As System.Windows.Forms.Panel
        Get
            Return objSide
        End Get
        Set(ByVal Value As System.Windows.Forms.Panel)
            objSide = Value

            m_sizeSide.Width = objSide.Width
            m_sizeSide.Height = objSide.Height
            InitTargetSidePanel()
        End Set
    End Property

    Public Property TargetSidePanelSize() As System.Drawing.Size
        Get
            Return m_sizeSide
        End Get
        Set(ByVal Value As System.Drawing.Size)
            m_sizeSide = Value
            InitTargetSidePanel()
        End Set
    End Property

    Private Sub InitTargetSidePanel()
        If m_sizeSide.Width < 10 Then
            m_sizeSide.Width = 10
        End If
        ' The side strip needs at least 50 pixels of height for the rotated month caption; unlike
        ' the other two bitmaps it has no 300-pixel minimum width.
        If m_sizeSide.Height < 50 Then
            m_sizeSide.Height = 50
        End If

        If Not (objSideGr Is Nothing) Then
            If objSideBitmap.Width <> m_sizeSide.Width Or objSideBitmap.Height <> m_sizeSide.Height Then
                objSideGr.Dispose()
                objSideBitmap.Dispose()
                objSideBitmap = New Bitmap(m_sizeSide.Width, m_sizeSide.Height)
                objSideGr = Graphics.FromImage(objSideBitmap)
            End If
        Else
            objSideBitmap = New Bitmap(m_sizeSide.Width, m_sizeSide.Height)
            objSideGr = Graphics.FromImage(objSideBitmap)
        End If
        objSideGr.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
    End Sub

    ''' <summary>
    ''' Setting X or Y only records the expanded column or row; nothing is redrawn. AnimateToCoord
    ''' and AnimateClose change these values and redraw.
    ''' </summary>
    Public Property X() As Integer Implements iMonthView.X
        Get
            Return iX
        End Get
        Set(ByVal Value As Integer)
            iX = Value
        End Set
    End Property

    Public Property Y() As Integer Implements iMonthView.Y
        Get
            Return iY
        End Get
        Set(ByVal Value As Integer)
            iY = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the live bitmap object held in the field, so later drawing keeps changing what the
    ''' caller holds.
    ''' </summary>
    Public ReadOnly Property PersBitmap() As System.Drawing.Bitmap Implements iMonthView.PersBitmap
        Get
            Return objBitmap
        End Get
    End Property

    Public ReadOnly Property HeaderPersBitmap() As System.Drawing.Bitmap Implements iMonthView.HeaderPersBitmap
        Get
            Return objHeadBitmap
        End Get
    End Property

    Public ReadOnly Property SidePersBitMap() As System.Drawing.Bitmap Implements iMonthView.SidePersBitMap
        Get
            Return objSideBitmap
        End Get
    End Property

    ''' <summary>
    ''' Supplies the scroll button images. DrawJobs and the Action methods read it whenever an
    ''' expanded cell has scroll buttons or buttons are pressed.
    ''' </summary>
    Public Property ImageResourceObj() As clsImages Implements iMonthView.ImageResourceObj
        Get
            Return objImages
        End Get
        Set(ByVal Value As clsImages)
            objImages = Value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the cell dates, discards all slots, availability and jobs, then redraws the grid,
    ''' header and side bitmaps. Anything added before setting the date is lost.
    ''' </summary>
    Public Property CalendarDate() As Date Implements iMonthView.CalendarDate
        Get
            Return dCurDate
        End Get
        Set(ByVal Value As Date)
            ' Order matters: CalcDays must give cells their dates before the draws, and
            ' ClearSchedule runs before drawing so no stale jobs appear.
            dCurDate = Value
            CalcDays()
            ClearSchedule()
            DrawCalendar()
            DrawMonth()
        End Set
    End Property

    ''' <summary>
    ''' Cell is a 0 to 41 index into aDays and JobRef an index into its Jobs array, such as the
    ''' ObjRef returned by ReturnObject for a job hit.
    ''' </summary>
    Public Property JobID(ByVal Cell As Integer, ByVal JobRef As Integer) As Integer Implements iMonthView.JobID
        Get
            Return aDays(Cell).Jobs(JobRef).JobID
        End Get
        Set(ByVal Value As Integer)
            aDays(Cell).Jobs(JobRef).JobID = Value
        End Set
    End Property

    Public Property ArrayRef(ByVal Cell As Integer, ByVal JobRef As Integer) As Integer Implements iMonthView.ArrayRef
        Get
            Return aDays(Cell).Jobs(JobRef).ArrayRef
        End Get
        Set(ByVal Value As Integer)
            aDays(Cell).Jobs(JobRef).ArrayRef = Value
        End Set
    End Property

    ''' <summary>
    ''' Hit-test result kinds returned by ReturnObject.
    ''' </summary>
    Public Enum eObjectType
        NoObject = -1
        TechScrollDown
        TechScrollUp
        Job
        TimeSlot
        Tech
        TechHoverDown
        TechHoverUp
    End Enum

    ''' <summary>
    ''' AvailableTime shows remaining free time compared with the busiest day; PercentFull shows
    ''' allocated time divided by the cell's own available time.
    ''' </summary>
    Public Enum ePercBarStyle
        AvailableTime
        PercentFull
    End Enum

    Public Property PercentBarStyle() As ePercBarStyle Implements iMonthView.PercentBarStyle
        Get
            Return PercBarStyle
        End Get
        Set(ByVal Value As ePercBarStyle)
            PercBarStyle = Value
        End Set
    End Property

    ''' <summary>
    ''' Creates all brushes, pens and fonts used for drawing, sets the date to today with no cell
    ''' expanded, and empties the schedule. Cell dates stay unset until CalendarDate or a draw fills
    ''' them.
    ''' </summary>
    Public Sub New()
        bMonthBackground(0) = New SolidBrush(Color.White)
        bMonthBackground(1) = New SolidBrush(Color.WhiteSmoke)
        bMonthBackground(2) = New SolidBrush(Color.White)
        bMonthBackground(3) = New SolidBrush(Color.WhiteSmoke)
        bMonthBackground(4) = New SolidBrush(Color.White)
        bMonthBackground(5) = New SolidBrush(Color.WhiteSmoke)
        bMonthBackground(6) = New SolidBrush(Color.White)
        bMonthBackground(7) = New SolidBrush(Color.WhiteSmoke)
        bMonthBackground(8) = New SolidBrush(Color.White)
        bMonthBackground(9) = New SolidBrush(Color.WhiteSmoke)
        bMonthBackground(10) = New SolidBrush(Color.White)
        bMonthBackground(11) = New SolidBrush(Color.WhiteSmoke)

        bToday = New SolidBrush(Color.LightGoldenrodYellow)
        bDay = New SolidBrush(Color.Black)
        bHeadDay = New SolidBrush(Color.Black)
        bHeadBackground = New SolidBrush(Color.FromArgb(235, 234, 219))
        bMonth = New SolidBrush(Color.DarkBlue)
        ' Availability bars use 40 as the alpha value (the EXP_Y constant), so they are
        ' translucent green over the cell background.
        bAvailTime = New SolidBrush(Color.FromArgb(EXP_Y, Color.Green))
        bSlot = New SolidBrush(Color.Black)
        bBalloon = New SolidBrush(Color.LightYellow)

        bSelBackground = New SolidBrush(Color.FromKnownColor(KnownColor.Highlight))
        bSelForeground = New SolidBrush(Color.FromKnownColor(KnownColor.HighlightText))

        pWireFrame = New Pen(Color.DarkGray)
        pHeadDarkDark = New Pen(Color.FromArgb(203, 199, 184))
        pHeadDark = New Pen(Color.FromArgb(214, 210, 194))
        pHeadLight = New Pen(Color.FromArgb(226, 222, 205))
        pHeadLightLight = New Pen(Color.White)
        pSlotLine = New Pen(Color.LightGray)
        pCursor = New Pen(Color.Black, 2)
        pBalloon = New Pen(Color.Black)
        pJobBorder = New Pen(Color.Black)

        fDay = New Font("Arial", 8)
        fHeadDay = New Font("Arial", 8)
        fMonth = New Font("Arial", 14, FontStyle.Bold)
        fTech = New Font("Arial", 7)
        fSlot = New Font("Arial", 7)
        fTimeShow = New Font("Arial", 8)

        ' Points of the balloon outline in drawing order; FillPolygon and DrawPolygon close the
        ' shape from the last point back to the first.
        ptTimeShowBalloon(0) = New PointF(0.0F, 0.0F)
        ptTimeShowBalloon(1) = New PointF(0.0F, 19.0F)
        ptTimeShowBalloon(2) = New PointF(3.0F, 19.0F)
        ptTimeShowBalloon(3) = New PointF(12.0F, 28.0F)
        ptTimeShowBalloon(4) = New PointF(12.0F, 19.0F)
        ptTimeShowBalloon(5) = New PointF(52.0F, 19.0F)
        ptTimeShowBalloon(6) = New PointF(52.0F, 0.0F)

        szDay = "SunMonTueWedThuFriSat"
        dCurDate = Date.Today

        ' -1, -1 means no cell is expanded.
        iX = -1
        iY = -1

        ' Gives every array its single spare element, so the UBound-based loops work before
        ' anything is added.
        ClearSchedule()
    End Sub

    ''' <summary>
    ''' Releases the brushes, pens and fonts created in New; each must exist, so this can only run
    ''' once.
    ''' </summary>
    Public Sub Dispose() Implements iMonthView.Dispose
        bMonthBackground(0).Dispose()
        bMonthBackground(1).Dispose()
        bMonthBackground(2).Dispose()
        bMonthBackground(3).Dispose()
        bMonthBackground(4).Dispose()
        bMonthBackground(5).Dispose()
        bMonthBackground(6).Dispose()
        bMonthBackground(7).Dispose()
        bMonthBackground(8).Dispose()
        bMonthBackground(9).Dispose()
        bMonthBackground(10).Dispose()
        bMonthBackground(11).Dispose()

        bToday.Dispose()
        bDay.Dispose()
        bHeadDay.Dispose()
        bHeadBackground.Dispose()
        bMonth.Dispose()
        bAvailTime.Dispose()
        bSlot.Dispose()
        bBalloon.Dispose()

        bSelBackground.Dispose()
        bSelForeground.Dispose()

        pWireFrame.Dispose()
        pHeadDarkDark.Dispose()
        pHeadDark.Dispose()
        pHeadLight.Dispose()
        pHeadLightLight.Dispose()
        pSlotLine.Dispose()
        pCursor.Dispose()
        pBalloon.Dispose()
        pJobBorder.Dispose()

        fDay.Dispose()
        fHeadDay.Dispose()
        fMonth.Dispose()
        fTech.Dispose()
        fSlot.Dispose()
        fTimeShow.Dispose()
    End Sub

    ''' <summary>
    ''' Empties slots, availability and jobs in all 42 cells and resets the maxima and the
    ''' selection. Cell dates and pixel rectangles are kept.
    ''' </summary>
    Public Sub ClearSchedule() Implements iMonthView.ClearSchedule
        Dim n As Integer

        ' An array of one element is the empty state: items are written at index UBound, which
        ' then grows by one, and every loop runs 0 to UBound - 1.
        ReDim TimeSlots(0)

        For n = 0 To 41
            ' ReDim without Preserve drops all existing entries of the cell.
            ReDim aDays(n).Jobs(0)
            ReDim aDays(n).Avail(0)
            aDays(n).TimeAllocated = 0
            aDays(n).TimeAvailable = 0
            aDays(n).TopTech = 0
        Next n

        ' Both maxima only grow while items are added, so they must be zeroed here or a new
        ' schedule would be scaled against old values.
        lMaxAvailTime = 0
        iMaxCapSize = 0
        iSelID = -1
    End Sub

    ''' <summary>
    ''' Shrinks the expanded cell back to the even grid in seven frames, copying each frame to the
    ''' screen, then draws the final layout with full detail.
    ''' </summary>
    Public Sub AnimateClose() Implements iMonthView.AnimateClose
        Dim Gr As Graphics = Nothing
        Dim GrHead As Graphics = Nothing

        ' With no cell expanded there is nothing to shrink.
        If iX = -1 Then
            Exit Sub
        End If

        Select Case m_eGraphicType
            Case GraphicTypeEnum.ObjectType
                Gr = objPanel.CreateGraphics
                GrHead = objHeader.CreateGraphics
            Case GraphicTypeEnum.hDCType
                Gr = Graphics.FromHdc(m_hDCPanel)
                GrHead = Graphics.FromHdc(m_hDCHeader)
            ' Bitmap-only output has no screen to animate on, so the method leaves the bitmaps and
            ' X/Y unchanged.
            Case GraphicTypeEnum.BitMapOnly
                Exit Sub
        End Select

        ' X1 = -1 selects the one-cell layout in DrawCal, so only the new percentages count.
        ' Across the frames the column goes 33, 31, 29, 27, 23, 19, 15 percent and the row goes
        ' 40, 36, 32 … 16 percent.
        DrawCal(-1, -1, NORM_Y, NORM_Y, X, Y, EXP_X - 1, EXP_Y)
        DrawJobs(False, 0, 41)
        Gr.DrawImage(objBitmap, 0, 0)
        GrHead.DrawImage(objHeadBitmap, 0, 0)

        DrawCal(-1, -1, 14, 16, X, Y, EXP_X - 3, 36)
        DrawJobs(False, 0, 41)
        Gr.DrawImage(objBitmap, 0, 0)
        GrHead.DrawImage(objHeadBitmap, 0, 0)

        DrawCal(-1, -1, 16, 20, X, Y, EXP_X - 5, 32)
        DrawJobs(False, 0, 41)
        Gr.DrawImage(objBitmap, 0, 0)
        GrHead.DrawImage(objHeadBitmap, 0, 0)

        DrawCal(-1, -1, 18, 24, X, Y, EXP_X - 7, 28)
        DrawJobs(False, 0, 41)
        Gr.DrawImage(objBitmap, 0, 0)
        GrHead.DrawImage(objHeadBitmap, 0, 0)

        DrawCal(-1, -1, 22, 28, X, Y, EXP_X - 11, 24)
        DrawJobs(False, 0, 41)
        Gr.DrawImage(objBitmap, 0, 0)
        GrHead.DrawImage(objHeadBitmap, 0, 0)

        DrawCal(-1, -1, 26, 32, X, Y, EXP_X - 15, 20)
        DrawJobs(False, 0, 41)
        Gr.DrawImage(objBitmap, 0, 0)
        GrHead.DrawImage(objHeadBitmap, 0, 0)

        DrawCal(-1, -1, 30, 36, X, Y, EXP_X - 19, 16)
        DrawJobs(False, 0, 41)
        Gr.DrawImage(objBitmap, 0, 0)
        GrHead.DrawImage(objHeadBitmap, 0, 0)

        ' Clearing the expanded cell before DrawCalendar makes it take the uniform 1/7 by 1/6
        ' layout.
        iX = -1
        iY = -1

        DrawCalendar()
        DrawJobs(True, 0, 41)
        Gr.DrawImage(objBitmap, 0, 0)
        GrHead.DrawImage(objHeadBitmap, 0, 0)

        Gr.Dispose()
        GrHead.Dispose()
    End Sub

    ''' <summary>
    ''' Moves the expansion to a new cell in a series of frames. When a cell was already open, it
    ''' shrinks while the target grows; otherwise only the target grows. Then it draws the final
    ''' detailed layout.
    ''' </summary>
    Public Sub AnimateToCoord(ByVal NewX As Integer, ByVal NewY As Integer) Implements iMonthView.AnimateToCoord
        Dim Gr As Graphics = Nothing
        Dim GrHead As Graphics = Nothing

        ' Clicking the cell that is already expanded causes no redraw.
        If NewX = X And NewY = Y Then
            Exit Sub
        End If

        Select Case m_eGraphicType
            Case GraphicTypeEnum.ObjectType
                Gr = objPanel.CreateGraphics
                GrHead = objHeader.CreateGraphics
            Case GraphicTypeEnum.hDCType
                Gr = Graphics.FromHdc(m_hDCPanel)
                GrHead = Graphics.FromHdc(m_hDCHeader)
            Case GraphicTypeEnum.BitMapOnly
                Exit Sub
        End Select

        ' This first frame reproduces the current layout (old cell at 34 and 40, new cell at 11
        ' and 12) before the two cells trade size.
        If iX <> -1 Then
            DrawCal(X, Y, EXP_X, EXP_Y, NewX, NewY, NORM_X, NORM_Y)
            DrawJobs(False, 0, 41)
            Gr.DrawImage(objBitmap, 0, 0)
            GrHead.DrawImage(objHeadBitmap, 0, 0)
        End If

        ' Old plus new percentages stay at 45 across and 52 down (for example 30 + 15 and 36 +
        ' 16), and the other five columns at 11 and four rows at 12 fill the rest to 100. When X
        ' or Y is -1, DrawCal ignores the old values in that direction and grows only the new
        ' cell.
        DrawCal(X, Y, 30, 36, NewX, NewY, EXP_X - 19, 16)
        DrawJobs(False, 0, 41)
        Gr.DrawImage(objBitmap, 0, 0)
        GrHead.DrawImage(objHeadBitmap, 0, 0)

        DrawCal(X, Y, 26, 32, NewX, NewY, EXP_X - 15, 20)
        DrawJobs(False, 0, 41)
        Gr.DrawImage(objBitmap, 0, 0)
        GrHead.DrawImage(objHeadBitmap, 0, 0)

        DrawCal(X, Y, 22, 28, NewX, NewY, EXP_X - 11, 24)
        DrawJobs(False, 0, 41)
        Gr.DrawImage(objBitmap, 0, 0)
        GrHead.DrawImage(objHeadBitmap, 0, 0)

        DrawCal(X, Y, 18, 24, NewX, NewY, EXP_X - 7, 28)
        DrawJobs(False, 0, 41)
        Gr.DrawImage(objBitmap, 0, 0)
        GrHead.DrawImage(objHeadBitmap, 0, 0)

        DrawCal(X, Y, 16, 20, NewX, NewY, EXP_X - 5, 32)
        DrawJobs(False, 0, 41)
        Gr.DrawImage(objBitmap, 0, 0)
        GrHead.DrawImage(objHeadBitmap, 0, 0)

        DrawCal(X, Y, 14, 16, NewX, NewY, EXP_X - 3, 36)
        DrawJobs(False, 0, 41)
        Gr.DrawImage(objBitmap, 0, 0)
        GrHead.DrawImage(objHeadBitmap, 0, 0)

        DrawCal(X, Y, NORM_Y, NORM_Y, NewX, NewY, EXP_X - 1, EXP_Y)
        DrawJobs(False, 0, 41)
        Gr.DrawImage(objBitmap, 0, 0)
        GrHead.DrawImage(objHeadBitmap, 0, 0)

        ' The new coordinates must be stored before DrawCalendar and DrawJobs, which read X/Y to
        ' choose the expanded cell.
        X = NewX

        Y = NewY

        DrawCalendar()
        DrawJobs(True, 0, 41)
        Gr.DrawImage(objBitmap, 0, 0)
        GrHead.DrawImage(objHeadBitmap, 0, 0)

        Gr.Dispose()
        GrHead.Dispose()
    End Sub

    ''' <summary>
    ''' Full redraw of all three bitmaps, copied to their targets. The side panel target must be set
    ''' in panel or device-context mode, because its Graphics is created here.
    ''' </summary>
    Public Sub RefreshCalendar() Implements iMonthView.RefreshCalendar
        Dim Gr As Graphics = Nothing
        Dim GrHead As Graphics = Nothing
        Dim GrSide As Graphics = Nothing

        Select Case m_eGraphicType
            Case GraphicTypeEnum.ObjectType
                Gr = objPanel.CreateGraphics
                GrHead = objHeader.CreateGraphics
                GrSide = objSide.CreateGraphics
            Case GraphicTypeEnum.hDCType
                Gr = Graphics.FromHdc(m_hDCPanel)
                GrHead = Graphics.FromHdc(m_hDCHeader)
                GrSide = Graphics.FromHdc(m_hDCSide)
            ' In bitmap-only mode nothing is redrawn here at all, not even the off-screen bitmaps.
            Case GraphicTypeEnum.BitMapOnly
                Exit Sub
        End Select

        DrawCalendar()
        DrawJobs(True, 0, 41)
        Gr.DrawImage(objBitmap, 0, 0)
        GrHead.DrawImage(objHeadBitmap, 0, 0)

        Gr.Dispose()
        GrHead.Dispose()

        ' The side strip is redrawn after the grid targets are released, because it depends only
        ' on dCurDate.
        DrawMonth()
        GrSide.DrawImage(objSideBitmap, 0, 0)
        GrSide.Dispose()
    End Sub

    ''' <summary>
    ''' Draws grid and header for the current expansion: evenly sized cells when none is expanded,
    ''' otherwise column X at 34 percent and row Y at 40 percent, with the rest shared evenly.
    ''' </summary>
    Public Sub DrawCalendar() Implements iMonthView.DrawCalendar
        DrawCal(-1, -1, 0, 0, X, Y, EXP_X, EXP_Y)
    End Sub

    ''' <summary>
    ''' Assigns each cell its column, row and date, starting from the Sunday on or before
    ''' CalendarDate, so row 0 is that week rather than the first week of the month.
    ''' </summary>
    Public Sub CalcDays() Implements iMonthView.CalcDays
        Dim dYear As Date
        Dim iCount As Integer
        Dim dToday As Date
        Dim dDate As Date
        Dim iCol As Integer
        Dim iRow As Integer

        dToday = CalendarDate
        ' InStr gives the position of the weekday name in szDay. For a Wednesday, 10 / 3 + 1 =
        ' 4.33, so CInt gives 4, and stepping back 3 days reaches Sunday. If the "ddd" text is not
        ' found, InStr returns 0, giving 1 and no step back.
        iCount = CInt(Val(InStr(szDay, Format(dToday, "ddd"))) / 3 + 1)
        dDate = DateAdd(DateInterval.Day, -(iCount - 1), dToday)

        ' The counter is reused as the cell index, filling aDays row by row.
        iCount = 0

        For iRow = 0 To 5
            For iCol = 0 To 6
                With aDays(iCount)
                    .CellX = iCol
                    .CellY = iRow
                    .DateInMonth = dDate
                    iCount += 1
                    dDate = DateAdd(DateInterval.Day, 1, dDate)
                End With
            Next iCol
        Next iRow
    End Sub

    ''' <summary>
    ''' Repaints the grid and header bitmaps and stores every cell's rectangle and date. X1, Y1 and
    ''' XPerc1, YPerc1 describe the shrinking cell, and X2, Y2 and XPerc2, YPerc2 the growing one.
    ''' -1 in X1/Y1 means there is only one sized cell, and -1 in both means an even grid.
    ''' </summary>
    Private Sub DrawCal(ByVal X1 As Integer, ByVal Y1 As Integer, ByVal XPerc1 As Integer, ByVal YPerc1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, ByVal XPerc2 As Integer, ByVal YPerc2 As Integer)
        Dim iCol As Integer
        Dim iRow As Integer
        Dim dX As Double
        Dim dY As Double
        Dim dX2 As Double
        Dim dY2 As Double
        Dim dWidth As Double
        Dim dHeight As Double
        Dim iCount As Integer
        Dim iCount2 As Integer
        Dim dToday As Date
        Dim dDate As Date
        Dim iBackNr As Integer

        dToday = CalendarDate
        ' Same start-date calculation as CalcDays, so the dates stored below match it.
        iCount2 = CInt(Val(InStr(szDay, Format(dToday, "ddd"))) / 3 + 1)
        dDate = DateAdd(DateInterval.Day, -(iCount2 - 1), dToday)

        ' The whole bitmap is first painted in the shade of CalendarDate's month; only cells of
        ' other months and today are painted over below.
        iBackNr = CInt(Format(dToday, "MM")) - 1

        ' The fill uses objBitmap.Width, which may exceed the panel width because of the 300-pixel
        ' minimum.
        objGr.FillRectangle(bMonthBackground(iBackNr), 0, 0, objBitmap.Width, m_sizePanel.Height)
        objHeadGr.FillRectangle(bHeadBackground, 0, 0, m_sizeHeader.Width, m_sizeHeader.Height)

        ' Outer border plus three shaded lines along the bottom give the header a raised look; the
        ' day-name separators are added in the loop.
        objHeadGr.DrawRectangle(pHeadDarkDark, 0, 0, m_sizeHeader.Width - 1, m_sizeHeader.Height - 1)

        ' Black at the very bottom, then two darker shades and one lighter shade moving upward.
        objHeadGr.DrawLine(Pens.Black, 1, m_sizeHeader.Height - 1, m_sizeHeader.Width - 2, m_sizeHeader.Height - 1)

        objHeadGr.DrawLine(pHeadDarkDark, 1, m_sizeHeader.Height - 2, m_sizeHeader.Width - 2, m_sizeHeader.Height - 2)

        objHeadGr.DrawLine(pHeadDark, 1, m_sizeHeader.Height - 3, m_sizeHeader.Width - 2, m_sizeHeader.Height - 3)

        objHeadGr.DrawLine(pHeadLight, 1, m_sizeHeader.Height - 4, m_sizeHeader.Width - 2, m_sizeHeader.Height - 4)

        dY = 0.0
        iCount = 0

        For iRow = 0 To 5
            ' Row height for the three modes. With Y1 = -1, row Y2 takes YPerc2 and the other five
            ' share the rest; at 40 percent each other row gets 12 percent.
            If Y1 = -1 And Y2 = -1 Then
                dHeight = m_sizePanel.Height / 6
            ElseIf Y1 = -1 Then
                If iRow = Y2 Then
                    dHeight = m_sizePanel.Height * (YPerc2 / 100)
                Else
                    dHeight = (m_sizePanel.Height - (m_sizePanel.Height * (YPerc2 / 100))) / 5
                End If
            Else
                ' When old and new rows are the same, that row keeps 40 percent and the others
                ' split 60 percent; otherwise the old row takes YPerc1, the new row YPerc2, and
                ' the other four take 12 percent each.
                If iRow = Y2 And Y1 = Y2 Then
                    dHeight = m_sizePanel.Height * 0.4
                ElseIf iRow = Y1 Then
                    dHeight = m_sizePanel.Height * (YPerc1 / 100)
                ElseIf iRow = Y2 Then
                    dHeight = m_sizePanel.Height * (YPerc2 / 100)
                Else
                    If Y1 = Y2 Then
                        dHeight = (m_sizePanel.Height - (m_sizePanel.Height * 0.4)) / 5
                    Else
                        ' 12 percent for each of four rows leaves 52 percent, which the
                        ' animation's YPerc1 and YPerc2 pairs always add up to.
                        dHeight = m_sizePanel.Height * 0.12
                    End If
                End If
            End If

            dX = 0.0
            For iCol = 0 To 6
                ' Column width follows the same scheme as rows. With X1 = -1 and XPerc2 = 34 on a
                ' 700-pixel bitmap, column X2 is 238 pixels and each other column is (700 - 238) /
                ' 6 = 77 pixels.
                If X1 = -1 And X2 = -1 Then
                    dWidth = objBitmap.Width / 7
                ElseIf X1 = -1 Then
                    If iCol = X2 Then
                        dWidth = objBitmap.Width * (XPerc2 / 100)
                    Else
                        dWidth = (objBitmap.Width - (objBitmap.Width * (XPerc2 / 100))) / 6
                    End If
                Else
                    ' Same column for old and new keeps it at 34 percent, with 11 percent for the
                    ' rest; with different columns the five others take 11 percent each, leaving
                    ' 45 for XPerc1 plus XPerc2.
                    If iCol = X2 And X1 = X2 Then
                        dWidth = objBitmap.Width * 0.34
                    ElseIf iCol = X1 Then
                        dWidth = objBitmap.Width * (XPerc1 / 100)
                    ElseIf iCol = X2 Then
                        dWidth = objBitmap.Width * (XPerc2 / 100)
                    Else
                        If X1 = X2 Then
                            dWidth = (objBitmap.Width - (objBitmap.Width * 0.34)) / 6
                        Else
                            dWidth = objBitmap.Width * 0.11
                        End If
                    End If
                End If

                ' Positions build up as doubles, and each cell is rounded separately, so rounding
                ' errors do not accumulate across the row.
                dX2 = dX + dWidth
                dY2 = dY + dHeight

                ' Today's cell is highlighted regardless of month; other cells only get a fill
                ' when their month differs from CalendarDate's, and the month-indexed brushes make
                ' adjacent months alternate.
                If dDate = Date.Today Then
                    objGr.FillRectangle(bToday, CInt(dX), CInt(dY), CInt(dX2 - dX + 1), CInt(dY2 - dY + 1))
                Else
                    ' The "MM" strings compare month numbers only; years are not compared.
                    If Format(dCurDate, "MM") <> Format(dDate, "MM") Then
                        iBackNr = CInt(Format(dDate, "MM")) - 1
                        objGr.FillRectangle(bMonthBackground(iBackNr), CInt(dX), CInt(dY), CInt(dX2 - dX + 1), CInt(dY2 - dY + 1))
                    End If
                End If

                objGr.DrawLine(pWireFrame, CInt(dX), CInt(dY), CInt(dX2), CInt(dY))

                objGr.DrawLine(pWireFrame, CInt(dX), CInt(dY), CInt(dX), CInt(dY2))

                ' The first cell and every 1st of a month show the month name, so each month
                ' boundary in the grid is labelled.
                If (iCol = 0 And iRow = 0) Or Val(Format(dDate, "%d")) = 1 Then
                    objGr.DrawString(Format(dDate, "MMM %d"), fDay, bDay, CInt(dX) + 3, CInt(dY) + 1)
                Else
                    objGr.DrawString(Format(dDate, "%d"), fDay, bDay, CInt(dX) + 3, CInt(dY) + 1)
                End If

                ' Day names and column separators go into the header only during the first row, so
                ' they follow row 0's column widths, which are the widths of every row.
                If iRow = 0 Then
                    If iCol < 6 Then
                        objHeadGr.DrawLine(pHeadDarkDark, CInt(dX2) - 1, 3, CInt(dX2) - 1, m_sizeHeader.Height - 5)
                        objHeadGr.DrawLine(pHeadLightLight, CInt(dX2), 3, CInt(dX2), m_sizeHeader.Height - 5)
                    End If
                    ' The name is placed roughly centred: half the column width minus 10 pixels.
                    objHeadGr.DrawString(Format(dDate, "ddd"), fHeadDay, bHeadDay, CInt(dX) + (dWidth / 2 - 10), 6)
                End If

                ' Stores the rectangle used by hit-testing and DrawJobs. The last column and last
                ' row stretch to the bitmap edge minus one pixel, so rounding cannot leave a gap
                ' at the right or bottom.
                With aDays(iCount)
                    .x = CInt(dX)
                    .y = CInt(dY)
                    ' For other columns the width is the rounded right edge minus the rounded left
                    ' edge, so neighbouring cells meet exactly.
                    If iCol = 6 Then
                        .w = objBitmap.Width - .x - 1
                    Else
                        .w = CInt(dX + dWidth - .x)
                    End If
                    If iRow = 5 Then
                        .h = m_sizePanel.Height - .y - 1
                    Else
                        .h = CInt(dY + dHeight - .y)
                    End If
                    .CellX = iCol
                    .CellY = iRow
                    .DateInMonth = dDate
                    iCount += 1
                End With

                dX = dX + dWidth
                dDate = DateAdd(DateInterval.Day, 1, dDate)
            Next iCol

            dY = dY + dHeight
        Next iRow
        ' The bottom and right border lines close the grid, since each cell draws only its top and
        ' left edges.
        objGr.DrawLine(pWireFrame, 0, m_sizePanel.Height - 1, objBitmap.Width - 1, m_sizePanel.Height - 1)

        objGr.DrawLine(pWireFrame, objBitmap.Width - 1, 0, objBitmap.Width - 1, m_sizePanel.Height - 1)
    End Sub

    ''' <summary>
    ''' Fills the side bitmap and writes "MMMM, yyyy" centred and rotated to read bottom-to-top.
    ''' </summary>
    Public Sub DrawMonth() Implements iMonthView.DrawMonth
        Dim StrFormat As StringFormat

        ' NoClip lets the caption extend past its layout point without being cut.
        StrFormat = New StringFormat(StringFormatFlags.NoClip)
        StrFormat.Alignment = StringAlignment.Center
        StrFormat.LineAlignment = StringAlignment.Center

        objSideGr.FillRectangle(bHeadBackground, 0, 0, m_sizeSide.Width, m_sizeSide.Height)

        ' After a -90 degree rotation, the point (-height/2, width/2) in rotated space lands at
        ' the centre of the strip. Rotating back by 90 restores the transform for later calls.
        objSideGr.RotateTransform(-90)
        objSideGr.DrawString(Format(dCurDate, "MMMM, yyyy"), fMonth, bMonth, CSng(-(m_sizeSide.Height / 2)), CSng(m_sizeSide.Width / 2), StrFormat)
        objSideGr.RotateTransform(90)
    End Sub

    ''' <summary>
    ''' Maps a grid column and row to the aDays index, or returns -1 when none matches, for example
    ''' when no cell is expanded (-1, -1). Callers index aDays directly with the result.
    ''' </summary>
    Public Function CellFromCoord(ByVal x As Integer, ByVal y As Integer) As Integer Implements iMonthView.CellFromCoord
        Dim n As Integer
        Dim iRet As Integer

        iRet = -1

        For n = 0 To 41
            If aDays(n).CellX = x And aDays(n).CellY = y Then
                iRet = n
                Exit For
            End If
        Next n

        Return iRet
    End Function

    ''' <summary>
    ''' Finds the grid cell under a pixel using the rectangles from the last DrawCal. Each test
    ''' includes the left and top edge but not the right and bottom, and -1, -1 is returned outside
    ''' the grid.
    ''' </summary>
    Public Sub ReturnCell(ByVal x As Integer, ByVal y As Integer, ByRef Xret As Integer, ByRef YRet As Integer) Implements iMonthView.ReturnCell
        Dim n As Integer

        Xret = -1
        YRet = -1

        For n = 0 To 41
            With aDays(n)
                ' All 42 cells are checked and a later match overwrites an earlier one; the
                ' half-open tests keep neighbouring cells from both matching.
                If (x >= .x And x < .x + .w) And (y >= .y And y < .y + .h) Then
                    Xret = .CellX
                    YRet = .CellY
                End If
            End With
        Next n
    End Sub

    ''' <summary>
    ''' Hit-tests a pixel against the expanded cell. The checks run in this order: up button, down
    ''' button, the two hover zones, jobs (only when IncludeJobSearch), then technician rows and
    ''' their time slots. The first hit wins. Xret and Yret always return the cell under the point.
    ''' </summary>
    Public Sub ReturnObject(ByVal x As Integer, ByVal y As Integer, ByVal IncludeJobSearch As Boolean, ByRef ObjectType As eObjectType, ByRef Xret As Integer, ByRef Yret As Integer, ByRef ObjRef As Integer, ByRef ObjRef2 As Integer)
        Dim n As Integer
        Dim s As Integer
        Dim iCell As Integer

        Try
            ' ObjRef is reset, but ObjRef2 is written only for time-slot hits and otherwise keeps
            ' the caller's value.
            ObjRef = 0

            ReturnCell(x, y, Xret, Yret)

            ObjectType = eObjectType.NoObject

            ' Objects are looked up only in the expanded cell; a point in any other cell returns
            ' NoObject with its coordinates.
            If Xret = iX And Yret = iY Then

                iCell = CellFromCoord(Xret, Yret)

                ' Button tests include the right and bottom edges. Button positions come from the
                ' last detailed DrawJobs.
                If TechButtonUp.visible = True Then
                    If (x >= TechButtonUp.x And x <= TechButtonUp.x + TechButtonUp.width) And (y >= TechButtonUp.y And y <= TechButtonUp.y + TechButtonUp.height) Then
                        ObjectType = eObjectType.TechScrollUp
                        Exit Sub
                    End If
                End If

                If TechButtonDown.visible = True Then
                    If (x >= TechButtonDown.x And x <= TechButtonDown.x + TechButtonDown.width) And (y >= TechButtonDown.y And y <= TechButtonDown.y + TechButtonDown.height) Then
                        ObjectType = eObjectType.TechScrollDown
                        Exit Sub
                    End If
                End If

                ' The down hover zone is the band level with the down button, to the left of x
                ' minus one button width. That gap leaves room for the up button, which was
                ' already tested.
                If TechButtonDown.visible = True Then
                    If (x < TechButtonDown.x - TechButtonDown.width) And (y >= TechButtonDown.y And y < TechButtonDown.y + TechButtonDown.height) Then
                        ObjectType = eObjectType.TechHoverDown
                        Exit Sub
                    End If
                End If

                ' The up hover zone is the band from 10 to 2 pixels above the first visible
                ' technician row.
                If TechButtonUp.visible = True Then
                    If (y >= aDays(iCell).Avail(aDays(iCell).TopTech).Y - 10 And y < aDays(iCell).Avail(aDays(iCell).TopTech).Y - 1) Then
                        ObjectType = eObjectType.TechHoverUp
                        Exit Sub
                    End If
                End If

                With aDays(iCell)
                    ' Jobs not drawn in the last layout have zero height, so the half-open
                    ' vertical test can never match them. When bars overlap, the lowest job index
                    ' wins, even though later jobs are drawn on top.
                    If IncludeJobSearch = True Then
                        For n = 0 To UBound(.Jobs) - 1
                            If (x >= .Jobs(n).X And x <= .Jobs(n).X + .Jobs(n).width) And (y >= .Jobs(n).Y And y < (.Jobs(n).Y + .Jobs(n).height)) Then
                                ObjectType = eObjectType.Job
                                ObjRef = n
                                Exit Sub
                            End If
                        Next n
                    End If

                    ' Rows are matched by vertical band only. Entries of the same technician share
                    ' one band, so the first entry of the group is reported.
                    For n = 0 To UBound(.Avail) - 1
                        If y >= .Avail(n).Y And y < (.Avail(n).Y + .Avail(n).height) Then
                            ' Inside a technician's band, a point over a slot column gives a
                            ' TimeSlot hit with both the row and the slot; left of the slots it is
                            ' a Tech hit.
                            For s = 0 To UBound(TimeSlots) - 1
                                If (x >= TimeSlots(s).X) And (x <= TimeSlots(s).X + TimeSlots(s).Width) Then
                                    ObjectType = eObjectType.TimeSlot
                                    ObjRef = n
                                    ObjRef2 = s
                                    Exit Sub
                                End If
                            Next s

                            ' No slot matched, so the point lies in the name column or past the
                            ' last slot.
                            ObjectType = eObjectType.Tech
                            ObjRef = n
                            Exit Sub
                        End If
                    Next n
                End With
            End If
        Catch ex As Exception
            ' Any failure while reading the arrays, such as an expanded cell with no availability,
            ' is reported as no object.
            ObjectType = eObjectType.NoObject
        End Try
    End Sub

    ''' <summary>
    ''' Adds an availability block to every grid cell whose weekday abbreviation equals DayOfWeek,
    ''' so one call covers all six matching days in the grid. Duration is in minutes.
    ''' </summary>
    Public Sub AddTechAvailableTime(ByVal TechID As String, ByVal Techname As String, ByVal DayOfWeek As String, ByVal BeginTime As String, ByVal Duration As Long) Implements iMonthView.AddTechAvailableTime
        Dim iDay As Integer
        Dim iRef As Integer
        Dim dAvail As Date

        For iDay = 0 To 41
            ' DayOfWeek must match the "ddd" format of the current culture exactly. Cells still
            ' holding their default date match whichever weekday that date has.
            If Format(aDays(iDay).DateInMonth, "ddd") = DayOfWeek Then
                iRef = UBound(aDays(iDay).Avail)
                With aDays(iDay).Avail(iRef)
                    .BeginTime = BeginTime
                    .Duration = Duration
                    .TechID = TechID
                    .TechName = Techname

                    .ShowMark = False

                    ' BeginTime is appended to the cell's date and parsed, so it must be a time
                    ' string that CDate accepts.
                    dAvail = CDate(Format(aDays(iDay).DateInMonth, "yyyy-MM-dd") & " " & BeginTime)

                    CalcSlots(dAvail, Duration, .FromSlot, .ToSlot)

                    ' TimeAvailable is the sum of all blocks in the cell, including several blocks
                    ' for one technician.
                    aDays(iDay).TimeAvailable += Duration

                    If lMaxAvailTime < aDays(iDay).TimeAvailable Then
                        lMaxAvailTime = aDays(iDay).TimeAvailable
                    End If

                    ' Writing to the spare slot and then growing by one keeps the spare trailing
                    ' element.
                    ReDim Preserve aDays(iDay).Avail(iRef + 1)
                End With
            End If
        Next iDay
    End Sub


    ''' <summary>
    ''' Adds a job to the cell for its date, provided the technician has availability that day, and
    ''' splits jobs that run past midnight into one piece per day. Jobs on dates outside the grid
    ''' are dropped.
    ''' </summary>
    Public Sub AddJob(ByVal JobID As Integer, ByVal ArrayRef As Integer, ByVal TechID As String, ByVal TechName As String, ByVal Scheduled As Date, ByVal Duration As Long, ByVal JobTypeID As Integer, ByVal JobBackg As Color) Implements iMonthView.AddJob
        Dim iDay As Integer
        Dim n As Integer
        Dim iRef As Integer
        Dim bTechAvail As Boolean
        Dim dEnd As Date

        ' Jobs shorter than 30 minutes take 30, both in the slot span and in TimeAllocated.
        If Duration < 30 Then
            Duration = 30
        End If

        For iDay = 0 To 41
            ' A job whose technician has no availability that day is silently not added, because
            ' the detail view draws jobs only on a technician's row.
            If aDays(iDay).DateInMonth = Scheduled.Date Then
                bTechAvail = False
                For n = 0 To UBound(aDays(iDay).Avail) - 1
                    If aDays(iDay).Avail(n).TechID = TechID Then
                        bTechAvail = True
                        Exit For
                    End If
                Next n

                ' All matching cells are handled here; with unique dates at most one cell matches.
                iRef = UBound(aDays(iDay).Jobs)
                If bTechAvail = True Then
                    With aDays(iDay).Jobs(iRef)
                        .JobID = JobID
                        .ArrayRef = ArrayRef
                        .TechID = TechID
                        .TechName = TechName
                        .Scheduled = Scheduled
                        .Duration = Duration
                        .JobTypeID = JobTypeID
                        .JobBackg = JobBackg

                        CalcSlots(Scheduled, Duration, .FromSlot, .ToSlot)

                        aDays(iDay).TimeAllocated += Duration

                        ReDim Preserve aDays(iDay).Jobs(iRef + 1)
                    End With
                End If
            End If
        Next iDay

        ' The last minute of the job is start + Duration - 1. For example, 23:00 for 120 minutes
        ' ends at 00:59 the next day, so a 60-minute part is added again from 12:00 AM. That call
        ' recurses until the remainder fits in one day.
        dEnd = DateAdd(DateInterval.Minute, Duration - 1, Scheduled)

        If dEnd.Date > Scheduled.Date Then
            dEnd = DateAdd(DateInterval.Day, 1, Scheduled)
            dEnd = CDate(dEnd.Date & " 12:00 AM")
            Duration -= DateDiff(DateInterval.Minute, Scheduled, dEnd)
            AddJob(JobID, ArrayRef, TechID, TechName, dEnd, Duration, JobTypeID, JobBackg)
        ElseIf dEnd.Date < Scheduled.Date Then
            dEnd = DateAdd(DateInterval.Day, -1, Scheduled)
            dEnd = CDate(dEnd.Date & " 11:59 PM")
            Duration -= DateDiff(DateInterval.Minute, Scheduled, dEnd)
            AddJob(JobID, ArrayRef, TechID, TechName, dEnd, Duration, JobTypeID, JobBackg)
        End If
    End Sub

    ''' <summary>
    ''' Appends a slot and records the widest caption. Slots should be added in ascending time
    ''' order, because CalcSlots scans them in order, and objGr must already exist for the
    ''' measurement.
    ''' </summary>
    Public Sub AddTimeSlot(ByVal Caption As String, ByVal FromTime As String, ByVal ToTime As String) Implements iMonthView.AddTimeSlot
        Dim iRef As Integer
        Dim StrSize As SizeF

        iRef = UBound(TimeSlots)
        With TimeSlots(iRef)
            .Caption = Caption
            .FromTime = FromTime
            .ToTime = ToTime

            ' Measured with the same font DrawJobs uses for captions, so the spacing test there
            ' works in real pixels.
            StrSize = objGr.MeasureString(Caption, fSlot)
            If iMaxCapSize < StrSize.Width Then
                iMaxCapSize = CInt(StrSize.Width)
            End If
        End With
        ' Grows the list while keeping the spare trailing element.
        ReDim Preserve TimeSlots(iRef + 1)
    End Sub

    ''' <summary>
    ''' Draws the load bar of each cell from FromDayRef to ToDayRef. When FillGradient is set and
    ''' the expanded cell is in range, it also lays out slots, technician rows, jobs and scroll
    ''' buttons. The animation frames pass False, so only bars are drawn during motion.
    ''' </summary>
    Public Sub DrawJobs(ByVal FillGradient As Boolean, ByVal FromDayRef As Integer, ByVal ToDayRef As Integer) Implements iMonthView.DrawJobs
        Dim n As Integer
        Dim s As Integer
        Dim d As Integer
        Dim rec As Rectangle
        Dim brBar As Brush
        Dim pt1 As PointF
        Dim pt2 As PointF
        Dim sngPerc As Single
        Dim lAlloc As Long
        Dim lFree As Long
        Dim lLoad As Long
        Dim LastSlotXDraw As Integer
        Dim iSlotWidth As Integer
        Dim bHeader As Boolean
        Dim iBackNr As Integer

        For d = FromDayRef To ToDayRef
            With aDays(d)
                ' Clearing from 28 pixels below the cell top keeps the date label and the load
                ' bar, so a single-cell redraw after scrolling leaves no old rows behind.
                If iX = .CellX And iY = .CellY Then
                    iBackNr = CInt(Format(.DateInMonth, "MM")) - 1
                    objGr.FillRectangle(bMonthBackground(iBackNr), .x + 1, .y + 28, .w - 2, .h - 28)
                End If

                lAlloc = .TimeAllocated
                lFree = .TimeAvailable

                ' AvailableTime bar: the length shows free time against the busiest day. With a
                ' busiest day of 600, this day at 480 available and 120 allocated, the load is
                ' 120, so (120 + 120) / 600 = 0.4 and the bar length is 0.6.
                If PercBarStyle = ePercBarStyle.AvailableTime Then
                    lLoad = lMaxAvailTime - lFree
                    If lMaxAvailTime <> 0 Then
                        sngPerc = CSng((lAlloc + lLoad) / lMaxAvailTime)

                        If sngPerc > 1 Then
                            sngPerc = 1
                        End If
                        sngPerc = 1 - sngPerc
                    Else
                        sngPerc = 0
                    End If
                Else
                    ' PercentFull: allocated divided by available, capped at 1. A cell with no
                    ' availability shows as full.
                    If lFree = 0 Then
                        sngPerc = 1
                    Else
                        sngPerc = CSng(lAlloc / lFree)
                        If sngPerc > 1 Then
                            sngPerc = 1
                        End If
                    End If
                End If

                ' A zero or smaller result draws no bar, so a fully booked day in AvailableTime
                ' mode and an empty day in PercentFull mode look the same.
                If sngPerc > 0 Then
                    rec = New Rectangle(.x + 5, .y + 14, .w - 11, 9)

                    objGr.DrawRectangle(pWireFrame, rec)

                    pt1 = New PointF(rec.X + 1, rec.Y + 1)
                    pt2 = New PointF(rec.X + (rec.Width * sngPerc) + 2, rec.Y + rec.Height - 1)

                    ' Red warns of little room: below 20 percent free in AvailableTime mode, or
                    ' above 80 percent used in PercentFull mode.
                    If PercBarStyle = ePercBarStyle.AvailableTime Then
                        If sngPerc < 0.2 Then
                            brBar = New Drawing2D.LinearGradientBrush(pt1, pt2, Color.Red, Color.DarkRed)
                        Else
                            brBar = New Drawing2D.LinearGradientBrush(pt1, pt2, Color.LightBlue, Color.DarkBlue)
                        End If
                    Else
                        If sngPerc > 0.8 Then
                            brBar = New Drawing2D.LinearGradientBrush(pt1, pt2, Color.Red, Color.DarkRed)
                        Else
                            brBar = New Drawing2D.LinearGradientBrush(pt1, pt2, Color.LightBlue, Color.DarkBlue)
                        End If
                    End If
                    objGr.FillRectangle(brBar, rec.X + 2, rec.Y + 2, (rec.Width - 3) * sngPerc, rec.Height - 3)
                    brBar.Dispose()
                End If

                ' Detail is drawn only for the expanded cell, on full draws, and only when there
                ' is at least one slot and at least one real availability entry besides the spare
                ' one.
                If .CellX = iX And .CellY = iY And FillGradient = True And UBound(TimeSlots) > 0 And .Avail.Length > 1 Then
                    For s = 0 To UBound(TimeSlots) - 1
                        If s = 0 Then
                            ' Slots fill the width after the name column. For w = 340: usable 330,
                            ' name column 99, first slot at x + 102, and with 10 slots each is
                            ' CInt(231 / 10) = 23 pixels wide.
                            TimeSlots(s).X = CInt(.x + ((.w - 10) * TECHWIDTHPERC) + 3)
                            TimeSlots(s).Width = CInt(((.w - 10) - ((.w - 10) * TECHWIDTHPERC)) / UBound(TimeSlots))
                        Else
                            TimeSlots(s).X = TimeSlots(s - 1).X + TimeSlots(s - 1).Width
                            TimeSlots(s).Width = TimeSlots(s - 1).Width
                        End If
                    Next s

                    LastSlotXDraw = 0

                    For s = 0 To UBound(TimeSlots) - 1
                        With TimeSlots(s)
                            ' Captions closer than the widest caption width are skipped. With
                            ' slots 23 pixels apart and iMaxCapSize 30, captions appear on slots
                            ' 0, 2, 4 and so on.
                            If .X >= LastSlotXDraw + iMaxCapSize Then
                                objGr.DrawString(.Caption, fSlot, bSlot, .X, aDays(d).y + 2)
                                LastSlotXDraw = .X
                            End If
                        End With
                        ' Each slot gets a vertical guide from the top of the technician area down
                        ' to 19 pixels above the cell bottom.
                        objGr.DrawLine(pSlotLine, TimeSlots(s).X, aDays(d).y + 28, TimeSlots(s).X, aDays(d).y + aDays(d).h - 26 + 7)
                    Next s

                    ' Zeroing every rectangle first means jobs and rows scrolled out of view get
                    ' zero size, so ReturnObject cannot hit them.
                    For n = 0 To UBound(.Jobs) - 1
                        With .Jobs(n)
                            .X = 0
                            .Y = 0
                            .width = 0
                            .height = 0
                        End With
                    Next n

                    For n = 0 To UBound(.Avail) - 1
                        With .Avail(n)
                            .X = 0
                            .Y = 0
                            .width = 0
                            .height = 0
                        End With
                    Next n

                    ' iSlotWidth holds the y position of the next technician row. TechsPerScr is
                    ' recounted only on the first page; later pages reuse that count for paging.
                    n = .TopTech
                    iSlotWidth = .y + 28
                    If n = 0 Then
                        .TechsPerScr = 0
                        bHeader = True
                    Else
                        bHeader = False
                    End If

                    ' Stops at the last real entry or when the next row would start within 30
                    ' pixels of the cell bottom, which keeps the strip for the scroll buttons
                    ' clear.
                    Do Until n >= UBound(.Avail) Or iSlotWidth > (.y + .h) - 26 - 4
                        Dim bMark As Boolean

                        bMark = False
                        ' A row is completed only when the next entry has a different TechID.
                        ' Consecutive entries of one technician share a row, and the spare
                        ' trailing element makes Avail(n + 1) valid for the last real entry.
                        If .Avail(n).TechID <> .Avail(n + 1).TechID Then
                            bMark = True
                        End If

                        ' The availability bar spans from its first slot's left edge to its last
                        ' slot's right edge; entries on a shared row overlay one another.
                        .Avail(n).X = TimeSlots(.Avail(n).FromSlot).X
                        .Avail(n).width = TimeSlots(.Avail(n).ToSlot).X + TimeSlots(.Avail(n).ToSlot).Width - TimeSlots(.Avail(n).FromSlot).X
                        .Avail(n).Y = iSlotWidth
                        .Avail(n).height = NORM_Y

                        objGr.FillRectangle(bAvailTime, .Avail(n).X, .Avail(n).Y, .Avail(n).width, .Avail(n).height)

                        ' Name, mark, jobs and the move to the next row happen once per technician
                        ' group, on its last entry.
                        If bMark = True Then
                            Dim shBrush As SolidBrush

                            ' Only the group's last entry decides the mark. SetMarked sets every
                            ' entry of a technician alike, so the result is the same.
                            If .Avail(n).ShowMark = True Then
                                shBrush = New SolidBrush(.Avail(n).MarkColor)
                                objGr.FillRectangle(shBrush, New RectangleF(.x + 1, iSlotWidth, 4, TECHLINEHEIGHT))
                                shBrush.Dispose()
                            End If

                            ' The name is clipped to a box 30 percent of the cell wide and one row
                            ' high, on a single line.
                            objGr.DrawString(.Avail(n).TechName, fTech, bDay, New RectangleF(.x + 4, iSlotWidth, .w * TECHWIDTHPERC, TECHLINEHEIGHT), New StringFormat(StringFormatFlags.NoWrap))
                            ' Counts the rows that fit on the first page, for PageUp and PageDown.
                            If bHeader = True Then
                                .TechsPerScr += 1
                            End If
                            ' Every job of this technician is placed on the row from its stored
                            ' slot span; jobs are 9 pixels high and 2 pixels narrower than the
                            ' span.
                            For s = 0 To UBound(.Jobs) - 1
                                With .Jobs(s)
                                    If .TechID = aDays(d).Avail(n).TechID Then
                                        .X = TimeSlots(.FromSlot).X
                                        .width = TimeSlots(.ToSlot).X + TimeSlots(.ToSlot).Width - TimeSlots(.FromSlot).X - 2
                                        .Y = iSlotWidth
                                        .height = 9
                                        ' The selected job gets the system highlight colour
                                        ' instead of its own background.
                                        If .JobID = iSelID Then
                                            objGr.FillRectangle(bSelBackground, .X, .Y, .width, .height)
                                        Else
                                            Dim brBar2 As SolidBrush

                                            brBar2 = New SolidBrush(.JobBackg)
                                            objGr.FillRectangle(brBar2, .X, .Y, .width, .height)
                                            brBar2.Dispose()
                                        End If
                                        objGr.DrawRectangle(pJobBorder, .X, .Y, .width, .height)
                                    End If
                                End With
                            Next s
                            ' Only a finished technician group moves the next row down.
                            iSlotWidth += TECHLINEHEIGHT
                        End If
                        n += 1
                    Loop

                    ' Entries left over mean more rows exist, so the down button is placed in the
                    ' cell's bottom-right corner using the image size.
                    If n < UBound(.Avail) Then
                        TechButtonDown.x = (.x + .w) - objImages.Image(clsImages.eImage.eImageXPScrollDownNorm).Width
                        TechButtonDown.y = ((.y + .h) - objImages.Image(clsImages.eImage.eImageXPScrollDownNorm).Height)
                        TechButtonDown.width = objImages.Image(clsImages.eImage.eImageXPScrollDownNorm).Width
                        TechButtonDown.height = objImages.Image(clsImages.eImage.eImageXPScrollDownNorm).Height
                        TechButtonDown.visible = True

                        objGr.DrawImage(objImages.Image(clsImages.eImage.eImageXPScrollDownNorm), TechButtonDown.x, TechButtonDown.y)
                    Else
                        TechButtonDown.visible = False
                    End If

                    ' The up button appears only when the view is scrolled, placed one button
                    ' width plus one pixel left of the down button's spot.
                    If .TopTech > 0 Then
                        TechButtonUp.x = ((.x + .w) - (objImages.Image(clsImages.eImage.eImageXPScrollUpNorm).Width * 2)) - 1
                        TechButtonUp.y = (.y + .h) - objImages.Image(clsImages.eImage.eImageXPScrollUpNorm).Height
                        TechButtonUp.width = objImages.Image(clsImages.eImage.eImageXPScrollUpNorm).Width
                        TechButtonUp.height = objImages.Image(clsImages.eImage.eImageXPScrollUpNorm).Height
                        TechButtonUp.visible = True

                        objGr.DrawImage(objImages.Image(clsImages.eImage.eImageXPScrollUpNorm), TechButtonUp.x, TechButtonUp.y)
                    Else
                        TechButtonUp.visible = False
                    End If
                End If
            End With
        Next d
    End Sub

    ''' <summary>
    ''' Phase one of a one-row scroll: draws the pressed down image into the bitmap, shows it, and
    ''' records the action for ActionComplete. In bitmap-only mode it only records the action.
    ''' </summary>
    Public Sub ActionTechButtonDown() Implements iMonthView.ActionTechButtonDown
        Dim Gr As Graphics = Nothing

        Select Case m_eGraphicType
            Case GraphicTypeEnum.ObjectType
                Gr = objPanel.CreateGraphics
            Case GraphicTypeEnum.hDCType
                Gr = Graphics.FromHdc(m_hDCPanel)
            ' Without a screen target the pressed image is not drawn, but ActionComplete still
            ' performs the scroll.
            Case GraphicTypeEnum.BitMapOnly
                ActionInProg = eActionInProg.TechButtonDownPress
                Exit Sub
        End Select

        objGr.DrawImage(objImages.Image(clsImages.eImage.eImageXPScrollDownPress), TechButtonDown.x, TechButtonDown.y)
        Gr.DrawImage(objBitmap, 0, 0)
        Gr.Dispose()
        ActionInProg = eActionInProg.TechButtonDownPress
    End Sub

    ''' <summary>
    ''' Phase one of a one-row scroll up, with the same pattern as ActionTechButtonDown.
    ''' </summary>
    Public Sub ActionTechButtonUp() Implements iMonthView.ActionTechButtonUp
        Dim Gr As Graphics = Nothing

        Select Case m_eGraphicType
            Case GraphicTypeEnum.ObjectType
                Gr = objPanel.CreateGraphics
            Case GraphicTypeEnum.hDCType
                Gr = Graphics.FromHdc(m_hDCPanel)
            Case GraphicTypeEnum.BitMapOnly
                ActionInProg = eActionInProg.TechButtonUpPress
                Exit Sub
        End Select

        objGr.DrawImage(objImages.Image(clsImages.eImage.eImageXPScrollUpPress), TechButtonUp.x, TechButtonUp.y)
        Gr.DrawImage(objBitmap, 0, 0)
        Gr.Dispose()
        ActionInProg = eActionInProg.TechButtonUpPress
    End Sub

    ''' <summary>
    ''' Phase one of a page down; it shows the same pressed down-button image as the one-row scroll.
    ''' </summary>
    Public Sub ActionTechPageDown() Implements iMonthView.ActionTechPageDown
        Dim Gr As Graphics = Nothing

        Select Case m_eGraphicType
            Case GraphicTypeEnum.ObjectType
                Gr = objPanel.CreateGraphics
            Case GraphicTypeEnum.hDCType
                Gr = Graphics.FromHdc(m_hDCPanel)
            Case GraphicTypeEnum.BitMapOnly
                ActionInProg = eActionInProg.TechPageDown
                Exit Sub
        End Select

        objGr.DrawImage(objImages.Image(clsImages.eImage.eImageXPScrollDownPress), TechButtonDown.x, TechButtonDown.y)
        Gr.DrawImage(objBitmap, 0, 0)
        Gr.Dispose()
        ActionInProg = eActionInProg.TechPageDown
    End Sub

    ''' <summary>
    ''' Phase one of a page up, using the pressed up-button image.
    ''' </summary>
    Public Sub ActionTechPageUp() Implements iMonthView.ActionTechPageUp
        Dim Gr As Graphics = Nothing

        Select Case m_eGraphicType
            Case GraphicTypeEnum.ObjectType
                Gr = objPanel.CreateGraphics
            Case GraphicTypeEnum.hDCType
                Gr = Graphics.FromHdc(m_hDCPanel)
            Case GraphicTypeEnum.BitMapOnly
                ActionInProg = eActionInProg.TechPageUp
                Exit Sub
        End Select

        objGr.DrawImage(objImages.Image(clsImages.eImage.eImageXPScrollUpPress), TechButtonUp.x, TechButtonUp.y)
        Gr.DrawImage(objBitmap, 0, 0)
        Gr.Dispose()
        ActionInProg = eActionInProg.TechPageUp
    End Sub

    ''' <summary>
    ''' Records an animation as pending so ActionComplete returns True without redrawing.
    ''' </summary>
    Public Sub ActionAnimating() Implements iMonthView.ActionAnimating
        ActionInProg = eActionInProg.Animating
    End Sub

    ''' <summary>
    ''' Phase two: applies the recorded scroll to the expanded cell's TopTech, redraws that cell and
    ''' shows it. It clears the pending action and returns True if one was pending, or False if none
    ''' was.
    ''' </summary>
    Public Function ActionComplete() As Boolean Implements iMonthView.ActionComplete
        Dim iRet As Boolean
        Dim gr As Graphics = Nothing
        Dim iCell As Integer

        If ActionInProg = eActionInProg.TechButtonDownPress Then
            Select Case m_eGraphicType
                Case GraphicTypeEnum.ObjectType
                    gr = objPanel.CreateGraphics
                Case GraphicTypeEnum.hDCType
                    gr = Graphics.FromHdc(m_hDCPanel)
            End Select
            ' The scroll targets the expanded cell; with none expanded this index is -1.
            iCell = CellFromCoord(iX, iY)

            ' Scrolling down by one has no upper limit here; the down button is shown only while
            ' rows remain below.
            aDays(iCell).TopTech += 1
            DrawJobs(True, iCell, iCell)

            Select Case m_eGraphicType
                Case GraphicTypeEnum.ObjectType, GraphicTypeEnum.hDCType
                    gr.DrawImage(objBitmap, 0, 0)
                    gr.Dispose()
            End Select
            iRet = True
        ElseIf ActionInProg = eActionInProg.TechButtonUpPress Then
            Select Case m_eGraphicType
                Case GraphicTypeEnum.ObjectType
                    gr = objPanel.CreateGraphics
                Case GraphicTypeEnum.hDCType
                    gr = Graphics.FromHdc(m_hDCPanel)
            End Select
            iCell = CellFromCoord(iX, iY)

            ' Scrolling up stops at the first entry.
            aDays(iCell).TopTech -= 1
            If aDays(iCell).TopTech < 0 Then
                aDays(iCell).TopTech = 0
            End If
            DrawJobs(True, iCell, iCell)

            Select Case m_eGraphicType
                Case GraphicTypeEnum.ObjectType, GraphicTypeEnum.hDCType
                    gr.DrawImage(objBitmap, 0, 0)
                    gr.Dispose()
            End Select
            iRet = True
        ElseIf ActionInProg = eActionInProg.Animating Then
            iRet = True
        ElseIf ActionInProg = eActionInProg.TechPageDown Then
            Select Case m_eGraphicType
                Case GraphicTypeEnum.ObjectType
                    gr = objPanel.CreateGraphics
                Case GraphicTypeEnum.hDCType
                    gr = Graphics.FromHdc(m_hDCPanel)
            End Select
            iCell = CellFromCoord(iX, iY)

            ' Pages only if entries remain past the jump. With TopTech 0, TechsPerScr 5 and 12
            ' slots (11 entries plus spare), TopTech goes 0, 5, 10 and then stays. TopTech counts
            ' entries and TechsPerScr counts rows, so they match only with one entry per
            ' technician.
            If (aDays(iCell).TopTech + aDays(iCell).TechsPerScr) < aDays(iCell).Avail.Length Then
                aDays(iCell).TopTech += aDays(iCell).TechsPerScr
            End If
            DrawJobs(True, iCell, iCell)

            Select Case m_eGraphicType
                Case GraphicTypeEnum.ObjectType, GraphicTypeEnum.hDCType
                    gr.DrawImage(objBitmap, 0, 0)
                    gr.Dispose()
            End Select
            iRet = True
        ElseIf ActionInProg = eActionInProg.TechPageUp Then
            Select Case m_eGraphicType
                Case GraphicTypeEnum.ObjectType
                    gr = objPanel.CreateGraphics
                Case GraphicTypeEnum.hDCType
                    gr = Graphics.FromHdc(m_hDCPanel)
            End Select
            iCell = CellFromCoord(iX, iY)

            ' Pages back by the first-page row count, never below the first entry.
            If (aDays(iCell).TopTech - aDays(iCell).TechsPerScr) >= 0 Then
                aDays(iCell).TopTech -= aDays(iCell).TechsPerScr
            Else
                aDays(iCell).TopTech = 0
            End If
            If aDays(iCell).TopTech < 0 Then
                aDays(iCell).TopTech = 0
            End If
            DrawJobs(True, iCell, iCell)

            Select Case m_eGraphicType
                Case GraphicTypeEnum.ObjectType, GraphicTypeEnum.hDCType
                    gr.DrawImage(objBitmap, 0, 0)
                    gr.Dispose()
            End Select
            iRet = True
        Else
            iRet = False
        End If

        ' Every call clears the pending action, so a second ActionComplete without a new Action
        ' call returns False.
        ActionInProg = eActionInProg.NoAction

        Return iRet
    End Function

    ''' <summary>
    ''' Redraws only the expanded cell's detail, for example after a selection or mark change, and
    ''' shows it; with no cell expanded it does nothing.
    ''' </summary>
    Public Sub RedrawJobs() Implements iMonthView.RedrawJobs
        Dim gr As Graphics = Nothing

        If iX <> -1 Then
            Select Case m_eGraphicType
                Case GraphicTypeEnum.ObjectType
                    gr = objPanel.CreateGraphics
                Case GraphicTypeEnum.hDCType
                    gr = Graphics.FromHdc(m_hDCPanel)
            End Select
            Dim i As Integer = CellFromCoord(iX, iY)
            DrawJobs(True, i, i)

            Select Case m_eGraphicType
                Case GraphicTypeEnum.ObjectType, GraphicTypeEnum.hDCType
                    gr.DrawImage(objBitmap, 0, 0)
                    gr.Dispose()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Shows, on screen only, a 2-pixel box over the slots a job of this length would cover from
    ''' slot SlotRef on row AvailRef, with a balloon giving the start time. The expanded cell must
    ''' have a laid-out row at AvailRef.
    ''' </summary>
    Public Sub DrawCursorOnTimeSlot(ByVal AvailRef As Integer, ByVal SlotRef As Integer, ByVal Duration As Integer) Implements iMonthView.DrawCursorOnTimeSlot
        Dim iCurX As Integer
        Dim iCurY As Integer
        Dim width As Integer
        Dim height As Integer
        Dim i As Integer
        Dim dAvail As Date
        Dim FromSlot As Integer
        Dim ToSlot As Integer
        Dim Gr As Graphics = Nothing

        ' Uses the same 30-minute minimum as AddJob, so the preview matches the span a saved job
        ' would get.
        If Duration < 30 Then
            Duration = 30
        End If

        i = CellFromCoord(iX, iY)

        ' The row's position comes from the last detailed DrawJobs.
        iCurY = aDays(i).Avail(AvailRef).Y
        height = aDays(i).Avail(AvailRef).height

        ' The start time is the chosen slot's FromTime on the cell's date.
        dAvail = CDate(Format(aDays(i).DateInMonth, "yyyy-MM-dd") & " " & TimeSlots(SlotRef).FromTime)

        ' The slot span comes from CalcSlots, as for stored jobs, and is clipped at midnight.
        CalcSlots(dAvail, Duration, FromSlot, ToSlot)

        iCurX = TimeSlots(FromSlot).X
        width = TimeSlots(ToSlot).X + TimeSlots(ToSlot).Width - iCurX

        Select Case m_eGraphicType
            Case GraphicTypeEnum.ObjectType
                Gr = objPanel.CreateGraphics
            Case GraphicTypeEnum.hDCType
                Gr = Graphics.FromHdc(m_hDCPanel)
        End Select

        ' Copying the clean bitmap first erases the previous cursor, because the cursor is never
        ' drawn into objBitmap.
        Gr.DrawImage(objBitmap, 0, 0)

        Gr.DrawRectangle(pCursor, iCurX, iCurY, width, height)

        ' Moves the origin so the balloon's pointer tip at (12, 28) lands at (iCurX + 4, iCurY +
        ' 6), just inside the cursor box.
        Gr.TranslateTransform(iCurX - 8, iCurY - 22)

        Gr.FillPolygon(bBalloon, ptTimeShowBalloon)

        Gr.DrawPolygon(pBalloon, ptTimeShowBalloon)

        ' Text is at (2, 3) inside the translated balloon, i.e. within the 52 by 19 box.
        Gr.DrawString(TimeSlots(FromSlot).FromTime, fTimeShow, bSlot, 2, 3)

        Gr.TranslateTransform(-(iCurX), -(iCurY - 28))

        Gr.Dispose()
    End Sub

    ''' <summary>
    ''' Maps a start time and a duration in minutes to the first and last slot indexes it touches,
    ''' after clipping to one calendar day. Results are always within 0 to slot count - 1 when slots
    ''' exist.
    ''' </summary>
    Public Sub CalcSlots(ByVal BeginDateTime As Date, ByVal Duration As Long, ByRef FromSlot As Integer, ByRef ToSlot As Integer) Implements iMonthView.CalcSlots
        Dim dEndDateTime As Date
        Dim n As Integer
        Dim d1 As Date
        Dim d2 As Date

        ' A negative duration counts back from the start: the span runs from start + Duration to
        ' one minute before start, clipped to begin no earlier than midnight of that day.
        If Duration < 0 Then
            dEndDateTime = DateAdd(DateInterval.Minute, -1, BeginDateTime)
            BeginDateTime = DateAdd(DateInterval.Minute, Duration, BeginDateTime)
            If BeginDateTime.Date < dEndDateTime.Date Then
                BeginDateTime = CDate(dEndDateTime.Date & " 12:00 AM")
            End If
        Else
            ' The last minute is start + Duration - 1, so 60 minutes from 08:00 ends at 08:59 and
            ' does not touch a slot starting at 09:00. Spans past midnight are cut at 11:59 PM.
            dEndDateTime = DateAdd(DateInterval.Minute, Duration - 1, BeginDateTime)
            If dEndDateTime.Date > BeginDateTime.Date Then
                dEndDateTime = CDate(BeginDateTime.Date & " 11:59 PM")
                Duration = DateDiff(DateInterval.Minute, BeginDateTime, dEndDateTime)
            End If
        End If

        FromSlot = -1
        ToSlot = -1

        ' With ascending slots 08:00-08:30, 08:30-09:00 and 09:00-09:30, a 45-minute span from
        ' 08:40 ends at 09:24. FromSlot is the last slot starting at or before 08:40 (1), and
        ' ToSlot is the first slot ending at or after 09:24 (2), where the scan stops.
        For n = 0 To UBound(TimeSlots) - 1
            d1 = CDate(Format(BeginDateTime, "yyyy-MM-dd") & " " & TimeSlots(n).FromTime)
            d2 = CDate(Format(dEndDateTime, "yyyy-MM-dd") & " " & TimeSlots(n).ToTime)

            If BeginDateTime >= d1 Then
                FromSlot = n
            End If
            If dEndDateTime <= d2 Then
                ToSlot = n
                Exit For
            End If
        Next n

        ' A start before every slot maps to the first slot, and an end after every slot maps to
        ' the last one.
        If FromSlot = -1 Then
            FromSlot = 0
        End If
        If ToSlot = -1 Then
            ToSlot = UBound(TimeSlots) - 1
        End If
    End Sub

    ''' <summary>
    ''' Returns the technician of a row and the start date-time of a slot for a cell index, for
    ''' example after ReturnObject reports a TimeSlot hit.
    ''' </summary>
    Public Sub ReturnTechSlot(ByVal DayRef As Integer, ByVal AvailRef As Integer, ByVal SlotRef As Integer, ByRef TechID As String, ByRef TechName As String, ByRef SlotDateTime As Date) Implements iMonthView.ReturnTechSlot
        With aDays(DayRef)
            TechID = .Avail(AvailRef).TechID
            TechName = .Avail(AvailRef).TechName
            SlotDateTime = CDate(Format(aDays(DayRef).DateInMonth, "yyyy-MM-dd") & " " & TimeSlots(SlotRef).FromTime)
        End With
    End Sub

    ''' <summary>
    ''' Switches to device-context output and sizes the grid bitmap like InitTargetPanel, but
    ''' without the 10-pixel minimum. The handle is stored and used on each later redraw.
    ''' </summary>
    Public Sub TargetPanelHDC(ByVal hDC As IntPtr, ByVal width As Integer, ByVal height As Integer) Implements iMonthView.TargetPanelHDC
        Dim n As Integer

        m_eGraphicType = GraphicTypeEnum.hDCType

        m_hDCPanel = hDC

        m_sizePanel.Width = width
        m_sizePanel.Height = height

        ' The same 300-pixel minimum width and rebuild-on-size-change rule as InitTargetPanel.
        If Not (objGr Is Nothing) Then
            If objBitmap.Width <> m_sizePanel.Width Or objBitmap.Height <> m_sizePanel.Height Then
                objGr.Dispose()
                objBitmap.Dispose()

                Dim iWidth As Integer = m_sizePanel.Width
                If iWidth < 300 Then
                    iWidth = 300
                End If
                objBitmap = New Bitmap(iWidth, m_sizePanel.Height)
                objGr = Graphics.FromImage(objBitmap)
            End If
        Else
            Dim iWidth As Integer = m_sizePanel.Width
            If iWidth < 300 Then
                iWidth = 300
            End If
            objBitmap = New Bitmap(iWidth, m_sizePanel.Height)
            objGr = Graphics.FromImage(objBitmap)
        End If
        ' Scroll positions reset because row capacity depends on the new size.
        For n = 0 To 41
            aDays(n).TopTech = 0
        Next n
    End Sub

    ''' <summary>
    ''' Stores the header handle and rebuilds the header bitmap. It does not change the output mode,
    ''' so the handle is used only when the grid is also in device-context mode.
    ''' </summary>
    Public Sub TargetHeaderPanelHDC(ByVal hDC As IntPtr, ByVal width As Integer, ByVal height As Integer) Implements iMonthView.TargetHeaderPanelHDC
        m_sizeHeader.Width = width
        m_sizeHeader.Height = height
        m_hDCHeader = hDC

        If Not (objHeadGr Is Nothing) Then
            If objHeadBitmap.Width <> m_sizeHeader.Width Or objHeadBitmap.Height <> m_sizeHeader.Height Then
                objHeadGr.Dispose()
                objHeadBitmap.Dispose()

                Dim iWidth As Integer = m_sizeHeader.Width
                If iWidth < 300 Then
                    iWidth = 300
                End If
                objHeadBitmap = New Bitmap(iWidth, m_sizeHeader.Height)
                objHeadGr = Graphics.FromImage(objHeadBitmap)
            End If
        Else
            Dim iWidth As Integer = m_sizeHeader.Width
            If iWidth < 300 Then
                iWidth = 300
            End If
            objHeadBitmap = New Bitmap(iWidth, m_sizeHeader.Height)
            objHeadGr = Graphics.FromImage(objHeadBitmap)
        End If
        objHeadGr.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
    End Sub

    ''' <summary>
    ''' Stores the side handle and rebuilds the side bitmap at exactly the given size; it is used
    ''' only by RefreshCalendar in device-context mode.
    ''' </summary>
    Public Sub TargetSidePanelHDC(ByVal hDC As IntPtr, ByVal width As Integer, ByVal height As Integer) Implements iMonthView.TargetSidePanelHDC
        m_sizeSide.Width = width
        m_sizeSide.Height = height
        m_hDCSide = hDC

        If Not (objSideGr Is Nothing) Then
            If objSideBitmap.Width <> m_sizeSide.Width Or objSideBitmap.Height <> m_sizeSide.Height Then
                objSideGr.Dispose()
                objSideBitmap.Dispose()

                objSideBitmap = New Bitmap(m_sizeSide.Width, m_sizeSide.Height)
                objSideGr = Graphics.FromImage(objSideBitmap)
            End If
        Else
            objSideBitmap = New Bitmap(m_sizeSide.Width, m_sizeSide.Height)
            objSideGr = Graphics.FromImage(objSideBitmap)
        End If
        objSideGr.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
    End Sub

    ''' <summary>
    ''' Turns off the colour mark on every availability entry in all cells; the change shows on the
    ''' next detailed draw.
    ''' </summary>
    Public Sub ClearMarked() Implements iMonthView.ClearMarked
        Dim iTech As Integer
        Dim iCell As Integer

        Try
            For iCell = 0 To 41
                For iTech = 0 To UBound(aDays(iCell).Avail) - 1
                    aDays(iCell).Avail(iTech).ShowMark = False
                Next iTech
            Next iCell

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Marks every entry of the model's technician in all cells, with a colour built from its red,
    ''' green and blue values. Failures are ignored, so entries changed before an error stay marked.
    ''' </summary>
    Public Sub SetMarkedEx(ByVal techColor As TechColorModel)
        Dim iTech As Integer
        Dim iCell As Integer

        Try
            For iCell = 0 To 41
                For iTech = 0 To UBound(aDays(iCell).Avail) - 1
                    If aDays(iCell).Avail(iTech).TechID = techColor.TechID Then
                        aDays(iCell).Avail(iTech).ShowMark = True
                        aDays(iCell).Avail(iTech).MarkColor = Color.FromArgb(techColor.Red, techColor.Green, techColor.Blue)
                    End If
                Next iTech
            Next iCell

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Color is a Win32 colour value, converted with ColorTranslator.FromWin32. Style is stored on
    ''' each entry alongside the colour.
    ''' </summary>
    Public Sub SetMarked(ByVal TechID As String, ByVal Color As Integer, ByVal Style As Integer) Implements iMonthView.SetMarked
        Dim iTech As Integer
        Dim iCell As Integer

        Try
            For iCell = 0 To 41
                For iTech = 0 To UBound(aDays(iCell).Avail) - 1
                    If aDays(iCell).Avail(iTech).TechID = TechID Then
                        aDays(iCell).Avail(iTech).ShowMark = True
                        ' Every entry of the technician gets the mark, so the group's last entry,
                        ' which DrawJobs checks, carries it.
                        aDays(iCell).Avail(iTech).MarkColor = System.Drawing.ColorTranslator.FromWin32(Color)
                        aDays(iCell).Avail(iTech).MarkStyle = Style
                    End If
                Next iTech
            Next iCell

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads or sets the first shown entry of the expanded cell. The getter returns 0 when no cell
    ''' is expanded; the setter does not redraw.
    ''' </summary>
    Public Property TopTech() As Integer Implements iMonthView.TopTech
        Get
            Dim iRet As Integer
            Dim iCell As Integer

            Try
                iCell = CellFromCoord(iX, iY)
                iRet = aDays(iCell).TopTech
            Catch ex As Exception
                iRet = 0
            End Try

            Return iRet
        End Get
        Set(ByVal Value As Integer)
            Dim iCell As Integer

            iCell = CellFromCoord(iX, iY)
            aDays(iCell).TopTech = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads or sets the expanded cell's first-page row count, which PageUp and PageDown step by.
    ''' The getter returns 0 when no cell is expanded.
    ''' </summary>
    Public Property TechsPerScreen() As Integer Implements iMonthView.TechsPerScreen
        Get
            Dim iRet As Integer
            Dim iCell As Integer

            Try
                iCell = CellFromCoord(iX, iY)
                iRet = aDays(iCell).TechsPerScr
            Catch ex As Exception
                iRet = 0
            End Try

            Return iRet
        End Get
        Set(ByVal Value As Integer)
            Dim iCell As Integer

            iCell = CellFromCoord(iX, iY)
            aDays(iCell).TechsPerScr = Value
        End Set
    End Property

End Class
