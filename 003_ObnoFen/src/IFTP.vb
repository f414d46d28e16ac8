' FTP client contract: address, credentials, file name, timeouts, proxy and passive mode are set
' as properties. Login, listing, delete, upload and download calls return results, and transfers
' have progress and length events.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Public Interface IFTP


    Event Status(ByVal Percentage As Integer)

    Event DownloadLength(ByVal Length As Integer)

    Event UploadDownloadInit()

    Event UploadDownloadExit()

    Property Filename() As String

    Property FTPAddress() As String

    Property Password() As String

    Property User() As String

    Function Login() As Boolean

    Function FileListDetailed() As String()

    Function FileList() As String()

    Function Delete() As Boolean

    Function Upload(ByVal File As String) As Boolean

    Function Download(ByVal File As String) As Boolean

    ''' <summary>
    ''' FileSize and DownloadLength use Integer, which caps reported sizes at 2147483647.
    ''' </summary>
    Function FileSize() As Integer

    Sub Dispose()

    Property Timeout() As Integer

    Property ReadWriteTimeout() As Integer

    Function ErrorDescription() As String

    ''' <summary>
    ''' Returns its parsed values through the five ByRef parameters rather than a result.
    ''' </summary>
    Sub ParseListingDetails(ByVal Listing As String, ByRef Permissions As String, ByRef User As String, ByRef Filesize As Integer, ByRef Filetime As String, ByRef Filename As String)

    Property Proxy() As System.Net.IWebProxy

    Property UsePassive() As Boolean

End Interface
