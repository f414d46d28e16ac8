<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWordProcessor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("ViewMode")
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Main")
        Dim PopupMenuTool10 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim PopupMenuTool11 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Edit")
        Dim PopupMenuTool12 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("View")
        Dim PopupMenuTool13 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Format")
        Dim PopupMenuTool14 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("HelpMenu")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim ButtonTool68 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool69 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PageSetup")
        Dim ButtonTool70 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Preview")
        Dim ButtonTool71 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CreatePocket3DSum")
        Dim ButtonTool72 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Prev1")
        Dim ButtonTool73 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Prev2")
        Dim ButtonTool74 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Prev3")
        Dim ButtonTool75 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Prev4")
        Dim ButtonTool76 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim PopupMenuTool9 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Edit")
        Dim ButtonTool77 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cut")
        Dim ButtonTool78 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Copy")
        Dim ButtonTool79 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Paste")
        Dim PopupMenuTool8 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("View")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("ViewNormal", "ViewMode")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("ViewPrintLayout", "ViewMode")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("DisplayControlCodes", "")
        Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Format")
        Dim ButtonTool80 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FormatParagraph")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Paragraph border")
        Dim ButtonTool81 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FormatTable")
        Dim PopupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("HelpMenu")
        Dim ButtonTool82 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PageSetup")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Preview")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CreatePocket3DSum")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Prev1")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Prev2")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Prev3")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Prev4")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cut")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Copy")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Paste")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool14 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("ViewNormal", "ViewMode")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool15 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("ViewPrintLayout", "ViewMode")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FormatParagraph")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FormatTable")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SpellCheckDocument")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("DisplayControlCodes", "")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Paragraph border")
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("BorderNone")
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("BorderSingle")
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("BorderDouble")
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("BorderNone")
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("BorderSingle")
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("BorderDouble")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWordProcessor))
        Me.tb = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmWordProcessor_Fill_Panel = New System.Windows.Forms.Panel
        Me.ctlWP = New ObnoFen.ctlWordProcessor
        Me._frmWordProcessor_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmWordProcessor_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmWordProcessor_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmWordProcessor_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.tb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmWordProcessor_Fill_Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'tb
        '
        Me.tb.DesignerFlags = 1
        Me.tb.DockWithinContainer = Me
        Me.tb.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.tb.LockToolbars = True
        OptionSet1.AllowAllUp = False
        Me.tb.OptionSets.Add(OptionSet1)
        Me.tb.ShowFullMenusDelay = 500
        Me.tb.Style = CType(7, Infragistics.Win.UltraWinToolbars.ToolbarStyle)
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.IsMainMenuBar = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool10, PopupMenuTool11, PopupMenuTool12, PopupMenuTool13, PopupMenuTool14})
        UltraToolbar1.Text = "Main"
        Me.tb.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        PopupMenuTool1.SharedPropsInternal.Caption = "&File"
        ButtonTool68.InstanceProps.IsFirstInGroup = True
        ButtonTool69.InstanceProps.IsFirstInGroup = True
        ButtonTool9.InstanceProps.IsFirstInGroup = True
        ButtonTool72.InstanceProps.IsFirstInGroup = True
        ButtonTool76.InstanceProps.IsFirstInGroup = True
        PopupMenuTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool68, ButtonTool69, ButtonTool70, ButtonTool71, ButtonTool9, ButtonTool72, ButtonTool73, ButtonTool74, ButtonTool75, ButtonTool76})
        PopupMenuTool9.SharedPropsInternal.Caption = "Edit"
        PopupMenuTool9.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool77, ButtonTool78, ButtonTool79})
        PopupMenuTool8.SharedPropsInternal.Caption = "View"
        StateButtonTool1.InstanceProps.IsFirstInGroup = True
        StateButtonTool3.InstanceProps.IsFirstInGroup = True
        StateButtonTool3.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayToolImage
        PopupMenuTool8.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool1, StateButtonTool2, StateButtonTool3})
        PopupMenuTool7.SharedPropsInternal.Caption = "Format"
        ButtonTool81.InstanceProps.IsFirstInGroup = True
        PopupMenuTool7.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool80, PopupMenuTool2, ButtonTool81})
        PopupMenuTool6.SharedPropsInternal.Caption = "&Help"
        PopupMenuTool6.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool82})
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        ButtonTool2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance1
        ButtonTool2.SharedPropsInternal.Caption = "Save and Exit"
        ButtonTool2.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool7.SharedPropsInternal.Caption = "Page Setup..."
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool10.SharedPropsInternal.AppearancesSmall.Appearance = Appearance2
        ButtonTool10.SharedPropsInternal.Caption = "Print Pre&view"
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool17.SharedPropsInternal.AppearancesSmall.Appearance = Appearance3
        ButtonTool17.SharedPropsInternal.Caption = "&Print"
        ButtonTool17.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        ButtonTool28.SharedPropsInternal.Caption = "Create Pocket3D Summary from Document"
        ButtonTool28.SharedPropsInternal.Visible = False
        ButtonTool29.SharedPropsInternal.Caption = "Prev1"
        ButtonTool31.SharedPropsInternal.Caption = "Prev2"
        ButtonTool32.SharedPropsInternal.Caption = "Prev3"
        ButtonTool33.SharedPropsInternal.Caption = "Prev4"
        ButtonTool34.SharedPropsInternal.Caption = "&Close"
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool35.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
        ButtonTool35.SharedPropsInternal.Caption = "Cut"
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool36.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5
        ButtonTool36.SharedPropsInternal.Caption = "Copy"
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool37.SharedPropsInternal.AppearancesSmall.Appearance = Appearance6
        ButtonTool37.SharedPropsInternal.Caption = "Paste"
        StateButtonTool14.OptionSetKey = "ViewMode"
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        StateButtonTool14.SharedPropsInternal.AppearancesSmall.Appearance = Appearance7
        StateButtonTool14.SharedPropsInternal.Caption = "Normal"
        StateButtonTool15.OptionSetKey = "ViewMode"
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        StateButtonTool15.SharedPropsInternal.AppearancesSmall.Appearance = Appearance8
        StateButtonTool15.SharedPropsInternal.Caption = "Print Layout"
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool38.SharedPropsInternal.AppearancesSmall.Appearance = Appearance9
        ButtonTool38.SharedPropsInternal.Caption = "Paragraph..."
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool39.SharedPropsInternal.AppearancesSmall.Appearance = Appearance10
        ButtonTool39.SharedPropsInternal.Caption = "Table"
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool41.SharedPropsInternal.AppearancesSmall.Appearance = Appearance11
        ButtonTool41.SharedPropsInternal.Caption = "Entire document"
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool42.SharedPropsInternal.AppearancesSmall.Appearance = Appearance12
        ButtonTool42.SharedPropsInternal.Caption = "Help Topics"
        ButtonTool42.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.F1
        StateButtonTool4.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayToolImage
        StateButtonTool4.SharedPropsInternal.Caption = "Display control codes"
        PopupMenuTool4.SharedPropsInternal.Caption = "Paragraph border"
        PopupMenuTool4.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool43, ButtonTool44, ButtonTool45})
        ButtonTool46.SharedPropsInternal.Caption = "None"
        ButtonTool47.SharedPropsInternal.Caption = "Single"
        ButtonTool48.SharedPropsInternal.Caption = "Double"
        Me.tb.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1, PopupMenuTool9, PopupMenuTool8, PopupMenuTool7, PopupMenuTool6, ButtonTool2, ButtonTool7, ButtonTool10, ButtonTool17, ButtonTool28, ButtonTool29, ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool34, ButtonTool35, ButtonTool36, ButtonTool37, StateButtonTool14, StateButtonTool15, ButtonTool38, ButtonTool39, ButtonTool41, ButtonTool42, StateButtonTool4, PopupMenuTool4, ButtonTool46, ButtonTool47, ButtonTool48})
        '
        'frmWordProcessor_Fill_Panel
        '
        Me.frmWordProcessor_Fill_Panel.Controls.Add(Me.ctlWP)
        Me.frmWordProcessor_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmWordProcessor_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmWordProcessor_Fill_Panel.Location = New System.Drawing.Point(0, 21)
        Me.frmWordProcessor_Fill_Panel.Name = "frmWordProcessor_Fill_Panel"
        Me.frmWordProcessor_Fill_Panel.Size = New System.Drawing.Size(598, 390)
        Me.frmWordProcessor_Fill_Panel.TabIndex = 0
        '
        'ctlWP
        '
        Me.ctlWP.Busy = False
        Me.ctlWP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlWP.DocumentChanged = True
        Me.ctlWP.DocumentPackagedAsResource = Nothing
        Me.ctlWP.Filename = ""
        Me.ctlWP.Location = New System.Drawing.Point(0, 0)
        Me.ctlWP.Name = "ctlWP"
        Me.ctlWP.RTF = resources.GetString("ctlWP.RTF")
        Me.ctlWP.SelectedRTF = resources.GetString("ctlWP.SelectedRTF")
        Me.ctlWP.Size = New System.Drawing.Size(598, 390)
        Me.ctlWP.TabIndex = 0
        '
        '_frmWordProcessor_Toolbars_Dock_Area_Left
        '
        Me._frmWordProcessor_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmWordProcessor_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmWordProcessor_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmWordProcessor_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmWordProcessor_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 21)
        Me._frmWordProcessor_Toolbars_Dock_Area_Left.Name = "_frmWordProcessor_Toolbars_Dock_Area_Left"
        Me._frmWordProcessor_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 390)
        Me._frmWordProcessor_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tb
        '
        '_frmWordProcessor_Toolbars_Dock_Area_Right
        '
        Me._frmWordProcessor_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmWordProcessor_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmWordProcessor_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmWordProcessor_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmWordProcessor_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(598, 21)
        Me._frmWordProcessor_Toolbars_Dock_Area_Right.Name = "_frmWordProcessor_Toolbars_Dock_Area_Right"
        Me._frmWordProcessor_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 390)
        Me._frmWordProcessor_Toolbars_Dock_Area_Right.ToolbarsManager = Me.tb
        '
        '_frmWordProcessor_Toolbars_Dock_Area_Top
        '
        Me._frmWordProcessor_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmWordProcessor_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmWordProcessor_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmWordProcessor_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmWordProcessor_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmWordProcessor_Toolbars_Dock_Area_Top.Name = "_frmWordProcessor_Toolbars_Dock_Area_Top"
        Me._frmWordProcessor_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(598, 21)
        Me._frmWordProcessor_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tb
        '
        '_frmWordProcessor_Toolbars_Dock_Area_Bottom
        '
        Me._frmWordProcessor_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmWordProcessor_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmWordProcessor_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmWordProcessor_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmWordProcessor_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 411)
        Me._frmWordProcessor_Toolbars_Dock_Area_Bottom.Name = "_frmWordProcessor_Toolbars_Dock_Area_Bottom"
        Me._frmWordProcessor_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(598, 0)
        Me._frmWordProcessor_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.tb
        '
        'frmWordProcessor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(598, 411)
        Me.Controls.Add(Me.frmWordProcessor_Fill_Panel)
        Me.Controls.Add(Me._frmWordProcessor_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmWordProcessor_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmWordProcessor_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmWordProcessor_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmWordProcessor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Word Processor"
        CType(Me.tb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmWordProcessor_Fill_Panel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tb As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmWordProcessor_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmWordProcessor_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmWordProcessor_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmWordProcessor_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmWordProcessor_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents ctlWP As ObnoFen.ctlWordProcessor
End Class
