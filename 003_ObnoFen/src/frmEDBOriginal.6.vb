' Map plotting, map color lookups and toolbar handling for the dispatch board form.
' MapPlotSingleRoute draws one tech's day: it picks a starting point (the latest completed
' dispatch on that date, otherwise the employee's home or the company address), then adds each of
' that tech's board jobs for the date, optionally as a calculated street route. The MapSymbol,
' MapLineColor and MapMarkColor properties turn a counter from 0 to 15 into a symbol or a color.
' ClearMapObjects resets the map and replots through MapPlotTechs, and OptimizeRoute calls it
' after running the route optimizer. The flag m_bToUpdateMobile is shared: MapDontUpdateMobile
' clears it, and the reset timer and OptimizeRoute set it again.
Partial Public Class frmEDBOriginal
    Inherits clsFormBase

    Public Sub MapPlotSingleRoute(ByVal TechId As String, ByRef PlotDate As Date, _
                                  ByRef Symbol As clsImages.eImage, ByRef LineColor As Long, _
                                  ByRef CalcStreetRoute As Boolean, ByRef SymbolStartingPoint As clsImages.eImage)
        Dim i As Integer
        Dim JobDate As Date
        Dim RS As SolveTia.Recordset
        Dim Address As String = ""

        ' Returns before the wait cursor is set, so a disabled map never leaves the cursor stuck.
        If Not m_bMapEnabled Then Exit Sub

        Cursor = Cursors.WaitCursor
        ' A route is started only when street routing is wanted; the waypoints added in the job
        ' loop and CalculateRoute at the end depend on this same flag.
        If CalcStreetRoute Then m_MapPointObject.StartRoute()
        m_MapPointObject.PlotStart(LineColor, Symbol)
        RS = New SolveTia.Recordset
        ' TOP 1 with the descending DispDate and DispTime order picks the most recently dispatched
        ' completed job for this tech whose SortDate is the plotted date. Quotes in TechId are
        ' doubled so the literal stays valid.
        RS.Open("SELECT TOP 1 DispTech.Dispatch, [Counter], TPromDate, TPromTime, SortDate, SortTime, " & _
          "DispDate, DispTime, Serviceman, DispTech.TechTime, LocName, Add1, Add2, City, State, " & _
          "Zip, Mobile, Latitude, Longitude, DispTech.Complete " & _
          "FROM (DispTech INNER JOIN Dispatch ON DispTech.Dispatch = Dispatch.Dispatch) " & _
          "INNER JOIN Location ON Dispatch.CustNo = Location.CustNo and Dispatch.LocNo = Location.LocNo " & _
          "WHERE not DispDate is NULL and ServiceMan = '" & Replace(TechId, "'", "''") & "' and DispTech.[Complete] = 'Y' and SortDate = '" & _
          PlotDate.ToShortDateString & "' ORDER BY DispDate DESC, DispTime DESC", _
          m_Prop.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        ' With no completed job that day, the start comes from the Employee row. RouteFrom 0 uses
        ' the tech's home, 1 uses the company address from properties, and any other value plots
        ' no starting point. These branches pass 0 for latitude and longitude, while the dispatch
        ' branch passes the stored coordinates.
        If RS.EOF Then
            Dim xRS As SolveTia.Recordset
            Dim RouteFrom As Object
            xRS = New SolveTia.Recordset
            xRS.Open("SELECT Add1, Add2, City, State, Zip, RouteFrom FROM Employee WHERE EmpNo = '" & Replace(TechId, "'", "''") & "'", m_Prop.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            RouteFrom = xRS.Fields("RouteFrom").Value
            If RouteFrom = 0 Then
                m_MapPointObject.PlotAdd("Tech Home", GetAddressLine(xRS.Fields("Add1").Value, xRS.Fields("Add2").Value), xRS.Fields("City").Value.ToString, xRS.Fields("State").Value.ToString, xRS.Fields("Zip").Value.ToString, 0, 0, 0, SymbolStartingPoint)
            ElseIf RouteFrom = 1 Then
                m_MapPointObject.PlotAdd("Company", GetAddressLine(m_Prop.Value(ESCPropertiesBase.eProperties.propCompanyAddr1), m_Prop.Value(ESCPropertiesBase.eProperties.propCompanyAddr2)), m_Prop.Value(ESCPropertiesBase.eProperties.propCompanyCity), m_Prop.Value(ESCPropertiesBase.eProperties.propCompanyState), m_Prop.Value(ESCPropertiesBase.eProperties.propCompanyZip), 0, 0, 0, SymbolStartingPoint)
            End If
            xRS.Close()
        Else
            ' The starting pin is labelled "Dispatch " followed by the dispatch number, and its
            ' coordinates are converted with CInt from the Location row.
            m_MapPointObject.PlotAdd("Dispatch " & RS.Fields("Dispatch").Value, GetAddressLine(RS.Fields("Add1").Value, RS.Fields("Add2").Value), RS.Fields("City").Value.ToString, RS.Fields("State").Value.ToString, _
                  RS.Fields("Zip").Value.ToString, CInt(RS.Fields("Latitude").Value.ToString), CInt(RS.Fields("Longitude").Value.ToString), 0, SymbolStartingPoint)
        End If
        RS.Close()

        ' Only jobs whose TechID matches and whose DateStart falls on the plotted day are used;
        ' the time of day is ignored. Address holds the concatenated Addr, Addr2 and Zip of the
        ' last plotted job, so only back-to-back repeats are merged. For example, jobs at A, A, B,
        ' A give pins A, B, A.
        With objEDB.Jobs
            For i = 0 To (.Count - 1)
                If .TechID(i) = TechId Then
                    JobDate = .DateStart(i)     'DateStart always primary date
                    If PlotDate.Date = JobDate.Date Then
                        If Address <> .Addr(i) & .Addr2(i) & .Zip(i) Then
                            ' Waypoints feed the street route and are added only when routing; the
                            ' pin below is plotted either way, with no symbol.
                            If CalcStreetRoute Then m_MapPointObject.AddWayPoint(GetAddressLine(.Addr(i), .Addr2(i)), .City(i), .State(i), .Zip(i), .Latitude(i), .Longitude(i), 0)
                            m_MapPointObject.PlotAdd(.Name(i) & " " & .TechID(i), GetAddressLine(.Addr(i), .Addr2(i)), .City(i), .State(i), .Zip(i), .Latitude(i), .Longitude(i), 0, clsImages.eImage.eImageNone)
                            Address = .Addr(i) & .Addr2(i) & .Zip(i)
                        End If
                    End If
                End If
            Next
        End With

        If CalcStreetRoute Then
            m_MapPointObject.CalculateRoute()
        End If
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each counter from 0 to 15 has its own symbol. With no Case Else, any other counter returns
    ''' the enum's zero value.
    ''' </summary>
    Default Public ReadOnly Property MapSymbol(ByVal Counter As Integer) As clsImages.eImage
        Get
            Select Case Counter
                Case 0 : MapSymbol = clsImages.eImage.eImageMapTriSymbol0           'blue
                Case 1 : MapSymbol = clsImages.eImage.eImageMapTriSymbol1           'red
                Case 2 : MapSymbol = clsImages.eImage.eImageMapTriSymbol2           'yellow
                Case 3 : MapSymbol = clsImages.eImage.eImageMapTriSymbol3           'white
                Case 4 : MapSymbol = clsImages.eImage.eImageMapTriSymbol4           'light blue
                Case 5 : MapSymbol = clsImages.eImage.eImageMapTriSymbol5           'light cyan
                Case 6 : MapSymbol = clsImages.eImage.eImageMapTriSymbol6           'light green
                Case 7 : MapSymbol = clsImages.eImage.eImageMapTriSymbol7           'light magenta
                Case 8 : MapSymbol = clsImages.eImage.eImageMapTriSymbol8           'blue
                Case 9 : MapSymbol = clsImages.eImage.eImageMapTriSymbol9           'red
                Case 10 : MapSymbol = clsImages.eImage.eImageMapTriSymbol10         'yellow
                Case 11 : MapSymbol = clsImages.eImage.eImageMapTriSymbol11         'white
                Case 12 : MapSymbol = clsImages.eImage.eImageMapTriSymbol12         'light blue
                Case 13 : MapSymbol = clsImages.eImage.eImageMapTriSymbol13         'light cyan
                Case 14 : MapSymbol = clsImages.eImage.eImageMapTriSymbol14         'light green
                Case 15 : MapSymbol = clsImages.eImage.eImageMapTriSymbol15         'light magenta
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Counter is ignored; every route starts with the home symbol.
    ''' </summary>
    Public ReadOnly Property MapStartingSymbol(ByVal Counter As Integer) As clsImages.eImage
        Get
            Return clsImages.eImage.eImageMapHomeSymbol
        End Get
    End Property
    ''' <summary>
    ''' Colors repeat every 8 counters, so counter 9 gives QBColor(12), the same red as counter 1.
    ''' Counters outside 0 to 15 return 0.
    ''' </summary>
    Public ReadOnly Property MapLineColor(ByVal Counter As Integer) As Integer
        Get
            Select Case Counter
                Case 0, 8 : MapLineColor = QBColor(8)       'gray
                Case 1, 9 : MapLineColor = QBColor(12)      'red
                Case 2, 10 : MapLineColor = QBColor(14)     'yellow
                Case 3, 11 : MapLineColor = QBColor(15)     'white
                Case 4, 12 : MapLineColor = QBColor(9)      'light blue
                Case 5, 13 : MapLineColor = QBColor(11)     'light cyan
                Case 6, 14 : MapLineColor = QBColor(10)     'light green
                Case 7, 15 : MapLineColor = QBColor(13)     'light magenta
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Also repeats with a period of 8, though each case is listed separately: 0 and 8 are black, 6
    ''' and 14 cyan. Counters outside 0 to 15 return 0.
    ''' </summary>
    Public ReadOnly Property MapMarkColor(ByVal Counter As Integer) As Integer
        Get
            Select Case Counter
                Case 0 : MapMarkColor = QBColor(0)          'black
                Case 1 : MapMarkColor = QBColor(12)          'red
                Case 2 : MapMarkColor = QBColor(14)          'yellow
                Case 3 : MapMarkColor = QBColor(15)          'white
                Case 4 : MapMarkColor = QBColor(9)          'light blue
                Case 5 : MapMarkColor = QBColor(11)          'light cyan
                Case 6 : MapMarkColor = QBColor(3)          'cyan
                Case 7 : MapMarkColor = QBColor(5)          'magenta
                Case 8 : MapMarkColor = QBColor(0)          'black
                Case 9 : MapMarkColor = QBColor(12)          'red
                Case 10 : MapMarkColor = QBColor(14)          'yellow
                Case 11 : MapMarkColor = QBColor(15)          'white
                Case 12 : MapMarkColor = QBColor(9)          'light blue
                Case 13 : MapMarkColor = QBColor(11)          'light cyan
                Case 14 : MapMarkColor = QBColor(3)          'cyan
                Case 15 : MapMarkColor = QBColor(5)          'magenta
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Passes the message straight to the map object for display.
    ''' </summary>
    Public Sub DisplayError(ByRef Msg As String)
        m_MapPointObject.DisplayError(Msg)
    End Sub

    Public Sub ClearMapObjects()
        If Not m_bMapEnabled Then Exit Sub

        If m_Lic.FeatureMapping Then
            If SolveTia.ESCBase.ESCBase.LocalProperties.EnableMapBool Then
                ' Resetting m_MapDrawColor to 0 before clearing makes the next plot start its
                ' coloring again from 0.
                m_MapDrawColor = 0
                m_MapPointObject.ClearAll()
                m_MapPointObject.ClearRoute()
            End If

            'Plotting for this form is different than the rest of the enterprise
            'so do it here
            MapPlotTechs()
        End If
        ' Clears any error number left behind by the map calls, so callers see no pending error.
        Err.Number = 0
    End Sub

    ''' <summary>
    ''' The text before the first space is taken as the dispatch number, e.g. "1234 T05" selects
    ''' "1234". With no space InStr returns 0, Mid gets a length of -1 and raises an error, which
    ''' err_ swallows.
    ''' </summary>
    Public Sub MapClickReturn(ByRef st As String)
        Dim i As Integer
        On Error GoTo err_
        If Len(st) > 0 Then
            i = InStr(st, " ")      'get first digits of st...dispatch number
            SelectJobIntoView(Mid(st, 1, i - 1))
        End If

        Exit Sub
err_:
        Err.Number = 0
    End Sub

    ''' <summary>
    ''' Reads the map pin's position for the selected dispatch and tech and writes it back to that
    ''' dispatch's Location row.
    ''' </summary>
    Public Sub UpdateLocationPosition()
        Dim rs As SolveTia.Recordset
        Dim Lat As Integer
        Dim Lon As Integer

        rs = New SolveTia.Recordset
        If Not m_bMapEnabled Then Exit Sub

        If Len(DispatchNo.Text) > 0 Then
            ' The key is the dispatch number, a space and the tech value. Nothing is written if
            ' the map has no pin under that key.
            If m_MapPointObject.GetLatLongByKey(DispatchNo.Text & " " & Tech.Value, Lat, Lon) Then
                rs.Open("SELECT Latitude, Longitude, GeoFenceUpdated FROM Location WHERE CustNo = '" & Replace(Customer.Text, "'", "''") & "' and LocNo = '" & Replace(LocationNo.Text, "'", "''") & "'", m_Prop.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
                If Not rs.EOF Then
                    rs.Edit()
                    rs.Fields("Latitude").Value = Lat
                    rs.Fields("Longitude").Value = Lon
                    ' GeoFenceUpdated is reset to 0 with each coordinate change, and the board is
                    ' refreshed afterward so it shows the new position.
                    rs.Fields("GeoFenceUpdated").Value = 0
                    rs.Update()
                End If
                rs.Close()
                RefreshBoard(True)
            End If
        Else
            ShowMessageBox("You must first select a dispatch.", MsgBoxStyle.Critical, "Error")
        End If
    End Sub

    Public Sub MapDontUpdateMobile()
        m_bToUpdateMobile = False
    End Sub

    ''' <summary>
    ''' Unsaved board changes are saved or dropped first, because the optimizer works through the
    ''' database connection rather than the form's fields.
    ''' </summary>
    Public Sub OptimizeRoute(ByVal DoOptimize As Boolean)
        Dim Route As String
        Dim TechRS As SolveTia.Recordset
        Dim i As Integer
        Dim IRouteOptimize As IRouteOptimizeESC
        Dim bOK As Boolean

        If m_bSaveFlag Then
            If ShowMessageBox("Do you wish to save the changes to your dispatch?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Save?") = MsgBoxResult.Yes Then
                WriteEDBData()
            Else
                SetSaveFlag(False)
            End If
        End If

        IRouteOptimize = New RouteOptimizeESC

        With IRouteOptimize
            m_MapPointObject.Hide()
            'Move label to the center of picMap
            lblOptimize.Left = (picMap.Width - lblOptimize.Width) / 2
            lblOptimize.Top = (picMap.Height - lblOptimize.Height) / 2
            lblOptimize.Visible = True
            picMap.Refresh()

            .Connection = m_Prop.ConnectionObject
            .Properties = m_Prop
            .MapPointObject = m_MapPointObject.MapObject
            bOK = .Optimize(DoOptimize)

            'removes the icon from the map
            ClearMapObjects()

            lblOptimize.Visible = False
            m_MapPointObject.ShowForm()

            If Not bOK Then      'Not optimized, optimize error
                ' An ErrorDescription of "Cancelled" is treated as a user cancel and gets no
                ' message.
                If .ErrorDescription <> "Cancelled" Then ShowMessageBox(.ErrorDescription, MsgBoxStyle.Critical, "Error")
            Else
                If .DialogResult = IRouteOptimizeTechSelect.DialogResults.OptimizePrint Then
                    TechRS = New SolveTia.Recordset
                    Route = ""
                    Dim Techs() As String = .SelectedTechs
                    ' Covers indexes 0 through UBound minus 1, skips empty entries and joins the
                    ' rest with OR. For example, {"A","B",""} gives "Serviceman = 'A' or
                    ' Serviceman = 'B'".
                    For i = 0 To UBound(Techs) - 1
                        If Len(Techs(i)) > 0 Then
                            If Len(Route) > 0 Then
                                Route = Route & " or "
                            End If
                            Route = Route & "Serviceman = '" & Replace(Techs(i), "'", "''") & "'"
                        End If
                    Next
                    ' Selects jobs for the optimized date that are not yet dispatched (DispDate IS
                    ' NULL) and not complete. They are printed in Serviceman, TPromDate and
                    ' TPromTime order.
                    Route = "SortDate = '" & .OptimizedDate.ToShortDateString & "' and DispDate IS NULL and DispTech.Complete <> 'Y' and (" & Route & ")"
                    TechRS.Open("SELECT DI.Dispatch FROM DispTech INNER JOIN Dispatch AS DI ON DispTech.Dispatch = DI.Dispatch WHERE " & _
                                 Route & " ORDER BY Serviceman, TPromDate, TPromTime", m_Prop.ConnectionObject, _
                                ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                    If Not TechRS.EOF Then
                        Do While Not TechRS.EOF
                            PrintDispatch(TechRS.Fields("Dispatch").Value)
                            TechRS.MoveNext()
                        Loop
                    End If
                    TechRS.Close()
                End If
            End If
            .Dispose()
        End With
        ' Whatever the result, mobile updates are turned back on and the board is reloaded,
        ' because the optimizer may have changed the stored jobs.
        m_bToUpdateMobile = True
        RefreshBoard(True)
        ClearFields()
    End Sub

    Private Sub tb_BeforeDisplayCustomizeDialog(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.BeforeDisplayCustomizeDialogEventArgs) Handles tb.BeforeDisplayCustomizeDialog
        ' Cancels the toolbar's built-in customize dialog and opens the Activities configuration
        ' instead.
        e.Cancel = True
        Activities.Configure()
    End Sub

    Private Sub tb_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tb.ToolClick
        ' Toolbar clicks are ignored while m_Busy is set.
        If Not m_Busy Then ToolbarCommand(e.Tool.Key)
    End Sub

    Private Sub tb_ToolValueChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles tb.ToolValueChanged
        If Not m_Busy Then
            Select Case e.Tool.Key
                Case "EDBFILTERMODE"
                    ' Changing the filter mode saves pending changes without asking, while a
                    ' screen change below asks first.
                    If m_bSaveFlag Then WriteEDBData()
                    ClearFields()
                    LoadJobs()
                    'Scroll to the right day
                    If objEDB.BoardStyle = DispatchBoards.eSchType.eTypeGhant Then objEDB.ScrollToCurrentDate()
                Case "EDBSCREENS"
                    If m_bSaveFlag Then
                        If ShowMessageBox("Do you wish to save the changes to your dispatch?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Save?") = MsgBoxResult.Yes Then
                            WriteEDBData()
                        Else
                            SetSaveFlag(False)
                        End If
                    End If
                    ' The new screen is stored before its options and techs load. Techs are loaded
                    ' and scroll positions reset before jobs are reloaded. On a Ghant board the
                    ' view then scrolls to the current date.
                    m_szSelectedScreen = EDBScreen()
                    LoadScreenOptions()
                    LoadTechs(objEDB, m_szSelectedScreen)
                    objEDB.ResetScrollPositions()
                    ClearFields()
                    LoadJobs()
                    'scroll to the right day
                    If objEDB.BoardStyle = DispatchBoards.eSchType.eTypeGhant Then objEDB.ScrollToCurrentDate()
            End Select
        End If
    End Sub

    Private Sub m_TimerResetUpdateBoardFlag_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles m_TimerResetUpdateBoardFlag.Elapsed
        ' Runs once: the timer stops itself, then re-enables the mobile updates that
        ' MapDontUpdateMobile turned off.
        m_TimerResetUpdateBoardFlag.Stop()
        m_bToUpdateMobile = True
    End Sub

    Private Sub Activities_CreateDefaults() Handles Activities.CreateDefaults
        For Each AI As ActivitiesToolbar.ActivityItem In Activities.Items
            'You can redefine the default items here or new ones
            'On A. Pick a maximum of 4 toolbar items and will be displayed as icons only
            'On B. Only the tool specific to type will be added
            With AI
                ' Only these four tools are placed on the main toolbar, as icons only; all other
                ' items keep their defaults.
                If AI.Tool.Key = "PRINT" Or _
                    AI.Tool.Key = "EMAIL" Or _
                    AI.Tool.Key = "QUALIFICATION" Or _
                    AI.Tool.Key = "CUSTOMER" Then
                    .DisplayOnMain = True
                    .DisplayIconOnly = True
                End If
            End With
        Next
    End Sub

    Private Sub CurrentDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurrentDate.ValueChanged

    End Sub

End Class
