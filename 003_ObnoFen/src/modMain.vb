Imports Microsoft.Win32

''' <summary>
''' The program's start: splash, the company to open (the last one, or the first-run choice of
''' sample, new or existing company), log on, then the main window (frmMDI). The last company is
''' kept in HKCU\Software\ESC (Server, Database, Protocol, WindowsAuthenticate); the server of a new
''' or sample company is this machine's database server (NetworkUtils' default).
''' </summary>
Public Module modMain
    ''' <summary>The main window: report previews hand their links to its DrillDown.</summary>
    Public g_MDIDrillDown As frmMDI
    Public g_PublicVars As New PublicVars
    ''' <summary>Why the last company could not be opened ("" when the user cancelled).</summary>
    Public LastError As String = ""

    Public Class PublicVars
        Public PreviewInstances As Integer = 0
    End Class

    <STAThread()>
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        Dim objSplash As ISplashForm = New SplashForm
        objSplash.Show()

        Dim co As WelnoRix = OpenLastCompany()
        If co Is Nothing Then co = ChooseCompany(New OpenFirstTime().ShowForm())
        If co Is Nothing Then
            If LastError <> "" Then MsgBox(LastError, MsgBoxStyle.Exclamation, "Open Company")
            Exit Sub
        End If
        Dim frm As New frmMDI
        If Not frm.OpenCompany(co) Then Exit Sub
        Application.Run(frm)
    End Sub

    ''' <summary>The first-run choice: 0 sample, 1 new, 2 existing company; Nothing when none opened.</summary>
    Public Function ChooseCompany(ByVal iChoice As Integer) As WelnoRix
        LastError = ""
        Select Case iChoice
            Case 0 : Return OpenSampleCompany()
            Case 1 : Return CreateCompany()
            Case 2 : Return OpenExistingCompany()
        End Select
        Return Nothing
    End Function

    ''' <summary>Opens (creating it the first time) the sample company from ZentaVo.xml as ADMIN.</summary>
    Public Function OpenSampleCompany(Optional ByVal szDatabase As String = "") As WelnoRix
        Dim objSample As New clsCreateSampleDatabase
        objSample.Server = New NetworkUtils().DefaultServerInstance
        If szDatabase.Length > 0 Then objSample.DatabaseName = szDatabase
        objSample.XMLFilename = IO.Path.Combine(modUtilsBase.EXEPath(), "ZentaVo.xml")
        If objSample.OpenSampleDatabase() Then Return Remember(objSample.Company)
        LastError = "The sample company could not be opened: " & objSample.ErrorDescription
        Return Nothing
    End Function

    ''' <summary>The setup wizard creates a company; it is then opened as the user named on its connect page.</summary>
    Public Function CreateCompany() As WelnoRix
        Dim co As New WelnoRix
        Dim objWizard As ISetupWizard = New SetupWizard
        objWizard.SetCompanyObject(co)
        If Not objWizard.ShowForm() Then Return Nothing
        Return LogOn(co)
    End Function

    ''' <summary>Asks for the server, database and logon (ctlDatabaseConnect) and opens that company.</summary>
    Public Function OpenExistingCompany() As WelnoRix
        Using frm As New Form, ctl As New ctlDatabaseConnect, btnOK As New Button, btnCancel As New Button
            frm.Text = "Open Company" : frm.FormBorderStyle = FormBorderStyle.FixedDialog : frm.StartPosition = FormStartPosition.CenterScreen
            frm.ClientSize = New Drawing.Size(ctl.Width + 20, ctl.Height + 50)
            ctl.Location = New Point(10, 10)
            btnOK.Text = "OK" : btnOK.DialogResult = DialogResult.OK : btnOK.Location = New Point(frm.ClientSize.Width - 170, ctl.Bottom + 10)
            btnCancel.Text = "Cancel" : btnCancel.DialogResult = DialogResult.Cancel : btnCancel.Location = New Point(frm.ClientSize.Width - 85, ctl.Bottom + 10)
            frm.Controls.AddRange({ctl, btnOK, btnCancel})
            frm.AcceptButton = btnOK : frm.CancelButton = btnCancel
            Do
                If frm.ShowDialog() <> DialogResult.OK Then Return Nothing
            Loop Until ctl.InformationFilledOut
            Dim co As New WelnoRix With {.Server = ctl.Server, .Database = ctl.Database, .Protocol = ctl.NetworkLibrary,
                                         .WindowsAuthenticate = ctl.WindowsAuthenticate, .User = ctl.User, .Password = ctl.Password}
            Return LogOn(co)
        End Using
    End Function

    ''' <summary>The company opened last, when its database is still there; the user logs on to it (ValidateForm).</summary>
    Public Function OpenLastCompany() As WelnoRix
        Dim co As New WelnoRix
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\ESC")
            If key Is Nothing OrElse key.GetValue("Database", "") = "" Then Return Nothing
            co.Server = key.GetValue("Server", New NetworkUtils().DefaultServerInstance)
            co.Database = key.GetValue("Database", "")
            co.Protocol = key.GetValue("Protocol", "")
            co.WindowsAuthenticate = CBool(key.GetValue("WindowsAuthenticate", "True"))
        End Using
        Try
            co.ConnectionObject.Open(co.ConnectionString(co.Database, True))
            co.ConnectionObject.Close()
        Catch ex As Exception
            Return Nothing
        End Try
        Return LogOn(co)
    End Function

    ''' <summary>Opens the company; with no user set, WelnoRix asks for the logon. A refused logon is asked again.</summary>
    Public Function LogOn(ByVal co As WelnoRix) As WelnoRix
        Dim bAsk As Boolean = (co.User = "")
        Do
            If co.OpenDatabase() Then Return Remember(co)
            If co.ErrorDescription <> "Cancelled Logon" Then MsgBox(co.ErrorDescription, MsgBoxStyle.Exclamation, "Open Company")
            If Not bAsk OrElse co.ErrorDescription = "Cancelled Logon" Then Return Nothing
            co.User = ""
        Loop
    End Function

    Private Function Remember(ByVal co As WelnoRix) As WelnoRix
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\ESC")
            key.SetValue("Server", co.Server)
            key.SetValue("Database", co.Database)
            key.SetValue("Protocol", co.Protocol)
            key.SetValue("WindowsAuthenticate", co.WindowsAuthenticate.ToString)
        End Using
        Return co
    End Function
End Module
