' Runs the fiscal-year close form only for users holding the "Close Fiscal Year" privilege, giving
' it the connection, properties and user name before showing it modally.
Imports SolveTia
Public Class LedgerCloseFiscalYear
    Implements ILedgerCloseFiscalYear
    Public Sub ShowDialog(ByRef Conn As DatabaseConnection, ByRef Prop As RENBEDORProperties, ByVal UserName As String) Implements ILedgerCloseFiscalYear.ShowDialog
        Dim s As ISecurity
        s = New Security
        s.ConnectionObject = Conn
        s.LogonName = UserName
        If s.CheckPrivilege("Close Fiscal Year", False) = False Then

            ' A denied user returns silently, and no form is created.
            Exit Sub
        End If

        Dim frm As New frmLedgerCloseFiscalYear()

        frm.SetConnection(Conn)
        frm.SetProperties(Prop)
        frm.SetUser(UserName)
        frm.ShowDialog()
        frm.Dispose()
    End Sub
End Class
