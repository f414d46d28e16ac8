' Hosts a MapPoint map control and passes nearly every map operation (addresses, pushpins, routes,
' symbols, trucks, zoom, print) straight to one clsMapPoint instance. SetProperties hands that
' instance the properties and the Map control, loads the map, then restores the saved window
' bounds. The form can be pinned: SetParentControl reparents its window into another window and
' docks it to fill, and ClearParentControl puts back the old parent and the saved bounds. While
' the form is pinned, moving or resizing it raises MapResized. Closing is refused unless
' Allowclose is set, and error text shown in a label is hidden again by a timer.
Imports SolveTia.RENBEDORBase.RENBEDORBase
Imports SolveTia.Controllers

Friend Class frmMapPoint
    Inherits System.Windows.Forms.Form

    Public Event MapResized()
    Public Event MapDontUpdateMobile()
    Public Event MapClickReturn(ByVal Name As String)
    Public Event TogglePin()

    ''' <summary>
    ''' The one clsMapPoint that every wrapper below delegates to; it receives the Map control in
    ''' SetProperties.
    ''' </summary>
    Dim m_objMapPoint As New clsMapPoint
    ''' <summary>
    ''' Parent window handle taken by GetParent just before pinning, handed back to SetParent when
    ''' unpinning.
    ''' </summary>
    Dim m_hdcParent As IntPtr
    ''' <summary>
    ''' True while reparented; it keeps SetParentControl and ClearParentControl from acting twice
    ''' and gates MapResized.
    ''' </summary>
    Dim m_bPinned As Boolean
    Dim m_Prop As RENBEDORProperties

    ''' <summary>
    ''' A System.Timers.Timer raises Elapsed on a thread-pool thread rather than the UI thread,
    ''' which is why its handler marshals through BeginInvoke.
    ''' </summary>
    Private WithEvents m_TimerRemoveError As New System.Timers.Timer
    ''' <summary>
    ''' Stays False until the owner sets Allowclose, so FormClosing cancels every close attempt
    ''' until then.
    ''' </summary>
    Dim m_AllowClose As Boolean = False

    Delegate Sub RemoveErrorDelegate()

    Public Sub New()
        InitializeComponent()
        ' BeforeClick is attached here, after InitializeComponent has created the Map control.
        AddHandler Map.BeforeClick, AddressOf Map_BeforeClick
    End Sub

    Public Function ImageEnumToSymbol(ByVal Index As clsImages.eImage) As Short
        ImageEnumToSymbol = m_objMapPoint.ImageEnumToSymbol(Index)
    End Function

    Public Property Allowclose() As Boolean
        Get
            Allowclose = m_AllowClose
        End Get
        Set(ByVal value As Boolean)
            m_AllowClose = value
        End Set
    End Property

    Public Property PinVisible() As Boolean
        Get
            PinVisible = btnPin.Visible
        End Get
        Set(ByVal value As Boolean)
            btnPin.Visible = value
        End Set
    End Property

    Public Sub SetProperties(ByRef Prop As RENBEDORProperties)
        m_Prop = Prop

        ' Properties go in first, then the control, and only then LoadMap, followed by restoring
        ' the saved window bounds.
        m_objMapPoint.SetProperties(Prop)
        m_objMapPoint.MapObj = Map
        m_objMapPoint.LoadMap()

        RestoreWindowSize()
    End Sub

    Public Sub MoveWindow(ByVal Left As Integer, ByVal Top As Integer, ByVal Width As Integer, ByVal Height As Integer)
        SetBounds(Left, Top, Width, Height)
    End Sub

    Sub CloseMap()
        m_objMapPoint.CloseMap()
    End Sub

    ''' <summary>
    ''' Only the position is clamped so the top-left corner stays at least 50 pixels inside the
    ''' primary screen; width and height are used as saved. For example, on a 1920x1080 screen a
    ''' saved X of 2500 becomes 1870 and a saved Y of -30 becomes 0.
    ''' </summary>
    Private Sub RestoreWindowSize()
        Dim X As Integer
        Dim Y As Integer
        Dim Width As Integer
        Dim Height As Integer

        X = LocalProperties.MapX
        Y = LocalProperties.MapY
        Width = LocalProperties.MapWidth
        Height = LocalProperties.MapHeight

        If Y > Screen.PrimaryScreen.Bounds.Height - 50 Then
            Y = Screen.PrimaryScreen.Bounds.Height - 50
        ElseIf Y < 0 Then
            Y = 0
        End If

        If X > Screen.PrimaryScreen.Bounds.Width - 50 Then
            X = Screen.PrimaryScreen.Bounds.Width - 50
        ElseIf X < 0 Then
            X = 0
        End If

        'restore the window size/position from the local properties
        SetBounds(X, Y, Width, Height)
    End Sub

    Private Sub SaveWindowSize()
        'save the window size/position to the local properties
        LocalProperties = PropertiesLocalController.Load(PropertiesLocalController.Filename(Properties.CompanyName))
        LocalProperties.MapX = Me.Left
        LocalProperties.MapY = Me.Top
        LocalProperties.MapWidth = Me.Width
        LocalProperties.MapHeight = Me.Height
        PropertiesLocalController.Save(PropertiesLocalController.Filename(Properties.CompanyName), LocalProperties)
    End Sub

    Private Sub frmMapPoint_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancelling here means the form survives Close calls and user attempts alike until
        ' Allowclose is True.
        If m_AllowClose = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub frmMapPoint_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        ' Moves are reported only while pinned; a floating map moves silently.
        If m_bPinned Then RaiseEvent MapResized()
    End Sub

    Private Sub frmMapPoint_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ' RaiseEvent runs handlers synchronously, so the empty Catch absorbs anything a MapResized
        ' handler throws.
        Try
            If m_bPinned Then RaiseEvent MapResized()
        Catch pException As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Every wrapper passes its ByRef arguments straight through, so any value clsMapPoint writes
    ''' into key, RetCode, Lat or Lng reaches the caller.
    ''' </summary>
    Public Function GotoAddress(ByRef key As String, ByRef Address As String, ByRef City As String, ByRef State As String, ByRef Zip As String, ByRef RetCode As Short) As Boolean
        Return m_objMapPoint.GotoAddress(key, Address, City, State, Zip, RetCode)
    End Function

    Public Function GotoLatLong(ByRef key As String, ByRef LatLong As Integer, ByRef LngLong As Integer) As Boolean
        Return m_objMapPoint.GotoLatLong(key, LatLong, LngLong)
    End Function

    Public Function GetLatLongByKey(ByRef key As String, ByRef Lat As Integer, ByRef Lng As Integer) As Boolean
        Return m_objMapPoint.GetLatLongByKey(key, Lat, Lng)
    End Function

    Public Function GotoPushpinByKey(ByRef key As String) As Boolean
        Return m_objMapPoint.GotoPushpinByKey(key)
    End Function

    Public Function ZoomToPushpinByKey(ByRef key As String) As Boolean
        Return m_objMapPoint.ZoomToPushpinByKey(key)
    End Function

    Public Function CheckKeyExists(ByRef key As String) As Boolean
        Return m_objMapPoint.CheckKeyExists(key)
    End Function

    Public Sub StartRoute()
        m_objMapPoint.StartRoute()
    End Sub

    Public Sub AddWayPoint(ByRef Address As String, ByRef City As String, ByRef State As String, ByRef Zip As String, ByRef Lat As Integer, ByRef Lng As Integer, ByRef RetCode As Short)
        m_objMapPoint.AddWayPoint(Address, City, State, Zip, Lat, Lng, RetCode)
    End Sub

    Public Sub CalculateRoute()
        m_objMapPoint.CalculateRoute()
    End Sub

    Public Sub PlotStart(ByRef LineColor As Integer, ByRef Symbol As clsImages.eImage)
        m_objMapPoint.PlotStart(LineColor, Symbol)
    End Sub

    Public Sub PlotAdd(ByRef key As String, ByRef Address As String, ByRef City As String, ByRef State As String, ByRef Zip As String, ByRef Lat As Integer, ByRef Lng As Integer, ByRef RetCode As Short, Optional ByRef SymbolOverride As clsImages.eImage = clsImages.eImage.eImageNone)
        m_objMapPoint.PlotAdd(key, Address, City, State, Zip, Lat, Lng, RetCode, SymbolOverride)
    End Sub

    Public Sub ClearAll()
        m_objMapPoint.ClearAll()
    End Sub

    Public Sub ClearRoute()
        m_objMapPoint.ClearRoute()
    End Sub

    Public Sub ZoomToAllPushPins()
        m_objMapPoint.ZoomToAllPushPins()
    End Sub

    Public Function ActiveMap() As Object
        ActiveMap = Map.ActiveMap
    End Function

    Public Property ItineraryVisible() As Boolean
        Get
            ItineraryVisible = Map.ItineraryVisible
        End Get
        Set(ByVal value As Boolean)
            Map.ItineraryVisible = value
        End Set
    End Property

    Public Function LocationOfAddress(ByRef Address As String, ByRef City As String, ByRef State As String, ByRef Zip As String, ByRef RetCode As Short) As MapPoint.Location
        LocationOfAddress = m_objMapPoint.LocationOfAddress(Address, City, State, Zip, RetCode)
    End Function

    Public Sub AddSymbol(ByRef key As String, ByRef Symbol As Short, ByRef Note As String, ByRef Address As String, ByRef City As String, ByRef State As String, ByRef Zip As String, ByRef RetCode As Short)
        m_objMapPoint.AddSymbol(key, Symbol, Note, Address, City, State, Zip, RetCode)
    End Sub

    Public Sub DeleteSymbol(ByRef key As String)
        m_objMapPoint.DeleteSymbol(key)
    End Sub

    Public Sub AddSymbolByLatLong(ByRef key As String, ByRef Symbol As Short, ByRef Lat As Integer, ByRef Lng As Integer, ByRef BalloonState As Short)
        m_objMapPoint.AddSymbolByLatLong(key, Symbol, Lat, Lng, BalloonState)
    End Sub

    Public Sub AddTruck(ByRef key As String, ByRef Lat As Integer, ByRef Lng As Integer, ByRef Recent As Boolean, ByRef Course As Double, ByRef Speed As Double, Note As String)
        m_objMapPoint.AddTruck(key, Lat, Lng, Recent, Course, Speed, Note)
    End Sub

    Public Function GetAddressLine(ByVal Addr1 As String, ByVal Addr2 As String) As String
        GetAddressLine = m_objMapPoint.GetAddressLine(Addr1, Addr2)
    End Function

    Public Sub ZoomToAll()
        m_objMapPoint.ZoomToAll()
    End Sub

    Public Sub PrintMap()
        m_objMapPoint.PrintMap()
    End Sub

    Public Sub FindPlace()
        m_objMapPoint.FindPlace()
    End Sub

    Public Sub SetViewToDefault()
        m_objMapPoint.SetViewToDefault()
    End Sub

    Public Sub GotoView()
        m_objMapPoint.GotoView()
    End Sub

    ''' <summary>
    ''' A click on a pushpin (the one nearest the click, within a twentieth of the map's height) returns
    ''' its name through MapClickReturn.
    ''' </summary>
    Private Sub Map_BeforeClick(ByVal sender As Object, ByVal e As AxMapPoint._IMappointCtrlEvents_BeforeClickEvent)
        ' With On Error Resume Next a failing call moves on to the next statement instead of
        ' leaving the handler.
        On Error Resume Next
        ' Turns the clicked pixel into a map Location so distances to each record can be measured.
        Dim objClick As MapPoint.Location = Map.ActiveMap.XYToLocation(e.x, e.y)
        ' The search radius shrinks to each closer hit, so the nearest record wins. With an
        ' altitude of 100 the radius starts at 5; a record 4 away is taken, then one 3 away
        ' replaces it, and one 3.5 away is ignored.
        Dim dNearest As Double = Map.ActiveMap.Altitude / 20
        Dim szName As String = ""
        For Each objDataSet As MapPoint.DataSet In Map.ActiveMap.DataSets
            Dim rs As MapPoint.Recordset = objDataSet.QueryAllRecords()
            Do While Not rs.EOF
                If rs.Location.DistanceTo(objClick) < dNearest Then
                    dNearest = rs.Location.DistanceTo(objClick)
                    szName = rs.Location.Name
                End If
                rs.MoveNext()
            Loop
        Next
        ' Nothing is raised when no record lies inside the radius, because szName is still empty.
        If Len(szName) > 0 Then RaiseEvent MapClickReturn(szName)
        ' Clears any error left over from On Error Resume Next.
        Err.Number = 0
    End Sub

    Private Sub Map_MouseMoveEvent(ByVal sender As System.Object, ByVal e As AxMapPoint._IMappointCtrlEvents_MouseMoveEvent) Handles Map.MouseMoveEvent
        Try
            ' Any mouse movement over the map raises MapDontUpdateMobile.
            RaiseEvent MapDontUpdateMobile()
        Catch pException As Exception
        End Try
    End Sub

    Private Sub btnPin_Click(sender As Object, e As EventArgs) Handles btnPin.Click
        ' Bounds are saved only while the form is floating, so the position recorded is the
        ' floating one that RestoreWindowSize later reapplies.
        If m_bPinned = False Then
            SaveWindowSize()
        End If
        RaiseEvent TogglePin()
    End Sub

    Public Sub DisplayError(ByVal Msg As String)
        ' Disabling first restarts the countdown, so a second message arriving within seven
        ' seconds still gets its full seven seconds.
        m_TimerRemoveError.Enabled = False

        m_TimerRemoveError.Interval = 7000 '   7000 millisecond timeout
        lblErrMsg.Text = Msg  'display the message
        lblErrMsg.Visible = True
        m_TimerRemoveError.Start()
    End Sub

    Private Sub m_TimerRemoveError_Elapsed(sender As Object, e As System.Timers.ElapsedEventArgs) Handles m_TimerRemoveError.Elapsed
        m_TimerRemoveError.Stop()
        ' BeginInvoke posts RemoveError onto the form's UI thread, since the label cannot be
        ' touched from the timer thread.
        Me.BeginInvoke(New RemoveErrorDelegate(AddressOf RemoveError))
    End Sub

    Public Sub RemoveError()
        lblErrMsg.Visible = False
    End Sub

    Public Sub SetParentControl(hWnd As System.IntPtr)
        If m_bPinned = False Then
            ' The current parent is kept so ClearParentControl can return the window to it.
            m_hdcParent = GetParent(Me.Handle)    'save this for when we unpin the map
            SetParent(Me.Handle, hWnd)

            ' Fill docking makes the form take up the client area of its new parent.
            Me.Dock = DockStyle.Fill

            m_bPinned = True
        End If
    End Sub

    Public Sub ClearParentControl()
        If (m_bPinned) Then
            SetParent(Me.Handle, m_hdcParent)

            Me.Dock = DockStyle.None

            m_bPinned = False

            ' Reapplies the floating bounds, including those SaveWindowSize stored when the pin
            ' button was pressed.
            RestoreWindowSize()
        Else
            ' When the form is not pinned there is nothing to undo, so the call only records the
            ' current bounds.
            SaveWindowSize()
        End If
    End Sub

End Class
