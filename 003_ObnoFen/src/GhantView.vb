' Keeps a schedule of day and technician rows against a row of time-slot columns, and paints it
' into three off-screen bitmaps: the main grid, the time header and the side panel of names.
' Callers build it in this order: ClearSchedule, then AddTimeSlot and AddRow, then
' AddTechAvailableTime and AddJob; CalcSlots maps a start time and a duration onto inclusive slot
' indices. Rows, TimeSlots and each row's Jobs and Avail arrays keep one spare element at the end
' that the next Add call fills, so loops stop at Length - 2. DrawSchedule stores pixel positions
' back into slots, rows, jobs and availability ranges. ReturnRow, ReturnObject and the cursor
' routines read those positions, so they match the screen only after a draw that follows the last
' layout or scroll change. RefreshSchedule copies the bitmaps either to the target panels or to
' raw device contexts, depending on which target setter was used last.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Drawing.Bitmap
Imports System.Drawing.Graphics

Public Class GhantView
    Implements iGhantView

#Region "member variable"
    ' Constants
    Private Const DAYROWHEIGHT = 20
    ''' <summary>
    ''' Pixel height of a technician row; MaxScroll divides the bitmap height by it to estimate how
    ''' many rows fit.
    ''' </summary>
    Private Const TECHROWHEIGHT = 25

    ' Public variables (arrays)
    Public TimeSlots() As sTimeSlots
    ''' <summary>
    ''' Schedule rows in display order; as with TimeSlots, the last element is the spare that AddRow
    ''' fills.
    ''' </summary>
    Public Rows() As sRows

    ' Private variables
    Private iTopRow As Integer
    ''' <summary>
    ''' Last fully visible row, recomputed by every DrawSchedule; ReturnRow scans only from iTopRow
    ''' to this row.
    ''' </summary>
    Private iBottomRow As Integer
    ''' <summary>
    ''' Index of the slot drawn at pixel 0; slots before it get negative X values so partly hidden
    ''' jobs still line up.
    ''' </summary>
    Private iLeftSlot As Integer
    ''' <summary>
    ''' Last slot that is at least partly visible, found by DrawSchedule when the running slot
    ''' widths pass the bitmap width.
    ''' </summary>
    Private iRightSlot As Integer
    ''' <summary>
    ''' JobID of the highlighted job; ClearSchedule sets it to -1.
    ''' </summary>
    Private iSelID As Integer

    ''' <summary>
    ''' Chooses where RefreshSchedule and the cursor routines paint: the panels' own Graphics or the
    ''' stored hDC handles. TargetPanel sets ObjectType and TargetPanelHDC sets hDCType; until
    ''' either runs, the default value 0 means ObjectType.
    ''' </summary>
    Private m_eGraphicType As GraphicTypeEnum

    ' Resource object
    Private objImages As clsImages

    ' Rendering variables (bitmaps & graphics objects)
    ' Schedule panel
    Private objPanel As System.Windows.Forms.Panel
    ''' <summary>
    ''' Device context for the main grid; read only in hDCType mode.
    ''' </summary>
    Private m_hDCPanel As IntPtr
    ''' <summary>
    ''' Requested main area size; the bitmap may be wider because its width is raised to at least
    ''' 80.
    ''' </summary>
    Private m_sizePanel As Size
    ''' <summary>
    ''' Persistent main bitmap that DrawSchedule paints and RefreshSchedule copies to the screen; it
    ''' is replaced, not resized, when the target size changes.
    ''' </summary>
    Private objBitmap As Bitmap
    Private objGr As Graphics

    ' Time line
    Private objHeader As System.Windows.Forms.Panel
    Private m_hDCHeader As IntPtr
    Private m_sizeHeader As Size
    Private objHeadBitmap As Bitmap
    Private objHeadGr As Graphics

    ' Side panel
    Private objSide As System.Windows.Forms.Panel
    Private m_hDCSide As IntPtr
    Private m_sizeSide As Size
    Private objSideBitmap As Bitmap
    Private objSideGr As Graphics

    ' Brushes
    Private bBackground As Brush
    Private bHeadBackground As Brush
    Private bHeadTime As Brush
    Private bDayBackg As Brush
    Private bDayShadow As Brush
    Private bDay As Brush
    Private bTech As Brush
    Private bAvailTime As Brush
    Private bBalloon As Brush
    Private bSelBackground As Brush
    Private bSelForeground As Brush

    ' Pens
    Private pHeadDarkDark As Pen
    Private pHeadDark As Pen
    Private pHeadLight As Pen
    Private pHeadLightLight As Pen
    Private pSeparator As Pen
    Private pBorder As Pen
    Private pDayBorder As Pen
    Private pJobBorder As Pen
    Private pCursor As Pen
    Private pBalloon As Pen

    ' Fonts
    Private fHeadTime As Font
    Private fDay As Font
    Private fTech As Font
    Private fJob As Font
    Private fTimeShow As Font
    ''' <summary>
    ''' Outline of the time callout: a 61 by 19 box whose tail runs from x 3 to x 12 and comes to a
    ''' point at (12, 28) below the box, filled in the constructor.
    ''' </summary>
    Private ptTimeShowBalloon(6) As PointF
#End Region

#Region "Types"
    ' Time slots (only structures, no methods or properties)
    Public Structure sTimeSlots
        ''' <summary>
        ''' Time-of-day text. CalcSlots and the cursor routines append it to "yyyy-MM-dd " and parse
        ''' the result with CDate, so it must be a time the current culture can read.
        ''' </summary>
        Dim FromTime As String
        Dim ToTime As String
        Dim Caption As String
        ''' <summary>
        ''' Left pixel edge set by DrawSchedule, relative to the slot at iLeftSlot; it is negative
        ''' for slots scrolled off to the left.
        ''' </summary>
        Dim X As Integer
        Dim Width As Integer
        ''' <summary>
        ''' True draws a tall header tick and a full-height grid line before this slot; False draws
        ''' only a short tick.
        ''' </summary>
        Dim Separator As Boolean
    End Structure
    ''' <summary>
    ''' Selects between drawing through a Windows Forms panel and drawing through a raw device
    ''' context handle.
    ''' </summary>
    Private Enum GraphicTypeEnum
        ObjectType
        hDCType
    End Enum
    ' Schedule rows (only structures, no methods or properties)
    '
    ' Set of rows for each day, first is day, then all techs...
    Public Enum eRowType
        eRowTypeDay
        eRowTypeTech
    End Enum
    ''' <summary>
    ''' One job bar in a technician row. FromSlot and ToSlot are inclusive slot indices from
    ''' CalcSlots, and Duration is in minutes. X, Y, width and height are set by DrawSchedule and
    ''' reset to zero while the bar is off screen, and ReturnObject hit-tests against them.
    ''' </summary>
    Public Structure sJob
        Dim JobID As Integer
        Dim ArrayRef As Integer
        Dim Scheduled As DateTime
        Dim Duration As Long
        Dim JobTypeID As Integer
        Dim StatusIcon As clsImages.eImage
        Dim Caption1 As String
        Dim Caption2 As String
        Dim FromSlot As Integer
        Dim ToSlot As Integer
        Dim X As Integer
        Dim Y As Integer
        Dim width As Integer
        Dim height As Integer
        Dim JobBackg As Color
        Dim CrewMember As Boolean
    End Structure
    ''' <summary>
    ''' One display row, either a day band or a technician line. y and h are written by DrawSchedule
    ''' and used by ReturnRow. Jobs and Avail each keep a trailing spare element like the outer
    ''' arrays do.
    ''' </summary>
    Public Structure sRows
        Dim RowType As eRowType
        Dim DateInMonth As DateTime
        Dim TechID As String
        Dim TechName As String
        Dim y As Integer
        Dim h As Integer
        Dim Jobs() As sJob
        Dim Avail() As sTechAvail
        Dim ShowMark As Boolean
        ''' <summary>
        ''' Used only when ShowMark is set; MarkStyle 0 paints a circle and any other value paints a
        ''' square.
        ''' </summary>
        Dim MarkColor As Color          ' Technician color (if rowtype=technician)
        Dim MarkStyle As Integer
        ''' <summary>
        ''' For a technician row, True makes DrawSchedule draw a horizontal line along the row's top
        ''' edge.
        ''' </summary>
        Dim Separator As Boolean
    End Structure
    ''' <summary>
    ''' Range of time in which a technician is available, drawn as a pale green band behind the
    ''' jobs; like sJob, its geometry is reset to zero when it is off screen.
    ''' </summary>
    Public Structure sTechAvail
        Dim BeginTime As String
        Dim Duration As Long
        Dim FromSlot As Integer
        Dim ToSlot As Integer
        Dim X As Integer
        Dim y As Integer
        Dim height As Integer
        Dim width As Integer
    End Structure
    ' Select object type
    Public Enum eObjectType
        NoObject = -1
        Job = 1
        TimeSlot = 2
        Tech = 3
        JobDuration = 4
    End Enum


#End Region

#Region "propiedades"

    ' SelectedID (job)
    Property SelectedID() As Integer Implements iGhantView.SelectedID
        Set(ByVal Value As Integer)
            iSelID = Value
        End Set
        Get
            SelectedID = iSelID
        End Get
    End Property

    ' Target panel property
    ' assigns target panel from Windows
    Public Property TargetPanel() As System.Windows.Forms.Panel Implements iGhantView.TargetPanel
        Get
            TargetPanel = objPanel
        End Get
        Set(ByVal Value As System.Windows.Forms.Panel)
            objPanel = Value
            m_eGraphicType = GraphicTypeEnum.ObjectType
            m_sizePanel.Width = objPanel.Width
            m_sizePanel.Height = objPanel.Height
            Me.InitTargetPanel()
        End Set
    End Property

    ''' <summary>
    ''' Changing the size rebuilds the main bitmap but keeps the current target and drawing mode.
    ''' </summary>
    Public Property TargetSize() As Size Implements iGhantView.TargetSize
        Get
            Return m_sizePanel
        End Get
        Set(ByVal Value As Size)
            m_sizePanel = Value
            Me.InitTargetPanel()
        End Set
    End Property
    ''' <summary>
    ''' Raises each dimension to at least 10 and the bitmap width to at least 80, then creates the
    ''' bitmap only when none exists or its size differs. "a = b = False" evaluates as (a = b) =
    ''' False, meaning "not equal". For example, a 50 by 5 request becomes 50 by 10 and produces an
    ''' 80 by 10 bitmap.
    ''' </summary>
    Private Sub InitTargetPanel()
        If m_sizePanel.Width < 10 Then m_sizePanel.Width = 10
        If m_sizePanel.Height < 10 Then m_sizePanel.Height = 10
        ' The old Graphics and bitmap are disposed before being replaced, so anyone still holding
        ' PersBitmap from before the resize holds a disposed image.
        If objGr IsNot Nothing Then
            If objBitmap.Width = m_sizePanel.Width = False Or objBitmap.Height = m_sizePanel.Height = False Then
                objGr.Dispose()
                objBitmap.Dispose()
                Dim iWidth As Integer = m_sizePanel.Width
                If iWidth < 80 Then iWidth = 80
                objBitmap = New Bitmap(iWidth, m_sizePanel.Height)
                objGr = Graphics.FromImage(objBitmap)
            End If
        Else
            Dim iWidth As Integer = m_sizePanel.Width
            If iWidth < 80 Then iWidth = 80
            objBitmap = New Bitmap(iWidth, m_sizePanel.Height)
            objGr = Graphics.FromImage(objBitmap)
        End If
    End Sub
    ' Target header panel property
    ' assigns target panel from Windows
    Public Property TargetHeaderPanel() As System.Windows.Forms.Panel Implements iGhantView.TargetHeaderPanel
        Get
            TargetHeaderPanel = objHeader
        End Get
        Set(ByVal Value As System.Windows.Forms.Panel)
            objHeader = Value
            m_sizeHeader.Width = objHeader.Width
            m_sizeHeader.Height = objHeader.Height
            Me.InitTargetHeader()
        End Set
    End Property

    Public Property TargetHeaderSize() As Size Implements iGhantView.TargetHeaderSize
        Get
            Return m_sizeHeader
        End Get
        Set(ByVal Value As Size)
            m_sizeHeader = Value
            Me.InitTargetHeader()
        End Set
    End Property
    ''' <summary>
    ''' Same sizing rules as InitTargetPanel, applied to the header bitmap.
    ''' </summary>
    Private Sub InitTargetHeader()
        If m_sizeHeader.Width < 10 Then m_sizeHeader.Width = 10
        If m_sizeHeader.Height < 10 Then m_sizeHeader.Height = 10
        If objHeadGr IsNot Nothing Then
            If objHeadBitmap.Width = m_sizeHeader.Width = False Or objHeadBitmap.Height = m_sizeHeader.Height = False Then
                objHeadGr.Dispose()
                objHeadBitmap.Dispose()
                Dim iWidth As Integer = m_sizeHeader.Width
                If iWidth < 80 Then iWidth = 80
                objHeadBitmap = New Bitmap(iWidth, m_sizeHeader.Height)
                objHeadGr = Graphics.FromImage(objHeadBitmap)
            End If
        Else
            Dim iWidth As Integer = m_sizeHeader.Width
            If iWidth < 80 Then iWidth = 80
            objHeadBitmap = New Bitmap(iWidth, m_sizeHeader.Height)
            objHeadGr = Graphics.FromImage(objHeadBitmap)
        End If
    End Sub

    ' Target side panel property
    ' assigns target panel from Windows
    Public Property TargetSidePanel() As System.Windows.Forms.Panel Implements iGhantView.TargetSidePanel
        Get
            TargetSidePanel = objSide
        End Get
        Set(ByVal Value As System.Windows.Forms.Panel)
            objSide = Value
            m_sizeSide.Width = objSide.Width
            m_sizeSide.Height = objSide.Height
            Me.InitTargetSidePanel()
        End Set
    End Property

    Public Property TargetSidePanelSize() As Size Implements iGhantView.TargetSidePanelSize
        Get
            Return m_sizeSide
        End Get
        Set(ByVal Value As Size)
            m_sizeSide = Value
            Me.InitTargetSidePanel()
        End Set
    End Property
    ''' <summary>
    ''' Same as the other initialisers but with no 80-pixel minimum width, so the side bitmap
    ''' exactly matches the requested size once it is at least 10 by 10.
    ''' </summary>
    Private Sub InitTargetSidePanel()
        If m_sizeSide.Width < 10 Then m_sizeSide.Width = 10
        If m_sizeSide.Height < 10 Then m_sizeSide.Height = 10
        If objSideGr IsNot Nothing Then
            If objSideBitmap.Width = m_sizeSide.Width = False Or objSideBitmap.Height = m_sizeSide.Height = False Then
                objSideGr.Dispose()
                objSideBitmap.Dispose()
                objSideBitmap = New Bitmap(m_sizeSide.Width, m_sizeSide.Height)
                objSideGr = Graphics.FromImage(objSideBitmap)
            End If
        Else
            objSideBitmap = New Bitmap(m_sizeSide.Width, m_sizeSide.Height)
            objSideGr = Graphics.FromImage(objSideBitmap)
        End If
    End Sub

    ' PersBitmap readonly property
    ' returns main rendering persistent bitmap
    Public ReadOnly Property PersBitmap() As Bitmap Implements iGhantView.PersBitmap
        Get
            ' Returns the live bitmap object, which the next DrawSchedule overwrites and the next
            ' resize disposes.
            PersBitmap = objBitmap
        End Get
    End Property
    ' HeaderPersBitmap readonly property
    ' returns header rendering persistent bitmap
    Public ReadOnly Property HeaderPersBitmap() As Bitmap Implements iGhantView.HeaderPersBitmap
        Get
            HeaderPersBitmap = objHeadBitmap
        End Get
    End Property
    ' SidePersBitmap readonly property
    ' returns tech names rendering persistent bitmap
    Public ReadOnly Property SidePersBitMap() As Bitmap Implements iGhantView.SidePersBitMap
        Get
            SidePersBitMap = objSideBitmap
        End Get
    End Property

    ' ImageReourceObj readwrite property
    ' sets/gets the object containing saved images
    Public Property ImageResourceObj() As clsImages Implements iGhantView.ImageResourceObj
        Get
            ImageResourceObj = objImages
        End Get
        Set(ByVal Value As clsImages)
            objImages = Value
        End Set
    End Property

    ' SlotCount readonly property
    ' returns # time slots in control
    Public ReadOnly Property SlotCount() As Integer Implements iGhantView.SlotCount
        Get
            ' With the trailing spare, Length - 2 is the index of the last real slot; for 24 added
            ' slots, Length is 25 and this returns 23.
            SlotCount = TimeSlots.Length - 2
        End Get
    End Property

    ' RightSlot readonly property
    ' returns control's last visible slot
    Public ReadOnly Property RightSlot() As Integer Implements iGhantView.RightSlot
        Get
            RightSlot = iRightSlot
        End Get
    End Property

    ' RowCount readonly property
    ' returns # logical rows to show in control
    Public ReadOnly Property RowCount() As Integer Implements iGhantView.RowCount
        Get
            ' Computed the same way as SlotCount: Length - 2, the index of the last real row.
            RowCount = Rows.Length - 2
        End Get
    End Property

    ' BottomRow readonly property (re-calculated when the schedule is drawn)
    ' returns logical row number, starting with 0 shown in lower row
    Public ReadOnly Property BottomRow() As Integer Implements iGhantView.BottomRow
        Get
            ' Valid only after a DrawSchedule; it is never lower than iTopRow.
            BottomRow = iBottomRow
        End Get
    End Property

    ' TopRow readwrite property
    ' sets/returns logical row number, starting with 0 shown in top row
    Public Property TopRow() As Integer Implements iGhantView.TopRow
        Get
            TopRow = iTopRow
        End Get
        Set(ByVal Value As Integer)
            ' Redraws the bitmap only when the value actually changes. The value is not
            ' range-checked, and DrawSchedule skips all rows when it is past the last real row.
            If iTopRow = Value = False Then
                iTopRow = Value
                DrawSchedule()
            End If
        End Set
    End Property

    ' readonly property
    Public ReadOnly Property MaxScroll() As Integer Implements iGhantView.MaxScroll
        Get
            ' The height is divided as a Double and the result is converted back to Integer with
            ' VB rounding. Example: 41 array elements and a 200-pixel bitmap give 41 - 8 = 33.
            ' Negative results become 0.
            MaxScroll = Rows.Length - (objBitmap.Height / TECHROWHEIGHT)
            If MaxScroll < 0 Then MaxScroll = 0
        End Get
    End Property
    ''' <summary>
    ''' Estimates how far the view can scroll horizontally, treating every column as wide as the
    ''' widest slot. Example: a 26-element array, a widest slot of 40 and a 600-pixel bitmap give 26
    ''' - 15 = 11.
    ''' </summary>
    Public ReadOnly Property MaxHorzScroll() As Integer Implements iGhantView.MaxHorzScroll
        Get
            Dim X As Integer
            Dim MaxWidth As Integer = 0
            Dim MW As Integer
            For X = 0 To TimeSlots.Length - 2
                If TimeSlots(X).Width > MaxWidth Then MaxWidth = TimeSlots(X).Width
            Next
            MW = TimeSlots.Length - (objBitmap.Width / MaxWidth)
            If MW < 0 Then MW = 0
            Return MW
        End Get
    End Property

    ' LeftSlot readwrite property
    ' sets/returns first visible slot number, 0 for first slot (date or first displayed slot)
    Public Property LeftSlot() As Integer Implements iGhantView.LeftSlot
        Get
            LeftSlot = iLeftSlot
        End Get
        Set(ByVal Value As Integer)
            ' Unlike TopRow, this redraws even when the value is unchanged.
            iLeftSlot = Value
            DrawSchedule()
        End Set
    End Property

    ' JobFromSlot readwrite property
    ' sets/gets the time slot number where this particular job starts
    Public Property JobFromSlot(ByVal Row As Integer, ByVal JobRef As Integer) As Integer Implements iGhantView.JobFromSlot
        Get
            ' Reads and writes the stored job directly, with no redraw; a bad Row or JobRef raises
            ' IndexOutOfRangeException.
            JobFromSlot = Rows(Row).Jobs(JobRef).FromSlot
        End Get
        Set(ByVal Value As Integer)
            Rows(Row).Jobs(JobRef).FromSlot = Value
        End Set
    End Property

    ' JobID readwrite property
    ' sets/gets the JobID pointed to by Row and JobRef
    Public Property JobID(ByVal Row As Integer, ByVal JobRef As Integer) As Integer Implements iGhantView.JobID
        Get
            ' Direct accessor for a job's JobID. Changing it also changes which job matches
            ' SelectedID and FindJob.
            JobID = Rows(Row).Jobs(JobRef).JobID
        End Get
        Set(ByVal Value As Integer)
            Rows(Row).Jobs(JobRef).JobID = Value
        End Set
    End Property

    ' ArrayRef readwrite property
    ' sets/gets the index number in the job array pointing to this object
    Public Property ArrayRef(ByVal Row As Integer, ByVal JobRef As Integer) As Integer Implements iGhantView.ArrayRef
        Get
            ' Direct accessor for ArrayRef, a caller-supplied index that this class only stores
            ' and returns.
            ArrayRef = Rows(Row).Jobs(JobRef).ArrayRef
        End Get
        Set(ByVal Value As Integer)
            Rows(Row).Jobs(JobRef).ArrayRef = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Creates the GDI+ brushes, pens and fonts and empty arrays. The bitmaps do not exist until a
    ''' target panel, size or hDC is set, so DrawSchedule exits quietly before then.
    ''' </summary>
    Public Sub New()
        ' Set resources (brushes, pens and fonts) to an initial state
        bBackground = New SolidBrush(Color.WhiteSmoke)
        bHeadTime = New SolidBrush(Color.Black)
        bHeadBackground = New SolidBrush(Color.FromArgb(235, 234, 219))
        bDayBackg = New SolidBrush(Color.LightSteelBlue)
        bDayShadow = New SolidBrush(Color.FromArgb(100, Color.DarkGray))
        bDay = New SolidBrush(Color.Black)
        bTech = New SolidBrush(Color.Black)
        bAvailTime = New SolidBrush(Color.FromArgb(20, Color.Green))
        bBalloon = New SolidBrush(Color.LightYellow)
        bSelBackground = New SolidBrush(Color.FromKnownColor(KnownColor.Highlight))
        bSelForeground = New SolidBrush(Color.FromKnownColor(KnownColor.HighlightText))

        pHeadDarkDark = New Pen(Color.FromArgb(203, 199, 184))
        pHeadDark = New Pen(Color.FromArgb(214, 210, 194))
        pHeadLight = New Pen(Color.FromArgb(226, 222, 205))
        pHeadLightLight = New Pen(Color.White)
        pSeparator = New Pen(Color.DarkGray)
        pBorder = New Pen(Color.DarkGray)
        pDayBorder = New Pen(Color.Black)
        pJobBorder = New Pen(Color.Black)
        pCursor = New Pen(Color.Black, 2)
        pBalloon = New Pen(Color.Black)

        fHeadTime = New Font("Arial", 8)
        fDay = New Font("Arial", 8, FontStyle.Bold)
        fTech = New Font("Arial", 8)
        fJob = New Font("Arial", 8)
        fTimeShow = New Font("Arial", 8)

        ' The seven points trace the callout clockwise from the top-left corner: down the left
        ' side, along the bottom to the tail, down to the tail tip at (12, 28), back up, and along
        ' the bottom to the right side.
        ptTimeShowBalloon(0) = New PointF(0, 0)
        ptTimeShowBalloon(1) = New PointF(0, 19)
        ptTimeShowBalloon(2) = New PointF(3, 19)
        ptTimeShowBalloon(3) = New PointF(12, 28)
        ptTimeShowBalloon(4) = New PointF(12, 19)
        ptTimeShowBalloon(5) = New PointF(61, 19)
        ptTimeShowBalloon(6) = New PointF(61, 0)

        ' Initialize control info
        ClearSchedule()
        ' Scroll positions are reset only here; ClearSchedule leaves them as they are.
        iTopRow = 0
        iLeftSlot = 0
    End Sub

    ' Dispose method (CLOSE) 
    '
    ' Release all resources
    Public Sub Dispose() Implements iGhantView.Dispose
        ' Release brushes
        bBackground.Dispose()
        bHeadTime.Dispose()
        bHeadBackground.Dispose()
        bDayBackg.Dispose()
        bDayShadow.Dispose()
        bDay.Dispose()
        bAvailTime.Dispose()
        bBalloon.Dispose()
        bSelBackground.Dispose()
        bSelForeground.Dispose()

        ' Release pens
        pHeadDarkDark.Dispose()
        pHeadDark.Dispose()
        pHeadLight.Dispose()
        pHeadLightLight.Dispose()
        pSeparator.Dispose()
        pBorder.Dispose()
        pDayBorder.Dispose()
        pJobBorder.Dispose()
        pCursor.Dispose()
        pBalloon.Dispose()

        ' Release fonts
        fHeadTime.Dispose()
        fDay.Dispose()
        fJob.Dispose()
        fTimeShow.Dispose()
    End Sub

    ' FindFirstDateRow method
    '
    ' Searches logical Row by given date, returning logical row number or 0 if not found
    Public Function FindFirstDateRow(ByVal DateToFind As DateTime) As Integer Implements iGhantView.FindFirstDateRow
        ' Compares only the date parts and returns the first row for that date in row order, which
        ' is the day row when rows were added day first. A return of 0 means either that row 0
        ' matched or that nothing matched.
        Dim X As Integer
        For X = 0 To Rows.Length - 2
            If Rows(X).DateInMonth.Date = DateToFind.Date Then Return X
        Next
        Return 0
    End Function

    ' AddTechAvailableTime method
    '
    ' Adds an available time range to every row of the technician whose day matches DayOfWeek
    Public Sub AddTechAvailableTime(ByVal TechID As String, ByVal DayOfWeek As String, ByVal BeginTime As String, _
            ByVal Duration As Long) Implements iGhantView.AddTechAvailableTime

        ' DayOfWeek is compared with Format(date, "ddd"), the current culture's abbreviated day
        ' name, so the caller must pass that same text, such as "Mon" under an English culture.
        Dim X As Integer
        Dim Y As Integer
        Dim tmpD As DateTime

        ' Search day & tech
        For X = 0 To Rows.Length - 2
            ' Every row of that technician on a matching weekday gets the range, including extra
            ' rows that AddJob made for overlapping jobs.
            If Format(Rows(X).DateInMonth, "ddd") = DayOfWeek And Rows(X).TechID = TechID Then
                Y = Rows(X).Avail.Length - 1
                ' Writes into the spare trailing element, then grows the array by one so a new
                ' spare follows.
                With Rows(X).Avail(Y)
                    .BeginTime = BeginTime
                    .Duration = Duration
                    ' Builds a full timestamp from the row's date and the time text, so CalcSlots
                    ' places the range on that row's own day.
                    tmpD = CDate(Format(Rows(X).DateInMonth, "yyyy-MM-dd") & " " & BeginTime)
                    CalcSlots(tmpD, Duration, .FromSlot, .ToSlot)
                End With
                ReDim Preserve Rows(X).Avail(Y + 1)
            End If
        Next
    End Sub

    ' AddJob method
    '
    ' Adds a job to the technician row of the day where it's assigned, splitting
    ' it into the next or previous day when it crosses midnight.
    Public Sub AddJob(ByVal JobID As Integer, ByVal ArrayRef As Integer, ByVal Scheduled As DateTime, _
            ByVal Duration As Long, ByVal TechID As String, ByVal JobTypeID As Integer, _
            ByVal StatusIcon As clsImages.eImage, ByVal Caption1 As String, ByVal Caption2 As String, _
            ByVal JobBackg As Color, ByVal CrewMember As Boolean) Implements iGhantView.AddJob
        ' DateRow and TechRow record whether the job's date has a day row and whether that
        ' technician has a row on that date; both are needed before a new overflow row can be
        ' inserted.
        Dim DateRow As Boolean = False
        Dim TechRow As Boolean = False
        Dim JobAdded As Boolean = False
        Dim CopyR As Integer
        Dim X As Integer
        Dim Y As Integer
        Dim TempDate As DateTime
        Dim FromSlot As Integer
        Dim ToSlot As Integer
        Dim OverLap As Boolean

        ' validate duration
        If Duration < 30 Then Duration = 30

        ' Find from & to slot values
        CalcSlots(Scheduled, Duration, FromSlot, ToSlot)

        ' Scan if job should be added to the very same day and technician
        For X = 0 To Rows.Length - 2
            ' This is a full DateTime comparison against midnight of the scheduled day, so rows
            ' must be added with DateInMonth carrying no time part to match.
            If Rows(X).DateInMonth = Scheduled.Date Then
                ' Date exists?
                If Rows(X).RowType = eRowType.eRowTypeDay Then
                    DateRow = True
                ElseIf Rows(X).RowType = eRowType.eRowTypeTech Then
                    ' Technician exists?
                    If Rows(X).TechID = TechID Then
                        TechRow = True
                        OverLap = False
                        ' Scan if job time and duration is not assigned
                        For Y = 0 To Rows(X).Jobs.Length - 2
                            ' The inclusive test treats sharing even one slot as a clash. Against
                            ' an existing job in slots 4 to 6: a new span 5-5 meets the first
                            ' test, 2-4 meets the second, 6-8 meets the third, and 7-8 meets none.
                            If ((FromSlot >= Rows(X).Jobs(Y).FromSlot And ToSlot <= Rows(X).Jobs(Y).ToSlot) Or _
                                (FromSlot <= Rows(X).Jobs(Y).FromSlot And ToSlot >= Rows(X).Jobs(Y).FromSlot) Or _
                                (FromSlot <= Rows(X).Jobs(Y).ToSlot And ToSlot >= Rows(X).Jobs(Y).ToSlot)) Then
                                OverLap = True
                            End If
                        Next

                        ' If this row clashes, the scan goes on to later rows for the same
                        ' technician and date, so a job lands in the first of that technician's
                        ' rows with room.
                        If OverLap = False Then
                            ' Yes, add job
                            Y = Rows(X).Jobs.Length - 1
                            With Rows(X).Jobs(Y)
                                .JobID = JobID
                                .ArrayRef = ArrayRef
                                .Scheduled = Scheduled
                                .Duration = Duration
                                .JobTypeID = JobTypeID
                                .StatusIcon = StatusIcon
                                .Caption1 = Caption1
                                .Caption2 = Caption2
                                .FromSlot = FromSlot
                                .ToSlot = ToSlot
                                .JobBackg = JobBackg
                                .CrewMember = CrewMember
                            End With
                            ' Grows Jobs so a new spare stays at the end.
                            ReDim Preserve Rows(X).Jobs(Y + 1)
                            JobAdded = True
                            ' Leaves the row scan after the first placement, so a job is never
                            ' placed twice on the same day.
                            Exit For
                        End If
                    End If
                End If
            End If
        Next

        If JobAdded = False Then
            ' Reached when every row of the technician on that date clashes. If the day row or the
            ' technician row is absent, the job is not stored at all.
            If DateRow = True And TechRow = True Then
                ' Date and technician already exist, add row and then job
                For X = Rows.Length - 2 To 0 Step -1
                    If Rows(X).DateInMonth = Scheduled.Date And Rows(X).TechID = TechID Then
                        With Rows(X + 1)
                            .DateInMonth = Scheduled.Date
                            .RowType = eRowType.eRowTypeTech
                            .TechID = TechID
                            .TechName = ""
                            .ShowMark = False
                            ' The new row shares the neighbour's availability array object, so it
                            ' shows the same available time until either array is replaced by a
                            ' ReDim.
                            .Avail = Rows(X).Avail
                            .Separator = False
                            ' Gives the new row its own Jobs array holding this job, plus a spare
                            ' element.
                            ReDim .Jobs(0)
                            With .Jobs(0)
                                .JobID = JobID
                                .ArrayRef = ArrayRef
                                .Scheduled = Scheduled
                                .Duration = Duration
                                .JobTypeID = JobTypeID
                                .StatusIcon = StatusIcon
                                .Caption1 = Caption1
                                .Caption2 = Caption2
                                .FromSlot = FromSlot
                                .ToSlot = ToSlot
                                .JobBackg = JobBackg
                                .CrewMember = CrewMember
                            End With
                            ReDim Preserve .Jobs(1)
                        End With
                        Exit For
                    End If
                    Rows(X + 1) = Rows(X)
                Next

                ' Allocate a new empty row at the end
                CopyR = Rows.Length
                ReDim Preserve Rows(CopyR)
                ReDim Rows(CopyR).Jobs(0)
                ReDim Rows(CopyR).Avail(0)
            End If
        End If

        ' Find if occurs in the past the current day or in future day.
        ' Then repeat again the schedule job time
        TempDate = DateAdd(DateInterval.Minute, Duration - 1, Scheduled)
        If TempDate.Date > Scheduled.Date Then
            ' Move to following day once, we assume <= 24 hours duration
            TempDate = DateAdd(DateInterval.Day, 1, Scheduled)
            ' Converts the date to text in the current culture and parses it back with a time of
            ' 12:00 AM, giving midnight of the next day.
            TempDate = CDate(TempDate.Date & " 12:00 AM")
            ' Subtracts the minutes already shown on the first day. In the 23:00 example, 120 - 60
            ' leaves a 60-minute part starting at midnight.
            Duration = Duration - DateDiff(DateInterval.Minute, Scheduled, TempDate)
            AddJob(JobID, ArrayRef, TempDate, Duration, TechID, JobTypeID, StatusIcon, Caption1, _
                Caption2, JobBackg, CrewMember)
        ElseIf TempDate.Date < Scheduled.Date Then
            ' Move to previous day once, we assume <= 24 hours duration
            TempDate = DateAdd(DateInterval.Day, -1, Scheduled)
            TempDate = CDate(TempDate.Date & " 11:59 PM")
            Duration = Duration - DateDiff(DateInterval.Minute, Scheduled, TempDate)
            AddJob(JobID, ArrayRef, TempDate, Duration, TechID, JobTypeID, StatusIcon, Caption1, _
                Caption2, JobBackg, CrewMember)
        End If
    End Sub

    ' ModifyDuration method
    '
    ' Modifies the job duration calculating fromslot and toslot
    Public Sub ModifyDuration(ByVal Row As Integer, ByVal SlotRef As Integer, ByVal Duration As Integer) Implements iGhantView.ModifyDuration
        ' Changes the job's stored duration and recomputes its slot span from the unchanged start
        ' time; it does not redraw.
        Dim TempBegin As DateTime
        Dim TempFrom As Integer
        Dim TempTo As Integer

        ' Any exception, such as an out-of-range Row or SlotRef, is discarded, and the job is left
        ' as it was.
        Try
            ' Get scheduled info
            TempBegin = Rows(Row).Jobs(SlotRef).Scheduled

            ' New duration
            Rows(Row).Jobs(SlotRef).Duration = Duration

            ' New slots
            CalcSlots(TempBegin, Duration, TempFrom, TempTo)

            ' Save slots
            Rows(Row).Jobs(SlotRef).FromSlot = TempFrom
            Rows(Row).Jobs(SlotRef).ToSlot = TempTo
        Catch ex As Exception
        End Try
    End Sub

    ' AddRow subroutine
    '
    ' Adds a row at the end; a technician row gets a separator unless it follows a day row
    Public Sub AddRow(ByVal RowType As eRowType, ByVal DateInMonth As Date, ByVal TechID As String, ByVal TechName As String) Implements iGhantView.AddRow
        ' Fills the spare trailing row and then adds a new spare, so rows appear in the order they
        ' are added.
        Dim X As Integer

        X = Rows.Length - 1

        With Rows(X)
            ' Assign values
            .RowType = RowType
            .DateInMonth = DateInMonth
            .TechID = TechID
            .TechName = TechName
            .ShowMark = False
            ' Example: adding Day, Tech A, Tech B gives A no separator because it directly follows
            ' its day row, and gives B a separator line above it.
            If RowType = eRowType.eRowTypeTech Then
                If X > 0 Then
                    If Rows(X - 1).RowType = eRowType.eRowTypeDay Then
                        ' Previous row was a day
                        .Separator = False
                    Else
                        ' Previous row was a technician, separate
                        .Separator = True
                    End If
                Else
                    ' Previous row doesn't exist, no separator
                    .Separator = False
                End If
            Else
                ' Day
                .Separator = False
            End If
        End With

        ' Allocate one slot for Jobs and Techavail
        ReDim Rows(X).Avail(0)
        ' Each new row starts with only the spare element in Jobs and in Avail, meaning no jobs
        ' and no availability.
        ReDim Rows(X).Jobs(0)

        ' Allocate another index to Rows
        ReDim Preserve Rows(X + 1)
    End Sub

    ' AddTimeSlot subroutine
    '
    ' Adds a Time slot to array of times to be displayed on columns
    Public Sub AddTimeSlot(ByVal Caption As String, ByVal FromTime As String, ByVal ToTime As String, ByVal Width As Integer, ByVal Separator As Boolean) Implements iGhantView.AddTimeSlot
        ' Slots must be added in time order, because CalcSlots scans them by index and keeps the
        ' last slot whose start is not after the begin time.
        Dim X As Integer

        X = TimeSlots.Length - 1
        With TimeSlots(X)
            .Caption = Caption
            .FromTime = FromTime
            .ToTime = ToTime
            .Width = Width
            .Separator = Separator
        End With
        ' Keeps the trailing spare; captions, times and widths are stored as given.
        ReDim Preserve TimeSlots(X + 1)
    End Sub

    ' ClearSchedule method
    '
    ' Restarts all arrays to initial value (no row, no time slot)
    Public Sub ClearSchedule() Implements iGhantView.ClearSchedule
        ' Restart values
        ReDim TimeSlots(0)
        ReDim Rows(0)

        ' Empty row contains 1 slot of job, no jobs
        ReDim Rows(0).Jobs(0)
        ReDim Rows(0).Avail(0)

        ' -1 means no job is highlighted.
        iSelID = -1
    End Sub

    ' DrawSchedule sub
    '
    ' Only draws on bitmap. here we loop each row (days and techs), we loop in each row each
    ' jobs, etc....
    Public Sub DrawSchedule() Implements iGhantView.DrawSchedule
        ' Repaints all three bitmaps in passes: background, slot columns and header captions, the
        ' current-day label on the side panel, then rows with their availability and jobs, and
        ' finally the header bevel. Each pass stores the positions that hit-testing uses later.
        Dim X As Integer
        Dim R As Integer
        Dim J As Integer
        Dim XHead As Integer
        Dim YStart As Integer

        ' Clear back (both bitmaps)
        Try
            objGr.FillRectangle(bBackground, 0, 0, objBitmap.Width, objBitmap.Height)
            objGr.DrawLine(pBorder, 0, 0, 0, objBitmap.Height)
            objHeadGr.FillRectangle(bHeadBackground, 0, 0, m_sizeHeader.Width, m_sizeHeader.Height)

            ' The side bitmap is laid out on the same vertical scale as the header plus the grid:
            ' its row labels are drawn m_sizeHeader.Height lower than the matching grid rows.
            objSideGr.FillRectangle(bHeadBackground, 0, 0, m_sizeSide.Width, m_sizeSide.Height)
        Catch ex As Exception
            Exit Sub
        End Try
        ' Draw from left to right times
        Try
            ' Draw vertical lines
            XHead = 0
            ' Starts by assuming the last slot is visible; the loop lowers this at the first slot
            ' whose right edge passes the bitmap width.
            iRightSlot = TimeSlots.Length - 2
            ' Gives X values to every slot from iLeftSlot to the end, not just the visible ones,
            ' because jobs that end beyond the right edge need their end slot's X.
            For X = iLeftSlot To TimeSlots.Length - 2
                With TimeSlots(X)
                    .X = XHead
                    If .Caption.Length > 0 Then
                        objHeadGr.DrawString(.Caption, fHeadTime, bHeadTime, XHead + 2, _
                            m_sizeHeader.Height - DAYROWHEIGHT)
                    End If
                    ' No tick is drawn at pixel 0 or past the right edge of the bitmap.
                    If XHead > 0 And XHead <= objBitmap.Width Then
                        If .Separator = True Then
                            objHeadGr.DrawLine(pSeparator, XHead, m_sizeHeader.Height - 18, XHead, _
                                m_sizeHeader.Height - 3)
                            objGr.DrawLine(pSeparator, XHead, 1, XHead, objBitmap.Height - 2)
                        Else
                            objHeadGr.DrawLine(pSeparator, XHead, m_sizeHeader.Height - 7, XHead, _
                                m_sizeHeader.Height - 3)
                        End If
                    End If

                    XHead = XHead + .Width
                    ' Find last visible slot
                    If XHead > objBitmap.Width And iRightSlot > X Then
                        If iRightSlot = TimeSlots.Length - 2 Then iRightSlot = X
                    End If
                End With
            Next

            ' Update slot X value for those before left
            XHead = 0
            ' Slots before the left edge get decreasing negative X values. With iLeftSlot 2 and
            ' 40-pixel slots, slot 1 gets -40 and slot 0 gets -80, so a job that starts off screen
            ' is drawn from a negative X and clipped.
            For X = iLeftSlot - 1 To 0 Step -1
                XHead = XHead - TimeSlots(X).Width
                TimeSlots(X).X = XHead
            Next
        Catch ex As Exception
            modUtilsBase.ShowMessageBox("There was an error while drawing the time slots: " & ex.Message, MsgBoxStyle.Critical, "Error")
            Exit Sub
        End Try

        ' All rows after this are laid out downward from this Y, each adding DAYROWHEIGHT or
        ' TECHROWHEIGHT.
        YStart = 1  ' rows start slightly below header

        ' Last row
        iBottomRow = Rows.Length - 2

        ' First, draw the current day in the left
        Try
            ' Labels the area above the side panel's first row with the date of the top visible
            ' row, so the date stays visible after its own day row has scrolled away.
            If iTopRow < Rows.Length - 1 Then
                With Rows(iTopRow)
                    objSideGr.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
                    'Draw pseudo shadow
                    objSideGr.FillRectangle(bDayShadow, 4, YStart + m_sizeHeader.Height - 18, m_sizeSide.Width - 5, 17)
                    ' Draw DAY
                    objSideGr.FillRectangle(bDayBackg, 1, YStart + m_sizeHeader.Height - 21, m_sizeSide.Width - 7, 14)
                    objSideGr.DrawString(Format(.DateInMonth, "ddd") & " " & Format(.DateInMonth, "Short Date"), fDay, _
                        bDay, 1, YStart + m_sizeHeader.Height - 21)
                    objSideGr.DrawRectangle(pDayBorder, 1, YStart + m_sizeHeader.Height - 21, m_sizeSide.Width - 7, 14)
                    objSideGr.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SystemDefault
                End With
            End If
        Catch ex As Exception
            modUtilsBase.ShowMessageBox("There was an error while drawing the current day: " & ex.Message, MsgBoxStyle.Critical, "Error")
            Exit Sub
        End Try

        ' First cycle: R-row, J-Jobs, X-timeslots, 
        Try
            ' Rows above iTopRow are skipped and keep their y and h from an earlier draw;
            ' ReturnRow never looks at them.
            For R = iTopRow To Rows.Length - 2
                With Rows(R)
                    ' A day row is a shaded band with the long date, repeated as a blank band on
                    ' the side panel, and is DAYROWHEIGHT pixels tall.
                    If .RowType = eRowType.eRowTypeDay Then
                        ' DATE
                        Try
                            ' Draw pseudo shadow
                            objGr.FillRectangle(bDayShadow, -1, YStart + 5, objBitmap.Width - 2, 17)
                            ' Draw DAY
                            objGr.FillRectangle(bDayBackg, -1, YStart + 2, objBitmap.Width - 7, 14)
                            objGr.DrawRectangle(pDayBorder, -1, YStart + 2, objBitmap.Width - 7, 14)
                            objGr.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
                            objGr.DrawString(Format(.DateInMonth, "Long Date"), fDay, bDay, 4, YStart + 2)
                            objGr.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SystemDefault
                            ' Side
                            objSideGr.FillRectangle(bDayShadow, 4, YStart + m_sizeHeader.Height + 5, m_sizeSide.Width, 17)
                            objSideGr.FillRectangle(bDayBackg, 1, YStart + m_sizeHeader.Height + 2, m_sizeSide.Width, 14)
                            objSideGr.DrawRectangle(pDayBorder, 1, YStart + m_sizeHeader.Height + 2, m_sizeSide.Width, 14)
                            .y = YStart
                            .h = DAYROWHEIGHT
                            YStart = YStart + DAYROWHEIGHT
                        Catch ex As Exception
                            modUtilsBase.ShowMessageBox("There was an error while drawing the day separator: " & ex.Message, MsgBoxStyle.Critical, "Error")
                            Exit Sub
                        End Try
                    Else
                        ' TECHNICIAN
                        Try
                            ' Draw bullet
                            If .ShowMark Then
                                Dim mColor As New SolidBrush(.MarkColor)
                                If .MarkStyle = 0 Then
                                    objSideGr.FillEllipse(mColor, _
                                        New Rectangle(m_sizeSide.Width - 13, (YStart + m_sizeHeader.Height + 6) - 1, _
                                        11, 11))
                                Else
                                    objSideGr.FillRectangle(mColor, _
                                        New Rectangle(m_sizeSide.Width - 13, (YStart + m_sizeHeader.Height + 6) - 1, _
                                        11, 11))
                                End If
                                mColor.Dispose()
                            End If
                            objSideGr.DrawString(.TechName, fTech, bTech, 2, YStart + m_sizeHeader.Height + 6 - 1)
                            .y = YStart
                            .h = TECHROWHEIGHT
                        Catch ex As Exception
                            modUtilsBase.ShowMessageBox("There was an error while drawing the technician: " & ex.Message, MsgBoxStyle.Critical, "Error")
                            Exit Sub
                        End Try

                        ' Draw available time
                        Try
                            ' A range is drawn only when it overlaps the visible slots
                            ' iLeftSlot..iRightSlot, from its first slot's X to the right edge of
                            ' its last slot.
                            For J = 0 To .Avail.Length - 2
                                With .Avail(J)
                                    If .ToSlot >= iLeftSlot And .FromSlot <= iRightSlot Then
                                        .X = TimeSlots(.FromSlot).X
                                        .width = TimeSlots(.ToSlot).X + TimeSlots(.ToSlot).Width - .X
                                        .y = YStart + 3
                                        .height = TECHROWHEIGHT - 2
                                        objGr.FillRectangle(bAvailTime, .X, .y, .width, .height)
                                    Else
                                        .X = 0
                                        .y = 0
                                        .width = 0
                                        .height = 0
                                    End If
                                End With
                            Next
                        Catch ex As Exception
                            modUtilsBase.ShowMessageBox("There was an error while drawing the available time slots: " & ex.Message, MsgBoxStyle.Critical, "Error")
                            Exit Sub
                        End Try

                        ' Draw technician separator (if needed)
                        Try
                            ' The line runs along the top edge of this row, separating it from the
                            ' previous technician's row.
                            If .Separator Then objGr.DrawLine(pSeparator, 0, .y, objBitmap.Width, .y)
                        Catch ex As Exception
                        End Try

                        ' Draw jobs
                        Try
                            For J = 0 To .Jobs.Length - 2
                                With .Jobs(J)
                                    ' Uses the same visibility test as availability. The bar is 2
                                    ' pixels narrower than its slot span, so adjacent jobs keep a
                                    ' gap.
                                    If .ToSlot >= iLeftSlot And .FromSlot <= iRightSlot Then
                                        .X = TimeSlots(.FromSlot).X
                                        .width = TimeSlots(.ToSlot).X + TimeSlots(.ToSlot).Width - .X - 2
                                        .Y = YStart
                                        .height = TECHROWHEIGHT - 2
                                        Dim rcJob As New Rectangle(.X, .Y, .width, .height)
                                        Dim br As New SolidBrush(.JobBackg)
                                        objGr.FillRectangle(br, rcJob)
                                        br.Dispose()
                                        ' Only the upper half of the selected job is filled with
                                        ' the highlight colour, which is where Caption1 is
                                        ' written.
                                        If .JobID = iSelID Then
                                            objGr.FillRectangle(bSelBackground, .X, .Y, .width, .height \ 2)
                                        End If
                                        ' The crew-member icon takes priority over the status
                                        ' icon. Both are drawn unscaled at the bar's top-left
                                        ' corner, and captions start 17 pixels to the right to
                                        ' leave room for the icon.
                                        If .CrewMember = True Then
                                            objGr.DrawImageUnscaled(objImages.Image(clsImages.eImage.eImageIconEmployee), rcJob)
                                        ElseIf .StatusIcon <> clsImages.eImage.eImageNone Then
                                            objGr.DrawImageUnscaled(objImages.Image(.StatusIcon), rcJob)
                                        End If
                                        ' Dark job colours get white caption text and light ones
                                        ' get black; the selected job's first caption uses the
                                        ' system highlight text colour on its highlight band.
                                        If modUtils.Brightness(.JobBackg) < 130 Then
                                            Dim br2 As New SolidBrush(Color.White)
                                            If .JobID = iSelID Then
                                                objGr.DrawString(.Caption1, fJob, bSelForeground, New RectangleF(CSng(.X + 17), CSng(.Y - 1), CSng(.width - 17), CSng(.height)), New StringFormat(StringFormatFlags.NoWrap))
                                            Else
                                                objGr.DrawString(.Caption1, fJob, br2, New RectangleF(CSng(.X + 17), CSng(.Y - 1), CSng(.width - 17), CSng(.height)), New StringFormat(StringFormatFlags.NoWrap))
                                            End If
                                            objGr.DrawString(.Caption2, fJob, br2, New RectangleF(CSng(.X + 17), CSng(.Y + 9), CSng(.width - 17), CSng(.height - 10)), New StringFormat(StringFormatFlags.NoWrap))
                                        Else
                                            Dim br2 As New SolidBrush(Color.Black)
                                            If .JobID = iSelID Then
                                                objGr.DrawString(.Caption1, fJob, bSelForeground, New RectangleF(CSng(.X + 17), CSng(.Y - 1), CSng(.width - 17), CSng(.height)), New StringFormat(StringFormatFlags.NoWrap))
                                            Else
                                                objGr.DrawString(.Caption1, fJob, br2, New RectangleF(CSng(.X + 17), CSng(.Y - 1), CSng(.width - 17), CSng(.height)), New StringFormat(StringFormatFlags.NoWrap))
                                            End If
                                            objGr.DrawString(.Caption2, fJob, br2, New RectangleF(CSng(.X + 17), CSng(.Y + 9), CSng(.width - 17), CSng(.height - 10)), New StringFormat(StringFormatFlags.NoWrap))
                                        End If
                                        objGr.DrawRectangle(pJobBorder, .X, .Y, .width, .height)
                                        ' When a bar starts at or left of the grid's edge, the
                                        ' grid's left border line is drawn again over it.
                                        If .X <= 0 Then
                                            objGr.DrawLine(pBorder, 0, .Y, 0, .Y + .height)
                                        End If
                                    Else
                                        ' Zero width and height mean ReturnObject can never match
                                        ' this job, because its y test needs a non-empty height.
                                        .X = 0
                                        .Y = 0
                                        .width = 0
                                        .height = 0
                                    End If
                                End With
                            Next
                        Catch ex As Exception
                            modUtilsBase.ShowMessageBox("There was an error while drawing the jobs: " & ex.Message, MsgBoxStyle.Critical, "Error")
                            Exit Sub
                        End Try
                        YStart = YStart + TECHROWHEIGHT
                    End If

                    ' Find if last visible row
                    If YStart > objBitmap.Height And iBottomRow > R Then
                        iBottomRow = R - 1
                        If iBottomRow < iTopRow Then iBottomRow = iTopRow
                        Exit For
                    End If
                End With
            Next
        Catch ex As Exception
            modUtilsBase.ShowMessageBox("There was an error while drawing the rows: " & ex.Message, MsgBoxStyle.Critical, "Error")
            Exit Sub
        End Try
        Try
            ' Draws a frame and four lines one pixel apart along the header's bottom edge, shading
            ' from black to light, giving a bevelled edge.
            objHeadGr.DrawRectangle(pHeadDarkDark, 0, 0, m_sizeHeader.Width - 1, m_sizeHeader.Height - 1)
            objHeadGr.DrawLine(System.Drawing.Pens.Black, 1, m_sizeHeader.Height - 1, m_sizeHeader.Width - 2, m_sizeHeader.Height - 1)
            objHeadGr.DrawLine(pHeadDarkDark, 1, m_sizeHeader.Height - 2, m_sizeHeader.Width - 2, m_sizeHeader.Height - 2)
            objHeadGr.DrawLine(pHeadDark, 1, m_sizeHeader.Height - 3, m_sizeHeader.Width - 2, m_sizeHeader.Height - 3)
            objHeadGr.DrawLine(pHeadLight, 1, m_sizeHeader.Height - 4, m_sizeHeader.Width - 2, m_sizeHeader.Height - 4)
        Catch ex As Exception
            modUtilsBase.ShowMessageBox("There was an error while drawing the border around times: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ' RefreshSchedule method
    '
    ' Refreshes either the Picturebox or Direct hDC (only draw)
    Public Sub RefreshSchedule() Implements iGhantView.RefreshSchedule
        ' GDI+ destination
        Dim objGraphics As Graphics = Nothing
        Dim objHeadGraphics As Graphics = Nothing
        Dim objSideGraphics As Graphics = Nothing

        ' Set destination Graphics object
        Select Case m_eGraphicType
            Case GraphicTypeEnum.ObjectType
                objGraphics = objPanel.CreateGraphics()
                objHeadGraphics = objHeader.CreateGraphics()
                objSideGraphics = objSide.CreateGraphics()
            Case GraphicTypeEnum.hDCType
                objGraphics = Graphics.FromHdc(m_hDCPanel)
                objHeadGraphics = Graphics.FromHdc(m_hDCHeader)
                objSideGraphics = Graphics.FromHdc(m_hDCSide)
        End Select

        ' draw the object (persistent bitmap)
        DrawSchedule()

        ' Draw to screen
        objGraphics.DrawImage(objBitmap, 0, 0)
        objHeadGraphics.DrawImage(objHeadBitmap, 0, 0)
        objSideGraphics.DrawImage(objSideBitmap, 0, 0)

        ' Release graphic (GDI+) resource, Image(s) remained in Bitmap object(s)
        objGraphics.Dispose()
        objHeadGraphics.Dispose()
        objSideGraphics.Dispose()
    End Sub

    ' CalcSlots method
    '
    ' Returns slot numbers for begin date time and duration in minutes. Slots are FromSlot and ToSlot
    Public Sub CalcSlots(ByVal BeginDateTime As DateTime, ByVal Duration As Long, _
            ByRef FromSlot As Integer, ByRef ToSlot As Integer) Implements iGhantView.CalcSlots
        ' Turns a start time and a signed duration in minutes into inclusive FromSlot and ToSlot
        ' indices, limited to a single calendar day.
        Dim EndDateTime As DateTime
        Dim X As Integer
        Dim FromTime As DateTime
        Dim ToTime As DateTime


        ' A negative duration counts backwards. The span ends one minute before BeginDateTime and
        ' starts Duration minutes earlier, but not before midnight of the end's day. Example:
        ' 00:30 with -60 gives 00:00 to 00:29.
        If Duration < 0 Then
            EndDateTime = DateAdd(DateInterval.Minute, -1, BeginDateTime)
            BeginDateTime = DateAdd(DateInterval.Minute, Duration, BeginDateTime)
            If BeginDateTime.Date < EndDateTime.Date Then
                BeginDateTime = CDate(EndDateTime.Date & " 12:00 AM")
            End If
        Else
            ' Calc end time
            EndDateTime = DateAdd(DateInterval.Minute, Duration - 1, BeginDateTime)
            If EndDateTime.Date > BeginDateTime.Date Then
                EndDateTime = CDate(BeginDateTime.Date & " 11:59 PM")
                Duration = DateDiff(DateInterval.Minute, BeginDateTime, EndDateTime)
            End If
        End If

        FromSlot = -1
        ToSlot = -1

        ' Slot boundaries are rebuilt on the span's own dates, so the slots are treated as a
        ' pattern that repeats every day.
        For X = 0 To TimeSlots.Length - 2
            FromTime = CDate(Format(BeginDateTime, "yyyy-MM-dd") & " " & TimeSlots(X).FromTime)
            ToTime = CDate(Format(EndDateTime, "yyyy-MM-dd") & " " & TimeSlots(X).ToTime)
            ' Find slot if first fromslot lower than slot #
            If BeginDateTime >= FromTime Then
                FromSlot = X
            End If
            ' Stops at the first slot whose end time is at or after the span's end. Example, with
            ' hourly slots from 08:00: 09:15 to 10:14 gives FromSlot 1 and ToSlot 2.
            If EndDateTime <= ToTime Then
                ToSlot = X
                Exit For
            End If
        Next
        ' A span starting before every slot is given slot 0, and a span ending after every slot is
        ' given the last real slot.
        If FromSlot = -1 Then FromSlot = 0
        If ToSlot = -1 Then ToSlot = TimeSlots.Length - 2
    End Sub

    ' DrawCursorOnTimeSlot
    '
    ' Draws a rectangle around the time slot where resides the screen location.
    Public Sub DrawCursorOnTimeSlot(ByVal Row As Integer, ByVal SlotRef As Integer, ByVal Duration As Integer) Implements iGhantView.DrawCursorOnTimeSlot
        ' Shows where a job of the given duration would sit if dropped on slot SlotRef of a row,
        ' using the row's y and h and the slots' X values from the last draw.
        Dim iX As Integer
        Dim iY As Integer
        Dim W As Integer
        Dim H As Integer
        Dim EndDate As DateTime
        Dim FromSlot As Integer
        Dim ToSlot As Integer
        Dim objGraphics As Graphics = Nothing

        ' Validate
        If Duration < 30 Then Duration = 30

        ' Find Y and H from row
        iY = Rows(Row).y
        H = Rows(Row).h

        ' Find X and W from timeslot
        EndDate = CDate(Format(Rows(Row).DateInMonth, "yyyy-MM-dd") & " " & TimeSlots(SlotRef).FromTime)
        CalcSlots(EndDate, Duration, FromSlot, ToSlot)

        iX = TimeSlots(FromSlot).X ' sTimeSlots.X
        W = TimeSlots(ToSlot).X + TimeSlots(ToSlot).Width - iX

        ' Repaint, bitmap will be copied to the screen
        Select Case m_eGraphicType
            Case GraphicTypeEnum.ObjectType
                objGraphics = objPanel.CreateGraphics()
            Case GraphicTypeEnum.hDCType
                objGraphics = Graphics.FromHdc(m_hDCPanel)
        End Select

        ' draw object again
        objGraphics.DrawImage(objBitmap, 0, 0)
        ' draw cursor
        objGraphics.DrawRectangle(pCursor, iX + 1, iY + 1, W - 3, H - 3)

        ' Draw Balloon
        objGraphics.TranslateTransform(iX + 2, iY - 22)
        objGraphics.FillPolygon(bBalloon, ptTimeShowBalloon)
        objGraphics.DrawPolygon(pBalloon, ptTimeShowBalloon)
        objGraphics.DrawString(TimeSlots(FromSlot).FromTime, fTimeShow, Brushes.Black, 2, 3)

        ' release resources
        objGraphics.Dispose()
    End Sub

    ' ReturnTechSlot method
    '
    ' Returns tech ID, tech names and slot datetime for the given row and time slot
    Public Sub ReturnTechSlot(ByVal Row As Integer, ByVal SlotRef As Integer, _
            ByRef TechID As String, ByRef TechName As String, ByRef SlotDateTime As DateTime) Implements iGhantView.ReturnTechSlot
        ' Gives the row's technician and the start moment of slot SlotRef on the row's date. Day
        ' rows return whatever TechID and TechName AddRow was given for them.
        With Rows(Row)
            TechID = .TechID
            TechName = .TechName
            SlotDateTime = CDate(Format(Rows(Row).DateInMonth, "yyyy-MM-dd") & " " & TimeSlots(SlotRef).FromTime)
        End With
    End Sub

    ''' <summary>
    ''' Hit-tests a pixel in the grid. It first finds the row by y. In a technician row it then
    ''' checks each job's resize strip and body, if requested, and then the slot columns. A
    ''' technician row with no match gives Tech, and day rows and misses give NoObject.
    ''' </summary>
    Public Sub ReturnObject(ByVal x As Integer, ByVal y As Integer, _
            ByVal IncludeJobSearch As Boolean, ByRef ObjectType As eObjectType, _
            ByRef RowRet As Integer, ByRef ObjRef As Integer) Implements iGhantView.ReturnObject
        Dim W As Integer
        Try
            ' ObjRef stays 0 unless a job or slot is found.
            ObjRef = 0

            ' First, return current row (looking at y value)
            RowRet = ReturnRow(x, y)

            ' Define object type
            ObjectType = eObjectType.NoObject

            ' Validate
            If RowRet = -1 Then Exit Sub

            With Rows(RowRet)
                If .RowType = eRowType.eRowTypeTech Then
                    If (IncludeJobSearch = True) Then
                        ' Search job now
                        For W = 0 To .Jobs.Length - 2
                            ' The resize strip runs from 5 pixels inside to 2 pixels past the
                            ' right edge. For a job at X 100 with width 60, x 155 to 162 gives
                            ' JobDuration and x 100 to 154 gives Job. The strip is tested first so
                            ' that it wins where the two overlap.
                            If x >= .Jobs(W).X + .Jobs(W).width - 5 And _
                                x <= .Jobs(W).X + .Jobs(W).width + 2 And _
                                y >= .Jobs(W).Y And y < .Jobs(W).Y + .Jobs(W).height Then
                                ObjectType = eObjectType.JobDuration
                                ObjRef = W
                                Exit Sub
                            End If
                            If x >= .Jobs(W).X And x <= .Jobs(W).X + .Jobs(W).width And _
                                y >= .Jobs(W).Y And y < .Jobs(W).Y + .Jobs(W).height Then
                                ObjectType = eObjectType.Job
                                ObjRef = W
                                Exit Sub
                            End If
                        Next
                    End If
                    ' Slot ranges include both edges, so a pixel on the border of two slots
                    ' matches the lower-numbered slot first. Slots left of iLeftSlot have negative
                    ' X values and cannot match a non-negative x.
                    For W = 0 To TimeSlots.Length - 2
                        If x >= TimeSlots(W).X And x <= TimeSlots(W).X + TimeSlots(W).Width Then
                            ' Time slot found
                            ObjectType = eObjectType.TimeSlot
                            ObjRef = W
                            Exit Sub
                        End If
                    Next
                    ' It's a tech...
                    ObjectType = eObjectType.Tech
                End If
            End With
        Catch ex As Exception
            ' Any failure while testing, such as an out-of-range row, is reported as NoObject.
            ObjectType = eObjectType.NoObject
        End Try
    End Sub

    ' TargetPanelHDC sub
    '
    ' Sets target panel as hDC (used for I.E.)
    Public Sub TargetPanelHDC(ByVal hDC As IntPtr, ByVal width As Integer, ByVal height As Integer) Implements iGhantView.TargetPanelHDC
        ' Save the type of graphics object
        m_eGraphicType = GraphicTypeEnum.hDCType
        m_hDCPanel = hDC
        m_sizePanel.Width = width
        m_sizePanel.Height = height
        If objGr IsNot Nothing Then
            If objBitmap.Width = m_sizePanel.Width = False Or objBitmap.Height = m_sizePanel.Height = False Then
                objGr.Dispose()
                objBitmap.Dispose()
                Dim iWidth As Integer = m_sizePanel.Width
                If iWidth < 80 Then iWidth = 80
                objBitmap = New Bitmap(iWidth, m_sizePanel.Height)
                objGr = Graphics.FromImage(objBitmap)
            End If
        Else
            Dim iWidth As Integer = m_sizePanel.Width
            If iWidth < 80 Then iWidth = 80
            objBitmap = New Bitmap(iWidth, m_sizePanel.Height)
            objGr = Graphics.FromImage(objBitmap)
        End If
    End Sub

    ''' <summary>
    ''' Stores the header's device context and rebuilds the header bitmap at the given size, with a
    ''' minimum width of 80, without changing the drawing mode.
    ''' </summary>
    Public Sub TargetHeaderPanelHDC(ByVal hDC As IntPtr, ByVal width As Integer, ByVal height As Integer) Implements iGhantView.TargetHeaderPanelHDC
        m_sizeHeader.Width = width
        m_sizeHeader.Height = height
        m_hDCHeader = hDC
        If objHeadGr IsNot Nothing Then
            If objHeadBitmap.Width = m_sizeHeader.Width = False Or objHeadBitmap.Height = m_sizeHeader.Height = False Then
                objHeadGr.Dispose()
                objHeadBitmap.Dispose()
                Dim iWidth As Integer = m_sizeHeader.Width
                If iWidth < 80 Then iWidth = 80
                objHeadBitmap = New Bitmap(iWidth, m_sizeHeader.Height)
                objHeadGr = Graphics.FromImage(objHeadBitmap)
            End If
        Else
            Dim iWidth As Integer = m_sizeHeader.Width
            If iWidth < 80 Then iWidth = 80
            objHeadBitmap = New Bitmap(iWidth, m_sizeHeader.Height)
            objHeadGr = Graphics.FromImage(objHeadBitmap)
        End If
    End Sub

    ''' <summary>
    ''' Stores the side panel's device context and rebuilds its bitmap at exactly the given size
    ''' when the size differs.
    ''' </summary>
    Public Sub TargetSidePanelHDC(ByVal hDC As IntPtr, ByVal width As Integer, ByVal height As Integer) Implements iGhantView.TargetSidePanelHDC
        m_sizeSide.Width = width
        m_sizeSide.Height = height
        m_hDCSide = hDC
        If objSideGr IsNot Nothing Then
            If objSideBitmap.Width = m_sizeSide.Width = False Or objSideBitmap.Height = m_sizeSide.Height = False Then
                objSideGr.Dispose()
                objSideBitmap.Dispose()
                objSideBitmap = New Bitmap(m_sizeSide.Width, m_sizeSide.Height)
                objSideGr = Graphics.FromImage(objSideBitmap)
            End If
        Else
            objSideBitmap = New Bitmap(m_sizeSide.Width, m_sizeSide.Height)
            objSideGr = Graphics.FromImage(objSideBitmap)
        End If
    End Sub

    ' ReturnRow method
    '
    ' Return the visible row occupied by the location specified by y parameter
    ' In: y value (x not used)
    ' Out: row number, -1 if not found
    Public Function ReturnRow(ByVal x As Integer, ByVal y As Integer) As Integer Implements iGhantView.ReturnRow
        ' Rows are half-open ranges: a day row at y 1 with h 20 covers 1 to 20, and the next row
        ' starts at 21. A y between rows or past iBottomRow gives -1.
        Dim R As Integer

        ' search for row top or top+height >= Y
        For R = iTopRow To iBottomRow
            With Rows(R)
                If y >= .y And y < .y + .h Then Return R
            End With
        Next
        Return -1
    End Function

    ' DrawCursorDurationDrag method
    '
    ' Draws a cursor band from the left to the bar where cursor lies
    ' In: Job value (and pointed row)
    ' Out: returns duration in minutes from the job start to the end of the pointed slot
    Function DrawCursorDurationDrag(ByVal JobID As Integer, ByVal Row As Integer, ByVal SlotRef As Integer, ByVal x As Integer, ByVal y As Integer) As Integer Implements iGhantView.DrawCursorDurationDrag
        ' Draws a resize preview while dragging a job's right edge and returns the job's new
        ' duration in minutes, measured from the job's Scheduled start.
        Dim X2 As Integer
        Dim W As Integer
        Dim Duration As Integer
        Dim H As Integer
        Dim RowRet As Integer
        Dim ObjectType As eObjectType
        Dim OrigEnd As DateTime
        Dim StartSlot As Integer
        Dim iSlot As Integer
        Dim End2 As DateTime
        ' Draws from first scheduled time to Slotref.fromtime if left or to
        ' slotref.totime if right.....
        ' Startx and StartY are the selected job.

        Dim objGraphics As Graphics = Nothing
        Dim origX As Integer = x
        Dim origY As Integer = y
        Dim JRow As Integer
        Dim JobRef As Integer

        ' JRow is the job's row. Pointing at a different row at or below it stands for extending
        ' the job to the end of that row's day.
        FindJob(JobID, JRow, JobRef)

        ' Make sure we don't get JOB selected.
        Call ReturnObject(x, y, False, ObjectType, RowRet, W)
        ' For that case, x is moved to the last pixel of the last slot, so the preview spans to
        ' the end of the day. A pointer outside all rows gives RowRet -1, which never passes this
        ' test.
        If RowRet <> Row And RowRet >= JRow Then
            x = TimeSlots(TimeSlots.Length - 2).X + TimeSlots(TimeSlots.Length - 2).Width - 1
        End If
        y = Rows(Row).y
        H = Rows(Row).h
        StartSlot = SlotRef
        iSlot = 0
        ' Finds the slot under x. When no slot contains x, iSlot stays 0 and is then raised to
        ' StartSlot, so the band never ends left of where the job starts.
        For W = 0 To TimeSlots.Length - 2
            If x >= TimeSlots(W).X And x <= TimeSlots(W).X + TimeSlots(W).Width Then iSlot = W : Exit For
        Next W

        If iSlot < StartSlot Then iSlot = StartSlot
        x = TimeSlots(StartSlot).X
        X2 = TimeSlots(iSlot).X + TimeSlots(iSlot).Width - x

        ' Repaint, bitmap will be copied to the screen
        Select Case m_eGraphicType
            Case GraphicTypeEnum.ObjectType
                objGraphics = objPanel.CreateGraphics()
            Case GraphicTypeEnum.hDCType
                objGraphics = Graphics.FromHdc(m_hDCPanel)
        End Select

        objGraphics.DrawImage(objBitmap, 0, 0)
        ' When extending into another day, the band is not drawn; a callout near the pointer shows
        ' the target row's weekday name instead.
        If RowRet <> Row And RowRet >= JRow Then
            objGraphics.TranslateTransform(origX - 9, origY - 30)
            objGraphics.FillPolygon(bBalloon, ptTimeShowBalloon)
            objGraphics.DrawPolygon(pBalloon, ptTimeShowBalloon)
            objGraphics.DrawString(Format(Rows(RowRet).DateInMonth, "dddd"), fTimeShow, Brushes.Black, 2, 3)
        Else
            objGraphics.DrawRectangle(pCursor, x + 1, y + 1, X2 - 3, H - 3)
        End If

        objGraphics.Dispose()
        ' Calculate duration (add 1 minute for exact slot time)
        OrigEnd = Rows(JRow).Jobs(JobRef).Scheduled
        If RowRet <> Row And RowRet >= JRow Then
            End2 = CDate(Format(Rows(RowRet).DateInMonth, "yyyy-MM-dd") & " 11:59 PM")
        Else
            ' Uses the pointed slot's end time on the dragged row's date. Example: a start of
            ' 09:00 and a slot ending 10:59 give DateDiff 119, plus 1, which is 120 minutes.
            End2 = CDate(Format(Rows(Row).DateInMonth, "yyyy-MM-dd") & " " & TimeSlots(iSlot).ToTime)
        End If
        Duration = DateDiff(DateInterval.Minute, OrigEnd, End2) + 1

        Return Duration
    End Function

    ' FindJob method
    '
    ' Finds the row and object reference (from row)
    Public Function FindJob(ByVal JobID As Integer, ByRef Row As Integer, ByRef ObjRef As Integer) As Boolean Implements iGhantView.FindJob
        ' Scans rows in order and returns the first job with that JobID. When there is no match,
        ' Row and ObjRef are left unchanged and False is returned.
        Dim R As Integer
        Dim J As Integer

        For R = 0 To Rows.Length - 2
            For J = 0 To Rows(R).Jobs.Length - 2
                If Rows(R).Jobs(J).JobID = JobID Then
                    ' Found, return Row & objectref
                    Row = R
                    ObjRef = J
                    Return True
                End If
            Next
        Next
        Return False
    End Function

    ' ScrollJobIntoView method
    '
    ' Scrolls the vertical (iTopRow) so job is visible, force redraw
    Public Function ScrollJobIntoView(ByVal JobId As Integer) As Boolean Implements iGhantView.ScrollJobIntoView
        ' Moves iTopRow one row at a time and redraws after each step, because only DrawSchedule
        ' recomputes iBottomRow. Example: top 0, bottom 7 and the job in row 10 take three steps.
        ' The bitmap is repainted but not copied to the screen.
        Dim TRow As Integer
        Dim TJob As Integer

        ' Positions to row
        If FindJob(JobId, TRow, TJob) = False Then Return False

        ' Scroll up/down
        Do While TRow < iTopRow Or TRow > iBottomRow
            If TRow < iTopRow Then
                iTopRow = iTopRow - 1
            ElseIf TRow > iBottomRow Then
                iTopRow = iTopRow + 1
            End If
            DrawSchedule()
        Loop
        Return True
    End Function

    ' ClearMarked method
    '
    ' Sets to do not paint marks of technicians...
    Public Sub ClearMarked() Implements iGhantView.ClearMarked
        ' Turns off every row's mark. MarkColor and MarkStyle are kept, and no redraw is made.
        Dim X As Integer
        Try
            For X = 0 To Rows.Length - 2
                Rows(X).ShowMark = False
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Marks every row whose TechID matches, using the model's red, green and blue values.
    ''' MarkStyle is left as it was, so rows never styled get the default 0, a circle.
    ''' </summary>
    Public Sub SetMarkedEx(techColor As SolveTia.Models.TechColorModel) Implements iGhantView.SetMarkedEx
        Dim X As Integer
        Try
            For X = 0 To Rows.Length - 2
                If Rows(X).TechID = techColor.TechID Then
                    Rows(X).ShowMark = True
                    Rows(X).MarkColor = System.Drawing.Color.FromArgb(techColor.Red, techColor.Green, techColor.Blue)
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ' SetMarked method
    '
    ' Sets to paint marks of technicians...
    Public Sub SetMarked(TechID As String, Color As Integer, Style As Integer) Implements iGhantView.SetMarked
        ' Color is read by ColorTranslator.FromWin32 as a Win32 colour value with red in the low
        ' byte. Style 0 paints a circle and any other value paints a square; the change shows only
        ' after the next draw.
        Dim X As Integer
        Try
            For X = 0 To Rows.Length - 2
                If Rows(X).TechID = TechID Then
                    Rows(X).ShowMark = True
                    Rows(X).MarkColor = ColorTranslator.FromWin32(Color)
                    Rows(X).MarkStyle = Style
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
End Class
