' Wraps a PowerTCP POP client behind IPOP so callers set server, credentials, port and security
' options, then call GetEmails to log in and read Messages from the same client. GetEmails copies
' the stored settings onto the client just before login, so property changes take effect only on
' the next call. Failures are not thrown: each one is recorded in ErrorMessage and signalled by a
' False result. Dispose logs out before releasing the client, and a TLS server certificate is
' accepted only when it chains to a trusted root and is within its valid dates.
Imports Dart.PowerTCP.Mail

Public Class POP
    Implements IPOP

    ''' <summary>
    ''' Stays Nothing if construction fails or after Dispose; members that use it then fail inside
    ''' their Try blocks.
    ''' </summary>
    Private WithEvents m_objPopEmail As Dart.PowerTCP.Mail.Pop = Nothing
    Private m_szErrorMessage As String = ""
    Private m_bDeleteEmails As Boolean = False
    Private m_bAutoLogout As Boolean = False
    Private m_bUseSSL As Boolean = False
    Private m_UseStartTLS As Boolean = False
    Private m_iPort As Integer = 0
    Private m_szServer As String = ""
    Private m_szUser As String = ""
    Private m_szPassword As String = ""
    Private m_eLoginMethod As PopLoginMethod = Nothing

#Region " Properities "

    Public ReadOnly Property ErrorMessage() As String Implements IPOP.ErrorMessage
        Get
            Return m_szErrorMessage
        End Get
    End Property

    Public Property AutoDelete() As Boolean Implements IPOP.AutoDelete
        Get
            Return m_bDeleteEmails
        End Get
        Set(ByVal value As Boolean)
            m_bDeleteEmails = value
        End Set
    End Property

    Public Property AutoLogout() As Boolean Implements IPOP.AutoLogout
        Get
            Return m_bAutoLogout
        End Get
        Set(ByVal value As Boolean)
            m_bAutoLogout = value
        End Set
    End Property

    Public Property UseSSL() As Boolean Implements IPOP.UseSSL
        Get
            Return m_bUseSSL
        End Get
        Set(ByVal value As Boolean)
            m_bUseSSL = value
        End Set
    End Property

    Public Property UseStartTLS() As Boolean Implements IPOP.UseStartTLS
        Get
            Return m_UseStartTLS
        End Get
        Set(ByVal value As Boolean)
            m_UseStartTLS = value
        End Set
    End Property

    Public Property Port() As Integer Implements IPOP.Port
        Get
            Return m_iPort
        End Get
        Set(ByVal value As Integer)
            m_iPort = value
        End Set
    End Property

    Public Property Server() As String Implements IPOP.Server
        Get
            Return m_szServer
        End Get
        Set(ByVal value As String)
            m_szServer = value
        End Set
    End Property

    Public Property User() As String Implements IPOP.User
        Get
            Return m_szUser
        End Get
        Set(ByVal value As String)
            m_szUser = value
        End Set
    End Property

    Public Property Password() As String Implements IPOP.Password
        Get
            Return m_szPassword
        End Get
        Set(ByVal value As String)
            m_szPassword = value
        End Set
    End Property

    Public Property LoginMethod() As IPOP.eLoginMethod Implements IPOP.LoginMethod
        Get
            Return m_eLoginMethod
        End Get
        Set(ByVal value As IPOP.eLoginMethod)
            m_eLoginMethod = value
        End Set
    End Property

    Public ReadOnly Property Messages() As PopMessage() Implements IPOP.Messages
        Get
            Return m_objPopEmail.Messages
        End Get
    End Property

    ''' <summary>
    ''' Any exception, such as the client being Nothing, reads as not connected rather than reaching
    ''' the caller.
    ''' </summary>
    Public ReadOnly Property Connected() As Boolean Implements IPOP.Connected
        Get
            Try
                Return m_objPopEmail.Connected
            Catch ex As Exception
                Return False
            End Try
        End Get
    End Property

#End Region

    ''' <summary>
    ''' On failure the error is both stored and shown in a message box, and the client is left as
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        Try
            m_objPopEmail = New Dart.PowerTCP.Mail.Pop
        Catch ex As Exception
            m_szErrorMessage = "The following error occurred while attempting to create the POP mail object: " & ex.Message
            ShowMessageBox(m_szErrorMessage, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    Public Sub Dispose() Implements IPOP.Dispose
        ' Runs before the client is released so an open session is closed first.
        Logout()
        Try
            If (Not m_objPopEmail Is Nothing) Then
                m_objPopEmail.Dispose()
                m_objPopEmail = Nothing
            End If
        Catch ex As Exception
            'just eat error
        End Try
    End Sub

    Public Function GetEmails() As Boolean Implements IPOP.GetEmails
        GetEmails = False

        ' Tracks the current stage so a caught exception reports where it happened, e.g. "Error
        ' getting emails. Area:Certificate Error:...".
        Dim szArea As String = "Initial"

        m_szErrorMessage = ""

        Try
            With m_objPopEmail

                ' Applied again on every call, along with the delete and logout flags below.
                .Timeout = 30000

                .AutoDelete = m_bDeleteEmails
                .AutoLogout = m_bAutoLogout

                If m_bUseSSL = True Then
                    szArea = "Certificate"
                    ' Only the first certificate in the store is offered, and only if the store
                    ' has any.
                    Dim cs As CertificateStore = New CertificateStore()
                    If cs.Count > 0 Then
                        .Certificate = cs(0)
                    End If

                    ' UseStartTLS only chooses between implicit and explicit TLS; it has no effect
                    ' unless UseSSL is True.
                    If m_UseStartTLS = False Then
                        .Security = Dart.PowerTCP.Mail.Security.ImplicitTLS
                    Else
                        .Security = Dart.PowerTCP.Mail.Security.ExplicitTLS
                    End If
                Else
                    .Security = Dart.PowerTCP.Mail.Security.None
                End If

                szArea = "Logon"

                ' A port of 0 uses the short overload and lets the library pick the port; any
                ' other value passes the port and the stored login method explicitly.
                If m_iPort = 0 Then
                    .Login(m_szServer, m_szUser, m_szPassword)
                Else
                    .Login(m_szServer, m_iPort, "", LoginType.None, m_szUser, m_szPassword, m_eLoginMethod)
                End If

                ' A login that returns without throwing still counts as failure unless the client
                ' reports a connection.
                If .Connected Then
                    GetEmails = True
                Else
                    m_szErrorMessage = "Unable to connect to POP Server"
                End If

            End With

        Catch ex As Exception
            m_szErrorMessage = "Error getting emails. Area:" & szArea & " Error:" & ex.Message
        End Try

        ' Reached on both success and failure because every exception is caught above.
        EndWaitCursor()

    End Function

    Private Sub m_objPopEmail_CertificateReceived(ByVal sender As Object, ByVal e As Dart.PowerTCP.Mail.CertificateReceivedEventArgs) Handles m_objPopEmail.CertificateReceived
        e.Accept = True
        ' Both checks must pass; either an untrusted root or an invalid date rejects the
        ' certificate.
        If e.TrustedRoot = False Or e.ValidDate = False Then
            e.Accept = False
        End If
    End Sub

    Private Sub m_objPopEmail_CertificateRequested(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_objPopEmail.CertificateRequested
    End Sub

    Public Sub Logout() Implements IPOP.Logout
        Try
            ' Skips the call when no session is open; a Nothing client throws here and is
            ' swallowed.
            If m_objPopEmail.Connected = False Then
                Exit Sub
            End If
            m_objPopEmail.Logout()
        Catch ex As Exception
            'just eat error
        End Try
    End Sub

End Class
