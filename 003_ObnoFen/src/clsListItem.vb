''' <summary>
''' Pairs a display string, returned by ToString so list controls show it, with a hidden tag string
''' fixed at construction and a color the caller can set.
''' </summary>
Public Class clsListItem
    Private m_Item As String
    Private m_Tag As String
    Private m_Color As System.Drawing.Color

    Public Sub New(ByVal Item As String, ByVal Tag As String)
        m_Item = Item
        m_Tag = Tag
    End Sub

    Public Overrides Function ToString() As String
        Return m_Item
    End Function
    Public ReadOnly Property Tag() As String
        Get
            Tag = m_Tag
        End Get
    End Property


    Public Property Color() As System.Drawing.Color
        Get
            Color = m_Color
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_Color = Value
        End Set
    End Property
End Class
