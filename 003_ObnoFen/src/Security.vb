' Decides whether the logged-on user holds a named privilege, using the logon name and connection
' assigned through the properties. The ADMIN logon is granted everything except "Enable Maps";
' anyone else needs a matching UserLed row.
Imports SolveTia


Public Class Security
    Implements ISecurity

    Private m_szLogonName As String
    Private m_objConn As DatabaseConnection

    Public Sub New()
        m_szLogonName = ""
        m_objConn = Nothing
    End Sub

#Region "Interface Properties"
    Public Property ConnectionObject() As DatabaseConnection Implements ISecurity.ConnectionObject
        Get
            Return m_objConn
        End Get
        Set(ByVal Value As DatabaseConnection)
            m_objConn = Value
        End Set
    End Property

    Public Property LogonName() As String Implements ISecurity.LogonName
        Get
            Return m_szLogonName
        End Get
        Set(ByVal Value As String)
            m_szLogonName = Value
        End Set
    End Property
#End Region

#Region "Interface Methods"
    Public Function CheckPrivilege(ByVal Priv As String, Optional ByVal NoShowError As Boolean = False) As Boolean Implements ISecurity.CheckPrivilege
        Try
            ' UCase makes the ADMIN match case-insensitive. VB's And evaluates both sides, so
            ' Priv.Equals always runs, and a Nothing Priv ends up in the Catch.
            If UCase(m_szLogonName) = "ADMIN" And Not Priv.Equals("Enable Maps") Then
                Return True
            Else
                Dim assignedPriv As Recordset = New Recordset
                With assignedPriv
                    ' Any returned row grants the privilege; only EOF is tested, so a
                    ' forward-only, read-only cursor is enough.
                    .Open("SELECT [Privilege] FROM [UserLed] WHERE [User] = '" & SQLStr(LogonName) & "' and [Privilege] = '" & SQLStr(Priv) & "';", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                    If Not .EOF Then
                        CheckPrivilege = True
                    Else
                        CheckPrivilege = False
                        If NoShowError <> True Then ShowMessageBox("Security does not allow access to the program.  Please see your system administrator.", MsgBoxStyle.Information, "Sorry")
                    End If
                    .Close()
                End With
            End If

        Catch ex As Exception
            ' Any exception, including a failed query, denies access without showing the message.
            CheckPrivilege = False
        End Try
    End Function
#End Region

End Class
