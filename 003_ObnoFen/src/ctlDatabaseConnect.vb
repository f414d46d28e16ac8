' Provides a user control for choosing a SQL Server, credentials, network library and database,
' and for testing that those settings connect. Server names are listed on load from
' SqlDataSourceEnumerator, and database names are listed on demand by connecting and running
' sp_databases. GetConnection is the shared route: it copies the fields into m_Network, builds a
' server-level string, opens a DatabaseConnection, and records either the string or the error text
' that ServerConnectionString, IsValid and ConnectionError read. DatabaseConnectionString instead
' uses a separate NetworkUtils that includes the database name.
Imports SolveTia
Imports System.Data.Sql
Public Class ctlDatabaseConnect
    Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SetDefaults()

    End Sub

    ''' <summary>
    ''' Called from the constructor after InitializeComponent, so the controls exist; m_Network is
    ''' already created by its field initializer.
    ''' </summary>
    Public Sub SetDefaults()
        cbNetworkLibrary.Text = "Winsock TCP/IP"
        chkWindowsAuth.Checked = False
        tbServerName.Text = m_Network.DefaultServerInstance
        txtUserName.Text = "Admin"

    End Sub

    Property WindowsAuthenticate() As Boolean
        Get
            Return chkWindowsAuth.Checked
        End Get
        Set(ByVal value As Boolean)
            chkWindowsAuth.Checked = value
        End Set
    End Property

    Property Server() As String
        Get
            Return tbServerName.Text
        End Get
        Set(ByVal value As String)
            tbServerName.Text = value
        End Set
    End Property

    Property Database() As String
        Get
            Return cbDatabaseName.Text
        End Get
        Set(ByVal value As String)
            cbDatabaseName.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The combo shows a display name while callers use a library identifier; m_Network translates
    ''' in both directions.
    ''' </summary>
    Property NetworkLibrary() As String
        Get
            Return m_Network.NetworkLibraryFromName(cbNetworkLibrary.Text)
        End Get
        Set(ByVal value As String)
            cbNetworkLibrary.Text = m_Network.NetworkNameFromLibrary(value)
        End Set
    End Property

    Property User() As String
        Get
            Return txtUserName.Text
        End Get
        Set(ByVal value As String)
            ' The value is stored in upper case, so reading User back can differ from what was
            ' assigned.
            txtUserName.Text = value.ToUpper
        End Set
    End Property

    Property Password() As String
        Get
            Return txtPassword.Text
        End Get
        Set(ByVal value As String)
            txtPassword.Text = value.ToUpper
        End Set
    End Property

    ''' <summary>
    ''' Password is not checked, so a blank password still counts; fields are trimmed, so a server
    ''' name of "   " makes this False.
    ''' </summary>
    Public ReadOnly Property InformationFilledOut() As Boolean
        Get
            If tbServerName.Text.Trim <> "" And cbDatabaseName.Text.Trim <> "" And _
                txtUserName.Text.Trim <> "" Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public ReadOnly Property ConnectionError() As String
        Get
            Return m_szConnectionError
        End Get
    End Property

    ''' <summary>
    ''' Only when the cache is empty does this open and close a connection to fill it; on failure it
    ''' returns "" and ConnectionError holds the reason. Once filled it is not rebuilt here, so
    ''' later field edits show only after another GetConnection call.
    ''' </summary>
    Public Function ServerConnectionString() As String
        If m_szConnectionString = "" Then
            Dim conn As DatabaseConnection
            conn = GetConnection()
            If conn IsNot Nothing Then
                conn.Close()
                conn = Nothing
            End If
        End If
        Return m_szConnectionString
    End Function

    ''' <summary>
    ''' Leaves m_szConnectionString untouched; the string is returned only if a test connection
    ''' opens, otherwise "".
    ''' </summary>
    Public Function DatabaseConnectionString() As String

        Dim szTemp As String = ""

        Dim net As New NetworkUtils
        With net
            .Server = tbServerName.Text
            .WindowsAuthenticate = chkWindowsAuth.Checked
            .User = txtUserName.Text
            .Password = txtPassword.Text
            .Protocol = NetworkLibrary
            .Database = cbDatabaseName.Text

            Dim tempConnection As New DatabaseConnection

            Try
                szTemp = .ConnectionString(.Database, True)
                ' Build problems arrive through ErrorDescription rather than an exception, so both
                ' paths must clear szTemp.
                If .ErrorDescription.Length = 0 Then
                    tempConnection.Open(szTemp)
                    tempConnection.Close()
                Else
                    ' Assume failure on connection.
                    szTemp = ""
                    m_szConnectionError = .ErrorDescription
                End If

            Catch ex As Exception
                szTemp = ""
                m_szConnectionError = ex.Message
            End Try
        End With

        Return szTemp
    End Function

    ''' <summary>
    ''' Opening is the test; the connection is closed at once, and the cached string or error text
    ''' is refreshed as a side effect.
    ''' </summary>
    Public Function IsValid() As Boolean
        Dim conn As DatabaseConnection
        conn = GetConnection()

        If conn IsNot Nothing Then
            conn.Close()
            conn = Nothing
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub ctlDatabaseConnect_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        tbServerName.Focus()
    End Sub

    ''' <summary>
    ''' Picks the first server containing "\ESC" in any case, e.g. items "HOST1" and "host2\esc"
    ''' select the second; otherwise the first item, or fixed text if none were found.
    ''' </summary>
    Private Sub ctlDatabaseConnect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadServerNames()
        If tbServerName.Items.Count > 0 Then
            For Each szItem As String In tbServerName.Items
                If szItem.ToUpper.Contains("\ESC") Then
                    tbServerName.SelectedItem = szItem
                    Exit Sub
                End If
            Next
            tbServerName.SelectedIndex = 0
        Else
            tbServerName.Text = "(LOCAL)\ESC"
        End If
    End Sub

    ''' <summary>
    ''' On success the caller gets an open connection and must close it; on failure it returns
    ''' Nothing with the string cleared and the error recorded. The database is passed as "" so the
    ''' string targets the server only.
    ''' </summary>
    Private Function GetConnection() As DatabaseConnection
        Dim connection As New DatabaseConnection
        Dim bSuccess As Boolean = False

        BeginWaitCursor()
        With m_Network
            .Server = tbServerName.Text
            .WindowsAuthenticate = chkWindowsAuth.Checked
            .User = txtUserName.Text
            .Password = txtPassword.Text
            .Protocol = NetworkLibrary
            Try
                m_szConnectionString = .ConnectionString("", True)
                If .ErrorDescription.Length = 0 Then
                    ' The string is cached before Open, so if Open throws the catch must clear it
                    ' again.
                    connection.Open(m_szConnectionString)
                    bSuccess = True
                Else
                    m_szConnectionString = ""
                    m_szConnectionError = .ErrorDescription
                End If
            Catch ex As Exception
                m_szConnectionString = ""
                m_szConnectionError = ex.Message
            End Try
        End With
        EndWaitCursor()

        If bSuccess = True Then
            Return connection
        End If

        Return Nothing
    End Function

    Private m_szConnectionString As String = ""
    Private m_szConnectionError As String = ""
    Private m_Network As New NetworkUtils

    ''' <summary>
    ''' The list is cleared before the connection check, so after a failed connection it stays empty
    ''' and the error is shown.
    ''' </summary>
    Private Sub cbDatabaseName_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbDatabaseName.DropDown
        Dim rs As ADODB.Recordset
        Dim conn As DatabaseConnection

        conn = GetConnection()
        BeginWaitCursor()

        cbDatabaseName.Items.Clear()
        If conn IsNot Nothing Then
            rs = conn.Execute("sp_databases")
            While (rs.EOF = False)
                Dim sztemp As String = rs.Fields("DATABASE_NAME").Value
                ' System databases and the two sample databases are excluded by exact name.
                If sztemp <> "master" And sztemp <> "model" And sztemp <> "msdb" And _
                    sztemp <> "tempdb" And sztemp <> "Northwind" And sztemp <> "pubs" Then
                    cbDatabaseName.Items.Add(sztemp)
                End If
                rs.MoveNext()
            End While
            rs.Close()
            rs = Nothing
            conn.Close()
        Else
            ShowMessageBox("An error occurred attempting to connect to the server." & vbNewLine & vbNewLine & _
                            m_szConnectionError, MsgBoxStyle.Critical, "Error")
        End If
        conn = Nothing
        EndWaitCursor()
    End Sub

    Private Sub cbDatabaseName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbDatabaseName.KeyPress
        ' Setting Handled discards every key except letters, digits and backspace.
        If Char.IsLetterOrDigit(e.KeyChar) = False And e.KeyChar <> ChrW(Keys.Back) Then
            e.Handled = True
        Else
            Properstring(sender, e, False)
        End If

    End Sub

    Private Sub cbDatabaseName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbDatabaseName.SelectedIndexChanged

    End Sub

    Private Sub tbServerName_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbServerName.DropDown

    End Sub

    Private Sub LoadServerNames()
        ' Runs only on an empty list, so entries are never added twice.
        If tbServerName.Items.Count = 0 Then
            BeginWaitCursor()
            Dim servers As DataTable
            Try
                servers = SqlDataSourceEnumerator.Instance.GetDataSources()
            Catch ex As NotImplementedException
                ' Mono browses no servers: this machine's database server is the one found.
                servers = New DataTable
                servers.Columns.Add("ServerName") : servers.Columns.Add("InstanceName")
                servers.Rows.Add(m_Network.DefaultServerInstance, DBNull.Value)
            End Try
            For Each row As DataRow In servers.Rows
                Dim sServer As String = ""
                ' ServerName "HOST" with InstanceName "INST" gives "HOST\INST"; a DBNull instance
                ' gives "HOST".
                If row("InstanceName") IsNot System.DBNull.Value Then
                    sServer = row("ServerName") & "\" & row("InstanceName")
                Else
                    sServer = row("ServerName")
                End If
                tbServerName.Items.Add(sServer)
            Next
            EndWaitCursor()
        End If
    End Sub

    Private Sub tbServerName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbServerName.SelectedIndexChanged

    End Sub
End Class
