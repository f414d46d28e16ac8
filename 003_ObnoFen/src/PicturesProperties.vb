''' <summary>
''' Holds a path string, empty until set, and hands it to a new pictures-properties form each time
''' ShowDialog runs; the form is shown modally and disposed once closed, and its path is not read
''' back.
''' </summary>
Public Class PicturesProperties
    Implements IPicturesProperties

    Private m_SysPath As String

    Public Sub New()
        m_SysPath = ""
    End Sub

    Public Sub ShowDialog() Implements IPicturesProperties.ShowDialog
        Dim frm As New frmPicturesProperties

        With frm
            .SysPath = m_SysPath

            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Public Property SysPath() As String Implements IPicturesProperties.SysPath
        Get
            SysPath = m_SysPath
        End Get
        Set(ByVal Value As String)
            m_SysPath = Value
        End Set
    End Property
End Class
