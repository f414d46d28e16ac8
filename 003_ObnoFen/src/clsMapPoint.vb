' Wraps a MapPoint ActiveX control: it opens a North America map, registers icon files as named
' custom symbols, and adds, finds, zooms to and deletes pushpins whose name is a caller's key.
' Coordinates come in as integers in millionths of a degree and are divided by 1,000,000 before
' GetLocation; CalcPos works the other way, turning a Location back into degrees from measured
' distances. MapObj must be set and LoadMap run before anything that looks symbols up by name,
' since ImageEnumToSymbol and AddTruck depend on the names LoadMap registers. Routes need
' StartRoute, then AddWayPoint calls, then CalculateRoute; connected plots need PlotStart, then
' PlotAdd calls, which share objPrevLoc, varPlotColor and varSymbol. Most methods swallow errors
' and report failure as False, Nothing or a zero symbol.
Partial Public Class clsMapPoint

    Private Map As AxMapPoint.AxMappointControl

    ''' <summary>
    ''' Taken from the map's ActiveRoute by the first StartRoute; AddWayPoint and CalculateRoute go
    ''' through it, so StartRoute must come first.
    ''' </summary>
    Private objRoute As MapPoint.Route
    ''' <summary>
    ''' Last point placed by PlotAdd; the next point is joined to it by a line, and PlotStart clears
    ''' it so a new series starts unconnected.
    ''' </summary>
    Private objPrevLoc As MapPoint.Location
    Private varPlotColor As Integer
    Private varSymbol As clsImages.eImage
    ''' <summary>
    ''' Set by LoadMap; AddTruck uses it to choose between the named truck icons and the triangle
    ''' symbols.
    ''' </summary>
    Private bCustomTrucksLoaded As Boolean

    Private m_Prop As RENBEDORProperties

    Sub SetProperties(ByRef Prop As RENBEDORProperties)
        m_Prop = Prop
    End Sub

    ''' <summary>
    ''' The control every other member works through; it must be assigned before any other call.
    ''' </summary>
    Property MapObj() As AxMapPoint.AxMappointControl
        Get
            Return Map
        End Get
        Set(ByVal Obj As AxMapPoint.AxMappointControl)
            Map = Obj
        End Set
    End Property

    Sub CloseMap()
        On Error Resume Next
        ' Marking the map saved keeps CloseMap from treating it as having unsaved changes; with
        ' Resume Next, a failure in either line is skipped and Err is then cleared.
        Map.ActiveMap.Saved = True
        Map.CloseMap()
        Err.Number = 0
    End Sub

    Sub LoadMap()
        On Error Resume Next
        ' Each call starts a fresh map, so all symbols, pushpins and data sets are registered
        ' again below.
        Map.NewMap(MapPoint.GeoMapRegion.geoMapNorthAmerica)
        Map.ActiveMap.AllowEdgePan = False
        Err.Number = 0

        'Make sure custom symbols are defined and save them.
        CreateCustomSymbols()

        'Define custom MapPoint symbols for truck icons if they exist.
        If Len(Dir(EXEPath() & "\TruckStop.ico", vbNormal)) > 0 Then
            ' The presence of TruckStop.ico alone decides that all 18 truck icons are registered;
            ' their names are Truck plus a compass point or Stop, with Old appended for the stale
            ' set, which is exactly the name AddTruck rebuilds.
            bCustomTrucksLoaded = True
            Dim objSymbol As MapPoint.Symbol
            objSymbol = Map.ActiveMap.Symbols.Add(EXEPath() & "\TruckN.ico")
            objSymbol.Name = "TruckN"
            objSymbol = Map.ActiveMap.Symbols.Add(EXEPath() & "\TruckNE.ico")
            objSymbol.Name = "TruckNE"
            objSymbol = Map.ActiveMap.Symbols.Add(EXEPath() & "\TruckE.ico")
            objSymbol.Name = "TruckE"
            objSymbol = Map.ActiveMap.Symbols.Add(EXEPath() & "\TruckSE.ico")
            objSymbol.Name = "TruckSE"
            objSymbol = Map.ActiveMap.Symbols.Add(EXEPath() & "\TruckS.ico")
            objSymbol.Name = "TruckS"
            objSymbol = Map.ActiveMap.Symbols.Add(EXEPath() & "\TruckSW.ico")
            objSymbol.Name = "TruckSW"
            objSymbol = Map.ActiveMap.Symbols.Add(EXEPath() & "\TruckW.ico")
            objSymbol.Name = "TruckW"
            objSymbol = Map.ActiveMap.Symbols.Add(EXEPath() & "\TruckNW.ico")
            objSymbol.Name = "TruckNW"

            objSymbol = Map.ActiveMap.Symbols.Add(EXEPath() & "\TruckNOld.ico")
            objSymbol.Name = "TruckNOld"
            objSymbol = Map.ActiveMap.Symbols.Add(EXEPath() & "\TruckNEOld.ico")
            objSymbol.Name = "TruckNEOld"
            objSymbol = Map.ActiveMap.Symbols.Add(EXEPath() & "\TruckEOld.ico")
            objSymbol.Name = "TruckEOld"
            objSymbol = Map.ActiveMap.Symbols.Add(EXEPath() & "\TruckSEOld.ico")
            objSymbol.Name = "TruckSEOld"
            objSymbol = Map.ActiveMap.Symbols.Add(EXEPath() & "\TruckSOld.ico")
            objSymbol.Name = "TruckSOld"
            objSymbol = Map.ActiveMap.Symbols.Add(EXEPath() & "\TruckSWOld.ico")
            objSymbol.Name = "TruckSWOld"
            objSymbol = Map.ActiveMap.Symbols.Add(EXEPath() & "\TruckWOld.ico")
            objSymbol.Name = "TruckWOld"
            objSymbol = Map.ActiveMap.Symbols.Add(EXEPath() & "\TruckNWOld.ico")
            objSymbol.Name = "TruckNWOld"

            objSymbol = Map.ActiveMap.Symbols.Add(EXEPath() & "\TruckStop.ico")
            objSymbol.Name = "TruckStop"
            objSymbol = Map.ActiveMap.Symbols.Add(EXEPath() & "\TruckStopOld.ico")
            objSymbol.Name = "TruckStopOld"
        Else
            bCustomTrucksLoaded = False
        End If

        ' Runs after the symbols exist because the imported pushpin set is given the MapTriSymbol5
        ' symbol by name.
        LoadCustomDataSets()
    End Sub

    Sub LoadCustomDataSets()
        ' Any failure shows its description and ends the method, so a failed pushpin import also
        ' skips the territory import.
        On Error GoTo Err_Handler
        Dim objDataSet As MapPoint.DataSet

        ' Both import files are optional; each is loaded only if present in the application data
        ' folder.
        If Len(Dir(ApplicationDataPath() & "\PushpinData.txt", vbNormal)) > 0 Then
            objDataSet = Map.ActiveMap.DataSets.ImportData(ApplicationDataPath() & "\PushpinData.txt")
            objDataSet.Name = "Custom Pushpin Data"
            ' Resolves to 0, MapPoint's plain pushpin, if MapTriSymbol5 was not registered.
            objDataSet.Symbol = ImageEnumToSymbol(clsImages.eImage.eImageMapTriSymbol5)
        End If

        If Len(Dir(ApplicationDataPath() & "\TerritoryData.txt", vbNormal)) > 0 Then
            objDataSet = Map.ActiveMap.DataSets.ImportTerritories(ApplicationDataPath() & "\TerritoryData.txt")
            objDataSet.Name = "Custom Territory Data"
        End If

Exit_Handler:
        Exit Sub
Err_Handler:
        ShowMessageBox(Err.Description, MsgBoxStyle.Critical, "MapPoint Error")
        Err.Number = 0
        Resume Exit_Handler
    End Sub

    Function GotoAddress(ByRef key As String, ByRef Address As String, ByRef City As String, ByRef State As String, ByRef Zip As String, ByRef RetCode As Short) As Boolean
        On Error GoTo Err_Handler
        Dim bRet As Boolean = False
        ' A record already named by the key is just selected, skipping geocoding; RetCode is then
        ' forced to 0.
        If GotoPushpinByKey(key) Then
            bRet = True
            RetCode = 0
            GoTo Exit_Handler
        End If

        With Me.MapObj
            Dim objPushpin As MapPoint.Pushpin
            ' LocationOfAddress sets RetCode to 1 and returns Nothing when the address is not
            ' found, so the method returns False with that code.
            Dim objLoc As MapPoint.Location = LocationOfAddress(Address, City, State, Zip, RetCode)
            If Not objLoc Is Nothing Then
                ' The pushpin's name is the key, which is what the key searches match on later.
                objPushpin = .ActiveMap.AddPushpin(objLoc, key)
                objPushpin.Symbol = ImageEnumToSymbol(clsImages.eImage.eImageMapCircleSymbol)
                ' Searches again so the pushpin just added ends up selected.
                GotoPushpinByKey(key)
                bRet = True
            End If
        End With

Exit_Handler:
        Return bRet
Err_Handler:
        bRet = False
        Err.Number = 0
        Resume Exit_Handler
    End Function

    Function GotoLatLong(ByRef key As String, ByRef LatLong As Integer, ByRef LngLong As Integer) As Boolean
        On Error GoTo Err_Handler
        Dim bRet As Boolean = False
        If GotoPushpinByKey(key) Then
            Return True
        End If

        ' A zero in either coordinate counts as no coordinate, so a point exactly on the equator
        ' or the prime meridian cannot be placed here.
        If LatLong = 0 Or LngLong = 0 Then
            Return bRet
        End If

        ' Millionths to degrees, for example 40500000 becomes 40.5.
        Dim Lat As Double = LatLong / 1000000
        Dim Lng As Double = LngLong / 1000000
        With Me.MapObj
            Dim objPushpin As MapPoint.Pushpin
            Dim objLoc As MapPoint.Location = .ActiveMap.GetLocation(Lat, Lng, 0)
            If Not objLoc Is Nothing Then
                objPushpin = .ActiveMap.AddPushpin(objLoc, key)
                objPushpin.Symbol = ImageEnumToSymbol(clsImages.eImage.eImageMapCircleSymbol)
                GotoPushpinByKey(key)
                bRet = True
            End If
        End With

Exit_Handler:
        Return bRet
Err_Handler:
        bRet = False
        Err.Number = 0
        Resume Exit_Handler
    End Function

    Function GetLatLongByKey(ByRef key As String, ByRef Lat As Integer, ByRef Lng As Integer) As Boolean
        On Error GoTo Err_Handler
        Dim bRet As Boolean = False
        With Me.MapObj
            Dim objDataSet As MapPoint.DataSet
            Dim objRS As MapPoint.Recordset
            Dim LocX As Double
            Dim LocY As Double

            ' Zeroed first so a key that is not found returns False with 0, 0.
            Lat = 0
            Lng = 0

            ' Walks every record of every data set in order; the first location whose name equals
            ' the key wins.
            For Each objDataSet In .ActiveMap.DataSets
                objRS = objDataSet.QueryAllRecords
                Do Until objRS.EOF
                    If Not objRS.Location Is Nothing Then
                        If objRS.Location.Name = key Then
                            CalcPos(objRS.Location, LocX, LocY)
                            ' Back to millionths with rounding, for example 40.5 becomes 40500000;
                            ' the full range of plus or minus 180 degrees fits in an Integer.
                            Lat = CInt(LocX * 1000000)
                            Lng = CInt(LocY * 1000000)
                            Return True
                        End If
                    End If
                    objRS.MoveNext()
                Loop
            Next
        End With

Exit_Handler:
        Return bRet
Err_Handler:
        bRet = False
        Err.Number = 0
        Resume Exit_Handler
    End Function

    Function GotoPushpinByKey(ByRef key As String) As Boolean
        On Error GoTo Err_Handler
        Dim bRet As Boolean = False

        With Me.MapObj
            Dim objDataSet As MapPoint.DataSet
            Dim objRS As MapPoint.Recordset
            For Each objDataSet In .ActiveMap.DataSets
                objRS = objDataSet.QueryAllRecords
                Do Until objRS.EOF
                    If Not objRS.Location Is Nothing Then
                        If objRS.Location.Name = key Then
                            ' Selects the match without moving the view; ZoomToPushpinByKey is the
                            ' variant that moves and zooms.
                            objRS.Location.Select()
                            Return True
                        End If
                    End If
                    objRS.MoveNext()
                Loop
            Next
        End With

Exit_Handler:
        Return bRet
Err_Handler:
        bRet = False
        Err.Number = 0
        Resume Exit_Handler
    End Function

    Function ZoomToPushpinByKey(ByRef key As String) As Boolean
        On Error GoTo Err_Handler
        Dim bRet As Boolean = False

        With Me.MapObj
            Dim objDataSet As MapPoint.DataSet
            Dim objRS As MapPoint.Recordset
            For Each objDataSet In .ActiveMap.DataSets
                objRS = objDataSet.QueryAllRecords
                Do Until objRS.EOF
                    If Not objRS.Location Is Nothing Then
                        If objRS.Location.Name = key Then
                            objRS.Location.GoTo()
                            ' Centres on the match, then sets a fixed altitude of 3.
                            .ActiveMap.Altitude = 3.0#
                            Return True
                        End If
                    End If
                    objRS.MoveNext()
                Loop
            Next
        End With

Exit_Handler:
        Return bRet
Err_Handler:
        bRet = False
        Err.Number = 0
        Resume Exit_Handler
    End Function

    ''' <summary>
    ''' The same scan as GotoPushpinByKey with no side effects; AddSymbol and AddSymbolByLatLong use
    ''' it so a key is never added twice.
    ''' </summary>
    Function CheckKeyExists(ByRef key As String) As Boolean
        On Error GoTo Err_Handler
        Dim bRet As Boolean = False

        With Me.MapObj
            Dim objDataSet As MapPoint.DataSet
            Dim objRS As MapPoint.Recordset
            For Each objDataSet In .ActiveMap.DataSets
                objRS = objDataSet.QueryAllRecords
                Do Until objRS.EOF
                    If Not objRS.Location Is Nothing Then
                        If objRS.Location.Name = key Then
                            Return True
                        End If
                    End If
                    objRS.MoveNext()
                Loop
            Next
        End With

Exit_Handler:
        Return bRet
Err_Handler:
        bRet = False
        Err.Number = 0
        Resume Exit_Handler
    End Function

    ''' <summary>
    ''' The first call caches the active route; later calls clear the map's active route instead of
    ''' caching again.
    ''' </summary>
    Sub StartRoute()
        'Start adding way points
        If Not objRoute Is Nothing Then
            ClearRoute()
        Else
            objRoute = Map.ActiveMap.ActiveRoute
        End If
    End Sub

    Sub AddWayPoint(ByRef Address As String, ByRef City As String, ByRef State As String, ByRef Zip As String, ByRef Lat As Integer, ByRef Lng As Integer, ByRef RetCode As Short)
        On Error Resume Next
        Dim objWayPoint As MapPoint.Waypoint
        Dim objLoc As MapPoint.Location

        ' Only Lat is tested for zero: a zero Lat means no stored coordinate, so the address is
        ' geocoded instead.
        If Lat = 0 Then
            'Preferred method is to geocode directly
            objLoc = LocationOfAddress(Address, City, State, Zip, RetCode)
        Else
            'Sometimes we save the lat/long in the database. This is used as an alternative to geocoding.
            objLoc = Map.ActiveMap.GetLocation(Lat / 1000000, Lng / 1000000, 0)
        End If

        ' An address that cannot be located is skipped silently; only a failed Add below reports
        ' an error.
        If Not objLoc Is Nothing Then
            objWayPoint = objRoute.Waypoints.Add(objLoc, "")
            ' Resume Next let the Add fail without stopping, so Err is inspected here and the
            ' message names the address that failed.
            If Err.Number <> 0 Then
                ShowMessageBox("Error plotting waypoint for " & Address & "," & City & "," & State & "," & Zip, MsgBoxStyle.Critical, "Error")
            End If
        End If
        Err.Number = 0
    End Sub

    Sub CalculateRoute()
        On Error Resume Next
        ' Window repainting is frozen while the route is calculated; because of Resume Next the
        ' unlock below still runs if Calculate fails.
        LockWindowUpdate(Map.Handle.ToInt32)
        objRoute.Calculate()
        'Show Map, hide itinerary
        Map.ItineraryVisible = False
        LockWindowUpdate(0)
        Err.Number = 0
    End Sub

    ''' <summary>
    ''' Colour and symbol apply to every PlotAdd until the next PlotStart.
    ''' </summary>
    Sub PlotStart(ByRef LineColor As Integer, ByRef Symbol As clsImages.eImage)
        varPlotColor = LineColor
        varSymbol = Symbol
        objPrevLoc = Nothing
    End Sub

    Sub PlotAdd(ByRef key As String, ByRef Address As String, ByRef City As String, ByRef State As String, ByRef Zip As String, ByRef Lat As Integer, ByRef Lng As Integer, ByRef RetCode As Short, Optional ByRef SymbolOverride As clsImages.eImage = clsImages.eImage.eImageNone)
        On Error GoTo Err_Handler
        With Me.MapObj
            Dim objPushPin As MapPoint.Pushpin
            Dim objShape As MapPoint.Shape

            ' A nonzero symbol means a pushpin will be placed, so any pushpin already using this
            ' key is removed first to avoid a duplicate.
            If varSymbol <> 0 Then
                'Delete existing pushpin if there is one because a symbol is specified
                objPushPin = .ActiveMap.FindPushpin(key)
                If Not objPushPin Is Nothing Then
                    objPushPin.Delete()
                End If
            End If

            Dim objLoc As MapPoint.Location

            ' As in AddWayPoint, a zero Lat selects geocoding of the address.
            If Lat = 0 Then
                'Preferred method is to geocode directly
                objLoc = LocationOfAddress(Address, City, State, Zip, RetCode)
            Else
                'Sometimes we save the lat/long in the database. This is used as an alternative to geocoding.
                objLoc = Map.ActiveMap.GetLocation(Lat / 1000000, Lng / 1000000, 0)
            End If

            If Not objLoc Is Nothing Then
                If Not objPrevLoc Is Nothing Then
                    'Is it the same as the prev?
                    If objLoc.DistanceTo(objPrevLoc) <> 0 Then
                        ' The segment is drawn only when the point differs from the previous one;
                        ' it is 5 wide, uses the plot colour and sits behind roads.
                        objShape = .ActiveMap.Shapes.AddLine(objPrevLoc, objLoc)
                        objShape.Line.Weight = 5
                        objShape.Line.ForeColor = varPlotColor
                        objShape.ZOrder(MapPoint.GeoZOrderCmd.geoSendBehindRoads)
                    End If
                End If

                ' A symbol passed for this one call takes precedence over the series symbol; with
                ' neither, only the line is drawn.
                If SymbolOverride <> clsImages.eImage.eImageNone Then
                    objPushPin = .ActiveMap.AddPushpin(objLoc, key)
                    objPushPin.Symbol = ImageEnumToSymbol(SymbolOverride)
                Else
                    If varSymbol <> 0 Then
                        objPushPin = .ActiveMap.AddPushpin(objLoc, key)
                        objPushPin.Symbol = ImageEnumToSymbol(varSymbol)
                    End If
                End If
                ' Updated only for located points, so for A, B, C where B fails to geocode, the
                ' line runs straight from A to C.
                objPrevLoc = objLoc
            End If
        End With
Exit_Handler:
        Exit Sub
Err_Handler:
        Err.Number = 0
        Resume Exit_Handler
    End Sub

    Sub ClearAll()
        On Error Resume Next
        Dim objDataSet As MapPoint.DataSet
        For Each objDataSet In Map.ActiveMap.DataSets
            ' Only the data set named My Pushpins, in any case, is removed; the imported custom
            ' data sets stay.
            If objDataSet.Name.ToUpper = "MY PUSHPINS" Then
                objDataSet.Delete()
            End If
        Next

        Dim objShape As MapPoint.Shape
        ' Removes every shape, which includes all lines drawn by PlotAdd.
        For Each objShape In Map.ActiveMap.Shapes
            objShape.Delete()
        Next
        Err.Number = 0
    End Sub

    ''' <summary>
    ''' Each embedded icon is first written to the application data folder, because symbols are
    ''' registered from files there; each symbol's name is its file name without .ico, the form
    ''' ImageEnumToSymbol looks up. With no handler of its own, a failure here returns to LoadMap's
    ''' Resume Next, which continues after the whole call, leaving the remaining symbols
    ''' unregistered.
    ''' </summary>
    Sub CreateCustomSymbols()
        SaveEmbeddedIcon("MapCircleSymbol.ico")
        SaveEmbeddedIcon("MapTriSymbol0.ico")
        SaveEmbeddedIcon("MapTriSymbol1.ico")
        SaveEmbeddedIcon("MapTriSymbol2.ico")
        SaveEmbeddedIcon("MapTriSymbol3.ico")
        SaveEmbeddedIcon("MapTriSymbol4.ico")
        SaveEmbeddedIcon("MapTriSymbol5.ico")
        SaveEmbeddedIcon("MapTriSymbol6.ico")
        SaveEmbeddedIcon("MapTriSymbol7.ico")
        SaveEmbeddedIcon("MapTriSymbol8.ico")
        SaveEmbeddedIcon("MapTriSymbol9.ico")
        SaveEmbeddedIcon("MapTriSymbol10.ico")
        SaveEmbeddedIcon("MapTriSymbol11.ico")
        SaveEmbeddedIcon("MapTriSymbol12.ico")
        SaveEmbeddedIcon("MapTriSymbol13.ico")
        SaveEmbeddedIcon("MapTriSymbol14.ico")
        SaveEmbeddedIcon("MapTriSymbol15.ico")
        SaveEmbeddedIcon("MapHomeSymbol.ico")

        AddLocalCustomSymbol("MapCircleSymbol")
        AddLocalCustomSymbol("MapTriSymbol0")
        AddLocalCustomSymbol("MapTriSymbol1")
        AddLocalCustomSymbol("MapTriSymbol2")
        AddLocalCustomSymbol("MapTriSymbol3")
        AddLocalCustomSymbol("MapTriSymbol4")
        AddLocalCustomSymbol("MapTriSymbol5")
        AddLocalCustomSymbol("MapTriSymbol6")
        AddLocalCustomSymbol("MapTriSymbol7")
        AddLocalCustomSymbol("MapTriSymbol8")
        AddLocalCustomSymbol("MapTriSymbol9")
        AddLocalCustomSymbol("MapTriSymbol10")
        AddLocalCustomSymbol("MapTriSymbol11")
        AddLocalCustomSymbol("MapTriSymbol12")
        AddLocalCustomSymbol("MapTriSymbol13")
        AddLocalCustomSymbol("MapTriSymbol14")
        AddLocalCustomSymbol("MapTriSymbol15")
        AddLocalCustomSymbol("MapHomeSymbol")

    End Sub

    Private Sub AddLocalCustomSymbol(ByVal szIcon As String)
        Dim objSymbol As MapPoint.Symbol
        ' The name is what ImageEnumToSymbol later passes to ItemByName.
        objSymbol = Map.ActiveMap.Symbols.Add(ApplicationDataPath() & "\" & szIcon & ".ico")
        objSymbol.Name = szIcon
    End Sub

    Private Sub SaveEmbeddedIcon(ByVal szIcon As String)
        Dim objIcon As System.Drawing.Icon
        objIcon = modUtils.GetEmbeddedIcon(szIcon)
        ' Any old copy is deleted first and both steps ignore failure, so an icon file that cannot
        ' be replaced is left as it is.
        If Len(Dir(ApplicationDataPath() & "\" & szIcon, vbNormal)) > 0 Then
            Try
                Kill(ApplicationDataPath() & "\" & szIcon)
            Catch ex As Exception
            End Try
        End If
        Try
            Dim objNewFile As New IO.StreamWriter(ApplicationDataPath() & "\" & szIcon)
            ' The icon is saved straight to the underlying stream, bypassing the writer's text
            ' encoding.
            objIcon.Save(objNewFile.BaseStream)
            objNewFile.Close()
        Catch ex As Exception
        End Try
    End Sub

    Sub ClearRoute()
        On Error Resume Next
        Map.ActiveMap.ActiveRoute.Clear()
        Err.Number = 0
    End Sub

    Sub ZoomToAllPushPins()
        On Error Resume Next
        ' Changes the view to cover the pushpins of all data sets; ZoomToAll does the same.
        Map.ActiveMap.DataSets.ZoomTo()
        Err.Number = 0
    End Sub

    ''' <summary>
    ''' Symbol is a MapPoint symbol ID used as given, unlike PlotAdd which maps an image enum
    ''' through ImageEnumToSymbol; an existing key leaves the map unchanged.
    ''' </summary>
    Sub AddSymbol(ByRef key As String, ByRef Symbol As Short, ByRef Note As String, ByRef Address As String, ByRef City As String, ByRef State As String, ByRef Zip As String, ByRef RetCode As Short)
        On Error GoTo Err_Handler
        If Not CheckKeyExists(key) Then
            With Me.MapObj
                Dim objPushPin As MapPoint.Pushpin
                Dim objLoc As MapPoint.Location
                objLoc = LocationOfAddress(Address, City, State, Zip, RetCode)
                If Not objLoc Is Nothing Then
                    objPushPin = .ActiveMap.AddPushpin(objLoc, key)
                    objPushPin.Symbol = Symbol
                End If
            End With
        End If
        Exit Sub
Err_Handler:
        Err.Number = 0
    End Sub

    Sub DeleteSymbol(ByRef key As String)
        With Me.MapObj
            Dim objPushPin As MapPoint.Pushpin
            ' FindPushpin yields Nothing for an unknown key, so deleting a key that is not on the
            ' map does nothing.
            objPushPin = .ActiveMap.FindPushpin(key)
            If Not objPushPin Is Nothing Then
                objPushPin.Delete()
            End If
        End With
    End Sub

    Sub AddSymbolByLatLong(ByRef key As String, ByRef Symbol As Short, ByRef Lat As Integer, ByRef Lng As Integer, ByRef BalloonState As Short)
        On Error GoTo Err_Handler
        If Not CheckKeyExists(key) Then
            With Me.MapObj
                Dim objPushPin As MapPoint.Pushpin
                Dim objLoc As MapPoint.Location
                Dim Lat2 As Double = Lat / 1000000
                Dim Lng2 As Double = Lng / 1000000
                objLoc = .ActiveMap.GetLocation(Lat2, Lng2, 0)
                If Not objLoc Is Nothing Then
                    objPushPin = .ActiveMap.AddPushpin(objLoc, key)
                    objPushPin.Symbol = Symbol
                    ' The numeric balloon state is passed through as a MapPoint GeoBalloonState
                    ' value.
                    objPushPin.BalloonState = CType(CInt(BalloonState), MapPoint.GeoBalloonState)
                End If
            End With
        End If
        Exit Sub
Err_Handler:
        Err.Number = 0
    End Sub

    Sub ZoomToAll()
        On Error Resume Next
        Map.ActiveMap.DataSets.ZoomTo()
        Err.Number = 0
    End Sub

    Sub PrintMap()
        On Error Resume Next
        Map.ActiveMap.PrintOut()
        Err.Number = 0
    End Sub

    Sub FindPlace()
        On Error Resume Next
        ' Opens MapPoint's own find dialog; errors are ignored.
        Map.ActiveMap.ShowFindDialog()
        Err.Number = 0
    End Sub

    Sub SetViewToDefault()
        On Error GoTo Err_Handler
        Dim objLoc As MapPoint.Location
        Dim dblNorthwestLat As Double
        Dim dblNorthwestLong As Double
        Dim dblSoutheastLat As Double
        Dim dblSoutheastLong As Double
        ' Takes the top-centre and bottom-centre pixels of the current view and converts each to
        ' degrees with CalcPos.
        objLoc = Map.ActiveMap.XYToLocation(CInt(Map.ActiveMap.Width / 2), 0)
        CalcPos(objLoc, dblNorthwestLat, dblNorthwestLong)
        objLoc = Nothing
        objLoc = Map.ActiveMap.XYToLocation(CInt(Map.ActiveMap.Width / 2), Map.ActiveMap.Height)
        CalcPos(objLoc, dblSoutheastLat, dblSoutheastLong)
        objLoc = Nothing
        ' Local properties are reloaded from the company's file before the four bounds are changed
        ' and saved back, so the rest of the file keeps its stored values.
        SolveTia.RENBEDORBase.RENBEDORBase.LocalProperties = SolveTia.Controllers.PropertiesLocalController.Load(SolveTia.Controllers.PropertiesLocalController.Filename(SolveTia.RENBEDORBase.RENBEDORBase.Properties.CompanyName))
        SolveTia.RENBEDORBase.RENBEDORBase.LocalProperties.MapTopLatDbl = CDec(dblNorthwestLat)
        SolveTia.RENBEDORBase.RENBEDORBase.LocalProperties.MapTopLngDbl = CDec(dblNorthwestLong)
        SolveTia.RENBEDORBase.RENBEDORBase.LocalProperties.MapBottomLatDbl = CDec(dblSoutheastLat)
        SolveTia.RENBEDORBase.RENBEDORBase.LocalProperties.MapBottomLngDbl = CDec(dblSoutheastLong)
        SolveTia.Controllers.PropertiesLocalController.Save(SolveTia.Controllers.PropertiesLocalController.Filename(SolveTia.RENBEDORBase.RENBEDORBase.Properties.CompanyName), SolveTia.RENBEDORBase.RENBEDORBase.LocalProperties)
Exit_Handler:
        Exit Sub
Err_Handler:
        Err.Number = 0
    End Sub

    Function Arccos(ByRef X As Double) As Double
        ' Inverse cosine from the identity acos(x) = pi/2 - atan(x/sqrt(1-x*x)), since 2*Atan(1)
        ' is pi/2; for example X = 0 gives pi/2, and X = 1 gives atan of minus infinity plus pi/2,
        ' which is 0.
        Arccos = Math.Atan(-X / Math.Sqrt(-X * X + 1)) + 2 * Math.Atan(1)
    End Function

    Sub CalcPos(ByRef locX As MapPoint.Location, ByRef dblLat As Double, ByRef dblLon As Double)
        On Error GoTo Err_Handler
        Static objMap As MapPoint.Map

        Static loc_90_0 As MapPoint.Location
        Static loc_0_p90 As MapPoint.Location

        Static dblD_90_0_to_p90_0 As Double
        Static dblDeviation As Double
        Static pi As Double

        ' The first call caches the map and reference points: the north pole, the point at
        ' latitude 0 and longitude -90, and the pole-to-pole distance D, with half of D kept as
        ' the hemisphere test.
        If loc_90_0 Is Nothing Then
            objMap = Map.ActiveMap
            loc_90_0 = objMap.GetLocation(90, 0, 0)
            loc_0_p90 = objMap.GetLocation(0, -90, 0)
            Dim loc_p90_0 As MapPoint.Location = objMap.GetLocation(-90, 0, 0)

            dblD_90_0_to_p90_0 = objMap.Distance(loc_90_0, loc_p90_0)
            dblDeviation = dblD_90_0_to_p90_0 / 2
            pi = 3.14159265358979
        End If

        Dim dblD_90_0_To_locX, dblD_0_0_to_locX, dblLatRad As Double

        dblD_90_0_To_locX = objMap.Distance(loc_90_0, locX)
        ' Latitude is linear in the distance from the north pole: a point D/4 away is at 45, one
        ' D/2 away at 0.
        dblLat = 90 - 180 * dblD_90_0_To_locX / dblD_90_0_to_p90_0

        ' Distance from the point on the same latitude at longitude 0, used to recover the
        ' longitude difference.
        dblD_0_0_to_locX = objMap.Distance(objMap.GetLocation(dblLat, 0, 0), locX)
        dblLatRad = dblLat / 180 * pi
        ' Spherical law of cosines, cos c = sin squared lat plus cos squared lat times cos dLon,
        ' solved for dLon, where c = distance times pi / D is the angular distance; for a point on
        ' the equator D/2 from (0,0), cos c = 0, giving 90.
        dblLon = 180 * Me.Arccos((Math.Cos(dblD_0_0_to_locX * 2 * pi / (2 * dblD_90_0_to_p90_0)) - Math.Sin(dblLatRad) * Math.Sin(dblLatRad)) / (Math.Cos(dblLatRad) * Math.Cos(dblLatRad))) / pi
        ' The arccos result is always between 0 and 180, so points less than D/2 from the point at
        ' longitude -90 are taken as west and negated.
        If objMap.Distance(loc_0_p90, locX) < dblDeviation Then
            dblLon = -dblLon
        End If
Exit_Handler:
        Exit Sub
Err_Handler:
        Err.Number = 0
        ' Any error gives 0, 0, the same value the key and plot methods treat as no coordinate.
        dblLat = 0
        dblLon = 0
    End Sub

    Function GetAddressLine(ByVal Addr1 As String, ByVal Addr2 As String) As String
        ' Prefers the line starting with a digit 1 to 9, as a street number does; for example
        ' Suite 4 and 12 Main St gives 12 Main St, and neither matching gives Addr1.
        If Val(Left(Addr1, 1)) > 0 Then
            Return Addr1
        ElseIf Val(Left(Addr2, 1)) > 0 Then
            Return Addr2
        Else
            Return Addr1
        End If
    End Function

    ''' <summary>
    ''' The ID of the custom symbol CreateCustomSymbols added for this image (eImageMapCircleSymbol is
    ''' "MapCircleSymbol"); 0, MapPoint's plain pushpin, when the map has no such symbol.
    ''' </summary>
    Function ImageEnumToSymbol(ByVal Index As clsImages.eImage) As Short
        On Error GoTo Err_Handler
        ' Strips the first eImage from the enum name, so eImageMapTriSymbol5 looks up
        ' MapTriSymbol5.
        Dim objSymbol As MapPoint.Symbol = Map.ActiveMap.Symbols.ItemByName(Replace(Index.ToString, "eImage", "", 1, 1))
        If Not objSymbol Is Nothing Then Return objSymbol.ID
' Reached both on an error and by falling through when the name is not registered.
Err_Handler:
        Err.Number = 0
        Return 0
    End Function

    ''' <summary>
    ''' Geocodes the address with MapPoint. RetCode is 0 when it is found, 1 when it is not (Nothing is
    ''' returned).
    ''' </summary>
    Function LocationOfAddress(ByRef Address As String, ByRef City As String, ByRef State As String, ByRef Zip As String, ByRef RetCode As Short) As MapPoint.Location
        On Error GoTo Err_Handler
        RetCode = 1
        ' The county argument is left empty and the first result is taken, even when several
        ' match.
        Dim objResults As MapPoint.FindResults = Map.ActiveMap.FindAddressResults(Address, City, "", State, Zip)
        If objResults.Count > 0 Then
            RetCode = 0
            Return objResults.Item(1)
        End If
' Reached both on an error and when there are no results, leaving RetCode at 1.
Err_Handler:
        Err.Number = 0
        Return Nothing
    End Function

    ''' <summary>
    ''' Places a technician's truck at Lat/Lng (millionths of a degree), replacing the one with the same
    ''' key. With the custom truck icons loaded, the icon points the way the truck heads (TruckStop when it
    ''' stands), and the "Old" icons mark a position that is not recent.
    ''' </summary>
    Sub AddTruck(ByRef key As String, ByRef Lat As Integer, ByRef Lng As Integer, ByRef Recent As Boolean, ByRef Course As Double, ByRef Speed As Double, ByVal Note As String)
        On Error GoTo Err_Handler
        DeleteSymbol(key)
        ' The old pushpin is deleted before this test, so a zero coordinate just removes the
        ' truck.
        If Lat = 0 Or Lng = 0 Then Exit Sub
        Dim objPushPin As MapPoint.Pushpin = Map.ActiveMap.AddPushpin(Map.ActiveMap.GetLocation(Lat / 1000000, Lng / 1000000, 0), key)
        objPushPin.Note = Note
        If bCustomTrucksLoaded Then
            Dim szName As String = "Stop"
            ' Maps the course to one of eight 45-degree sectors centred on the compass points;
            ' adding 382.5 (360 plus half a sector) keeps the value positive. Course 0 gives
            ' floor(8.5) = 8, mod 8 = 0, N; 30 gives 9, NE; 337.4 gives 15, NW; and -10 gives 8,
            ' N. A speed of zero or less keeps Stop.
            If Speed > 0 Then szName = Split("N NE E SE S SW W NW")(CInt(Math.Floor(((Course Mod 360) + 382.5) / 45)) Mod 8)
            objPushPin.Symbol = Map.ActiveMap.Symbols.ItemByName("Truck" & szName & IIf(Recent, "", "Old")).ID
        Else
            ' Without truck icons, recent trucks get MapTriSymbol0 and older positions
            ' MapTriSymbol1.
            objPushPin.Symbol = ImageEnumToSymbol(IIf(Recent, clsImages.eImage.eImageMapTriSymbol0, clsImages.eImage.eImageMapTriSymbol1))
        End If
Err_Handler:
        Err.Number = 0
    End Sub

    ''' <summary>
    ''' Shows the view SetViewToDefault saved (the top and bottom of the map at its centre); with none
    ''' saved, all pushpins.
    ''' </summary>
    Sub GotoView()
        On Error GoTo Err_Handler
        With SolveTia.RENBEDORBase.RENBEDORBase.LocalProperties
            ' Both latitudes being zero is taken as no saved view.
            If .MapTopLatDbl = 0 And .MapBottomLatDbl = 0 Then
                ZoomToAllPushPins()
                Exit Sub
            End If
            Dim objTop As MapPoint.Location = Map.ActiveMap.GetLocation(.MapTopLatDbl, .MapTopLngDbl, 0)
            Dim objBottom As MapPoint.Location = Map.ActiveMap.GetLocation(.MapBottomLatDbl, .MapBottomLngDbl, 0)
            ' Centres on the midpoint of the saved top and bottom points.
            Map.ActiveMap.GetLocation((.MapTopLatDbl + .MapBottomLatDbl) / 2, (.MapTopLngDbl + .MapBottomLngDbl) / 2, 0).GoTo()
            ' Sets the altitude to the top-to-bottom distance, which sets the zoom from the saved
            ' view's height.
            Map.ActiveMap.Altitude = Map.ActiveMap.Distance(objTop, objBottom)
        End With
Err_Handler:
        Err.Number = 0
    End Sub

End Class
