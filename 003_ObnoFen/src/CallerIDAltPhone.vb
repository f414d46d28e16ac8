''' <summary>
''' Opens the alternate caller ID phone editor as a modal dialog for one customer and location,
''' passing the settings and connection, then disposes the form once it closes.
''' </summary>
Public Class CallerIDAltPhone
    Implements ICallerIDAltPhone

    Public Sub Show(ByVal CustNo As String, ByVal LocNo As String, ByRef PropertiesObj As ESCProperties, ByRef Connection As SolveTia.DatabaseConnection) Implements ICallerIDAltPhone.Show
        Dim frm As New frmCallerIDAltPhone
        frm.SetParameters(CustNo, LocNo, PropertiesObj, Connection)
        frm.ShowDialog()
        frm.Dispose()
        frm = Nothing
    End Sub
End Class
