' Contract for a cursor over a customer's locations, selected by CustNo and LocNo. LoadLocations
' and SaveLocations work through the connection. MoveNext, MovePrevious, Move and FindLocation
' position Record, and UpdatedLocation carries a location number.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Public Interface ILocations

	Delegate Sub UpdatedLocationEventHandler(ByVal LocNo As String)
	Event UpdatedLocation As UpdatedLocationEventHandler

	Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)

	Property CustNo() As String
	Property LocNo() As String


	Function LoadLocations() As Boolean
	Function SaveLocations() As Boolean
	Function ErrorDescription() As String
	Property Record() As ILocation
	Sub Clear()

	Function MovePrevious() As Boolean
	Function MoveNext() As Boolean
	Sub Move(Index As Integer)

	ReadOnly Property Records() As Integer

	Sub Add(ByRef Record As ILocation)

	Function FindLocation(LocNo As String) As Boolean

End Interface
