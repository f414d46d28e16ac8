''' <summary>
''' Passes a stored connection, server and database name to a modal frmBackupSchedule dialog, and
''' reports whether a backup device exists for the database. IsBackupActive runs
''' msdb.dbo.sp_helpdevice on the stored connection, then filters the device list by a name built
''' from Database. ConnectionObject and Database must be set before either method is called.
''' </summary>
Public Class BackupSchedule
    Implements IBackupSchedule

    Dim m_objConnection As SolveTia.DatabaseConnection = Nothing
    Dim m_szDatabase As String = ""
    Dim m_szServer As String = ""

    Public Property ConnectionObject() As SolveTia.DatabaseConnection Implements IBackupSchedule.ConnectionObject
        Get
            Return m_objConnection
        End Get
        Set(ByVal value As SolveTia.DatabaseConnection)
            m_objConnection = value
        End Set
    End Property

    Public Property Server() As String Implements IBackupSchedule.Server
        Get
            Return (m_szServer)
        End Get
        Set(ByVal value As String)
            m_szServer = value
        End Set
    End Property

    Public Property Database() As String Implements IBackupSchedule.Database
        Get
            Return (m_szDatabase)
        End Get
        Set(ByVal value As String)
            m_szDatabase = value
        End Set
    End Property

    Public Sub ShowForm() Implements IBackupSchedule.ShowForm
        Dim frm As New frmBackupSchedule

        With frm
            .ConnectionObject = m_objConnection
            .Server = m_szServer
            .Database = m_szDatabase

            .ShowDialog()

            ' ShowDialog does not dispose the form when it closes, so it is disposed here.
            .Dispose()
        End With
        frm = Nothing

    End Sub

    Public Function IsBackupActive() As Boolean Implements IBackupSchedule.IsBackupActive

        Try
            Dim rs As ADODB.Recordset = Nothing

            rs = m_objConnection.Execute("msdb.dbo.sp_helpdevice")
            ' Doubling single quotes keeps a name like O'Brien inside the filter literal, as
            ' 'RENBEDOR Backup Device O''Brien'.
            rs.Filter = "device_name = 'RENBEDOR Backup Device " & Replace(m_szDatabase, "'", "''") & "'"
            ' After the filter, any remaining row means a device with that exact name exists.
            If Not rs.EOF Then
                rs.Close()
                rs = Nothing
                Return True
            End If

            rs.Close()
            rs = Nothing
            Return False
        Catch ex As System.Exception
            ' Any error, such as an unset connection, reports no backup rather than raising.
            Return False
        End Try

    End Function

End Class
