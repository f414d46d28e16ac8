''' <summary>What the dispatch board asks of its MonthView; the members MonthView implements.</summary>
Public Interface iMonthView
    ''' <summary>
    ''' SelectedID, the target panels and sizes, X, Y and CalendarDate are read-write, so the
    ''' dispatch board can set them and read them back.
    ''' </summary>
    Property SelectedID() As Integer
    Property TargetPanel() As System.Windows.Forms.Panel
    Property TargetSize() As System.Drawing.Size
    Property TargetHeaderPanel() As System.Windows.Forms.Panel
    Property TargetHeaderSize() As System.Drawing.Size
    Property X() As Integer
    Property Y() As Integer
    ReadOnly Property PersBitmap() As System.Drawing.Bitmap
    ReadOnly Property HeaderPersBitmap() As System.Drawing.Bitmap
    ReadOnly Property SidePersBitMap() As System.Drawing.Bitmap
    Property ImageResourceObj() As clsImages
    Property CalendarDate() As Date
    ''' <summary>
    ''' JobID and ArrayRef take the same two indexes, a cell and a job reference within it, and they
    ''' match the JobID and ArrayRef pair that AddJob receives.
    ''' </summary>
    Property JobID(ByVal Cell As Integer, ByVal JobRef As Integer) As Integer
    Property ArrayRef(ByVal Cell As Integer, ByVal JobRef As Integer) As Integer
    Property PercentBarStyle() As MonthView.ePercBarStyle
    Sub Dispose()
    Sub ClearSchedule()
    Sub AnimateClose()
    Sub AnimateToCoord(ByVal NewX As Integer, ByVal NewY As Integer)
    Sub RefreshCalendar()
    Sub DrawCalendar()
    Sub CalcDays()
    Sub DrawMonth()
    ''' <summary>
    ''' CellFromCoord answers with a return value, but ReturnCell and the slot members give their
    ''' results through ByRef arguments, so callers pass in variables to receive them.
    ''' </summary>
    Function CellFromCoord(ByVal x As Integer, ByVal y As Integer) As Integer
    Sub ReturnCell(ByVal x As Integer, ByVal y As Integer, ByRef Xret As Integer, ByRef YRet As Integer)
    ''' <summary>
    ''' Day, start and availability arrive as strings with a Long duration, while AddJob takes its
    ''' start as a Date, so each caller must supply the matching form.
    ''' </summary>
    Sub AddTechAvailableTime(ByVal TechID As String, ByVal Techname As String, ByVal DayOfWeek As String, ByVal BeginTime As String, ByVal Duration As Long)
    Sub AddJob(ByVal JobID As Integer, ByVal ArrayRef As Integer, ByVal TechID As String, ByVal TechName As String, ByVal Scheduled As Date, ByVal Duration As Long, ByVal JobTypeID As Integer, ByVal JobBackg As Color)
    Sub AddTimeSlot(ByVal Caption As String, ByVal FromTime As String, ByVal ToTime As String)
    Sub DrawJobs(ByVal FillGradient As Boolean, ByVal FromDayRef As Integer, ByVal ToDayRef As Integer)
    Sub ActionTechButtonDown()
    Sub ActionTechButtonUp()
    Sub ActionTechPageDown()
    Sub ActionTechPageUp()
    Sub ActionAnimating()
    Function ActionComplete() As Boolean
    Sub RedrawJobs()
    Sub DrawCursorOnTimeSlot(ByVal AvailRef As Integer, ByVal SlotRef As Integer, ByVal Duration As Integer)
    ''' <summary>
    ''' CalcSlots turns a start Date and Duration into FromSlot and ToSlot. ReturnTechSlot goes from
    ''' day, availability and slot indexes to a technician and the slot's Date.
    ''' </summary>
    Sub CalcSlots(ByVal BeginDateTime As Date, ByVal Duration As Long, ByRef FromSlot As Integer, ByRef ToSlot As Integer)
    Sub ReturnTechSlot(ByVal DayRef As Integer, ByVal AvailRef As Integer, ByVal SlotRef As Integer, ByRef TechID As String, ByRef TechName As String, ByRef SlotDateTime As Date)
    ''' <summary>
    ''' Each of the three HDC members takes a Windows device-context handle with a width and height,
    ''' one each for body, header and side, matching the three read-only bitmaps above.
    ''' </summary>
    Sub TargetPanelHDC(ByVal hDC As IntPtr, ByVal width As Integer, ByVal height As Integer)
    Sub TargetHeaderPanelHDC(ByVal hDC As IntPtr, ByVal width As Integer, ByVal height As Integer)
    Sub TargetSidePanelHDC(ByVal hDC As IntPtr, ByVal width As Integer, ByVal height As Integer)
    Sub ClearMarked()
    Sub SetMarked(ByVal TechID As String, ByVal Color As Integer, ByVal Style As Integer)
    Property TopTech() As Integer
    Property TechsPerScreen() As Integer
End Interface
