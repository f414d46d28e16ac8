''' <summary>
''' SQL with values: the ? marks of the text take the values given, in order, as parameters
''' (a Boolean is stored as 0/-1, so pass it as a number).
''' </summary>
Public Module modParamSQL
    ''' <summary>
    ''' A command to open a recordset on (Recordset.Open takes it as its source).
    ''' </summary>
    Public Function ParamCommand(ByVal SQL As String, ByVal ParamArray Values() As Object) As ADODB.Command
        Dim cmd As New ADODB.Command
        cmd.CommandText = SQL
        For Each v As Object In Values
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adEmpty, ADODB.ParameterDirectionEnum.adParamInput, 0, v))
        Next
        Return cmd
    End Function

    ''' <summary>
    ''' Runs a statement that returns no rows.
    ''' </summary>
    Public Sub ParamExecute(ByVal Conn As SolveTia.DatabaseConnection, ByVal SQL As String, ByVal ParamArray Values() As Object)
        Dim cmd As ADODB.Command = ParamCommand(SQL, Values)
        cmd.ActiveConnection = Conn
        cmd.Execute()
    End Sub

    ''' <summary>
    ''' A recordset on the rows the SQL selects; pass adLockOptimistic to edit or add rows.
    ''' </summary>
    Public Function ParamOpen(ByVal Conn As SolveTia.DatabaseConnection, ByVal Lock As ADODB.LockTypeEnum, ByVal SQL As String, ByVal ParamArray Values() As Object) As SolveTia.Recordset
        Dim rs As New SolveTia.Recordset
        rs.Open(ParamCommand(SQL, Values), Conn, IIf(Lock = ADODB.LockTypeEnum.adLockReadOnly, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.CursorTypeEnum.adOpenStatic), Lock)
        Return rs
    End Function
End Module
