Partial Class frmDispatchEntry
    Inherits ObnoFen.clsFormBase

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDispatchEntry))
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Draw Tool")
        Dim OptionSet2 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Transparent")
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Add Technician")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete Technician")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim Appearance68 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete Technician")
        Dim Appearance67 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Add Technician")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim OptionSet3 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Draw Tool")
        Dim OptionSet4 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Transparent")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Email")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Activities")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exit")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EDB")
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Qualify")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Customer")
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exit")
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Display Call on Dispatch Board")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Activities")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Display Call on Dispatch Board")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Qualify a Customer")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit Customer Information")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create an Invoice")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create a Quote")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Optimized Dispatch Into Route")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Display Statement")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("View Ordered Parts")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Order Parts")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create Purchase Order")
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("View Sub Tasks")
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Qualify a Customer")
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit Customer Information")
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create an Invoice")
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Display Statement")
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Optimized Dispatch Into Route")
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("View Ordered Parts")
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Order Parts")
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create Purchase Order")
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("View Sub Tasks")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Email")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create a Quote")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Invoice")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.frmDispatchEntry_Fill_Panel = New System.Windows.Forms.Panel()
        Me.tabDispatchEntry = New System.Windows.Forms.TabControl()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.splitGeneral = New System.Windows.Forms.SplitContainer()
        Me.txtLocNotes = New System.Windows.Forms.TextBox()
        Me.Panel2_Fill_Panel = New System.Windows.Forms.Panel()
        Me.txtNotes = New ObnoFen.SpellCheckNotes()
        Me.pnlGeneralTop = New System.Windows.Forms.Panel()
        Me.tbDispatch = New System.Windows.Forms.TextBox()
        Me.lblPriority = New System.Windows.Forms.Label()
        Me.cbPriority = New ObnoFen.ctlADOFillCombo()
        Me.lblJob = New System.Windows.Forms.Label()
        Me.cbType = New ObnoFen.ctlADOFillCombo()
        Me.lblQuote = New System.Windows.Forms.Label()
        Me.txtQuote = New System.Windows.Forms.TextBox()
        Me.cbAgreement = New ObnoFen.ctlADOFillCombo()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.deDateReceived = New ObnoFen.ctlDateEditor()
        Me.cbSalesSort = New ObnoFen.ctlADOFillCombo()
        Me.cbComplaint4 = New ObnoFen.ctlADOFillCombo()
        Me.cbComplaint3 = New ObnoFen.ctlADOFillCombo()
        Me.cbComplaint2 = New ObnoFen.ctlADOFillCombo()
        Me.cbComplaint1 = New ObnoFen.ctlADOFillCombo()
        Me.txtZone = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtJob = New ObnoFen.ctlAutoFillText()
        Me.txtInvoice = New System.Windows.Forms.TextBox()
        Me.txtTimeReceived = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtPO = New System.Windows.Forms.TextBox()
        Me.lblPO = New System.Windows.Forms.Label()
        Me.txtReceivedBy = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtCalledInBy = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtEstHours = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtSkill = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblCompTime4 = New System.Windows.Forms.Label()
        Me.lblCompTime3 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblCompTime2 = New System.Windows.Forms.Label()
        Me.lblCompTime1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblSalesSort = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.tabNotes = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtNotes2 = New ObnoFen.SpellCheckNotes()
        Me.txtLocNotes2 = New System.Windows.Forms.TextBox()
        Me.tabSchedule = New System.Windows.Forms.TabPage()
        Me.tabSchedule_Fill_Panel = New System.Windows.Forms.Panel()
        Me.deDateEditor = New ObnoFen.ctlDateEditor()
        Me.fgSchedule = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me._tabSchedule_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.tbSchedule = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._tabSchedule_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._tabSchedule_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._tabSchedule_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.tabEquipment = New System.Windows.Forms.TabPage()
        Me.tabEquipment_Fill_Panel = New System.Windows.Forms.Panel()
        Me.ctlEquipmentGrid = New ObnoFen.ctlEquipmentGrid()
        Me.tabDocuments = New System.Windows.Forms.TabPage()
        Me.ctlAttachedDocuments = New ObnoFen.ctlAttachedDocuments()
        Me.tabParts = New System.Windows.Forms.TabPage()
        Me.tabParts_Fill_Panel = New System.Windows.Forms.Panel()
        Me.fgParts = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.ctlBalances = New ObnoFen.ReceivablesBalanceDisplay()
        Me.cbLocation = New ObnoFen.ctlADOFillCombo()
        Me.txtCustomer = New ObnoFen.AutoFillCustomer()
        Me.pnlLocationAddress = New System.Windows.Forms.Panel()
        Me.fgContacts = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblLocAddr = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.pnlBillingAddress = New System.Windows.Forms.Panel()
        Me.cbBillLocation = New ObnoFen.ctlADOFillCombo()
        Me.lblBillAddr = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTerms = New System.Windows.Forms.Label()
        Me.lblCredit = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me._frmDispatchEntry_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.tb = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmDispatchEntry_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmDispatchEntry_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmDispatchEntry_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.timerMapUnload = New System.Windows.Forms.Timer(Me.components)
        Me.Activities = New ObnoFen.ActivitiesToolbar(Me.components)
        Me.frmDispatchEntry_Fill_Panel.SuspendLayout()
        Me.tabDispatchEntry.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        CType(Me.splitGeneral, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitGeneral.Panel1.SuspendLayout()
        Me.splitGeneral.Panel2.SuspendLayout()
        Me.splitGeneral.SuspendLayout()
        Me.Panel2_Fill_Panel.SuspendLayout()
        Me.pnlGeneralTop.SuspendLayout()
        CType(Me.deDateReceived, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabNotes.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tabSchedule.SuspendLayout()
        Me.tabSchedule_Fill_Panel.SuspendLayout()
        CType(Me.deDateEditor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgSchedule, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbSchedule, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabEquipment.SuspendLayout()
        Me.tabEquipment_Fill_Panel.SuspendLayout()
        Me.tabDocuments.SuspendLayout()
        Me.tabParts.SuspendLayout()
        Me.tabParts_Fill_Panel.SuspendLayout()
        CType(Me.fgParts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        Me.pnlLocationAddress.SuspendLayout()
        CType(Me.fgContacts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBillingAddress.SuspendLayout()
        CType(Me.tb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frmDispatchEntry_Fill_Panel
        '
        Me.frmDispatchEntry_Fill_Panel.Controls.Add(Me.tabDispatchEntry)
        Me.frmDispatchEntry_Fill_Panel.Controls.Add(Me.pnlTop)
        Me.frmDispatchEntry_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmDispatchEntry_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmDispatchEntry_Fill_Panel.Location = New System.Drawing.Point(0, 24)
        Me.frmDispatchEntry_Fill_Panel.Name = "frmDispatchEntry_Fill_Panel"
        Me.frmDispatchEntry_Fill_Panel.Size = New System.Drawing.Size(796, 552)
        Me.frmDispatchEntry_Fill_Panel.TabIndex = 0
        '
        'tabDispatchEntry
        '
        Me.tabDispatchEntry.Controls.Add(Me.tabGeneral)
        Me.tabDispatchEntry.Controls.Add(Me.tabNotes)
        Me.tabDispatchEntry.Controls.Add(Me.tabSchedule)
        Me.tabDispatchEntry.Controls.Add(Me.tabEquipment)
        Me.tabDispatchEntry.Controls.Add(Me.tabDocuments)
        Me.tabDispatchEntry.Controls.Add(Me.tabParts)
        Me.tabDispatchEntry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabDispatchEntry.Location = New System.Drawing.Point(0, 149)
        Me.tabDispatchEntry.Name = "tabDispatchEntry"
        Me.tabDispatchEntry.SelectedIndex = 0
        Me.tabDispatchEntry.Size = New System.Drawing.Size(796, 403)
        Me.tabDispatchEntry.TabIndex = 1
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.splitGeneral)
        Me.tabGeneral.Controls.Add(Me.pnlGeneralTop)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeneral.Size = New System.Drawing.Size(788, 377)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "General"
        Me.tabGeneral.UseVisualStyleBackColor = True
        '
        'splitGeneral
        '
        Me.splitGeneral.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitGeneral.Location = New System.Drawing.Point(3, 218)
        Me.splitGeneral.Name = "splitGeneral"
        '
        'splitGeneral.Panel1
        '
        Me.splitGeneral.Panel1.Controls.Add(Me.txtLocNotes)
        '
        'splitGeneral.Panel2
        '
        Me.splitGeneral.Panel2.Controls.Add(Me.Panel2_Fill_Panel)
        Me.splitGeneral.Size = New System.Drawing.Size(782, 156)
        Me.splitGeneral.SplitterDistance = 254
        Me.splitGeneral.SplitterWidth = 10
        Me.splitGeneral.TabIndex = 5
        Me.splitGeneral.TabStop = False
        '
        'txtLocNotes
        '
        Me.txtLocNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLocNotes.Location = New System.Drawing.Point(0, 0)
        Me.txtLocNotes.Multiline = True
        Me.txtLocNotes.Name = "txtLocNotes"
        Me.txtLocNotes.ReadOnly = True
        Me.txtLocNotes.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtLocNotes.Size = New System.Drawing.Size(254, 156)
        Me.txtLocNotes.TabIndex = 3
        Me.txtLocNotes.TabStop = False
        '
        'Panel2_Fill_Panel
        '
        Me.Panel2_Fill_Panel.Controls.Add(Me.txtNotes)
        Me.Panel2_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Panel2_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.Panel2_Fill_Panel.Name = "Panel2_Fill_Panel"
        Me.Panel2_Fill_Panel.Size = New System.Drawing.Size(518, 156)
        Me.Panel2_Fill_Panel.TabIndex = 0
        '
        'txtNotes
        '
        Me.txtNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNotes.Label = "Dispatch Notes"
        Me.txtNotes.Location = New System.Drawing.Point(0, 0)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.SelectedText = ""
        Me.txtNotes.SelectionLength = 0
        Me.txtNotes.SelectionStart = 0
        Me.txtNotes.Size = New System.Drawing.Size(518, 156)
        Me.txtNotes.TabIndex = 2
        '
        'pnlGeneralTop
        '
        Me.pnlGeneralTop.Controls.Add(Me.tbDispatch)
        Me.pnlGeneralTop.Controls.Add(Me.lblPriority)
        Me.pnlGeneralTop.Controls.Add(Me.cbPriority)
        Me.pnlGeneralTop.Controls.Add(Me.lblJob)
        Me.pnlGeneralTop.Controls.Add(Me.cbType)
        Me.pnlGeneralTop.Controls.Add(Me.lblQuote)
        Me.pnlGeneralTop.Controls.Add(Me.txtQuote)
        Me.pnlGeneralTop.Controls.Add(Me.cbAgreement)
        Me.pnlGeneralTop.Controls.Add(Me.Label15)
        Me.pnlGeneralTop.Controls.Add(Me.Label13)
        Me.pnlGeneralTop.Controls.Add(Me.deDateReceived)
        Me.pnlGeneralTop.Controls.Add(Me.cbSalesSort)
        Me.pnlGeneralTop.Controls.Add(Me.cbComplaint4)
        Me.pnlGeneralTop.Controls.Add(Me.cbComplaint3)
        Me.pnlGeneralTop.Controls.Add(Me.cbComplaint2)
        Me.pnlGeneralTop.Controls.Add(Me.cbComplaint1)
        Me.pnlGeneralTop.Controls.Add(Me.txtZone)
        Me.pnlGeneralTop.Controls.Add(Me.Label3)
        Me.pnlGeneralTop.Controls.Add(Me.txtJob)
        Me.pnlGeneralTop.Controls.Add(Me.txtInvoice)
        Me.pnlGeneralTop.Controls.Add(Me.txtTimeReceived)
        Me.pnlGeneralTop.Controls.Add(Me.Label19)
        Me.pnlGeneralTop.Controls.Add(Me.Label18)
        Me.pnlGeneralTop.Controls.Add(Me.txtPO)
        Me.pnlGeneralTop.Controls.Add(Me.lblPO)
        Me.pnlGeneralTop.Controls.Add(Me.txtReceivedBy)
        Me.pnlGeneralTop.Controls.Add(Me.Label17)
        Me.pnlGeneralTop.Controls.Add(Me.txtCalledInBy)
        Me.pnlGeneralTop.Controls.Add(Me.Label14)
        Me.pnlGeneralTop.Controls.Add(Me.txtEstHours)
        Me.pnlGeneralTop.Controls.Add(Me.Label11)
        Me.pnlGeneralTop.Controls.Add(Me.txtSkill)
        Me.pnlGeneralTop.Controls.Add(Me.Label10)
        Me.pnlGeneralTop.Controls.Add(Me.lblCompTime4)
        Me.pnlGeneralTop.Controls.Add(Me.lblCompTime3)
        Me.pnlGeneralTop.Controls.Add(Me.Label9)
        Me.pnlGeneralTop.Controls.Add(Me.lblCompTime2)
        Me.pnlGeneralTop.Controls.Add(Me.lblCompTime1)
        Me.pnlGeneralTop.Controls.Add(Me.Label8)
        Me.pnlGeneralTop.Controls.Add(Me.lblSalesSort)
        Me.pnlGeneralTop.Controls.Add(Me.lblType)
        Me.pnlGeneralTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlGeneralTop.Location = New System.Drawing.Point(3, 3)
        Me.pnlGeneralTop.Name = "pnlGeneralTop"
        Me.pnlGeneralTop.Size = New System.Drawing.Size(782, 215)
        Me.pnlGeneralTop.TabIndex = 0
        '
        'tbDispatch
        '
        Me.tbDispatch.Location = New System.Drawing.Point(8, 24)
        Me.tbDispatch.MaxLength = 15
        Me.tbDispatch.Name = "tbDispatch"
        Me.tbDispatch.Size = New System.Drawing.Size(215, 20)
        Me.tbDispatch.TabIndex = 1
        '
        'lblPriority
        '
        Me.lblPriority.AutoSize = True
        Me.lblPriority.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblPriority.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriority.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblPriority.Location = New System.Drawing.Point(286, 81)
        Me.lblPriority.Name = "lblPriority"
        Me.lblPriority.Size = New System.Drawing.Size(38, 13)
        Me.lblPriority.TabIndex = 93
        Me.lblPriority.Text = "Priority"
        '
        'cbPriority
        '
        Me.cbPriority.Colors = False
        Me.cbPriority.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbPriority.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPriority.FormattingEnabled = True
        Me.cbPriority.Location = New System.Drawing.Point(374, 77)
        Me.cbPriority.Name = "cbPriority"
        Me.cbPriority.RequireListEntry = False
        Me.cbPriority.Size = New System.Drawing.Size(112, 21)
        Me.cbPriority.TabIndex = 12
        Me.cbPriority.Value = ""
        '
        'lblJob
        '
        Me.lblJob.AutoSize = True
        Me.lblJob.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblJob.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJob.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblJob.Location = New System.Drawing.Point(286, 161)
        Me.lblJob.Name = "lblJob"
        Me.lblJob.Size = New System.Drawing.Size(24, 13)
        Me.lblJob.TabIndex = 92
        Me.lblJob.Text = "Job"
        '
        'cbType
        '
        Me.cbType.Colors = False
        Me.cbType.FormattingEnabled = True
        Me.cbType.Location = New System.Drawing.Point(408, 22)
        Me.cbType.Name = "cbType"
        Me.cbType.RequireListEntry = False
        Me.cbType.Size = New System.Drawing.Size(78, 21)
        Me.cbType.TabIndex = 3
        Me.cbType.Value = ""
        '
        'lblQuote
        '
        Me.lblQuote.AutoSize = True
        Me.lblQuote.Location = New System.Drawing.Point(286, 189)
        Me.lblQuote.Name = "lblQuote"
        Me.lblQuote.Size = New System.Drawing.Size(62, 13)
        Me.lblQuote.TabIndex = 90
        Me.lblQuote.Text = "From Quote"
        '
        'txtQuote
        '
        Me.txtQuote.Location = New System.Drawing.Point(375, 186)
        Me.txtQuote.MaxLength = 10
        Me.txtQuote.Name = "txtQuote"
        Me.txtQuote.ReadOnly = True
        Me.txtQuote.Size = New System.Drawing.Size(111, 20)
        Me.txtQuote.TabIndex = 89
        Me.txtQuote.TabStop = False
        '
        'cbAgreement
        '
        Me.cbAgreement.Colors = False
        Me.cbAgreement.FormattingEnabled = True
        Me.cbAgreement.Location = New System.Drawing.Point(374, 52)
        Me.cbAgreement.Name = "cbAgreement"
        Me.cbAgreement.RequireListEntry = False
        Me.cbAgreement.Size = New System.Drawing.Size(112, 21)
        Me.cbAgreement.TabIndex = 11
        Me.cbAgreement.Value = ""
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(286, 53)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(58, 13)
        Me.Label15.TabIndex = 88
        Me.Label15.Text = "Agreement"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(492, 134)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(42, 13)
        Me.Label13.TabIndex = 87
        Me.Label13.Text = "Invoice"
        '
        'deDateReceived
        '
        Me.deDateReceived.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
        Me.deDateReceived.GridObject = Nothing
        Me.deDateReceived.Location = New System.Drawing.Point(586, 77)
        Me.deDateReceived.MaskInput = ""
        Me.deDateReceived.Name = "deDateReceived"
        Me.deDateReceived.Size = New System.Drawing.Size(103, 21)
        Me.deDateReceived.TabIndex = 16
        '
        'cbSalesSort
        '
        Me.cbSalesSort.Colors = False
        Me.cbSalesSort.FormattingEnabled = True
        Me.cbSalesSort.Location = New System.Drawing.Point(495, 23)
        Me.cbSalesSort.MaxLength = 6
        Me.cbSalesSort.Name = "cbSalesSort"
        Me.cbSalesSort.RequireListEntry = False
        Me.cbSalesSort.Size = New System.Drawing.Size(194, 21)
        Me.cbSalesSort.TabIndex = 4
        Me.cbSalesSort.Value = ""
        '
        'cbComplaint4
        '
        Me.cbComplaint4.Colors = False
        Me.cbComplaint4.FormattingEnabled = True
        Me.cbComplaint4.Location = New System.Drawing.Point(7, 158)
        Me.cbComplaint4.Name = "cbComplaint4"
        Me.cbComplaint4.RequireListEntry = False
        Me.cbComplaint4.Size = New System.Drawing.Size(216, 21)
        Me.cbComplaint4.TabIndex = 8
        Me.cbComplaint4.Value = ""
        '
        'cbComplaint3
        '
        Me.cbComplaint3.Colors = False
        Me.cbComplaint3.FormattingEnabled = True
        Me.cbComplaint3.Location = New System.Drawing.Point(7, 131)
        Me.cbComplaint3.Name = "cbComplaint3"
        Me.cbComplaint3.RequireListEntry = False
        Me.cbComplaint3.Size = New System.Drawing.Size(216, 21)
        Me.cbComplaint3.TabIndex = 7
        Me.cbComplaint3.Value = ""
        '
        'cbComplaint2
        '
        Me.cbComplaint2.Colors = False
        Me.cbComplaint2.FormattingEnabled = True
        Me.cbComplaint2.Location = New System.Drawing.Point(7, 104)
        Me.cbComplaint2.Name = "cbComplaint2"
        Me.cbComplaint2.RequireListEntry = False
        Me.cbComplaint2.Size = New System.Drawing.Size(216, 21)
        Me.cbComplaint2.TabIndex = 6
        Me.cbComplaint2.Value = ""
        '
        'cbComplaint1
        '
        Me.cbComplaint1.Colors = False
        Me.cbComplaint1.FormattingEnabled = True
        Me.cbComplaint1.Location = New System.Drawing.Point(7, 77)
        Me.cbComplaint1.Name = "cbComplaint1"
        Me.cbComplaint1.RequireListEntry = False
        Me.cbComplaint1.Size = New System.Drawing.Size(216, 21)
        Me.cbComplaint1.TabIndex = 5
        Me.cbComplaint1.Value = ""
        '
        'txtZone
        '
        Me.txtZone.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtZone.Location = New System.Drawing.Point(586, 49)
        Me.txtZone.MaxLength = 7
        Me.txtZone.Name = "txtZone"
        Me.txtZone.Size = New System.Drawing.Size(103, 20)
        Me.txtZone.TabIndex = 15
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(492, 53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 13)
        Me.Label3.TabIndex = 52
        Me.Label3.Text = "Zone"
        '
        'txtJob
        '
        Me.txtJob.AcceptsReturn = False
        Me.txtJob.AcceptsTab = False
        Me.txtJob.AutoFillFilter = ""
        Me.txtJob.AutoFillFilterField = ""
        Me.txtJob.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.txtJob.DisconnectedMode = False
        Me.txtJob.GridObject = Nothing
        Me.txtJob.HideSelection = True
        Me.txtJob.HighlightOnMouseDown = True
        Me.txtJob.Lines = New String(-1) {}
        Me.txtJob.Location = New System.Drawing.Point(375, 158)
        Me.txtJob.MaxLength = 36
        Me.txtJob.Name = "txtJob"
        Me.txtJob.ReadOnly = False
        Me.txtJob.RequireListEntry = False
        Me.txtJob.SelectedText = ""
        Me.txtJob.SelectionLength = 0
        Me.txtJob.SelectionStart = 0
        Me.txtJob.Size = New System.Drawing.Size(314, 20)
        Me.txtJob.TabIndex = 19
        Me.txtJob.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtJob.Value = Nothing
        '
        'txtInvoice
        '
        Me.txtInvoice.Location = New System.Drawing.Point(586, 131)
        Me.txtInvoice.MaxLength = 10
        Me.txtInvoice.Name = "txtInvoice"
        Me.txtInvoice.Size = New System.Drawing.Size(103, 20)
        Me.txtInvoice.TabIndex = 18
        '
        'txtTimeReceived
        '
        Me.txtTimeReceived.Location = New System.Drawing.Point(586, 104)
        Me.txtTimeReceived.MaxLength = 8
        Me.txtTimeReceived.Name = "txtTimeReceived"
        Me.txtTimeReceived.Size = New System.Drawing.Size(103, 20)
        Me.txtTimeReceived.TabIndex = 17
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(492, 108)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(79, 13)
        Me.Label19.TabIndex = 79
        Me.Label19.Text = "Time Received"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(492, 81)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(79, 13)
        Me.Label18.TabIndex = 77
        Me.Label18.Text = "Date Received"
        '
        'txtPO
        '
        Me.txtPO.Location = New System.Drawing.Point(375, 131)
        Me.txtPO.MaxLength = 20
        Me.txtPO.Name = "txtPO"
        Me.txtPO.Size = New System.Drawing.Size(111, 20)
        Me.txtPO.TabIndex = 14
        '
        'lblPO
        '
        Me.lblPO.AutoSize = True
        Me.lblPO.Location = New System.Drawing.Point(286, 135)
        Me.lblPO.Name = "lblPO"
        Me.lblPO.Size = New System.Drawing.Size(69, 13)
        Me.lblPO.TabIndex = 75
        Me.lblPO.Text = "Customer PO"
        '
        'txtReceivedBy
        '
        Me.txtReceivedBy.Location = New System.Drawing.Point(375, 104)
        Me.txtReceivedBy.MaxLength = 10
        Me.txtReceivedBy.Name = "txtReceivedBy"
        Me.txtReceivedBy.Size = New System.Drawing.Size(111, 20)
        Me.txtReceivedBy.TabIndex = 13
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(286, 108)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(68, 13)
        Me.Label17.TabIndex = 73
        Me.Label17.Text = "Received By"
        '
        'txtCalledInBy
        '
        Me.txtCalledInBy.Location = New System.Drawing.Point(289, 23)
        Me.txtCalledInBy.MaxLength = 20
        Me.txtCalledInBy.Name = "txtCalledInBy"
        Me.txtCalledInBy.Size = New System.Drawing.Size(113, 20)
        Me.txtCalledInBy.TabIndex = 2
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(286, 7)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(63, 13)
        Me.Label14.TabIndex = 68
        Me.Label14.Text = "Called In By"
        '
        'txtEstHours
        '
        Me.txtEstHours.Location = New System.Drawing.Point(226, 186)
        Me.txtEstHours.Name = "txtEstHours"
        Me.txtEstHours.Size = New System.Drawing.Size(43, 20)
        Me.txtEstHours.TabIndex = 10
        Me.txtEstHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(140, 190)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(84, 13)
        Me.Label11.TabIndex = 64
        Me.Label11.Text = "Estimated Hours"
        '
        'txtSkill
        '
        Me.txtSkill.Location = New System.Drawing.Point(85, 186)
        Me.txtSkill.MaxLength = 2
        Me.txtSkill.Name = "txtSkill"
        Me.txtSkill.Size = New System.Drawing.Size(43, 20)
        Me.txtSkill.TabIndex = 9
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 190)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 13)
        Me.Label10.TabIndex = 62
        Me.Label10.Text = "Skill Required"
        '
        'lblCompTime4
        '
        Me.lblCompTime4.BackColor = System.Drawing.SystemColors.Control
        Me.lblCompTime4.Location = New System.Drawing.Point(232, 158)
        Me.lblCompTime4.Name = "lblCompTime4"
        Me.lblCompTime4.Size = New System.Drawing.Size(37, 23)
        Me.lblCompTime4.TabIndex = 61
        Me.lblCompTime4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCompTime3
        '
        Me.lblCompTime3.BackColor = System.Drawing.SystemColors.Control
        Me.lblCompTime3.Location = New System.Drawing.Point(232, 131)
        Me.lblCompTime3.Name = "lblCompTime3"
        Me.lblCompTime3.Size = New System.Drawing.Size(37, 23)
        Me.lblCompTime3.TabIndex = 60
        Me.lblCompTime3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(4, 53)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(119, 13)
        Me.Label9.TabIndex = 53
        Me.Label9.Text = "Service Request Codes"
        '
        'lblCompTime2
        '
        Me.lblCompTime2.BackColor = System.Drawing.SystemColors.Control
        Me.lblCompTime2.Location = New System.Drawing.Point(232, 104)
        Me.lblCompTime2.Name = "lblCompTime2"
        Me.lblCompTime2.Size = New System.Drawing.Size(37, 23)
        Me.lblCompTime2.TabIndex = 59
        Me.lblCompTime2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCompTime1
        '
        Me.lblCompTime1.BackColor = System.Drawing.SystemColors.Control
        Me.lblCompTime1.Location = New System.Drawing.Point(232, 77)
        Me.lblCompTime1.Name = "lblCompTime1"
        Me.lblCompTime1.Size = New System.Drawing.Size(37, 23)
        Me.lblCompTime1.TabIndex = 58
        Me.lblCompTime1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(4, 7)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(49, 13)
        Me.Label8.TabIndex = 50
        Me.Label8.Text = "Dispatch"
        '
        'lblSalesSort
        '
        Me.lblSalesSort.AutoSize = True
        Me.lblSalesSort.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSalesSort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalesSort.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblSalesSort.Location = New System.Drawing.Point(492, 7)
        Me.lblSalesSort.Name = "lblSalesSort"
        Me.lblSalesSort.Size = New System.Drawing.Size(55, 13)
        Me.lblSalesSort.TabIndex = 91
        Me.lblSalesSort.Text = "Sales Sort"
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblType.Location = New System.Drawing.Point(405, 7)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(31, 13)
        Me.lblType.TabIndex = 86
        Me.lblType.Text = "Type"
        '
        'tabNotes
        '
        Me.tabNotes.Controls.Add(Me.Panel1)
        Me.tabNotes.Controls.Add(Me.txtLocNotes2)
        Me.tabNotes.Location = New System.Drawing.Point(4, 22)
        Me.tabNotes.Name = "tabNotes"
        Me.tabNotes.Size = New System.Drawing.Size(788, 377)
        Me.tabNotes.TabIndex = 5
        Me.tabNotes.Text = "Notes"
        Me.tabNotes.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtNotes2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 81)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(788, 296)
        Me.Panel1.TabIndex = 1
        '
        'txtNotes2
        '
        Me.txtNotes2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNotes2.Label = "Dispatch Notes"
        Me.txtNotes2.Location = New System.Drawing.Point(0, 0)
        Me.txtNotes2.Name = "txtNotes2"
        Me.txtNotes2.SelectedText = ""
        Me.txtNotes2.SelectionLength = 0
        Me.txtNotes2.SelectionStart = 0
        Me.txtNotes2.Size = New System.Drawing.Size(788, 296)
        Me.txtNotes2.TabIndex = 0
        '
        'txtLocNotes2
        '
        Me.txtLocNotes2.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtLocNotes2.Location = New System.Drawing.Point(0, 0)
        Me.txtLocNotes2.Multiline = True
        Me.txtLocNotes2.Name = "txtLocNotes2"
        Me.txtLocNotes2.ReadOnly = True
        Me.txtLocNotes2.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtLocNotes2.Size = New System.Drawing.Size(788, 81)
        Me.txtLocNotes2.TabIndex = 0
        Me.txtLocNotes2.TabStop = False
        '
        'tabSchedule
        '
        Me.tabSchedule.Controls.Add(Me.tabSchedule_Fill_Panel)
        Me.tabSchedule.Controls.Add(Me._tabSchedule_Toolbars_Dock_Area_Left)
        Me.tabSchedule.Controls.Add(Me._tabSchedule_Toolbars_Dock_Area_Right)
        Me.tabSchedule.Controls.Add(Me._tabSchedule_Toolbars_Dock_Area_Top)
        Me.tabSchedule.Controls.Add(Me._tabSchedule_Toolbars_Dock_Area_Bottom)
        Me.tabSchedule.Location = New System.Drawing.Point(4, 22)
        Me.tabSchedule.Name = "tabSchedule"
        Me.tabSchedule.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSchedule.Size = New System.Drawing.Size(788, 377)
        Me.tabSchedule.TabIndex = 1
        Me.tabSchedule.Text = "Schedule"
        Me.tabSchedule.UseVisualStyleBackColor = True
        '
        'tabSchedule_Fill_Panel
        '
        Me.tabSchedule_Fill_Panel.Controls.Add(Me.deDateEditor)
        Me.tabSchedule_Fill_Panel.Controls.Add(Me.fgSchedule)
        Me.tabSchedule_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.tabSchedule_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabSchedule_Fill_Panel.Location = New System.Drawing.Point(3, 27)
        Me.tabSchedule_Fill_Panel.Name = "tabSchedule_Fill_Panel"
        Me.tabSchedule_Fill_Panel.Size = New System.Drawing.Size(782, 347)
        Me.tabSchedule_Fill_Panel.TabIndex = 0
        '
        'deDateEditor
        '
        Me.deDateEditor.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
        Me.deDateEditor.GridObject = Nothing
        Me.deDateEditor.Location = New System.Drawing.Point(259, 92)
        Me.deDateEditor.MaskInput = ""
        Me.deDateEditor.Name = "deDateEditor"
        Me.deDateEditor.Size = New System.Drawing.Size(149, 21)
        Me.deDateEditor.TabIndex = 58
        Me.deDateEditor.TabStop = False
        '
        'fgSchedule
        '
        Me.fgSchedule.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgSchedule.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgSchedule.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.fgSchedule.ColumnInfo = resources.GetString("fgSchedule.ColumnInfo")
        Me.fgSchedule.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgSchedule.EditOptions = CType(125, C1.Win.C1FlexGrid.EditFlags)
        Me.fgSchedule.ExtendLastCol = True
        Me.fgSchedule.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.fgSchedule.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgSchedule.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fgSchedule.Location = New System.Drawing.Point(0, 0)
        Me.fgSchedule.Name = "fgSchedule"
        Me.fgSchedule.Rows.Count = 1
        Me.fgSchedule.Rows.DefaultSize = 17
        Me.fgSchedule.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgSchedule.Size = New System.Drawing.Size(782, 347)
        Me.fgSchedule.StyleInfo = resources.GetString("fgSchedule.StyleInfo")
        Me.fgSchedule.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.fgSchedule.TabIndex = 40
        '
        '_tabSchedule_Toolbars_Dock_Area_Left
        '
        Me._tabSchedule_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._tabSchedule_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._tabSchedule_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._tabSchedule_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._tabSchedule_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(3, 27)
        Me._tabSchedule_Toolbars_Dock_Area_Left.Name = "_tabSchedule_Toolbars_Dock_Area_Left"
        Me._tabSchedule_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 347)
        Me._tabSchedule_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tbSchedule
        '
        'tbSchedule
        '
        Me.tbSchedule.DesignerFlags = 1
        Me.tbSchedule.DockWithinContainer = Me.tabSchedule
        Me.tbSchedule.LockToolbars = True
        OptionSet1.AllowAllUp = False
        OptionSet2.AllowAllUp = False
        Me.tbSchedule.OptionSets.Add(OptionSet1)
        Me.tbSchedule.OptionSets.Add(OptionSet2)
        Me.tbSchedule.ShowFullMenusDelay = 500
        Me.tbSchedule.Style = CType(7, Infragistics.Win.UltraWinToolbars.ToolbarStyle)
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingLocation = New System.Drawing.Point(272, 410)
        UltraToolbar1.FloatingSize = New System.Drawing.Size(245, 48)
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool4, ButtonTool1})
        UltraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "Standard"
        Me.tbSchedule.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance68.Image = CType(resources.GetObject("Appearance68.Image"), Object)
        ButtonTool8.SharedPropsInternal.AppearancesSmall.Appearance = Appearance68
        ButtonTool8.SharedPropsInternal.Caption = "Help"
        Appearance67.Image = CType(resources.GetObject("Appearance67.Image"), Object)
        ButtonTool11.SharedPropsInternal.AppearancesSmall.Appearance = Appearance67
        ButtonTool11.SharedPropsInternal.Caption = "Delete Technician"
        ButtonTool11.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ButtonTool13.SharedPropsInternal.AppearancesSmall.Appearance = Appearance13
        ButtonTool13.SharedPropsInternal.Caption = "Add Technician"
        ButtonTool13.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.tbSchedule.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool8, ButtonTool11, ButtonTool13})
        '
        '_tabSchedule_Toolbars_Dock_Area_Right
        '
        Me._tabSchedule_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._tabSchedule_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._tabSchedule_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._tabSchedule_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._tabSchedule_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(785, 27)
        Me._tabSchedule_Toolbars_Dock_Area_Right.Name = "_tabSchedule_Toolbars_Dock_Area_Right"
        Me._tabSchedule_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 347)
        Me._tabSchedule_Toolbars_Dock_Area_Right.ToolbarsManager = Me.tbSchedule
        '
        '_tabSchedule_Toolbars_Dock_Area_Top
        '
        Me._tabSchedule_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._tabSchedule_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._tabSchedule_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._tabSchedule_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._tabSchedule_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(3, 3)
        Me._tabSchedule_Toolbars_Dock_Area_Top.Name = "_tabSchedule_Toolbars_Dock_Area_Top"
        Me._tabSchedule_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(782, 24)
        Me._tabSchedule_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tbSchedule
        '
        '_tabSchedule_Toolbars_Dock_Area_Bottom
        '
        Me._tabSchedule_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._tabSchedule_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._tabSchedule_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._tabSchedule_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._tabSchedule_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(3, 374)
        Me._tabSchedule_Toolbars_Dock_Area_Bottom.Name = "_tabSchedule_Toolbars_Dock_Area_Bottom"
        Me._tabSchedule_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(782, 0)
        Me._tabSchedule_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.tbSchedule
        '
        'tabEquipment
        '
        Me.tabEquipment.Controls.Add(Me.tabEquipment_Fill_Panel)
        Me.tabEquipment.Location = New System.Drawing.Point(4, 22)
        Me.tabEquipment.Name = "tabEquipment"
        Me.tabEquipment.Size = New System.Drawing.Size(788, 377)
        Me.tabEquipment.TabIndex = 2
        Me.tabEquipment.Text = "Equipment"
        Me.tabEquipment.UseVisualStyleBackColor = True
        '
        'tabEquipment_Fill_Panel
        '
        Me.tabEquipment_Fill_Panel.Controls.Add(Me.ctlEquipmentGrid)
        Me.tabEquipment_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.tabEquipment_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabEquipment_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.tabEquipment_Fill_Panel.Name = "tabEquipment_Fill_Panel"
        Me.tabEquipment_Fill_Panel.Size = New System.Drawing.Size(788, 377)
        Me.tabEquipment_Fill_Panel.TabIndex = 0
        '
        'ctlEquipmentGrid
        '
        Me.ctlEquipmentGrid.ContextMenuEnabled = True
        Me.ctlEquipmentGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.ctlEquipmentGrid.CustNo = ""
        Me.ctlEquipmentGrid.DeleteEnabled = False
        Me.ctlEquipmentGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlEquipmentGrid.Equipment.BatchProcess = False
        Me.ctlEquipmentGrid.Equipment.Bookmark = -1
        Me.ctlEquipmentGrid.Equipment.Customer = ""
        Me.ctlEquipmentGrid.Equipment.EOF = True
        Me.ctlEquipmentGrid.Equipment.Location = ""
        Me.ctlEquipmentGrid.Equipment.QuietMode = False
        Me.ctlEquipmentGrid.Equipment.UpdateMaster = False
        Me.ctlEquipmentGrid.IncludeSelect = True
        Me.ctlEquipmentGrid.Location = New System.Drawing.Point(0, 0)
        Me.ctlEquipmentGrid.LocNo = ""
        Me.ctlEquipmentGrid.LogonName = ""
        Me.ctlEquipmentGrid.Name = "ctlEquipmentGrid"
        Me.ctlEquipmentGrid.SaveOnTheFly = False
        Me.ctlEquipmentGrid.ServAgrNo = ""
        Me.ctlEquipmentGrid.Size = New System.Drawing.Size(788, 377)
        Me.ctlEquipmentGrid.TabIndex = 1
        Me.ctlEquipmentGrid.ToolbarVisible = True
        '
        'tabDocuments
        '
        Me.tabDocuments.Controls.Add(Me.ctlAttachedDocuments)
        Me.tabDocuments.Location = New System.Drawing.Point(4, 22)
        Me.tabDocuments.Name = "tabDocuments"
        Me.tabDocuments.Size = New System.Drawing.Size(788, 377)
        Me.tabDocuments.TabIndex = 3
        Me.tabDocuments.Text = "Documents"
        Me.tabDocuments.UseVisualStyleBackColor = True
        '
        'ctlAttachedDocuments
        '
        Me.ctlAttachedDocuments.AgrmtNo = ""
        Me.ctlAttachedDocuments.AllowDrop = True
        Me.ctlAttachedDocuments.CanAddDocuments = True
        Me.ctlAttachedDocuments.CanDeleteDocuments = True
        Me.ctlAttachedDocuments.CanEditDocuments = True
        Me.ctlAttachedDocuments.CanModifyDocuments = True
        Me.ctlAttachedDocuments.CanOpenDocuments = True
        Me.ctlAttachedDocuments.CustNo = ""
        Me.ctlAttachedDocuments.CustomDocumentTypes = CType(resources.GetObject("ctlAttachedDocuments.CustomDocumentTypes"), System.Collections.ArrayList)
        Me.ctlAttachedDocuments.Dispatch = ""
        Me.ctlAttachedDocuments.DisplayButtons = True
        Me.ctlAttachedDocuments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlAttachedDocuments.EmpNo = ""
        Me.ctlAttachedDocuments.EquipCounter = ""
        Me.ctlAttachedDocuments.Invoice = ""
        Me.ctlAttachedDocuments.Location = New System.Drawing.Point(0, 0)
        Me.ctlAttachedDocuments.LocNo = ""
        Me.ctlAttachedDocuments.Name = "ctlAttachedDocuments"
        Me.ctlAttachedDocuments.PropertiesObject = Nothing
        Me.ctlAttachedDocuments.Size = New System.Drawing.Size(788, 377)
        Me.ctlAttachedDocuments.Source = ObnoFen.ctlAttachedDocuments.AttachedSource.Dispatch
        Me.ctlAttachedDocuments.SourceText = ""
        Me.ctlAttachedDocuments.TabIndex = 0
        Me.ctlAttachedDocuments.User = ""
        '
        'tabParts
        '
        Me.tabParts.Controls.Add(Me.tabParts_Fill_Panel)
        Me.tabParts.Location = New System.Drawing.Point(4, 22)
        Me.tabParts.Name = "tabParts"
        Me.tabParts.Size = New System.Drawing.Size(788, 377)
        Me.tabParts.TabIndex = 4
        Me.tabParts.Text = "Parts"
        Me.tabParts.UseVisualStyleBackColor = True
        '
        'tabParts_Fill_Panel
        '
        Me.tabParts_Fill_Panel.Controls.Add(Me.fgParts)
        Me.tabParts_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.tabParts_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabParts_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.tabParts_Fill_Panel.Name = "tabParts_Fill_Panel"
        Me.tabParts_Fill_Panel.Size = New System.Drawing.Size(788, 377)
        Me.tabParts_Fill_Panel.TabIndex = 0
        '
        'fgParts
        '
        Me.fgParts.AllowAddNew = True
        Me.fgParts.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgParts.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgParts.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.fgParts.ColumnInfo = resources.GetString("fgParts.ColumnInfo")
        Me.fgParts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgParts.EditOptions = CType(125, C1.Win.C1FlexGrid.EditFlags)
        Me.fgParts.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.fgParts.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgParts.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fgParts.Location = New System.Drawing.Point(0, 0)
        Me.fgParts.Name = "fgParts"
        Me.fgParts.Rows.Count = 1
        Me.fgParts.Rows.DefaultSize = 17
        Me.fgParts.Size = New System.Drawing.Size(788, 377)
        Me.fgParts.StyleInfo = resources.GetString("fgParts.StyleInfo")
        Me.fgParts.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.fgParts.TabIndex = 41
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.ctlBalances)
        Me.pnlTop.Controls.Add(Me.cbLocation)
        Me.pnlTop.Controls.Add(Me.txtCustomer)
        Me.pnlTop.Controls.Add(Me.pnlLocationAddress)
        Me.pnlTop.Controls.Add(Me.pnlBillingAddress)
        Me.pnlTop.Controls.Add(Me.Label2)
        Me.pnlTop.Controls.Add(Me.Label1)
        Me.pnlTop.Controls.Add(Me.Label4)
        Me.pnlTop.Controls.Add(Me.lblTerms)
        Me.pnlTop.Controls.Add(Me.lblCredit)
        Me.pnlTop.Controls.Add(Me.Label5)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(796, 149)
        Me.pnlTop.TabIndex = 0
        '
        'ctlBalances
        '
        Me.ctlBalances.Balance = "1320000.00"
        Me.ctlBalances.Location = New System.Drawing.Point(387, 23)
        Me.ctlBalances.Name = "ctlBalances"
        Me.ctlBalances.Over30 = "0.00"
        Me.ctlBalances.Over60 = "0.00"
        Me.ctlBalances.Over90 = "0.00"
        Me.ctlBalances.Size = New System.Drawing.Size(263, 34)
        Me.ctlBalances.TabIndex = 59
        '
        'cbLocation
        '
        Me.cbLocation.Colors = False
        Me.cbLocation.FormattingEnabled = True
        Me.cbLocation.Location = New System.Drawing.Point(69, 30)
        Me.cbLocation.Name = "cbLocation"
        Me.cbLocation.RequireListEntry = False
        Me.cbLocation.Size = New System.Drawing.Size(300, 21)
        Me.cbLocation.TabIndex = 1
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
        Me.txtCustomer.Location = New System.Drawing.Point(69, 8)
        Me.txtCustomer.MaxLength = 32767
        Me.txtCustomer.Name = "txtCustomer"
        Me.txtCustomer.Number = ""
        Me.txtCustomer.ReadOnly = False
        Me.txtCustomer.SelectedText = ""
        Me.txtCustomer.SelectionLength = 0
        Me.txtCustomer.SelectionStart = 0
        Me.txtCustomer.Size = New System.Drawing.Size(301, 20)
        Me.txtCustomer.TabIndex = 0
        Me.txtCustomer.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtCustomer.Value = Nothing
        '
        'pnlLocationAddress
        '
        Me.pnlLocationAddress.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.pnlLocationAddress.Controls.Add(Me.fgContacts)
        Me.pnlLocationAddress.Controls.Add(Me.lblLocAddr)
        Me.pnlLocationAddress.Controls.Add(Me.Label7)
        Me.pnlLocationAddress.Location = New System.Drawing.Point(274, 59)
        Me.pnlLocationAddress.Name = "pnlLocationAddress"
        Me.pnlLocationAddress.Size = New System.Drawing.Size(422, 87)
        Me.pnlLocationAddress.TabIndex = 20
        '
        'fgContacts
        '
        Me.fgContacts.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgContacts.AllowEditing = False
        Me.fgContacts.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgContacts.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgContacts.ColumnInfo = "2,0,0,0,0,85,Columns:0{Name:""Contact"";Style:""DataType:System.String;TextAlign:Le" & _
    "ftCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Name:""Phone"";Style:""DataType:System.String;TextAlign:LeftC" & _
    "enter;"";}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.fgContacts.Dock = System.Windows.Forms.DockStyle.Right
        Me.fgContacts.ExtendLastCol = True
        Me.fgContacts.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.fgContacts.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgContacts.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fgContacts.Location = New System.Drawing.Point(243, 0)
        Me.fgContacts.Name = "fgContacts"
        Me.fgContacts.Rows.Count = 6
        Me.fgContacts.Rows.DefaultSize = 17
        Me.fgContacts.Rows.Fixed = 0
        Me.fgContacts.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.fgContacts.Size = New System.Drawing.Size(179, 87)
        Me.fgContacts.StyleInfo = resources.GetString("fgContacts.StyleInfo")
        Me.fgContacts.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.fgContacts.TabIndex = 58
        Me.fgContacts.TabStop = False
        '
        'lblLocAddr
        '
        Me.lblLocAddr.Location = New System.Drawing.Point(7, 28)
        Me.lblLocAddr.Name = "lblLocAddr"
        Me.lblLocAddr.Size = New System.Drawing.Size(229, 56)
        Me.lblLocAddr.TabIndex = 5
        Me.lblLocAddr.Text = "Address" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Goes" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Right" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Here" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblLocAddr.UseMnemonic = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(7, 7)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(105, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Location Address"
        '
        'pnlBillingAddress
        '
        Me.pnlBillingAddress.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.pnlBillingAddress.Controls.Add(Me.cbBillLocation)
        Me.pnlBillingAddress.Controls.Add(Me.lblBillAddr)
        Me.pnlBillingAddress.Controls.Add(Me.Label6)
        Me.pnlBillingAddress.Location = New System.Drawing.Point(10, 59)
        Me.pnlBillingAddress.Name = "pnlBillingAddress"
        Me.pnlBillingAddress.Size = New System.Drawing.Size(258, 87)
        Me.pnlBillingAddress.TabIndex = 19
        '
        'cbBillLocation
        '
        Me.cbBillLocation.Colors = False
        Me.cbBillLocation.FormattingEnabled = True
        Me.cbBillLocation.Location = New System.Drawing.Point(99, 4)
        Me.cbBillLocation.Name = "cbBillLocation"
        Me.cbBillLocation.RequireListEntry = False
        Me.cbBillLocation.Size = New System.Drawing.Size(156, 21)
        Me.cbBillLocation.TabIndex = 2
        Me.cbBillLocation.Value = ""
        '
        'lblBillAddr
        '
        Me.lblBillAddr.Location = New System.Drawing.Point(6, 28)
        Me.lblBillAddr.Name = "lblBillAddr"
        Me.lblBillAddr.Size = New System.Drawing.Size(249, 56)
        Me.lblBillAddr.TabIndex = 4
        Me.lblBillAddr.Text = "Address" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Goes" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Right" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Here" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblBillAddr.UseMnemonic = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 7)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(90, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Billing Address"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 13)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Location"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Customer"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(379, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 13)
        Me.Label4.TabIndex = 54
        Me.Label4.Text = "Terms"
        '
        'lblTerms
        '
        Me.lblTerms.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblTerms.Location = New System.Drawing.Point(421, 8)
        Me.lblTerms.Name = "lblTerms"
        Me.lblTerms.Size = New System.Drawing.Size(114, 14)
        Me.lblTerms.TabIndex = 56
        Me.lblTerms.Text = "COD"
        '
        'lblCredit
        '
        Me.lblCredit.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblCredit.Location = New System.Drawing.Point(585, 8)
        Me.lblCredit.Name = "lblCredit"
        Me.lblCredit.Size = New System.Drawing.Size(106, 14)
        Me.lblCredit.TabIndex = 57
        Me.lblCredit.Text = "A++++++"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(545, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 13)
        Me.Label5.TabIndex = 55
        Me.Label5.Text = "Credit"
        '
        '_frmDispatchEntry_Toolbars_Dock_Area_Left
        '
        Me._frmDispatchEntry_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmDispatchEntry_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmDispatchEntry_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmDispatchEntry_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmDispatchEntry_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 24)
        Me._frmDispatchEntry_Toolbars_Dock_Area_Left.Name = "_frmDispatchEntry_Toolbars_Dock_Area_Left"
        Me._frmDispatchEntry_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 552)
        Me._frmDispatchEntry_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tb
        '
        'tb
        '
        Me.tb.DesignerFlags = 1
        Me.tb.DockWithinContainer = Me
        Me.tb.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.tb.LockToolbars = True
        Me.tb.MdiMergeable = False
        OptionSet3.AllowAllUp = False
        OptionSet4.AllowAllUp = False
        Me.tb.OptionSets.Add(OptionSet3)
        Me.tb.OptionSets.Add(OptionSet4)
        Me.tb.ShowFullMenusDelay = 500
        Me.tb.Style = CType(7, Infragistics.Win.UltraWinToolbars.ToolbarStyle)
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 0
        ButtonTool14.InstanceProps.IsFirstInGroup = True
        PopupMenuTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool21.InstanceProps.IsFirstInGroup = True
        ButtonTool22.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool14, ButtonTool3, ButtonTool17, ButtonTool9, PopupMenuTool1, ButtonTool21, ButtonTool22})
        UltraToolbar2.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar2.Text = "Standard"
        Me.tb.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar2})
        Appearance29.Image = CType(resources.GetObject("Appearance29.Image"), Object)
        ButtonTool20.SharedPropsInternal.AppearancesSmall.Appearance = Appearance29
        ButtonTool20.SharedPropsInternal.Caption = "Help"
        Appearance24.Image = CType(resources.GetObject("Appearance24.Image"), Object)
        ButtonTool16.SharedPropsInternal.AppearancesSmall.Appearance = Appearance24
        ButtonTool16.SharedPropsInternal.Caption = "&Delete"
        ButtonTool16.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance21.Image = CType(resources.GetObject("Appearance21.Image"), Object)
        Appearance22.Image = CType(resources.GetObject("Appearance22.Image"), Object)
        ButtonTool15.SharedPropsInternal.AppearancesLarge.Appearance = Appearance21
        ButtonTool15.SharedPropsInternal.AppearancesSmall.Appearance = Appearance22
        ButtonTool15.SharedPropsInternal.Caption = "&Save"
        ButtonTool15.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance25.Image = CType(resources.GetObject("Appearance25.Image"), Object)
        ButtonTool5.SharedPropsInternal.AppearancesSmall.Appearance = Appearance25
        ButtonTool5.SharedPropsInternal.Caption = "&Print"
        ButtonTool5.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance27.Image = CType(resources.GetObject("Appearance27.Image"), Object)
        ButtonTool6.SharedPropsInternal.AppearancesSmall.Appearance = Appearance27
        ButtonTool6.SharedPropsInternal.Caption = "ED&B"
        ButtonTool6.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance11.Image = My.Resources.Resources.XP_Qualification
        ButtonTool12.SharedPropsInternal.AppearancesSmall.Appearance = Appearance11
        ButtonTool12.SharedPropsInternal.Caption = "&Qualify"
        ButtonTool12.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance28.Image = CType(resources.GetObject("Appearance28.Image"), Object)
        ButtonTool18.SharedPropsInternal.AppearancesSmall.Appearance = Appearance28
        ButtonTool18.SharedPropsInternal.Caption = "Cust&omer"
        ButtonTool18.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance30.Image = My.Resources.Resources.Exit_16x16
        ButtonTool19.SharedPropsInternal.AppearancesSmall.Appearance = Appearance30
        ButtonTool19.SharedPropsInternal.Caption = "E&xit"
        ButtonTool19.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance31.Image = CType(resources.GetObject("Appearance31.Image"), Object)
        ButtonTool24.SharedPropsInternal.AppearancesSmall.Appearance = Appearance31
        ButtonTool24.SharedPropsInternal.Caption = "Display Call on Dispatch Board"
        Appearance26.Image = CType(resources.GetObject("Appearance26.Image"), Object)
        PopupMenuTool2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance26
        PopupMenuTool2.SharedPropsInternal.Caption = "Activiti&es"
        PopupMenuTool2.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool31.InstanceProps.IsFirstInGroup = True
        ButtonTool34.InstanceProps.IsFirstInGroup = True
        ButtonTool38.InstanceProps.IsFirstInGroup = True
        ButtonTool41.InstanceProps.IsFirstInGroup = True
        PopupMenuTool2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool34, ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool40, ButtonTool41})
        Appearance32.Image = My.Resources.Resources.XP_Qualification
        ButtonTool42.SharedPropsInternal.AppearancesSmall.Appearance = Appearance32
        ButtonTool42.SharedPropsInternal.Caption = "Qualify a Customer"
        Appearance35.Image = CType(resources.GetObject("Appearance32.Image"), Object)
        ButtonTool43.SharedPropsInternal.AppearancesSmall.Appearance = Appearance35
        ButtonTool43.SharedPropsInternal.Caption = "Edit Customer Information"
        Appearance36.Image = My.Resources.Resources.XP_Sales
        ButtonTool44.SharedPropsInternal.AppearancesSmall.Appearance = Appearance36
        ButtonTool44.SharedPropsInternal.Caption = "Create an Invoice"
        Appearance33.Image = CType(resources.GetObject("Appearance33.Image"), Object)
        ButtonTool45.SharedPropsInternal.AppearancesSmall.Appearance = Appearance33
        ButtonTool45.SharedPropsInternal.Caption = "Display Statement"
        ButtonTool46.SharedPropsInternal.Caption = "Optimized Dispatch Into Route"
        ButtonTool47.SharedPropsInternal.Caption = "View Ordered Parts"
        ButtonTool48.SharedPropsInternal.Caption = "Order Parts"
        Appearance34.Image = CType(resources.GetObject("Appearance34.Image"), Object)
        ButtonTool49.SharedPropsInternal.AppearancesSmall.Appearance = Appearance34
        ButtonTool49.SharedPropsInternal.Caption = "Create Purchase Order"
        ButtonTool50.SharedPropsInternal.Caption = "View Sub Tasks"
        Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        Appearance16.Image = My.Resources.Resources.XPEmailSend
        ButtonTool10.SharedPropsInternal.AppearancesLarge.Appearance = Appearance15
        ButtonTool10.SharedPropsInternal.AppearancesSmall.Appearance = Appearance16
        ButtonTool10.SharedPropsInternal.Caption = "Email"
        ButtonTool10.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance17.Image = My.Resources.Resources.XP_Quote
        ButtonTool7.SharedPropsInternal.AppearancesSmall.Appearance = Appearance17
        ButtonTool7.SharedPropsInternal.Caption = "Create a Quote"
        Appearance18.Image = My.Resources.Resources.XP_Sales
        ButtonTool23.SharedPropsInternal.AppearancesSmall.Appearance = Appearance18
        ButtonTool23.SharedPropsInternal.Caption = "I&nvoice"
        ButtonTool23.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.tb.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool20, ButtonTool16, ButtonTool15, ButtonTool5, ButtonTool6, ButtonTool12, ButtonTool18, ButtonTool19, ButtonTool24, PopupMenuTool2, ButtonTool42, ButtonTool43, ButtonTool44, ButtonTool45, ButtonTool46, ButtonTool47, ButtonTool48, ButtonTool49, ButtonTool50, ButtonTool10, ButtonTool7, ButtonTool23})
        '
        '_frmDispatchEntry_Toolbars_Dock_Area_Right
        '
        Me._frmDispatchEntry_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmDispatchEntry_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmDispatchEntry_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmDispatchEntry_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmDispatchEntry_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(796, 24)
        Me._frmDispatchEntry_Toolbars_Dock_Area_Right.Name = "_frmDispatchEntry_Toolbars_Dock_Area_Right"
        Me._frmDispatchEntry_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 552)
        Me._frmDispatchEntry_Toolbars_Dock_Area_Right.ToolbarsManager = Me.tb
        '
        '_frmDispatchEntry_Toolbars_Dock_Area_Top
        '
        Me._frmDispatchEntry_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmDispatchEntry_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmDispatchEntry_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmDispatchEntry_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmDispatchEntry_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmDispatchEntry_Toolbars_Dock_Area_Top.Name = "_frmDispatchEntry_Toolbars_Dock_Area_Top"
        Me._frmDispatchEntry_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(796, 24)
        Me._frmDispatchEntry_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tb
        '
        '_frmDispatchEntry_Toolbars_Dock_Area_Bottom
        '
        Me._frmDispatchEntry_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmDispatchEntry_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmDispatchEntry_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmDispatchEntry_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmDispatchEntry_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 576)
        Me._frmDispatchEntry_Toolbars_Dock_Area_Bottom.Name = "_frmDispatchEntry_Toolbars_Dock_Area_Bottom"
        Me._frmDispatchEntry_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(796, 0)
        Me._frmDispatchEntry_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.tb
        '
        'timerMapUnload
        '
        Me.timerMapUnload.Interval = 30000
        '
        'Activities
        '
        Me.Activities.Toolbar = Me.tb
        '
        'frmDispatchEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(796, 576)
        Me.Controls.Add(Me.frmDispatchEntry_Fill_Panel)
        Me.Controls.Add(Me._frmDispatchEntry_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmDispatchEntry_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmDispatchEntry_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmDispatchEntry_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDispatchEntry"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dispatch"
        Me.frmDispatchEntry_Fill_Panel.ResumeLayout(False)
        Me.tabDispatchEntry.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.splitGeneral.Panel1.ResumeLayout(False)
        Me.splitGeneral.Panel1.PerformLayout()
        Me.splitGeneral.Panel2.ResumeLayout(False)
        CType(Me.splitGeneral, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitGeneral.ResumeLayout(False)
        Me.Panel2_Fill_Panel.ResumeLayout(False)
        Me.pnlGeneralTop.ResumeLayout(False)
        Me.pnlGeneralTop.PerformLayout()
        CType(Me.deDateReceived, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabNotes.ResumeLayout(False)
        Me.tabNotes.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.tabSchedule.ResumeLayout(False)
        Me.tabSchedule_Fill_Panel.ResumeLayout(False)
        Me.tabSchedule_Fill_Panel.PerformLayout()
        CType(Me.deDateEditor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgSchedule, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbSchedule, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabEquipment.ResumeLayout(False)
        Me.tabEquipment_Fill_Panel.ResumeLayout(False)
        Me.tabDocuments.ResumeLayout(False)
        Me.tabParts.ResumeLayout(False)
        Me.tabParts_Fill_Panel.ResumeLayout(False)
        CType(Me.fgParts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.pnlLocationAddress.ResumeLayout(False)
        Me.pnlLocationAddress.PerformLayout()
        CType(Me.fgContacts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBillingAddress.ResumeLayout(False)
        Me.pnlBillingAddress.PerformLayout()
        CType(Me.tb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
