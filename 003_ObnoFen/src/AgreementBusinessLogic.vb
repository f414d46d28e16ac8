''' <summary>
''' The agreement step of converting a company from before 11.1: agreements then had no recurring
''' schedule of their own, so each agreement without one (ServAgr.RecurSchedID empty) is given its
''' schedule ID here; the conversion then saves every agreement, which writes its visits (AgrRecur)
''' under that ID.
''' </summary>
Public Class AgreementBusinessLogic
    Public Sub UpdateSASchedule(ByVal Conn As SolveTia.DatabaseConnection)
        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT * FROM [ServAgr] WHERE [RecurSchedID] IS NULL OR [RecurSchedID] = ''", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Do While Not rs.EOF
            rs.Edit()
            rs.Fields("RecurSchedID").Value = Guid.NewGuid.ToString
            rs.Update()
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub
End Class
