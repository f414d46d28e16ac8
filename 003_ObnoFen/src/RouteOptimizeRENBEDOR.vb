''' <summary>
''' Re-sequences each selected technician's open dispatches for one date through a route optimizer
''' and writes the results back to the dispatch tables. A caller sets Connection, Properties and
''' MapPointObject, and may preload technicians with AddTech and a date with OptimizedDate, before
''' calling Optimize. Optimize shows a technician picker only when no technicians were preloaded.
''' For each technician it finds a start point, an optional end point and the waypoints, calculates
''' the route, then appends directions to the dispatch notes and, when optimizing, rewrites promise
''' dates and times. Afterwards ErrorDescription, SelectedTechs, MobileResendTechs and DialogResult
''' report how the run went.
''' </summary>
Public Class RouteOptimizeRENBEDOR
    Implements IRouteOptimizeRENBEDOR

    ''' <summary>
    ''' Database connection used by every recordset opened in Optimize; it must be set before
    ''' Optimize runs.
    ''' </summary>
    Private m_Conn As SolveTia.DatabaseConnection
    ''' <summary>
    ''' Company settings; the company name and address come from here when a route starts or ends at
    ''' the company.
    ''' </summary>
    Private m_Properties As RENBEDORProperties
    ''' <summary>
    ''' Message from the last failure or cancel in Optimize; it is not cleared when a new run
    ''' starts.
    ''' </summary>
    Private m_ErrDesc As String
    ''' <summary>
    ''' Late-bound map object handed to each route calculator and hidden from view once all
    ''' technicians are processed.
    ''' </summary>
    Private m_MapObject As Object
    ''' <summary>
    ''' Read by DispatchListCount and DispatchValue and emptied by Dispose.
    ''' </summary>
    Private m_ProcessedDispatches As New Specialized.StringCollection
    Private m_DialogResult As IRouteOptimizeTechSelect.DialogResults
    ''' <summary>
    ''' Employee numbers to route; an entry is overwritten with an empty string when its route fails
    ''' to calculate.
    ''' </summary>
    Private m_lstSelectedTechs As New List(Of String)
    ''' <summary>
    ''' Employee numbers whose routes need a mobile resend; the last slot is always an unfilled
    ''' placeholder.
    ''' </summary>
    Private m_arrayMobileResendTechs() As String
    ''' <summary>
    ''' Date whose dispatches are optimized; it comes from the picker dialog or from the
    ''' OptimizedDate setter.
    ''' </summary>
    Private m_dtOptimizedDate As DateTime

    ''' <summary>
    ''' Must be assigned before Optimize, which passes it to every recordset it opens.
    ''' </summary>
    Public WriteOnly Property Connection() As SolveTia.DatabaseConnection Implements IRouteOptimizeRENBEDOR.Connection
        Set(value As SolveTia.DatabaseConnection)
            m_Conn = value
        End Set
    End Property

    ''' <summary>
    ''' Supplies the company address for start and end points and is also passed on to the picker
    ''' dialog.
    ''' </summary>
    Public WriteOnly Property Properties() As RENBEDORProperties Implements IRouteOptimizeRENBEDOR.Properties
        Set(value As RENBEDORProperties)
            m_Properties = value
        End Set
    End Property

    ''' <summary>
    ''' Returns True once every selected technician has been visited, and False on cancel, no
    ''' technicians, an invalid end address, a missing dispatch or an exception, with the reason
    ''' left in ErrorDescription. When DoOptimize is False the route is only calculated: notes still
    ''' get directions, but promise dates and times are left unchanged.
    ''' </summary>
    Public Function Optimize(Optional ByVal DoOptimize As Boolean = True) As Boolean Implements IRouteOptimizeRENBEDOR.Optimize
        Dim blnSuccess As Boolean = False
        Try
            Dim rsTechs As New SolveTia.Recordset
            Dim rsDispatches As New SolveTia.Recordset
            Dim rsUpdate As New SolveTia.Recordset
            Dim strStartLocation As String = ""
            Dim strStartAddress1 As String = ""
            Dim strStartAddress2 As String = ""
            Dim strStartCity As String = ""
            Dim strStartState As String = ""
            Dim strStartZip As String = ""
            Dim dtStartTime As Date
            ' Starts the resend list with one empty placeholder slot. Each tech that is added
            ' fills that slot and grows the array by one.
            ReDim m_arrayMobileResendTechs(0)

            ' Loads active technicians that are not marked unassigned, sorted by name. The same
            ' recordset later gives each tech's home address, route origin and daily start times.
            rsTechs.Open( _
                "SELECT EmpNo, EmpName, Add1, Add2, City, State, Zip, RouteFrom, " & _
                "MonStart, TueStart, WedStart, ThuStart, FriStart, SatStart, SunStart " & _
                 "FROM Employee " & _
                 "WHERE Inactive = 0 and Unassign <> 'Y' " & _
                 "ORDER BY EmpName", _
                 m_Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly, -1)

            If Not rsTechs.EOF Then
                ' The dialog is shown only when no technicians were preloaded with AddTech.
                ' Callers that skip it must set OptimizedDate first, or the Date default is used.
                If m_lstSelectedTechs.Count = 0 Then
                    Dim dlgTechSelect As New RouteOptimizeTechSelect
                    With dlgTechSelect
                        .OptimizeDate = Now.Date
                        .EndPoint = SolveTia.RENBEDORBase.RENBEDORBase.LocalProperties.RouteOptimizeEndPoint
                        .Properties = m_Properties
                        rsTechs.MoveFirst()
                        While Not rsTechs.EOF
                            .AddTech(rsTechs("EmpName").Value, rsTechs("EmpNo").Value)
                            rsTechs.MoveNext()
                        End While
                        ' In calc-only mode the dialog reflects that the route will not change
                        ' promise times.
                        If DoOptimize = False Then .SetCalcOnlyMode()
                        .ShowForm()
                        ' Reloads the saved local settings before storing the chosen end point.
                        ' The file keeps its other values, and the end-point choice read later in
                        ' the loop comes from these settings.
                        SolveTia.RENBEDORBase.RENBEDORBase.LocalProperties = SolveTia.Controllers.PropertiesLocalController.Load(SolveTia.Controllers.PropertiesLocalController.Filename(SolveTia.RENBEDORBase.RENBEDORBase.Properties.CompanyName))
                        SolveTia.RENBEDORBase.RENBEDORBase.LocalProperties.RouteOptimizeEndPoint = .EndPoint
                        SolveTia.Controllers.PropertiesLocalController.Save(SolveTia.Controllers.PropertiesLocalController.Filename(SolveTia.RENBEDORBase.RENBEDORBase.Properties.CompanyName), SolveTia.RENBEDORBase.RENBEDORBase.LocalProperties)
                        m_DialogResult = .FormResult
                        m_dtOptimizedDate = .OptimizeDate
                        ' On cancel, both recordset and dialog are released before leaving, and
                        ' ErrorDescription reads "Cancelled".
                        If m_DialogResult = IRouteOptimizeTechSelect.DialogResults.Cancel Then
                            blnSuccess = False
                            m_ErrDesc = "Cancelled"
                            rsTechs.Close()
                            .Dispose()
                            Exit Function
                        End If
                        ' The upper bound of Length - 2 skips the trailing empty slot in the
                        ' dialog's array, the same layout this class's SelectedTechs returns.
                        For i As Integer = 0 To .SelectedTechs.Length - 2
                            AddTech(.SelectedTechs(i))
                        Next i
                        .Dispose()
                        dlgTechSelect = Nothing
                    End With
                End If
                If m_lstSelectedTechs.Count > 0 Then
                    For iTech As Integer = 0 To m_lstSelectedTechs.Count - 1
                        Dim EmpNo As String = m_lstSelectedTechs(iTech)
                        strStartLocation = ""
                        strStartAddress1 = ""
                        strStartAddress2 = ""
                        strStartCity = ""
                        strStartState = ""
                        strStartZip = ""

                        ' Narrows the technician recordset to the current employee, so the rsTechs
                        ' field reads below refer to this tech.
                        rsTechs.Filter = "EmpNo = '" & EmpNo & "'"
                        ' Loads every dispatch assigned to this tech for the optimized date, both
                        ' already dispatched and still open, ordered by promise date and time.
                        rsDispatches.Open( _
                             "SELECT DispTech.Dispatch, [Counter], TPromDate, TPromTime, SortDate, SortTime, DispDate, DispTime, " & _
                             "Serviceman, DispTech.TechTime, LocName, Add1, Add2, City, State, Zip, Mobile, DispTech.Complete " & _
                             "FROM (DispTech INNER JOIN Dispatch ON DispTech.Dispatch = Dispatch.Dispatch) " & _
                             "INNER JOIN Location ON Dispatch.CustNo = Location.CustNo and Dispatch.LocNo = Location.LocNo " & _
                             "WHERE ServiceMan = '" & modADOLib.SQLStr(EmpNo) & "' and SortDate = " & modADOLib.ConvertADODate(m_Conn, m_dtOptimizedDate.ToShortDateString()) & " " & _
                             "ORDER BY TPromDate, TPromTime", _
                             m_Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, -1)

                        ' A tech with no dispatches that day gets no route and no message.
                        If Not rsDispatches.EOF Then
                            ' Among the stops already dispatched, the last one by dispatch date
                            ' and time becomes the starting point. Its promise time on the
                            ' optimized date becomes the start time.
                            rsDispatches.Filter = "DispDate <> NULL"
                            rsDispatches.Sort = "DispDate, DispTime"
                            If Not rsDispatches.EOF Then
                                rsDispatches.MoveLast()

                                strStartLocation = rsDispatches("LocName").Value
                                strStartAddress1 = rsDispatches("Add1").Value
                                strStartAddress2 = rsDispatches("Add2").Value
                                strStartCity = rsDispatches("City").Value
                                strStartState = rsDispatches("State").Value
                                strStartZip = rsDispatches("Zip").Value
                                dtStartTime = StringFormatVB.CombineDateTime(m_dtOptimizedDate, rsDispatches("TPromTime").Value)
                            End If
                            ' Clearing the filter and sort lets the waypoint filter further down
                            ' see every row again.
                            rsDispatches.Filter = ""
                            rsDispatches.Sort = ""
                            ' If no dispatched stop supplied a first address line, the start falls
                            ' back on RouteFrom: 0 uses the tech's home and 1 uses the company.
                            ' Any other value leaves the address empty.
                            If strStartAddress1.Length = 0 Then
                                Select Case rsTechs("RouteFrom").Value
                                    Case 0
                                        strStartLocation = rsTechs("EmpName").Value & " Home"
                                        strStartAddress1 = rsTechs("Add1").Value
                                        strStartAddress2 = rsTechs("Add2").Value
                                        strStartCity = rsTechs("City").Value
                                        strStartState = rsTechs("State").Value
                                        strStartZip = rsTechs("Zip").Value
                                    Case 1
                                        strStartLocation = m_Properties.Value(RENBEDORPropertiesBase.eProperties.propCompanyName)
                                        strStartAddress1 = m_Properties.Value(RENBEDORPropertiesBase.eProperties.propCompanyAddr1)
                                        strStartAddress2 = m_Properties.Value(RENBEDORPropertiesBase.eProperties.propCompanyAddr2)
                                        strStartCity = m_Properties.Value(RENBEDORPropertiesBase.eProperties.propCompanyCity)
                                        strStartState = m_Properties.Value(RENBEDORPropertiesBase.eProperties.propCompanyState)
                                        strStartZip = m_Properties.Value(RENBEDORPropertiesBase.eProperties.propCompanyZip)
                                End Select
                                ' The start time comes from the tech's column for that weekday.
                                ' For example, a Wednesday date reads WedStart, and an empty value
                                ' becomes 08:00:00.
                                Dim strTime As String = ""
                                Select Case m_dtOptimizedDate.DayOfWeek
                                    Case DayOfWeek.Monday : strTime = rsTechs("MonStart").Value
                                    Case DayOfWeek.Tuesday : strTime = rsTechs("TueStart").Value
                                    Case DayOfWeek.Wednesday : strTime = rsTechs("WedStart").Value
                                    Case DayOfWeek.Thursday : strTime = rsTechs("ThuStart").Value
                                    Case DayOfWeek.Friday : strTime = rsTechs("FriStart").Value
                                    Case DayOfWeek.Saturday : strTime = rsTechs("SatStart").Value
                                    Case DayOfWeek.Sunday : strTime = rsTechs("SunStart").Value
                                End Select
                                If strTime.Length = 0 Then strTime = "08:00:00"
                                dtStartTime = StringFormatVB.CombineDateTime(m_dtOptimizedDate, strTime)
                            End If
                            ' A route is built only when the start has a first address line, city,
                            ' state and zip. Otherwise the user is told and the next tech is
                            ' processed.
                            If strStartAddress1.Length > 0 And strStartCity.Length > 0 And strStartState.Length > 0 And strStartZip.Length > 0 Then
                                Dim MappointRoute As IMapPointRouteOptimize = New MappointRouteOptimize
                                With MappointRoute
                                    .MapPointObject = m_MapObject
                                    .AddStartPoint(strStartLocation, modUtils.GetAddressLine(strStartAddress1, strStartAddress2), strStartCity, strStartState, strStartZip, dtStartTime)

                                    'Add the EndPoint
                                    Dim strEndLocation As String = ""
                                    Dim strEndAddress1 As String = ""
                                    Dim strEndAddress2 As String = ""
                                    Dim strEndCity As String = ""
                                    Dim strEndState As String = ""
                                    Dim strEndZip As String = ""

                                    ' NotSet leaves every end field empty, so no end point is
                                    ' added and the route ends at its last waypoint.
                                    Select Case SolveTia.RENBEDORBase.RENBEDORBase.LocalProperties.RouteOptimizeEndPoint
                                        Case SolveTia.Models.PropertiesLocalUserModel.RouteOptimizedEndPointEnum.NotSet
                                        Case SolveTia.Models.PropertiesLocalUserModel.RouteOptimizedEndPointEnum.Company
                                            strEndLocation = m_Properties.Value(RENBEDORPropertiesBase.eProperties.propCompanyName)
                                            strEndAddress1 = m_Properties.Value(RENBEDORPropertiesBase.eProperties.propCompanyAddr1)
                                            strEndAddress2 = m_Properties.Value(RENBEDORPropertiesBase.eProperties.propCompanyAddr2)
                                            strEndCity = m_Properties.Value(RENBEDORPropertiesBase.eProperties.propCompanyCity)
                                            strEndState = m_Properties.Value(RENBEDORPropertiesBase.eProperties.propCompanyState)
                                            strEndZip = m_Properties.Value(RENBEDORPropertiesBase.eProperties.propCompanyZip)
                                        Case SolveTia.Models.PropertiesLocalUserModel.RouteOptimizedEndPointEnum.Home
                                            strEndLocation = rsTechs("EmpName").Value & " Home"
                                            strEndAddress1 = rsTechs("Add1").Value
                                            strEndAddress2 = rsTechs("Add2").Value
                                            strEndCity = rsTechs("City").Value
                                            strEndState = rsTechs("State").Value
                                            strEndZip = rsTechs("Zip").Value
                                    End Select

                                    If strEndLocation.Length > 0 Then
                                        ' A chosen end point with any required part missing stops
                                        ' the whole run. Routes already written for earlier techs
                                        ' stay saved.
                                        If strEndAddress1.Length > 0 And strEndCity.Length > 0 And strEndState.Length > 0 And strEndZip.Length > 0 Then
                                            .AddEndPoint(strEndLocation, modUtils.GetAddressLine(strEndAddress1, strEndAddress2), strEndCity, strEndState, strEndZip)
                                        Else
                                            m_ErrDesc = "The end point is not a valid address"
                                            rsDispatches.Close()
                                            rsTechs.Close()
                                            blnSuccess = False
                                            Exit Function
                                        End If
                                    End If

                                    ' Waypoints are only this tech's stops that are not dispatched
                                    ' and not complete.
                                    rsDispatches.Filter = "DispDate = NULL and Complete <> 'Y'"
                                    If Not rsDispatches.EOF Then
                                        While Not rsDispatches.EOF
                                            ' The dispatch number and counter are joined with a
                                            ' tab to form the waypoint ID. The results loop splits
                                            ' on that tab to find the DispTech row again.
                                            .AddWaypoint( _
                                                rsDispatches("LocName").Value, _
                                                rsDispatches("Dispatch").Value & vbTab & rsDispatches("Counter").Value, _
                                                modUtils.GetAddressLine(rsDispatches("Add1").Value, rsDispatches("Add2").Value), _
                                                rsDispatches("City").Value, _
                                                rsDispatches("State").Value, _
                                                rsDispatches("Zip").Value, _
                                                rsDispatches("TechTime").Value, _
                                                rsDispatches("Mobile").Value)
                                            rsDispatches.MoveNext()
                                        End While
                                        ' On a failed calculation the message is recorded and the
                                        ' tech's entry is blanked in the selected list, and the
                                        ' loop moves on to the next tech.
                                        If .CalculateRoute(DoOptimize) = False Then
                                            blnSuccess = False
                                            m_ErrDesc = "There were invalid addresses in the route"
                                            m_lstSelectedTechs.Item(iTech) = ""
                                        Else
                                            ' Results include the start and end points, which the
                                            ' check below skips, so only waypoints update dispatch
                                            ' rows.
                                            Dim Locations() As MappointRouteOptimize.MapPointRouteLocation = .Results()
                                            If Locations.Length > 0 Then
                                                Dim blnMobileSelected As Boolean = False
                                                Dim blnNonMobile As Boolean = False
                                                Dim blnFirstLoop As Boolean = True
                                                For Each l As MappointRouteOptimize.MapPointRouteLocation In Locations
                                                    If l.IsStartPoint = False And l.IsEndPoint = False Then
                                                        ' The first waypoint in route order decides
                                                        ' blnMobileSelected, and blnNonMobile becomes True
                                                        ' if any waypoint is mobile.
                                                        If blnFirstLoop = True Then
                                                            blnMobileSelected = l.IsMobile
                                                            blnFirstLoop = False
                                                        End If
                                                        If l.IsMobile = True Then blnNonMobile = True
                                                        Dim acID() As String = l.ID.Split(vbTab)
                                                        Dim DispNo As String = acID(0)
                                                        Dim Counter As String = acID(1)
                                                        ' Directions are appended to the dispatch notes in
                                                        ' both modes. If the dispatch row is missing, the
                                                        ' run stops with an error naming it.
                                                        rsUpdate.Open("SELECT [Notes] FROM Dispatch WHERE Dispatch = '" & modADOLib.SQLStr(DispNo) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
                                                        If Not rsUpdate.EOF Then
                                                            rsUpdate.Edit()
                                                            rsUpdate("Notes").Value = StringFormatVB.AddDirectionsToNotes(rsUpdate("Notes").Value, l.Directions)
                                                            rsUpdate.Update()
                                                        Else
                                                            rsDispatches.Close()
                                                            rsUpdate.Close()
                                                            rsTechs.Close()
                                                            m_ErrDesc = "Could not locate dispatch " & DispNo & " to update the notes!"
                                                            blnSuccess = False
                                                            Exit Function
                                                        End If
                                                        rsUpdate.Close()
                                                        ' The arrival time estimated by the route calculator
                                                        ' becomes the new promise time when optimizing.
                                                        Dim dtArriveTime As DateTime = l.ArrivalTime
                                                        'Update the promise date/time for this waypoint
                                                        If DoOptimize Then
                                                            ' Only in optimize mode does the DispTech row for
                                                            ' this dispatch and counter get the arrival as its
                                                            ' promise date and time.
                                                            With rsUpdate
                                                                .Open("SELECT * FROM DispTech WHERE Dispatch = '" & modADOLib.SQLStr(DispNo) & "' and [Counter] = '" & modADOLib.SQLStr(Counter) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
                                                                .Edit()
                                                                ' The promise date is stored twice: once as
                                                                ' MM/dd/yyyy text in PromDate and once as a date
                                                                ' value in TPromDate.
                                                                .Fields("PromDate").Value = Format(dtArriveTime, "MM/dd/yyyy")
                                                                .Fields("TPromDate").Value = dtArriveTime.Date
                                                                .Fields("TPromTime").Value = StringFormatVB.FormatTime24(dtArriveTime.ToShortTimeString)
                                                                ' The sort fields copy the new promise values, so
                                                                ' the next run's SortDate filter and ordering follow
                                                                ' the optimized sequence.
                                                                .Fields("SortDate").Value = .Fields("PromDate").Value
                                                                .Fields("SortTime").Value = .Fields("TPromTime").Value
                                                                .Update()
                                                                .Close()
                                                            End With
                                                        End If
                                                    End If
                                                Next
                                                ' A tech is queued for a mobile resend when the
                                                ' first stop is not mobile but a later stop is. A
                                                ' route whose first stop is mobile is not queued.
                                                If blnMobileSelected = False And blnNonMobile = True Then
                                                    ' Fills the placeholder slot, then adds a fresh one.
                                                    ' For example, {Nothing} becomes {E1, Nothing} after
                                                    ' E1 is queued.
                                                    m_arrayMobileResendTechs(m_arrayMobileResendTechs.Length - 1) = EmpNo
                                                    ReDim Preserve m_arrayMobileResendTechs(m_arrayMobileResendTechs.Length)
                                                End If
                                            End If
                                        End If
                                    End If
                                    ' The dispatch recordset is closed for each tech that got a
                                    ' route, so it can be reopened for the next one.
                                    rsDispatches.Close()
                                End With
                            Else
                                rsDispatches.Close()
                                modUtilsBase.ShowMessageBox("A starting location could not be found while optimizing the following tech: " & EmpNo, MsgBoxStyle.Information, "OK")
                            End If
                        Else
                            rsDispatches.Close()
                        End If
                    Next

                    ' Runs only after every selected technician has been visited and hides the
                    ' map's itinerary.
                    m_MapObject.ItineraryVisible = False
                    ' Success is set once the loop finishes, even if a route failure left a
                    ' message in ErrorDescription.
                    blnSuccess = True
                Else
                    blnSuccess = False
                    m_ErrDesc = "No technicians were selected to optimize"
                End If
            Else
                ' With no active technicians, blnSuccess stays False.
                m_ErrDesc = "There were no technicians in the database to optimize"
            End If
            rsTechs.Close()
        Catch Ex As Exception
            ' Any exception ends the run with its message and a False result. Rows already updated
            ' stay as written.
            m_ErrDesc = Ex.Message
            blnSuccess = False
        End Try

        Return blnSuccess
    End Function

    ''' <summary>
    ''' Holds the reason for the last False result from Optimize, or "Cancelled".
    ''' </summary>
    Public ReadOnly Property ErrorDescription() As String Implements IRouteOptimizeRENBEDOR.ErrorDescription
        Get
            Return m_ErrDesc
        End Get
    End Property

    ''' <summary>
    ''' Must be set before Optimize. The object is passed to each route calculator and gets
    ''' ItineraryVisible set on it.
    ''' </summary>
    Public WriteOnly Property MapPointObject() As Object Implements IRouteOptimizeRENBEDOR.MapPointObject
        Set(ByVal Value As Object)
            m_MapObject = Value
        End Set
    End Property

    ''' <summary>
    ''' Counts the entries in m_ProcessedDispatches, which DispatchValue reads by index.
    ''' </summary>
    Public ReadOnly Property DispatchListCount() As Integer Implements IRouteOptimizeRENBEDOR.DispatchListCount
        Get
            Return m_ProcessedDispatches.Count
        End Get
    End Property

    Public ReadOnly Property DispatchValue(ByVal Index As Integer) As String
        Get
            Return m_ProcessedDispatches.Item(Index)
        End Get
    End Property

    ''' <summary>
    ''' Only empties the processed-dispatch collection and does not close the connection or the map
    ''' object.
    ''' </summary>
    Public Sub Dispose() Implements IRouteOptimizeRENBEDOR.Dispose
        m_ProcessedDispatches.Clear()
    End Sub

    ''' <summary>
    ''' Shows how the picker dialog closed. It is unchanged when technicians were preloaded and no
    ''' dialog was shown.
    ''' </summary>
    Public ReadOnly Property DialogResult() As IRouteOptimizeTechSelect.DialogResults Implements IRouteOptimizeRENBEDOR.DialogResult
        Get
            Return m_DialogResult
        End Get
    End Property

    ''' <summary>
    ''' Returns a copy of the selected employee numbers, with blanks where a route failed to
    ''' calculate.
    ''' </summary>
    Public ReadOnly Property SelectedTechs() As String() Implements IRouteOptimizeRENBEDOR.SelectedTechs
        Get
            ' In VB the bound here is the upper index, so the array has one more slot than there
            ' are techs. With two techs, indices 0 and 1 are filled and index 2 stays Nothing.
            Dim lstReturnList(m_lstSelectedTechs.Count) As String
            For iCnt As Integer = 0 To m_lstSelectedTechs.Count - 1
                lstReturnList(iCnt) = m_lstSelectedTechs(iCnt)
            Next iCnt
            Return lstReturnList
        End Get
    End Property

    ''' <summary>
    ''' The returned array's last element is always the unfilled placeholder, so valid entries end
    ''' at Length - 2.
    ''' </summary>
    Public ReadOnly Property MobileResendTechs() As String() Implements IRouteOptimizeRENBEDOR.MobileResendTechs
        Get
            Return m_arrayMobileResendTechs
        End Get
    End Property

    ''' <summary>
    ''' Appends without checking for duplicates, so a tech added twice is routed twice. Adding any
    ''' tech before Optimize skips the picker dialog.
    ''' </summary>
    Public Sub AddTech(ByVal EmpNo As String) Implements IRouteOptimizeRENBEDOR.AddTech

        m_lstSelectedTechs.Add(EmpNo)
    End Sub

    ''' <summary>
    ''' Optimize overwrites this value when it shows the dialog. Otherwise the caller's value picks
    ''' which SortDate is optimized.
    ''' </summary>
    Public Property OptimizedDate() As Date Implements IRouteOptimizeRENBEDOR.OptimizedDate
        Get
            Return m_dtOptimizedDate
        End Get
        Set(ByVal value As Date)
            m_dtOptimizedDate = value
        End Set
    End Property
End Class
