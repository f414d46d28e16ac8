''' <summary>
''' Shows a loading overlay while a background thread loads the panel's data, then hands control
''' back to the UI thread once loading ends. Initialize hides the contents, starts a 60 ms Windows
''' Forms timer and launches LoadThread on a below-normal priority thread. LoadComplete, called from
''' that thread, sets a shared completion flag. The timer polls the flag on the UI thread and calls
''' ThreadComplete. Subclasses override the hooks, and they report drill-downs and errors through
''' DoDrillDown and ErrorReport.
''' </summary>
Public Class DashboardPanel

    ''' <summary>
    ''' Wraps the flag in a reference type so that SyncLock can lock on it, because a Boolean value
    ''' cannot be locked.
    ''' </summary>
    Private Class BooleanObj
        Private m_Bool As Boolean = False

        Public Sub New(ByVal Value As String)
            m_Bool = CBool(Value)
        End Sub

        Public Property Value() As Boolean
            Get
                Return m_Bool
            End Get
            Set(ByVal Value As Boolean)
                m_Bool = Value
            End Set
        End Property
    End Class

    Public Delegate Sub CallBackDelegate()

    Private m_objThread As System.Threading.Thread = Nothing
    Private WithEvents m_objTimer As System.Windows.Forms.Timer = Nothing
    ''' <summary>
    ''' The worker thread writes this flag in LoadComplete and the timer reads it, so every access
    ''' takes a lock on this object.
    ''' </summary>
    Private m_DoneLoading As New BooleanObj(False)

    Protected m_objProperties As RENBEDORProperties = Nothing
    Protected m_objCompany As WelnoRix = Nothing
    Protected m_szLogonName As String = ""
    Protected m_dtLogonDate As DateTime = Now

    Public Event DrillDown(ByVal szDrillDown As String)
    Public Event PanelError(ByVal szPanel As String, ByVal szError As String)

    Public Sub SetProperties(ByVal objProp As RENBEDORProperties)
        m_objProperties = objProp
    End Sub

    Public Sub SetCompany(ByVal objCompany As WelnoRix)
        m_objCompany = objCompany
    End Sub

    Public Sub SetLogonName(ByVal szLogonName As String)
        m_szLogonName = szLogonName
    End Sub

    Public Sub SetLogonDate(ByVal dtLogonDate As DateTime)
        m_dtLogonDate = dtLogonDate
    End Sub

    Public Property RefreshVisible() As Boolean
        Get
            Return Me.ControlTop.RefreshVisible
        End Get
        Set(ByVal value As Boolean)
            Me.ControlTop.RefreshVisible = value
        End Set
    End Property

    Public Sub Initialize()

        Me.pnlLoading.Dock = DockStyle.Fill

        SyncLock (m_DoneLoading)
            m_DoneLoading.Value = False
        End SyncLock

        ' Assigning the WithEvents field connects the new timer to m_Timer_Tick, so each run gets
        ' a fresh timer and handler.
        m_objTimer = New System.Windows.Forms.Timer
        m_objTimer.Interval = 60
        m_objTimer.Start()

        HideContents()

        Call BeforeThreadStart()
        m_objThread = New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf LoadThread))

        m_objThread.Name = Caption
        m_objThread.Priority = Threading.ThreadPriority.BelowNormal
        m_objThread.Start()

    End Sub

    Protected Overridable Sub BeforeThreadStart()
    End Sub

    Protected Overridable Sub HideContents()
    End Sub

    ''' <summary>
    ''' Overrides run on the worker thread and must end by calling LoadComplete; otherwise the flag
    ''' stays False and ThreadComplete never runs.
    ''' </summary>
    Protected Overridable Sub LoadThread()
        LoadComplete()
    End Sub

    ''' <summary>
    ''' Runs on the UI thread from the timer tick, so overrides may update controls.
    ''' </summary>
    Protected Overridable Sub ThreadComplete()
        Me.pnlLoading.Visible = False
    End Sub

    Protected Sub LoadComplete()

        ' Clearing the thread reference is what lets the Refresh button start another load.
        m_objThread = Nothing

        SyncLock (m_DoneLoading)
            m_DoneLoading.Value = True
        End SyncLock

    End Sub

    Public Property Caption() As String
        Get
            Return Me.ControlTop.Label
        End Get
        Set(ByVal value As String)
            Me.ControlTop.Label = value
        End Set
    End Property

    Private Sub m_Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_objTimer.Tick

        SyncLock (m_DoneLoading)

            If (m_DoneLoading.Value = True) Then

                m_objTimer.Stop()
                ThreadComplete()
                ' The timer is discarded after one completion; Initialize builds a new one for the
                ' next load.
                m_objTimer = Nothing

            End If

        End SyncLock

    End Sub

    Private Sub ControlTop_RefreshClick() Handles ControlTop.RefreshClick

        ' Clicks are ignored while a load is still in progress.
        If (m_objThread Is Nothing) Then

            Me.pnlLoading.Visible = True
            Initialize()

        End If

    End Sub

    Protected Sub DoDrillDown(ByVal szDrillDown As String)

        RaiseEvent DrillDown(szDrillDown)

    End Sub

    Protected Sub ErrorReport(ByVal szMessage As String)

        RaiseEvent PanelError(Me.Caption, szMessage)

    End Sub

End Class
