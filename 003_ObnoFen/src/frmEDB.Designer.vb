<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEDB
    Inherits ObnoFen.clsFormBase

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DateTimeIncrement3 As Infragistics.Shared.DateTimeIncrement = New Infragistics.Shared.DateTimeIncrement()
        Dim PriorityClass3 As ObnoFen.PriorityClass = New ObnoFen.PriorityClass()
        Dim StatusClass3 As ObnoFen.Status = New ObnoFen.Status()
        Dim TechClass3 As ObnoFen.TechClass = New ObnoFen.TechClass()
        Dim OptionSet4 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Transparent")
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Draw Tool")
        Dim OptionSet2 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("View style")
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim ControlContainerTool37 As Infragistics.Win.UltraWinToolbars.ControlContainerTool = New Infragistics.Win.UltraWinToolbars.ControlContainerTool("Display Date")
        Dim LabelTool40 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("spacer")
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Add")
        Dim StateButtonTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("DISPATCHBOARD", "View style")
        Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("WEEK", "View style")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("MONTH", "View style")
        Dim PopupMenuTool18 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Activities")
        Dim LabelTool44 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("lblBoard")
        Dim ComboBoxTool1 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("EDBSCREENS")
        Dim ComboBoxTool2 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("EDBFILTERMODE")
        Dim LabelTool46 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("lblFind")
        Dim TextBoxTool4 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("SEARCHTEXT")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MAGNIFY")
        Dim ButtonTool59 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HELP")
        Dim ButtonTool62 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EXIT")
        Dim ButtonTool71 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HELP")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool72 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EXIT")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool73 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PRINT")
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool74 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EMAIL")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool75 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("QUALIFICATION")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim LabelTool41 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("lblBoard")
        Dim ComboBoxTool3 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("EDBSCREENS")
        Dim ValueList3 As Infragistics.Win.ValueList = New Infragistics.Win.ValueList(0)
        Dim ComboBoxTool4 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("EDBFILTERMODE")
        Dim ValueList4 As Infragistics.Win.ValueList = New Infragistics.Win.ValueList(0)
        Dim ButtonTool76 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("OPTIONS")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool77 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("REFRESH")
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim LabelTool59 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("lblFind")
        Dim TextBoxTool5 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("SEARCHTEXT")
        Dim ButtonTool78 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MAGNIFY")
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool7 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("DISPATCHBOARD", "View style")
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool8 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("WEEK", "View style")
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool9 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("MONTH", "View style")
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool19 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Activities")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool79 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PRINT")
        Dim ButtonTool80 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EMAIL")
        Dim ButtonTool81 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("QUALIFICATION")
        Dim ButtonTool82 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CUSTOMER")
        Dim ButtonTool69 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("OPTIONS")
        Dim ButtonTool70 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("REFRESH")
        Dim ButtonTool60 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CUSTOMER")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ControlContainerTool1 As Infragistics.Win.UltraWinToolbars.ControlContainerTool = New Infragistics.Win.UltraWinToolbars.ControlContainerTool("Display Date")
        Dim LabelTool1 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("Date")
        Dim LabelTool2 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("spacer")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Add")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEDB))
        Me.frmEDB_Fill_Panel = New System.Windows.Forms.Panel()
        Me.splitEDBVert = New System.Windows.Forms.SplitContainer()
        Me.CurrentDate = New ObnoFen.ctlDateEditor()
        Me.objEDB = New ObnoFen.DispatchBoards()
        Me.picDetails = New System.Windows.Forms.Panel()
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.EDBDetails = New MivaRo.ctlEDBDetails()
        Me._frmEDB_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.tb = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmEDB_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmEDB_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmEDB_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.tt = New System.Windows.Forms.ToolTip(Me.components)
        Me.Activities = New ObnoFen.ActivitiesToolbar(Me.components)
        Me.frmEDB_Fill_Panel.SuspendLayout()
        CType(Me.splitEDBVert, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitEDBVert.Panel1.SuspendLayout()
        Me.splitEDBVert.Panel2.SuspendLayout()
        Me.splitEDBVert.SuspendLayout()
        CType(Me.CurrentDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.picDetails.SuspendLayout()
        CType(Me.tb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frmEDB_Fill_Panel
        '
        Me.frmEDB_Fill_Panel.Controls.Add(Me.splitEDBVert)
        Me.frmEDB_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmEDB_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmEDB_Fill_Panel.Location = New System.Drawing.Point(0, 26)
        Me.frmEDB_Fill_Panel.Name = "frmEDB_Fill_Panel"
        Me.frmEDB_Fill_Panel.Size = New System.Drawing.Size(1316, 420)
        Me.frmEDB_Fill_Panel.TabIndex = 0
        '
        'splitEDBVert
        '
        Me.splitEDBVert.BackColor = System.Drawing.Color.FromArgb(CType(CType(186, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.splitEDBVert.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitEDBVert.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.splitEDBVert.Location = New System.Drawing.Point(0, 0)
        Me.splitEDBVert.Name = "splitEDBVert"
        '
        'splitEDBVert.Panel1
        '
        Me.splitEDBVert.Panel1.Controls.Add(Me.CurrentDate)
        Me.splitEDBVert.Panel1.Controls.Add(Me.objEDB)
        Me.splitEDBVert.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        '
        'splitEDBVert.Panel2
        '
        Me.splitEDBVert.Panel2.Controls.Add(Me.picDetails)
        Me.splitEDBVert.Panel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.splitEDBVert.Panel2MinSize = 100
        Me.splitEDBVert.Size = New System.Drawing.Size(1316, 420)
        Me.splitEDBVert.SplitterDistance = 828
        Me.splitEDBVert.SplitterWidth = 8
        Me.splitEDBVert.TabIndex = 0
        Me.splitEDBVert.TabStop = False
        '
        'CurrentDate
        '
        Me.CurrentDate.AutoFillDate = CType(1, Infragistics.Win.UltraWinMaskedEdit.AutoFillDate)
        Me.CurrentDate.GridObject = Nothing
        Me.CurrentDate.Location = New System.Drawing.Point(154, 6)
        Me.CurrentDate.MaskInput = ""
        Me.CurrentDate.Name = "CurrentDate"
        Me.CurrentDate.Nullable = False
        Me.CurrentDate.Size = New System.Drawing.Size(110, 21)
        DateTimeIncrement3.Days = 1
        Me.CurrentDate.SpinIncrement = DateTimeIncrement3
        Me.CurrentDate.SpinWrap = True
        Me.CurrentDate.TabIndex = 0
        Me.CurrentDate.TabStop = False
        '
        'objEDB
        '
        Me.objEDB.AutoLoadOnHighlight = False
        Me.objEDB.CurrentDate = New Date(2010, 8, 18, 0, 0, 0, 0)
        Me.objEDB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.objEDB.DoubleClickBehavior = ObnoFen.DispatchBoards.eDoubleClickBehavior.eZoom
        Me.objEDB.HorizontalSplit = 136
        Me.objEDB.IncrementSize = 0
        Me.objEDB.Location = New System.Drawing.Point(0, 0)
        Me.objEDB.Name = "objEDB"
        Me.objEDB.Priority = PriorityClass3
        Me.objEDB.ScheduleFromTime = "6:00 AM"
        Me.objEDB.ScheduleIncrement = 0
        Me.objEDB.ScheduleToTime = "6:00 PM"
        Me.objEDB.Size = New System.Drawing.Size(828, 420)
        StatusClass3.Selected = 0
        Me.objEDB.Status = StatusClass3
        Me.objEDB.TabIndex = 0
        Me.objEDB.Techs = TechClass3
        Me.objEDB.WeeklyEndDate = New Date(CType(0, Long))
        '
        'picDetails
        '
        Me.picDetails.BackColor = System.Drawing.SystemColors.Control
        Me.picDetails.Controls.Add(Me.ElementHost1)
        Me.picDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picDetails.Location = New System.Drawing.Point(0, 0)
        Me.picDetails.Name = "picDetails"
        Me.picDetails.Size = New System.Drawing.Size(480, 420)
        Me.picDetails.TabIndex = 1
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost1.Location = New System.Drawing.Point(0, 0)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(480, 420)
        Me.ElementHost1.TabIndex = 0
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Me.EDBDetails
        '
        '_frmEDB_Toolbars_Dock_Area_Left
        '
        Me._frmEDB_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmEDB_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmEDB_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmEDB_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmEDB_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 26)
        Me._frmEDB_Toolbars_Dock_Area_Left.Name = "_frmEDB_Toolbars_Dock_Area_Left"
        Me._frmEDB_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 420)
        Me._frmEDB_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tb
        '
        'tb
        '
        Me.tb.DesignerFlags = 1
        Me.tb.DockWithinContainer = Me
        Me.tb.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.tb.LockToolbars = True
        Me.tb.MdiMergeable = False
        OptionSet4.AllowAllUp = False
        OptionSet1.AllowAllUp = False
        OptionSet2.AllowAllUp = False
        Me.tb.OptionSets.Add(OptionSet4)
        Me.tb.OptionSets.Add(OptionSet1)
        Me.tb.OptionSets.Add(OptionSet2)
        Me.tb.ShowFullMenusDelay = 500
        Me.tb.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2010
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        ControlContainerTool37.ControlName = "CurrentDate"
        ControlContainerTool37.InstanceProps.Width = 110
        StateButtonTool5.InstanceProps.IsFirstInGroup = True
        PopupMenuTool18.InstanceProps.IsFirstInGroup = True
        LabelTool44.InstanceProps.IsFirstInGroup = True
        LabelTool46.InstanceProps.IsFirstInGroup = True
        ButtonTool59.InstanceProps.IsFirstInGroup = True
        ButtonTool62.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ControlContainerTool37, LabelTool40, ButtonTool48, StateButtonTool5, StateButtonTool6, StateButtonTool3, PopupMenuTool18, LabelTool44, ComboBoxTool1, ComboBoxTool2, LabelTool46, TextBoxTool4, ButtonTool51, ButtonTool59, ButtonTool62})
        UltraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "Standard"
        Me.tb.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance24.Image = CType(resources.GetObject("Appearance24.Image"), Object)
        ButtonTool71.SharedPropsInternal.AppearancesSmall.Appearance = Appearance24
        ButtonTool71.SharedPropsInternal.Caption = "Help"
        Appearance14.Image = My.Resources.Resources.Exit_16x16
        ButtonTool72.SharedPropsInternal.AppearancesSmall.Appearance = Appearance14
        ButtonTool72.SharedPropsInternal.Caption = "E&xit"
        ButtonTool72.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance28.Image = CType(resources.GetObject("Appearance28.Image"), Object)
        ButtonTool73.SharedPropsInternal.AppearancesSmall.Appearance = Appearance28
        ButtonTool73.SharedPropsInternal.Caption = "&Print"
        ButtonTool73.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance13.Image = My.Resources.Resources.XPEmailSend
        ButtonTool74.SharedPropsInternal.AppearancesSmall.Appearance = Appearance13
        ButtonTool74.SharedPropsInternal.Caption = "Email Tech"
        ButtonTool74.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance31.Image = CType(resources.GetObject("Appearance31.Image"), Object)
        ButtonTool75.SharedPropsInternal.AppearancesSmall.Appearance = Appearance31
        ButtonTool75.SharedPropsInternal.Caption = "Qualify"
        LabelTool41.SharedPropsInternal.Caption = "Board"
        ComboBoxTool3.SharedPropsInternal.Caption = "EDBScreens"
        ComboBoxTool3.ValueList = ValueList3
        ComboBoxTool4.MaxLength = 50
        ComboBoxTool4.SharedPropsInternal.Caption = "EDBFilterMode"
        ComboBoxTool4.SharedPropsInternal.Width = 60
        ComboBoxTool4.ValueList = ValueList4
        Appearance17.Image = My.Resources.Resources.XP_Tools
        ButtonTool76.SharedPropsInternal.AppearancesSmall.Appearance = Appearance17
        ButtonTool76.SharedPropsInternal.Caption = "Options"
        Appearance34.Image = CType(resources.GetObject("Appearance34.Image"), Object)
        ButtonTool77.SharedPropsInternal.AppearancesSmall.Appearance = Appearance34
        ButtonTool77.SharedPropsInternal.Caption = "Refresh"
        ButtonTool77.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool77.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.F5
        LabelTool59.SharedPropsInternal.Caption = "Find"
        TextBoxTool5.SharedPropsInternal.Caption = "Find"
        Appearance35.Image = CType(resources.GetObject("Appearance35.Image"), Object)
        ButtonTool78.SharedPropsInternal.AppearancesSmall.Appearance = Appearance35
        ButtonTool78.SharedPropsInternal.Caption = "Find"
        StateButtonTool7.OptionSetKey = "View style"
        Appearance36.Image = CType(resources.GetObject("Appearance36.Image"), Object)
        StateButtonTool7.SharedPropsInternal.AppearancesSmall.Appearance = Appearance36
        StateButtonTool7.SharedPropsInternal.Caption = "Dispatch view"
        StateButtonTool7.SharedPropsInternal.Category = "ViewStyle"
        StateButtonTool8.OptionSetKey = "View style"
        Appearance37.Image = CType(resources.GetObject("Appearance37.Image"), Object)
        StateButtonTool8.SharedPropsInternal.AppearancesSmall.Appearance = Appearance37
        StateButtonTool8.SharedPropsInternal.Caption = "Week view"
        StateButtonTool8.SharedPropsInternal.Category = "ViewStyle"
        StateButtonTool9.OptionSetKey = "View style"
        Appearance38.Image = CType(resources.GetObject("Appearance38.Image"), Object)
        StateButtonTool9.SharedPropsInternal.AppearancesSmall.Appearance = Appearance38
        StateButtonTool9.SharedPropsInternal.Caption = "Month view"
        StateButtonTool9.SharedPropsInternal.Category = "ViewStyle"
        Appearance20.Image = My.Resources.Resources.XP_Activity
        PopupMenuTool19.SharedPropsInternal.AppearancesSmall.Appearance = Appearance20
        PopupMenuTool19.SharedPropsInternal.Caption = "Activiti&es"
        PopupMenuTool19.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool69.InstanceProps.IsFirstInGroup = True
        PopupMenuTool19.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool79, ButtonTool80, ButtonTool81, ButtonTool82, ButtonTool69, ButtonTool70})
        Appearance5.Image = My.Resources.Resources.XP_Customer
        ButtonTool60.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5
        ButtonTool60.SharedPropsInternal.Caption = "Edit Customer Information"
        ButtonTool60.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ControlContainerTool1.ControlName = "CurrentDate"
        ControlContainerTool1.SharedPropsInternal.Caption = "Display Date"
        ControlContainerTool1.SharedPropsInternal.Width = 110
        LabelTool1.SharedPropsInternal.Caption = "Date"
        LabelTool2.SharedPropsInternal.Caption = " "
        LabelTool2.SharedPropsInternal.MaxWidth = 2
        LabelTool2.SharedPropsInternal.Width = 2
        Appearance1.Image = My.Resources.Resources.XP_Add
        ButtonTool3.SharedPropsInternal.AppearancesSmall.Appearance = Appearance1
        ButtonTool3.SharedPropsInternal.Caption = "Add"
        ButtonTool3.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool3.SharedPropsInternal.ToolTipText = "Add a New Dispatch"
        Me.tb.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool71, ButtonTool72, ButtonTool73, ButtonTool74, ButtonTool75, LabelTool41, ComboBoxTool3, ComboBoxTool4, ButtonTool76, ButtonTool77, LabelTool59, TextBoxTool5, ButtonTool78, StateButtonTool7, StateButtonTool8, StateButtonTool9, PopupMenuTool19, ButtonTool60, ControlContainerTool1, LabelTool1, LabelTool2, ButtonTool3})
        '
        '_frmEDB_Toolbars_Dock_Area_Right
        '
        Me._frmEDB_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmEDB_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmEDB_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmEDB_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmEDB_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1316, 26)
        Me._frmEDB_Toolbars_Dock_Area_Right.Name = "_frmEDB_Toolbars_Dock_Area_Right"
        Me._frmEDB_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 420)
        Me._frmEDB_Toolbars_Dock_Area_Right.ToolbarsManager = Me.tb
        '
        '_frmEDB_Toolbars_Dock_Area_Top
        '
        Me._frmEDB_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmEDB_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmEDB_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmEDB_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmEDB_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmEDB_Toolbars_Dock_Area_Top.Name = "_frmEDB_Toolbars_Dock_Area_Top"
        Me._frmEDB_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1316, 26)
        Me._frmEDB_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tb
        '
        '_frmEDB_Toolbars_Dock_Area_Bottom
        '
        Me._frmEDB_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmEDB_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmEDB_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmEDB_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmEDB_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 446)
        Me._frmEDB_Toolbars_Dock_Area_Bottom.Name = "_frmEDB_Toolbars_Dock_Area_Bottom"
        Me._frmEDB_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1316, 0)
        Me._frmEDB_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.tb
        '
        'Activities
        '
        Me.Activities.Toolbar = Me.tb
        '
        'frmEDB
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1316, 446)
        Me.Controls.Add(Me.frmEDB_Fill_Panel)
        Me.Controls.Add(Me._frmEDB_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmEDB_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmEDB_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmEDB_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEDB"
        Me.Text = "EDB"
        Me.frmEDB_Fill_Panel.ResumeLayout(False)
        Me.splitEDBVert.Panel1.ResumeLayout(False)
        Me.splitEDBVert.Panel1.PerformLayout()
        Me.splitEDBVert.Panel2.ResumeLayout(False)
        CType(Me.splitEDBVert, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitEDBVert.ResumeLayout(False)
        CType(Me.CurrentDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.picDetails.ResumeLayout(False)
        CType(Me.tb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tb As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmEDB_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmEDB_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmEDB_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmEDB_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmEDB_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents tt As System.Windows.Forms.ToolTip
    Friend WithEvents Activities As ObnoFen.ActivitiesToolbar
    Friend WithEvents splitEDBVert As System.Windows.Forms.SplitContainer
    Friend WithEvents objEDB As ObnoFen.DispatchBoards
    Friend WithEvents picDetails As System.Windows.Forms.Panel
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend EDBDetails As MivaRo.ctlEDBDetails
    Friend WithEvents CurrentDate As ObnoFen.ctlDateEditor

End Class
