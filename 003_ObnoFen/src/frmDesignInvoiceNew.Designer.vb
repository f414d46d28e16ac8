Partial Class frmDesignInvoiceNew
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents frameDesign As System.Windows.Forms.Panel
	Public WithEvents vscDrawWin As System.Windows.Forms.VScrollBar
	Public WithEvents hscDrawWin As System.Windows.Forms.HScrollBar
	Public WithEvents frameDrawWin As System.Windows.Forms.Panel
	Public WithEvents picDraw As System.Windows.Forms.Panel
	Public WithEvents frameHorzInches As System.Windows.Forms.Panel
	Public WithEvents picHorzInches As System.Windows.Forms.Panel
	Public WithEvents frameVertInches As System.Windows.Forms.Panel
	Public WithEvents picVertInches As System.Windows.Forms.Panel
	Public WithEvents framePanel As System.Windows.Forms.Panel
	Public WithEvents lblY As System.Windows.Forms.Label
	Public WithEvents lblX As System.Windows.Forms.Label
	Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents menuContext As System.Windows.Forms.ContextMenu
	Public WithEvents mnuProperties As System.Windows.Forms.MenuItem
	Public WithEvents mnuLn1 As System.Windows.Forms.MenuItem
	Public WithEvents mnuVisibleColumns As System.Windows.Forms.MenuItem
	Public WithEvents mnuOrderColumns As System.Windows.Forms.MenuItem
	Public WithEvents mnuLn2 As System.Windows.Forms.MenuItem
	Public WithEvents mnuDelete As System.Windows.Forms.MenuItem
	Friend WithEvents pnlBottomScroll As System.Windows.Forms.Panel
	Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
	Friend WithEvents _frmDesignInvoiceNew_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _frmDesignInvoiceNew_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _frmDesignInvoiceNew_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _frmDesignInvoiceNew_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents mnuDuplicate As System.Windows.Forms.MenuItem
	Friend WithEvents tbFocus As System.Windows.Forms.TextBox
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents Panel2 As System.Windows.Forms.Panel
	Friend WithEvents fgFields As C1.Win.C1FlexGrid.C1FlexGrid
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDesignInvoiceNew))
		Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Transparent")
		Dim OptionSet2 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Draw Tool")
		Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
		Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
		Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
		Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Frame")
		Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Line")
		Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Label")
		Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Image")
		Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Options")
		Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
		Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
		Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
		Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
		Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Frame")
		Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Line")
		Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Label")
		Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Image")
		Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Options")
		Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Me.frameDesign = New System.Windows.Forms.Panel()
		Me.frameDrawWin = New System.Windows.Forms.Panel()
		Me.menuContext = New System.Windows.Forms.ContextMenu()
		Me.mnuProperties = New System.Windows.Forms.MenuItem()
		Me.mnuDuplicate = New System.Windows.Forms.MenuItem()
		Me.mnuLn1 = New System.Windows.Forms.MenuItem()
		Me.mnuVisibleColumns = New System.Windows.Forms.MenuItem()
		Me.mnuOrderColumns = New System.Windows.Forms.MenuItem()
		Me.mnuLn2 = New System.Windows.Forms.MenuItem()
		Me.mnuDelete = New System.Windows.Forms.MenuItem()
		Me.vscDrawWin = New System.Windows.Forms.VScrollBar()
		Me.picDraw = New System.Windows.Forms.Panel()
		Me.tbFocus = New System.Windows.Forms.TextBox()
		Me.pnlBottomScroll = New System.Windows.Forms.Panel()
		Me.hscDrawWin = New System.Windows.Forms.HScrollBar()
		Me.Panel1 = New System.Windows.Forms.Panel()
		Me.frameHorzInches = New System.Windows.Forms.Panel()
		Me.picHorzInches = New System.Windows.Forms.Panel()
		Me.frameVertInches = New System.Windows.Forms.Panel()
		Me.picVertInches = New System.Windows.Forms.Panel()
		Me.framePanel = New System.Windows.Forms.Panel()
		Me.fgFields = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.Panel2 = New System.Windows.Forms.Panel()
		Me.lblY = New System.Windows.Forms.Label()
		Me.lblX = New System.Windows.Forms.Label()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
		Me.frameDesign.SuspendLayout()
		Me.frameDrawWin.SuspendLayout()
		Me.picDraw.SuspendLayout()
		Me.pnlBottomScroll.SuspendLayout()
		Me.frameHorzInches.SuspendLayout()
		Me.frameVertInches.SuspendLayout()
		Me.framePanel.SuspendLayout()
		CType(Me.fgFields, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Panel2.SuspendLayout()
		CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'frameDesign
		'
		Me.frameDesign.BackColor = System.Drawing.SystemColors.Control
		Me.frameDesign.Controls.Add(Me.frameDrawWin)
		Me.frameDesign.Controls.Add(Me.pnlBottomScroll)
		Me.frameDesign.Controls.Add(Me.frameHorzInches)
		Me.frameDesign.Controls.Add(Me.frameVertInches)
		Me.frameDesign.Cursor = System.Windows.Forms.Cursors.Default
		Me.frameDesign.Dock = System.Windows.Forms.DockStyle.Fill
		Me.frameDesign.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frameDesign.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameDesign.Location = New System.Drawing.Point(0, 24)
		Me.frameDesign.Name = "frameDesign"
		Me.frameDesign.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frameDesign.Size = New System.Drawing.Size(460, 450)
		Me.frameDesign.TabIndex = 13
		'
		'frameDrawWin
		'
		Me.frameDrawWin.BackColor = System.Drawing.SystemColors.ControlDark
		Me.frameDrawWin.ContextMenu = Me.menuContext
		Me.frameDrawWin.Controls.Add(Me.vscDrawWin)
		Me.frameDrawWin.Controls.Add(Me.picDraw)
		Me.frameDrawWin.Cursor = System.Windows.Forms.Cursors.Default
		Me.frameDrawWin.Dock = System.Windows.Forms.DockStyle.Fill
		Me.frameDrawWin.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frameDrawWin.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameDrawWin.Location = New System.Drawing.Point(17, 17)
		Me.frameDrawWin.Name = "frameDrawWin"
		Me.frameDrawWin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frameDrawWin.Size = New System.Drawing.Size(443, 417)
		Me.frameDrawWin.TabIndex = 3
		'
		'menuContext
		'
		Me.menuContext.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuProperties, Me.mnuDuplicate, Me.mnuLn1, Me.mnuVisibleColumns, Me.mnuOrderColumns, Me.mnuLn2, Me.mnuDelete})
		'
		'mnuProperties
		'
		Me.mnuProperties.Index = 0
		Me.mnuProperties.Text = "Properties"
		'
		'mnuDuplicate
		'
		Me.mnuDuplicate.Index = 1
		Me.mnuDuplicate.Text = "Duplicate"
		'
		'mnuLn1
		'
		Me.mnuLn1.Index = 2
		Me.mnuLn1.Text = "-"
		'
		'mnuVisibleColumns
		'
		Me.mnuVisibleColumns.Index = 3
		Me.mnuVisibleColumns.Text = "Set Visible Columns"
		'
		'mnuOrderColumns
		'
		Me.mnuOrderColumns.Index = 4
		Me.mnuOrderColumns.Text = "Order Columns"
		'
		'mnuLn2
		'
		Me.mnuLn2.Index = 5
		Me.mnuLn2.Text = "-"
		'
		'mnuDelete
		'
		Me.mnuDelete.Index = 6
		Me.mnuDelete.Text = "Delete"
		'
		'vscDrawWin
		'
		Me.vscDrawWin.Cursor = System.Windows.Forms.Cursors.Default
		Me.vscDrawWin.Dock = System.Windows.Forms.DockStyle.Right
		Me.vscDrawWin.LargeChange = 1
		Me.vscDrawWin.Location = New System.Drawing.Point(426, 0)
		Me.vscDrawWin.Maximum = 32767
		Me.vscDrawWin.Name = "vscDrawWin"
		Me.vscDrawWin.Size = New System.Drawing.Size(17, 417)
		Me.vscDrawWin.TabIndex = 5
		'
		'picDraw
		'
		Me.picDraw.BackColor = System.Drawing.SystemColors.Window
		Me.picDraw.Controls.Add(Me.tbFocus)
		Me.picDraw.Cursor = System.Windows.Forms.Cursors.Default
		Me.picDraw.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.picDraw.ForeColor = System.Drawing.SystemColors.WindowText
		Me.picDraw.Location = New System.Drawing.Point(0, 0)
		Me.picDraw.Name = "picDraw"
		Me.picDraw.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picDraw.Size = New System.Drawing.Size(193, 201)
		Me.picDraw.TabIndex = 8
		'
		'tbFocus
		'
		Me.tbFocus.Location = New System.Drawing.Point(6, 6)
		Me.tbFocus.Name = "tbFocus"
		Me.tbFocus.ReadOnly = True
		Me.tbFocus.Size = New System.Drawing.Size(59, 20)
		Me.tbFocus.TabIndex = 0
		'
		'pnlBottomScroll
		'
		Me.pnlBottomScroll.Controls.Add(Me.hscDrawWin)
		Me.pnlBottomScroll.Controls.Add(Me.Panel1)
		Me.pnlBottomScroll.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.pnlBottomScroll.Location = New System.Drawing.Point(17, 434)
		Me.pnlBottomScroll.Name = "pnlBottomScroll"
		Me.pnlBottomScroll.Size = New System.Drawing.Size(443, 16)
		Me.pnlBottomScroll.TabIndex = 5
		'
		'hscDrawWin
		'
		Me.hscDrawWin.Cursor = System.Windows.Forms.Cursors.Default
		Me.hscDrawWin.Dock = System.Windows.Forms.DockStyle.Fill
		Me.hscDrawWin.LargeChange = 1
		Me.hscDrawWin.Location = New System.Drawing.Point(0, 0)
		Me.hscDrawWin.Maximum = 32767
		Me.hscDrawWin.Name = "hscDrawWin"
		Me.hscDrawWin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.hscDrawWin.Size = New System.Drawing.Size(426, 16)
		Me.hscDrawWin.TabIndex = 4
		'
		'Panel1
		'
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
		Me.Panel1.Location = New System.Drawing.Point(426, 0)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(17, 16)
		Me.Panel1.TabIndex = 5
		'
		'frameHorzInches
		'
		Me.frameHorzInches.BackColor = System.Drawing.SystemColors.Control
		Me.frameHorzInches.Controls.Add(Me.picHorzInches)
		Me.frameHorzInches.Cursor = System.Windows.Forms.Cursors.Default
		Me.frameHorzInches.Dock = System.Windows.Forms.DockStyle.Top
		Me.frameHorzInches.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frameHorzInches.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameHorzInches.Location = New System.Drawing.Point(17, 0)
		Me.frameHorzInches.Name = "frameHorzInches"
		Me.frameHorzInches.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frameHorzInches.Size = New System.Drawing.Size(443, 17)
		Me.frameHorzInches.TabIndex = 2
		'
		'picHorzInches
		'
		Me.picHorzInches.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
		Me.picHorzInches.Cursor = System.Windows.Forms.Cursors.Default
		Me.picHorzInches.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.picHorzInches.ForeColor = System.Drawing.Color.Black
		Me.picHorzInches.Location = New System.Drawing.Point(0, 0)
		Me.picHorzInches.Name = "picHorzInches"
		Me.picHorzInches.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picHorzInches.Size = New System.Drawing.Size(40, 17)
		Me.picHorzInches.TabIndex = 6
		'
		'frameVertInches
		'
		Me.frameVertInches.BackColor = System.Drawing.SystemColors.Control
		Me.frameVertInches.Controls.Add(Me.picVertInches)
		Me.frameVertInches.Cursor = System.Windows.Forms.Cursors.Default
		Me.frameVertInches.Dock = System.Windows.Forms.DockStyle.Left
		Me.frameVertInches.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frameVertInches.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameVertInches.Location = New System.Drawing.Point(0, 0)
		Me.frameVertInches.Name = "frameVertInches"
		Me.frameVertInches.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frameVertInches.Size = New System.Drawing.Size(17, 450)
		Me.frameVertInches.TabIndex = 1
		'
		'picVertInches
		'
		Me.picVertInches.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
		Me.picVertInches.Cursor = System.Windows.Forms.Cursors.Default
		Me.picVertInches.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.picVertInches.ForeColor = System.Drawing.Color.Black
		Me.picVertInches.Location = New System.Drawing.Point(0, 0)
		Me.picVertInches.Name = "picVertInches"
		Me.picVertInches.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picVertInches.Size = New System.Drawing.Size(17, 33)
		Me.picVertInches.TabIndex = 7
		'
		'framePanel
		'
		Me.framePanel.BackColor = System.Drawing.SystemColors.Control
		Me.framePanel.Controls.Add(Me.fgFields)
		Me.framePanel.Controls.Add(Me.Panel2)
		Me.framePanel.Cursor = System.Windows.Forms.Cursors.Default
		Me.framePanel.Dock = System.Windows.Forms.DockStyle.Right
		Me.framePanel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.framePanel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framePanel.Location = New System.Drawing.Point(460, 24)
		Me.framePanel.Name = "framePanel"
		Me.framePanel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.framePanel.Size = New System.Drawing.Size(188, 450)
		Me.framePanel.TabIndex = 14
		'
		'fgFields
		'
		Me.fgFields.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
		Me.fgFields.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
		Me.fgFields.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
		Me.fgFields.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
		Me.fgFields.ColumnInfo = "10,1,0,0,0,95,Columns:"
		Me.fgFields.Dock = System.Windows.Forms.DockStyle.Fill
		Me.fgFields.Location = New System.Drawing.Point(0, 0)
		Me.fgFields.Name = "fgFields"
		Me.fgFields.Rows.DefaultSize = 19
		Me.fgFields.Rows.MaxSize = 21
		Me.fgFields.Rows.MinSize = 21
		Me.fgFields.Size = New System.Drawing.Size(188, 427)
		Me.fgFields.StyleInfo = resources.GetString("fgFields.StyleInfo")
		Me.fgFields.TabIndex = 26
		'
		'Panel2
		'
		Me.Panel2.Controls.Add(Me.lblY)
		Me.Panel2.Controls.Add(Me.lblX)
		Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.Panel2.Location = New System.Drawing.Point(0, 427)
		Me.Panel2.Name = "Panel2"
		Me.Panel2.Size = New System.Drawing.Size(188, 23)
		Me.Panel2.TabIndex = 21
		'
		'lblY
		'
		Me.lblY.BackColor = System.Drawing.SystemColors.Control
		Me.lblY.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblY.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblY.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblY.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblY.Location = New System.Drawing.Point(66, 6)
		Me.lblY.Name = "lblY"
		Me.lblY.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblY.Size = New System.Drawing.Size(49, 17)
		Me.lblY.TabIndex = 20
		Me.lblY.Text = "Y 0.00"
		'
		'lblX
		'
		Me.lblX.BackColor = System.Drawing.SystemColors.Control
		Me.lblX.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblX.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblX.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblX.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblX.Location = New System.Drawing.Point(10, 6)
		Me.lblX.Name = "lblX"
		Me.lblX.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblX.Size = New System.Drawing.Size(49, 17)
		Me.lblX.TabIndex = 19
		Me.lblX.Text = "X 0.00"
		'
		'TB
		'
		Me.TB.DesignerFlags = 1
		Me.TB.DockWithinContainer = Me
		Me.TB.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
		Me.TB.LockToolbars = True
		OptionSet1.AllowAllUp = False
		OptionSet2.AllowAllUp = False
		Me.TB.OptionSets.Add(OptionSet1)
		Me.TB.OptionSets.Add(OptionSet2)
		Me.TB.ShowFullMenusDelay = 500
		Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2010
		UltraToolbar1.DockedColumn = 0
		UltraToolbar1.DockedRow = 0
		ButtonTool1.InstanceProps.IsFirstInGroup = True
		ButtonTool3.InstanceProps.IsFirstInGroup = True
		ButtonTool7.InstanceProps.IsFirstInGroup = True
		ButtonTool8.InstanceProps.IsFirstInGroup = True
		UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8})
		UltraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
		UltraToolbar1.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
		UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
		UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
		UltraToolbar1.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[False]
		UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
		UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
		UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
		UltraToolbar1.Text = "Standard"
		Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
		Appearance11.Image = CType(resources.GetObject("Appearance1.Image"), Object)
		ButtonTool9.SharedPropsInternal.AppearancesSmall.Appearance = Appearance11
		ButtonTool9.SharedPropsInternal.Caption = "Help"
		Appearance12.Image = CType(resources.GetObject("Appearance2.Image"), Object)
		ButtonTool10.SharedPropsInternal.AppearancesSmall.Appearance = Appearance12
		ButtonTool10.SharedPropsInternal.Caption = "&Save and Close"
		ButtonTool10.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		Appearance13.Image = CType(resources.GetObject("Appearance3.Image"), Object)
		ButtonTool11.SharedPropsInternal.AppearancesSmall.Appearance = Appearance13
		ButtonTool11.SharedPropsInternal.Caption = "Print Sample"
		ButtonTool11.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		Appearance14.Image = CType(resources.GetObject("Appearance4.Image"), Object)
		ButtonTool12.SharedPropsInternal.AppearancesSmall.Appearance = Appearance14
		ButtonTool12.SharedPropsInternal.Caption = "Frame"
		Appearance15.Image = CType(resources.GetObject("Appearance5.Image"), Object)
		ButtonTool13.SharedPropsInternal.AppearancesSmall.Appearance = Appearance15
		ButtonTool13.SharedPropsInternal.Caption = "Line"
		Appearance16.Image = CType(resources.GetObject("Appearance6.Image"), Object)
		ButtonTool14.SharedPropsInternal.AppearancesSmall.Appearance = Appearance16
		ButtonTool14.SharedPropsInternal.Caption = "Label"
		Appearance17.Image = CType(resources.GetObject("Appearance7.Image"), Object)
		ButtonTool15.SharedPropsInternal.AppearancesSmall.Appearance = Appearance17
		ButtonTool15.SharedPropsInternal.Caption = "Image"
		Appearance18.Image = My.Resources.Resources.XP_Options
		ButtonTool16.SharedPropsInternal.AppearancesLarge.Appearance = Appearance18
		Appearance19.Image = My.Resources.Resources.XP_Options
		ButtonTool16.SharedPropsInternal.AppearancesSmall.Appearance = Appearance19
		ButtonTool16.SharedPropsInternal.Caption = "Options"
		ButtonTool16.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16})
		'
		'_frmDesignInvoiceNew_Toolbars_Dock_Area_Left
		'
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 24)
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Left.Name = "_frmDesignInvoiceNew_Toolbars_Dock_Area_Left"
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 450)
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
		'
		'_frmDesignInvoiceNew_Toolbars_Dock_Area_Right
		'
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(648, 24)
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Right.Name = "_frmDesignInvoiceNew_Toolbars_Dock_Area_Right"
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 450)
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
		'
		'_frmDesignInvoiceNew_Toolbars_Dock_Area_Top
		'
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Top.Name = "_frmDesignInvoiceNew_Toolbars_Dock_Area_Top"
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(648, 24)
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
		'
		'_frmDesignInvoiceNew_Toolbars_Dock_Area_Bottom
		'
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 474)
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Bottom.Name = "_frmDesignInvoiceNew_Toolbars_Dock_Area_Bottom"
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(648, 0)
		Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
		'
		'frmDesignInvoiceNew
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(648, 474)
		Me.Controls.Add(Me.frameDesign)
		Me.Controls.Add(Me.framePanel)
		Me.Controls.Add(Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Left)
		Me.Controls.Add(Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Right)
		Me.Controls.Add(Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Top)
		Me.Controls.Add(Me._frmDesignInvoiceNew_Toolbars_Dock_Area_Bottom)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Name = "frmDesignInvoiceNew"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Layout Designer"
		Me.frameDesign.ResumeLayout(False)
		Me.frameDrawWin.ResumeLayout(False)
		Me.picDraw.ResumeLayout(False)
		Me.picDraw.PerformLayout()
		Me.pnlBottomScroll.ResumeLayout(False)
		Me.frameHorzInches.ResumeLayout(False)
		Me.frameVertInches.ResumeLayout(False)
		Me.framePanel.ResumeLayout(False)
		CType(Me.fgFields, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Panel2.ResumeLayout(False)
		CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
