''' <summary>
''' Dashboard panel that shows the company name, the installed ESC.exe version, the last backup date
''' and two server versions, and marks any of them that has a newer release. BeforeThreadStart reads
''' the local values and fills the labels. LoadThread then calls m_UpdateESC.Initialize with the
''' customer number and that version, and ThreadComplete compares each version with what m_UpdateESC
''' reports, colouring the labels and storing update links. LicenseObject must be set before
''' LoadThread runs, because m_CustNo is only filled by its setter. The click handlers act on the
''' stored links, gated by the "Download Updates" privilege, or drill down to other commands.
''' </summary>
Public Class DashboardCompanyInformation
    Inherits DashboardPanel

#Region "Global Variables"
    Private m_szCompanyName As String = ""
    Private m_szVersion As String = ""
    Private m_szLastBackupDate As String = ""
    Private m_szCSVersion As String = ""
    Private m_szMPVersion As String = ""
    ''' <summary>
    ''' Number of version labels filled so far by AddVersionInfo; it picks the next of the three
    ''' labels and is never reset here.
    ''' </summary>
    Private m_iVersionInfoCount As Integer = 0
    Private m_szESCUpdateURL As String = ""
    ''' <summary>
    ''' Download links for the three extra version labels; an empty string means that version is
    ''' current and its click does nothing.
    ''' </summary>
    Private m_szUpdateURL1 As String = ""
    Private m_szUpdateURL2 As String = ""
    Private m_szUpdateURL3 As String = ""
    ''' <summary>
    ''' Update link for the main version label, set only when ThreadComplete finds a newer release;
    ''' lblVersion_Click uses it to choose between updating and opening About.
    ''' </summary>
    Private m_szUpdateESC As String = ""
    ''' <summary>
    ''' Customer number copied from the license object, passed to m_UpdateESC.Initialize.
    ''' </summary>
    Private m_CustNo As String = ""

    ''' <summary>
    ''' Single update checker created with the panel and shared by LoadThread, ThreadComplete and
    ''' the click handlers.
    ''' </summary>
    Private m_UpdateESC As UpdateESC = New UpdateESC
    Private m_Lic As LansaZo = Nothing
    ''' <summary>
    ''' lblVersion_Click reads its Server, so it must be set before the version label is clicked on
    ''' a newer version.
    ''' </summary>
    Private m_Company As WelnoRix = Nothing

#End Region

#Region "Contructors"

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub


#End Region
#Region "Properties"
    Public Property LicenseObject() As LansaZo
        Get
            Return m_Lic
        End Get
        Set(ByVal Value As LansaZo)
            m_Lic = Value
            ' Customer is read at once, so the value assigned must not be Nothing.
            m_CustNo = m_Lic.Customer
        End Set
    End Property
    Public Property CompanyObject() As WelnoRix
        Get
            Return m_Company
        End Get
        Set(ByVal Value As WelnoRix)
            m_Company = Value
        End Set
    End Property
#End Region
    Protected Overrides Sub HideContents()
        ' The container is shown again only at the very end of BeforeThreadStart.
        pnlContainer.Visible = False
        MyBase.HideContents()
    End Sub

#Region "Permissions"
    Private Function CheckPrivilege(ByVal szPrivledge As String) As Boolean
        Dim bResult As Boolean = False
        If m_objProperties.ConnectionObject IsNot Nothing Then
            Dim aSecurity As New Security
            With aSecurity
                .ConnectionObject = m_objProperties.ConnectionObject
                .LogonName = m_szLogonName
                If .CheckPrivilege(szPrivledge, True) Then
                    bResult = True
                End If
            End With
        End If
        Return bResult

    End Function

#End Region
    Protected Overrides Sub BeforeThreadStart()
        ' The outer Catch is empty, so any failure before the last step leaves pnlContainer
        ' hidden. The three extra version labels start hidden and only AddVersionInfo shows them.
        Try

            'Set updates
            lblVersionUpdate1.Visible = False
            lblVersionUpdate2.Visible = False
            lblVersionUpdate3.Visible = False

            Dim szESCExe As String

            Dim aFileVersion As New FileVersion

            szESCExe = EXEPath() + "\ESC.exe"
            ' Dir returns an empty string when the file is missing, which gives "0.0.0"; a file
            ' version 5.2.17 gives "5.2.17".
            If Not String.IsNullOrEmpty(Dir(szESCExe, FileAttribute.Normal)) Then
                aFileVersion.File = szESCExe
                m_szVersion = aFileVersion.MajorVersion.ToString + "." + _
                     aFileVersion.MinorVersion.ToString + "." + _
                     aFileVersion.Revision.ToString
            Else
                m_szVersion = "0.0.0"
            End If

            aFileVersion = Nothing

            m_szCompanyName = CStr(m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyName))

            Try
                ' A missing or non-date backup value throws on the conversion, leaving the empty
                ' string that is shown as "None" below.
                m_szLastBackupDate = CType(m_objProperties.Value(ESCPropertiesBase.eProperties.propBackupDate), Date).ToShortDateString()
            Catch ex As Exception
                m_szLastBackupDate = ""
            End Try

            Dim aRecordset As New SolveTia.Recordset
            With aRecordset
                ' Reads only the row with Key 0; without it both server versions stay empty and
                ' ThreadComplete adds no label for them.
                .Open("SELECT * FROM [ServerStatus] WHERE [Key] = 0", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                If .EOF = False Then
                    m_szCSVersion = CStr(.Fields("CSVersion").Value)
                    m_szMPVersion = CStr(.Fields("MPVersion").Value)
                End If
                .Close()
            End With


            If m_szLastBackupDate.Length > 0 Then
                lblLastBackup.Text = "Last Backup Date: " + m_szLastBackupDate
            Else
                lblLastBackup.Text = "Last Backup Date: None"
            End If
            lblCompanyName.Text = m_szCompanyName

            Try
                Dim szVersion() As String = m_szVersion.Split(New Char() {CType(".", Char)})
                ' Pads the minor and revision parts to two digits, e.g. "5.2.7" becomes "Version
                ' 5.02.07". With fewer than three parts the index fails and the raw string is
                ' shown.
                lblVersion.Text = "Version " + Format(Val(szVersion(0)), "0") + "." + Format(Val(szVersion(1)), "00") + "." + Format(Val(szVersion(2)), "00")
            Catch ex As Exception
                lblVersion.Text = "Version " + m_szVersion
            End Try

            pnlContainer.Visible = True
        Catch ex As Exception
        End Try
    End Sub
    Protected Overrides Sub LoadThread()
        ' A failed initialize is reported, but LoadComplete is still called so ThreadComplete
        ' runs.
        If m_UpdateESC.Initialize(m_CustNo, m_szVersion) = False Then
            ErrorReport(m_UpdateESC.ErrorDescription())
        End If
        LoadComplete()
    End Sub
    Protected Overrides Sub ThreadComplete()
        Try

            ' Only a newer release stores the link in m_szUpdateESC, which turns a click on the
            ' version label into an update.
            If (m_UpdateESC.IsNewerVersion(m_szVersion, m_UpdateESC.ESCVersion)) Then
                ' Appended to the text already formatted in BeforeThreadStart.
                lblVersion.Text += " - Update Available " + m_UpdateESC.ESCVersion
                lblVersion.ForeColor = System.Drawing.Color.Red
                m_szUpdateESC = m_UpdateESC.UpdateESCLink
            Else
                lblVersion.ForeColor = System.Drawing.Color.Blue
            End If

            ' An empty string means no ServerStatus row was found, so no label is used for that
            ' server.
            If m_szCSVersion <> "" Then
                If m_UpdateESC.IsNewerVersion(m_szCSVersion, m_UpdateESC.CSVersion) = True Then
                    AddVersionInfo("Connections Server Version " & m_szCSVersion, m_UpdateESC.CSURL)
                Else
                    AddVersionInfo("Connections Server Version " & m_szCSVersion, "")
                End If
            End If
            If m_szMPVersion <> "" Then
                If m_UpdateESC.IsNewerVersion(m_szMPVersion, m_UpdateESC.MPVersion) = True Then
                    AddVersionInfo("MapPoint Server Version " & m_szMPVersion, m_UpdateESC.MPURL)
                Else
                    AddVersionInfo("MapPoint Server Version " & m_szMPVersion, "")
                End If
            End If
        Catch ex As Exception
            ErrorReport(ex.Message)
        End Try
        MyBase.ThreadComplete()

    End Sub
    ''' <summary>
    ''' Fills the next unused label in call order: with both server versions present, the first call
    ''' uses label 1 and the second label 2; if the first is empty, the second takes label 1. Calls
    ''' after the third change nothing.
    ''' </summary>
    Private Sub AddVersionInfo(ByVal s As String, ByVal szURL As String)
        ' Despite its name, this colour is used as the label's text colour.
        Dim bgColor As Color = Color.Blue
        If szURL <> "" Then
            s += " - Update Available"
            bgColor = Color.Red
        End If
        m_iVersionInfoCount += 1
        Select Case m_iVersionInfoCount
            Case 1
                lblVersionUpdate1.Visible = True
                lblVersionUpdate1.Text = s
                lblVersionUpdate1.ForeColor = bgColor
                m_szUpdateURL1 = szURL
                Exit Select
            Case 2
                lblVersionUpdate2.Visible = True
                lblVersionUpdate2.Text = s
                lblVersionUpdate2.ForeColor = bgColor
                m_szUpdateURL2 = szURL
                Exit Select
            Case 3
                lblVersionUpdate3.Visible = True
                lblVersionUpdate3.Text = s
                lblVersionUpdate3.ForeColor = bgColor
                m_szUpdateURL3 = szURL
                Exit Select
        End Select
    End Sub
    Private Sub lblVersion_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblVersion.Click
        ' No newer version was found, so the click opens the About command.
        If m_szUpdateESC <> "" Then
            Dim bDoDownload As Boolean = CanUpdate()
            Dim szESCVersion As String
            Dim szUpdateNumber As String
            If bDoDownload Then
                ' When this workstation cannot convert, the database version in Setup must already
                ' be at least the update version.
                If Not SolveTia.EnvironmentTools.CanConvertFromThisWorkstation(m_Company.Server, CType(m_objProperties.Value(ESCPropertiesBase.eProperties.propAltConvertWorkstation), String)) Then
                    Dim rsSetup As New SolveTia.Recordset
                    szESCVersion = ""
                    With rsSetup
                        .Open("SELECT Lic, Version FROM Setup", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
                        If .EOF = False Then
                            szESCVersion = CStr(.Fields("version").Value)
                        End If
                        .Close()
                    End With

                    Dim szTemp As String() = szESCVersion.Split(New Char() {CType(".", Char)})
                    ' Zero-padding lets a string comparison order versions by number: "5.2.17"
                    ' becomes "05.02.0017" and update "5.10.3" becomes "05.10.0003"; the first
                    ' sorts lower, so the message is shown and the click ends.
                    szESCVersion = Format(Val(szTemp(0)), "00") + "." + Format(Val(szTemp(1)), "00") + "." + Format(Val(szTemp(2)), "0000")

                    szTemp = m_UpdateESC.ESCVersion.Split(New Char() {CType(".", Char)})
                    szUpdateNumber = Format(Val(szTemp(0)), "00") + "." + Format(Val(szTemp(1)), "00") + "." + Format(Val(szTemp(2)), "0000")
                    If szESCVersion < szUpdateNumber Then
                        ShowMessageBox("The server must be updated and the database needs to be converted before you can update the workstations.", MsgBoxStyle.Information, "OK")
                        Exit Sub
                    End If
                End If

                ' After the user confirms and the updater launches, a link containing "ESC
                ' Update.exe" also closes the running program through the exit command.
                If ShowMessageBox("Do you want ESC to download and apply the latest update?", MsgBoxStyle.YesNo, "Confirm Update") = MsgBoxResult.Yes Then
                    If m_UpdateESC.LaunchUpdater() Then
                        If m_szUpdateESC.Contains("ESC Update.exe") Then
                            DoDrillDown("RunCommand:ID_Exit")
                        End If
                    Else
                        ShowMessageBox("Error launching update: " + m_UpdateESC.ErrorDescription(), MsgBoxStyle.Critical, "Error")
                    End If
                End If
            End If
        Else
            DoDrillDown("RunCommand:ID_About")
        End If
    End Sub

    ''' <summary>
    ''' Drills down to the backup command.
    ''' </summary>
    Private Sub lblLastBackup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLastBackup.Click
        DoDrillDown("RunCommand:ID_Backupyourdata")
    End Sub

    ''' <summary>
    ''' Drills down to system setup.
    ''' </summary>
    Private Sub lblCompanyName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCompanyName.Click
        DoDrillDown("RunCommand:ID_SystemSetup")
    End Sub

    Private Sub lblBackupWarning_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        DoDrillDown("RunCommand:ID_Backupyourdata")
    End Sub

    Private Sub picBackupWarning_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        DoDrillDown("RunCommand:ID_Backupyourdata")
    End Sub


    ''' <summary>
    ''' Shows the denial message itself, so callers simply do nothing when it returns False.
    ''' </summary>
    Private Function CanUpdate() As Boolean
        Dim bDoDownload As Boolean = False

        Dim aSecurity As New Security
        With aSecurity
            .ConnectionObject = m_objProperties.ConnectionObject
            .LogonName = m_szLogonName
            bDoDownload = .CheckPrivilege("Download Updates", True)
        End With

        If bDoDownload = False Then
            ShowMessageBox("You are not permitted to do updates.", MsgBoxStyle.Exclamation, "Security")
        End If

        Return bDoDownload

    End Function

    Private Sub lblVersionUpdate1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblVersionUpdate1.Click
        ' Process.Start opens the link with the shell's default handler; any exception is
        ' swallowed, so a bad link just does nothing.
        If Not m_szUpdateURL1 = "" Then
            If CanUpdate() Then
                Try
                    System.Diagnostics.Process.Start(m_szUpdateURL1)
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    Private Sub lblVersionUpdate2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblVersionUpdate2.Click
        If Not m_szUpdateURL2 = "" Then
            If CanUpdate() Then
                Try
                    System.Diagnostics.Process.Start(m_szUpdateURL2)
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    Private Sub lblVersionUpdate3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblVersionUpdate3.Click
        If Not m_szUpdateURL3 = "" Then
            If CanUpdate() Then
                Try
                    System.Diagnostics.Process.Start(m_szUpdateURL3)
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    Private Sub lblManageAccount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblManageAccount.Click
        ' Drills down to the account management command.
        DoDrillDown("RunCommand:Manage dESCO Account")
    End Sub
End Class
