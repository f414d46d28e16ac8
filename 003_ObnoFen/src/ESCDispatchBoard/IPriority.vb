' Describes a priority list read by item index, each entry holding an ID, name, order, color and
' tag.
Namespace ESCDispatchBoard
Public Interface IPriority
    Sub Add(ID As Integer, Name As String, Order As Integer, Color As Object, Tag As String)
    ''' <summary>
    ''' AddWin32 takes the color as an Integer, where Add takes it as an Object.
    ''' </summary>
    Sub AddWin32(ID As Integer, Name As String, Order As Integer, Color As Integer, Tag As String)
    Function Count() As Integer
    Function ID(Item As Integer) As Integer
    Function Name(Item As Integer) As String
    Function Order(Item As Integer) As Integer
    Function Color(Item As Integer) As Object
    Function ColorFromID(ID As Integer) As Object
    Sub Load()
    Sub Dispose()
    Sub FillCombo(txtPriority As Object)
    Sub Clear()
    Function IndexFromTag(Tag As String) As Integer
End Interface
End Namespace
