''' <summary>
''' Brings a live database's schema into line with a target schema held in a second DBStructure.
''' Init works out Jet or SQL from the ADO connection string, loads the current schema into
''' objStructDB (through SqlClient when a SqlConnection is supplied, otherwise through ADO) and the
''' target into objStructFile through Load; Convert then runs one of two parallel passes. Each pass
''' drops foreign keys and, for SQL, user procedures and views whose names start with "View". It
''' creates missing tables, drops extra ones, reconciles each shared table's indexes and columns,
''' drops leftover columns, then creates procedures, views and foreign keys from the target. Both
''' DBStructure objects act as cursors moved by First/Next/Select, and their SQLCreate* methods
''' build statements for the current position, so the order of calls decides which table, field or
''' index a statement targets.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DBConvert
    ''' <summary>
    ''' Runs every statement in the classic path, and is also used by DropDefault in both paths, so
    ''' a SqlClient conversion still needs this connection to be open.
    ''' </summary>
    Private m_Conn As SolveTia.DatabaseConnection
    ''' <summary>
    ''' When set, Convert takes the SqlClient path and Init reads the current schema through it
    ''' rather than through ADO.
    ''' </summary>
    Private m_SQLConn As SqlClient.SqlConnection
    ''' <summary>
    ''' Target schema; its cursor supplies the statements that create tables, indexes and columns.
    ''' </summary>
    Private objStructFile As New DBStructure
    ''' <summary>
    ''' Schema read from the connected database; its cursor supplies the drop statements for tables,
    ''' indexes and columns that the target does not have.
    ''' </summary>
    Private objStructDB As New DBStructure
    ''' <summary>
    ''' Assigned only in Init; if the connection string names neither provider, it keeps whatever
    ''' value it already held.
    ''' </summary>
    Private varDatabaseType As DBStructure.eDBType
    ''' <summary>
    ''' Progress in percent: Init reports 10, 30 and 50, and the conversion passes report 70, 70,
    ''' 90, 92 and 98.
    ''' </summary>
    Public Event DrawMeter(ByVal Percent As Integer)
    ''' <summary>
    ''' Raised once for each table present in both schemas, with objStructDB positioned on that
    ''' table, before its new or changed indexes are created.
    ''' </summary>
    Public Event BeforeAddModifyIndexes(ByVal Table As String)
    ''' <summary>
    ''' Raised for each shared table, with objStructDB positioned on it, before its columns that are
    ''' missing from the target are dropped.
    ''' </summary>
    Public Event BeforeDropUnusedFields(ByVal Table As String)

    Public Enum eDBConvertType
        dbConverttypeSQL = 0
        dbConvertTypeJet = 1
    End Enum

    ''' <summary>
    ''' Replaces only the ADO connection; the database type, m_SQLConn and both loaded schemas stay
    ''' as Init left them.
    ''' </summary>
    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
        m_Conn = Conn
    End Sub

    ''' <summary>
    ''' Must be called before Convert. It returns False if either schema fails to load; in that case
    ''' the conversion should not run, because one of the structures would be incomplete.
    ''' </summary>
    Public Function Init(ByVal adoConn As SolveTia.DatabaseConnection, Optional ByRef sqlConn As SqlClient.SqlConnection = Nothing, Optional ByVal clusteredRequired As Boolean = False) As Boolean
        Dim strMsg As String
        ' Jet is tested first, so a string containing both provider names is treated as Jet.
        If InStr(adoConn.ConnectionString, "Microsoft.Jet") > 0 Then
            varDatabaseType = DBStructure.eDBType.dbTypeJet
        ElseIf InStr(adoConn.ConnectionString, "SQLOLEDB") > 0 Then
            varDatabaseType = DBStructure.eDBType.dbTypeSql
        End If
        ' Both structures get the same dialect and clustered setting, so the statements generated
        ' from the target and the drop statements generated from the database agree in syntax.
        objStructDB.DatabaseType = varDatabaseType
        objStructDB.ClusteredRequired = clusteredRequired
        objStructFile.DatabaseType = varDatabaseType
        objStructFile.ClusteredRequired = clusteredRequired

        m_Conn = adoConn
        m_SQLConn = sqlConn

        RaiseEvent DrawMeter(10)
        ' A supplied SqlConnection takes precedence over the ADO connection for reading the
        ' current schema.
        If Not (m_SQLConn Is Nothing) Then
            If Not objStructDB.LoadSQLSchema(m_SQLConn) Then Return False
        Else
            If Not objStructDB.LoadClassicADOSchema(m_Conn) Then Return False
        End If

        ' The start marker records the full ADO connection string in the log.
        strMsg = "**** Begin converting " & m_Conn.ConnectionString & " ****"
        AddLog(strMsg)
        RaiseEvent DrawMeter(30)

        strMsg = "Loading"
        AddLog(strMsg)
        ' The target is loaded after the database schema; if it fails, the start marker has
        ' already been logged but nothing has been changed.
        If Not objStructFile.Load() Then Return False
        RaiseEvent DrawMeter(50)

        Return True

    End Function

    ''' <summary>
    ''' On the SqlClient path every failure inside the conversion block arrives as an AreaException
    ''' and is shown in a message box with its area code. On the classic path exceptions go to the
    ''' caller after being logged.
    ''' </summary>
    Public Sub Convert()
        If Not (m_SQLConn Is Nothing) Then
            Try
                ConvertSQLConnection()
            Catch ex As AreaException
                ShowMessageBox("Error: " & ex.Area & ": " & ex.Message, MsgBoxStyle.Critical, "Database conversion error")
            End Try
        Else
            ConvertClassic()
        End If
    End Sub

    ''' <summary>
    ''' Foreign keys are dropped first so that tables, columns and indexes can be dropped or altered
    ''' without constraint conflicts. They are added back from the target at the end, once every
    ''' table and column exists. Any failing statement is logged and rethrown, which stops the run;
    ''' statements that already ran are not undone here.
    ''' </summary>
    Public Sub ConvertClassic()
        Dim bFound As Boolean
        Dim strTable As String
        Dim strTable2 As String
        Dim Sql As String
        Dim strField As String
        Dim strField2 As String
        Dim strIndex As String
        Dim strIndex2 As String
        Dim myForeignKey As DBStructure.ForeignKey


        Dim rsFKey As ADODB.Recordset
        Dim fkName2 As String
        Dim fkTable2 As String

        ' The ADO foreign-key schema has one row per key column. Filtering on ORDINAL = 1 issues a
        ' single drop per constraint: a two-column key produces rows with ordinals 1 and 2, and
        ' only the first row triggers the drop.
        rsFKey = m_Conn.OpenSchema(ADODB.SchemaEnum.adSchemaForeignKeys)
        Do While rsFKey.EOF = False
            If rsFKey.Fields("ORDINAL").Value = 1 Then
                fkName2 = rsFKey.Fields("FK_NAME").Value
                fkTable2 = rsFKey.Fields("FK_TABLE_NAME").Value
                myForeignKey = New DBStructure.ForeignKey
                myForeignKey.Name = fkName2
                myForeignKey.ForeignKeyTable = fkTable2
                ' Only Name and ForeignKeyTable are filled in; the target structure's generator
                ' builds the drop statement even though the key was read from the database.
                Sql = objStructFile.SQLCreateDropForeignKeyConstraint(myForeignKey)
                m_Conn.Execute(Sql)
            End If
            rsFKey.MoveNext()
        Loop
        rsFKey.Close()

        If varDatabaseType = DBStructure.eDBType.dbTypeSql Then
            Dim rsSprocs As ADODB.Recordset
            rsSprocs = m_Conn.OpenSchema(ADODB.SchemaEnum.adSchemaProcedures)
            Do While rsSprocs.EOF = False
                Dim ProcedureName As String

                ProcedureName = rsSprocs.Fields("PROCEDURE_NAME").Value
                ' Removes the last two characters of the reported name, so a name reported as
                ' "GetOrders;1" becomes "GetOrders".
                ProcedureName = Left(ProcedureName, Len(ProcedureName) - 2)
                Dim ProcedureOwner As String
                ProcedureOwner = rsSprocs.Fields("PROCEDURE_SCHEMA").Value
                ' Procedures named with a "dt_" prefix and anything in the sys schema are left
                ' alone. A "fn_" prefix is dropped as a function, and everything else as a
                ' procedure.
                If Mid(ProcedureName, 1, 3) <> "dt_" And ProcedureOwner <> "sys" Then
                    If Mid(ProcedureName, 1, 3) = "fn_" Then
                        ' The object is dropped under dbo whatever schema was reported. Any "]" in
                        ' the name is doubled so the bracket quoting holds.
                        m_Conn.Execute("DROP FUNCTION dbo.[" & Replace(ProcedureName, "]", "]]") & "]")
                    Else
                        m_Conn.Execute("DROP PROCEDURE dbo.[" & Replace(ProcedureName, "]", "]]") & "]")
                    End If
                End If
                rsSprocs.MoveNext()
            Loop
            rsSprocs.Close()
        End If

        If varDatabaseType = DBStructure.eDBType.dbTypeSql Then
            Dim rsViews As ADODB.Recordset
            ' The tables rowset includes views. Only names beginning with "View" are dropped, so
            ' views named otherwise stay in place.
            rsViews = m_Conn.OpenSchema(ADODB.SchemaEnum.adSchemaTables)
            Do While rsViews.EOF = False
                Dim tableName As String
                tableName = rsViews.Fields("TABLE_NAME").Value
                If Left(tableName, 4) = "View" Then
                    m_Conn.Execute("DROP VIEW dbo.[" & Replace(tableName, "]", "]]") & "]")
                End If
                rsViews.MoveNext()
            Loop
            rsViews.Close()
        End If

        ' First pass: create each target table that has no exact name match in the database. The
        ' inner scan moves only objStructDB's cursor, so objStructFile stays on strTable for
        ' SQLCreateTable.
        strTable = objStructFile.TableFirst()
        Do While Len(strTable) <> 0
            bFound = False
            strTable2 = objStructDB.TableFirst()
            Do While Len(strTable2) <> 0
                If strTable = strTable2 Then
                    bFound = True
                    Exit Do
                End If
                strTable2 = objStructDB.TableNext()
            Loop
            If Not bFound Then
                Sql = objStructFile.SQLCreateTable()
                Try
                    m_Conn.Execute(Sql)
                    AddLog(Sql)
                Catch ex As Exception
                    AddLog(ex.Message & ": " & Sql)
                    Throw ex
                End Try

                ' A newly created table's indexes are added here because the later per-table pass
                ' needs TableSelect on objStructDB, which was loaded before this table existed and
                ' so skips it.
                strIndex = objStructFile.IndexFirst
                Do While Len(strIndex) <> 0
                    Sql = objStructFile.SQLCreateIndex()
                    Try
                        m_Conn.Execute(Sql)
                        AddLog(Sql)
                    Catch ex As Exception
                        AddLog(ex.Message & ": " & Sql)
                        Throw ex
                    End Try

                    strIndex = objStructFile.IndexNext
                Loop
            End If
            strTable = objStructFile.TableNext
        Loop

        RaiseEvent DrawMeter(70)
        ' Second pass: drop database tables that have no name match in the target. This time the
        ' inner scan moves only objStructFile, leaving objStructDB on the table being dropped.
        strTable = objStructDB.TableFirst

        Do While Len(strTable) <> 0
            bFound = False
            strTable2 = objStructFile.TableFirst
            Do While Len(strTable2) <> 0
                If strTable = strTable2 Then
                    bFound = True
                    Exit Do
                End If
                strTable2 = objStructFile.TableNext
            Loop
            If Not bFound Then
                Sql = objStructDB.SQLCreateDropTable
                Try
                    m_Conn.Execute(Sql)
                    AddLog(Sql)
                Catch ex As Exception
                    AddLog(ex.Message & ": " & Sql)
                    Throw ex
                End Try
            End If
            strTable = objStructDB.TableNext
        Loop
        RaiseEvent DrawMeter(70)
        ' Third pass, over tables that exist in both schemas. TableSelect positions objStructDB on
        ' the table of the same name and returns False for tables created in the first pass.
        strTable = objStructFile.TableFirst()
        Do While Len(strTable) <> 0
            If objStructDB.TableSelect(strTable) Then
                ' First, database indexes absent from the target are dropped. Then any kept index
                ' is dropped early if it covers a column whose type or size will change, so that
                ' column's later ALTER does not run against an existing index.
                strIndex = objStructDB.IndexFirst()
                Do While Len(strIndex) <> 0
                    bFound = False
                    strIndex2 = objStructFile.IndexFirst()
                    Do While Len(strIndex2) <> 0
                        If strIndex = strIndex2 Then
                            bFound = True
                            Exit Do
                        End If
                        strIndex2 = objStructFile.IndexNext()
                    Loop
                    If Not bFound Then
                        Sql = objStructDB.SQLCreateDropIndex()
                        Try
                            m_Conn.Execute(Sql)
                            AddLog(Sql)
                        Catch ex As Exception
                            AddLog(ex.Message & ": " & Sql)
                            Throw ex
                        End Try
                    Else
                        ' Every target field is compared with every database field. A match whose
                        ' type or size differs triggers the index check for the current database
                        ' index.
                        strField = objStructFile.FieldFirst
                        Do While Len(strField) <> 0
                            strField2 = objStructDB.FieldFirst
                            Do While Len(strField2) <> 0
                                If strField = strField2 Then
                                    If objStructFile.FieldType <> objStructDB.FieldType Or _
                                        objStructFile.FieldSize <> objStructDB.FieldSize Then
                                        ' The containment test is a case-insensitive substring
                                        ' check on the index's field list, so field "ID" also
                                        ' matches a list containing "OrderID". IndexDropped stops
                                        ' a second drop when several of the index's fields change,
                                        ' and the index phase below reads it to recreate the
                                        ' index.
                                        If objStructDB.IndexDropped = False And objStructDB.IndexFields.ToUpper.Contains(objStructDB.FieldName.ToUpper) Then
                                            Sql = objStructDB.SQLCreateDropIndex()
                                            Try
                                                m_Conn.Execute(Sql)
                                                AddLog(Sql)
                                                objStructDB.IndexDropped = True
                                            Catch ex As Exception
                                                AddLog(ex.Message & ": " & Sql)
                                                Throw ex
                                            End Try
                                        End If
                                    End If
                                End If
                                strField2 = objStructDB.FieldNext
                            Loop
                            strField = objStructFile.FieldNext
                        Loop
                    End If
                    strIndex = objStructDB.IndexNext()
                Loop

                ' Column phase: alter matched columns whose type or size differs, and add target
                ' columns the table lacks.
                strField = objStructFile.FieldFirst
                Do While Len(strField) <> 0
                    bFound = False
                    strField2 = objStructDB.FieldFirst
                    Do While Len(strField2) <> 0
                        If strField = strField2 Then
                            bFound = True
                            If objStructFile.FieldType <> objStructDB.FieldType Or _
                                objStructFile.FieldSize <> objStructDB.FieldSize Then
                                ' Any default constraint on the column is removed before the type
                                ' change, because SQL Server will not alter a column that has a
                                ' bound default.
                                DropDefault(objStructFile.TableName, objStructFile.FieldName)
                                ' Built from objStructFile's current field; the new definition
                                ' comes from the target.
                                Sql = objStructFile.SQLCreateAlterUpdate
                                Try
                                    m_Conn.Execute(Sql)
                                    AddLog(Sql)
                                Catch ex As Exception
                                    AddLog(ex.Message & ": " & Sql)
                                    Throw ex
                                End Try

                                ' An empty string means there are no defaults to apply, so nothing
                                ' is executed.
                                Sql = objStructFile.SQLCreateUpdateDefaults
                                If Len(Sql) > 0 Then
                                    Try
                                        m_Conn.Execute(Sql)
                                        AddLog(Sql)
                                    Catch ex As Exception
                                        AddLog(ex.Message & ": " & Sql)
                                        Throw ex
                                    End Try
                                End If
                            End If
                            Exit Do
                        End If
                        strField2 = objStructDB.FieldNext
                    Loop

                    '-- Add new fields...
                    If Not bFound Then
                        ' No database field matched the name, so the column is added with the
                        ' target definition.
                        Sql = objStructFile.SQLCreateAlterAdd
                        Try
                            m_Conn.Execute(Sql)
                            AddLog(Sql)
                        Catch ex As Exception
                            AddLog(ex.Message & ": " & Sql)
                            Throw ex
                        End Try

                        Sql = objStructFile.SQLCreateUpdateDefaults
                        If Len(Sql) > 0 Then
                            Try
                                m_Conn.Execute(Sql)
                                AddLog(Sql)
                            Catch ex As Exception
                                AddLog(ex.Message & ": " & Sql)
                                Throw ex
                            End Try
                        End If
                    End If
                    strField = objStructFile.FieldNext
                Loop

                ' objStructDB.TableName here is the selected table, which has the same name as
                ' strTable.
                RaiseEvent BeforeAddModifyIndexes(objStructDB.TableName)
                ' An index is rebuilt when it was dropped earlier, or when its field list or
                ' uniqueness differs. For example, if the database index is non-unique and the
                ' target's is unique, it is dropped and created again.
                strIndex = objStructFile.IndexFirst()   '-- Find new indexes or modified indexes...
                Do While Len(strIndex) <> 0
                    bFound = False
                    strIndex2 = objStructDB.IndexFirst()
                    Do While Len(strIndex2) <> 0
                        If strIndex = strIndex2 Then
                            bFound = True
                            If objStructDB.IndexDropped Or _
                                objStructFile.IndexFields <> objStructDB.IndexFields Or _
                                objStructFile.IndexUnique <> objStructDB.IndexUnique Then
                                ' When the index was already dropped in the first index phase,
                                ' only the create runs, avoiding a drop of an index that no longer
                                ' exists.
                                If objStructDB.IndexDropped = False Then
                                    Sql = objStructFile.SQLCreateDropIndex()
                                    Try
                                        m_Conn.Execute(Sql)
                                        AddLog(Sql)
                                    Catch ex As Exception
                                        AddLog(ex.Message & ": " & Sql)
                                        Throw ex
                                    End Try
                                End If

                                ' The drop and create use objStructFile's generator. The names
                                ' match, so the drop addresses the database's index.
                                Sql = objStructFile.SQLCreateIndex()
                                Try
                                    m_Conn.Execute(Sql)
                                    AddLog(Sql)
                                Catch ex As Exception
                                    AddLog(ex.Message & ": " & Sql)
                                    Throw ex
                                End Try
                            End If
                            Exit Do
                        End If
                        strIndex2 = objStructDB.IndexNext()
                    Loop
                    ' A target index with no name match in the database is created outright.
                    If Not bFound Then
                        Sql = objStructFile.SQLCreateIndex()
                        Try
                            m_Conn.Execute(Sql)
                            AddLog(Sql)
                        Catch ex As Exception
                            AddLog(ex.Message & ": " & Sql)
                            Throw ex
                        End Try
                    End If
                    strIndex = objStructFile.IndexNext()
                Loop
            End If
            strTable = objStructFile.TableNext
        Loop


        '-- Delete unused fields...
        strTable = objStructFile.TableFirst()
        Do While Len(strTable) <> 0
            If objStructDB.TableSelect(strTable) Then
                RaiseEvent BeforeDropUnusedFields(objStructDB.TableName)
                strField = objStructDB.FieldFirst
                ' -- Look for deleted fields...
                Do While Len(strField) <> 0
                    bFound = False
                    strField2 = objStructFile.FieldFirst
                    Do While Len(strField2) <> 0
                        If strField = strField2 Then
                            bFound = True
                            Exit Do
                        End If
                        strField2 = objStructFile.FieldNext
                    Loop
                    ' -- Delete unused fields...
                    If Not bFound Then
                        ' The default constraint is removed before the column, because a column
                        ' with a bound default cannot be dropped on SQL Server.
                        DropDefault(objStructDB.TableName, objStructDB.FieldName)
                        Sql = objStructDB.SQLCreateDropField()
                        Try
                            m_Conn.Execute(Sql)
                            AddLog(Sql)
                        Catch ex As Exception
                            AddLog(ex.Message & ": " & Sql)
                            Throw ex
                        End Try
                    End If
                    strField = objStructDB.FieldNext
                Loop
            End If
            strTable = objStructFile.TableNext
        Loop
        RaiseEvent DrawMeter(90)

        '-- Add sprocs...
        If varDatabaseType = DBStructure.eDBType.dbTypeSql Then
            ' The procedure name is joined unbracketed and the text is appended after a space. An
            ' empty ProcedureName ends the loop, so the text must carry its own parameter list and
            ' AS.
            With objStructFile
                .ProcedureFirst()
                Do While Len(.ProcedureName) <> 0
                    Sql = "CREATE PROCEDURE dbo." & .ProcedureName & " " & .ProcedureText
                    Try
                        m_Conn.Execute(Sql)
                        AddLog("Add procedure " & .ProcedureName)
                    Catch ex As Exception
                        AddLog(ex.Message & ": " & Sql)
                        Throw ex
                    End Try
                    .ProcedureNext()
                Loop
            End With
        End If

        '-- Add views...
        If varDatabaseType = DBStructure.eDBType.dbTypeSql Then
            ' The view text is appended after "AS", so it must be a bare SELECT.
            With objStructFile
                .ViewFirst()
                Do While Len(.ViewName) <> 0
                    Sql = "CREATE VIEW dbo." & .ViewName & " AS " & .ViewText
                    Try
                        m_Conn.Execute(Sql)
                        AddLog("Add view " & .ViewName)
                    Catch ex As Exception
                        AddLog(ex.Message & ": " & Sql)
                        Throw ex
                    End Try
                    .ViewNext()
                Loop
            End With
        End If
        RaiseEvent DrawMeter(92)

        '-- Add foreign keys...
        If varDatabaseType = DBStructure.eDBType.dbTypeSql Then
            Dim myFk As DBStructure.ForeignKey
            For Each myFk In objStructFile.ForeignKeys
                Sql = objStructFile.SQLCreateAddForeignKeyConstraint(myFk)
                Try
                    m_Conn.Execute(Sql)
                    AddLog("Add FK " & myFk.Name)
                Catch ex As Exception
                    AddLog(ex.Message & ": " & Sql)
                    Throw ex
                End Try
            Next
        End If
        RaiseEvent DrawMeter(98)

        ' Logged only when every step above succeeded.
        AddLog("**** Finished converting ****")
    End Sub

    ''' <summary>
    ''' Follows the same pass order as ConvertClassic, but runs statements through a single
    ''' SqlCommand on m_SQLConn. strLastObject holds a code for the step in progress, and any
    ''' exception is wrapped in an AreaException carrying that code, so Convert can report where the
    ''' run stopped.
    ''' </summary>
    Public Sub ConvertSQLConnection()
        Dim cmdTemp As SqlClient.SqlCommand
        Dim strTable As String
        Dim strTable2 As String
        Dim Sql As String
        Dim strField As String
        Dim strField2 As String
        Dim strIndex As String
        Dim strIndex2 As String
        Dim bFound As Boolean
        Dim strLastObject As String = ""
        Dim myForeignKey As DBStructure.ForeignKey

        Try
            cmdTemp = New SqlClient.SqlCommand
            cmdTemp.Connection = m_SQLConn

            ' Code "100" covers both the foreign-key and the procedure drops.
            strLastObject = "100"
            Dim dt As DataTable
            ' The ForeignKeys collection lists each constraint once, so no ordinal filter is
            ' needed here.
            dt = m_SQLConn.GetSchema("ForeignKeys")
            Dim dr As DataRow
            For Each dr In dt.Rows
                Dim fkName As String
                Dim fkTable As String
                fkName = dr.Item("CONSTRAINT_NAME")
                fkTable = dr.Item("TABLE_NAME")
                myForeignKey = New DBStructure.ForeignKey
                myForeignKey.Name = fkName
                myForeignKey.ForeignKeyTable = fkTable
                Sql = objStructFile.SQLCreateDropForeignKeyConstraint(myForeignKey)
                cmdTemp.CommandText = Sql
                cmdTemp.ExecuteNonQuery()
            Next

            dt = m_SQLConn.GetSchema("Procedures")
            For Each dr In dt.Rows
                Dim ProcedureName As String
                Dim ProcedureOwner As String
                ' Names from the Procedures collection are used as given, with no suffix removed.
                ProcedureName = dr.Item("routine_name")
                ProcedureOwner = dr.Item("routine_schema")
                If Mid(ProcedureName, 1, 3) <> "dt_" And ProcedureOwner <> "sys" Then
                    If Mid(ProcedureName, 1, 3) = "fn_" Then
                        cmdTemp.CommandText = "DROP FUNCTION dbo.[" & Replace(ProcedureName, "]", "]]") & "]"
                        cmdTemp.ExecuteNonQuery()
                    Else
                        cmdTemp.CommandText = "DROP PROCEDURE dbo.[" & Replace(ProcedureName, "]", "]]") & "]"
                        cmdTemp.ExecuteNonQuery()
                    End If
                End If
            Next


            strLastObject = "200"
            dt = m_SQLConn.GetSchema("Views")
            For Each dr In dt.Rows
                Dim tableName As String
                tableName = dr.Item("TABLE_NAME")
                ' The same "View" prefix rule as the classic path.
                If Left(tableName, 4) = "View" Then
                    cmdTemp.CommandText = "DROP VIEW dbo.[" & Replace(tableName, "]", "]]") & "]"
                    cmdTemp.ExecuteNonQuery()
                End If
            Next

            strLastObject = "300"
            strTable = objStructFile.TableFirst()
            Do While Len(strTable) <> 0
                bFound = False
                strTable2 = objStructDB.TableFirst()
                Do While Len(strTable2) <> 0
                    If strTable = strTable2 Then
                        bFound = True
                        Exit Do
                    End If
                    strTable2 = objStructDB.TableNext()
                Loop
                If Not bFound Then
                    strLastObject = "310"
                    Sql = objStructFile.SQLCreateTable()
                    cmdTemp.CommandText = Sql
                    cmdTemp.ExecuteNonQuery()
                    AddLog(Sql)

                    strIndex = objStructFile.IndexFirst()
                    Do While Len(strIndex) <> 0
                        strLastObject = "320"
                        Sql = objStructFile.SQLCreateIndex()
                        cmdTemp.CommandText = Sql
                        cmdTemp.ExecuteNonQuery()
                        AddLog(Sql)
                        strIndex = objStructFile.IndexNext()
                    Loop
                End If
                strTable = objStructFile.TableNext()
            Loop
            RaiseEvent DrawMeter(70)

            strLastObject = "400"
            strTable = objStructDB.TableFirst
            Do While Len(strTable) <> 0
                bFound = False
                strTable2 = objStructFile.TableFirst
                Do While Len(strTable2) <> 0
                    If strTable = strTable2 Then
                        bFound = True
                        Exit Do
                    End If
                    strTable2 = objStructFile.TableNext
                Loop
                If Not bFound Then
                    strLastObject = "410"
                    Sql = objStructDB.SQLCreateDropTable()
                    cmdTemp.CommandText = Sql
                    cmdTemp.ExecuteNonQuery()
                    AddLog(Sql)
                End If
                strTable = objStructDB.TableNext
            Loop

            RaiseEvent DrawMeter(70)
            strLastObject = "500"
            strTable = objStructFile.TableFirst()
            Do While Len(strTable) <> 0
                ' Same per-table reconciliation as the classic path; TableSelect skips tables
                ' created earlier in this run.
                If objStructDB.TableSelect(strTable) Then
                    strIndex = objStructDB.IndexFirst()
                    Do While Len(strIndex) <> 0
                        bFound = False
                        strIndex2 = objStructFile.IndexFirst()
                        Do While Len(strIndex2) <> 0
                            If strIndex = strIndex2 Then
                                bFound = True
                                Exit Do
                            End If
                            strIndex2 = objStructFile.IndexNext()
                        Loop

                        If Not bFound Then
                            strLastObject = "510"
                            Sql = objStructDB.SQLCreateDropIndex
                            cmdTemp.CommandText = Sql
                            cmdTemp.ExecuteNonQuery()
                            AddLog(Sql)
                        Else
                            strField = objStructFile.FieldFirst
                            Do While Len(strField) <> 0
                                strField2 = objStructDB.FieldFirst
                                Do While Len(strField2) <> 0
                                    If strField = strField2 Then
                                        If objStructFile.FieldType <> objStructDB.FieldType Or _
                                            objStructFile.FieldSize <> objStructDB.FieldSize Then
                                            ' Here the index is dropped whenever an indexed column
                                            ' changes, and IndexDropped is then set so the index
                                            ' phase recreates it without dropping it again.
                                            If objStructDB.IndexFields.ToUpper.Contains(objStructDB.FieldName.ToUpper) Then
                                                Sql = objStructDB.SQLCreateDropIndex
                                                cmdTemp.CommandText = Sql
                                                cmdTemp.ExecuteNonQuery()
                                                objStructDB.IndexDropped = True
                                                AddLog(Sql)
                                            End If
                                        End If
                                    End If
                                    strField2 = objStructDB.FieldNext
                                Loop
                                strField = objStructFile.FieldNext
                            Loop
                        End If
                        strIndex = objStructDB.IndexNext()
                    Loop

                    strField = objStructFile.FieldFirst
                    Do While Len(strField) <> 0
                        bFound = False
                        strField2 = objStructDB.FieldFirst
                        Do While Len(strField2) <> 0
                            If strField = strField2 Then
                                bFound = True
                                If objStructFile.FieldType <> objStructDB.FieldType Or _
                                    objStructFile.FieldSize <> objStructDB.FieldSize Then
                                    ' DropDefault goes through the ADO connection m_Conn, not
                                    ' m_SQLConn, so both connections must reach the same database.
                                    DropDefault(objStructFile.TableName, objStructFile.FieldName)
                                    Sql = objStructFile.SQLCreateAlterUpdate
                                    strLastObject = "520"
                                    cmdTemp.CommandText = Sql
                                    cmdTemp.ExecuteNonQuery()
                                    AddLog(Sql)
                                    Sql = objStructFile.SQLCreateUpdateDefaults
                                    If Len(Sql) > 0 Then
                                        strLastObject = "525"
                                        cmdTemp.CommandText = Sql
                                        cmdTemp.ExecuteNonQuery()
                                        AddLog(Sql)
                                    End If
                                End If
                                Exit Do
                            End If
                            strField2 = objStructDB.FieldNext
                        Loop

                        '-- Add new fields...
                        If Not bFound Then
                            Sql = objStructFile.SQLCreateAlterAdd
                            strLastObject = "530"
                            cmdTemp.CommandText = Sql
                            cmdTemp.ExecuteNonQuery()
                            AddLog(Sql)

                            Sql = objStructFile.SQLCreateUpdateDefaults
                            If Len(Sql) > 0 Then
                                strLastObject = "535"
                                cmdTemp.CommandText = Sql
                                cmdTemp.ExecuteNonQuery()
                                AddLog(Sql)
                            End If
                        End If
                        strField = objStructFile.FieldNext
                    Loop

                    ' Raised for the selected shared table before its index additions and
                    ' rebuilds.
                    RaiseEvent BeforeAddModifyIndexes(objStructDB.TableName)
                    strIndex = objStructFile.IndexFirst()   '-- Find new indexes or modified indexes...
                    Do While Len(strIndex) <> 0
                        bFound = False
                        strIndex2 = objStructDB.IndexFirst
                        Do While Len(strIndex2) <> 0
                            If strIndex = strIndex2 Then
                                bFound = True
                                If objStructDB.IndexDropped Or _
                                    objStructFile.IndexFields <> objStructDB.IndexFields Or _
                                    objStructFile.IndexUnique <> objStructDB.IndexUnique Then

                                    ' Skips the drop for an index already removed in the column
                                    ' check above, then creates it from the target definition.
                                    If Not objStructDB.IndexDropped Then
                                        Sql = objStructFile.SQLCreateDropIndex()
                                        strLastObject = "540"
                                        cmdTemp.CommandText = Sql
                                        cmdTemp.ExecuteNonQuery()
                                        AddLog(Sql)
                                    End If
                                    Sql = objStructFile.SQLCreateIndex()
                                    strLastObject = "545"
                                    cmdTemp.CommandText = Sql
                                    cmdTemp.ExecuteNonQuery()
                                    AddLog(Sql)
                                End If
                                Exit Do
                            End If
                            strIndex2 = objStructDB.IndexNext()
                        Loop
                        If Not bFound Then
                            Sql = objStructFile.SQLCreateIndex()
                            strLastObject = "550"
                            cmdTemp.CommandText = Sql
                            cmdTemp.ExecuteNonQuery()
                            AddLog(Sql)
                        End If
                        strIndex = objStructFile.IndexNext()
                    Loop
                End If
                strTable = objStructFile.TableNext
            Loop

            '-- Delete unused fields...
            strTable = objStructFile.TableFirst()
            Do While Len(strTable) <> 0
                If objStructDB.TableSelect(strTable) Then
                    ' Raised with objStructDB selected on the shared table before its extra
                    ' columns are dropped.
                    RaiseEvent BeforeDropUnusedFields(objStructDB.TableName)
                    strField = objStructDB.FieldFirst
                    ' -- Look for deleted fields...
                    Do While Len(strField) <> 0
                        bFound = False
                        strField2 = objStructFile.FieldFirst
                        Do While Len(strField2) <> 0
                            If strField = strField2 Then
                                bFound = True
                                Exit Do
                            End If
                            strField2 = objStructFile.FieldNext
                        Loop
                        ' -- Delete unused fields...
                        If Not bFound Then
                            ' The default is removed before the column, as in the classic path.
                            DropDefault(objStructDB.TableName, objStructDB.FieldName)
                            Sql = objStructDB.SQLCreateDropField()
                            strLastObject = "560"
                            cmdTemp.CommandText = Sql
                            cmdTemp.ExecuteNonQuery()
                            AddLog(Sql)
                        End If
                        strField = objStructDB.FieldNext
                    Loop
                End If
                strTable = objStructFile.TableNext
            Loop
            RaiseEvent DrawMeter(90)

            '-- Add sprocs...
            strLastObject = "600, Add procedure"
            ' Unlike the classic path, procedures and views are created here without checking the
            ' database type.
            With objStructFile
                .ProcedureFirst()
                Do While Len(.ProcedureName) <> 0
                    Sql = "CREATE PROCEDURE dbo." & .ProcedureName & " " & .ProcedureText
                    cmdTemp.CommandText = Sql
                    cmdTemp.ExecuteNonQuery()
                    AddLog("Add procedure " & .ProcedureName)
                    .ProcedureNext()
                Loop
            End With

            '-- Add views...
            strLastObject = "700, Add view"
            With objStructFile
                .ViewFirst()
                Do While Len(.ViewName) <> 0
                    Sql = "CREATE VIEW dbo." & .ViewName & " AS " & .ViewText
                    cmdTemp.CommandText = Sql
                    cmdTemp.ExecuteNonQuery()
                    AddLog("Add view " & .ViewName)
                    .ViewNext()
                Loop
            End With

            RaiseEvent DrawMeter(92)

            '-- Add foreign keys...
            If varDatabaseType = DBStructure.eDBType.dbTypeSql Then
                Dim myFk As DBStructure.ForeignKey
                For Each myFk In objStructFile.ForeignKeys
                    Sql = objStructFile.SQLCreateAddForeignKeyConstraint(myFk)
                    cmdTemp.CommandText = Sql
                    cmdTemp.ExecuteNonQuery()
                    AddLog("Add FK " & myFk.Name)
                Next

            End If
            RaiseEvent DrawMeter(98)

        Catch ex As Exception
            ' The original exception is kept as the inner exception, and strLastObject becomes the
            ' area.
            Throw New AreaException(ex.Message, strLastObject, ex)
        End Try
        ' Runs only when no exception was wrapped above.
        AddLog("**** Finished converting ****")
    End Sub

    ''' <summary>
    ''' Opens the writer on Convert.log for each message, writes one line stamped with the short
    ''' date and time, and closes it again, so nothing stays open between statements.
    ''' </summary>
    Public Sub AddLog(ByVal st As String)
        Dim stream As New BinaryStreamWriter(ApplicationDataPath() & "\Convert.log")
        stream.Writeline(Now.ToShortDateString & " " & Now.ToShortTimeString & " " & st)
        stream.Close()
    End Sub

    ''' <summary>
    ''' Finds the default constraint bound to a column and drops it. On Error Resume Next keeps a
    ''' failure here from stopping the conversion: errors are logged and shown in a message box
    ''' instead. On Jet nothing is done.
    ''' </summary>
    Public Sub DropDefault(ByVal tblName As String, ByVal ColName As String)
        On Error Resume Next

        Dim sql As String
        Dim rs As ADODB.Recordset
        If varDatabaseType = DBStructure.eDBType.dbTypeSql Then
            ' The query joins sysobjects to sysconstraints, restricts to xtype 'D' (defaults), and
            ' matches the column id from syscolumns. Single quotes are doubled for the string
            ' literals.
            sql = "SELECT name FROM sysobjects so JOIN sysconstraints sc ON so.id = " & _
                    "sc.constid WHERE object_name(so.parent_obj) = '" & Replace(tblName, "'", "''") & _
                    "' and so.xtype = 'D' AND sc.colid = (SELECT colid FROM syscolumns WHERE " & _
                    "id = object_id('dbo." & Replace(tblName, "'", "''") & "') AND name = '" & Replace(ColName, "'", "''") & "')"
            rs = m_Conn.Execute(sql)
            ' Any non-zero error number counts as True, so this branch catches a failed lookup
            ' query.
            If Err.Number Then
                AddLog(Err.Description & ": " & sql)
                ShowMessageBox(Err.Description & vbNewLine & sql, MsgBoxStyle.Critical, "Error")
                ' Cleared so the next check sees only errors raised after this point.
                Err.Number = 0
            Else
                ' Only the first returned constraint is dropped. An empty result means the column
                ' has no default and nothing is changed.
                If Not rs.EOF Then
                    ' The table name is bracket-quoted, while the constraint name from the lookup
                    ' is inserted as is.
                    sql = "ALTER TABLE [" & Replace(tblName, "]", "]]") & "] DROP " & rs.Fields(0).Value
                    m_Conn.Execute(sql)
                    If Err.Number Then
                        AddLog(Err.Description & ": " & sql)
                        ShowMessageBox(Err.Description & vbNewLine & sql, MsgBoxStyle.Critical, "Error")
                        Err.Number = 0
                    Else
                        AddLog(sql)
                    End If
                End If
                ' Closed only on the path where the lookup query succeeded.
                rs.Close()
            End If
        ElseIf varDatabaseType = DBStructure.eDBType.dbTypeJet Then
        End If
    End Sub
End Class
