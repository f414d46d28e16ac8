' Wraps a Windows Forms NotifyIcon to give callers tray visibility, a tooltip, a context menu and
' click forwarding. Menu picks come back through OnMenuSelection as the item's caption. Clicks and
' double-clicks come back as OnClick and DoubleOnClick, with this wrapper as sender. Animation
' runs on its own thread, which steps through the optional icon array and then puts back the main
' icon. Animate starts that thread and StopAnimate aborts it, and both check the shared
' m_bAnimating flag.
Imports System.Threading

Public Class SystemTrayNotifyIcon
  'notify icon
  Private WithEvents m_objNotifyIcon As New NotifyIcon
  Private m_objBaseMenu As ContextMenu = Nothing
  Private m_arrayIcon() As Icon
  Private m_iconMain As Icon
  Private m_iIconCounter As Integer = 0
  Private m_bIconsLoaded As Boolean = False
  ''' <summary>
  ''' Delay between frames in milliseconds, passed straight to Thread.Sleep, so 500 shows each icon
  ''' for half a second.
  ''' </summary>
  Private m_iAnimateTime As Integer = 500
  Private m_bAnimating As Boolean = False
  ''' <summary>
  ''' Full passes allowed before the animation stops on its own: the loop exits when the pass count
  ''' exceeds this, so 20 gives 21 complete cycles.
  ''' </summary>
  Private m_iAnimateCount As Integer = 20
  Private m_thdAnimationThread As Thread = Nothing

  Public Event OnMenuSelection As MenuSelection
  Public Event OnClick As Click
  Public Event DoubleOnClick As Click

#Region "Public properties"
  Public Delegate Sub MenuSelection(ByVal sender As Object, ByVal szSelection As String)
  Public Delegate Sub DoubleClick(ByVal sender As Object)
  Public Delegate Sub Click(ByVal sender As Object)

  Public Property Visibile() As Boolean
    Get
      Return m_objNotifyIcon.Visible
    End Get
    Set(ByVal value As Boolean)
      m_objNotifyIcon.Visible = value
    End Set
  End Property

  Public Property AnimateTime() As Integer
    Get
      Return m_iAnimateTime
    End Get
    Set(ByVal value As Integer)
      m_iAnimateTime = value
    End Set
  End Property

  Public ReadOnly Property Animating() As Boolean
    Get
      Return m_bAnimating
    End Get
  End Property
#End Region
#Region "Public methods"
  Public Sub New(ByVal visible As Boolean, ByVal toolTip As String, ByVal icon As Icon, Optional ByVal iconarray() As Icon = Nothing)
    m_objNotifyIcon.Visible = visible
    m_iconMain = icon
    m_objNotifyIcon.Icon = m_iconMain
    m_objNotifyIcon.Text = toolTip
    If Not iconarray Is Nothing Then
      m_bIconsLoaded = True
      m_iIconCounter = 0
      m_arrayIcon = iconarray
    End If
  End Sub

  Public Sub Dispose()
    If Not m_objBaseMenu Is Nothing Then
      m_objBaseMenu.Dispose()
    End If
    m_objNotifyIcon.Dispose()
  End Sub

  Public Sub AddContextMenuOption(ByVal szPrompt As String)
    ' The menu is created by the first call and attached to the icon, so a tray icon with no
    ' options added shows no menu.
    If m_objBaseMenu Is Nothing Then
      m_objBaseMenu = New ContextMenu
      m_objNotifyIcon.ContextMenu = m_objBaseMenu
    End If

    ' Every item shares one handler, which tells items apart only by caption, so two options with
    ' the same prompt cannot be told apart.
    m_objBaseMenu.MenuItems.Add(New System.Windows.Forms.MenuItem(szPrompt, New EventHandler(AddressOf DefaultMenuHandler)))
  End Sub

  Private Sub DefaultMenuHandler(ByVal sender As Object, ByVal e As EventArgs)
    ' sender is the clicked MenuItem, read late-bound for its caption.
    RaiseEvent OnMenuSelection(Me, CStr(sender.Text))
  End Sub

  Public Sub StopAnimate()
    ' Does nothing unless an animation is marked running and its thread is still recorded.
    If Not m_bAnimating Or m_thdAnimationThread Is Nothing Then
      Exit Sub

    End If
    m_thdAnimationThread.Abort()
    m_thdAnimationThread = Nothing
    m_objNotifyIcon.Icon = m_iconMain
    m_bAnimating = False
  End Sub

  Public Sub Animate()
    If m_bAnimating Then
      Exit Sub

    Else
      ' The running flag is set by the thread itself once it starts executing, not here.
      m_thdAnimationThread = New Thread(AddressOf AnimateThread)
      m_thdAnimationThread.Priority = ThreadPriority.Normal
      m_thdAnimationThread.Start()
    End If
  End Sub

  Private Sub AnimateThread()
    Dim iCount As Integer = 0
    m_bAnimating = True
    While True
      Try
        ' The frames come from the array passed to the constructor.
        m_objNotifyIcon.Icon = m_arrayIcon(m_iIconCounter)
        m_iIconCounter += 1
        ' With four icons, index 3 is shown, then the counter wraps to 0 and one full pass is
        ' counted.
        If m_iIconCounter = m_arrayIcon.Length Then
          m_iIconCounter = 0
          iCount += 1
          If iCount > m_iAnimateCount Then
            Exit While

          End If
        End If
        Thread.Sleep(m_iAnimateTime)
      Catch ex As Exception
        Exit Sub

      End Try
    End While
    ' Reached only when the pass limit is hit, so the tray goes back to the main icon.
    m_objNotifyIcon.Icon = m_iconMain
    m_bAnimating = False
  End Sub
#End Region
#Region "Events"
  Private Sub m_objNotifyIcon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_objNotifyIcon.Click
    RaiseEvent OnClick(Me)
  End Sub
  Private Sub m_objNotifyIcon_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_objNotifyIcon.DoubleClick
    RaiseEvent DoubleOnClick(Me)
  End Sub
#End Region

End Class
