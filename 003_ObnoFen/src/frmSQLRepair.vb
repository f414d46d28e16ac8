''' <summary>
''' Checks the company database on its server and repairs what is damaged: the database is put in
''' single-user mode, DBCC CHECKDB runs with REPAIR_REBUILD, and multi-user mode is restored. The
''' messages are listed; ErrorDescription is empty when the check ran (SQLRepair reads it).
''' </summary>
Friend Class frmSQLRepair
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Connection settings, copied into a new WelnoRix object on each Repair click.
    ''' </summary>
    Public Server As String = ""
    Public User As String = ""
    Public Password As String = ""
    Public Database As String = ""
    Public WindowsAuthenticate As Boolean = False
    Public Protocol As String = ""
    ''' <summary>
    ''' Cleared at the start of each repair and set to the message of whatever step fails.
    ''' </summary>
    Private m_szError As String = ""

    Public ReadOnly Property ErrorDescription() As String
        Get
            Return m_szError
        End Get
    End Property

    Private Sub frmSQLRepair_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblDatabase.Text = "Database: " & Database & " on " & Server
    End Sub

    Private Sub btnRepair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRepair.Click
        Dim objCompany As New WelnoRix
        With objCompany
            .Server = Server
            .User = User
            .Password = Password
            .Database = Database
            .WindowsAuthenticate = WindowsAuthenticate
            .Protocol = Protocol
        End With
        m_szError = ""
        txtResults.Text = ""
        BeginWaitCursor()
        Try
            If Not objCompany.OpenServer() Then Throw New ApplicationException(objCompany.ErrorDescription)
            Dim objConn As SolveTia.DatabaseConnection = objCompany.ConnectionObject
            ' Brackets the name with each ] doubled, so "My]DB" becomes "[My]]DB]" and stays one
            ' identifier.
            Dim szDB As String = "[" & Database.Replace("]", "]]") & "]"
            ' ROLLBACK IMMEDIATE rolls back other sessions' open work and disconnects them;
            ' CHECKDB's repair options need single-user mode.
            objConn.Execute("ALTER DATABASE " & szDB & " SET SINGLE_USER WITH ROLLBACK IMMEDIATE")
            Try
                Dim rs As New SolveTia.Recordset
                ' WITH TABLERESULTS returns the messages as rows, whose ObjectName and MessageText
                ' columns are read below.
                rs.Open("DBCC CHECKDB ('" & SQLStr(Database) & "', REPAIR_REBUILD) WITH TABLERESULTS", objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                Do While Not rs.EOF
                    txtResults.AppendText(rs.Fields("ObjectName").Value & ": " & rs.Fields("MessageText").Value & vbCrLf)
                    rs.MoveNext()
                Loop
                rs.Close()
            Finally
                ' Restores multi-user mode even when CHECKDB fails; the failure still reaches the
                ' outer Catch.
                objConn.Execute("ALTER DATABASE " & szDB & " SET MULTI_USER")
            End Try
            txtResults.AppendText("The repair is complete." & vbCrLf)
        Catch ex As Exception
            m_szError = ex.Message
            txtResults.AppendText("Error: " & ex.Message & vbCrLf)
        Finally
            ' The server connection is closed and the cursor restored whether the repair succeeded
            ' or not.
            objCompany.CloseDatabase()
            EndWaitCursor()
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
