' Copies a database's tables to and from an XML file that carries its own schema. Export lists
' tables through SqlConnection.GetSchema, fills one DataTable per non-view table into a DataSet
' and writes it out. Import reads such a file, empties each matching table and re-adds its rows
' through a recordset. It then writes a license value into Setup and adds an ADMIN user when Users
' is empty. Both methods report progress through events, return a Boolean and leave any message in
' ErrorDescription.
Imports ADODB
Imports System.Data.SqlClient

Public Class clsDBImportExport
    ''' <summary>
    ''' Used by Export. Import overwrites it from the company object whenever one is set, so Export
    ''' may run on a string left by an earlier Import.
    ''' </summary>
    Private m_szConnectionString As String = ""
    ''' <summary>
    ''' Held only by Import. It is cleared at the end of a successful import; after a failure it
    ''' stays open and a later Import reuses it.
    ''' </summary>
    Private m_objConn As SolveTia.DatabaseConnection = Nothing
    ''' <summary>
    ''' Import reads its connection string from this object, so SetCompanyObject must be called
    ''' before Import opens a new connection.
    ''' </summary>
    Private m_objCompany As WelnoRix = Nothing
    ''' <summary>
    ''' Cleared at the start of each Import and Export.
    ''' </summary>
    Private m_szError As String = ""

    ''' <summary>
    ''' iCount is the 1-based position in the loop; iTotalCount is the number of rows in the schema
    ''' list, views included.
    ''' </summary>
    Public Event ExportingTable(ByVal szTableName As String, ByVal iCount As Integer, ByVal iTotalCount As Integer)
    Public Event WritingXML()
    Public Event ExportComplete()
    ''' <summary>
    ''' iTotalCount is the number of tables in the DataSet read from the file.
    ''' </summary>
    Public Event ImportingTable(ByVal szTableName As String, ByVal iCount As Integer, ByVal iTotalCount As Integer)
    Public Event ReadingXML()
    Public Event ImportComplete()
    Public Event ImportWarning(ByVal szMessage As String)
    Public Event ImportError(ByVal szmessage As String)
    Public Event OpeningDatabase()
    Public Event ExportWarning(ByVal szMessage As String)
    Public Event ExportError(ByVal szmessage As String)

    ''' --------------------------------------------------------------------------------------------------
    '''<summary>
    ''' Write
    '''</summary>
    ''' --------------------------------------------------------------------------------------------------
    Public WriteOnly Property ConnectionString() As String
        Set(ByVal Value As String)
            m_szConnectionString = Value
        End Set
    End Property
    ''' --------------------------------------------------------------------------------------------------
    '''<summary>
    ''' Write
    '''</summary>
    ''' --------------------------------------------------------------------------------------------------
    Public Sub SetCompanyObject(ByRef objCompany As WelnoRix)
        m_objCompany = objCompany
    End Sub
    Public ReadOnly Property ErrorDescription() As String
        Get
            Return m_szError
        End Get
    End Property
    ''' --------------------------------------------------------------------------------------------------
    '''<summary>
    ''' Import
    '''</summary>
    ''' --------------------------------------------------------------------------------------------------
    Public Function Import(ByVal szFilename As String) As Boolean
        Dim bRet As Boolean = False
        Dim bOpen As Boolean = True
        m_szError = ""
        If m_objCompany IsNot Nothing Then
            m_szConnectionString = m_objCompany.ConnectionString(m_objCompany.Database, True)
        End If
        Try
            If m_objConn Is Nothing Then
                RaiseEvent OpeningDatabase()
                m_objConn = New SolveTia.DatabaseConnection
                m_objConn.Open(m_objCompany.ConnectionString(m_objCompany.Database, True))
                bOpen = True
            End If
            If bOpen = True Then
                RaiseEvent ReadingXML()
                Dim objReadDS As New DataSet
                ' ReadSchema rebuilds table names and column types from the inline schema that
                ' Export writes with WriteSchema.
                objReadDS.ReadXml(szFilename, XmlReadMode.ReadSchema)
                Dim icount As Integer = 0

                For Each objTable As DataTable In objReadDS.Tables
                    Dim ts As String = objTable.TableName.Trim()
                    icount = icount + 1
                    ' Skips tables whose names start with VIEW in any letter case, e.g.
                    ' "ViewOrders"; Export filters on table_type instead.
                    If Mid(ts, 1, 4).ToUpper() <> "VIEW" Then
                        ' Empties the table first, so the import replaces its contents rather than
                        ' merging. Doubling "]" keeps a name like A]B quoted as [A]]B]. A failing
                        ' DELETE aborts the whole import through the outer Catch.
                        m_objConn.Execute("DELETE FROM [" & ts.Replace("]", "]]") & "]") ' delete all records from the table
                        If objReadDS.Tables.Item(ts) IsNot Nothing Then
                            ' A failure inside one table is raised as ImportWarning, and the loop
                            ' moves on to the next table.
                            Try
                                RaiseEvent ImportingTable(ts, icount, objReadDS.Tables.Count)
                                Dim objRs As New SolveTia.Recordset
                                objRs.Open("SELECT * FROM [" & ts.Replace("]", "]]") & "]", m_objConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                                Dim objDataTable As DataTable = objReadDS.Tables.Item(ts)
                                For Each objRow As DataRow In objDataTable.Rows
                                    objRs.AddNew()
                                    For Each objColumn As DataColumn In objDataTable.Columns
                                        ' Copies values by column name, so the target table needs
                                        ' a field with every column name found in the file.
                                        objRs.Fields(objColumn.ColumnName).Value = objRow.Item(objColumn.ColumnName)
                                    Next objColumn
                                    objRs.Update()
                                Next objRow
                                objRs.Close()
                                objRs = Nothing
                            Catch ex As Exception
                                RaiseEvent ImportWarning("Error writing " & ts & " Error:" & ex.Message)
                            End Try
                        End If
                    End If
                Next
                objReadDS.Dispose()
                objReadDS = Nothing

                'Now create the license in the setup table
                Dim objRs1 As New SolveTia.Recordset
                ' Edits the record that is current after Open. Any error here reaches the outer
                ' Catch and ImportError.
                objRs1.Open("SELECT * FROM [Setup]", m_objConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                'Create a sample license for this system. We will create the eval exp to be about 30 days.
                Dim objLic As New LansaZo
                With objLic

                    .Customer = "0000000"
                    ' DateAdd with "d" adds whole days and keeps the time of day, so an import at
                    ' 10:00 expires at 10:00 thirty days later.
                    .EvalExp = DateAdd("d", 30, Now)
                    .TurnedOnVersion = False
                    .FeatureDeluxe = True
                    .FeatureMobile = False
                    .FeatureMapping = False
                    .FeaturePeachtree = False
                    .FeatureCallerID = False
                    .FeatureFrontOffice = False
                    .FeatureESCAccounting = False
                    .FeatureSageQuest = False
                End With

                objRs1.Edit()
                objRs1.Fields("Lic").Value = objLic.License
                objRs1.Update()

                'We should also create an ADMIN user to get you into the software
                objRs1.Close()
                objRs1 = Nothing
                objRs1 = New SolveTia.Recordset
                objRs1.Open("SELECT * FROM [Users]", m_objConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                ' ADMIN is added only when the imported Users table has no rows. It is created
                ' with an empty password and empty IDs.
                If objRs1.EOF Then
                    objRs1.AddNew()
                    objRs1.Fields("User").Value = "ADMIN"
                    objRs1.Fields("Password").Value = ""
                    objRs1.Fields("TechID").Value = ""
                    objRs1.Fields("DeviceID").Value = ""
                    objRs1.Update()
                End If

                objRs1.Close()
                objRs1 = Nothing
                'Now close the database
                m_objConn.Close()
                m_objConn = Nothing
            Else
                Throw New Exception("Unable to open database for importing of sample data")
            End If

            ' Reached even when some tables were skipped with warnings, because those failures do
            ' not leave the loop.
            bRet = True
            RaiseEvent ImportComplete()
        Catch ex As Exception
            m_szError = ex.Message
            RaiseEvent ImportError(m_szError)
        End Try
        Return bRet
    End Function
    ''' --------------------------------------------------------------------------------------------------
    '''<summary>
    ''' Export
    '''</summary>
    ''' --------------------------------------------------------------------------------------------------
    Public Function Export(ByVal szFilename As String) As Boolean
        Dim bRet As Boolean = False
        m_szError = ""
        Try
            ' Uses m_szConnectionString, set through the ConnectionString property or by an
            ' earlier Import.
            Dim scSQLConnection As New SqlConnection(m_szConnectionString)
            scSQLConnection.Open()

            ' For SQL Server the list has one row per table and view, with table_name and
            ' table_type columns.
            Dim ds As DataTable = scSQLConnection.GetSchema("Tables")
            Dim xmlDS As New DataSet("MyDatabase")

            Dim icount As Integer = 0
            For Each row As DataRow In ds.Rows
                icount = icount + 1
                Dim SqlAdapter As New SqlDataAdapter("SELECT * FROM [" & row("table_name").Trim.Replace("]", "]]") & "]", scSQLConnection)

                ' Views are skipped, but they are still counted in icount. With five rows where
                ' the second is a view, progress reports 1, 3, 4 and 5 of 5.
                If row("table_type").Trim <> "VIEW" Then
                    RaiseEvent ExportingTable(row("table_name").Trim(), icount, ds.Rows.Count)
                    ' The DataTable takes the table's name, which becomes the XML element name
                    ' that Import uses to find the target table.
                    SqlAdapter.Fill(xmlDS, row("table_name").Trim)
                End If
                SqlAdapter.Dispose()
                SqlAdapter = Nothing
            Next
            RaiseEvent WritingXML()
            ' Embeds the XSD schema so that Import's ReadSchema can rebuild the tables and their
            ' column types.
            xmlDS.WriteXml(szFilename, XmlWriteMode.WriteSchema)

            xmlDS.Dispose()
            xmlDS = Nothing
            ds.Dispose()
            ds = Nothing
            scSQLConnection.Close()
            scSQLConnection.Dispose()
            scSQLConnection = Nothing

            bRet = True
        Catch ex As Exception
            m_szError = ex.Message
            RaiseEvent ExportWarning(m_szError)
        End Try
        ' Raised on both success and failure, so callers check the return value to tell them
        ' apart.
        RaiseEvent ExportComplete()
        Return bRet
    End Function
    ''' --------------------------------------------------------------------------------------------------
    '''<summary>
    ''' Closes and releases the database connection
    '''</summary>
    ''' --------------------------------------------------------------------------------------------------
    Public Sub Dispose()
        If m_objConn IsNot Nothing Then
            ' Exceptions are swallowed so Dispose can be called after an Import that failed
            ' midway.
            Try
                m_objConn.Close()
                m_objConn.Dispose()
                m_objConn = Nothing
            Catch ex As Exception

            End Try
        End If
    End Sub
End Class
