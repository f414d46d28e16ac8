''' <summary>
''' A plain data holder that pairs a menu-option string with a file-extension string as two
''' read/write properties. Dispose is empty, so an instance has nothing to release.
''' </summary>
Public Class clsAttachedDocumentCustomType
    Implements IDisposable

    Private m_szMenuOption As String
    Private m_szExtension As String

    Public Sub New()
        MyBase.New()
    End Sub

    Public Property MenuOption() As String
        Get
            Return m_szMenuOption
        End Get
        Set(ByVal Value As String)
            m_szMenuOption = Value
        End Set
    End Property

    Public Property Extension() As String
        Get
            Return m_szExtension
        End Get
        Set(ByVal Value As String)
            m_szExtension = Value
        End Set
    End Property

    Public Sub Dispose() Implements System.IDisposable.Dispose

    End Sub

End Class
