' Contract for an indexed list of job classes, each with an ID, a name and an inactive flag. The
' list is filled from a connection or by Add, and lookups convert between name and ID.
Option Strict Off
Option Explicit On


Public Interface IJobClassList

	Sub Clear()
	Sub Add(ID As String, Name As String, Inactive As Boolean)
	Sub Fill(ByRef Conn As SolveTia.DatabaseConnection)
	Function IDFromName(Name As String) As String
	Function NameFromId(ID As String) As String

	Function Count() As Integer
	Function ItemName(Index As Integer) As String
	Function Inactive(index As Integer) As Boolean
	Function ItemID(Index As Integer) As String

End Interface
