''' <summary>
''' Orders a technician's calls for a day on the map: from the start point through the waypoints
''' (nearest next stop first when optimizing, else in the order given) to the end point, with the
''' arrival time at each stop from the straight-line miles between them at an average speed plus
''' the time spent at the stops before, and the leg written as directions.
''' </summary>
Public Class MappointRouteOptimize
    Implements IMapPointRouteOptimize

    Private Const AVERAGE_MPH As Double = 30

    ''' <summary>One stop of the calculated route.</summary>
    Public Class MapPointRouteLocation
        Public Property Name As String = ""
        Public Property ID As String = ""
        Public Property Address As String = ""
        Public Property City As String = ""
        Public Property State As String = ""
        Public Property Zip As String = ""
        Public Property Duration As Integer
        Public Property IsMobile As Boolean
        Public Property IsStartPoint As Boolean
        Public Property IsEndPoint As Boolean
        Public Property ArrivalTime As DateTime
        Public Property Directions As String = ""
        Friend Location As MapPoint.Location
    End Class

    Private m_Map As Object
    Private m_Start As MapPointRouteLocation
    Private m_End As MapPointRouteLocation
    Private m_dtStart As DateTime
    Private m_Waypoints As New List(Of MapPointRouteLocation)
    Private m_Results As New List(Of MapPointRouteLocation)

    ''' <summary>The map window (MapPointForm) that finds the addresses.</summary>
    Public Property MapPointObject() As Object Implements IMapPointRouteOptimize.MapPointObject
        Get
            Return m_Map
        End Get
        Set(ByVal value As Object)
            m_Map = value
        End Set
    End Property

    Public Sub AddStartPoint(ByVal szName As String, ByVal szAddress As String, ByVal szCity As String, ByVal szState As String, ByVal szZip As String, ByVal dtStart As Date) Implements IMapPointRouteOptimize.AddStartPoint
        m_Start = New MapPointRouteLocation With {.Name = szName, .Address = szAddress, .City = szCity, .State = szState, .Zip = szZip, .IsStartPoint = True}
        m_dtStart = dtStart
    End Sub

    Public Sub AddEndPoint(ByVal szName As String, ByVal szAddress As String, ByVal szCity As String, ByVal szState As String, ByVal szZip As String) Implements IMapPointRouteOptimize.AddEndPoint
        m_End = New MapPointRouteLocation With {.Name = szName, .Address = szAddress, .City = szCity, .State = szState, .Zip = szZip, .IsEndPoint = True}
    End Sub

    ''' <summary>A call: its ID (dispatch and line), its address and the minutes spent there.</summary>
    Public Sub AddWaypoint(ByVal szName As String, ByVal szID As String, ByVal szAddress As String, ByVal szCity As String, ByVal szState As String, ByVal szZip As String, ByVal iDuration As Integer, ByVal IsMobile As Boolean) Implements IMapPointRouteOptimize.AddWaypoint
        m_Waypoints.Add(New MapPointRouteLocation With {.Name = szName, .ID = szID, .Address = szAddress, .City = szCity, .State = szState, .Zip = szZip, .Duration = iDuration, .IsMobile = IsMobile})
    End Sub

    Public Sub Clear() Implements IMapPointRouteOptimize.Clear
        m_Start = Nothing
        m_End = Nothing
        m_Waypoints.Clear()
        m_Results.Clear()
    End Sub

    ''' <summary>False when the start point or a stop cannot be found on the map.</summary>
    Public Function CalculateRoute(ByVal bOptimize As Boolean) As Boolean Implements IMapPointRouteOptimize.CalculateRoute
        m_Results.Clear()
        If m_Start Is Nothing OrElse Not Locate(m_Start) Then Return False
        If m_End IsNot Nothing AndAlso Not Locate(m_End) Then Return False
        For Each objStop As MapPointRouteLocation In m_Waypoints
            If Not Locate(objStop) Then Return False
        Next

        Dim lstLeft As New List(Of MapPointRouteLocation)(m_Waypoints)
        Dim objAt As MapPointRouteLocation = m_Start
        Dim dtTime As DateTime = m_dtStart
        m_Start.ArrivalTime = dtTime
        m_Results.Add(m_Start)
        Do While lstLeft.Count > 0
            Dim objNext As MapPointRouteLocation = lstLeft(0)
            If bOptimize Then
                For Each objStop As MapPointRouteLocation In lstLeft
                    If objAt.Location.DistanceTo(objStop.Location) < objAt.Location.DistanceTo(objNext.Location) Then objNext = objStop
                Next
            End If
            lstLeft.Remove(objNext)
            dtTime = Drive(objAt, objNext, dtTime)
            dtTime = dtTime.AddMinutes(objNext.Duration)
            m_Results.Add(objNext)
            objAt = objNext
        Loop
        If m_End IsNot Nothing Then
            Drive(objAt, m_End, dtTime)
            m_Results.Add(m_End)
        End If
        Return True
    End Function

    ''' <summary>Sets the stop's arrival and directions for the leg from the one before; returns the arrival.</summary>
    Private Function Drive(ByVal objFrom As MapPointRouteLocation, ByVal objTo As MapPointRouteLocation, ByVal dtLeave As DateTime) As DateTime
        Dim dMiles As Double = objFrom.Location.DistanceTo(objTo.Location)
        objTo.ArrivalTime = dtLeave.AddMinutes(Math.Round(dMiles / AVERAGE_MPH * 60))
        objTo.Directions = "From " & objFrom.Name & " drive " & Format(dMiles, "0.0") & " miles to " & objTo.Address & ", " & objTo.City & " " & objTo.State & " " & objTo.Zip & "; arrive " & objTo.ArrivalTime.ToShortTimeString
        Return objTo.ArrivalTime
    End Function

    Private Function Locate(ByVal objStop As MapPointRouteLocation) As Boolean
        Dim iRet As Short
        objStop.Location = CType(m_Map.LocationOfAddress(objStop.Address, objStop.City, objStop.State, objStop.Zip, iRet), MapPoint.Location)
        Return objStop.Location IsNot Nothing
    End Function

    Public Function Results() As MapPointRouteLocation() Implements IMapPointRouteOptimize.Results
        Return m_Results.ToArray()
    End Function

    Public Sub Dispose() Implements IMapPointRouteOptimize.Dispose
        Clear()
        m_Map = Nothing
    End Sub

End Class
