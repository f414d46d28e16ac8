' Manages one ADO database connection and the login flow around it. OpenDatabase prompts for a
' name and password when none is set, builds a connection string through NetworkUtils, opens the
' connection, counts connected client hosts and checks the credentials against the Users table.
' The server, user, password, database and protocol settings live in m_Network, and the properties
' here only pass them through. Errors from the steps are kept in m_szErrorDesc and exposed through
' ErrorDescription. The host queries open their own short-lived connections, while the size check
' and the EDBUpdate maintenance run on m_objConn and need it already open.
Imports ADODB
Imports SolveTia.SQLControllers
''' <summary>
''' AutoDual gives the class a generated dual COM interface, so COM clients can call its public
''' members.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class WelnoRix
    ''' <summary>
    ''' Taken once when the object is created, so the creation date is kept unless the login dialog
    ''' or LogonDate replaces it.
    ''' </summary>
    Dim m_dDate As Date = Now.Date
    Dim m_bOpened As Boolean = False
    ''' <summary>
    ''' Set True by OpenDatabase when ClientCountUsers reports fewer than two hosts.
    ''' </summary>
    Dim m_bFirstIn As Boolean = False
    Private m_szErrorDesc As String = ""
    Private m_objConn As SolveTia.DatabaseConnection = New SolveTia.DatabaseConnection
    Private m_Network As New NetworkUtils

    Public ReadOnly Property DefaultServerInstance As String
        Get
            Return m_Network.DefaultServerInstance
        End Get
    End Property

    Public Property Server() As String
        Get
            Return m_Network.Server
        End Get
        Set(ByVal pszServer As String)
            m_Network.Server = pszServer
        End Set
    End Property

    Public Property User() As String
        Get
            Return m_Network.User
        End Get
        Set(ByVal pszUser As String)
            m_Network.User = pszUser
        End Set
    End Property

    Public Property Password() As String
        Get
            Return m_Network.Password
        End Get
        Set(ByVal pszPass As String)
            m_Network.Password = pszPass
        End Set
    End Property

    Public Property Database() As String
        Get
            Return m_Network.Database
        End Get
        Set(ByVal pszDB As String)
            m_Network.Database = pszDB
        End Set
    End Property

    Public Property Protocol() As String
        Get
            Return m_Network.Protocol
        End Get
        Set(ByVal pszProt As String)
            m_Network.Protocol = pszProt
        End Set
    End Property

    Public Property LogonDate() As Date
        Get
            Return m_dDate
        End Get
        Set(ByVal pdDate As Date)
            m_dDate = pdDate
        End Set
    End Property

    Public ReadOnly Property Opened() As Boolean
        Get
            Return m_bOpened
        End Get
    End Property
    Public ReadOnly Property FirstIn() As Boolean
        Get
            Return m_bFirstIn
        End Get
    End Property

    Public Property LogonUser() As String
        Get
            Return m_Network.LogonUser
        End Get
        Set(ByVal value As String)
            m_Network.LogonUser = value
        End Set
    End Property

    Public Property LogonPassword() As String
        Get
            Return m_Network.LogonPassword
        End Get
        Set(ByVal value As String)
            m_Network.LogonPassword = value
        End Set
    End Property

    Public ReadOnly Property ConnectionObject() As SolveTia.DatabaseConnection
        Get
            ' Recreated if the field is Nothing, so this property never returns Nothing.
            If m_objConn Is Nothing Then
                m_objConn = New SolveTia.DatabaseConnection
            End If
            Return m_objConn
        End Get
    End Property

    Function OpenDatabase() As Boolean
        Dim strConnect As String = ""
        Dim rsLogon As New SolveTia.Recordset
        Dim rsApp As New SolveTia.Recordset
        Dim bAllowAll As Boolean = True
        Dim iUsers As Integer
        Dim iArea As Integer = 0
        Dim bLegitUser As Boolean = True
        Try
            ' iArea records the last step reached, and the outer Catch reports it as "area N". For
            ' example, an exception during the Users lookup is reported as area 130.
            iArea = 10
            m_bFirstIn = False
            iArea = 20
            ' The dialog appears only when no user name is preset. With User and Password set
            ' beforehand, the login goes straight to the connection.
            If Len(m_Network.User) = 0 Then
                Dim vf As New ValidateForm
                iArea = 30
                With vf
                    .SetCaption("Login to " & m_Network.Database)

                    ' A cancelled dialog and an accepted dialog with an empty name both end with
                    ' "Cancelled Logon", but only the empty-name path also calls CloseDatabase.
                    If .ShowDialog Then
                        If Len(.LogonName) = 0 Then
                            CloseDatabase()
                            m_szErrorDesc = "Cancelled Logon"
                            Return False
                        End If
                    Else
                        m_szErrorDesc = "Cancelled Logon"
                        Return False
                    End If

                    ' The name is stored uppercased and the password as typed. If the dialog's
                    ' date can't be read, today's date is used instead.
                    m_Network.User = UCase(.LogonName)
                    m_Network.Password = .LogonPassword
                    Try
                        m_dDate = .LogonDate.Date
                    Catch ex As Exception
                        m_dDate = Now.Date
                    End Try
                End With
                vf = Nothing
                iArea = 40
            End If

            iArea = 50
            ' ConnectionString returns "" after copying the NetworkUtils error into m_szErrorDesc.
            ' That is why the message below appends ErrorDescription after the fixed prefix.
            strConnect = ConnectionString(m_Network.Database, True)
            iArea = 60
            If strConnect.Length = 0 Then
                m_szErrorDesc = "The following error occurred attempting to connect to the database: " & ErrorDescription
                Return False
            End If
            With m_objConn
                ' Closes an already open connection so that repeated calls reconnect with the
                ' current settings.
                If .State Then .Close()
                .ConnectionTimeout = 30
                .CommandTimeout = 500
                iArea = 90
                'ITS0513
                Try
                    .Open(strConnect)
                Catch ex As Exception
                    ' A local server with a database name beginning with the sample prefix gets
                    ' setup instructions instead of the raw error. Every other failure reports the
                    ' driver message together with the full connection string.
                    If Server.ToUpper.Contains("(LOCAL)") And Mid(Database.ToUpper, 1, 9) = "ESCSAMPLE" Then
                        m_szErrorDesc = "The currently logged in user may not have rights to the sample database.  To correct this:" & Chr(13) & Chr(10) _
                        & Chr(13) & Chr(10) & "1.  Login as an administrator" & Chr(13) & Chr(10) & "2.  Run ESC and Open the '" & Database & "' database." & Chr(13) & Chr(10) _
                        & "3.  Use 'Setup Users' to add the currently logged in user."
                    Else
                        m_szErrorDesc = "Could not connect to database: " & ex.Message & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Connection: " & strConnect
                    End If
                    Return False
                End Try
                iArea = 100
                ' ClientCountUsers returns 0 on any failure, which also leaves FirstIn set to
                ' True.
                iUsers = ClientCountUsers()
                If iUsers < 2 Then m_bFirstIn = True
                iArea = 110
            End With

            iArea = 130
            ' bAllowAll starts True and isn't changed here, so the credential check always runs.
            If bAllowAll Then
                With rsLogon
                    .Open("SELECT * FROM [Users] WHERE [User] = '" & SQLStr(m_Network.User) & "'", m_objConn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                    If .EOF Then
                        m_szErrorDesc = "Invalid logon name or password"
                        bLegitUser = False
                    Else
                        ' The password is compared case-insensitively with the stored value. A
                        ' missing user and a wrong password give the same message.
                        If UCase(m_Network.Password) <> UCase(.Fields("Password").Value) Then
                            m_szErrorDesc = "Invalid logon name or password"
                            bLegitUser = False
                        End If
                    End If
                    .Close()
                End With
                rsLogon = Nothing
            End If

            iArea = 140
            ' A failed credential check closes the connection that was just opened, so Opened is
            ' True only when both the connection and the lookup succeeded.
            If Not bLegitUser Then
                m_objConn.Close()
                m_bOpened = False
            Else
                m_bOpened = True
            End If
            iArea = 150
            OpenDatabase = bLegitUser
        Catch ex As Exception
            m_szErrorDesc = "Error opening company in area " & iArea.ToString & ": " & ex.Message
            m_bOpened = False
            OpenDatabase = False
        End Try
    End Function
    Sub CloseDatabase()
        ' Errors from closing are ignored, and resetting Err.Number clears them before the method
        ' returns.
        On Error Resume Next
        m_objConn.Close()
        Debug.Print(SolveTia.SQLControllers.SQLControllerBase.Conn.ConnectionString)
        m_bOpened = False
        Err.Number = 0
    End Sub
    Sub ValidateDatabaseSize()
        Dim rsDB As ADODB.Recordset
        Dim szSerial As String = ""
        Dim szSize As String = 0
        ' Any failure, including an unreadable size, jumps to NextStep, and the check ends without
        ' a message.
        On Error GoTo NextStep
        rsDB = m_objConn.Execute("select serverproperty('Edition')")
        Dim szEdition As String = rsDB.Fields(0).Value
        rsDB.Close()
        If szEdition = "Desktop Edition" Or szEdition = "Express Edition" Then
            rsDB = m_objConn.Execute("sp_helpdb " & m_objConn.DefaultDatabase)
            With rsDB
                ' Reads the second result set of sp_helpdb and takes the size from the row whose
                ' name matches the current database, ignoring case and trailing spaces.
                .NextRecordset()
                Do Until .EOF
                    If RTrim(UCase(CStr(.Fields("name").Value))) = RTrim(UCase(m_objConn.DefaultDatabase)) Then
                        szSize = .Fields("size").Value
                        Exit Do
                    End If
                    .MoveNext()
                Loop
                .Close()
            End With
            rsDB = Nothing
            ' Only sizes ending in "KB" are handled. The suffix is cut off and the number is
            ' multiplied by 1000, so "1800000 KB" gives 1,800,000,000.
            If Mid(szSize, Len(szSize) - 1) = "KB" Then
                Dim lngDBSize As Long = CLng(Mid(szSize, 1, Len(szSize) - 2)) * 1000
                rsDB = m_objConn.Execute("xp_msver ProductVersion")
                With rsDB
                    If Not .EOF Then
                        szSerial = .Fields("Character_Value").Value
                        Dim lngMaxSize As Long
                        Dim szMsg As String
                        ' The limit is chosen from the first character of the version string, and
                        ' the warning fires within 250,000,000 of it. With a leading "8" the limit
                        ' is 2,000,000,000, so the 1,800,000,000 example is above 1,750,000,000
                        ' and the message appears.
                        If Mid(szSerial, 1, 1) = "8" Then
                            lngMaxSize = 2000000000
                            szMsg = "Your database is close to reaching full capacity.  Soon you will need to either update to SQL Server Express 2005 or a full copy of SQL Server"
                        ElseIf Mid(szSerial, 1, 1) = "9" Then
                            lngMaxSize = 4000000000
                            szMsg = "Your database is close to reaching full capacity.  Soon you will need to update to a full copy of SQL Server"
                        Else
                            lngMaxSize = 10000000000
                            szMsg = "Your database is close to reaching full capacity.  Soon you will need to update to a full copy of SQL Server"
                        End If

                        If lngDBSize > lngMaxSize - 250000000 Then
                            modUtilsBase.ShowMessageBox( _
                             szMsg, _
                              MsgBoxStyle.Information, "Server Reaching Capacity")
                        End If
                    End If
                    .Close()
                End With
            End If
        End If
NextStep:
        Err.Number = 0

    End Sub

    ''' <summary>
    ''' Counts distinct non-blank host names among sessions on this database whose program name
    ''' matches the fixed value. It also writes those names to Users.txt in the application data
    ''' folder.
    ''' </summary>
    Function ClientCountUsers() As Integer
        Dim connect As New SolveTia.DatabaseConnection
        Dim rs As Recordset
        Dim bFound As Boolean
        Dim i As Integer
        Dim sz As String
        Dim szDup() As String
        ClientCountUsers = 0
        Try
            With connect
                .ConnectionTimeout = 5
                .CommandTimeout = 500
                .Open(ConnectionString(, True))
                rs = .Execute("sp_who2")
                rs.Filter = "dbname = '" & UCase(m_Network.Database) & "' AND ProgramName = 'ESC'"
                ClientCountUsers = 0
                ' szDup always keeps one unused slot past the last host, which is why the file
                ' loop stops at UBound - 1. Hosts A, A, B give {A, B, Nothing} and a count of 2.
                ' Duplicate names are compared without trimming.
                ReDim szDup(0)
                While Not rs.EOF
                    sz = rs.Fields("hostname").Value
                    If Len(sz.Trim) > 0 Then
                        'Is it a duplicate?
                        bFound = False
                        For i = 0 To UBound(szDup)
                            If szDup(i) = sz Then bFound = True
                        Next
                        'If not, add it...
                        If Not bFound Then
                            szDup(ClientCountUsers) = sz
                            ClientCountUsers = ClientCountUsers + 1
                            ReDim Preserve szDup(ClientCountUsers)
                        End If
                    End If
                    rs.MoveNext()
                End While
                rs.Close()
                rs = Nothing
                .Close()
                ' A failure writing the file is ignored and doesn't change the count.
                Try
                    Dim sw As New System.IO.StreamWriter(ApplicationDataPath() & "\Users.txt")
                    For i = 0 To UBound(szDup) - 1
                        sw.WriteLine("User: " & szDup(i))
                    Next
                    sw.Close()
                    sw = Nothing
                Catch ex As Exception

                End Try
            End With
        Catch ex As Exception
            ' Any failure, including a failed 5-second connect, returns 0.
            If connect.State Then connect.Close()
            ClientCountUsers = 0
        End Try
    End Function

    ''' <summary>
    ''' Works like ClientCountUsers but uses sp_who and filters only by database. It trims host
    ''' names before removing duplicates and returns the list. On an error it returns whatever was
    ''' collected before the error.
    ''' </summary>
    Function ListUsers() As List(Of String)
        Dim connect As New SolveTia.DatabaseConnection
        Dim rs As Recordset
        Dim lstUsers As New List(Of String)
        Try
            With connect
                .ConnectionTimeout = 5
                .CommandTimeout = 500
                .Open(ConnectionString(, True))
                rs = .Execute("sp_who")
                rs.Filter = "dbname = '" & UCase(m_Network.Database) & "'"
                Do While Not rs.EOF
                    Dim sz As String = rs.Fields("hostname").Value
                    If Len(sz.Trim) > 0 Then
                        If Not lstUsers.Contains(sz.Trim) Then
                            lstUsers.Add(sz.Trim)
                        End If
                    End If
                    rs.MoveNext()
                Loop
                rs.Close()
                rs = Nothing
                .Close()
            End With
        Catch ex As Exception
            If connect.State Then connect.Close()
        End Try
        Return lstUsers
    End Function

    ''' <summary>
    ''' Opens the shared connection without the login dialog or the Users check, and doesn't set
    ''' Opened. Extra settings are joined to the connection string with ";", and failure text goes
    ''' to ErrorDescription.
    ''' </summary>
    Function OpenServer(Optional ByVal AppendConnectionStr As String = "") As Boolean
        Try
            m_objConn.ConnectionTimeout = 10
            m_objConn.CommandTimeout = 500
            Dim strConn As String = ConnectionString(, True)
            If AppendConnectionStr.Length > 0 Then
                strConn = strConn & ";" & AppendConnectionStr
            End If
            If strConn = "" Then
                m_szErrorDesc = "Empty connection string"
                OpenServer = False
                Exit Function
            End If
            m_objConn.Open(strConn)
            OpenServer = True
        Catch ex As Exception
            m_szErrorDesc = ex.Message
            OpenServer = False
        End Try
    End Function

    Public ReadOnly Property ErrorDescription() As String
        Get
            Return m_szErrorDesc
        End Get
    End Property

    Public Property WindowsAuthenticate() As Boolean
        Get
            Return m_Network.WindowsAuthenticate
        End Get
        Set(ByVal value As Boolean)
            m_Network.WindowsAuthenticate = value
        End Set
    End Property

    ''' <summary>
    ''' A non-empty error from NetworkUtils turns the result into "" and copies the error into
    ''' m_szErrorDesc. With no error, the previous message is kept.
    ''' </summary>
    Public Function ConnectionString(Optional ByVal Database As String = "", Optional ByVal IncludeProvider As Boolean = True) As String
        With m_Network
            ConnectionString = .ConnectionString(Database, IncludeProvider)
            If .ErrorDescription.Length > 0 Then
                ConnectionString = ""
                m_szErrorDesc = .ErrorDescription
            End If
        End With
    End Function

    ''' <summary>
    ''' Removes EDBUpdate rows whose User has no row in Users, checking each one with a separate
    ''' lookup on the same open connection.
    ''' </summary>
    Public Sub CleanupEDBUpdate()
        Dim rs As New SolveTia.Recordset
        Dim rsCheck As New SolveTia.Recordset
        With rs
            .Open("SELECT * FROM EDBUpdate", m_objConn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            Do While Not .EOF
                rsCheck.Open("SELECT [User] FROM [Users] WHERE [User] = '" & SQLStr(.Fields("User").Value) & "'", m_objConn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                If rsCheck.EOF Then
                    m_objConn.Execute("DELETE FROM EDBUpdate WHERE [User] = '" & SQLStr(.Fields("User").Value) & "'")
                End If
                rsCheck.Close()
                .MoveNext()
            Loop
            .Close()
        End With
    End Sub

    ''' <summary>
    ''' Adds a row only when the name isn't already present. The static cursor with optimistic
    ''' locking makes this recordset updatable for AddNew and Update.
    ''' </summary>
    Public Sub AddToEDBUpdate(ByVal LogonName As String)
        Dim rs As New SolveTia.Recordset
        With rs
            .Open("SELECT * FROM EDBUpdate WHERE [User] = '" & SQLStr(LogonName) & "'", m_objConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If .EOF Then
                .AddNew()
                .Fields("User").Value = LogonName
                .Update()
            End If
            .Close()
        End With
    End Sub


End Class
