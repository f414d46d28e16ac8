''' <summary>
''' New SQL of the purchasing, inventory, ledger and payroll classes: the values go as parameters
''' (? marks in the text, in order) over the company connection.
''' </summary>
Friend Module modSQLParams

    ''' <summary>A read-only recordset of the query.</summary>
    Friend Function OpenParams(ByVal Conn As SolveTia.DatabaseConnection, ByVal Sql As String, ByVal ParamArray Values() As Object) As SolveTia.Recordset
        Dim rs As New SolveTia.Recordset
        rs.Open(MakeCommand(Conn, Sql, Values), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly, -1)
        Return rs
    End Function

    ''' <summary>The first column of the first row, or DefaultValue when there is none (or it is NULL).</summary>
    Friend Function ScalarParams(ByVal Conn As SolveTia.DatabaseConnection, ByVal DefaultValue As Object, ByVal Sql As String, ByVal ParamArray Values() As Object) As Object
        Dim rs As SolveTia.Recordset = OpenParams(Conn, Sql, Values)
        Dim v As Object = DefaultValue
        If Not rs.EOF AndAlso Not IsDBNull(rs.Fields(0).Value) Then v = rs.Fields(0).Value
        rs.Close()
        Return v
    End Function

    ''' <summary>Runs an INSERT, UPDATE or DELETE.</summary>
    Friend Sub ExecuteParams(ByVal Conn As SolveTia.DatabaseConnection, ByVal Sql As String, ByVal ParamArray Values() As Object)
        MakeCommand(Conn, Sql, Values).Execute()
    End Sub

    Private Function MakeCommand(ByVal Conn As SolveTia.DatabaseConnection, ByVal Sql As String, ByVal Values() As Object) As ADODB.Command
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        cmd.CommandText = Sql
        For Each v As Object In Values
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 0, v))
        Next
        Return cmd
    End Function

End Module
