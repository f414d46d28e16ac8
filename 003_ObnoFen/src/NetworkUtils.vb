''' <summary>
''' The company's server, login, database and network library, and the connection strings built
''' from them. The default server instance is this machine's database server, named by the
''' DB_HOST and DB_PORT settings (127.0.0.1 and 3310 when unset).
''' </summary>
Public Class NetworkUtils
    Private Shared ReadOnly s_Libraries As String(,) = {{"Winsock TCP/IP", "dbmssocn"}, {"Named Pipes", "dbnmpntw"}, {"Shared Memory", "dbmslpcn"}, {"Multiprotocol", "dbmsrpcn"}}

    Public Property Server As String = ""
    Public Property User As String = ""
    Public Property Password As String = ""
    Public Property Database As String = ""
    Public Property Protocol As String = ""
    Public Property WindowsAuthenticate As Boolean = False
    Public Property LogonUser As String = ""
    Public Property LogonPassword As String = ""
    Public Property ErrorDescription As String = ""

    Public ReadOnly Property DefaultServerInstance As String
        Get
            Dim szHost As String = Environment.GetEnvironmentVariable("DB_HOST")
            Dim szPort As String = Environment.GetEnvironmentVariable("DB_PORT")
            If String.IsNullOrEmpty(szHost) Then szHost = "127.0.0.1"
            If String.IsNullOrEmpty(szPort) Then szPort = "3310"
            Return szHost & "," & szPort
        End Get
    End Property

    ''' <summary>
    ''' The OLE DB connection string of Database on Server ("" for the server alone). A Windows-
    ''' authenticated company logs in as this machine's account; otherwise User and Password are the
    ''' server login. ErrorDescription is set, and "" returned, when no server is named.
    ''' </summary>
    Public Function ConnectionString(ByVal Database As String, ByVal IncludeProvider As Boolean) As String
        ErrorDescription = ""
        If Server.Trim.Length = 0 Then
            ErrorDescription = "No server has been specified"
            Return ""
        End If
        Dim sb As New System.Text.StringBuilder
        If IncludeProvider Then sb.Append("Provider=SQLOLEDB;")
        sb.Append("Data Source=" & Server & ";")
        If Database.Length > 0 Then sb.Append("Initial Catalog=" & Database & ";")
        If WindowsAuthenticate Then
            sb.Append("Integrated Security=SSPI;")
        Else
            sb.Append("User ID=" & User & ";Password=" & Password & ";")
        End If
        If Protocol.Length > 0 Then sb.Append("Network Library=" & Protocol & ";")
        sb.Append("Application Name=ESC")
        Return sb.ToString
    End Function

    ''' <summary>
    ''' The library code of a network library's display name, e.g. "Winsock TCP/IP" gives "dbmssocn".
    ''' </summary>
    Public Function NetworkLibraryFromName(ByVal Name As String) As String
        For i As Integer = 0 To s_Libraries.GetUpperBound(0)
            If String.Compare(s_Libraries(i, 0), Name, True) = 0 Then Return s_Libraries(i, 1)
        Next
        Return Name
    End Function

    Public Function NetworkNameFromLibrary(ByVal Library As String) As String
        For i As Integer = 0 To s_Libraries.GetUpperBound(0)
            If String.Compare(s_Libraries(i, 1), Library, True) = 0 Then Return s_Libraries(i, 0)
        Next
        Return Library
    End Function
End Class
