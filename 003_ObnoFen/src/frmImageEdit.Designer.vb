<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImageEdit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents pnl As System.Windows.Forms.Panel
    Friend WithEvents _frmImageEdit_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmImageEdit_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmImageEdit_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmImageEdit_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents pnlBrightness As System.Windows.Forms.Panel
    Friend WithEvents pnlBrightnessBar As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlBrightControl As System.Windows.Forms.Panel
    Friend WithEvents pnlBrightContainer As System.Windows.Forms.Panel
    Friend WithEvents pnlBrightCenter As System.Windows.Forms.Panel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Transparent")
        Dim OptionSet2 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Draw Tool")
        Dim UltraToolbar3 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim PopupColorPickerTool2 As Infragistics.Win.UltraWinToolbars.PopupColorPickerTool = New Infragistics.Win.UltraWinToolbars.PopupColorPickerTool("Color")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Transparent Level")
        Dim StateButtonTool40 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("ArrowUpLeft", "Draw Tool")
        Dim StateButtonTool41 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("ArrowUpRight", "Draw Tool")
        Dim StateButtonTool42 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("ArrowDownLeft", "Draw Tool")
        Dim StateButtonTool43 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("ArrowDownRight", "Draw Tool")
        Dim StateButtonTool44 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Circle", "Draw Tool")
        Dim StateButtonTool45 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Rectangle", "Draw Tool")
        Dim StateButtonTool46 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Fill Circle", "Draw Tool")
        Dim StateButtonTool47 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Fill Rectangle", "Draw Tool")
        Dim StateButtonTool48 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Crop", "Draw Tool")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim PopupControlContainerTool3 As Infragistics.Win.UltraWinToolbars.PopupControlContainerTool = New Infragistics.Win.UltraWinToolbars.PopupControlContainerTool("Brightness")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Rotate")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Flip Horizontal")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Flip Vertical")
        Dim PopupColorPickerTool1 As Infragistics.Win.UltraWinToolbars.PopupColorPickerTool = New Infragistics.Win.UltraWinToolbars.PopupColorPickerTool("Color")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmImageEdit))
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Transparent Level")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool49 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Solid", "Transparent")
        Dim StateButtonTool50 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("25% Transparent", "Transparent")
        Dim StateButtonTool51 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("40% Transparent", "Transparent")
        Dim StateButtonTool52 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("50% Transparent", "Transparent")
        Dim StateButtonTool53 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("75% Transparent", "Transparent")
        Dim PopupControlContainerTool2 As Infragistics.Win.UltraWinToolbars.PopupControlContainerTool = New Infragistics.Win.UltraWinToolbars.PopupControlContainerTool("Brightness")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Solid", "Transparent")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("25% Transparent", "Transparent")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("40% Transparent", "Transparent")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("50% Transparent", "Transparent")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("75% Transparent", "Transparent")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool7 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("ArrowUpLeft", "Draw Tool")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool8 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("ArrowUpRight", "Draw Tool")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool9 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("ArrowDownLeft", "Draw Tool")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool10 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("ArrowDownRight", "Draw Tool")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool11 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Circle", "Draw Tool")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool12 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Rectangle", "Draw Tool")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool13 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Fill Circle", "Draw Tool")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool14 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Fill Rectangle", "Draw Tool")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Rotate")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Flip Horizontal")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Flip Vertical")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Crop", "Draw Tool")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.pnlBrightness = New System.Windows.Forms.Panel()
        Me.pnlBrightContainer = New System.Windows.Forms.Panel()
        Me.pnlBrightControl = New System.Windows.Forms.Panel()
        Me.pnlBrightnessBar = New System.Windows.Forms.Panel()
        Me.pnlBrightCenter = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnl = New System.Windows.Forms.Panel()
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmImageEdit_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmImageEdit_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmImageEdit_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmImageEdit_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.pnlBrightness.SuspendLayout()
        Me.pnlBrightContainer.SuspendLayout()
        Me.pnl.SuspendLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlBrightness
        '
        Me.pnlBrightness.Controls.Add(Me.pnlBrightContainer)
        Me.pnlBrightness.Controls.Add(Me.Label1)
        Me.pnlBrightness.Location = New System.Drawing.Point(48, 16)
        Me.pnlBrightness.Name = "pnlBrightness"
        Me.pnlBrightness.Size = New System.Drawing.Size(184, 48)
        Me.pnlBrightness.TabIndex = 0
        Me.pnlBrightness.Visible = False
        '
        'pnlBrightContainer
        '
        Me.pnlBrightContainer.Controls.Add(Me.pnlBrightControl)
        Me.pnlBrightContainer.Controls.Add(Me.pnlBrightnessBar)
        Me.pnlBrightContainer.Controls.Add(Me.pnlBrightCenter)
        Me.pnlBrightContainer.Location = New System.Drawing.Point(8, 24)
        Me.pnlBrightContainer.Name = "pnlBrightContainer"
        Me.pnlBrightContainer.Size = New System.Drawing.Size(168, 18)
        Me.pnlBrightContainer.TabIndex = 3
        '
        'pnlBrightControl
        '
        Me.pnlBrightControl.BackColor = System.Drawing.Color.RoyalBlue
        Me.pnlBrightControl.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlBrightControl.Location = New System.Drawing.Point(80, 0)
        Me.pnlBrightControl.Name = "pnlBrightControl"
        Me.pnlBrightControl.Size = New System.Drawing.Size(8, 18)
        Me.pnlBrightControl.TabIndex = 2
        '
        'pnlBrightnessBar
        '
        Me.pnlBrightnessBar.BackColor = System.Drawing.Color.Silver
        Me.pnlBrightnessBar.Location = New System.Drawing.Point(0, 8)
        Me.pnlBrightnessBar.Name = "pnlBrightnessBar"
        Me.pnlBrightnessBar.Size = New System.Drawing.Size(168, 3)
        Me.pnlBrightnessBar.TabIndex = 0
        '
        'pnlBrightCenter
        '
        Me.pnlBrightCenter.BackColor = System.Drawing.Color.Silver
        Me.pnlBrightCenter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlBrightCenter.Location = New System.Drawing.Point(88, 0)
        Me.pnlBrightCenter.Name = "pnlBrightCenter"
        Me.pnlBrightCenter.Size = New System.Drawing.Size(8, 18)
        Me.pnlBrightCenter.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Adjust brightness"
        '
        'pnl
        '
        Me.pnl.Controls.Add(Me.pnlBrightness)
        Me.pnl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl.Location = New System.Drawing.Point(0, 74)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(496, 236)
        Me.pnl.TabIndex = 0
        '
        'TB
        '
        Me.TB.DockWithinContainer = Me
        Me.TB.LockToolbars = True
        OptionSet1.AllowAllUp = False
        OptionSet2.AllowAllUp = False
        Me.TB.OptionSets.Add(OptionSet1)
        Me.TB.OptionSets.Add(OptionSet2)
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = CType(7, Infragistics.Win.UltraWinToolbars.ToolbarStyle)
        UltraToolbar3.DockedColumn = 0
        UltraToolbar3.DockedRow = 0
        UltraToolbar3.FloatingLocation = New System.Drawing.Point(268, 230)
        UltraToolbar3.FloatingSize = New System.Drawing.Size(333, 48)
        UltraToolbar3.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar3.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar3.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar3.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar3.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar3.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar3.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar3.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar3.Text = "Standard"
        StateButtonTool40.InstanceProps.IsFirstInGroup = True
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        PopupControlContainerTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        UltraToolbar3.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupColorPickerTool2, PopupMenuTool1, StateButtonTool40, StateButtonTool41, StateButtonTool42, StateButtonTool43, StateButtonTool44, StateButtonTool45, StateButtonTool46, StateButtonTool47, StateButtonTool48, ButtonTool1, PopupControlContainerTool3, ButtonTool2, ButtonTool3, ButtonTool6})
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar3})
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        PopupColorPickerTool1.SharedProps.AppearancesSmall.Appearance = Appearance1
        PopupColorPickerTool1.SharedProps.Caption = "Color"
        PopupMenuTool3.DropDownArrowStyle = CType(3, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle)
        PopupMenuTool3.Settings.ToolDisplayStyle = CType(4, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        PopupMenuTool3.SharedProps.AppearancesSmall.Appearance = Appearance2
        PopupMenuTool3.SharedProps.Caption = "Transparent Level"
        PopupMenuTool3.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool49, StateButtonTool50, StateButtonTool51, StateButtonTool52, StateButtonTool53})
        PopupControlContainerTool2.Control = Me.pnlBrightness
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        PopupControlContainerTool2.SharedProps.AppearancesSmall.Appearance = Appearance3
        PopupControlContainerTool2.SharedProps.Caption = "Brightness"
        StateButtonTool2.OptionSetKey = "Transparent"
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        StateButtonTool2.SharedProps.AppearancesSmall.Appearance = Appearance4
        StateButtonTool2.SharedProps.Caption = "Solid"
        StateButtonTool3.OptionSetKey = "Transparent"
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        StateButtonTool3.SharedProps.AppearancesSmall.Appearance = Appearance5
        StateButtonTool3.SharedProps.Caption = "25% Transparent"
        StateButtonTool4.OptionSetKey = "Transparent"
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        StateButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance6
        StateButtonTool4.SharedProps.Caption = "40% Transparent"
        StateButtonTool5.OptionSetKey = "Transparent"
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        StateButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance7
        StateButtonTool5.SharedProps.Caption = "50% Transparent"
        StateButtonTool6.OptionSetKey = "Transparent"
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        StateButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance8
        StateButtonTool6.SharedProps.Caption = "75% Transparent"
        StateButtonTool7.OptionSetKey = "Draw Tool"
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        StateButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance9
        StateButtonTool7.SharedProps.Caption = "Arrow"
        StateButtonTool8.OptionSetKey = "Draw Tool"
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        StateButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance10
        StateButtonTool8.SharedProps.Caption = "Arrow"
        StateButtonTool9.OptionSetKey = "Draw Tool"
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        StateButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance11
        StateButtonTool9.SharedProps.Caption = "Arrow"
        StateButtonTool10.OptionSetKey = "Draw Tool"
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        StateButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance12
        StateButtonTool10.SharedProps.Caption = "Arrow"
        StateButtonTool11.OptionSetKey = "Draw Tool"
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        StateButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance13
        StateButtonTool11.SharedProps.Caption = "Circle"
        StateButtonTool12.OptionSetKey = "Draw Tool"
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        StateButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance14
        StateButtonTool12.SharedProps.Caption = "Rectangle"
        StateButtonTool13.OptionSetKey = "Draw Tool"
        Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        StateButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance15
        StateButtonTool13.SharedProps.Caption = "Fill Circle"
        StateButtonTool14.OptionSetKey = "Draw Tool"
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        StateButtonTool14.SharedProps.AppearancesSmall.Appearance = Appearance16
        StateButtonTool14.SharedProps.Caption = "Fill Rectangle"
        Appearance17.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        ButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance17
        ButtonTool4.SharedProps.Caption = "Delete"
        Appearance18.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance18
        ButtonTool5.SharedProps.Caption = "Rotate"
        Appearance19.Image = CType(resources.GetObject("Appearance19.Image"), Object)
        ButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance19
        ButtonTool7.SharedProps.Caption = "Flip Horizontal"
        Appearance20.Image = CType(resources.GetObject("Appearance20.Image"), Object)
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance20
        ButtonTool8.SharedProps.Caption = "Flip Vertical"
        StateButtonTool1.OptionSetKey = "Draw Tool"
        Appearance21.Image = CType(resources.GetObject("Appearance21.Image"), Object)
        StateButtonTool1.SharedProps.AppearancesSmall.Appearance = Appearance21
        StateButtonTool1.SharedProps.Caption = "Crop Image"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupColorPickerTool1, PopupMenuTool3, PopupControlContainerTool2, StateButtonTool2, StateButtonTool3, StateButtonTool4, StateButtonTool5, StateButtonTool6, StateButtonTool7, StateButtonTool8, StateButtonTool9, StateButtonTool10, StateButtonTool11, StateButtonTool12, StateButtonTool13, StateButtonTool14, ButtonTool4, ButtonTool5, ButtonTool7, ButtonTool8, StateButtonTool1})
        '
        '_frmImageEdit_Toolbars_Dock_Area_Left
        '
        Me._frmImageEdit_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmImageEdit_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmImageEdit_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmImageEdit_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmImageEdit_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 74)
        Me._frmImageEdit_Toolbars_Dock_Area_Left.Name = "_frmImageEdit_Toolbars_Dock_Area_Left"
        Me._frmImageEdit_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 236)
        Me._frmImageEdit_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmImageEdit_Toolbars_Dock_Area_Right
        '
        Me._frmImageEdit_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmImageEdit_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmImageEdit_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmImageEdit_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmImageEdit_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(496, 74)
        Me._frmImageEdit_Toolbars_Dock_Area_Right.Name = "_frmImageEdit_Toolbars_Dock_Area_Right"
        Me._frmImageEdit_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 236)
        Me._frmImageEdit_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmImageEdit_Toolbars_Dock_Area_Top
        '
        Me._frmImageEdit_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmImageEdit_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmImageEdit_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmImageEdit_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmImageEdit_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmImageEdit_Toolbars_Dock_Area_Top.Name = "_frmImageEdit_Toolbars_Dock_Area_Top"
        Me._frmImageEdit_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(496, 74)
        Me._frmImageEdit_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmImageEdit_Toolbars_Dock_Area_Bottom
        '
        Me._frmImageEdit_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmImageEdit_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmImageEdit_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmImageEdit_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmImageEdit_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 310)
        Me._frmImageEdit_Toolbars_Dock_Area_Bottom.Name = "_frmImageEdit_Toolbars_Dock_Area_Bottom"
        Me._frmImageEdit_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(496, 0)
        Me._frmImageEdit_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'frmImageEdit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(496, 310)
        Me.Controls.Add(Me.pnl)
        Me.Controls.Add(Me._frmImageEdit_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmImageEdit_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmImageEdit_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmImageEdit_Toolbars_Dock_Area_Bottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmImageEdit"
        Me.Text = "Form1"
        Me.pnlBrightness.ResumeLayout(False)
        Me.pnlBrightContainer.ResumeLayout(False)
        Me.pnl.ResumeLayout(False)
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
