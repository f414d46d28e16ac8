Partial Class frmAgreement
    Inherits ObnoFen.clsFormBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Transparent")
        Dim OptionSet2 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Draw Tool")
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Add New Schedule Item")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Modify Task")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Remove Item")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Modify Task")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Add New Schedule Item")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAgreement))
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Remove Item")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim OptionSet3 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Transparent")
        Dim OptionSet4 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Draw Tool")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import Parts")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Transfer to Invoice")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Recalculate Estimated Cost")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import Parts")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Transfer to Invoice")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Recalculate Estimated Cost")
        Dim OptionSet5 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Transparent")
        Dim OptionSet6 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Draw Tool")
        Dim UltraToolbar3 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Fill Invoice Schedule")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Fill Invoice Schedule")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Invoice Twice a Year")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Invoice Every Quarter")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Invoice Every Month")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Invoice Twice a Year")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Invoice Every Quarter")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Invoice Every Month")
        Dim OptionSet7 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Transparent")
        Dim OptionSet8 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Draw Tool")
        Dim UltraToolbar4 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Activities")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Templates")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exit")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Memorize")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exit")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Activities")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit Customer Information")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Reserve")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print Reserve")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Memorize a Charge Transaction")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create Invoice")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("List Templates")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print Template List")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Reserve")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print Reserve")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Memorize a Charge Transaction")
        Dim PopupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Templates")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("List Templates")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print Template List")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Memorize")
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit Customer Information")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create Invoice")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.frmAgreement_Fill_Panel = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.tc = New System.Windows.Forms.TabControl
        Me.tabGeneral = New System.Windows.Forms.TabPage
        Me.tbNotes = New ObnoFen.SpellCheckNotes
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.tbReserveBalance = New ObnoFen.ctlFloatingText
        Me.lblReserveBalance = New System.Windows.Forms.Label
        Me.lblDepartment = New System.Windows.Forms.Label
        Me.tbJob = New ObnoFen.ctlAutoFillText
        Me.tbType = New System.Windows.Forms.TextBox
        Me.chkActive = New System.Windows.Forms.CheckBox
        Me.cbDepartment = New ObnoFen.ctlADOFillCombo
        Me.Label14 = New System.Windows.Forms.Label
        Me.cbSalesman = New ObnoFen.ctlADOFillCombo
        Me.Label13 = New System.Windows.Forms.Label
        Me.cbTech = New ObnoFen.ctlADOFillCombo
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.cbPeriod = New ObnoFen.ctlADOFillCombo
        Me.Label10 = New System.Windows.Forms.Label
        Me.tbContractAmt = New ObnoFen.ctlFloatingText
        Me.Label9 = New System.Windows.Forms.Label
        Me.dteContractDate = New ObnoFen.ctlDateEditor
        Me.Label8 = New System.Windows.Forms.Label
        Me.dteRenewDate = New ObnoFen.ctlDateEditor
        Me.Label7 = New System.Windows.Forms.Label
        Me.dteExpireDate = New ObnoFen.ctlDateEditor
        Me.Label6 = New System.Windows.Forms.Label
        Me.dteLastInvoiced = New ObnoFen.ctlDateEditor
        Me.Label5 = New System.Windows.Forms.Label
        Me.dteLastPaid = New ObnoFen.ctlDateEditor
        Me.Label4 = New System.Windows.Forms.Label
        Me.dteLastServiced = New ObnoFen.ctlDateEditor
        Me.Label2 = New System.Windows.Forms.Label
        Me.tabSchedule = New System.Windows.Forms.TabPage
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.tsSchedule = New ObnoFen.AgreementTaskSchedule
        Me._Panel5_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.toolbarSchedule = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._Panel5_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Panel5_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Panel5_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.tabEquipment = New System.Windows.Forms.TabPage
        Me.ctlEquipmentGrid = New ObnoFen.ctlEquipmentGrid
        Me.tabEstimate = New System.Windows.Forms.TabPage
        Me.fgEstimate = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.lblEstProfit = New System.Windows.Forms.Label
        Me.lblActInvoiced = New System.Windows.Forms.Label
        Me.lblActCost = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.lblEstContract = New System.Windows.Forms.Label
        Me.lblEstBill = New System.Windows.Forms.Label
        Me.lblEstCost = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.tbEstMarkup = New ObnoFen.ctlFloatingText
        Me.UltraToolbarsDockArea7 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.toolbarEstimate = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.UltraToolbarsDockArea8 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraToolbarsDockArea5 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraToolbarsDockArea6 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.tabInvoice = New System.Windows.Forms.TabPage
        Me.fgInvoice = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.lblInvContract = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.dteBeginInv = New ObnoFen.ctlDateEditor
        Me.UltraToolbarsDockArea3 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.toolbarInvoice = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.UltraToolbarsDockArea4 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraToolbarsDockArea1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraToolbarsDockArea2 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.tabUsage = New System.Windows.Forms.TabPage
        Me.pnlUsageMiddle = New System.Windows.Forms.Panel
        Me.gridUsage = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.gridTotal = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.pnlUsageTop = New System.Windows.Forms.Panel
        Me.tbUsageLabel = New System.Windows.Forms.TextBox
        Me.lblBeginBal2 = New System.Windows.Forms.Label
        Me.cbUsagePer = New ObnoFen.ctlAutoFillCombo
        Me.lblUnitOverage2 = New System.Windows.Forms.Label
        Me.lblPer = New System.Windows.Forms.Label
        Me.tbOpenBal2 = New ObnoFen.ctlFloatingText
        Me.tbUsage = New ObnoFen.ctlFloatingText
        Me.tbUnitOverage2 = New ObnoFen.ctlFloatingText
        Me.tbUnitOverage = New ObnoFen.ctlFloatingText
        Me.tbUsage2 = New ObnoFen.ctlFloatingText
        Me.tbOpenBal = New ObnoFen.ctlFloatingText
        Me.lblPer2 = New System.Windows.Forms.Label
        Me.lblUnitOverage = New System.Windows.Forms.Label
        Me.cbUsagePer2 = New ObnoFen.ctlAutoFillCombo
        Me.lblBeginBal = New System.Windows.Forms.Label
        Me.tbUsageLabel2 = New System.Windows.Forms.TextBox
        Me.tabDocuments = New System.Windows.Forms.TabPage
        Me.ctlAttachedDocuments = New ObnoFen.ctlAttachedDocuments
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblChanged = New System.Windows.Forms.Label
        Me.tbCustomer = New ObnoFen.AutoFillCustomer
        Me.ctlLocationAddress = New ObnoFen.ctlAddressFrame
        Me.lblLocation = New System.Windows.Forms.Label
        Me.ctlBillAddress = New ObnoFen.ctlAddressFrame
        Me.cbLocation = New ObnoFen.ctlADOFillCombo
        Me.cbAgreement = New ObnoFen.ctlADOFillCombo
        Me.lblCustomer = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me._frmAgreement_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.tb = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmAgreement_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmAgreement_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmAgreement_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.Activities = New ObnoFen.ActivitiesToolbar(Me.components)
        Me.frmAgreement_Fill_Panel.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.tc.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.dteContractDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteRenewDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteExpireDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteLastInvoiced, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteLastPaid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteLastServiced, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSchedule.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.toolbarSchedule, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabEquipment.SuspendLayout()
        Me.tabEstimate.SuspendLayout()
        CType(Me.fgEstimate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        CType(Me.toolbarEstimate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabInvoice.SuspendLayout()
        CType(Me.fgInvoice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel8.SuspendLayout()
        CType(Me.dteBeginInv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.toolbarInvoice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabUsage.SuspendLayout()
        Me.pnlUsageMiddle.SuspendLayout()
        CType(Me.gridUsage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlUsageTop.SuspendLayout()
        Me.tabDocuments.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.tb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frmAgreement_Fill_Panel
        '
        Me.frmAgreement_Fill_Panel.Controls.Add(Me.Panel2)
        Me.frmAgreement_Fill_Panel.Controls.Add(Me.Panel1)
        Me.frmAgreement_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmAgreement_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmAgreement_Fill_Panel.Location = New System.Drawing.Point(0, 49)
        Me.frmAgreement_Fill_Panel.Name = "frmAgreement_Fill_Panel"
        Me.frmAgreement_Fill_Panel.Size = New System.Drawing.Size(767, 465)
        Me.frmAgreement_Fill_Panel.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.tc)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 98)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(10, 2, 10, 5)
        Me.Panel2.Size = New System.Drawing.Size(767, 367)
        Me.Panel2.TabIndex = 1
        '
        'tc
        '
        Me.tc.Controls.Add(Me.tabGeneral)
        Me.tc.Controls.Add(Me.tabSchedule)
        Me.tc.Controls.Add(Me.tabEquipment)
        Me.tc.Controls.Add(Me.tabEstimate)
        Me.tc.Controls.Add(Me.tabInvoice)
        Me.tc.Controls.Add(Me.tabUsage)
        Me.tc.Controls.Add(Me.tabDocuments)
        Me.tc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tc.Enabled = False
        Me.tc.Location = New System.Drawing.Point(10, 2)
        Me.tc.Name = "tc"
        Me.tc.SelectedIndex = 0
        Me.tc.Size = New System.Drawing.Size(747, 360)
        Me.tc.TabIndex = 0
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.tbNotes)
        Me.tabGeneral.Controls.Add(Me.Panel3)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeneral.Size = New System.Drawing.Size(739, 334)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "General"
        Me.tabGeneral.UseVisualStyleBackColor = True
        '
        'tbNotes
        '
        Me.tbNotes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbNotes.Label = "Notes"
        Me.tbNotes.Location = New System.Drawing.Point(3, 145)
        Me.tbNotes.Name = "tbNotes"
        Me.tbNotes.SelectedText = ""
        Me.tbNotes.SelectionLength = 0
        Me.tbNotes.SelectionStart = 0
        Me.tbNotes.Size = New System.Drawing.Size(733, 186)
        Me.tbNotes.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.tbReserveBalance)
        Me.Panel3.Controls.Add(Me.lblReserveBalance)
        Me.Panel3.Controls.Add(Me.lblDepartment)
        Me.Panel3.Controls.Add(Me.tbJob)
        Me.Panel3.Controls.Add(Me.tbType)
        Me.Panel3.Controls.Add(Me.chkActive)
        Me.Panel3.Controls.Add(Me.cbDepartment)
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Controls.Add(Me.cbSalesman)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.cbTech)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.cbPeriod)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.tbContractAmt)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.dteContractDate)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.dteRenewDate)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.dteExpireDate)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.dteLastInvoiced)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.dteLastPaid)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.dteLastServiced)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(733, 142)
        Me.Panel3.TabIndex = 0
        '
        'tbReserveBalance
        '
        Me.tbReserveBalance.Digits = 2
        Me.tbReserveBalance.FormatString = ""
        Me.tbReserveBalance.Location = New System.Drawing.Point(585, 111)
        Me.tbReserveBalance.Name = "tbReserveBalance"
        Me.tbReserveBalance.ReadOnly = True
        Me.tbReserveBalance.Size = New System.Drawing.Size(143, 20)
        Me.tbReserveBalance.TabIndex = 46
        Me.tbReserveBalance.Text = "0.00"
        Me.tbReserveBalance.Value = 0
        '
        'lblReserveBalance
        '
        Me.lblReserveBalance.AutoSize = True
        Me.lblReserveBalance.Location = New System.Drawing.Point(494, 114)
        Me.lblReserveBalance.Name = "lblReserveBalance"
        Me.lblReserveBalance.Size = New System.Drawing.Size(89, 13)
        Me.lblReserveBalance.TabIndex = 45
        Me.lblReserveBalance.Text = "Reserve Balance"
        '
        'lblDepartment
        '
        Me.lblDepartment.AutoSize = True
        Me.lblDepartment.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblDepartment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepartment.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblDepartment.Location = New System.Drawing.Point(3, 32)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(62, 13)
        Me.lblDepartment.TabIndex = 44
        Me.lblDepartment.Text = "Department"
        '
        'tbJob
        '
        Me.tbJob.AcceptsReturn = False
        Me.tbJob.AcceptsTab = False
        Me.tbJob.AutoFillFilter = ""
        Me.tbJob.AutoFillFilterField = ""
        Me.tbJob.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tbJob.DisconnectedMode = False
        Me.tbJob.GridObject = Nothing
        Me.tbJob.HideSelection = True
        Me.tbJob.HighlightOnMouseDown = True
        Me.tbJob.Lines = New String(-1) {}
        Me.tbJob.Location = New System.Drawing.Point(92, 110)
        Me.tbJob.MaxLength = 32767
        Me.tbJob.Name = "tbJob"
        Me.tbJob.ReadOnly = False
        Me.tbJob.RequireListEntry = False
        Me.tbJob.SelectedText = ""
        Me.tbJob.SelectionLength = 0
        Me.tbJob.SelectionStart = 0
        Me.tbJob.Size = New System.Drawing.Size(143, 20)
        Me.tbJob.TabIndex = 4
        Me.tbJob.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.tbJob.Value = Nothing
        '
        'tbType
        '
        Me.tbType.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tbType.Location = New System.Drawing.Point(92, 3)
        Me.tbType.MaxLength = 3
        Me.tbType.Name = "tbType"
        Me.tbType.Size = New System.Drawing.Size(143, 20)
        Me.tbType.TabIndex = 0
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.Location = New System.Drawing.Point(585, 85)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(56, 17)
        Me.chkActive.TabIndex = 13
        Me.chkActive.Text = "Active"
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'cbDepartment
        '
        Me.cbDepartment.Colors = False
        Me.cbDepartment.FormattingEnabled = True
        Me.cbDepartment.Location = New System.Drawing.Point(92, 29)
        Me.cbDepartment.Name = "cbDepartment"
        Me.cbDepartment.RequireListEntry = True
        Me.cbDepartment.Size = New System.Drawing.Size(143, 21)
        Me.cbDepartment.TabIndex = 1
        Me.cbDepartment.Value = ""
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(494, 60)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(72, 13)
        Me.Label14.TabIndex = 36
        Me.Label14.Text = "Last Serviced"
        '
        'cbSalesman
        '
        Me.cbSalesman.Colors = False
        Me.cbSalesman.FormattingEnabled = True
        Me.cbSalesman.Location = New System.Drawing.Point(92, 56)
        Me.cbSalesman.Name = "cbSalesman"
        Me.cbSalesman.RequireListEntry = True
        Me.cbSalesman.Size = New System.Drawing.Size(143, 21)
        Me.cbSalesman.TabIndex = 2
        Me.cbSalesman.Value = ""
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(494, 33)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(51, 13)
        Me.Label13.TabIndex = 35
        Me.Label13.Text = "Last Paid"
        '
        'cbTech
        '
        Me.cbTech.Colors = False
        Me.cbTech.FormattingEnabled = True
        Me.cbTech.Location = New System.Drawing.Point(92, 83)
        Me.cbTech.Name = "cbTech"
        Me.cbTech.RequireListEntry = True
        Me.cbTech.Size = New System.Drawing.Size(143, 21)
        Me.cbTech.TabIndex = 3
        Me.cbTech.Value = ""
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(494, 6)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(71, 13)
        Me.Label12.TabIndex = 34
        Me.Label12.Text = "Last Invoiced"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(241, 113)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(79, 13)
        Me.Label11.TabIndex = 33
        Me.Label11.Text = "Expiration Date"
        '
        'cbPeriod
        '
        Me.cbPeriod.Colors = False
        Me.cbPeriod.FormattingEnabled = True
        Me.cbPeriod.Location = New System.Drawing.Point(345, 3)
        Me.cbPeriod.Name = "cbPeriod"
        Me.cbPeriod.RequireListEntry = True
        Me.cbPeriod.Size = New System.Drawing.Size(143, 21)
        Me.cbPeriod.TabIndex = 5
        Me.cbPeriod.Value = ""
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(241, 88)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 13)
        Me.Label10.TabIndex = 32
        Me.Label10.Text = "Last Renewal"
        '
        'tbContractAmt
        '
        Me.tbContractAmt.Digits = 2
        Me.tbContractAmt.FormatString = ""
        Me.tbContractAmt.Location = New System.Drawing.Point(345, 29)
        Me.tbContractAmt.Name = "tbContractAmt"
        Me.tbContractAmt.Size = New System.Drawing.Size(143, 20)
        Me.tbContractAmt.TabIndex = 6
        Me.tbContractAmt.Text = "0.00"
        Me.tbContractAmt.Value = 0
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(241, 61)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(85, 13)
        Me.Label9.TabIndex = 31
        Me.Label9.Text = "Original Contract"
        '
        'dteContractDate
        '
        Me.dteContractDate.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.MonthAndYear
        Me.dteContractDate.GridObject = Nothing
        Me.dteContractDate.Location = New System.Drawing.Point(345, 56)
        Me.dteContractDate.MaskInput = ""
        Me.dteContractDate.Name = "dteContractDate"
        Me.dteContractDate.Size = New System.Drawing.Size(143, 21)
        Me.dteContractDate.TabIndex = 7
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(241, 33)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(86, 13)
        Me.Label8.TabIndex = 30
        Me.Label8.Text = "Contract Amount"
        '
        'dteRenewDate
        '
        Me.dteRenewDate.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.MonthAndYear
        Me.dteRenewDate.GridObject = Nothing
        Me.dteRenewDate.Location = New System.Drawing.Point(345, 83)
        Me.dteRenewDate.MaskInput = ""
        Me.dteRenewDate.Name = "dteRenewDate"
        Me.dteRenewDate.Size = New System.Drawing.Size(143, 21)
        Me.dteRenewDate.TabIndex = 8
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(241, 7)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 13)
        Me.Label7.TabIndex = 29
        Me.Label7.Text = "Contract Period"
        '
        'dteExpireDate
        '
        Me.dteExpireDate.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.MonthAndYear
        Me.dteExpireDate.GridObject = Nothing
        Me.dteExpireDate.Location = New System.Drawing.Point(345, 110)
        Me.dteExpireDate.MaskInput = ""
        Me.dteExpireDate.Name = "dteExpireDate"
        Me.dteExpireDate.Size = New System.Drawing.Size(143, 21)
        Me.dteExpireDate.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 113)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 13)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Job"
        '
        'dteLastInvoiced
        '
        Me.dteLastInvoiced.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.MonthAndYear
        Me.dteLastInvoiced.GridObject = Nothing
        Me.dteLastInvoiced.Location = New System.Drawing.Point(585, 2)
        Me.dteLastInvoiced.MaskInput = ""
        Me.dteLastInvoiced.Name = "dteLastInvoiced"
        Me.dteLastInvoiced.Size = New System.Drawing.Size(143, 21)
        Me.dteLastInvoiced.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(1, 87)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 13)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "Technician"
        '
        'dteLastPaid
        '
        Me.dteLastPaid.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.MonthAndYear
        Me.dteLastPaid.GridObject = Nothing
        Me.dteLastPaid.Location = New System.Drawing.Point(585, 28)
        Me.dteLastPaid.MaskInput = ""
        Me.dteLastPaid.Name = "dteLastPaid"
        Me.dteLastPaid.Size = New System.Drawing.Size(143, 21)
        Me.dteLastPaid.TabIndex = 11
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(1, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 13)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "Sales Person"
        '
        'dteLastServiced
        '
        Me.dteLastServiced.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.MonthAndYear
        Me.dteLastServiced.GridObject = Nothing
        Me.dteLastServiced.Location = New System.Drawing.Point(585, 54)
        Me.dteLastServiced.MaskInput = ""
        Me.dteLastServiced.Name = "dteLastServiced"
        Me.dteLastServiced.Size = New System.Drawing.Size(143, 21)
        Me.dteLastServiced.TabIndex = 12
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(1, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Type"
        '
        'tabSchedule
        '
        Me.tabSchedule.Controls.Add(Me.Panel5)
        Me.tabSchedule.Location = New System.Drawing.Point(4, 22)
        Me.tabSchedule.Name = "tabSchedule"
        Me.tabSchedule.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSchedule.Size = New System.Drawing.Size(739, 359)
        Me.tabSchedule.TabIndex = 1
        Me.tabSchedule.Text = "Schedule"
        Me.tabSchedule.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.tsSchedule)
        Me.Panel5.Controls.Add(Me._Panel5_Toolbars_Dock_Area_Left)
        Me.Panel5.Controls.Add(Me._Panel5_Toolbars_Dock_Area_Right)
        Me.Panel5.Controls.Add(Me._Panel5_Toolbars_Dock_Area_Top)
        Me.Panel5.Controls.Add(Me._Panel5_Toolbars_Dock_Area_Bottom)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(3, 3)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(733, 353)
        Me.Panel5.TabIndex = 0
        '
        'tsSchedule
        '
        Me.tsSchedule.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tsSchedule.Location = New System.Drawing.Point(0, 24)
        Me.tsSchedule.Name = "tsSchedule"
        Me.tsSchedule.Row = -2
        Me.tsSchedule.Size = New System.Drawing.Size(733, 329)
        Me.tsSchedule.TabIndex = 5
        '
        '_Panel5_Toolbars_Dock_Area_Left
        '
        Me._Panel5_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Panel5_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._Panel5_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._Panel5_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Panel5_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 24)
        Me._Panel5_Toolbars_Dock_Area_Left.Name = "_Panel5_Toolbars_Dock_Area_Left"
        Me._Panel5_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 329)
        Me._Panel5_Toolbars_Dock_Area_Left.ToolbarsManager = Me.toolbarSchedule
        '
        'toolbarSchedule
        '
        Me.toolbarSchedule.DesignerFlags = 1
        Me.toolbarSchedule.DockWithinContainer = Me.Panel5
        Me.toolbarSchedule.LockToolbars = True
        OptionSet1.AllowAllUp = False
        OptionSet2.AllowAllUp = False
        Me.toolbarSchedule.OptionSets.Add(OptionSet1)
        Me.toolbarSchedule.OptionSets.Add(OptionSet2)
        Me.toolbarSchedule.ShowFullMenusDelay = 500
        Me.toolbarSchedule.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3})
        UltraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "Standard"
        Me.toolbarSchedule.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance3.Image = Global.ObnoFen.My.Resources.Resources.XP_Edit
        ButtonTool4.SharedPropsInternal.AppearancesSmall.Appearance = Appearance3
        ButtonTool4.SharedPropsInternal.Caption = "Modify Selected Item"
        ButtonTool4.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance4.Image = CType(resources.GetObject("Appearance21.Image"), Object)
        ButtonTool5.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
        ButtonTool5.SharedPropsInternal.Caption = "Add &New Schedule Item"
        ButtonTool5.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance5.Image = Global.ObnoFen.My.Resources.Resources.XPDelete
        ButtonTool6.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5
        ButtonTool6.SharedPropsInternal.Caption = "Remove Item"
        ButtonTool6.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Me.toolbarSchedule.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool4, ButtonTool5, ButtonTool6})
        '
        '_Panel5_Toolbars_Dock_Area_Right
        '
        Me._Panel5_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Panel5_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._Panel5_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._Panel5_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Panel5_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(733, 24)
        Me._Panel5_Toolbars_Dock_Area_Right.Name = "_Panel5_Toolbars_Dock_Area_Right"
        Me._Panel5_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 329)
        Me._Panel5_Toolbars_Dock_Area_Right.ToolbarsManager = Me.toolbarSchedule
        '
        '_Panel5_Toolbars_Dock_Area_Top
        '
        Me._Panel5_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Panel5_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._Panel5_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._Panel5_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Panel5_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._Panel5_Toolbars_Dock_Area_Top.Name = "_Panel5_Toolbars_Dock_Area_Top"
        Me._Panel5_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(733, 24)
        Me._Panel5_Toolbars_Dock_Area_Top.ToolbarsManager = Me.toolbarSchedule
        '
        '_Panel5_Toolbars_Dock_Area_Bottom
        '
        Me._Panel5_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Panel5_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._Panel5_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._Panel5_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Panel5_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 353)
        Me._Panel5_Toolbars_Dock_Area_Bottom.Name = "_Panel5_Toolbars_Dock_Area_Bottom"
        Me._Panel5_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(733, 0)
        Me._Panel5_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.toolbarSchedule
        '
        'tabEquipment
        '
        Me.tabEquipment.Controls.Add(Me.ctlEquipmentGrid)
        Me.tabEquipment.Location = New System.Drawing.Point(4, 22)
        Me.tabEquipment.Name = "tabEquipment"
        Me.tabEquipment.Size = New System.Drawing.Size(739, 359)
        Me.tabEquipment.TabIndex = 6
        Me.tabEquipment.Text = "Equipment"
        Me.tabEquipment.UseVisualStyleBackColor = True
        '
        'ctlEquipmentGrid
        '
        Me.ctlEquipmentGrid.ContextMenuEnabled = True
        Me.ctlEquipmentGrid.CustNo = ""
        Me.ctlEquipmentGrid.DeleteEnabled = False
        Me.ctlEquipmentGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlEquipmentGrid.Equipment.BatchProcess = True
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
        Me.ctlEquipmentGrid.Size = New System.Drawing.Size(739, 359)
        Me.ctlEquipmentGrid.TabIndex = 0
        Me.ctlEquipmentGrid.ToolbarVisible = True
        '
        'tabEstimate
        '
        Me.tabEstimate.Controls.Add(Me.fgEstimate)
        Me.tabEstimate.Controls.Add(Me.Panel6)
        Me.tabEstimate.Controls.Add(Me.UltraToolbarsDockArea7)
        Me.tabEstimate.Controls.Add(Me.UltraToolbarsDockArea8)
        Me.tabEstimate.Controls.Add(Me.UltraToolbarsDockArea5)
        Me.tabEstimate.Controls.Add(Me.UltraToolbarsDockArea6)
        Me.tabEstimate.Location = New System.Drawing.Point(4, 22)
        Me.tabEstimate.Name = "tabEstimate"
        Me.tabEstimate.Size = New System.Drawing.Size(739, 359)
        Me.tabEstimate.TabIndex = 2
        Me.tabEstimate.Text = "Estimate"
        Me.tabEstimate.UseVisualStyleBackColor = True
        '
        'fgEstimate
        '
        Me.fgEstimate.AllowAddNew = True
        Me.fgEstimate.AllowDelete = True
        Me.fgEstimate.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgEstimate.BorderStyle = CType(4, C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum)
        Me.fgEstimate.ColumnInfo = resources.GetString("fgEstimate.ColumnInfo")
        Me.fgEstimate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgEstimate.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.fgEstimate.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgEstimate.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fgEstimate.Location = New System.Drawing.Point(0, 24)
        Me.fgEstimate.Name = "fgEstimate"
        Me.fgEstimate.Rows.Count = 2
        Me.fgEstimate.Rows.DefaultSize = 17
        Me.fgEstimate.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.fgEstimate.Size = New System.Drawing.Size(739, 250)
        Me.fgEstimate.StyleInfo = resources.GetString("fgEstimate.StyleInfo")
        Me.fgEstimate.TabIndex = 0
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.lblEstProfit)
        Me.Panel6.Controls.Add(Me.lblActInvoiced)
        Me.Panel6.Controls.Add(Me.lblActCost)
        Me.Panel6.Controls.Add(Me.Label26)
        Me.Panel6.Controls.Add(Me.Label27)
        Me.Panel6.Controls.Add(Me.Label28)
        Me.Panel6.Controls.Add(Me.lblEstContract)
        Me.Panel6.Controls.Add(Me.lblEstBill)
        Me.Panel6.Controls.Add(Me.lblEstCost)
        Me.Panel6.Controls.Add(Me.Label19)
        Me.Panel6.Controls.Add(Me.Label18)
        Me.Panel6.Controls.Add(Me.Label17)
        Me.Panel6.Controls.Add(Me.Label16)
        Me.Panel6.Controls.Add(Me.Label15)
        Me.Panel6.Controls.Add(Me.tbEstMarkup)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel6.Location = New System.Drawing.Point(0, 274)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(739, 85)
        Me.Panel6.TabIndex = 1
        '
        'lblEstProfit
        '
        Me.lblEstProfit.Location = New System.Drawing.Point(622, 61)
        Me.lblEstProfit.Name = "lblEstProfit"
        Me.lblEstProfit.Size = New System.Drawing.Size(61, 13)
        Me.lblEstProfit.TabIndex = 14
        Me.lblEstProfit.Text = "0.00"
        Me.lblEstProfit.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblActInvoiced
        '
        Me.lblActInvoiced.Location = New System.Drawing.Point(622, 35)
        Me.lblActInvoiced.Name = "lblActInvoiced"
        Me.lblActInvoiced.Size = New System.Drawing.Size(61, 13)
        Me.lblActInvoiced.TabIndex = 13
        Me.lblActInvoiced.Text = "0.00"
        Me.lblActInvoiced.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblActCost
        '
        Me.lblActCost.Location = New System.Drawing.Point(622, 9)
        Me.lblActCost.Name = "lblActCost"
        Me.lblActCost.Size = New System.Drawing.Size(61, 13)
        Me.lblActCost.TabIndex = 12
        Me.lblActCost.Text = "0.00"
        Me.lblActCost.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(520, 61)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(71, 13)
        Me.Label26.TabIndex = 11
        Me.Label26.Text = "Percent Profit"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(520, 35)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(81, 13)
        Me.Label27.TabIndex = 10
        Me.Label27.Text = "Actual Invoiced"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(520, 9)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(61, 13)
        Me.Label28.TabIndex = 9
        Me.Label28.Text = "Actual Cost"
        '
        'lblEstContract
        '
        Me.lblEstContract.Location = New System.Drawing.Point(429, 61)
        Me.lblEstContract.Name = "lblEstContract"
        Me.lblEstContract.Size = New System.Drawing.Size(61, 13)
        Me.lblEstContract.TabIndex = 8
        Me.lblEstContract.Text = "0.00"
        Me.lblEstContract.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblEstBill
        '
        Me.lblEstBill.Location = New System.Drawing.Point(429, 35)
        Me.lblEstBill.Name = "lblEstBill"
        Me.lblEstBill.Size = New System.Drawing.Size(61, 13)
        Me.lblEstBill.TabIndex = 7
        Me.lblEstBill.Text = "0.00"
        Me.lblEstBill.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblEstCost
        '
        Me.lblEstCost.Location = New System.Drawing.Point(429, 9)
        Me.lblEstCost.Name = "lblEstCost"
        Me.lblEstCost.Size = New System.Drawing.Size(61, 13)
        Me.lblEstCost.TabIndex = 6
        Me.lblEstCost.Text = "0.00"
        Me.lblEstCost.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(327, 61)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(86, 13)
        Me.Label19.TabIndex = 5
        Me.Label19.Text = "Contract Amount"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(327, 35)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(63, 13)
        Me.Label18.TabIndex = 4
        Me.Label18.Text = "Estimate Bill"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(327, 9)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(77, 13)
        Me.Label17.TabIndex = 3
        Me.Label17.Text = "Estimated Cost"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(181, 9)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(15, 13)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "%"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(12, 9)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(83, 13)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "Markup Percent"
        '
        'tbEstMarkup
        '
        Me.tbEstMarkup.Digits = 0
        Me.tbEstMarkup.FormatString = ""
        Me.tbEstMarkup.Location = New System.Drawing.Point(114, 6)
        Me.tbEstMarkup.Name = "tbEstMarkup"
        Me.tbEstMarkup.Size = New System.Drawing.Size(61, 20)
        Me.tbEstMarkup.TabIndex = 0
        Me.tbEstMarkup.Text = "0"
        Me.tbEstMarkup.Value = 0
        '
        'UltraToolbarsDockArea7
        '
        Me.UltraToolbarsDockArea7.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.UltraToolbarsDockArea7.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.UltraToolbarsDockArea7.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me.UltraToolbarsDockArea7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UltraToolbarsDockArea7.Location = New System.Drawing.Point(0, 24)
        Me.UltraToolbarsDockArea7.Name = "UltraToolbarsDockArea7"
        Me.UltraToolbarsDockArea7.Size = New System.Drawing.Size(0, 335)
        Me.UltraToolbarsDockArea7.ToolbarsManager = Me.toolbarEstimate
        '
        'toolbarEstimate
        '
        Me.toolbarEstimate.DesignerFlags = 1
        Me.toolbarEstimate.DockWithinContainer = Me.tabEstimate
        Me.toolbarEstimate.LockToolbars = True
        OptionSet3.AllowAllUp = False
        OptionSet4.AllowAllUp = False
        Me.toolbarEstimate.OptionSets.Add(OptionSet3)
        Me.toolbarEstimate.OptionSets.Add(OptionSet4)
        Me.toolbarEstimate.ShowFullMenusDelay = 500
        Me.toolbarEstimate.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 0
        ButtonTool9.InstanceProps.IsFirstInGroup = True
        ButtonTool8.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool7, ButtonTool9, ButtonTool8})
        UltraToolbar2.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar2.Text = "Standard"
        Me.toolbarEstimate.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar2})
        ButtonTool10.SharedPropsInternal.Caption = "Import Parts"
        ButtonTool10.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool11.SharedPropsInternal.Caption = "Transfer to Invoice"
        ButtonTool11.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool12.SharedPropsInternal.Caption = "Recalculate Estimated Cost"
        ButtonTool12.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Me.toolbarEstimate.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool10, ButtonTool11, ButtonTool12})
        '
        'UltraToolbarsDockArea8
        '
        Me.UltraToolbarsDockArea8.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.UltraToolbarsDockArea8.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.UltraToolbarsDockArea8.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me.UltraToolbarsDockArea8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UltraToolbarsDockArea8.Location = New System.Drawing.Point(739, 24)
        Me.UltraToolbarsDockArea8.Name = "UltraToolbarsDockArea8"
        Me.UltraToolbarsDockArea8.Size = New System.Drawing.Size(0, 335)
        Me.UltraToolbarsDockArea8.ToolbarsManager = Me.toolbarEstimate
        '
        'UltraToolbarsDockArea5
        '
        Me.UltraToolbarsDockArea5.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.UltraToolbarsDockArea5.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.UltraToolbarsDockArea5.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me.UltraToolbarsDockArea5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UltraToolbarsDockArea5.Location = New System.Drawing.Point(0, 0)
        Me.UltraToolbarsDockArea5.Name = "UltraToolbarsDockArea5"
        Me.UltraToolbarsDockArea5.Size = New System.Drawing.Size(739, 24)
        Me.UltraToolbarsDockArea5.ToolbarsManager = Me.toolbarEstimate
        '
        'UltraToolbarsDockArea6
        '
        Me.UltraToolbarsDockArea6.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.UltraToolbarsDockArea6.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.UltraToolbarsDockArea6.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me.UltraToolbarsDockArea6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UltraToolbarsDockArea6.Location = New System.Drawing.Point(0, 359)
        Me.UltraToolbarsDockArea6.Name = "UltraToolbarsDockArea6"
        Me.UltraToolbarsDockArea6.Size = New System.Drawing.Size(739, 0)
        Me.UltraToolbarsDockArea6.ToolbarsManager = Me.toolbarEstimate
        '
        'tabInvoice
        '
        Me.tabInvoice.Controls.Add(Me.fgInvoice)
        Me.tabInvoice.Controls.Add(Me.Panel8)
        Me.tabInvoice.Controls.Add(Me.UltraToolbarsDockArea3)
        Me.tabInvoice.Controls.Add(Me.UltraToolbarsDockArea4)
        Me.tabInvoice.Controls.Add(Me.UltraToolbarsDockArea1)
        Me.tabInvoice.Controls.Add(Me.UltraToolbarsDockArea2)
        Me.tabInvoice.Location = New System.Drawing.Point(4, 22)
        Me.tabInvoice.Name = "tabInvoice"
        Me.tabInvoice.Size = New System.Drawing.Size(739, 359)
        Me.tabInvoice.TabIndex = 3
        Me.tabInvoice.Text = "Invoice"
        Me.tabInvoice.UseVisualStyleBackColor = True
        '
        'fgInvoice
        '
        Me.fgInvoice.AllowAddNew = True
        Me.fgInvoice.AllowDelete = True
        Me.fgInvoice.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgInvoice.BorderStyle = CType(4, C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum)
        Me.fgInvoice.ColumnInfo = resources.GetString("fgInvoice.ColumnInfo")
        Me.fgInvoice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgInvoice.EditOptions = CType(125, C1.Win.C1FlexGrid.EditFlags)
        Me.fgInvoice.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.fgInvoice.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgInvoice.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fgInvoice.Location = New System.Drawing.Point(0, 24)
        Me.fgInvoice.Name = "fgInvoice"
        Me.fgInvoice.Rows.Count = 2
        Me.fgInvoice.Rows.DefaultSize = 17
        Me.fgInvoice.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.fgInvoice.Size = New System.Drawing.Size(739, 286)
        Me.fgInvoice.StyleInfo = resources.GetString("fgInvoice.StyleInfo")
        Me.fgInvoice.TabIndex = 2
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.lblInvContract)
        Me.Panel8.Controls.Add(Me.Label31)
        Me.Panel8.Controls.Add(Me.Label29)
        Me.Panel8.Controls.Add(Me.dteBeginInv)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel8.Location = New System.Drawing.Point(0, 310)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(739, 49)
        Me.Panel8.TabIndex = 3
        '
        'lblInvContract
        '
        Me.lblInvContract.Location = New System.Drawing.Point(336, 20)
        Me.lblInvContract.Name = "lblInvContract"
        Me.lblInvContract.Size = New System.Drawing.Size(61, 13)
        Me.lblInvContract.TabIndex = 10
        Me.lblInvContract.Text = "0.00"
        Me.lblInvContract.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(234, 20)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(86, 13)
        Me.Label31.TabIndex = 9
        Me.Label31.Text = "Contract Amount"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(13, 20)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(97, 13)
        Me.Label29.TabIndex = 4
        Me.Label29.Text = "Begin Invoicing On"
        '
        'dteBeginInv
        '
        Me.dteBeginInv.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.MonthAndYear
        Me.dteBeginInv.GridObject = Nothing
        Me.dteBeginInv.Location = New System.Drawing.Point(116, 16)
        Me.dteBeginInv.MaskInput = ""
        Me.dteBeginInv.Name = "dteBeginInv"
        Me.dteBeginInv.Size = New System.Drawing.Size(100, 21)
        Me.dteBeginInv.TabIndex = 0
        '
        'UltraToolbarsDockArea3
        '
        Me.UltraToolbarsDockArea3.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.UltraToolbarsDockArea3.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.UltraToolbarsDockArea3.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me.UltraToolbarsDockArea3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UltraToolbarsDockArea3.Location = New System.Drawing.Point(0, 24)
        Me.UltraToolbarsDockArea3.Name = "UltraToolbarsDockArea3"
        Me.UltraToolbarsDockArea3.Size = New System.Drawing.Size(0, 335)
        Me.UltraToolbarsDockArea3.ToolbarsManager = Me.toolbarInvoice
        '
        'toolbarInvoice
        '
        Me.toolbarInvoice.DesignerFlags = 1
        Me.toolbarInvoice.DockWithinContainer = Me.tabInvoice
        Me.toolbarInvoice.LockToolbars = True
        OptionSet5.AllowAllUp = False
        OptionSet6.AllowAllUp = False
        Me.toolbarInvoice.OptionSets.Add(OptionSet5)
        Me.toolbarInvoice.OptionSets.Add(OptionSet6)
        Me.toolbarInvoice.ShowFullMenusDelay = 500
        Me.toolbarInvoice.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar3.DockedColumn = 0
        UltraToolbar3.DockedRow = 0
        UltraToolbar3.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1})
        UltraToolbar3.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar3.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar3.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar3.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar3.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar3.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar3.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar3.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar3.Text = "Standard"
        Me.toolbarInvoice.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar3})
        PopupMenuTool2.SharedPropsInternal.Caption = "Fill Invoice Schedule"
        PopupMenuTool2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool13, ButtonTool14, ButtonTool15})
        ButtonTool16.SharedPropsInternal.Caption = "Invoice Twice a Year"
        ButtonTool17.SharedPropsInternal.Caption = "Invoice Every Quarter"
        ButtonTool18.SharedPropsInternal.Caption = "Invoice Every Month"
        Me.toolbarInvoice.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool2, ButtonTool16, ButtonTool17, ButtonTool18})
        '
        'UltraToolbarsDockArea4
        '
        Me.UltraToolbarsDockArea4.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.UltraToolbarsDockArea4.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.UltraToolbarsDockArea4.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me.UltraToolbarsDockArea4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UltraToolbarsDockArea4.Location = New System.Drawing.Point(739, 24)
        Me.UltraToolbarsDockArea4.Name = "UltraToolbarsDockArea4"
        Me.UltraToolbarsDockArea4.Size = New System.Drawing.Size(0, 335)
        Me.UltraToolbarsDockArea4.ToolbarsManager = Me.toolbarInvoice
        '
        'UltraToolbarsDockArea1
        '
        Me.UltraToolbarsDockArea1.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.UltraToolbarsDockArea1.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.UltraToolbarsDockArea1.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me.UltraToolbarsDockArea1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UltraToolbarsDockArea1.Location = New System.Drawing.Point(0, 0)
        Me.UltraToolbarsDockArea1.Name = "UltraToolbarsDockArea1"
        Me.UltraToolbarsDockArea1.Size = New System.Drawing.Size(739, 24)
        Me.UltraToolbarsDockArea1.ToolbarsManager = Me.toolbarInvoice
        '
        'UltraToolbarsDockArea2
        '
        Me.UltraToolbarsDockArea2.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.UltraToolbarsDockArea2.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.UltraToolbarsDockArea2.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me.UltraToolbarsDockArea2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UltraToolbarsDockArea2.Location = New System.Drawing.Point(0, 359)
        Me.UltraToolbarsDockArea2.Name = "UltraToolbarsDockArea2"
        Me.UltraToolbarsDockArea2.Size = New System.Drawing.Size(739, 0)
        Me.UltraToolbarsDockArea2.ToolbarsManager = Me.toolbarInvoice
        '
        'tabUsage
        '
        Me.tabUsage.Controls.Add(Me.pnlUsageMiddle)
        Me.tabUsage.Controls.Add(Me.pnlUsageTop)
        Me.tabUsage.Location = New System.Drawing.Point(4, 22)
        Me.tabUsage.Name = "tabUsage"
        Me.tabUsage.Size = New System.Drawing.Size(739, 359)
        Me.tabUsage.TabIndex = 4
        Me.tabUsage.Text = "Usage"
        Me.tabUsage.UseVisualStyleBackColor = True
        '
        'pnlUsageMiddle
        '
        Me.pnlUsageMiddle.Controls.Add(Me.gridUsage)
        Me.pnlUsageMiddle.Controls.Add(Me.gridTotal)
        Me.pnlUsageMiddle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlUsageMiddle.Location = New System.Drawing.Point(0, 87)
        Me.pnlUsageMiddle.Name = "pnlUsageMiddle"
        Me.pnlUsageMiddle.Size = New System.Drawing.Size(739, 272)
        Me.pnlUsageMiddle.TabIndex = 27
        '
        'gridUsage
        '
        Me.gridUsage.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.gridUsage.AllowEditing = False
        Me.gridUsage.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.gridUsage.BorderStyle = CType(4, C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum)
        Me.gridUsage.ColumnInfo = resources.GetString("gridUsage.ColumnInfo")
        Me.gridUsage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridUsage.ExtendLastCol = True
        Me.gridUsage.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.gridUsage.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.gridUsage.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.gridUsage.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.gridUsage.Location = New System.Drawing.Point(0, 0)
        Me.gridUsage.Name = "gridUsage"
        Me.gridUsage.Padding = New System.Windows.Forms.Padding(3)
        Me.gridUsage.Rows.Count = 8
        Me.gridUsage.Rows.DefaultSize = 17
        Me.gridUsage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.gridUsage.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.gridUsage.Size = New System.Drawing.Size(739, 248)
        Me.gridUsage.StyleInfo = resources.GetString("gridUsage.StyleInfo")
        Me.gridUsage.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.gridUsage.TabIndex = 10
        Me.gridUsage.TabStop = False
        '
        'gridTotal
        '
        Me.gridTotal.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.gridTotal.AllowEditing = False
        Me.gridTotal.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.gridTotal.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.gridTotal.ColumnInfo = resources.GetString("gridTotal.ColumnInfo")
        Me.gridTotal.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gridTotal.ExtendLastCol = True
        Me.gridTotal.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.gridTotal.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.gridTotal.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.gridTotal.Location = New System.Drawing.Point(0, 248)
        Me.gridTotal.Name = "gridTotal"
        Me.gridTotal.Padding = New System.Windows.Forms.Padding(3)
        Me.gridTotal.Rows.Count = 1
        Me.gridTotal.Rows.DefaultSize = 17
        Me.gridTotal.Rows.Fixed = 0
        Me.gridTotal.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.gridTotal.Size = New System.Drawing.Size(739, 24)
        Me.gridTotal.StyleInfo = resources.GetString("gridTotal.StyleInfo")
        Me.gridTotal.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.gridTotal.TabIndex = 61
        Me.gridTotal.TabStop = False
        '
        'pnlUsageTop
        '
        Me.pnlUsageTop.Controls.Add(Me.tbUsageLabel)
        Me.pnlUsageTop.Controls.Add(Me.lblBeginBal2)
        Me.pnlUsageTop.Controls.Add(Me.cbUsagePer)
        Me.pnlUsageTop.Controls.Add(Me.lblUnitOverage2)
        Me.pnlUsageTop.Controls.Add(Me.lblPer)
        Me.pnlUsageTop.Controls.Add(Me.tbOpenBal2)
        Me.pnlUsageTop.Controls.Add(Me.tbUsage)
        Me.pnlUsageTop.Controls.Add(Me.tbUnitOverage2)
        Me.pnlUsageTop.Controls.Add(Me.tbUnitOverage)
        Me.pnlUsageTop.Controls.Add(Me.tbUsage2)
        Me.pnlUsageTop.Controls.Add(Me.tbOpenBal)
        Me.pnlUsageTop.Controls.Add(Me.lblPer2)
        Me.pnlUsageTop.Controls.Add(Me.lblUnitOverage)
        Me.pnlUsageTop.Controls.Add(Me.cbUsagePer2)
        Me.pnlUsageTop.Controls.Add(Me.lblBeginBal)
        Me.pnlUsageTop.Controls.Add(Me.tbUsageLabel2)
        Me.pnlUsageTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlUsageTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlUsageTop.Name = "pnlUsageTop"
        Me.pnlUsageTop.Size = New System.Drawing.Size(739, 87)
        Me.pnlUsageTop.TabIndex = 25
        '
        'tbUsageLabel
        '
        Me.tbUsageLabel.Location = New System.Drawing.Point(3, 3)
        Me.tbUsageLabel.MaxLength = 20
        Me.tbUsageLabel.Name = "tbUsageLabel"
        Me.tbUsageLabel.Size = New System.Drawing.Size(95, 20)
        Me.tbUsageLabel.TabIndex = 0
        '
        'lblBeginBal2
        '
        Me.lblBeginBal2.AutoSize = True
        Me.lblBeginBal2.Location = New System.Drawing.Point(322, 57)
        Me.lblBeginBal2.Name = "lblBeginBal2"
        Me.lblBeginBal2.Size = New System.Drawing.Size(89, 13)
        Me.lblBeginBal2.TabIndex = 24
        Me.lblBeginBal2.Text = "Opening Balance"
        '
        'cbUsagePer
        '
        Me.cbUsagePer.Colors = False
        Me.cbUsagePer.FormattingEnabled = True
        Me.cbUsagePer.Location = New System.Drawing.Point(225, 2)
        Me.cbUsagePer.Name = "cbUsagePer"
        Me.cbUsagePer.RequireListEntry = True
        Me.cbUsagePer.Size = New System.Drawing.Size(68, 21)
        Me.cbUsagePer.TabIndex = 2
        Me.cbUsagePer.Value = ""
        '
        'lblUnitOverage2
        '
        Me.lblUnitOverage2.AutoSize = True
        Me.lblUnitOverage2.Location = New System.Drawing.Point(322, 31)
        Me.lblUnitOverage2.Name = "lblUnitOverage2"
        Me.lblUnitOverage2.Size = New System.Drawing.Size(74, 13)
        Me.lblUnitOverage2.TabIndex = 23
        Me.lblUnitOverage2.Text = "Overage Rate"
        '
        'lblPer
        '
        Me.lblPer.AutoSize = True
        Me.lblPer.Location = New System.Drawing.Point(186, 6)
        Me.lblPer.Name = "lblPer"
        Me.lblPer.Size = New System.Drawing.Size(23, 13)
        Me.lblPer.TabIndex = 11
        Me.lblPer.Text = "Per"
        '
        'tbOpenBal2
        '
        Me.tbOpenBal2.Digits = 2
        Me.tbOpenBal2.FormatString = ""
        Me.tbOpenBal2.Location = New System.Drawing.Point(426, 54)
        Me.tbOpenBal2.Name = "tbOpenBal2"
        Me.tbOpenBal2.Size = New System.Drawing.Size(76, 20)
        Me.tbOpenBal2.TabIndex = 9
        Me.tbOpenBal2.Text = "0.00"
        Me.tbOpenBal2.Value = 0
        '
        'tbUsage
        '
        Me.tbUsage.Digits = 2
        Me.tbUsage.FormatString = ""
        Me.tbUsage.Location = New System.Drawing.Point(104, 3)
        Me.tbUsage.Name = "tbUsage"
        Me.tbUsage.Size = New System.Drawing.Size(76, 20)
        Me.tbUsage.TabIndex = 1
        Me.tbUsage.Text = "0.00"
        Me.tbUsage.Value = 0
        '
        'tbUnitOverage2
        '
        Me.tbUnitOverage2.Digits = 2
        Me.tbUnitOverage2.FormatString = ""
        Me.tbUnitOverage2.Location = New System.Drawing.Point(426, 28)
        Me.tbUnitOverage2.Name = "tbUnitOverage2"
        Me.tbUnitOverage2.Size = New System.Drawing.Size(76, 20)
        Me.tbUnitOverage2.TabIndex = 8
        Me.tbUnitOverage2.Text = "0.00"
        Me.tbUnitOverage2.Value = 0
        '
        'tbUnitOverage
        '
        Me.tbUnitOverage.Digits = 2
        Me.tbUnitOverage.FormatString = ""
        Me.tbUnitOverage.Location = New System.Drawing.Point(104, 29)
        Me.tbUnitOverage.Name = "tbUnitOverage"
        Me.tbUnitOverage.Size = New System.Drawing.Size(76, 20)
        Me.tbUnitOverage.TabIndex = 3
        Me.tbUnitOverage.Text = "0.00"
        Me.tbUnitOverage.Value = 0
        '
        'tbUsage2
        '
        Me.tbUsage2.Digits = 2
        Me.tbUsage2.FormatString = ""
        Me.tbUsage2.Location = New System.Drawing.Point(426, 2)
        Me.tbUsage2.Name = "tbUsage2"
        Me.tbUsage2.Size = New System.Drawing.Size(76, 20)
        Me.tbUsage2.TabIndex = 6
        Me.tbUsage2.Text = "0.00"
        Me.tbUsage2.Value = 0
        '
        'tbOpenBal
        '
        Me.tbOpenBal.Digits = 2
        Me.tbOpenBal.FormatString = ""
        Me.tbOpenBal.Location = New System.Drawing.Point(104, 55)
        Me.tbOpenBal.Name = "tbOpenBal"
        Me.tbOpenBal.Size = New System.Drawing.Size(76, 20)
        Me.tbOpenBal.TabIndex = 4
        Me.tbOpenBal.Text = "0.00"
        Me.tbOpenBal.Value = 0
        '
        'lblPer2
        '
        Me.lblPer2.AutoSize = True
        Me.lblPer2.Location = New System.Drawing.Point(508, 5)
        Me.lblPer2.Name = "lblPer2"
        Me.lblPer2.Size = New System.Drawing.Size(23, 13)
        Me.lblPer2.TabIndex = 19
        Me.lblPer2.Text = "Per"
        '
        'lblUnitOverage
        '
        Me.lblUnitOverage.AutoSize = True
        Me.lblUnitOverage.Location = New System.Drawing.Point(0, 32)
        Me.lblUnitOverage.Name = "lblUnitOverage"
        Me.lblUnitOverage.Size = New System.Drawing.Size(74, 13)
        Me.lblUnitOverage.TabIndex = 15
        Me.lblUnitOverage.Text = "Overage Rate"
        '
        'cbUsagePer2
        '
        Me.cbUsagePer2.Colors = False
        Me.cbUsagePer2.FormattingEnabled = True
        Me.cbUsagePer2.Location = New System.Drawing.Point(547, 1)
        Me.cbUsagePer2.Name = "cbUsagePer2"
        Me.cbUsagePer2.RequireListEntry = True
        Me.cbUsagePer2.Size = New System.Drawing.Size(68, 21)
        Me.cbUsagePer2.TabIndex = 7
        Me.cbUsagePer2.Value = ""
        '
        'lblBeginBal
        '
        Me.lblBeginBal.AutoSize = True
        Me.lblBeginBal.Location = New System.Drawing.Point(0, 58)
        Me.lblBeginBal.Name = "lblBeginBal"
        Me.lblBeginBal.Size = New System.Drawing.Size(89, 13)
        Me.lblBeginBal.TabIndex = 16
        Me.lblBeginBal.Text = "Opening Balance"
        '
        'tbUsageLabel2
        '
        Me.tbUsageLabel2.Location = New System.Drawing.Point(325, 2)
        Me.tbUsageLabel2.MaxLength = 20
        Me.tbUsageLabel2.Name = "tbUsageLabel2"
        Me.tbUsageLabel2.Size = New System.Drawing.Size(95, 20)
        Me.tbUsageLabel2.TabIndex = 5
        '
        'tabDocuments
        '
        Me.tabDocuments.Controls.Add(Me.ctlAttachedDocuments)
        Me.tabDocuments.Location = New System.Drawing.Point(4, 22)
        Me.tabDocuments.Name = "tabDocuments"
        Me.tabDocuments.Size = New System.Drawing.Size(739, 359)
        Me.tabDocuments.TabIndex = 5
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
        Me.ctlAttachedDocuments.Size = New System.Drawing.Size(739, 359)
        Me.ctlAttachedDocuments.Source = ObnoFen.ctlAttachedDocuments.AttachedSource.Invoice
        Me.ctlAttachedDocuments.SourceText = ""
        Me.ctlAttachedDocuments.TabIndex = 1
        Me.ctlAttachedDocuments.User = ""
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblChanged)
        Me.Panel1.Controls.Add(Me.tbCustomer)
        Me.Panel1.Controls.Add(Me.ctlLocationAddress)
        Me.Panel1.Controls.Add(Me.lblLocation)
        Me.Panel1.Controls.Add(Me.ctlBillAddress)
        Me.Panel1.Controls.Add(Me.cbLocation)
        Me.Panel1.Controls.Add(Me.cbAgreement)
        Me.Panel1.Controls.Add(Me.lblCustomer)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(767, 98)
        Me.Panel1.TabIndex = 0
        '
        'lblChanged
        '
        Me.lblChanged.AutoSize = True
        Me.lblChanged.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChanged.Location = New System.Drawing.Point(358, 50)
        Me.lblChanged.Name = "lblChanged"
        Me.lblChanged.Size = New System.Drawing.Size(0, 20)
        Me.lblChanged.TabIndex = 15
        Me.lblChanged.Visible = False
        '
        'tbCustomer
        '
        Me.tbCustomer.AcceptsReturn = False
        Me.tbCustomer.AcceptsTab = False
        Me.tbCustomer.AutoFillCustomerSearchType = ObnoFen.CustSearch.CustSearchTypeEnum.CustomerLocation
        Me.tbCustomer.AutoLockNumber = False
        Me.tbCustomer.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tbCustomer.DefaultSearch = 2
        Me.tbCustomer.DisconnectedMode = False
        Me.tbCustomer.HideSelection = True
        Me.tbCustomer.Lines = New String(-1) {}
        Me.tbCustomer.Location = New System.Drawing.Point(65, 6)
        Me.tbCustomer.MaxLength = 32767
        Me.tbCustomer.Name = "tbCustomer"
        Me.tbCustomer.Number = ""
        Me.tbCustomer.ReadOnly = False
        Me.tbCustomer.SelectedText = ""
        Me.tbCustomer.SelectionLength = 0
        Me.tbCustomer.SelectionStart = 0
        Me.tbCustomer.Size = New System.Drawing.Size(270, 20)
        Me.tbCustomer.TabIndex = 7
        Me.tbCustomer.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.tbCustomer.Value = Nothing
        '
        'ctlLocationAddress
        '
        Me.ctlLocationAddress.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ctlLocationAddress.Location = New System.Drawing.Point(395, 32)
        Me.ctlLocationAddress.Name = "ctlLocationAddress"
        Me.ctlLocationAddress.Size = New System.Drawing.Size(358, 58)
        Me.ctlLocationAddress.TabIndex = 14
        Me.ctlLocationAddress.TabStop = False
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Location = New System.Drawing.Point(341, 10)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(48, 13)
        Me.lblLocation.TabIndex = 10
        Me.lblLocation.Text = "Location"
        '
        'ctlBillAddress
        '
        Me.ctlBillAddress.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ctlBillAddress.Location = New System.Drawing.Point(11, 32)
        Me.ctlBillAddress.Name = "ctlBillAddress"
        Me.ctlBillAddress.Size = New System.Drawing.Size(324, 58)
        Me.ctlBillAddress.TabIndex = 13
        Me.ctlBillAddress.TabStop = False
        '
        'cbLocation
        '
        Me.cbLocation.Colors = False
        Me.cbLocation.FormattingEnabled = True
        Me.cbLocation.Location = New System.Drawing.Point(395, 6)
        Me.cbLocation.Name = "cbLocation"
        Me.cbLocation.RequireListEntry = False
        Me.cbLocation.Size = New System.Drawing.Size(188, 21)
        Me.cbLocation.TabIndex = 8
        Me.cbLocation.Value = ""
        '
        'cbAgreement
        '
        Me.cbAgreement.Colors = False
        Me.cbAgreement.FormattingEnabled = True
        Me.cbAgreement.Location = New System.Drawing.Point(653, 5)
        Me.cbAgreement.Name = "cbAgreement"
        Me.cbAgreement.RequireListEntry = False
        Me.cbAgreement.Size = New System.Drawing.Size(100, 21)
        Me.cbAgreement.TabIndex = 11
        Me.cbAgreement.Value = ""
        '
        'lblCustomer
        '
        Me.lblCustomer.AutoSize = True
        Me.lblCustomer.Location = New System.Drawing.Point(8, 10)
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Size = New System.Drawing.Size(51, 13)
        Me.lblCustomer.TabIndex = 9
        Me.lblCustomer.Text = "Customer"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(589, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Agreement"
        '
        '_frmAgreement_Toolbars_Dock_Area_Left
        '
        Me._frmAgreement_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmAgreement_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmAgreement_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmAgreement_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmAgreement_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 49)
        Me._frmAgreement_Toolbars_Dock_Area_Left.Name = "_frmAgreement_Toolbars_Dock_Area_Left"
        Me._frmAgreement_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 465)
        Me._frmAgreement_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tb
        '
        'tb
        '
        Me.tb.DesignerFlags = 1
        Me.tb.DockWithinContainer = Me
        Me.tb.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.tb.LockToolbars = True
        Me.tb.MdiMergeable = False
        OptionSet7.AllowAllUp = False
        OptionSet8.AllowAllUp = False
        Me.tb.OptionSets.Add(OptionSet7)
        Me.tb.OptionSets.Add(OptionSet8)
        Me.tb.ShowFullMenusDelay = 500
        Me.tb.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar4.DockedColumn = 0
        UltraToolbar4.DockedRow = 0
        ButtonTool20.InstanceProps.IsFirstInGroup = True
        PopupMenuTool4.InstanceProps.IsFirstInGroup = True
        ButtonTool27.InstanceProps.IsFirstInGroup = True
        ButtonTool28.InstanceProps.IsFirstInGroup = True
        UltraToolbar4.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool20, ButtonTool22, PopupMenuTool3, PopupMenuTool4, ButtonTool27, ButtonTool28})
        UltraToolbar4.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar4.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar4.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar4.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar4.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar4.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar4.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar4.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar4.Text = "Standard"
        Me.tb.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar4})
        Appearance6.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool33.SharedPropsInternal.AppearancesSmall.Appearance = Appearance6
        ButtonTool33.SharedPropsInternal.Caption = "Help"
        Appearance7.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ButtonTool19.SharedPropsInternal.AppearancesSmall.Appearance = Appearance7
        ButtonTool19.SharedPropsInternal.Caption = "&Save"
        ButtonTool19.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance8.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        ButtonTool21.SharedPropsInternal.AppearancesSmall.Appearance = Appearance8
        ButtonTool21.SharedPropsInternal.Caption = "Memorize"
        ButtonTool21.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance9.Image = Global.ObnoFen.My.Resources.Resources.Exit_16x16
        ButtonTool23.SharedPropsInternal.AppearancesSmall.Appearance = Appearance9
        ButtonTool23.SharedPropsInternal.Caption = "E&xit"
        ButtonTool23.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance10.Image = Global.ObnoFen.My.Resources.Resources.XPDelete
        ButtonTool24.SharedPropsInternal.AppearancesSmall.Appearance = Appearance10
        ButtonTool24.SharedPropsInternal.Caption = "&Delete"
        ButtonTool24.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        PopupMenuTool5.SharedPropsInternal.AppearancesSmall.Appearance = Appearance11
        PopupMenuTool5.SharedPropsInternal.Caption = "Activiti&es"
        PopupMenuTool5.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        PopupMenuTool5.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool25, ButtonTool26, ButtonTool29, ButtonTool30, ButtonTool31})
        ButtonTool32.SharedPropsInternal.Caption = "List Templates"
        ButtonTool34.SharedPropsInternal.Caption = "Print Template List"
        Appearance12.Image = CType(resources.GetObject("Appearance19.Image"), Object)
        ButtonTool35.SharedPropsInternal.AppearancesSmall.Appearance = Appearance12
        ButtonTool35.SharedPropsInternal.Caption = "Reserve"
        ButtonTool36.SharedPropsInternal.Caption = "Preview/Print Reserve"
        ButtonTool37.SharedPropsInternal.Caption = "Memorize a Charge Transaction"
        Appearance13.Image = CType(resources.GetObject("Appearance20.Image"), Object)
        PopupMenuTool6.SharedPropsInternal.AppearancesSmall.Appearance = Appearance13
        PopupMenuTool6.SharedPropsInternal.Caption = "Templates"
        PopupMenuTool6.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        ButtonTool40.InstanceProps.IsFirstInGroup = True
        PopupMenuTool6.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool38, ButtonTool39, ButtonTool40})
        Appearance14.Image = Global.ObnoFen.My.Resources.Resources.XP_Customer
        ButtonTool41.SharedPropsInternal.AppearancesSmall.Appearance = Appearance14
        ButtonTool41.SharedPropsInternal.Caption = "Edit Customer Information"
        Appearance15.Image = Global.ObnoFen.My.Resources.Resources.XP_Sales
        ButtonTool42.SharedPropsInternal.AppearancesSmall.Appearance = Appearance15
        ButtonTool42.SharedPropsInternal.Caption = "Create Invoice"
        Me.tb.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool33, ButtonTool19, ButtonTool21, ButtonTool23, ButtonTool24, PopupMenuTool5, ButtonTool32, ButtonTool34, ButtonTool35, ButtonTool36, ButtonTool37, PopupMenuTool6, ButtonTool41, ButtonTool42})
        '
        '_frmAgreement_Toolbars_Dock_Area_Right
        '
        Me._frmAgreement_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmAgreement_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmAgreement_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmAgreement_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmAgreement_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(767, 49)
        Me._frmAgreement_Toolbars_Dock_Area_Right.Name = "_frmAgreement_Toolbars_Dock_Area_Right"
        Me._frmAgreement_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 465)
        Me._frmAgreement_Toolbars_Dock_Area_Right.ToolbarsManager = Me.tb
        '
        '_frmAgreement_Toolbars_Dock_Area_Top
        '
        Me._frmAgreement_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmAgreement_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmAgreement_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmAgreement_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmAgreement_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmAgreement_Toolbars_Dock_Area_Top.Name = "_frmAgreement_Toolbars_Dock_Area_Top"
        Me._frmAgreement_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(767, 49)
        Me._frmAgreement_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tb
        '
        '_frmAgreement_Toolbars_Dock_Area_Bottom
        '
        Me._frmAgreement_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmAgreement_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmAgreement_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmAgreement_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmAgreement_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 514)
        Me._frmAgreement_Toolbars_Dock_Area_Bottom.Name = "_frmAgreement_Toolbars_Dock_Area_Bottom"
        Me._frmAgreement_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(767, 0)
        Me._frmAgreement_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.tb
        '
        'Activities
        '
        Me.Activities.Toolbar = Me.tb
        '
        'frmAgreement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(767, 514)
        Me.Controls.Add(Me.frmAgreement_Fill_Panel)
        Me.Controls.Add(Me._frmAgreement_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmAgreement_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmAgreement_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmAgreement_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAgreement"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Agreement"
        Me.frmAgreement_Fill_Panel.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.tc.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.dteContractDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteRenewDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteExpireDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteLastInvoiced, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteLastPaid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteLastServiced, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSchedule.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        CType(Me.toolbarSchedule, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabEquipment.ResumeLayout(False)
        Me.tabEstimate.ResumeLayout(False)
        CType(Me.fgEstimate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.toolbarEstimate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabInvoice.ResumeLayout(False)
        CType(Me.fgInvoice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        CType(Me.dteBeginInv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.toolbarInvoice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabUsage.ResumeLayout(False)
        Me.pnlUsageMiddle.ResumeLayout(False)
        CType(Me.gridUsage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlUsageTop.ResumeLayout(False)
        Me.pnlUsageTop.PerformLayout()
        Me.tabDocuments.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.tb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
