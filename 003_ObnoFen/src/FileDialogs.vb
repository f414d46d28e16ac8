''' <summary>
''' The standard open-file dialog behind IFileDialogShowOpen.
''' </summary>
Public Class FileDialogShowOpen
    Implements IFileDialogShowOpen
    ''' <summary>
    ''' A single dialog lives as long as the wrapper. Properties set before ShowOpen apply to it,
    ''' and Filename can be read afterwards, until Dispose releases it.
    ''' </summary>
    Private ReadOnly m_Dialog As New OpenFileDialog

    Public Property DialogTitle As String Implements IFileDialogShowOpen.DialogTitle
        Get
            Return m_Dialog.Title
        End Get
        Set(ByVal value As String)
            m_Dialog.Title = value
        End Set
    End Property

    ''' <summary>
    ''' Setting this before ShowOpen gives the dialog its starting name, and after OK it holds the
    ''' chosen path.
    ''' </summary>
    Public Property Filename As String Implements IFileDialogShowOpen.Filename
        Get
            Return m_Dialog.FileName
        End Get
        Set(ByVal value As String)
            m_Dialog.FileName = value
        End Set
    End Property

    Public Property InitDir As String Implements IFileDialogShowOpen.InitDir
        Get
            Return m_Dialog.InitialDirectory
        End Get
        Set(ByVal value As String)
            m_Dialog.InitialDirectory = value
        End Set
    End Property

    ''' <summary>
    ''' The filter takes description and pattern pairs separated by "|", such as
    ''' "Text|*.txt|All|*.*". A malformed filter makes the dialog throw ArgumentException.
    ''' </summary>
    Public Property Filter As String Implements IFileDialogShowOpen.Filter
        Get
            Return m_Dialog.Filter
        End Get
        Set(ByVal value As String)
            m_Dialog.Filter = value
        End Set
    End Property

    ''' <summary>
    ''' True when a file was chosen (Filename then holds it).
    ''' </summary>
    Public Function ShowOpen() As Boolean Implements IFileDialogShowOpen.ShowOpen
        ' Cancelling or closing the dialog returns False. Only OK counts as a file chosen.
        Return m_Dialog.ShowDialog() = DialogResult.OK
    End Function

    ''' <summary>
    ''' The wrapper must not be used after this call, because the dialog it wraps is disposed.
    ''' </summary>
    Public Sub Dispose() Implements IFileDialogShowOpen.Dispose
        m_Dialog.Dispose()
    End Sub
End Class

''' <summary>
''' The standard save-file dialog behind IFileDialogShowSave.
''' </summary>
Public Class FileDialogShowSave
    Implements IFileDialogShowSave
    ''' <summary>
    ''' The same pattern as the open wrapper: a single SaveFileDialog kept until Dispose.
    ''' </summary>
    Private ReadOnly m_Dialog As New SaveFileDialog

    Public Property DialogTitle As String Implements IFileDialogShowSave.DialogTitle
        Get
            Return m_Dialog.Title
        End Get
        Set(ByVal value As String)
            m_Dialog.Title = value
        End Set
    End Property

    Public Property Filename As String Implements IFileDialogShowSave.Filename
        Get
            Return m_Dialog.FileName
        End Get
        Set(ByVal value As String)
            m_Dialog.FileName = value
        End Set
    End Property

    Public Property InitDir As String Implements IFileDialogShowSave.InitDir
        Get
            Return m_Dialog.InitialDirectory
        End Get
        Set(ByVal value As String)
            m_Dialog.InitialDirectory = value
        End Set
    End Property

    Public Property Filter As String Implements IFileDialogShowSave.Filter
        Get
            Return m_Dialog.Filter
        End Get
        Set(ByVal value As String)
            m_Dialog.Filter = value
        End Set
    End Property

    ''' <summary>
    ''' True only when the user confirmed with OK, and Filename then holds the path chosen.
    ''' </summary>
    Public Function ShowSave() As Boolean Implements IFileDialogShowSave.ShowSave
        Return m_Dialog.ShowDialog() = DialogResult.OK
    End Function

    Public Sub Dispose() Implements IFileDialogShowSave.Dispose
        m_Dialog.Dispose()
    End Sub
End Class

''' <summary>
''' The version parts of a program file (its file version resource).
''' </summary>
Public Class FileVersion
    Implements IFileVersion
    ''' <summary>
    ''' This stays Nothing until File is set. Every version property reads it directly, so File must
    ''' be set first.
    ''' </summary>
    Private m_Info As FileVersionInfo

    Public Property File As String Implements IFileVersion.File
        Get
            Return IIf(m_Info Is Nothing, "", m_Info.FileName)
        End Get
        Set(ByVal value As String)
            ' FileVersionInfo.GetVersionInfo throws FileNotFoundException when the path does not
            ' exist.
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
            ' Revision is the fourth part of the file version, which FileVersionInfo calls
            ' FilePrivatePart.
            Return m_Info.FilePrivatePart
        End Get
    End Property

    Public ReadOnly Property Version As String Implements IFileVersion.Version
        Get
            Return MajorVersion & "." & MinorVersion & "." & BuildVersion & "." & Revision
        End Get
    End Property
End Class
