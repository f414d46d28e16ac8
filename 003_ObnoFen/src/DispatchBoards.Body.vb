''' <summary>
''' The dispatch board's body: the lists the host fills (Jobs, Techs, Status, Priority), the board
''' settings, and the three views it draws them in. In the dispatch view each assigned technician
''' is a column of his calls in date order and the left pane holds the technicians marked
''' Unassigned (the call queue); the ghant view is a time line of a row per technician per day from
''' CurrentDate to WeeklyEndDate; the month view is a calendar of CurrentDate's month. A click
''' highlights a call (LoadDispatch), a double click recalls or zooms to it, dragging it onto another
''' technician moves it (TransferToTech, or ModifyTechAndStartDate on a time slot), and the context
''' menu changes its status (ModifyStatus), plots the technician's route or zooms the map to it.
''' </summary>
Partial Public Class DispatchBoards

    ''' <summary>
    ''' Width of each assigned technician's column in the dispatch view. Unassigned columns use at
    ''' least this width, or the left pane's width when that is wider.
    ''' </summary>
    Private Const DISPATCH_COLUMN_WIDTH As Integer = 130
    ''' <summary>
    ''' Pixels the mouse must move with the left button down before a press counts as a drag. Within
    ''' this distance, a press stays a selection.
    ''' </summary>
    Private Const DRAG_DISTANCE As Integer = 5

    ''' <summary>
    ''' ArrayRef in Jobs of the highlighted call, or -1 for none. SelectJob compares a new pick
    ''' against it to decide whether to raise CheckToSave.
    ''' </summary>
    Private m_iHighlighted As Integer = -1
    ''' <summary>
    ''' The call pressed with the left button, or -1 for none. MouseUp reads it and clears it.
    ''' </summary>
    Private m_iDragArrayRef As Integer = -1
    Private m_bDragging As Boolean
    Private m_objDragSource As System.Windows.Forms.Panel
    ''' <summary>
    ''' What the context menu acts on, all taken from the last mouse press: the call under it
    ''' (ArrayRef, -1 for none), the technician, and the slot time.
    ''' </summary>
    Private m_iMenuArrayRef As Integer = -1
    Private m_szMenuTechID As String = ""
    Private m_dMenuDate As Date

    Public Sub New()
        InitializeComponent()
        m_objJobs = New JobClass
        m_objTechs = New TechClass
        m_objStatus = New Status
        m_objPriority = New PriorityClass
        ' This links Jobs to the Status list. The Jobs and Status setters repeat the link, so the
        ' pair stays connected whichever one the host replaces.
        m_objJobs.SetStatusObj(m_objStatus)
        m_objDispatch = New DispatchView
        ' A second dispatch view for the left pane, which holds the technicians marked Unassigned.
        m_objUnassign = New DispatchView
        m_objGhant = New GhantView
        m_objMonth = New MonthView
        m_dCurrentDate = Today
        ' The ghant range defaults to seven days: today and the six days after.
        m_dWeeklyEndDate = Today.AddDays(6)
        m_szScheduleFrom = "8:00 AM"
        m_szScheduleTo = "5:00 PM"
        m_iScheduleIncrement = DispatchBoardSetup.eBoardSchedIncrements.Hour
        m_iIncrementSize = DispatchBoardSetup.eBoardZoomLevels.p100
        ' Keeps the left pane's starting width so that Initialize can apply it again.
        m_iHorzSplit = pnlLeft.Width
        SchType = eSchType.eTypeDispath
        m_eDblClickBehavior = eDoubleClickBehavior.eRecall
    End Sub

#Region "Lists"

    Public Property Jobs() As JobClass
        Get
            Return m_objJobs
        End Get
        Set(ByVal Value As JobClass)
            m_objJobs = Value
            ' A new Jobs list is linked to the current Status list. Setting Nothing creates no
            ' link.
            If m_objJobs IsNot Nothing Then m_objJobs.SetStatusObj(m_objStatus)
        End Set
    End Property

    Public Property Techs() As TechClass
        Get
            Return m_objTechs
        End Get
        Set(ByVal Value As TechClass)
            m_objTechs = Value
        End Set
    End Property

    Public Property Status() As Status
        Get
            Return m_objStatus
        End Get
        Set(ByVal Value As Status)
            m_objStatus = Value
            ' Relinks the current Jobs to the new Status list.
            If m_objJobs IsNot Nothing Then m_objJobs.SetStatusObj(m_objStatus)
        End Set
    End Property

    Public Property Priority() As PriorityClass
        Get
            Return m_objPriority
        End Get
        Set(ByVal Value As PriorityClass)
            m_objPriority = Value
        End Set
    End Property

#End Region

#Region "Settings"

    Public ReadOnly Property BoardStyle() As eSchType
        Get
            Return SchType
        End Get
    End Property

    ''' <summary>The first day shown (the day of the dispatch view, the first day of the ghant view, the month of the month view).</summary>
    Public Property CurrentDate() As Date
        Get
            Return m_dCurrentDate
        End Get
        Set(ByVal Value As Date)
            m_dCurrentDate = Value
        End Set
    End Property

    Public Property WeeklyEndDate() As Date
        Get
            Return m_dWeeklyEndDate
        End Get
        Set(ByVal Value As Date)
            m_dWeeklyEndDate = Value
        End Set
    End Property

    Public Property ScheduleFromTime() As String
        Get
            Return m_szScheduleFrom
        End Get
        Set(ByVal Value As String)
            m_szScheduleFrom = Value
        End Set
    End Property

    Public Property ScheduleToTime() As String
        Get
            Return m_szScheduleTo
        End Get
        Set(ByVal Value As String)
            m_szScheduleTo = Value
        End Set
    End Property

    ''' <summary>The time slot of the ghant view: DispatchBoardSetup.eBoardSchedIncrements (0 an hour, 1 half an hour, 2 a quarter).</summary>
    Public Property ScheduleIncrement() As Integer
        Get
            Return m_iScheduleIncrement
        End Get
        Set(ByVal Value As Integer)
            m_iScheduleIncrement = Value
        End Set
    End Property

    ''' <summary>The zoom of the ghant view: DispatchBoardSetup.eBoardZoomLevels (0 100%, 1 150%, 2 200%, 3 300%).</summary>
    Public Property IncrementSize() As Integer
        Get
            Return m_iIncrementSize
        End Get
        Set(ByVal Value As Integer)
            m_iIncrementSize = Value
        End Set
    End Property

    ''' <summary>Width of the left (unassigned) pane.</summary>
    Public Property HorizontalSplit() As Integer
        Get
            ' Returns the pane's live width, which can differ from the last value set.
            Return pnlLeft.Width
        End Get
        Set(ByVal Value As Integer)
            m_iHorzSplit = Value
            ' A value of zero or less is stored but leaves the pane's width unchanged.
            If Value > 0 Then pnlLeft.Width = Value
        End Set
    End Property

    Public Property AutoLoadOnHighlight() As Boolean
        Get
            Return m_bAutoLoadOnHighlight
        End Get
        Set(ByVal Value As Boolean)
            m_bAutoLoadOnHighlight = Value
        End Set
    End Property

    Public Property DoubleClickBehavior() As eDoubleClickBehavior
        Get
            Return m_eDblClickBehavior
        End Get
        Set(ByVal Value As eDoubleClickBehavior)
            m_eDblClickBehavior = Value
        End Set
    End Property

    Public ReadOnly Property VerticalScrollPositionRight() As Integer
        Get
            Return vsAssigned.Value
        End Get
    End Property

    ''' <summary>What the dispatch view's day headers count: calls or hours.</summary>
    Public Sub SetDateDisplayMode(ByVal Mode As DispatchView.eDateDisplayMode)
        ' Both dispatch views get the same mode, so the headers of the two panes count the same
        ' thing.
        m_objDispatch.DateDisplayMode = Mode
        m_objUnassign.DateDisplayMode = Mode
        RedrawBoard()
    End Sub

#End Region

#Region "Start, style and refresh"

    ''' <summary>Connects the views to the board's panels; the host calls it once, before SetBoardStyle.</summary>
    Public Sub Initialize()
        m_objImages = New clsImages
        ' All four views share one image set, and each is set through a late-bound Object.
        For Each v As Object In New Object() {m_objDispatch, m_objUnassign, m_objGhant, m_objMonth}
            v.ImageResourceObj = m_objImages
        Next
        ' The dispatch, ghant and month views all draw into pAssigned and pHeader. Only the view
        ' matching SchType is drawn, and the paint handlers choose its bitmaps.
        m_objDispatch.TargetPanel = pAssigned
        m_objDispatch.TargetHeaderPanel = pHeader
        m_objUnassign.TargetPanel = pUnassigned
        m_objUnassign.TargetHeaderPanel = pUnassignHeader
        m_objGhant.TargetPanel = pAssigned
        m_objGhant.TargetHeaderPanel = pHeader
        m_objGhant.TargetSidePanel = pSidePanel
        m_objMonth.TargetPanel = pAssigned
        m_objMonth.TargetHeaderPanel = pHeader
        ' Applies a HorizontalSplit that the host set before calling Initialize.
        If m_iHorzSplit > 0 Then pnlLeft.Width = m_iHorzSplit
        pAssigned.ContextMenuStrip = cms
        pUnassigned.ContextMenuStrip = cms
        ' Applies the current style so that panel visibility matches it from the start.
        SetBoardStyle(SchType)
    End Sub

    ''' <summary>The host has loaded its lists: from now on the board draws.</summary>
    Public Sub SetInitialized()
        ' Until this flag is set, RedrawBoard, Board_Resize and the paint handlers do nothing. The
        ' board therefore stays blank while the host loads its lists.
        m_Initialized = True
        RedrawBoard()
    End Sub

    Public Sub SetBoardStyle(ByVal Style As eSchType)
        SchType = Style
        Select Case Style
            Case eSchType.eTypeGhant
                ' Only the ghant style shows the side panel. The month style also hides the left
                ' pane and the splitter.
                pSidePanel.Width = SIDE_PANEL_WIDTH_GHANT
                pSidePanel.Visible = True
                pnlLeft.Visible = True
                splBoard.Visible = True
            Case eSchType.eTypeMonth
                pSidePanel.Width = SIDE_PANEL_WIDTH_MONTH
                pSidePanel.Visible = False
                pnlLeft.Visible = False
                splBoard.Visible = False
            Case Else
                pSidePanel.Width = SIDE_PANEL_WIDTH_DISPATCH
                pSidePanel.Visible = False
                pnlLeft.Visible = True
                splBoard.Visible = True
        End Select
        ' A style change returns every scrollbar and view position to the start, so the new view
        ' opens at the top left.
        ResetScrollPositions()
    End Sub

    ''' <summary>Rebuilds the current view from Jobs and Techs and draws it.</summary>
    Public Sub RefreshBoards()
        ' Only the current view is refilled. SetBoardStyle does not refill, so a view switched to
        ' later needs another RefreshBoards before it holds data.
        Select Case SchType
            Case eSchType.eTypeGhant
                FillGhant()
            Case eSchType.eTypeMonth
                FillMonth()
            Case Else
                FillDispatch()
        End Select
        ' Scroll ranges are set after filling, because they are read from the views' MaxScroll
        ' values.
        SetScrollRanges()
        RedrawBoard()
    End Sub

    ''' <summary>Draws the current view again (after a highlight, a mark or a scroll).</summary>
    Public Sub RedrawBoard()
        If Not m_Initialized Then Return
        Try
            ' Panel sizes are pushed to the views before every draw, so the views follow panel
            ' resizes.
            SizeViews()
            Select Case SchType
                Case eSchType.eTypeGhant
                    m_objGhant.DrawSchedule()
                Case eSchType.eTypeMonth
                    m_objMonth.DrawCalendar()
                Case Else
                    m_objDispatch.Draw()
                    m_objUnassign.Draw()
            End Select
        Catch ex As Exception
            ' A drawing error is only written to the debug output. The panels below are still
            ' invalidated and show the bitmaps as they stand.
            Debug.Print("DispatchBoards.RedrawBoard: " & ex.Message)
        End Try
        ' Invalidating makes the paint handlers copy the views' bitmaps onto the panels.
        pAssigned.Invalidate()
        pHeader.Invalidate()
        pSidePanel.Invalidate()
        pUnassigned.Invalidate()
        pUnassignHeader.Invalidate()
    End Sub

    Private Sub SizeViews()
        Select Case SchType
            Case eSchType.eTypeGhant
                m_objGhant.TargetSize = pAssigned.ClientSize
                m_objGhant.TargetHeaderSize = pHeader.ClientSize
                m_objGhant.TargetSidePanelSize = pSidePanel.ClientSize
            Case eSchType.eTypeMonth
                m_objMonth.TargetSize = pAssigned.ClientSize
                m_objMonth.TargetHeaderSize = pHeader.ClientSize
            Case Else
                m_objDispatch.TargetSize = pAssigned.ClientSize
                m_objDispatch.TargetHeaderSize = pHeader.ClientSize
                m_objUnassign.TargetSize = pUnassigned.ClientSize
                m_objUnassign.TargetHeaderSize = pUnassignHeader.ClientSize
        End Select
    End Sub

    ''' <summary>The calls of Jobs in date order (the views add a day header when the date changes).</summary>
    Private Function JobsByDate() As List(Of Integer)
        Dim lst As New List(Of Integer)
        For i As Integer = 0 To m_objJobs.Count - 1
            ' Calls flagged as off board are left out of every view.
            If Not m_objJobs.OffBoard(i) Then lst.Add(i)
        Next
        ' Indexes are sorted by start date. List.Sort is not stable, so calls with the same start
        ' may come in any order.
        lst.Sort(Function(a, b) Date.Compare(m_objJobs.DateStart(a), m_objJobs.DateStart(b)))
        Return lst
    End Function

    Private Function JobIcon(ByVal ArrayRef As Integer) As clsImages.eImage
        ' IconClass reads the current record, so CurrentRecord is moved to this call first. Jobs
        ' is left positioned on ArrayRef afterwards.
        m_objJobs.CurrentRecord = ArrayRef
        Try
            Dim eIcon As clsImages.eImage = m_objJobs.IconClass
            ' A status icon the images do not hold is left off (the view would stop drawing there).
            If eIcon <> clsImages.eImage.eImageNone AndAlso (m_objImages Is Nothing OrElse m_objImages.Image(eIcon) Is Nothing) Then Return clsImages.eImage.eImageNone
            Return eIcon
        Catch ex As Exception
            ' If the icon lookup fails, the call is drawn without an icon and the fill continues.
            Return clsImages.eImage.eImageNone
        End Try
    End Function

    Private Function JobColor(ByVal ArrayRef As Integer) As Color
        ' ColorFromID returns an Object. A colour that is black or fully transparent counts as
        ' none, and the call is drawn in light yellow.
        Dim c As Object = m_objPriority.ColorFromID(m_objJobs.PriorityID(ArrayRef))
        If TypeOf c Is Color AndAlso CType(c, Color) <> Color.Black AndAlso CType(c, Color).A <> 0 Then Return CType(c, Color)
        Return Color.LightYellow
    End Function

    Private Function IsUnassignedTech(ByVal TechID As String) As Boolean
        ' A linear scan of Techs. A call whose technician is not in the list counts as assigned
        ' and goes to the right pane.
        For t As Integer = 0 To m_objTechs.ListCount - 1
            If m_objTechs.ID(t) = TechID Then Return m_objTechs.Unassigned(t)
        Next
        Return False
    End Function

    Private Sub FillDispatch()
        m_objDispatch.ClearSchedule()
        m_objUnassign.ClearSchedule()
        For t As Integer = 0 To m_objTechs.ListCount - 1
            If m_objTechs.Unassigned(t) Then
                ' An unassigned column is at least 130 pixels wide, or wider to fill the pane: a
                ' 200-wide pane gives 200, and a 100-wide pane gives 130.
                m_objUnassign.AddTech(m_objTechs.ID(t), m_objTechs.Name(t), Math.Max(DISPATCH_COLUMN_WIDTH, pUnassigned.ClientSize.Width))
            Else
                m_objDispatch.AddTech(m_objTechs.ID(t), m_objTechs.Name(t), DISPATCH_COLUMN_WIDTH)
            End If
        Next
        For Each i As Integer In JobsByDate()
            ' Each call goes to the pane of its technician. IsUnassignedTech scans Techs once for
            ' every call.
            Dim view As DispatchView = If(IsUnassignedTech(m_objJobs.TechID(i)), m_objUnassign, m_objDispatch)
            view.AddJob(m_objJobs.JobID(i), i, m_objJobs.DateStart(i), m_objJobs.TechID(i), m_objJobs.PriorityID(i), JobIcon(i),
                        m_objJobs.Caption1(i), m_objJobs.Caption2(i), JobColor(i), m_objJobs.CrewMember(i), m_objJobs.Duration(i))
        Next
    End Sub

    ''' <summary>Minutes of a time slot.</summary>
    Private Function SlotMinutes() As Integer
        ' Any unknown value falls back to an hour.
        Select Case m_iScheduleIncrement
            Case DispatchBoardSetup.eBoardSchedIncrements.HalfHour : Return 30
            Case DispatchBoardSetup.eBoardSchedIncrements.QuarterHour : Return 15
            Case Else : Return 60
        End Select
    End Function

    ''' <summary>Pixels of a time slot: 60 at 100%, more at the larger zooms.</summary>
    Private Function SlotWidth() As Integer
        ' Slot width scales from 60 pixels with the zoom: 150% gives 90, 200% gives 120 and 300%
        ' gives 180. Unknown values give 60.
        Select Case m_iIncrementSize
            Case DispatchBoardSetup.eBoardZoomLevels.p150 : Return 90
            Case DispatchBoardSetup.eBoardZoomLevels.p200 : Return 120
            Case DispatchBoardSetup.eBoardZoomLevels.p300 : Return 180
            Case Else : Return 60
        End Select
    End Function

    Private Sub FillGhant()
        Dim iIncrement As Integer = SlotMinutes()
        Dim iWidth As Integer = SlotWidth()
        ' The schedule times are strings read by CDate. A value it cannot read raises an exception
        ' to the caller of RefreshBoards.
        Dim dFrom As Date = CDate(m_szScheduleFrom)
        Dim dTo As Date = CDate(m_szScheduleTo)
        m_objGhant.ClearSchedule()
        Dim dSlot As Date = dFrom
        ' Adds one slot per increment while the slot starts before the end. Hourly slots from 8:00
        ' AM to 5:00 PM give nine, 8:00 AM through 4:00 PM. With an end of 5:15 PM, a tenth slot
        ' runs from 5:00 to 6:00.
        Do While dSlot < dTo
            Dim dNext As Date = dSlot.AddMinutes(iIncrement)
            ' The last argument is True only for slots on the hour, such as 9:00 AM but not 9:30
            ' AM.
            m_objGhant.AddTimeSlot(Format(dSlot, "h:mm tt"), Format(dSlot, "h:mm tt"), Format(dNext, "h:mm tt"), iWidth, dSlot.Minute = 0)
            dSlot = dNext
        Loop
        ' When WeeklyEndDate is before CurrentDate, CurrentDate's day is still shown.
        Dim dLast As Date = If(m_dWeeklyEndDate < m_dCurrentDate, m_dCurrentDate, m_dWeeklyEndDate)
        Dim dDay As Date = m_dCurrentDate.Date
        ' Each day gets a day row followed by one row per technician. Seven days with five
        ' technicians give 7 + 35 = 42 rows.
        Do While dDay <= dLast.Date
            m_objGhant.AddRow(GhantView.eRowType.eRowTypeDay, dDay, "", "")
            For t As Integer = 0 To m_objTechs.ListCount - 1
                m_objGhant.AddRow(GhantView.eRowType.eRowTypeTech, dDay, m_objTechs.ID(t), m_objTechs.Name(t))
            Next
            dDay = dDay.AddDays(1)
        Loop
        For Each i As Integer In JobsByDate()
            m_objGhant.AddJob(m_objJobs.JobID(i), i, m_objJobs.DateStart(i), m_objJobs.Duration(i), m_objJobs.TechID(i), m_objJobs.PriorityID(i), JobIcon(i),
                              m_objJobs.Caption1(i), m_objJobs.Caption2(i), JobColor(i), m_objJobs.CrewMember(i))
        Next
    End Sub

    Private Sub FillMonth()
        ' The month view is only given CurrentDate. Every board call is passed to AddJob,
        ' including calls outside that month.
        m_objMonth.CalendarDate = m_dCurrentDate
        Dim iIncrement As Integer = SlotMinutes()
        Dim dSlot As Date = CDate(m_szScheduleFrom)
        Dim dTo As Date = CDate(m_szScheduleTo)
        Do While dSlot < dTo
            Dim dNext As Date = dSlot.AddMinutes(iIncrement)
            m_objMonth.AddTimeSlot(Format(dSlot, "h:mm tt"), Format(dSlot, "h:mm tt"), Format(dNext, "h:mm tt"))
            dSlot = dNext
        Loop
        For Each i As Integer In JobsByDate()
            ' TechName falls back to the ID itself when the technician is not in Techs.
            m_objMonth.AddJob(m_objJobs.JobID(i), i, m_objJobs.TechID(i), TechName(m_objJobs.TechID(i)), m_objJobs.DateStart(i), m_objJobs.Duration(i), m_objJobs.PriorityID(i), JobColor(i))
        Next
    End Sub

    Private Function TechName(ByVal TechID As String) As String
        For t As Integer = 0 To m_objTechs.ListCount - 1
            If m_objTechs.ID(t) = TechID Then Return m_objTechs.Name(t)
        Next
        Return TechID
    End Function

#End Region

#Region "Scrolling"

    Private Sub SetScrollRanges()
        Try
            Select Case SchType
                Case eSchType.eTypeGhant
                    ' Both maxima are clamped at 0 or above.
                    vsAssigned.Maximum = Math.Max(0, m_objGhant.MaxScroll)
                    hsAssigned.Maximum = Math.Max(0, m_objGhant.MaxHorzScroll)
                Case eSchType.eTypeDispath
                    ' The dispatch views are sized first, so MaxScroll is read against the current
                    ' panel sizes.
                    SizeViews()
                    vsAssigned.Maximum = Math.Max(0, m_objDispatch.MaxScroll)
                    hsAssigned.Maximum = Math.Max(0, m_objDispatch.MaxHorzScroll)
                    vsUnassigned.Maximum = Math.Max(0, m_objUnassign.MaxScroll)
                    hsUnassigned.Maximum = Math.Max(0, m_objUnassign.MaxHorzScroll)
                Case Else
                    ' The month style does not scroll.
                    vsAssigned.Maximum = 0
                    hsAssigned.Maximum = 0
            End Select
        Catch ex As Exception
            Debug.Print("DispatchBoards.SetScrollRanges: " & ex.Message)
        End Try
    End Sub

    Public Sub ResetScrollPositions()
        m_iPrevVSDispatch = 0 : m_iPrevVSGhant = 0 : m_iPrevVSMonth = 0
        m_iPrevHSDispatch = 0 : m_iPrevHSGhant = 0 : m_iPrevHSMonth = 0
        ' Setting a scrollbar's Value raises ValueChanged when the value changes. That handler
        ' passes the value to the current view and redraws.
        vsAssigned.Value = 0
        hsAssigned.Value = 0
        vsUnassigned.Value = 0
        hsUnassigned.Value = 0
        ' The dispatch views are also zeroed directly, because a scrollbar already at 0 raises no
        ' change.
        m_objDispatch.TopRow = 0
        m_objDispatch.LeftColumn = 0
        m_objUnassign.TopRow = 0
    End Sub

    ''' <summary>The ghant view scrolls to today's rows (or CurrentDate's when today is not shown).</summary>
    Public Sub ScrollToCurrentDate()
        If SchType <> eSchType.eTypeGhant Then Return
        Dim iRow As Integer = m_objGhant.FindFirstDateRow(Today)
        ' A result of 0 is treated as today not being on the board, so the view falls back to
        ' CurrentDate's first row.
        If iRow = 0 Then iRow = m_objGhant.FindFirstDateRow(m_dCurrentDate)
        m_objGhant.TopRow = iRow
        ' The scrollbar value is clamped into its range. If the value changes,
        ' vsAssigned_ValueChanged sets TopRow to the clamped row as well.
        vsAssigned.Value = Math.Min(iRow, Math.Max(0, vsAssigned.Maximum))
        RedrawBoard()
    End Sub

    Private Sub vsAssigned_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles vsAssigned.ValueChanged
        Select Case SchType
            Case eSchType.eTypeGhant
                ' The shared vertical bar moves the ghant or the dispatch view. In the month style
                ' it only redraws.
                m_objGhant.TopRow = vsAssigned.Value
            Case eSchType.eTypeDispath
                m_objDispatch.TopRow = vsAssigned.Value
        End Select
        RedrawBoard()
    End Sub

    Private Sub hsAssigned_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsAssigned.ValueChanged
        Select Case SchType
            Case eSchType.eTypeGhant
                m_objGhant.LeftSlot = hsAssigned.Value
            Case eSchType.eTypeDispath
                m_objDispatch.LeftColumn = hsAssigned.Value
        End Select
        RedrawBoard()
    End Sub

    Private Sub vsUnassigned_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles vsUnassigned.ValueChanged
        ' The left pane scrolls independently of the right pane.
        m_objUnassign.TopRow = vsUnassigned.Value
        RedrawBoard()
    End Sub

#End Region

#Region "Highlight and marks"

    ''' <summary>Highlights the call at ArrayRef in Jobs.</summary>
    Public Sub HighlightJob(ByVal ArrayRef As Integer)
        m_iHighlighted = ArrayRef
        ' A value of -1 clears the selection in every view. Otherwise all four views select by
        ' JobID, so each shows the same call.
        Dim iJobID As Integer = If(ArrayRef >= 0, m_objJobs.JobID(ArrayRef), -1)
        m_objDispatch.SelectedID = iJobID
        m_objUnassign.SelectedID = iJobID
        m_objGhant.SelectedID = iJobID
        m_objMonth.SelectedID = iJobID
        RedrawBoard()
    End Sub

    ''' <summary>Scrolls the call with this JobID into view and highlights it.</summary>
    Public Sub SelectJobIntoView(ByVal JobID As Integer)
        Select Case SchType
            Case eSchType.eTypeGhant
                m_objGhant.ScrollJobIntoView(JobID)
            Case eSchType.eTypeDispath
                ' In the dispatch style the call may be in either pane. The unassigned pane is
                ' tried when the right pane does not find it.
                If Not m_objDispatch.ScrollJobIntoView(JobID) Then m_objUnassign.ScrollJobIntoView(JobID)
        End Select
        ' The ArrayRef is found by a linear scan. An ID that is not in Jobs only redraws, and the
        ' highlight is left unchanged.
        For i As Integer = 0 To m_objJobs.Count - 1
            If m_objJobs.JobID(i) = JobID Then
                HighlightJob(i)
                Return
            End If
        Next
        RedrawBoard()
    End Sub

    Public Sub ClearMarked()
        m_objDispatch.ClearMarked()
        m_objUnassign.ClearMarked()
        m_objGhant.ClearMarked()
        m_objMonth.ClearMarked()
    End Sub

    Public Sub SetMarked(ByVal TechID As String, ByVal Color As Integer, ByVal Style As Integer)
        ' The dispatch views receive Style as an image value, while the ghant and month views
        ' receive the raw integer.
        m_objDispatch.SetMarked(TechID, Color, CType(Style, clsImages.eImage))
        m_objUnassign.SetMarked(TechID, Color, CType(Style, clsImages.eImage))
        m_objGhant.SetMarked(TechID, Color, Style)
        m_objMonth.SetMarked(TechID, Color, Style)
    End Sub

    ''' <summary>
    ''' The extended marks go to the dispatch and ghant views, but not to the month view.
    ''' </summary>
    Public Sub SetMarkedEx(ByVal techColor As SolveTia.Models.TechColorModel)
        m_objDispatch.SetMarkedEx(techColor)
        m_objUnassign.SetMarkedEx(techColor)
        m_objGhant.SetMarkedEx(techColor)
    End Sub

    Public Sub HideStatusListPopup()
        cms.Close()
    End Sub

    Public Sub SetFocus()
        pAssigned.Focus()
    End Sub

#End Region

#Region "Painting"

    Private Function CurrentBitmap(ByVal Which As Integer) As Bitmap
        Select Case SchType
            Case eSchType.eTypeGhant
                ' Which selects the bitmap: 0 for the main panel, 1 for the header, and any other
                ' value for the side panel, which only the ghant view has.
                Return If(Which = 0, m_objGhant.PersBitmap, If(Which = 1, m_objGhant.HeaderPersBitmap, m_objGhant.SidePersBitMap))
            Case eSchType.eTypeMonth
                Return If(Which = 0, m_objMonth.PersBitmap, If(Which = 1, m_objMonth.HeaderPersBitmap, Nothing))
            Case Else
                Return If(Which = 0, m_objDispatch.PersBitmap, If(Which = 1, m_objDispatch.HeaderPersBitmap, Nothing))
        End Select
    End Function

    Private Sub DrawBitmap(ByVal g As Graphics, ByVal bmp As Bitmap)
        ' Nothing is drawn before SetInitialized, or while a view has no bitmap yet.
        If m_Initialized AndAlso bmp IsNot Nothing Then g.DrawImage(bmp, 0, 0)
    End Sub

    Private Sub pAssigned_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pAssigned.Paint
        DrawBitmap(e.Graphics, CurrentBitmap(0))
    End Sub

    Private Sub pHeader_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pHeader.Paint
        DrawBitmap(e.Graphics, CurrentBitmap(1))
    End Sub

    Private Sub pSidePanel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pSidePanel.Paint
        DrawBitmap(e.Graphics, CurrentBitmap(2))
    End Sub

    Private Sub pUnassigned_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pUnassigned.Paint
        ' The unassigned pane is painted only in the dispatch style.
        If SchType = eSchType.eTypeDispath Then DrawBitmap(e.Graphics, m_objUnassign.PersBitmap)
    End Sub

    Private Sub pUnassignHeader_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pUnassignHeader.Paint
        If SchType = eSchType.eTypeDispath Then DrawBitmap(e.Graphics, m_objUnassign.HeaderPersBitmap)
    End Sub

    Private Sub Board_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pAssigned.Resize, pUnassigned.Resize, pnlRight.Resize
        ' Resizes that happen before the board is initialized are ignored.
        If m_Initialized Then
            SetScrollRanges()
            RedrawBoard()
        End If
    End Sub

#End Region

#Region "Mouse"

    ''' <summary>The call under a point of a board panel: its ArrayRef in Jobs (-1 for none), the technician and the time there.</summary>
    Private Function HitTest(ByVal pnl As System.Windows.Forms.Panel, ByVal x As Integer, ByVal y As Integer, ByRef TechID As String, ByRef SlotTime As Date) As Integer
        ' The out values start empty. A miss therefore returns no technician and Date.MinValue,
        ' which MouseUp and the context menu read as no slot time.
        TechID = ""
        SlotTime = Date.MinValue
        Try
            Select Case SchType
                Case eSchType.eTypeGhant
                    Dim eType As GhantView.eObjectType
                    Dim iRow, iRef As Integer
                    m_objGhant.ReturnObject(x, y, True, eType, iRow, iRef)
                    Dim szName As String = ""
                    If eType = GhantView.eObjectType.Job Then
                        ' Hitting a call returns its ArrayRef and leaves TechID empty. Only an
                        ' empty time slot yields a technician and a time.
                        Return m_objGhant.ArrayRef(iRow, iRef)
                    ElseIf eType = GhantView.eObjectType.TimeSlot Then
                        m_objGhant.ReturnTechSlot(iRow, iRef, TechID, szName, SlotTime)
                    End If
                Case eSchType.eTypeMonth
                    ' The month view has no hit test, so no call can be picked, dragged or given a
                    ' menu there.
                    Return -1
                Case Else
                    Dim view As DispatchView = If(pnl Is pUnassigned, m_objUnassign, m_objDispatch)
                    Dim eType As DispatchView.eObjectType
                    Dim iCol, iRef As Integer
                    view.ReturnObject(x, y, True, eType, iCol, iRef)
                    ' TechID comes from the column index even when no call was hit. A drop on a
                    ' column's empty space can therefore still move the call.
                    If iCol >= 0 AndAlso iCol < view.ColumnCount Then TechID = view.TechID(iCol)
                    If eType = DispatchView.eObjectType.Job Then Return view.ArrayRef(iCol, iRef)
            End Select
        Catch ex As Exception
            ' An error during the hit test counts as a miss.
            Debug.Print("DispatchBoards.HitTest: " & ex.Message)
        End Try
        Return -1
    End Function

    Private Sub Board_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pAssigned.MouseDown, pUnassigned.MouseDown
        Dim pnl As System.Windows.Forms.Panel = CType(sender, System.Windows.Forms.Panel)
        Dim szTech As String = ""
        Dim dSlot As Date
        Dim iRef As Integer = HitTest(pnl, e.X, e.Y, szTech, dSlot)
        ' The press point is the origin that MouseMove measures the drag distance from.
        m_ptMouseStartPos = e.Location
        m_objDragSource = pnl
        m_bDragging = False
        ' Only a left press can start a drag. A right press still records the call for the context
        ' menu.
        m_iDragArrayRef = If(e.Button = MouseButtons.Left, iRef, -1)
        m_iMenuArrayRef = iRef
        m_szMenuTechID = szTech
        m_dMenuDate = dSlot
        ' Selection happens on the press, so the call is highlighted before any drag or menu.
        If iRef >= 0 Then SelectJob(iRef)
    End Sub

    ''' <summary>A call picked on the board: highlighted, and handed to the host to show.</summary>
    Private Sub SelectJob(ByVal ArrayRef As Integer)
        Dim bCanLeave As Boolean = True
        ' CheckToSave is raised only when the pick changes. A handler that sets the flag to False
        ' keeps the old highlight, and nothing is loaded.
        If ArrayRef <> m_iHighlighted Then RaiseEvent CheckToSave(bCanLeave)
        If Not bCanLeave Then Return
        HighlightJob(ArrayRef)
        RaiseEvent LoadDispatch(m_objJobs.JobID(ArrayRef), m_objJobs.LineID(ArrayRef))
    End Sub

    Private Sub Board_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pAssigned.MouseMove, pUnassigned.MouseMove
        ' Every move is passed to the host, whether or not a drag is under way.
        RaiseEvent MouseMoved(sender, e)
        If m_iDragArrayRef >= 0 AndAlso e.Button = MouseButtons.Left AndAlso Not m_bDragging Then
            ' A drag begins once the mouse moves more than 5 pixels from the press on either axis.
            ' For example, 6 pixels right and 0 down starts one, and 5 and 5 does not.
            If Math.Abs(e.X - m_ptMouseStartPos.X) > DRAG_DISTANCE OrElse Math.Abs(e.Y - m_ptMouseStartPos.Y) > DRAG_DISTANCE Then
                m_bDragging = True
                CType(sender, Control).Cursor = Cursors.SizeAll
            End If
        End If
    End Sub

    ''' <summary>A call dropped on another technician (or time) is moved there through the host.</summary>
    Private Sub Board_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pAssigned.MouseUp, pUnassigned.MouseUp
        CType(sender, Control).Cursor = Cursors.Hand
        ' A plain click ends here and clears the pressed call.
        If Not m_bDragging OrElse m_iDragArrayRef < 0 Then
            m_iDragArrayRef = -1
            Return
        End If
        m_bDragging = False
        Dim iRef As Integer = m_iDragArrayRef
        m_iDragArrayRef = -1
        ' The drop may land on the other pane: the point is taken in the control under the mouse.
        Dim ptScreen As Point = CType(sender, Control).PointToScreen(e.Location)
        ' The left pane is used when it is visible and contains the point. Any other point, even
        ' one outside both panes, is read in pAssigned.
        Dim pnlTarget As System.Windows.Forms.Panel = If(pUnassigned.Visible AndAlso pUnassigned.RectangleToScreen(pUnassigned.ClientRectangle).Contains(ptScreen), pUnassigned, pAssigned)
        Dim ptTarget As Point = pnlTarget.PointToClient(ptScreen)
        Dim szTech As String = ""
        Dim dSlot As Date
        HitTest(pnlTarget, ptTarget.X, ptTarget.Y, szTech, dSlot)
        ' A drop where the hit test finds no technician does nothing.
        If szTech.Length = 0 Then Return
        ' In the ghant style a slot gives both a technician and a start time, so the call moves
        ' even to the same technician at another time. In the other styles only a change of
        ' technician moves it.
        If SchType = eSchType.eTypeGhant AndAlso dSlot <> Date.MinValue Then
            m_objJobs.ModifyTechAndStartDate(iRef, szTech, dSlot)
        ElseIf szTech <> m_objJobs.TechID(iRef) Then
            m_objJobs.TransferToTech(iRef, szTech)
        End If
    End Sub

    Private Sub Board_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles pAssigned.DoubleClick, pUnassigned.DoubleClick
        ' A double click acts on the highlighted call, which the preceding MouseDown has set. With
        ' no call highlighted, it does nothing.
        If m_iHighlighted < 0 Then Return
        If m_eDblClickBehavior = eDoubleClickBehavior.eZoom Then
            RaiseEvent ZoomToDispatch(m_iHighlighted)
        Else
            RaiseEvent DoubleClicked()
        End If
    End Sub

    Private Sub Board_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        RaiseEvent GotFocus()
    End Sub

#End Region

#Region "Context menu: status, route, zoom"

    ''' <summary>The menu lists the statuses (a call's status is changed by picking one), then route and zoom.</summary>
    Private Sub cms_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cms.Opening
        ' The menu holds 18 status items, so statuses after the 18th are not offered.
        Dim items As ToolStripMenuItem() = {tsmItem1, tsmItem2, tsmItem3, tsmItem4, tsmItem5, tsmItem6, tsmItem7, tsmItem8, tsmItem9, tsmItem10, tsmItem11, tsmItem12, tsmItem13, tsmItem14, tsmItem15, tsmItem16, tsmItem17, tsmItem18}
        Dim bJob As Boolean = m_iMenuArrayRef >= 0
        For i As Integer = 0 To items.Length - 1
            ' Status items show only over a call. Each is tagged with its status ID, and the item
            ' for the call's current status is checked.
            If bJob AndAlso i < m_objStatus.Count Then
                m_objStatus.Selected = i
                items(i).Text = m_objStatus.Name
                items(i).Tag = m_objStatus.ID
                items(i).Checked = (m_objStatus.ID = m_objJobs.StatusID(m_iMenuArrayRef))
                items(i).Visible = True
            Else
                items(i).Visible = False
            End If
        Next
        ToolStripSeparator1.Visible = bJob
        tsmPlotRoute.Text = "Plot route"
        ' Plot route is shown over a call, or where the press found a technician.
        tsmPlotRoute.Visible = m_szMenuTechID.Length > 0 OrElse bJob
        tsmZoomToDispatch.Text = "Zoom to dispatch"
        tsmZoomToDispatch.Visible = bJob
        ' The menu is cancelled when the press hit neither a call nor a technician.
        If Not (bJob OrElse tsmPlotRoute.Visible) Then e.Cancel = True
    End Sub

    Private Sub StatusItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmItem1.Click, tsmItem2.Click, tsmItem3.Click, tsmItem4.Click, tsmItem5.Click, tsmItem6.Click, tsmItem7.Click, tsmItem8.Click, tsmItem9.Click, tsmItem10.Click, tsmItem11.Click, tsmItem12.Click, tsmItem13.Click, tsmItem14.Click, tsmItem15.Click, tsmItem16.Click, tsmItem17.Click, tsmItem18.Click
        If m_iMenuArrayRef < 0 Then Return
        Dim iRet As Integer = 0
        ' The item's Tag holds the status ID that cms_Opening set.
        m_objJobs.ModifyStatus(m_iMenuArrayRef, CInt(CType(sender, ToolStripMenuItem).Tag), iRet)
    End Sub

    Private Sub tsmPlotRoute_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmPlotRoute.Click
        ' For a call, the route uses its own technician and start day. Otherwise it uses the
        ' technician under the press and the slot's day, or CurrentDate when no slot time was hit,
        ' as in the dispatch style.
        Dim szTech As String = If(m_iMenuArrayRef >= 0, m_objJobs.TechID(m_iMenuArrayRef), m_szMenuTechID)
        Dim dDate As Date = If(m_iMenuArrayRef >= 0, m_objJobs.DateStart(m_iMenuArrayRef).Date, If(m_dMenuDate = Date.MinValue, m_dCurrentDate, m_dMenuDate.Date))
        RaiseEvent PlotTechRoute(szTech, dDate)
    End Sub

    Private Sub tsmZoomToDispatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmZoomToDispatch.Click
        If m_iMenuArrayRef >= 0 Then RaiseEvent ZoomToDispatch(m_iMenuArrayRef)
    End Sub

#End Region

#Region "Changes asked of Jobs go to the host"

    ''' <summary>
    ''' Change requests from Jobs are passed on to the host as board events with the same arguments.
    ''' </summary>
    Private Sub m_objJobs_ModifyDurationEvent(ByVal ArrayRef As Integer, ByVal Duration As Integer) Handles m_objJobs.ModifyDurationEvent
        RaiseEvent ModifyDuration(ArrayRef, Duration)
    End Sub

    Private Sub m_objJobs_ModifyStatusEvent(ByVal ArrayRef As Integer, ByVal StatusID As Integer, ByRef RetVal As Integer) Handles m_objJobs.ModifyStatusEvent
        RaiseEvent ModifyStatus(ArrayRef, StatusID, RetVal)
    End Sub

    Private Sub m_objJobs_ModifyTechAndStartDateEvent(ByVal ArrayRef As Integer, ByVal TechID As String, ByVal NewDate As DateTime) Handles m_objJobs.ModifyTechAndStartDateEvent
        RaiseEvent ModifyTechAndStartDate(ArrayRef, TechID, NewDate)
    End Sub

    Private Sub m_objJobs_TransferToTechEvent(ByVal ArrayRef As Integer, ByVal TechID As String) Handles m_objJobs.TransferToTechEvent
        RaiseEvent TransferToTech(ArrayRef, TechID)
    End Sub

#End Region

End Class
