' Shows a dashboard web page from a local HTML file and re-downloads that file from a remote URL
' at most once a day. LoadPage reads the last refresh time from the registry and picks one of
' three paths: seed the file from the bundled copy, show it as is, or download it again. During a
' download, a background thread runs the DownloadPage object, and its handlers only set
' m_FinishedUpdating. A 100 ms UI timer polls that flag and then shows the browser.
Imports System.Threading
Imports Microsoft.Win32
Imports System.IO
Imports ObnoFen.modUtilsBase

Public Class DashboardWebView

    Private WithEvents m_Timer As New System.Windows.Forms.Timer
    Private m_LoadThread As DownloadPage
    Private Thread As Thread


    Private m_LocalURL As String
    Private m_FinishedUpdating As Boolean = False
    ''' <summary>
    ''' Starting two days back means an unreadable stored date always counts as stale and triggers a
    ''' download.
    ''' </summary>
    Private m_dtLastPageRefresh As Date = Now.AddDays(-2)
    Private m_szRemoteURL As String = ""


    Public Property Label() As String
        Get
            Return Me.FancyFrameTop1.Label
        End Get
        Set(ByVal value As String)
            Me.FancyFrameTop1.Label = value
        End Set
    End Property
    Public Property LocalURL() As String
        Get
            Return Me.m_LocalURL
        End Get
        Set(ByVal value As String)
            Me.m_LocalURL = value
        End Set
    End Property
    Public Property RemoteURL() As String
        Get
            Return Me.m_szRemoteURL
        End Get
        Set(ByVal value As String)
            Me.m_szRemoteURL = value
        End Set
    End Property

    Public Sub LoadPage()
        Try

            Dim Current As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\ESC", False)
            ' If the key or value is missing, or the value doesn't convert to a date, the catch
            ' resets to two days ago.
            Me.m_dtLastPageRefresh = CDate(Current.GetValue("DashboardLoadDate", Me.m_dtLastPageRefresh))
            Current.Close()

        Catch ex As Exception
            Me.m_dtLastPageRefresh = Now.AddDays(-2)
        End Try

        ' The download branch runs only when the file exists and the stored time plus one day is
        ' already past: a page last refreshed 30 hours ago gives 6 hours ago, which is before Now,
        ' so it refreshes.
        If System.IO.File.Exists(Me.m_LocalURL) = False Then
            Try
                Dim Local As String = Me.m_LocalURL
                ' A freshly seeded copy counts as a refresh and stamps the date; if the copy
                ' fails, the browser is still shown but no date is written.
                FileCopy(EXEPath() & "\Dashpage.htm", Local)
                Me.Initialize()
                Me.pnlLoading.Visible = False
                Me.web.Visible = True
                Me.web.BringToFront()
                Me.UpdateRefreshDate()
            Catch ex As Exception
                Me.pnlLoading.Visible = False
                Me.web.Visible = True
                Me.web.BringToFront()
            End Try
            Exit Sub
        ElseIf Me.m_dtLastPageRefresh.AddDays(1) < Now() Or System.IO.File.Exists(Me.m_LocalURL) = False Then
            'If the default page is more than 24 hours older than the current time, show a place holder page and
            'refresh the page.
            Me.UpdatePage()
        Else

            'Otherwise, assume the document is current and load it.
            Me.Initialize()
            Me.pnlLoading.Visible = False
            Me.web.Visible = True
            Me.web.BringToFront()
            Exit Sub

        End If
    End Sub

    Private Sub Initialize()
        Try

            Dim strLogoPath As String = modUtilsBase.ApplicationDataPath() & "\logo.jpg"
            ' Any existing copy is deleted before copying. All errors are swallowed so that
            ' navigation below still runs.
            If Len(Dir(strLogoPath, FileAttribute.Normal)) > 0 Then
                Kill(strLogoPath)
            End If

            FileCopy(EXEPath() & "\logo.jpg", strLogoPath)
        Catch ex As Exception
        End Try

        Try
            ' Uri needs an absolute path or URL here; a failure leaves the browser on its previous
            ' page.
            Me.web.Url = New Uri(Me.m_LocalURL)
            Me.web.Refresh()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub UpdatePage()
        Me.pnlLoading.Visible = True
        Me.m_FinishedUpdating = False
        Me.m_Timer.Interval = 100
        Me.m_Timer.Start()


        Me.m_LoadThread = New DownloadPage
        Me.m_LoadThread.URL = Me.m_szRemoteURL
        Me.m_LoadThread.File = Me.m_LocalURL
        ' These handlers run on the download thread, so they only set state. Tick does the UI
        ' work.
        AddHandler Me.m_LoadThread.Complete, AddressOf Me.CompleteEventHandler
        AddHandler Me.m_LoadThread.ErrorOccurred, AddressOf Me.ErrorEventHandler

        Me.Thread = New Thread(AddressOf Me.m_LoadThread.Download)
        Me.Thread.Start()
        Me.m_Timer.Interval = 100
        Me.m_Timer.Start()

    End Sub

    Private Sub UpdateRefreshDate()
        Me.m_dtLastPageRefresh = Now()
        Try

            Dim Current As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\ESC", True)
            Current.SetValue("DashboardLoadDate", Me.m_dtLastPageRefresh)
            Current.Close()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub CompleteEventHandler()
        ' Stamping the time here means another load within 24 hours skips the download.
        Me.UpdateRefreshDate()
        Me.m_FinishedUpdating = True
    End Sub

    ''' <summary>
    ''' The date is not stamped on error, so the next LoadPage tries the download again.
    ''' </summary>
    Private Sub ErrorEventHandler(ByVal ErrorMessage As String)
        'If there is an error in downloading, we'll just load the local copy anyway
        Me.Initialize()
        Me.m_FinishedUpdating = True
    End Sub

    Private Sub m_Timer_Tick(sender As Object, e As EventArgs) Handles m_Timer.Tick
        ' The flag is set by either handler, so both success and error end with the local file
        ' shown.
        If Me.m_FinishedUpdating = True Then
            Me.m_Timer.Stop()
            Me.Initialize()
            Me.pnlLoading.Visible = False
            Me.web.Visible = True
            Me.web.BringToFront()
        End If
    End Sub

End Class
