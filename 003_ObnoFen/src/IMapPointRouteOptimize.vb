' Route contract over an object held in MapPointObject. Add a start point, an end point and
' waypoints, then run CalculateRoute with or without optimizing. Results returns an array of route
' locations, and Clear resets the points.
Option Strict Off
Option Explicit On


Public Interface IMapPointRouteOptimize

	Property MapPointObject() As Object
	Sub AddStartPoint(szName As String, szAddress As String, szCity As String, szState As String, szZip As String, dtStart As Date)
	Sub AddEndPoint(szName As String, szAddress As String, szCity As String, szState As String, szZip As String)
	Sub AddWaypoint(szName As String, szID As String, szAddress As String, szCity As String, szState As String, szZip As String, iDuration As Integer, IsMobile As Boolean)
	Sub Clear()
	Function CalculateRoute(bOptimize As Boolean) As Boolean
	Sub Dispose()
	Function Results() As MappointRouteOptimize.MapPointRouteLocation()

End Interface
