''' <summary>
''' An error with the stage (area) of a long job in which it happened.
''' </summary>
Public Class AreaException
    Inherits Exception
    Public ReadOnly Property Area As String

    Public Sub New(ByVal Message As String, ByVal Area As String, ByVal Inner As Exception)
        MyBase.New(Message, Inner)
        Me.Area = Area
    End Sub
End Class
