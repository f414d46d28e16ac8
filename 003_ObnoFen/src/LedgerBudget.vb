' Shows the budget entry form modally, but only when the user holds the "Enter Budgets" privilege
' on the given connection.
Imports SolveTia
Public Class LedgerBudget
    Implements ILedgerBudget
    Public Sub ShowDialog(ByRef Connection As DatabaseConnection, ByVal CurrentUser As String) Implements ILedgerBudget.ShowDialog
        Dim s As ISecurity
        s = New Security
        s.ConnectionObject = Connection
        s.LogonName = CurrentUser
        If s.CheckPrivilege("Enter Budgets", False) = False Then
        Else
            Dim frm As New frmLedgerBudget

            With frm
                .SetConnection(Connection)
                .CurrentUser = CurrentUser
                .ShowDialog()
                ' Forms shown with ShowDialog are not disposed when closed, so the form is
                ' released here once it returns.
                .Dispose()
            End With
        End If
    End Sub
End Class
