Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinToolTip
Imports Infragistics.Win
Imports Microsoft.Win32

''' <summary>
''' Mirrors the ButtonTools of the "Activities" popup menu onto the "Standard" toolbar. Each toolbar
''' keeps its own choices in HKCU\Software\RENBEDOR under "Activity " plus the toolbar name.
''' </summary>
Public Class ActivitiesToolbar
    Inherits System.ComponentModel.Component

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    Public Const CONFIGURE_ID As String = "Configure Activities Toolbar"

    Public Event CreateDefaults()
    ''' <summary>
    ''' Handlers may replace the default name, which is the DockWithinContainer control's name. This
    ''' name picks the registry value.
    ''' </summary>
    Public Event GetToolbarName(ByRef Value As String)

    Private m_TB As UltraToolbarsManager
    Private m_Activities As PopupMenuTool = Nothing
    Private m_ActivityIndex As Integer = 0
    Private m_Tools As New List(Of ActivityItem)
    Private WithEvents m_Timer As New Timer
    Private m_Tooltip As UltraToolTipManager

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        System.Diagnostics.Debug.Print("InitializeComponent")
    End Sub

    Private Function Name() As String
        Dim CTL As Control = m_TB.DockWithinContainer
        Dim sName As String = CTL.Name
        RaiseEvent GetToolbarName(sName)
        Return sName
    End Function

    ''' <summary>
    ''' Returns the live list, so changes made through it affect AddToToolbar and Save.
    ''' </summary>
    Public ReadOnly Property Items() As System.Collections.IList
        Get
            Return m_Tools
        End Get
    End Property

    Public Property Toolbar() As UltraToolbarsManager
        Get
            Return m_TB
        End Get
        Set(ByVal value As UltraToolbarsManager)
            m_TB = value
        End Set
    End Property

    ''' <summary>
    ''' This function will remove the activities from the toolbar
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RemoveFromToolbar()
        'Get the Standard toolbar on which we will remove existing activities
        Dim STD As UltraToolbar = m_TB.Toolbars("Standard")

        'Prepare to update the toolbar
        m_TB.BeginUpdate()
        For Each TI As ActivityItem In m_Tools
            'Look through the standard toolbar
            For Each T As ToolBase In STD.Tools
                'If we find one then remove it
                If TI.Tool.Key = T.Key Then STD.Tools.Remove(T)
            Next T
        Next
        m_TB.EndUpdate()
    End Sub

    ''' <summary>
    ''' This function will add the activities to the toolbar
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub AddToToolbar()
        'Get the Standard toolbar on which we will add the activities
        Dim STD As UltraToolbar = m_TB.Toolbars("Standard")

        'Remove the existing ones before adding back the ones that were selected by the user
        RemoveFromToolbar()

        'Starting position on the toolbar
        m_TB.BeginUpdate()
        ' Pinned tools go right after the Activities menu. For example, if the menu is at index 3,
        ' the first pinned tool lands at 4 and the next at 5.
        Dim iIdx As Integer = m_ActivityIndex + 1
        Dim bFirst As Boolean = True
        For Each TI As ActivityItem In m_Tools
            If TI.DisplayOnMain Then
                Try
                    Dim NT As ButtonTool = STD.Tools.InsertTool(iIdx, TI.Tool.Key)
                    ' Icon-only is used only when the tool has a small image, so a pinned button
                    ' always shows an image or its caption.
                    If TI.HasIcon And TI.DisplayIconOnly Then
                        NT.SharedProps.DisplayStyle = ToolDisplayStyle.ImageOnlyOnToolbars
                    Else
                        NT.SharedProps.DisplayStyle = ToolDisplayStyle.ImageAndText
                    End If
                    ' The first pinned tool starts a group, which sets it apart from the
                    ' Activities menu.
                    If bFirst Then
                        NT.CustomizedIsFirstInGroup = Infragistics.Win.DefaultableBoolean.True
                        bFirst = False
                    End If
                    ' The index moves only after a successful insert, so a tool that fails leaves
                    ' no gap.
                    iIdx += 1
                Catch ex As Exception

                End Try
            End If
        Next
        m_TB.EndUpdate()
    End Sub

    ''' <summary>
    ''' Returns True only when a stored value was found and every element parsed. A missing key, bad
    ''' XML, a missing element or a non-boolean value returns False. Saved keys with no matching
    ''' tool are ignored, and tools not in the XML keep their current flags.
    ''' </summary>
    Public Function Load() As Boolean
        Load = False

        Try
            Dim KEY As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\RENBEDOR", False)
            Dim sXML As String = KEY.GetValue("Activity " & Name(), "")
            KEY.Close()
            If Not String.IsNullOrEmpty(sXML) Then
                Dim ROOT As XElement = XElement.Parse(sXML)

                For Each A As XElement In ROOT.Elements()
                    Dim sKey As String = A.Elements("Key").Value()
                    For Each AI As ActivityItem In m_Tools
                        If AI.Tool.Key = sKey Then
                            ' Boolean.Parse accepts the "true"/"false" text that XElement writes
                            ' for Boolean content in Save.
                            AI.DisplayOnMain = Boolean.Parse(A.Elements("DisplayOnMain").Value)
                            AI.DisplayIconOnly = Boolean.Parse(A.Elements("IconOnly").Value)
                        End If
                    Next
                Next

                Load = True
            End If
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Every item is written, including unpinned ones, in the same layout Load reads. HasIcon is
    ''' not stored because InitializeToolbar recomputes it from the tool's image.
    ''' </summary>
    Public Sub Save()
        Dim ROOT As New XElement("Activities")

        For Each AI As ActivityItem In m_Tools
            Dim NE As New XElement("Activity", _
                                    New XElement("Key", AI.Tool.Key), _
                                    New XElement("DisplayOnMain", AI.DisplayOnMain), _
                                    New XElement("IconOnly", AI.DisplayIconOnly))
            ROOT.Add(NE)
        Next
        Dim KEY As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\RENBEDOR", True)
        KEY.SetValue("Activity " & Name(), ROOT.ToString())
        KEY.Close()
    End Sub

    ''' <summary>
    ''' Holds a flag in the registry to indicate whether or not the
    ''' configure activities toolbar configuration screen was displayed
    ''' to the user.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Property WasConfigureScreenDisplayed() As Boolean
        Get
            Try
                Dim KEY As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\RENBEDOR", False)
                ' A missing value gives Nothing, which converts to False. A missing key throws and
                ' also returns False.
                Dim bDisplayed As Boolean = KEY.GetValue("ActivityConfigureScreenDisplayed")
                KEY.Close()
                Return bDisplayed
            Catch ex As Exception
                Return False
            End Try
        End Get
        Set(ByVal value As Boolean)
            Try
                Dim KEY As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\RENBEDOR", True)
                If value Then
                    KEY.SetValue("ActivityConfigureScreenDisplayed", True)
                    KEY.Close()
                Else
                    KEY.DeleteValue("ActivityConfigureScreenDisplayed")
                End If
            Catch ex As Exception

            End Try
        End Set
    End Property

    Public Sub Configure()
        Dim CFG As New frmActivitiesConfigure()
        CFG.ActivitiesObject = Me
        ' The toolbar is rebuilt and saved only on OK. The displayed flag is set even on cancel.
        If CFG.ShowDialog() = Windows.Forms.DialogResult.OK Then
            AddToToolbar()

            'Save the list of its activities
            Save()
        End If

        'Save a flag in the registry so we don't display this screen again in the future
        WasConfigureScreenDisplayed = True
    End Sub

    Public Sub InitializeToolbar()
        Try
            If m_TB IsNot Nothing Then
                ' Cleared so a repeat call does not duplicate items.
                m_Tools.Clear()
                Dim TB As UltraToolbar = m_TB.Toolbars("Standard")

                For X As Integer = 0 To TB.Tools.Count - 1
                    Dim TL As ToolBase = TB.Tools(X)
                    ' Only the first "Activities" tool is used, and its index sets where pinned
                    ' tools are inserted.
                    If TL.Key = "Activities" Then
                        m_Activities = TL
                        m_ActivityIndex = X
                        For Each T As ToolBase In m_Activities.Tools
                            If TypeOf (T) Is ButtonTool Then
                                Dim NT As New ActivityItem
                                NT.Tool = T
                                If T.SharedProps.HasAppearancesSmall Then
                                    If T.SharedProps.AppearancesSmall.Appearance.Image IsNot Nothing Then
                                        NT.HasIcon = True
                                    End If
                                End If
                                m_Tools.Add(NT)
                            End If
                        Next
                        Exit For
                    End If
                Next

                ' The configure tool is added only after the scan above, so it never becomes an
                ' ActivityItem. It must be in the manager's Tools before AddTool can place it by
                ' key.
                Dim CONFIGURE_TOOL As ButtonTool = New ButtonTool(CONFIGURE_ID)
                CONFIGURE_TOOL.SharedProps.Caption = CONFIGURE_ID
                m_TB.Tools.Add(CONFIGURE_TOOL)

                'Add the configure tool to the toolbar on the popupmenutool itself
                Dim BT As ButtonTool = m_Activities.Tools.AddTool(CONFIGURE_ID)
                BT.CustomizedIsFirstInGroup = Infragistics.Win.DefaultableBoolean.True

                ' Load matches saved entries by key against m_Tools, so m_Tools must be filled
                ' first. CreateDefaults is raised only when nothing was loaded.
                If Not Load() Then
                    RaiseEvent CreateDefaults()
                End If

                AddToToolbar()

                'If the user hasn't already seen the configure screen we'll show the info tooltip
                If WasConfigureScreenDisplayed = False Then
                    ' The 1 ms Windows Forms timer fires on the UI thread after pending messages
                    ' are handled. By then the toolbar has been laid out and the menu bounds are
                    ' known.
                    m_Timer.Interval = 1
                    m_Timer.Start()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub m_Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_Timer.Tick
        m_Timer.Stop()

        DisplayTooltip()
    End Sub

    Private Sub DisplayTooltip()
        Dim R As Rectangle = m_Activities.Bounds

        ' A Top of 0 is taken as "not laid out yet". The tooltip is then skipped and the timer is
        ' not restarted.
        If R.Top <> 0 Then
            'Display a help tooltip on how to pin activities to the toolbar
            Dim p As New Point(R.X + (R.Width / 2), R.Y + (R.Height / 2))
            m_Tooltip = New UltraToolTipManager
            Dim ulttti As UltraToolTipInfo = _
                New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo("You may use the 'Configure Activities Toolbar' feature located " & vbCrLf & _
                    "within the Activities menu to display the activities you use the " & vbCrLf & _
                    "most directly on the toolbar.", ToolTipImage.Info, CONFIGURE_ID, Infragistics.Win.DefaultableBoolean.True)
            m_Tooltip.SetUltraToolTip(m_TB.DockWithinContainer, ulttti)
            ' 20000 ms keeps the tooltip up for 20 seconds.
            m_Tooltip.AutoPopDelay = 20000
            m_Tooltip.DisplayStyle = ToolTipDisplayStyle.WindowsXP
            m_Tooltip.ShowToolTip(m_TB.DockWithinContainer, p)
        End If
    End Sub

    <Serializable()> _
    Public Class ActivityItem
        ''' <summary>
        ''' Tool is left out of XmlSerializer output.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Tool As ButtonTool
        Public HasIcon As Boolean = False
        Public DisplayOnMain As Boolean = False
        Public DisplayIconOnly As Boolean = False
    End Class

End Class
