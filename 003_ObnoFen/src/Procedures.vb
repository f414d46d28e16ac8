''' <summary>
''' Holds a database connection and deletes the inventory records tied to a part number.
''' </summary>
Public Class Procedures
    Implements IProcedures
    Private m_objConn As SolveTia.DatabaseConnection = Nothing
    Public Property ConnectionObject() As SolveTia.DatabaseConnection Implements IProcedures.ConnectionObject
        Get
            Return m_objConn
        End Get
        Set(ByVal value As SolveTia.DatabaseConnection)
            m_objConn = value
        End Set
    End Property
    Public Sub Dispose() Implements IProcedures.Dispose
    End Sub

    Public Sub Inven_DeleteRelatedRecords(ByVal Part As String) Implements IProcedures.Inven_DeleteRelatedRecords
        ' A connection string containing SQLOLEDB runs the deletion as a stored procedure. Any
        ' other provider gets four direct DELETEs, and quotes in the part number are doubled
        ' either way.
        If InStr(m_objConn.ConnectionString, "SQLOLEDB") > 0 Then
            m_objConn.Execute("EXECUTE Inven_DeleteRelatedRecords '" & Replace(Part, "'", "''") & "'")
        Else
            m_objConn.Execute("DELETE FROM InvAssem WHERE Part = '" & Replace(Part, "'", "''") & "'")
            m_objConn.Execute("DELETE FROM FRP WHERE Part = '" & Replace(Part, "'", "''") & "'")
            m_objConn.Execute("DELETE FROM InvenAct WHERE Part = '" & Replace(Part, "'", "''") & "'")
            m_objConn.Execute("DELETE FROM InvenMon WHERE Part = '" & Replace(Part, "'", "''") & "'")
        End If
    End Sub
End Class
