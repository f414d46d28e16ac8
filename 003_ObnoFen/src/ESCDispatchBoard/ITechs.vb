' Describes an indexed list of technicians with name, hours and an unassigned flag; Hours is held
' as a String.
Namespace ESCDispatchBoard
Public Interface ITechs
    Property Name(Index As Integer) As String
    Property Hours(Index As Integer) As String
    Property Unassigned(Index As Integer) As Boolean

    ReadOnly Property ListCount() As Integer
    Sub Add(ID As String, Name As String, Hours As String, Unassigned As Boolean, Tag As String)
    Sub Clear()
    Function IndexFromTag(Tag As String) As Integer
End Interface
End Namespace
