' Gathers a connection, settings, user name, default account and selected IDs through its setters.
' ShowDialog then checks the "Print Checks" privilege and, only if it is granted, passes every
' stored value to a frmLedgerPrintMultiChecks form and shows it. The setters should run before
' ShowDialog, because the form gets whatever the fields hold at that moment.
Imports SolveTia

Public Class LedgerPrintMultiChecks
    Implements ILedgerPrintMultiChecks

    Private m_Conn As DatabaseConnection
    Private m_Properties As ESCProperties
    Private m_szUser As String = ""
    Private m_szDefAccount As String = ""
    ''' <summary>
    ''' Keeps the caller's collection reference. It stays Nothing until SetSelectedIDs runs and is
    ''' handed to the form as is.
    ''' </summary>
    Private m_objSelectIDs As Collection = Nothing


    Public Sub SetDefaultAccount(ByVal AccountID As String) Implements ILedgerPrintMultiChecks.SetDefaultAccount
        m_szDefAccount = AccountID
    End Sub

    Public Sub SetSelectedIDs(ByRef SelectIDs As Collection) Implements ILedgerPrintMultiChecks.SetSelectedIDs
        m_objSelectIDs = SelectIDs
    End Sub

    Public Property CurrentUser() As String Implements ILedgerPrintMultiChecks.CurrentUser
        Get
            Return m_szUser
        End Get
        Set(ByVal Value As String)
            m_szUser = Value
        End Set
    End Property

    Public Sub SetConnection(ByRef Conn As DatabaseConnection) Implements ILedgerPrintMultiChecks.SetConnection
        m_Conn = Conn
    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties) Implements ILedgerPrintMultiChecks.SetProperties
        m_Properties = Prop
    End Sub

    Public Sub ShowDialog() Implements ILedgerPrintMultiChecks.ShowDialog
        Dim objSecurity As ISecurity
        Dim frmLedgerMultiChecks As frmLedgerPrintMultiChecks

        objSecurity = New Security
        objSecurity.ConnectionObject = m_Conn
        objSecurity.LogonName = m_szUser

        ' The check uses the stored connection and logon name, so both must be set first. If the
        ' check fails, the method returns without showing anything.
        If objSecurity.CheckPrivilege("Print Checks", False) = True Then
            frmLedgerMultiChecks = New frmLedgerPrintMultiChecks

            With frmLedgerMultiChecks
                .SetConnection(m_Conn)
                .SetProperties(m_Properties)
                .CurrentUser = m_szUser
                .SetDefaultAccount(m_szDefAccount)
                .SetSelectedIDs(m_objSelectIDs)
                ' Dispose only runs after this call returns, so ShowDialog is expected to block
                ' until the dialog closes.
                .ShowDialog()
                .Dispose()
            End With

            frmLedgerMultiChecks = Nothing
        End If
    End Sub
End Class
