' Drives a three-page wizard that restores a company database from a backup file. The first Next
' reads the folder typed by the user, opens the company database and lists the backup sets held in
' "<database>.dat_bak" in that folder. The second Next only moves on, and the third closes the
' database, connects to the server and restores the selected set, retrying on failure. The company
' object set through SetCompanyObject and the page index m_iFrame are shared by the handlers, so
' SetCompanyObject must be called before Next is pressed or the form is closed.
Imports SolveTia.Models
Imports SolveTia.SQLControllers
Imports SolveTia.SQLConnectionTypes
Imports SolveTia.RENBEDORExceptions
Imports System.Data.SqlClient

Friend Class frmRestoreData
    Private m_objProperties As RENBEDORProperties = Nothing
    Private m_objCompany As WelnoRix = Nothing
    ''' <summary>
    ''' Index of the visible wizard page, from 0 to 2; Next raises it, Prev lowers it, and it picks
    ''' the tab shown.
    ''' </summary>
    Private m_iFrame As Integer = 0
    ''' <summary>
    ''' Backup folder with a trailing backslash, set when leaving the first page and reused by the
    ''' restore on the last page.
    ''' </summary>
    Private m_strPath As String

    Public Sub SetPropertiesObject(ByVal objProp As RENBEDORProperties)
        m_objProperties = objProp
    End Sub

    Public Sub SetCompanyObject(ByVal objCompany As WelnoRix)
        m_objCompany = objCompany
    End Sub


    ''' <summary>
    ''' Releases the database connection if it is still open, however the form is closed;
    ''' m_objCompany must already be set here.
    ''' </summary>
    Private Sub frmRestoreData_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If (m_objCompany.Opened) Then
            m_objCompany.CloseDatabase()
        End If

    End Sub

    Private Sub frmRestoreData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdPrev.Enabled = False
        txtPath.Text = SolveTia.RENBEDORBase.RENBEDORBase.LocalProperties.BackupPath

        tc.SelectedTab = tc.Tabs(m_iFrame)
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ShowHelp("Restore Data")
    End Sub

    ''' <summary>
    ''' Prev is disabled again on reaching the first page, so m_iFrame cannot drop below zero.
    ''' </summary>
    Private Sub cmdPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrev.Click
        m_iFrame -= 1
        tc.SelectedTab = tc.Tabs(m_iFrame)
        If m_iFrame = 0 Then
            cmdPrev.Enabled = False
        End If
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Dim strSet As String
        Dim colSets As List(Of DatabaseBackupFileListModel)
        Dim objSet As DatabaseBackupFileListModel

        Dim iPosition As Integer
        Dim iCounter As Integer
        Dim blnRestored As Boolean
        Dim strError As String


        ' Only pages 0 and 2 do work; page 1 falls straight through to the page advance below. Any
        ' Exit Sub keeps the wizard on the current page.
        Select Case m_iFrame
            Case 0
                Try
                    m_strPath = txtPath.Text
                    ' A non-empty path gets a trailing backslash, e.g. "D:\Backups" becomes
                    ' "D:\Backups\", so the file name joins correctly; an empty path stays empty.
                    If Len(m_strPath) > 0 Then
                        If Strings.Right(m_strPath, 1) <> "\" Then
                            m_strPath = m_strPath & "\"
                        End If
                    End If

                    m_objCompany.OpenDatabase()
                    Try

                        colSets = DatabaseController.GetBackupFilelist(m_objCompany.ConnectionObject, m_strPath & m_objCompany.Database & ".dat_bak")

                        lstSets.Items.Clear()

                        For Each objSet In colSets
                            lstSets.Items.Add(objSet.BackupStartDate.ToString("d") & vbTab & objSet.DatabaseName)
                        Next

                        ' Preselecting the first set gives the restore a selection even if the
                        ' user never clicks the list.
                        If (lstSets.Items.Count > 0) Then
                            lstSets.SelectedIndex = 0
                        End If

                        cmdPrev.Enabled = True
                    Catch ex As Exception
                        ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error retrieving backup set!")
                        Exit Sub
                    End Try
                Catch ex As Exception
                    EndWaitCursor()
                    ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error")
                    Exit Sub
                End Try

            Case 1
            Case 2
                'restore
                Try
                    Text = "Restoring..."
                    BeginWaitCursor()
                    ' The database connection is swapped for a server connection so the session is
                    ' not using the database being restored.
                    m_objCompany.CloseDatabase()
                    If (m_objCompany.OpenServer("")) Then

                        iPosition = InStr(lstSets.Text, vbTab)
                        strSet = Mid(lstSets.Text, iPosition + 1)

                        iCounter = 0
                        blnRestored = False
                        strError = ""
                        ' Tries the restore up to 10 times, one second apart, keeping only the
                        ' last error message; a success leaves the loop at once.
                        Do
                            Try
                                ' The backup set number is 1-based, so list index 0 restores set
                                ' 1; this relies on the list order matching the order
                                ' GetBackupFilelist returned.
                                DatabaseController.RestoreDatabase(m_objCompany.ConnectionObject, m_objCompany.Database, m_strPath & m_objCompany.Database & ".dat_bak", lstSets.SelectedIndex + 1)
                                blnRestored = True
                                Exit Do
                            Catch ex As Exception
                                strError = ex.Message
                                iCounter = iCounter + 1
                                Threading.Thread.Sleep(1000)
                            End Try
                        Loop While iCounter <> 10

                        m_objCompany.CloseDatabase()

                        If blnRestored Then
                            ShowMessageBox("Restore is complete", MsgBoxStyle.Information, "Done")
                        Else
                            ' After ten failures the last error is thrown so the outer handler
                            ' reports it, sets Cancel and closes the form.
                            Throw New ApplicationException(strError)
                        End If
                    End If
                    EndWaitCursor()
                Catch ex As Exception
                    EndWaitCursor()
                    ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error Restoring Database")
                    DialogResult = Windows.Forms.DialogResult.Cancel
                    Me.Close()
                    Exit Sub
                End Try
        End Select

        ' Pages 0 and 1 advance one tab; finishing page 2 returns OK and closes the form, which
        ' also runs FormClosing.
        If m_iFrame < 2 Then
            m_iFrame += 1
            tc.SelectedTab = tc.Tabs(m_iFrame)
        Else
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
End Class
