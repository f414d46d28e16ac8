''' <summary>
''' Schedules the database server's nightly backup of the company: a backup device named for the
''' company, written in the server folder given, and a server job that backs up onto it every day
''' at the time chosen. Remove takes both away again.
''' </summary>
Public Class frmBackupSchedule

    ''' <summary>
    ''' The connection, server and database are given through write-only properties before the form
    ''' is shown; the device and job names are derived from the database name.
    ''' </summary>
    Private m_objConnection As SolveTia.DatabaseConnection
    Private m_szServer As String = ""
    Private m_szDatabase As String = ""

    Public WriteOnly Property ConnectionObject() As SolveTia.DatabaseConnection
        Set(ByVal value As SolveTia.DatabaseConnection)
            m_objConnection = value
        End Set
    End Property

    Public WriteOnly Property Server() As String
        Set(ByVal value As String)
            m_szServer = value
        End Set
    End Property

    Public WriteOnly Property Database() As String
        Set(ByVal value As String)
            m_szDatabase = value
        End Set
    End Property

    Private ReadOnly Property DeviceName() As String
        Get
            ' Schedule and Remove build the same names, so Remove finds what Schedule made; for
            ' example, database "Acme" gives device "RENBEDOR Backup Device Acme" and job
            ' "RENBEDOR Backup Acme".
            Return "RENBEDOR Backup Device " & m_szDatabase
        End Get
    End Property

    Private ReadOnly Property JobName() As String
        Get
            Return "RENBEDOR Backup " & m_szDatabase
        End Get
    End Property

    Private Sub ShowStatus()
        ' Remove is enabled only while BackupSchedule reports that the backup is active.
        Dim objSchedule As New BackupSchedule With {.ConnectionObject = m_objConnection, .Server = m_szServer, .Database = m_szDatabase}
        Dim bActive As Boolean = objSchedule.IsBackupActive
        lblStatus.Text = IIf(bActive, "Backups of " & m_szDatabase & " on " & m_szServer & " are scheduled.", "No backups of " & m_szDatabase & " on " & m_szServer & " are scheduled.")
        btnRemove.Enabled = bActive
    End Sub

    ''' <summary>Runs one of the server's procedures with its named arguments.</summary>
    Private Sub RunProcedure(ByVal Name As String, ByVal ParamArray Args() As Object)
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = m_objConnection.BaseConnection
        cmd.CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
        cmd.CommandText = Name
        ' Args holds pairs, with the name at the even index and its value right after it; an odd
        ' count would read past the end.
        For i As Integer = 0 To Args.Length - 1 Step 2
            Dim v As Object = Args(i + 1)
            ' Integer values become adInteger and all other values adVarChar; the size is the text
            ' length plus one, so "disk" gives 5.
            cmd.Parameters.Append(cmd.CreateParameter(CStr(Args(i)), IIf(TypeOf v Is Integer, ADODB.DataTypeEnum.adInteger, ADODB.DataTypeEnum.adVarChar), ADODB.ParameterDirectionEnum.adParamInput, Len(CStr(v)) + 1, v))
        Next
        cmd.Execute()
    End Sub

    Private Sub frmBackupSchedule_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If SolveTia.ESCBase.ESCBase.LocalProperties IsNot Nothing Then txtPath.Text = SolveTia.ESCBase.ESCBase.LocalProperties.BackupPath & ""
        ' The time defaults to 11 PM.
        dtpTime.Value = Today.AddHours(23)
        ShowStatus()
    End Sub

    Private Sub btnSchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSchedule.Click
        Dim szPath As String = txtPath.Text.Trim
        If Len(szPath) = 0 Then
            ShowMessageBox("Enter the server folder to back up into.", MsgBoxStyle.Exclamation, "Backup Schedule")
            Return
        End If
        ' A trailing separator is added, so "D:\Backups" becomes "D:\Backups\" and the file
        ' becomes "D:\Backups\Acme.dat_bak".
        If Not szPath.EndsWith("\") AndAlso Not szPath.EndsWith("/") Then szPath &= "\"
        Try
            ' The order matters: the step backs up onto the device, and the schedule and server
            ' entries refer to the job. If one call throws, the later ones are not run and the
            ' earlier ones remain; the status is refreshed either way.
            RunProcedure("master.dbo.sp_addumpdevice", "@devtype", "disk", "@logicalname", DeviceName, "@physicalname", szPath & m_szDatabase & ".dat_bak")
            RunProcedure("msdb.dbo.sp_add_job", "@job_name", JobName)
            ' Closing brackets in the database name are doubled so that the bracket-quoted name
            ' stays intact.
            RunProcedure("msdb.dbo.sp_add_jobstep", "@job_name", JobName, "@step_name", "Backup", "@command", "BACKUP DATABASE [" & m_szDatabase.Replace("]", "]]") & "] TO [" & DeviceName & "] WITH INIT")
            ' Frequency type 4 with interval 1 runs the job every day; the start time is the
            ' chosen time read as HHmmss, so 23:00 becomes 230000.
            RunProcedure("msdb.dbo.sp_add_jobschedule", "@job_name", JobName, "@name", "Daily", "@freq_type", 4, "@freq_interval", 1, "@active_start_time", CInt(dtpTime.Value.ToString("HHmmss")))
            RunProcedure("msdb.dbo.sp_add_jobserver", "@job_name", JobName)
        Catch ex As Exception
            ShowMessageBox("The backup could not be scheduled: " & ex.Message, MsgBoxStyle.Exclamation, "Backup Schedule")
        End Try
        ShowStatus()
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Try
            ' The job is deleted before the device, and a failure stops at that step.
            RunProcedure("msdb.dbo.sp_delete_job", "@job_name", JobName)
            RunProcedure("master.dbo.sp_dropdevice", "@logicalname", DeviceName)
        Catch ex As Exception
            ShowMessageBox("The schedule could not be removed: " & ex.Message, MsgBoxStyle.Exclamation, "Backup Schedule")
        End Try
        ShowStatus()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp("Backup Schedule")
    End Sub

End Class
