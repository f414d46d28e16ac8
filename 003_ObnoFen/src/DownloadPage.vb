' Downloads one URL synchronously to a local file, streaming the response in chunks and reporting
' progress through events. Set URL and File, then call Download. It raises Status with the running
' byte total after each chunk, then Complete once the file is written, or ErrorOccurred with the
' same text it stores in ErrorMessage.
Imports SolveTia

Public Class DownloadPage
    Private m_URL As String = ""
    Private m_File As String = ""
    Private m_Error As String = ""

    Public Event Complete()
    Public Event ErrorOccurred(ByVal ErrorMessage As String)
    Public Event Status(ByVal CharsDownloaded As Integer)


    Public Property URL() As String
        Get
            Return m_URL
        End Get
        Set(ByVal Value As String)
            m_URL = Value
        End Set
    End Property

    Public Property File() As String
        Get
            Return m_File
        End Get
        Set(ByVal Value As String)
            m_File = Value
        End Set
    End Property

    Public Property ErrorMessage() As String
        Get
            Return m_Error
        End Get
        Set(ByVal Value As String)
            m_Error = Value
        End Set
    End Property

    Public Sub Download()
        Dim request As System.Net.WebRequest
        Dim response As System.Net.HttpWebResponse = Nothing
        Dim str As System.IO.Stream
        Dim fs As System.IO.FileStream
        Dim buf(16000) As Byte
        Dim rd As Integer
        Dim totalRd As Integer = 0

        ' Clears any earlier error so ErrorMessage reflects only this attempt.
        m_Error = ""
        Try
            request = System.Net.WebRequest.Create(m_URL)
            Services.ProxySettings.InitProxySettings(request)
            request.Credentials = System.Net.CredentialCache.DefaultCredentials
            ' Timeout is in milliseconds, so the request waits 10 seconds for a response.
            request.Timeout = 10000
            response = DirectCast(request.GetResponse(), System.Net.HttpWebResponse)
            ' HttpWebRequest usually throws for error statuses, so many failures reach the Catch
            ' block instead of this branch.
            If response.StatusCode <> System.Net.HttpStatusCode.OK Then
                response.Close()
                m_Error = "Error " + response.StatusCode.ToString()
                RaiseEvent ErrorOccurred(m_Error)
            Else
                str = response.GetResponseStream
                fs = New System.IO.FileStream(m_File, System.IO.FileMode.Create)
                ' Reads up to 16000 bytes at a time until Read returns 0. Status reports bytes, so
                ' two full reads followed by 500 bytes report 16000, 32000 and 32500.
                Do While str.CanRead
                    rd = str.Read(buf, 0, 16000)
                    If rd = 0 Then Exit Do
                    fs.Write(buf, 0, rd)
                    totalRd += rd
                    RaiseEvent Status(totalRd)
                Loop
                fs.Close()
                str.Close()
                response.Close()
                RaiseEvent Complete()
            End If

        Catch ex As Exception
            ' Any exception, including a timeout, a non-HTTP response or a file error, is reported
            ' through the same message and event.
            m_Error = ex.Message
            RaiseEvent ErrorOccurred(m_Error)
        End Try

    End Sub

End Class
