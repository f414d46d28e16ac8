Imports ADODB
Imports SolveTia
Imports System.Threading
Imports System.Threading.Thread
Imports System.Windows.Forms

Public Class frmBackupOnServerGo

#Region "Private Variables & Instantiation"
    Private m_Company As WelnoRix
    ' PUBLIC HOL - 16/10/2012 - Allow user to overwrite existing files - START
    Private m_Overwrite As Boolean
    ' PUBLIC HOL - 16/10/2012 - Allow user to overwrite existing files - END

    Private m_Thread As Thread
    Private m_Conn As DatabaseConnection
    Private m_Path As String

    '*****************************************************************************
    'Procedure:     Create
    'Created Date:  07.11.03
    'Comment        Creates backup of selected company
    '*****************************************************************************
    Public Shared Function Create(ByVal Connection As DatabaseConnection, ByVal Company As WelnoRix, ByVal Path As String, ByVal Overwrite As Boolean) As frmBackupOnServerGo
        ' The backup starts only when the form loads.
        Dim frm As New frmBackupOnServerGo
        frm.m_Company = Company
        ' PUBLIC HOL - 16/10/2012 - Allow user to overwrite existing files - START
        frm.m_Overwrite = Overwrite
        ' PUBLIC HOL - 16/10/2012 - Allow user to overwrite existing files - END
        frm.m_Conn = Connection
        frm.m_Path = Path
        Return frm
    End Function

#End Region

    '*****************************************************************************
    'Procedure:     frmBackupOnServerGo_Load
    'Created Date:  07.11.03
    'Comment        Starts thread
    '*****************************************************************************

    Private Sub frmBackupOnServerGo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Dont really need a thread for local backups
        ' but keep this code in case some future backups go off to non lan storage options
        Label1.Text = "Backing up " & m_Company.Database
        ' Runs the backup off the UI thread so the marquee keeps moving.
        m_Thread = New Thread(AddressOf BackupThreadProc)
        m_Thread.Name = "BackupThread"
        m_Thread.Priority = ThreadPriority.Normal
        m_Thread.Start()
    End Sub

    '*****************************************************************************
    'Procedure:     BackupThreadProc
    'Created Date:  07.11.03
    'Comment        Does all the work !
    '*****************************************************************************

    Private Sub BackupThreadProc()
        Try
            ' PUBLIC HOL - 16/10/2012 - Allow user to overwrite existing files - START
            Dim oldTimeout As Integer
            ' Keeps the shared connection's usual timeout so it can be put back afterwards.
            oldTimeout = m_Conn.CommandTimeout
            ' ADODB CommandTimeout is in seconds, so large databases get time to finish.
            m_Conn.CommandTimeout = 5000
            ' Brackets quote the database name, and a "]" inside it is doubled so the name stays
            ' one identifier.
            Dim dbName As String = "[" & Replace(m_Company.Database, "]", "]]") & "]"
            ' m_Path is joined as given, so it needs a trailing separator: "D:\Bak\" and "Sales"
            ' give "D:\Bak\Sales.dat_bak". Single quotes are doubled to keep the path inside the
            ' T-SQL string literal.
            Dim diskPath As String = Replace(m_Path & m_Company.Database & ".dat_bak", "'", "''")
            If m_Overwrite = False Then
                ' Without WITH INIT, SQL Server appends this backup set to an existing file rather
                ' than overwriting it.
                m_Conn.Execute("BACKUP DATABASE " & dbName & " TO DISK = '" & diskPath & "'")
            Else
                m_Conn.Execute("BACKUP DATABASE " & dbName & " TO DISK = '" & diskPath & "' WITH INIT")
            End If
            m_Conn.CommandTimeout = oldTimeout
            ' PUBLIC HOL - 16/10/2012 - Allow user to overwrite existing files - END
            Me.BeginInvoke(New FinishedProxy(AddressOf Finished))
        Catch ex As Exception
            ' The worker thread must not touch the form, so the result goes back to the UI thread
            ' through BeginInvoke.
            Me.BeginInvoke(New DisplayErrorProxy(AddressOf DisplayError), New Object() {ex.Message})
        End Try
    End Sub

    '*****************************************************************************
    'Procedure:     DisplayError
    'Created Date:  07.11.03
    'Comment        Displays any error
    '*****************************************************************************

    Private Sub DisplayError(ByVal Err As String)
        ShowMessageBox(Err, MsgBoxStyle.Exclamation, "Error Backing Up")
        ' Cancel tells the ShowDialog caller the backup failed.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    '*****************************************************************************
    'Procedure:     Finished
    'Created Date:  07.11.03
    'Comment        All done - close it down
    '*****************************************************************************

    Private Sub Finished()
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ' *****************************************************************************
    ' Delegates
    ' *****************************************************************************

    Public Delegate Sub FinishedProxy()
    Public Delegate Sub DisplayErrorProxy(ByVal Err As String)
End Class
