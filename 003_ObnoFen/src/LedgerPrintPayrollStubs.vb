' Guards and opens the payroll stub printing form: callers set the connection, properties and user
' first, then ShowDialog checks the user's privilege and, if granted, hands the same three values
' to the form and shows it modally.
Imports System.Data.Odbc
Imports SolveTia
Public Class LedgerPrintPayrollStubs
    Implements ILedgerPrintPayrollStubs
    '===============================================================
    Dim m_Conn As DatabaseConnection
    Dim m_Properties As ESCProperties
    Dim m_szUser As String = ""
    Public Property CurrentUser() As String Implements ILedgerPrintPayrollStubs.CurrentUser
        Get
            Return m_szUser
        End Get
        Set(ByVal value As String)
            m_szUser = value
        End Set
    End Property
    Public Sub SetConnection(ByRef Conn As DatabaseConnection) Implements ILedgerPrintPayrollStubs.SetConnection
        m_Conn = Conn
    End Sub
    Public Sub SetProperties(ByRef Prop As ESCProperties) Implements ILedgerPrintPayrollStubs.SetProperties
        m_Properties = Prop
    End Sub
    Public Sub ShowDialog() Implements ILedgerPrintPayrollStubs.ShowDialog
        Dim sec As ISecurity = New Security
        sec.ConnectionObject() = m_Conn
        sec.LogonName = m_szUser
        ' The privilege check runs before any form is created, so a denied user just returns with
        ' nothing shown.
        If sec.CheckPrivilege("Print Payroll Check Stubs", False) = False Then
            Exit Sub
        End If

        Dim dlg As New frmPayrollPrintStubs
        With dlg
            .SetConnection(m_Conn)
            .SetProperties(m_Properties)
            .CurrentUser = m_szUser
            .ShowDialog()
            ' A form shown modally is not disposed on close, so it is released here once
            ' ShowDialog returns.
            .Dispose()
        End With
    End Sub
End Class
'===============================================================
