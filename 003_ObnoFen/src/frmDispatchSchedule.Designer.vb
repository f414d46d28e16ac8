<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDispatchSchedule
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Friend WithEvents tb As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
	Friend WithEvents frmDispatchSchedule_Fill_Panel As System.Windows.Forms.Panel
	Friend WithEvents _frmDispatchSchedule_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _frmDispatchSchedule_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _frmDispatchSchedule_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _frmDispatchSchedule_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
	Friend WithEvents ctlDispatchList As ObnoFen.ctlDispatchList
	Friend WithEvents cbLocation As ObnoFen.ctlADOFillCombo
	Friend WithEvents txtCustomer As ObnoFen.AutoFillCustomer
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbStatus As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtZone As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents deCompletedTo As ObnoFen.ctlDateEditor
    Friend WithEvents deCompletedFrom As ObnoFen.ctlDateEditor
    Friend WithEvents deDispatchedTo As ObnoFen.ctlDateEditor
    Friend WithEvents deDispatchedFrom As ObnoFen.ctlDateEditor
    Friend WithEvents dePromisedTo As ObnoFen.ctlDateEditor
    Friend WithEvents dePromisedFrom As ObnoFen.ctlDateEditor
    Friend WithEvents objTechEditor As ObnoFen.ctlADOFillCombo
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cbOrderBy As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cbType As ObnoFen.ctlADOFillCombo
    Friend WithEvents tbNotes As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents tbPO As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cbPriority As ObnoFen.ctlADOFillCombo

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Draw Tool")
		Dim OptionSet2 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Transparent")
		Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
		Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Display")
		Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Clear")
		Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Print")
		Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
		Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exit")
		Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
		Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exit")
		Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Print")
		Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Dispatch Tickets")
		Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Schedule")
		Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Schedule With Notes")
		Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Display")
		Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Dispatch Tickets")
		Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Schedule")
		Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Clear")
		Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Schedule With Notes")
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDispatchSchedule))
		Me.frmDispatchSchedule_Fill_Panel = New System.Windows.Forms.Panel()
		Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
		Me.cbPriority = New ObnoFen.ctlADOFillCombo()
		Me.tbPO = New System.Windows.Forms.TextBox()
		Me.Label16 = New System.Windows.Forms.Label()
		Me.tbNotes = New System.Windows.Forms.TextBox()
		Me.Label15 = New System.Windows.Forms.Label()
		Me.cbType = New ObnoFen.ctlADOFillCombo()
		Me.Label14 = New System.Windows.Forms.Label()
		Me.Label13 = New System.Windows.Forms.Label()
		Me.cbOrderBy = New System.Windows.Forms.ComboBox()
		Me.Label12 = New System.Windows.Forms.Label()
		Me.objTechEditor = New ObnoFen.ctlADOFillCombo()
		Me.deCompletedTo = New ObnoFen.ctlDateEditor()
		Me.deCompletedFrom = New ObnoFen.ctlDateEditor()
		Me.deDispatchedTo = New ObnoFen.ctlDateEditor()
		Me.deDispatchedFrom = New ObnoFen.ctlDateEditor()
		Me.dePromisedTo = New ObnoFen.ctlDateEditor()
		Me.dePromisedFrom = New ObnoFen.ctlDateEditor()
		Me.txtZone = New System.Windows.Forms.TextBox()
		Me.Label11 = New System.Windows.Forms.Label()
		Me.Label10 = New System.Windows.Forms.Label()
		Me.Label8 = New System.Windows.Forms.Label()
		Me.Label9 = New System.Windows.Forms.Label()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.cbStatus = New System.Windows.Forms.ComboBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.cbLocation = New ObnoFen.ctlADOFillCombo()
		Me.txtCustomer = New ObnoFen.AutoFillCustomer()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.ctlDispatchList = New ObnoFen.ctlDispatchList()
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
		Me.tb = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
		Me.frmDispatchSchedule_Fill_Panel.SuspendLayout()
		CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SplitContainer1.Panel1.SuspendLayout()
		Me.SplitContainer1.Panel2.SuspendLayout()
		Me.SplitContainer1.SuspendLayout()
		CType(Me.deCompletedTo, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.deCompletedFrom, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.deDispatchedTo, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.deDispatchedFrom, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dePromisedTo, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dePromisedFrom, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.tb, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'frmDispatchSchedule_Fill_Panel
		'
		Me.frmDispatchSchedule_Fill_Panel.Controls.Add(Me.SplitContainer1)
		Me.frmDispatchSchedule_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
		Me.frmDispatchSchedule_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
		Me.frmDispatchSchedule_Fill_Panel.Location = New System.Drawing.Point(0, 24)
		Me.frmDispatchSchedule_Fill_Panel.Name = "frmDispatchSchedule_Fill_Panel"
		Me.frmDispatchSchedule_Fill_Panel.Size = New System.Drawing.Size(717, 542)
		Me.frmDispatchSchedule_Fill_Panel.TabIndex = 0
		'
		'SplitContainer1
		'
		Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
		Me.SplitContainer1.Name = "SplitContainer1"
		Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
		'
		'SplitContainer1.Panel1
		'
		Me.SplitContainer1.Panel1.Controls.Add(Me.cbPriority)
		Me.SplitContainer1.Panel1.Controls.Add(Me.tbPO)
		Me.SplitContainer1.Panel1.Controls.Add(Me.Label16)
		Me.SplitContainer1.Panel1.Controls.Add(Me.tbNotes)
		Me.SplitContainer1.Panel1.Controls.Add(Me.Label15)
		Me.SplitContainer1.Panel1.Controls.Add(Me.cbType)
		Me.SplitContainer1.Panel1.Controls.Add(Me.Label14)
		Me.SplitContainer1.Panel1.Controls.Add(Me.Label13)
		Me.SplitContainer1.Panel1.Controls.Add(Me.cbOrderBy)
		Me.SplitContainer1.Panel1.Controls.Add(Me.Label12)
		Me.SplitContainer1.Panel1.Controls.Add(Me.objTechEditor)
		Me.SplitContainer1.Panel1.Controls.Add(Me.deCompletedTo)
		Me.SplitContainer1.Panel1.Controls.Add(Me.deCompletedFrom)
		Me.SplitContainer1.Panel1.Controls.Add(Me.deDispatchedTo)
		Me.SplitContainer1.Panel1.Controls.Add(Me.deDispatchedFrom)
		Me.SplitContainer1.Panel1.Controls.Add(Me.dePromisedTo)
		Me.SplitContainer1.Panel1.Controls.Add(Me.dePromisedFrom)
		Me.SplitContainer1.Panel1.Controls.Add(Me.txtZone)
		Me.SplitContainer1.Panel1.Controls.Add(Me.Label11)
		Me.SplitContainer1.Panel1.Controls.Add(Me.Label10)
		Me.SplitContainer1.Panel1.Controls.Add(Me.Label8)
		Me.SplitContainer1.Panel1.Controls.Add(Me.Label9)
		Me.SplitContainer1.Panel1.Controls.Add(Me.Label6)
		Me.SplitContainer1.Panel1.Controls.Add(Me.Label7)
		Me.SplitContainer1.Panel1.Controls.Add(Me.Label5)
		Me.SplitContainer1.Panel1.Controls.Add(Me.Label4)
		Me.SplitContainer1.Panel1.Controls.Add(Me.cbStatus)
		Me.SplitContainer1.Panel1.Controls.Add(Me.Label3)
		Me.SplitContainer1.Panel1.Controls.Add(Me.cbLocation)
		Me.SplitContainer1.Panel1.Controls.Add(Me.txtCustomer)
		Me.SplitContainer1.Panel1.Controls.Add(Me.Label2)
		Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
		'
		'SplitContainer1.Panel2
		'
		Me.SplitContainer1.Panel2.Controls.Add(Me.ctlDispatchList)
		Me.SplitContainer1.Size = New System.Drawing.Size(717, 542)
		Me.SplitContainer1.SplitterDistance = 180
		Me.SplitContainer1.TabIndex = 0
		'
		'cbPriority
		'
		Me.cbPriority.Colors = False
		Me.cbPriority.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.cbPriority.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cbPriority.FormattingEnabled = True
		Me.cbPriority.Location = New System.Drawing.Point(502, 5)
		Me.cbPriority.Name = "cbPriority"
		Me.cbPriority.RequireListEntry = False
		Me.cbPriority.Size = New System.Drawing.Size(200, 21)
		Me.cbPriority.TabIndex = 10
		Me.cbPriority.Value = ""
		'
		'tbPO
		'
		Me.tbPO.Location = New System.Drawing.Point(502, 157)
		Me.tbPO.Name = "tbPO"
		Me.tbPO.Size = New System.Drawing.Size(200, 20)
		Me.tbPO.TabIndex = 16
		'
		'Label16
		'
		Me.Label16.AutoSize = True
		Me.Label16.Location = New System.Drawing.Point(420, 160)
		Me.Label16.Name = "Label16"
		Me.Label16.Size = New System.Drawing.Size(69, 13)
		Me.Label16.TabIndex = 54
		Me.Label16.Text = "Customer PO"
		'
		'tbNotes
		'
		Me.tbNotes.Location = New System.Drawing.Point(502, 131)
		Me.tbNotes.Name = "tbNotes"
		Me.tbNotes.Size = New System.Drawing.Size(200, 20)
		Me.tbNotes.TabIndex = 15
		'
		'Label15
		'
		Me.Label15.AutoSize = True
		Me.Label15.Location = New System.Drawing.Point(420, 134)
		Me.Label15.Name = "Label15"
		Me.Label15.Size = New System.Drawing.Size(35, 13)
		Me.Label15.TabIndex = 52
		Me.Label15.Text = "Notes"
		'
		'cbType
		'
		Me.cbType.Colors = False
		Me.cbType.FormattingEnabled = True
		Me.cbType.Location = New System.Drawing.Point(502, 105)
		Me.cbType.Name = "cbType"
		Me.cbType.RequireListEntry = False
		Me.cbType.Size = New System.Drawing.Size(200, 21)
		Me.cbType.TabIndex = 14
		Me.cbType.Value = ""
		'
		'Label14
		'
		Me.Label14.AutoSize = True
		Me.Label14.Location = New System.Drawing.Point(420, 109)
		Me.Label14.Name = "Label14"
		Me.Label14.Size = New System.Drawing.Size(76, 13)
		Me.Label14.TabIndex = 50
		Me.Label14.Text = "Dispatch Type"
		'
		'Label13
		'
		Me.Label13.AutoSize = True
		Me.Label13.Location = New System.Drawing.Point(420, 83)
		Me.Label13.Name = "Label13"
		Me.Label13.Size = New System.Drawing.Size(48, 13)
		Me.Label13.TabIndex = 49
		Me.Label13.Text = "Order By"
		'
		'cbOrderBy
		'
		Me.cbOrderBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cbOrderBy.FormattingEnabled = True
		Me.cbOrderBy.Items.AddRange(New Object() {"Date Promised", "Dispatch", "Tech"})
		Me.cbOrderBy.Location = New System.Drawing.Point(502, 79)
		Me.cbOrderBy.Name = "cbOrderBy"
		Me.cbOrderBy.Size = New System.Drawing.Size(200, 21)
		Me.cbOrderBy.TabIndex = 13
		'
		'Label12
		'
		Me.Label12.AutoSize = True
		Me.Label12.Location = New System.Drawing.Point(420, 57)
		Me.Label12.Name = "Label12"
		Me.Label12.Size = New System.Drawing.Size(60, 13)
		Me.Label12.TabIndex = 47
		Me.Label12.Text = "Technician"
		'
		'objTechEditor
		'
		Me.objTechEditor.Colors = False
		Me.objTechEditor.FormattingEnabled = True
		Me.objTechEditor.Location = New System.Drawing.Point(502, 53)
		Me.objTechEditor.Name = "objTechEditor"
		Me.objTechEditor.RequireListEntry = False
		Me.objTechEditor.Size = New System.Drawing.Size(200, 21)
		Me.objTechEditor.TabIndex = 12
		Me.objTechEditor.Value = ""
		'
		'deCompletedTo
		'
		Me.deCompletedTo.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
		Me.deCompletedTo.GridObject = Nothing
		Me.deCompletedTo.Location = New System.Drawing.Point(224, 131)
		Me.deCompletedTo.MaskInput = ""
		Me.deCompletedTo.Name = "deCompletedTo"
		Me.deCompletedTo.Size = New System.Drawing.Size(89, 21)
		Me.deCompletedTo.TabIndex = 9
		'
		'deCompletedFrom
		'
		Me.deCompletedFrom.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
		Me.deCompletedFrom.GridObject = Nothing
		Me.deCompletedFrom.Location = New System.Drawing.Point(99, 131)
		Me.deCompletedFrom.MaskInput = ""
		Me.deCompletedFrom.Name = "deCompletedFrom"
		Me.deCompletedFrom.Size = New System.Drawing.Size(89, 21)
		Me.deCompletedFrom.TabIndex = 8
		'
		'deDispatchedTo
		'
		Me.deDispatchedTo.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
		Me.deDispatchedTo.GridObject = Nothing
		Me.deDispatchedTo.Location = New System.Drawing.Point(224, 105)
		Me.deDispatchedTo.MaskInput = ""
		Me.deDispatchedTo.Name = "deDispatchedTo"
		Me.deDispatchedTo.Size = New System.Drawing.Size(89, 21)
		Me.deDispatchedTo.TabIndex = 7
		'
		'deDispatchedFrom
		'
		Me.deDispatchedFrom.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
		Me.deDispatchedFrom.GridObject = Nothing
		Me.deDispatchedFrom.Location = New System.Drawing.Point(99, 105)
		Me.deDispatchedFrom.MaskInput = ""
		Me.deDispatchedFrom.Name = "deDispatchedFrom"
		Me.deDispatchedFrom.Size = New System.Drawing.Size(89, 21)
		Me.deDispatchedFrom.TabIndex = 6
		'
		'dePromisedTo
		'
		Me.dePromisedTo.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
		Me.dePromisedTo.GridObject = Nothing
		Me.dePromisedTo.Location = New System.Drawing.Point(224, 79)
		Me.dePromisedTo.MaskInput = ""
		Me.dePromisedTo.Name = "dePromisedTo"
		Me.dePromisedTo.Size = New System.Drawing.Size(89, 21)
		Me.dePromisedTo.TabIndex = 5
		'
		'dePromisedFrom
		'
		Me.dePromisedFrom.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
		Me.dePromisedFrom.GridObject = Nothing
		Me.dePromisedFrom.Location = New System.Drawing.Point(99, 79)
		Me.dePromisedFrom.MaskInput = ""
		Me.dePromisedFrom.Name = "dePromisedFrom"
		Me.dePromisedFrom.Size = New System.Drawing.Size(89, 21)
		Me.dePromisedFrom.TabIndex = 4
		'
		'txtZone
		'
		Me.txtZone.Location = New System.Drawing.Point(502, 29)
		Me.txtZone.Name = "txtZone"
		Me.txtZone.Size = New System.Drawing.Size(200, 20)
		Me.txtZone.TabIndex = 11
		'
		'Label11
		'
		Me.Label11.AutoSize = True
		Me.Label11.Location = New System.Drawing.Point(420, 33)
		Me.Label11.Name = "Label11"
		Me.Label11.Size = New System.Drawing.Size(32, 13)
		Me.Label11.TabIndex = 38
		Me.Label11.Text = "Zone"
		'
		'Label10
		'
		Me.Label10.AutoSize = True
		Me.Label10.Location = New System.Drawing.Point(420, 10)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.Size(38, 13)
		Me.Label10.TabIndex = 36
		Me.Label10.Text = "Priority"
		'
		'Label8
		'
		Me.Label8.AutoSize = True
		Me.Label8.Location = New System.Drawing.Point(196, 135)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(20, 13)
		Me.Label8.TabIndex = 34
		Me.Label8.Text = "To"
		'
		'Label9
		'
		Me.Label9.AutoSize = True
		Me.Label9.Location = New System.Drawing.Point(6, 135)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(83, 13)
		Me.Label9.TabIndex = 32
		Me.Label9.Text = "Date Completed"
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.Location = New System.Drawing.Point(196, 109)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(20, 13)
		Me.Label6.TabIndex = 30
		Me.Label6.Text = "To"
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.Location = New System.Drawing.Point(6, 109)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(87, 13)
		Me.Label7.TabIndex = 28
		Me.Label7.Text = "Date Dispatched"
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.Location = New System.Drawing.Point(196, 83)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(20, 13)
		Me.Label5.TabIndex = 26
		Me.Label5.Text = "To"
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(6, 83)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(76, 13)
		Me.Label4.TabIndex = 24
		Me.Label4.Text = "Date Promised"
		'
		'cbStatus
		'
		Me.cbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cbStatus.FormattingEnabled = True
		Me.cbStatus.Location = New System.Drawing.Point(99, 53)
		Me.cbStatus.Name = "cbStatus"
		Me.cbStatus.Size = New System.Drawing.Size(301, 21)
		Me.cbStatus.TabIndex = 3
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(6, 57)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(37, 13)
		Me.Label3.TabIndex = 22
		Me.Label3.Text = "Status"
		'
		'cbLocation
		'
		Me.cbLocation.Colors = False
		Me.cbLocation.FormattingEnabled = True
		Me.cbLocation.Location = New System.Drawing.Point(99, 29)
		Me.cbLocation.Name = "cbLocation"
		Me.cbLocation.RequireListEntry = False
		Me.cbLocation.Size = New System.Drawing.Size(300, 21)
		Me.cbLocation.TabIndex = 2
		Me.cbLocation.Value = ""
		'
		'txtCustomer
		'
		Me.txtCustomer.AcceptsReturn = False
		Me.txtCustomer.AcceptsTab = False
		Me.txtCustomer.AutoFillCustomerSearchType = CustSearch.CustSearchTypeEnum.CustomerLocation
		Me.txtCustomer.AutoLockNumber = False
		Me.txtCustomer.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
		Me.txtCustomer.DefaultSearch = 2
		Me.txtCustomer.DisconnectedMode = False
		Me.txtCustomer.HideSelection = True
		Me.txtCustomer.Lines = New String(-1) {}
		Me.txtCustomer.Location = New System.Drawing.Point(98, 6)
		Me.txtCustomer.MaxLength = 32767
		Me.txtCustomer.Name = "txtCustomer"
		Me.txtCustomer.Number = ""
		Me.txtCustomer.ReadOnly = False
		Me.txtCustomer.SelectedText = ""
		Me.txtCustomer.SelectionLength = 0
		Me.txtCustomer.SelectionStart = 0
		Me.txtCustomer.Size = New System.Drawing.Size(301, 20)
		Me.txtCustomer.TabIndex = 1
		Me.txtCustomer.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtCustomer.Value = Nothing
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(6, 33)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(48, 13)
		Me.Label2.TabIndex = 21
		Me.Label2.Text = "Location"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(6, 10)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(51, 13)
		Me.Label1.TabIndex = 18
		Me.Label1.Text = "Customer"
		'
		'ctlDispatchList
		'
		Me.ctlDispatchList.CompleteDateEnd = New Date(CType(0, Long))
		Me.ctlDispatchList.CompleteDateStart = New Date(CType(0, Long))
		Me.ctlDispatchList.CustNo = ""
		Me.ctlDispatchList.DispatchDateEnd = New Date(CType(0, Long))
		Me.ctlDispatchList.DispatchDateStart = New Date(CType(0, Long))
		Me.ctlDispatchList.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ctlDispatchList.Location = New System.Drawing.Point(0, 0)
		Me.ctlDispatchList.LocNo = ""
		Me.ctlDispatchList.Name = "ctlDispatchList"
		Me.ctlDispatchList.NotesFilter = ""
		Me.ctlDispatchList.OrderBy = ObnoFen.ctlDispatchList.DispatchListOrderBy.Dispatch
		Me.ctlDispatchList.PO = ""
		Me.ctlDispatchList.Priority = ""
		Me.ctlDispatchList.PromiseDateEnd = New Date(CType(0, Long))
		Me.ctlDispatchList.PromiseDateStart = New Date(CType(0, Long))
		Me.ctlDispatchList.Size = New System.Drawing.Size(717, 358)
		Me.ctlDispatchList.Status = ""
		Me.ctlDispatchList.TabIndex = 0
		Me.ctlDispatchList.TechID = ""
		Me.ctlDispatchList.Type = ""
		Me.ctlDispatchList.Zone = ""
		'
		'_frmDispatchSchedule_Toolbars_Dock_Area_Left
		'
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 24)
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Left.Name = "_frmDispatchSchedule_Toolbars_Dock_Area_Left"
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 542)
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tb
		'
		'tb
		'
		Me.tb.DesignerFlags = 1
		Me.tb.DockWithinContainer = Me
		Me.tb.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
		Me.tb.LockToolbars = True
		OptionSet1.AllowAllUp = False
		OptionSet2.AllowAllUp = False
		Me.tb.OptionSets.Add(OptionSet1)
		Me.tb.OptionSets.Add(OptionSet2)
		Me.tb.ShowFullMenusDelay = 500
		Me.tb.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.WindowsVista
		UltraToolbar1.DockedColumn = 0
		UltraToolbar1.DockedRow = 0
		ButtonTool1.InstanceProps.IsFirstInGroup = True
		PopupMenuTool1.InstanceProps.IsFirstInGroup = True
		ButtonTool3.InstanceProps.IsFirstInGroup = True
		ButtonTool4.InstanceProps.IsFirstInGroup = True
		UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, PopupMenuTool1, ButtonTool3, ButtonTool4})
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
		Appearance27.Image = resources.GetObject("Appearance27.Image")
		ButtonTool5.SharedPropsInternal.AppearancesSmall.Appearance = Appearance27
		ButtonTool5.SharedPropsInternal.Caption = "Help"
		Appearance28.Image = My.Resources.Exit_16x16
		ButtonTool6.SharedPropsInternal.AppearancesSmall.Appearance = Appearance28
		ButtonTool6.SharedPropsInternal.Caption = "E&xit"
		ButtonTool6.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		Appearance35.Image = resources.GetObject("Appearance35.Image")
		PopupMenuTool2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance35
		PopupMenuTool2.SharedPropsInternal.Caption = "Print"
		PopupMenuTool2.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		PopupMenuTool2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool7, ButtonTool8, ButtonTool9})
		Appearance36.Image = resources.GetObject("Appearance36.Image")
		ButtonTool10.SharedPropsInternal.AppearancesSmall.Appearance = Appearance36
		ButtonTool10.SharedPropsInternal.Caption = "Display"
		ButtonTool10.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		ButtonTool11.SharedPropsInternal.Caption = "Dispatch Tickets"
		ButtonTool12.SharedPropsInternal.Caption = "Schedule"
		Appearance11.Image = resources.GetObject("Appearance11.Image")
		ButtonTool13.SharedPropsInternal.AppearancesSmall.Appearance = Appearance11
		ButtonTool13.SharedPropsInternal.Caption = "Clear"
		ButtonTool13.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		ButtonTool14.SharedPropsInternal.Caption = "Schedule With Notes"
		Me.tb.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool5, ButtonTool6, PopupMenuTool2, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14})
		'
		'_frmDispatchSchedule_Toolbars_Dock_Area_Right
		'
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(717, 24)
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Right.Name = "_frmDispatchSchedule_Toolbars_Dock_Area_Right"
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 542)
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Right.ToolbarsManager = Me.tb
		'
		'_frmDispatchSchedule_Toolbars_Dock_Area_Top
		'
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Top.Name = "_frmDispatchSchedule_Toolbars_Dock_Area_Top"
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(717, 24)
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tb
		'
		'_frmDispatchSchedule_Toolbars_Dock_Area_Bottom
		'
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 566)
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Bottom.Name = "_frmDispatchSchedule_Toolbars_Dock_Area_Bottom"
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(717, 0)
		Me._frmDispatchSchedule_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.tb
		'
		'frmDispatchSchedule
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(717, 566)
		Me.Controls.Add(Me.frmDispatchSchedule_Fill_Panel)
		Me.Controls.Add(Me._frmDispatchSchedule_Toolbars_Dock_Area_Left)
		Me.Controls.Add(Me._frmDispatchSchedule_Toolbars_Dock_Area_Right)
		Me.Controls.Add(Me._frmDispatchSchedule_Toolbars_Dock_Area_Top)
		Me.Controls.Add(Me._frmDispatchSchedule_Toolbars_Dock_Area_Bottom)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "frmDispatchSchedule"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Search for Dispatch"
		Me.frmDispatchSchedule_Fill_Panel.ResumeLayout(False)
		Me.SplitContainer1.Panel1.ResumeLayout(False)
		Me.SplitContainer1.Panel1.PerformLayout()
		Me.SplitContainer1.Panel2.ResumeLayout(False)
		CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.SplitContainer1.ResumeLayout(False)
		CType(Me.deCompletedTo, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.deCompletedFrom, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.deDispatchedTo, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.deDispatchedFrom, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dePromisedTo, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dePromisedFrom, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.tb, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
	End Sub
#End Region
End Class
