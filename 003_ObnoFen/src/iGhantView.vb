''' <summary>What the dispatch board asks of its GhantView; the members GhantView implements.</summary>
Public Interface iGhantView
    ''' <summary>
    ''' The view works with three panels (main, header and side), each with its own size property.
    ''' The three bitmaps and the three HDC methods below follow the same split.
    ''' </summary>
    Property SelectedID() As Integer
    Property TargetPanel() As System.Windows.Forms.Panel
    Property TargetSize() As Size
    Property TargetHeaderPanel() As System.Windows.Forms.Panel
    Property TargetHeaderSize() As Size
    Property TargetSidePanel() As System.Windows.Forms.Panel
    Property TargetSidePanelSize() As Size
    ReadOnly Property PersBitmap() As Bitmap
    ReadOnly Property HeaderPersBitmap() As Bitmap
    ReadOnly Property SidePersBitMap() As Bitmap
    Property ImageResourceObj() As clsImages
    ''' <summary>
    ''' Among the slot and row positions only LeftSlot and TopRow can be set. RightSlot, BottomRow,
    ''' MaxScroll and MaxHorzScroll are read-only.
    ''' </summary>
    ReadOnly Property SlotCount() As Integer
    ReadOnly Property RightSlot() As Integer
    ReadOnly Property RowCount() As Integer
    ReadOnly Property BottomRow() As Integer
    Property TopRow() As Integer
    ReadOnly Property MaxScroll() As Integer
    ReadOnly Property MaxHorzScroll() As Integer
    Property LeftSlot() As Integer
    ''' <summary>
    ''' These three indexed properties share the same two-integer key, a Row and a JobRef.
    ''' </summary>
    Property JobFromSlot(ByVal Row As Integer, ByVal JobRef As Integer) As Integer
    Property JobID(ByVal Row As Integer, ByVal JobRef As Integer) As Integer
    Property ArrayRef(ByVal Row As Integer, ByVal JobRef As Integer) As Integer
    Sub Dispose()
    Function FindFirstDateRow(ByVal DateToFind As DateTime) As Integer
    Sub AddTechAvailableTime(ByVal TechID As String, ByVal DayOfWeek As String, ByVal BeginTime As String, ByVal Duration As Long)
    ''' <summary>
    ''' Duration is a Long here and in AddTechAvailableTime and CalcSlots. In ModifyDuration and the
    ''' cursor methods it is an Integer, so a Long value must be converted before it is passed
    ''' there.
    ''' </summary>
    Sub AddJob(ByVal JobID As Integer, ByVal ArrayRef As Integer, ByVal Scheduled As DateTime, ByVal Duration As Long, ByVal TechID As String, ByVal JobTypeID As Integer, ByVal StatusIcon As clsImages.eImage, ByVal Caption1 As String, ByVal Caption2 As String, ByVal JobBackg As Color, ByVal CrewMember As Boolean)
    Sub ModifyDuration(ByVal Row As Integer, ByVal SlotRef As Integer, ByVal Duration As Integer)
    Sub AddRow(ByVal RowType As GhantView.eRowType, ByVal DateInMonth As Date, ByVal TechID As String, ByVal TechName As String)
    Sub AddTimeSlot(ByVal Caption As String, ByVal FromTime As String, ByVal ToTime As String, ByVal Width As Integer, ByVal Separator As Boolean)
    Sub ClearSchedule()
    Sub DrawSchedule()
    Sub RefreshSchedule()
    ''' <summary>
    ''' The result comes back through the ByRef FromSlot and ToSlot. ReturnTechSlot and ReturnObject
    ''' return their results through ByRef parameters in the same way.
    ''' </summary>
    Sub CalcSlots(ByVal BeginDateTime As DateTime, ByVal Duration As Long, ByRef FromSlot As Integer, ByRef ToSlot As Integer)
    Sub DrawCursorOnTimeSlot(ByVal Row As Integer, ByVal SlotRef As Integer, ByVal Duration As Integer)
    Sub ReturnTechSlot(ByVal Row As Integer, ByVal SlotRef As Integer, ByRef TechID As String, ByRef TechName As String, ByRef SlotDateTime As DateTime)
    Sub ReturnObject(ByVal x As Integer, ByVal y As Integer, ByVal IncludeJobSearch As Boolean, ByRef ObjectType As GhantView.eObjectType, ByRef RowRet As Integer, ByRef ObjRef As Integer)
    Sub TargetPanelHDC(ByVal hDC As IntPtr, ByVal width As Integer, ByVal height As Integer)
    Sub TargetHeaderPanelHDC(ByVal hDC As IntPtr, ByVal width As Integer, ByVal height As Integer)
    Sub TargetSidePanelHDC(ByVal hDC As IntPtr, ByVal width As Integer, ByVal height As Integer)
    Function ReturnRow(ByVal x As Integer, ByVal y As Integer) As Integer
    Function DrawCursorDurationDrag(ByVal JobID As Integer, ByVal Row As Integer, ByVal SlotRef As Integer, ByVal x As Integer, ByVal y As Integer) As Integer
    ''' <summary>
    ''' Success is the Boolean result, and the job's location comes back through the ByRef Row and
    ''' ObjRef.
    ''' </summary>
    Function FindJob(ByVal JobID As Integer, ByRef Row As Integer, ByRef ObjRef As Integer) As Boolean
    Function ScrollJobIntoView(ByVal JobId As Integer) As Boolean
    Sub ClearMarked()
    ''' <summary>
    ''' SetMarkedEx takes a TechColorModel, while SetMarked takes the tech, color and style as
    ''' separate values.
    ''' </summary>
    Sub SetMarkedEx(techColor As SolveTia.Models.TechColorModel)
    Sub SetMarked(TechID As String, Color As Integer, Style As Integer)
End Interface
