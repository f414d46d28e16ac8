' Holds one file's bytes in memory together with its name and last write time, so it can be read
' from disk, carried as a serializable object and written out again. LoadFromFile fills Data,
' Filename and FileDate; SaveAs writes Data to any path. Both return False on failure and leave
' the message in ErrorDescription.
Imports System.IO

<Serializable()> _
Public Class ResourceItem
    Public Property [Filename]() As String
        Get
            Return m_Filename
        End Get
        Set(value As String)
            m_Filename = value
        End Set
    End Property
    Private m_Filename As String
    Public Property [Data]() As Byte()
        Get
            Return m_Data
        End Get
        Set(value As Byte())
            m_Data = value
        End Set
    End Property
    Private m_Data As Byte()
    Public Property [FileDate]() As Date
        Get
            Return m_FileDate
        End Get
        Set(value As Date)
            m_FileDate = value
        End Set
    End Property
    Private m_FileDate As Date
    ''' <summary>
    ''' Starts with empty name and error text; Data stays Nothing until loaded or set.
    ''' </summary>
    Public Sub New()
        [Filename] = ""
        ErrorDescription = ""
    End Sub
    Public Overrides Function ToString() As String
        Return [Filename]
    End Function
    ''' <summary>
    ''' Reads the whole file with one Read call; Filename gets the name without its directory and
    ''' FileDate the UTC write time. A zero-length file returns False with no message and the
    ''' properties unchanged.
    ''' </summary>
    Public Function LoadFromFile(szFilename As String) As Boolean
        Try
            Dim fin As New System.IO.FileInfo(szFilename)
            Dim fstream As System.IO.FileStream = fin.OpenRead
            Dim lflen As Long = fstream.Length
            If lflen > 0 Then
                Dim buff As Byte() = New Byte(lflen - 1) {}
                fstream.Read(buff, 0, CInt(lflen))
                fstream.Close()
                Data = buff
                [Filename] = fin.Name
                [FileDate] = fin.LastWriteTimeUtc
                Return True
            End If
        Catch ex As Exception
            ErrorDescription = ex.Message
        End Try
        Return False
    End Function

    ''' <summary>
    ''' An existing file is deleted first and any delete error is ignored; the writer, opened with
    ''' append False, then creates or overwrites the file.
    ''' </summary>
    Public Function SaveAs(szFilename As String) As Boolean
        Try
            Try
                If System.IO.File.Exists(szFilename) Then _
                    System.IO.File.Delete(szFilename)

            Catch ex As Exception
            End Try
            Dim objw As New StreamWriter(szFilename, False)
            For Each b As Byte In Data
                ' Writing through BaseStream one byte at a time puts the bytes out verbatim with
                ' no text encoding; a Data of Nothing throws and yields False.
                objw.BaseStream.WriteByte(b)
            Next
            objw.Flush()
            objw.Close()

        Catch ex As Exception
            ErrorDescription = ex.Message
            GoTo failed
        End Try
        Return True
failed:
        Return False
    End Function

    ''' <summary>
    ''' The attribute tells designers and serializers that "" is the default; it does not set the
    ''' value, which the constructor does.
    ''' </summary>
    <System.ComponentModel.DefaultValue("")> _
    Public Property ErrorDescription() As String
        Get
            Return m_ErrorDescription
        End Get
        Set(value As String)
            m_ErrorDescription = value
        End Set
    End Property
    Private m_ErrorDescription As String
End Class
