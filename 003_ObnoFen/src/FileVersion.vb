''' <summary>
''' The version numbers of a program file (its file version resource).
''' </summary>
Public Class FileVersion
    Implements IFileVersion

    Private m_Info As FileVersionInfo

    Public Property File As String Implements IFileVersion.File
        Get
            Return If(m_Info Is Nothing, "", m_Info.FileName)
        End Get
        Set(ByVal value As String)
            m_Info = FileVersionInfo.GetVersionInfo(value)
        End Set
    End Property

    Public ReadOnly Property MajorVersion As Integer Implements IFileVersion.MajorVersion
        Get
            Return m_Info.FileMajorPart
        End Get
    End Property

    Public ReadOnly Property MinorVersion As Integer Implements IFileVersion.MinorVersion
        Get
            Return m_Info.FileMinorPart
        End Get
    End Property

    Public ReadOnly Property BuildVersion As Integer Implements IFileVersion.BuildVersion
        Get
            Return m_Info.FileBuildPart
        End Get
    End Property

    Public ReadOnly Property Revision As Integer Implements IFileVersion.Revision
        Get
            Return m_Info.FilePrivatePart
        End Get
    End Property

    Public ReadOnly Property Version As String Implements IFileVersion.Version
        Get
            Return m_Info.FileVersion
        End Get
    End Property
End Class
