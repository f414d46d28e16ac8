' Holds the inputs for an account reconciliation and opens the reconciliation form. Callers set
' the connection, properties, current user, account, statement date and balances, then call
' ShowDialog. ShowDialog builds a Security object from the stored connection and user and checks
' the "Reconcile Account" privilege. Only when that check passes does it copy every stored value
' into a frmLedgerReconcile, show it modally and dispose it. SetConnection and CurrentUser must
' therefore be set before ShowDialog.
Imports SolveTia

Public Class LedgerReconcile
    Implements ILedgerReconcile

    Private m_Conn As DatabaseConnection
    Private m_Prop As ESCProperties
    Private m_szUser As String = ""
    Private m_Account As String = ""
    Private m_BeginBal As Double = 0
    Private m_EndBal As Double = 0
    ''' <summary>
    ''' Assigning Nothing to a Date gives its default, Date.MinValue, so an unset statement date
    ''' reaches the form as Date.MinValue.
    ''' </summary>
    Private m_Date As Date = Nothing

    Public Property Account() As String Implements ILedgerReconcile.Account
        Get
            Account = m_Account
        End Get
        Set(ByVal Value As String)
            m_Account = Value
        End Set
    End Property

    Public Property BeginningBalance() As Double Implements ILedgerReconcile.BeginningBalance
        Get
            BeginningBalance = m_BeginBal
        End Get
        Set(ByVal Value As Double)
            m_BeginBal = Value
        End Set
    End Property

    Public Property EndingBalance() As Double Implements ILedgerReconcile.EndingBalance
        Get
            EndingBalance = m_EndBal
        End Get
        Set(ByVal Value As Double)
            m_EndBal = Value
        End Set
    End Property

    Public Sub SetConnection(ByRef Conn As DatabaseConnection) Implements ILedgerReconcile.SetConnection
        m_Conn = Conn
    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties) Implements ILedgerReconcile.SetProperties
        m_Prop = Prop
    End Sub

    Public Property CurrentUser() As String Implements ILedgerReconcile.CurrentUser
        Get
            CurrentUser = m_szUser
        End Get
        Set(ByVal Value As String)
            m_szUser = Value
        End Set
    End Property

    Public Sub ShowDialog() Implements ILedgerReconcile.ShowDialog
        Dim Security As ISecurity = New Security()

        Security.ConnectionObject = m_Conn
        Security.LogonName = m_szUser

        ' When the privilege check fails, the method returns silently and no form is created.
        If Not Security.CheckPrivilege("Reconcile Account", False) Then
            Exit Sub
        End If

        ' Every stored value is copied onto the form before it is shown, so properties set after
        ' ShowDialog has started have no effect on the open form.
        Dim Dlg As New frmLedgerReconcile
        With Dlg
            'Set properties/Set methods
            .SetConnection(m_Conn)
            .SetProperties(m_Prop)
            .CurrentUser = m_szUser
            .Account = m_Account
            .StatementDate = m_Date
            .BeginningBalance = m_BeginBal
            .EndingBalance = m_EndBal
            'Call ShowDialog or Call Show
            .ShowDialog()

            ' A form shown modally is not disposed when it closes, so it is disposed explicitly
            ' once ShowDialog returns.
            .Dispose()
        End With
    End Sub

    Public Property StatementDate() As Date Implements ILedgerReconcile.StatementDate
        Get
            Statementdate = m_Date
        End Get
        Set(ByVal Value As Date)
            m_Date = Value
        End Set
    End Property
End Class
