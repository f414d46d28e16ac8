''' <summary>
''' Checks through a Security object, bound to the given connection and user, that the user holds
''' the "Select Open Accounting Period" privilege. Only then does it show the open-period form
''' modally with the same connection and properties, disposing it once closed; otherwise it returns
''' without showing anything.
''' </summary>
Public Class LedgerOpenPeriod
    Implements ILedgerOpenPeriod

    Public Sub ShowDialog(ByRef Connection As SolveTia.DatabaseConnection, ByRef PropertiesObject As RENBEDORProperties, ByVal User As String) Implements ILedgerOpenPeriod.ShowDialog
        Dim GLSecurity As ISecurity
        GLSecurity = New Security
        GLSecurity.ConnectionObject = Connection
        GLSecurity.LogonName = User
        If GLSecurity.CheckPrivilege("Select Open Accounting Period", False) Then
            Dim frm As New frmLedgerOpenPeriod
            With frm
                .SetConnection(Connection)
                .SetProperties(PropertiesObject)
                .ShowDialog()
                .Dispose()
            End With
            frm = Nothing
        End If
    End Sub

End Class
