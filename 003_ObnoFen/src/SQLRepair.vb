''' <summary>
''' Holds SQL connection settings set through its properties and, on Show, checks them before
''' handing them to a modal frmSQLRepair dialog. Show returns False when the server or database is
''' empty, when the user is empty without Windows authentication, or when the dialog reports an
''' error afterwards. Every Show path writes the error text, so after a call ErrorDescription
''' describes that most recent call. Settings must be assigned before Show is called.
''' </summary>
Public Class SQLRepair
    Implements ISQLRepair
    Private m_szServer As String = ""
    Private m_szUser As String = ""
    Private m_szPassword As String = ""
    Private m_szError As String = ""
    Private m_szDatabase As String = ""
    Private m_bWindowsAuth As Boolean = False
    Private m_szProtocol As String = ""

    Public Property Password() As String Implements ISQLRepair.Password
        Get
            Return m_szPassword
        End Get
        Set(value As String)
            m_szPassword = value
        End Set
    End Property


    Public Property Server() As String Implements ISQLRepair.Server
        Get
            Return m_szServer
        End Get
        Set(value As String)
            m_szServer = value
        End Set
    End Property

    Public Function Show() As Boolean Implements ISQLRepair.Show
        Dim frm As New frmSQLRepair

        Show = True

        If m_szServer.Length = 0 Then
            m_szError = "The server name is required"
            Show = False
        ElseIf m_szUser.Length = 0 And Not (m_bWindowsAuth) Then
            m_szError = "The user name is required"
            Show = False
        ElseIf m_szDatabase.Length = 0 Then
            m_szError = "The database is required"
            Show = False
        Else
            With frm
                .Server = m_szServer
                .User = m_szUser
                .Password = m_szPassword
                .Database = m_szDatabase
                .WindowsAuthenticate = m_bWindowsAuth
                .Protocol = m_szProtocol
                .ShowDialog()
                ' ShowDialog blocks until the form closes, so this reads whatever error the form
                ' recorded while it ran; an empty string counts as success.
                m_szError = .ErrorDescription

                If m_szError.Length > 0 Then
                    Show = False
                End If

                ' A form shown with ShowDialog is not disposed when it closes, so it is released
                ' here.
                .Dispose()
            End With


        End If
    End Function

    Public Property User() As String Implements ISQLRepair.User
        Get
            Return m_szUser
        End Get
        Set(value As String)
            m_szUser = value
        End Set
    End Property

    Public ReadOnly Property ErrorDescription() As String Implements ISQLRepair.ErrorDescription
        Get
            Return m_szError
        End Get
    End Property

    Public Property Database() As String Implements ISQLRepair.Database
        Get
            Return m_szDatabase
        End Get
        Set(value As String)
            m_szDatabase = value
        End Set
    End Property

    Public Property WindowsAuthenticate() As Boolean Implements ISQLRepair.WindowsAuthenticate
        Get
            Return m_bWindowsAuth
        End Get
        Set(value As Boolean)
            m_bWindowsAuth = value
        End Set
    End Property

    Public Property Protocol() As String Implements ISQLRepair.Protocol
        Get
            Return m_szProtocol
        End Get
        Set(value As String)
            m_szProtocol = value
        End Set
    End Property
End Class
