''' <summary>
''' Backs the company up on its database server: asks for the server's backup folder (and whether
''' to replace the backups already in the file), runs frmBackupOnServerGo, and on success keeps the
''' folder for the next backup or restore and records the backup date.
''' </summary>
Public Class BackupOnServer
    Implements IBackupOnServer

    Private m_objConn As SolveTia.DatabaseConnection
    Private m_objProperties As ESCProperties
    Private m_objCompany As WelnoRix
    Private m_bDone As Boolean

    Public Sub SetConnectionObject(ByRef obj As SolveTia.DatabaseConnection) Implements IBackupOnServer.SetConnectionObject
        m_objConn = obj
    End Sub

    Public Sub SetPropertiesObject(ByRef obj As ESCProperties) Implements IBackupOnServer.SetPropertiesObject
        m_objProperties = obj
    End Sub

    Public Sub SetCompanyObject(ByRef objCompany As Object) Implements IBackupOnServer.SetCompanyObject
        m_objCompany = objCompany
    End Sub

    ''' <summary>True when the backup was made.</summary>
    Private Function ShowDialogForm() As Boolean Implements IBackupOnServer.ShowDialog
        MyBase.ShowDialog()
        Return m_bDone
    End Function

    Private Sub BackupOnServer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If SolveTia.ESCBase.ESCBase.LocalProperties IsNot Nothing Then txtPath.Text = SolveTia.ESCBase.ESCBase.LocalProperties.BackupPath & ""
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Using dlg As New FolderBrowserDialog
            dlg.SelectedPath = txtPath.Text
            If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then txtPath.Text = dlg.SelectedPath
        End Using
    End Sub

    Private Sub btnBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackup.Click
        Dim szPath As String = txtPath.Text.Trim
        If Len(szPath) = 0 Then
            ShowMessageBox("Enter the folder to back up into.", MsgBoxStyle.Exclamation, "Back Up")
            Return
        End If
        ' The backup file name is joined to the folder as given, so the folder ends in a separator.
        If Not szPath.EndsWith("\") AndAlso Not szPath.EndsWith("/") Then szPath &= "\"

        Dim frm As frmBackupOnServerGo = frmBackupOnServerGo.Create(m_objConn, m_objCompany, szPath, chkOverwrite.Checked)
        m_bDone = frm.ShowDialog() = System.Windows.Forms.DialogResult.OK
        frm.Dispose()
        If Not m_bDone Then Return

        If SolveTia.ESCBase.ESCBase.LocalProperties IsNot Nothing Then SolveTia.ESCBase.ESCBase.LocalProperties.BackupPath = txtPath.Text.Trim
        m_objProperties.set_ValueStr(ESCPropertiesBase.eProperties.propBackupDate, CStr(Now))
        m_objProperties.Save()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp("Backup Your Data")
    End Sub

End Class
