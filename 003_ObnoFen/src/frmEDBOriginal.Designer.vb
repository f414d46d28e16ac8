Partial Class frmEDBOriginal
    Inherits clsFormBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim PriorityClass1 As PriorityClass = New PriorityClass()
        Dim Selected1 As Status = New Status()
        Dim TechClass1 As TechClass = New TechClass()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEDBOriginal))
        Dim BoardDate_DateTimeIncrement1 As Infragistics.Shared.DateTimeIncrement = New Infragistics.Shared.DateTimeIncrement()
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Transparent")
        Dim OptionSet2 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Draw Tool")
        Dim OptionSet3 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("View style")
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SAVE")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("DISPATCHBOARD", "View style")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("WEEK", "View style")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("MONTH", "View style")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Activities")
        Dim LabelTool1 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("lblBoard")
        Dim ComboBoxTool1 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("EDBSCREENS")
        Dim ComboBoxTool2 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("EDBFILTERMODE")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("MAPPOINT")
        Dim LabelTool2 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("lblFind")
        Dim TextBoxTool1 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("SEARCHTEXT")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MAGNIFY")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HELP")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EXIT")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HELP")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SAVE")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EXIT")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PRINT")
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EMAIL")
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DISPATCHENTRY")
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("QUALIFICATION")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim LabelTool3 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("lblBoard")
        Dim ComboBoxTool3 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("EDBSCREENS")
        Dim ValueList1 As Infragistics.Win.ValueList = New Infragistics.Win.ValueList(0)
        Dim ComboBoxTool4 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("EDBFILTERMODE")
        Dim ValueList2 As Infragistics.Win.ValueList = New Infragistics.Win.ValueList(0)
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("MAPPOINT")
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MAPZOOMTOVIEW")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MAPSETCURRENTVIEW")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("OPTIMIZEROUTE")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PLOTALLTECHS")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CALCULATEDIRECTIONS")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MAPCLEAR")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MAPUPDATELOCATION")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MAPFINDLOCATION")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MAPPRINT")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MAPDISABLE")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MAPZOOMTOVIEW")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MAPSETCURRENTVIEW")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("OPTIMIZEROUTE")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PLOTALLTECHS")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CALCULATEDIRECTIONS")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MAPCLEAR")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MAPUPDATELOCATION")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MAPFINDLOCATION")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MAPPRINT")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MAPDISABLE")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("OPTIONS")
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("REFRESH")
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim LabelTool4 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("lblFind")
        Dim TextBoxTool2 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("SEARCHTEXT")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MAGNIFY")
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("DISPATCHBOARD", "View style")
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("WEEK", "View style")
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("MONTH", "View style")
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Activities")
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PRINT")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EMAIL")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DISPATCHENTRY")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("QUALIFICATION")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CUSTOMER")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("OPTIONS")
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("REFRESH")
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CUSTOMER")
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.frmEDB_Fill_Panel = New System.Windows.Forms.Panel()
        Me.splitEDBHorz = New System.Windows.Forms.SplitContainer()
        Me.splitEDBVert = New System.Windows.Forms.SplitContainer()
        Me.objEDB = New DispatchBoards()
        Me.picMap = New System.Windows.Forms.Panel()
        Me.lblOptimize = New System.Windows.Forms.Label()
        Me.Notes = New SpellCheckNotes()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.Complaints = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.gridPhone = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CurrentDate = New ctlDateEditor()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.PromisedTime = New System.Windows.Forms.TextBox()
        Me.DispatchNo = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.PromisedDate = New ctlDateEditor()
        Me.Customer = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Status = New ctlADOFillCombo()
        Me.LocationNo = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Tech = New ctlADOFillCombo()
        Me.Contact = New System.Windows.Forms.Label()
        Me.DispatchType = New System.Windows.Forms.Label()
        Me.Priority = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me._frmEDB_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.tb = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmEDB_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmEDB_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmEDB_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.tt = New System.Windows.Forms.ToolTip(Me.components)
        Me.Activities = New ObnoFen.ActivitiesToolbar(Me.components)
        Me.frmEDB_Fill_Panel.SuspendLayout()
        CType(Me.splitEDBHorz, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitEDBHorz.Panel1.SuspendLayout()
        Me.splitEDBHorz.Panel2.SuspendLayout()
        Me.splitEDBHorz.SuspendLayout()
        CType(Me.splitEDBVert, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitEDBVert.Panel1.SuspendLayout()
        Me.splitEDBVert.Panel2.SuspendLayout()
        Me.splitEDBVert.SuspendLayout()
        Me.picMap.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.Complaints, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrentDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PromisedDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frmEDB_Fill_Panel
        '
        Me.frmEDB_Fill_Panel.Controls.Add(Me.splitEDBHorz)
        Me.frmEDB_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmEDB_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmEDB_Fill_Panel.Location = New System.Drawing.Point(0, 26)
        Me.frmEDB_Fill_Panel.Name = "frmEDB_Fill_Panel"
        Me.frmEDB_Fill_Panel.Size = New System.Drawing.Size(1276, 845)
        Me.frmEDB_Fill_Panel.TabIndex = 0
        '
        'splitEDBHorz
        '
        Me.splitEDBHorz.BackColor = System.Drawing.Color.FromArgb(CType(CType(186, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.splitEDBHorz.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitEDBHorz.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splitEDBHorz.Location = New System.Drawing.Point(0, 0)
        Me.splitEDBHorz.Name = "splitEDBHorz"
        Me.splitEDBHorz.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splitEDBHorz.Panel1
        '
        Me.splitEDBHorz.Panel1.Controls.Add(Me.splitEDBVert)
        '
        'splitEDBHorz.Panel2
        '
        Me.splitEDBHorz.Panel2.Controls.Add(Me.Notes)
        Me.splitEDBHorz.Panel2.Controls.Add(Me.Panel2)
        Me.splitEDBHorz.Size = New System.Drawing.Size(1276, 845)
        Me.splitEDBHorz.SplitterDistance = 215
        Me.splitEDBHorz.SplitterWidth = 8
        Me.splitEDBHorz.TabIndex = 0
        Me.splitEDBHorz.TabStop = False
        '
        'splitEDBVert
        '
        Me.splitEDBVert.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitEDBVert.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splitEDBVert.Location = New System.Drawing.Point(0, 0)
        Me.splitEDBVert.Name = "splitEDBVert"
        '
        'splitEDBVert.Panel1
        '
        Me.splitEDBVert.Panel1.Controls.Add(Me.objEDB)
        '
        'splitEDBVert.Panel2
        '
        Me.splitEDBVert.Panel2.Controls.Add(Me.picMap)
        Me.splitEDBVert.Size = New System.Drawing.Size(1276, 215)
        Me.splitEDBVert.SplitterDistance = 848
        Me.splitEDBVert.SplitterWidth = 8
        Me.splitEDBVert.TabIndex = 0
        Me.splitEDBVert.TabStop = False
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
        Me.objEDB.Priority = PriorityClass1
        Me.objEDB.ScheduleFromTime = "6:00 AM"
        Me.objEDB.ScheduleIncrement = 0
        Me.objEDB.ScheduleToTime = "6:00 PM"
        Me.objEDB.Size = New System.Drawing.Size(848, 215)
        Selected1.Selected = 0
        Me.objEDB.Status = Selected1
        Me.objEDB.TabIndex = 0
        Me.objEDB.Techs = TechClass1
        Me.objEDB.WeeklyEndDate = New Date(CType(0, Long))
        '
        'picMap
        '
        Me.picMap.BackColor = System.Drawing.SystemColors.Control
        Me.picMap.Controls.Add(Me.lblOptimize)
        Me.picMap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picMap.Location = New System.Drawing.Point(0, 0)
        Me.picMap.Name = "picMap"
        Me.picMap.Size = New System.Drawing.Size(420, 215)
        Me.picMap.TabIndex = 1
        '
        'lblOptimize
        '
        Me.lblOptimize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOptimize.Location = New System.Drawing.Point(10, 11)
        Me.lblOptimize.Name = "lblOptimize"
        Me.lblOptimize.Size = New System.Drawing.Size(101, 21)
        Me.lblOptimize.TabIndex = 0
        Me.lblOptimize.Text = "Calculating...."
        Me.lblOptimize.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblOptimize.Visible = False
        '
        'Notes
        '
        Me.Notes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Notes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Notes.Label = "Notes"
        Me.Notes.Location = New System.Drawing.Point(0, 151)
        Me.Notes.Name = "Notes"
        Me.Notes.SelectedText = ""
        Me.Notes.SelectionLength = 0
        Me.Notes.SelectionStart = 0
        Me.Notes.Size = New System.Drawing.Size(1276, 471)
        Me.Notes.TabIndex = 3
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.Controls.Add(Me.txtAddress)
        Me.Panel2.Controls.Add(Me.Complaints)
        Me.Panel2.Controls.Add(Me.gridPhone)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.CurrentDate)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.PromisedTime)
        Me.Panel2.Controls.Add(Me.DispatchNo)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.PromisedDate)
        Me.Panel2.Controls.Add(Me.Customer)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Status)
        Me.Panel2.Controls.Add(Me.LocationNo)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Tech)
        Me.Panel2.Controls.Add(Me.Contact)
        Me.Panel2.Controls.Add(Me.DispatchType)
        Me.Panel2.Controls.Add(Me.Priority)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1276, 151)
        Me.Panel2.TabIndex = 2
        '
        'txtAddress
        '
        Me.txtAddress.BackColor = System.Drawing.SystemColors.Window
        Me.txtAddress.Location = New System.Drawing.Point(13, 41)
        Me.txtAddress.Multiline = True
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.ReadOnly = True
        Me.txtAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAddress.Size = New System.Drawing.Size(293, 58)
        Me.txtAddress.TabIndex = 61
        Me.txtAddress.TabStop = False
        '
        'Complaints
        '
        Me.Complaints.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Complaints.AllowEditing = False
        Me.Complaints.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.Complaints.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Complaints.ColumnInfo = "1,0,0,0,0,85,Columns:0{Name:""Contact"";Style:""DataType:System.String;TextAlign:Le" & _
            "ftCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.Complaints.ExtendLastCol = True
        Me.Complaints.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.Complaints.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.Complaints.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.Complaints.Location = New System.Drawing.Point(535, 41)
        Me.Complaints.Name = "Complaints"
        Me.Complaints.Rows.Count = 6
        Me.Complaints.Rows.DefaultSize = 17
        Me.Complaints.Rows.Fixed = 0
        Me.Complaints.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Complaints.Size = New System.Drawing.Size(228, 58)
        Me.Complaints.StyleInfo = resources.GetString("Complaints.StyleInfo")
        Me.Complaints.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.Complaints.TabIndex = 60
        Me.Complaints.TabStop = False
        '
        'gridPhone
        '
        Me.gridPhone.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.gridPhone.AllowEditing = False
        Me.gridPhone.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.gridPhone.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.gridPhone.ColumnInfo = "2,0,0,0,0,85,Columns:0{Width:110;Name:""Contact"";Style:""DataType:System.String;T" & _
            "extAlign:LeftCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Name:""Phone"";Style:""DataType:System.String;TextAlign:LeftCent" & _
            "er;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.gridPhone.ExtendLastCol = True
        Me.gridPhone.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.gridPhone.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.gridPhone.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.gridPhone.Location = New System.Drawing.Point(312, 41)
        Me.gridPhone.Name = "gridPhone"
        Me.gridPhone.Rows.Count = 6
        Me.gridPhone.Rows.DefaultSize = 17
        Me.gridPhone.Rows.Fixed = 0
        Me.gridPhone.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.gridPhone.Size = New System.Drawing.Size(217, 58)
        Me.gridPhone.StyleInfo = resources.GetString("gridPhone.StyleInfo")
        Me.gridPhone.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.gridPhone.TabIndex = 59
        Me.gridPhone.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 107)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 13)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Display Date"
        '
        'CurrentDate
        '
        Me.CurrentDate.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
        Me.CurrentDate.GridObject = Nothing
        Me.CurrentDate.Location = New System.Drawing.Point(13, 122)
        Me.CurrentDate.MaskInput = ""
        Me.CurrentDate.Name = "CurrentDate"
        Me.CurrentDate.Nullable = False
        Me.CurrentDate.Size = New System.Drawing.Size(103, 21)
        BoardDate_DateTimeIncrement1.Days = 1
        Me.CurrentDate.SpinIncrement = BoardDate_DateTimeIncrement1
        Me.CurrentDate.SpinWrap = True
        Me.CurrentDate.TabIndex = 0
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(584, 106)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(89, 13)
        Me.Label11.TabIndex = 39
        Me.Label11.Text = "Promised Time"
        '
        'PromisedTime
        '
        Me.PromisedTime.Location = New System.Drawing.Point(587, 123)
        Me.PromisedTime.Name = "PromisedTime"
        Me.PromisedTime.Size = New System.Drawing.Size(91, 20)
        Me.PromisedTime.TabIndex = 4
        '
        'DispatchNo
        '
        Me.DispatchNo.Location = New System.Drawing.Point(12, 22)
        Me.DispatchNo.Name = "DispatchNo"
        Me.DispatchNo.Size = New System.Drawing.Size(115, 16)
        Me.DispatchNo.TabIndex = 21
        Me.DispatchNo.Text = "123451234512345"
        Me.DispatchNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(455, 107)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(89, 13)
        Me.Label10.TabIndex = 37
        Me.Label10.Text = "Promised Date"
        '
        'PromisedDate
        '
        Me.PromisedDate.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
        Me.PromisedDate.GridObject = Nothing
        Me.PromisedDate.Location = New System.Drawing.Point(458, 123)
        Me.PromisedDate.MaskInput = ""
        Me.PromisedDate.Name = "PromisedDate"
        Me.PromisedDate.Size = New System.Drawing.Size(123, 21)
        Me.PromisedDate.TabIndex = 3
        '
        'Customer
        '
        Me.Customer.Location = New System.Drawing.Point(133, 22)
        Me.Customer.Name = "Customer"
        Me.Customer.Size = New System.Drawing.Size(84, 16)
        Me.Customer.TabIndex = 23
        Me.Customer.Text = "1234567"
        Me.Customer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(313, 107)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(43, 13)
        Me.Label9.TabIndex = 35
        Me.Label9.Text = "Status"
        '
        'Status
        '
        Me.Status.Colors = False
        Me.Status.FormattingEnabled = True
        Me.Status.Location = New System.Drawing.Point(316, 123)
        Me.Status.Name = "Status"
        Me.Status.RequireListEntry = False
        Me.Status.Size = New System.Drawing.Size(136, 21)
        Me.Status.TabIndex = 2
        Me.Status.Value = ""
        '
        'LocationNo
        '
        Me.LocationNo.Location = New System.Drawing.Point(223, 22)
        Me.LocationNo.Name = "LocationNo"
        Me.LocationNo.Size = New System.Drawing.Size(82, 16)
        Me.LocationNo.TabIndex = 25
        Me.LocationNo.Text = "12345"
        Me.LocationNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(131, 107)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 13)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "Technician"
        '
        'Tech
        '
        Me.Tech.Colors = False
        Me.Tech.FormattingEnabled = True
        Me.Tech.Location = New System.Drawing.Point(134, 123)
        Me.Tech.Name = "Tech"
        Me.Tech.RequireListEntry = False
        Me.Tech.Size = New System.Drawing.Size(172, 21)
        Me.Tech.TabIndex = 1
        Me.Tech.Value = ""
        '
        'Contact
        '
        Me.Contact.Location = New System.Drawing.Point(311, 22)
        Me.Contact.Name = "Contact"
        Me.Contact.Size = New System.Drawing.Size(100, 16)
        Me.Contact.TabIndex = 27
        Me.Contact.Text = "Joe"
        Me.Contact.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DispatchType
        '
        Me.DispatchType.Location = New System.Drawing.Point(511, 22)
        Me.DispatchType.Name = "DispatchType"
        Me.DispatchType.Size = New System.Drawing.Size(81, 16)
        Me.DispatchType.TabIndex = 31
        Me.DispatchType.Text = "COD"
        Me.DispatchType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Priority
        '
        Me.Priority.Location = New System.Drawing.Point(417, 22)
        Me.Priority.Name = "Priority"
        Me.Priority.Size = New System.Drawing.Size(88, 16)
        Me.Priority.TabIndex = 29
        Me.Priority.Text = "12345"
        Me.Priority.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 13)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Dispatch Number"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(133, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 13)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Customer"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(223, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 13)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Location"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(311, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(75, 13)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "Called In By"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(417, 6)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(46, 13)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "Priority"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(511, 6)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 13)
        Me.Label8.TabIndex = 30
        Me.Label8.Text = "Type"
        '
        '_frmEDB_Toolbars_Dock_Area_Left
        '
        Me._frmEDB_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmEDB_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmEDB_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmEDB_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmEDB_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 26)
        Me._frmEDB_Toolbars_Dock_Area_Left.Name = "_frmEDB_Toolbars_Dock_Area_Left"
        Me._frmEDB_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 845)
        Me._frmEDB_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tb
        '
        'tb
        '
        Me.tb.DesignerFlags = 1
        Me.tb.DockWithinContainer = Me
        Me.tb.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.tb.LockToolbars = True
        Me.tb.MdiMergeable = False
        OptionSet1.AllowAllUp = False
        OptionSet2.AllowAllUp = False
        OptionSet3.AllowAllUp = False
        Me.tb.OptionSets.Add(OptionSet1)
        Me.tb.OptionSets.Add(OptionSet2)
        Me.tb.OptionSets.Add(OptionSet3)
        Me.tb.ShowFullMenusDelay = 500
        Me.tb.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        StateButtonTool1.InstanceProps.IsFirstInGroup = True
        PopupMenuTool1.InstanceProps.IsFirstInGroup = True
        LabelTool1.InstanceProps.IsFirstInGroup = True
        PopupMenuTool2.InstanceProps.IsFirstInGroup = True
        LabelTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, StateButtonTool1, StateButtonTool2, StateButtonTool3, PopupMenuTool1, LabelTool1, ComboBoxTool1, ComboBoxTool2, PopupMenuTool2, LabelTool2, TextBoxTool1, ButtonTool2, ButtonTool3, ButtonTool4})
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
        ButtonTool5.SharedPropsInternal.AppearancesSmall.Appearance = Appearance24
        ButtonTool5.SharedPropsInternal.Caption = "Help"
        Appearance25.Image = resources.GetObject("Appearance25.Image")
        ButtonTool6.SharedPropsInternal.AppearancesSmall.Appearance = Appearance25
        ButtonTool6.SharedPropsInternal.Caption = "&Save"
        ButtonTool6.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance26.Image = My.Resources.Resources.Exit_16x16
        ButtonTool7.SharedPropsInternal.AppearancesSmall.Appearance = Appearance26
        ButtonTool7.SharedPropsInternal.Caption = "E&xit"
        ButtonTool7.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance28.Image = resources.GetObject("Appearance28.Image")
        ButtonTool8.SharedPropsInternal.AppearancesSmall.Appearance = Appearance28
        ButtonTool8.SharedPropsInternal.Caption = "&Print"
        ButtonTool8.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance29.Image = My.Resources.Resources.XPEmailSend
        ButtonTool9.SharedPropsInternal.AppearancesSmall.Appearance = Appearance29
        ButtonTool9.SharedPropsInternal.Caption = "Email Tech"
        ButtonTool9.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance30.Image = My.Resources.Resources.Dispatch_16x16
        ButtonTool10.SharedPropsInternal.AppearancesSmall.Appearance = Appearance30
        ButtonTool10.SharedPropsInternal.Caption = "Recall Dispatch"
        Appearance31.Image = resources.GetObject("Appearance31.Image")
        ButtonTool11.SharedPropsInternal.AppearancesSmall.Appearance = Appearance31
        ButtonTool11.SharedPropsInternal.Caption = "Qualify"
        LabelTool3.SharedPropsInternal.Caption = "Board"
        ComboBoxTool3.SharedPropsInternal.Caption = "EDBScreens"
        ComboBoxTool3.ValueList = ValueList1
        ComboBoxTool4.MaxLength = 50
        ComboBoxTool4.SharedPropsInternal.Caption = "EDBFilterMode"
        ComboBoxTool4.SharedPropsInternal.Width = 60
        ComboBoxTool4.ValueList = ValueList2
        Appearance32.Image = resources.GetObject("Appearance32.Image")
        PopupMenuTool3.SharedPropsInternal.AppearancesSmall.Appearance = Appearance32
        PopupMenuTool3.SharedPropsInternal.Caption = "MapPoint"
        PopupMenuTool3.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyInMenus
        ButtonTool17.InstanceProps.IsFirstInGroup = True
        ButtonTool18.InstanceProps.IsFirstInGroup = True
        ButtonTool19.InstanceProps.IsFirstInGroup = True
        ButtonTool21.InstanceProps.IsFirstInGroup = True
        PopupMenuTool3.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21})
        ButtonTool22.SharedPropsInternal.Caption = "Zoom to view"
        ButtonTool23.SharedPropsInternal.Caption = "Set current view as default"
        ButtonTool24.SharedPropsInternal.Caption = "Optimize Routes"
        ButtonTool25.SharedPropsInternal.Caption = "Plot tech routes"
        ButtonTool26.SharedPropsInternal.Caption = "Calculate directions"
        ButtonTool27.SharedPropsInternal.Caption = "Clear points"
        ButtonTool28.SharedPropsInternal.Caption = "Update location position"
        ButtonTool29.SharedPropsInternal.Caption = "Find location on map"
        ButtonTool30.SharedPropsInternal.Caption = "Print map"
        ButtonTool31.SharedPropsInternal.Caption = "Disable map"
        Appearance33.Image = My.Resources.Resources.XP_Tools
        ButtonTool32.SharedPropsInternal.AppearancesSmall.Appearance = Appearance33
        ButtonTool32.SharedPropsInternal.Caption = "Options"
        Appearance34.Image = resources.GetObject("Appearance34.Image")
        ButtonTool33.SharedPropsInternal.AppearancesSmall.Appearance = Appearance34
        ButtonTool33.SharedPropsInternal.Caption = "Refresh"
        ButtonTool33.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool33.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.F5
        LabelTool4.SharedPropsInternal.Caption = "Find"
        TextBoxTool2.SharedPropsInternal.Caption = "Find"
        Appearance35.Image = resources.GetObject("Appearance35.Image")
        ButtonTool34.SharedPropsInternal.AppearancesSmall.Appearance = Appearance35
        ButtonTool34.SharedPropsInternal.Caption = "Find"
        StateButtonTool4.OptionSetKey = "View style"
        Appearance36.Image = resources.GetObject("Appearance36.Image")
        StateButtonTool4.SharedPropsInternal.AppearancesSmall.Appearance = Appearance36
        StateButtonTool4.SharedPropsInternal.Caption = "Dispatch view"
        StateButtonTool4.SharedPropsInternal.Category = "ViewStyle"
        StateButtonTool5.OptionSetKey = "View style"
        Appearance37.Image = resources.GetObject("Appearance37.Image")
        StateButtonTool5.SharedPropsInternal.AppearancesSmall.Appearance = Appearance37
        StateButtonTool5.SharedPropsInternal.Caption = "Week view"
        StateButtonTool5.SharedPropsInternal.Category = "ViewStyle"
        StateButtonTool6.OptionSetKey = "View style"
        Appearance38.Image = resources.GetObject("Appearance38.Image")
        StateButtonTool6.SharedPropsInternal.AppearancesSmall.Appearance = Appearance38
        StateButtonTool6.SharedPropsInternal.Caption = "Month view"
        StateButtonTool6.SharedPropsInternal.Category = "ViewStyle"
        Appearance39.Image = My.Resources.Resources.XP_Activity
        PopupMenuTool4.SharedPropsInternal.AppearancesSmall.Appearance = Appearance39
        PopupMenuTool4.SharedPropsInternal.Caption = "Activiti&es"
        PopupMenuTool4.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool37.InstanceProps.IsFirstInGroup = True
        ButtonTool40.InstanceProps.IsFirstInGroup = True
        PopupMenuTool4.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool40, ButtonTool41})
        Appearance40.Image = My.Resources.Resources.XP_Customer
        ButtonTool42.SharedPropsInternal.AppearancesSmall.Appearance = Appearance40
        ButtonTool42.SharedPropsInternal.Caption = "Edit Customer Information"
        ButtonTool42.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.tb.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11, LabelTool3, ComboBoxTool3, ComboBoxTool4, PopupMenuTool3, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33, LabelTool4, TextBoxTool2, ButtonTool34, StateButtonTool4, StateButtonTool5, StateButtonTool6, PopupMenuTool4, ButtonTool42})
        '
        '_frmEDB_Toolbars_Dock_Area_Right
        '
        Me._frmEDB_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmEDB_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmEDB_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmEDB_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmEDB_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1276, 26)
        Me._frmEDB_Toolbars_Dock_Area_Right.Name = "_frmEDB_Toolbars_Dock_Area_Right"
        Me._frmEDB_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 845)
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
        Me._frmEDB_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1276, 26)
        Me._frmEDB_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tb
        '
        '_frmEDB_Toolbars_Dock_Area_Bottom
        '
        Me._frmEDB_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmEDB_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmEDB_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmEDB_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmEDB_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 871)
        Me._frmEDB_Toolbars_Dock_Area_Bottom.Name = "_frmEDB_Toolbars_Dock_Area_Bottom"
        Me._frmEDB_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1276, 0)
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
        Me.ClientSize = New System.Drawing.Size(1276, 871)
        Me.Controls.Add(Me.frmEDB_Fill_Panel)
        Me.Controls.Add(Me._frmEDB_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmEDB_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmEDB_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmEDB_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEDBOriginal"
        Me.Text = "EDB"
        Me.frmEDB_Fill_Panel.ResumeLayout(False)
        Me.splitEDBHorz.Panel1.ResumeLayout(False)
        Me.splitEDBHorz.Panel2.ResumeLayout(False)
        CType(Me.splitEDBHorz, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitEDBHorz.ResumeLayout(False)
        Me.splitEDBVert.Panel1.ResumeLayout(False)
        Me.splitEDBVert.Panel2.ResumeLayout(False)
        CType(Me.splitEDBVert, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitEDBVert.ResumeLayout(False)
        Me.picMap.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.Complaints, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrentDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PromisedDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
