Partial Class frmCustomerEntry
	Inherits ObnoFen.clsFormBase

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomerEntry))
		Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Transparent")
		Dim OptionSet2 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Draw Tool")
		Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
		Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
		Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
		Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
		Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Activities")
		Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Qualify")
		Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Dispatch")
		Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Collect")
		Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
		Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exit")
		Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
		Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
		Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
		Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
		Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exit")
		Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim PopupMenuTool12 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Activities")
		Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID_QUALIFICATION")
		Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID_DISPATCHENTRY")
		Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID_AGREEMENTS")
		Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Manage Front Office Account")
		Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Manage Caller ID Alt Phone Numbers")
		Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID_INVOICE")
		Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID_QUOTE")
		Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID_STATEMENT")
		Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID_PAYMENTS")
		Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID_CANCELPAYMENTS")
		Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Merge Customer/Location")
		Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create a job")
		Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Memorize Charge")
		Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID_QUALIFICATION")
		Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID_DISPATCHENTRY")
		Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID_AGREEMENTS")
		Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Manage Front Office Account")
		Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Manage Caller ID Alt Phone Numbers")
		Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID_INVOICE")
		Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID_QUOTE")
		Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID_STATEMENT")
		Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID_PAYMENTS")
		Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID_CANCELPAYMENTS")
		Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Merge Customer/Location")
		Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create a job")
		Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Memorize Charge")
		Dim LabelTool1 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("Customer Entry")
		Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Qualify")
		Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Dispatch")
		Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Collect")
		Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Me.frmCustomerEntry_Fill_Panel = New System.Windows.Forms.Panel()
		Me.tcCustomer = New System.Windows.Forms.TabControl()
		Me.tabGeneral = New System.Windows.Forms.TabPage()
		Me.lblCustNo = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.lblCreditRating = New System.Windows.Forms.Label()
		Me.cbCreditRating = New ObnoFen.ctlADOFillCombo()
		Me.lblDefaultPriority = New System.Windows.Forms.Label()
		Me.cbPriority = New ObnoFen.ctlADOFillCombo()
		Me.tbAcctKey = New System.Windows.Forms.TextBox()
		Me.lblDateAdded = New System.Windows.Forms.Label()
		Me.Label13 = New System.Windows.Forms.Label()
		Me.tbLastName = New System.Windows.Forms.TextBox()
		Me.lblSalesperson = New System.Windows.Forms.Label()
		Me.cbSalesperson = New ObnoFen.ctlADOFillCombo()
		Me.tbLateCharge = New ObnoFen.ctlFloatingText()
		Me.Label14 = New System.Windows.Forms.Label()
		Me.tbDiscountPercent = New ObnoFen.ctlFloatingText()
		Me.Label15 = New System.Windows.Forms.Label()
		Me.Label12 = New System.Windows.Forms.Label()
		Me.cbPriceCode = New ObnoFen.ctlAutoFillCombo()
		Me.lblSalesSort = New System.Windows.Forms.Label()
		Me.cbSalesSort = New ObnoFen.ctlADOFillCombo()
		Me.chkRequirePO = New System.Windows.Forms.CheckBox()
		Me.chkActive = New System.Windows.Forms.CheckBox()
		Me.lblTerms = New System.Windows.Forms.Label()
		Me.cbTerms = New ObnoFen.ctlADOFillCombo()
		Me.tbPhone4 = New System.Windows.Forms.TextBox()
		Me.cbPhone4Label = New ObnoFen.ctlAutoFillCombo()
		Me.tbPhone3 = New System.Windows.Forms.TextBox()
		Me.cbPhone3Label = New ObnoFen.ctlAutoFillCombo()
		Me.tbPhone2 = New System.Windows.Forms.TextBox()
		Me.cbPhone2Label = New ObnoFen.ctlAutoFillCombo()
		Me.tbPhone1 = New System.Windows.Forms.TextBox()
		Me.cbPhone1Label = New ObnoFen.ctlAutoFillCombo()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.tbZip = New ObnoFen.CityZipTextBox()
		Me.tbCity = New ObnoFen.CityZipTextBox()
		Me.tbState = New System.Windows.Forms.TextBox()
		Me.Label8 = New System.Windows.Forms.Label()
		Me.Label9 = New System.Windows.Forms.Label()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.tbAdd2 = New System.Windows.Forms.TextBox()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.tbAdd1 = New System.Windows.Forms.TextBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.tbFirstName = New System.Windows.Forms.TextBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.tabLocations = New System.Windows.Forms.TabPage()
		Me.pnlLocNotes = New System.Windows.Forms.Panel()
		Me.tbLocNotes = New ObnoFen.SpellCheckNotes()
		Me.pnlContacts = New System.Windows.Forms.Panel()
		Me.gridContacts = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.Panel2 = New System.Windows.Forms.Panel()
		Me.chkReceivesNotifications = New System.Windows.Forms.CheckBox()
		Me.Label17 = New System.Windows.Forms.Label()
		Me.cbLocation = New ObnoFen.ctlADOFillCombo()
		Me.Label20 = New System.Windows.Forms.Label()
		Me.tbSalesRef = New System.Windows.Forms.TextBox()
		Me.tbLocCity = New ObnoFen.CityZipTextBox()
		Me.tbLocState = New System.Windows.Forms.TextBox()
		Me.tbLocZip = New ObnoFen.CityZipTextBox()
		Me.tbTripCharge = New ObnoFen.ctlFloatingText()
		Me.chkLocActive = New System.Windows.Forms.CheckBox()
		Me.cbTaxCode = New ObnoFen.ctlADOFillCombo()
		Me.Label31 = New System.Windows.Forms.Label()
		Me.cbLaborRate = New ObnoFen.ctlADOFillCombo()
		Me.tbLocNo = New System.Windows.Forms.TextBox()
		Me.Label24 = New System.Windows.Forms.Label()
		Me.Label30 = New System.Windows.Forms.Label()
		Me.tbLocName = New System.Windows.Forms.TextBox()
		Me.tbZone = New System.Windows.Forms.TextBox()
		Me.tbLocAdd1 = New System.Windows.Forms.TextBox()
		Me.Label28 = New System.Windows.Forms.Label()
		Me.Label22 = New System.Windows.Forms.Label()
		Me.lblLaborRate = New System.Windows.Forms.Label()
		Me.tbLocAdd2 = New System.Windows.Forms.TextBox()
		Me.lblTaxCode = New System.Windows.Forms.Label()
		Me.Label21 = New System.Windows.Forms.Label()
		Me.Label25 = New System.Windows.Forms.Label()
		Me.chkDisableEmail = New System.Windows.Forms.CheckBox()
		Me.Label19 = New System.Windows.Forms.Label()
		Me.btnDeleteLocation = New System.Windows.Forms.Button()
		Me.Label18 = New System.Windows.Forms.Label()
		Me.btnAddLocation = New System.Windows.Forms.Button()
		Me.tabAdditional = New System.Windows.Forms.TabPage()
		Me.pnlAddlBottom = New System.Windows.Forms.Panel()
		Me.btnDefineFields = New System.Windows.Forms.Button()
		Me.lblNoFields = New System.Windows.Forms.Label()
		Me.lblLocationName1 = New System.Windows.Forms.Label()
		Me.tbBranch = New System.Windows.Forms.TextBox()
		Me.Label23 = New System.Windows.Forms.Label()
		Me.lblCustom16 = New System.Windows.Forms.Label()
		Me.lblCustom15 = New System.Windows.Forms.Label()
		Me.lblCustom14 = New System.Windows.Forms.Label()
		Me.lblCustom13 = New System.Windows.Forms.Label()
		Me.lblCustom12 = New System.Windows.Forms.Label()
		Me.lblCustom11 = New System.Windows.Forms.Label()
		Me.lblCustom10 = New System.Windows.Forms.Label()
		Me.lblCustom9 = New System.Windows.Forms.Label()
		Me.lblCustom8 = New System.Windows.Forms.Label()
		Me.lblCustom7 = New System.Windows.Forms.Label()
		Me.lblCustom6 = New System.Windows.Forms.Label()
		Me.lblCustom5 = New System.Windows.Forms.Label()
		Me.lblCustom4 = New System.Windows.Forms.Label()
		Me.lblCustom3 = New System.Windows.Forms.Label()
		Me.lblCustom2 = New System.Windows.Forms.Label()
		Me.lblCustom1 = New System.Windows.Forms.Label()
		Me.cbCustom16 = New ObnoFen.ctlADOFillCombo()
		Me.cbCustom15 = New ObnoFen.ctlADOFillCombo()
		Me.cbCustom14 = New ObnoFen.ctlADOFillCombo()
		Me.cbCustom13 = New ObnoFen.ctlADOFillCombo()
		Me.cbCustom12 = New ObnoFen.ctlADOFillCombo()
		Me.cbCustom11 = New ObnoFen.ctlADOFillCombo()
		Me.cbCustom10 = New ObnoFen.ctlADOFillCombo()
		Me.cbCustom9 = New ObnoFen.ctlADOFillCombo()
		Me.cbCustom8 = New ObnoFen.ctlADOFillCombo()
		Me.cbCustom7 = New ObnoFen.ctlADOFillCombo()
		Me.cbCustom6 = New ObnoFen.ctlADOFillCombo()
		Me.cbCustom5 = New ObnoFen.ctlADOFillCombo()
		Me.cbCustom4 = New ObnoFen.ctlADOFillCombo()
		Me.cbCustom3 = New ObnoFen.ctlADOFillCombo()
		Me.cbCustom2 = New ObnoFen.ctlADOFillCombo()
		Me.cbCustom1 = New ObnoFen.ctlADOFillCombo()
		Me.tabSortCodes = New System.Windows.Forms.TabPage()
		Me.fgSort = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.lblLocationName2 = New System.Windows.Forms.Label()
		Me.Label11 = New System.Windows.Forms.Label()
		Me.tabDocuments = New System.Windows.Forms.TabPage()
		Me.ctlDocs = New ObnoFen.ctlAttachedDocuments()
		Me.lblLocationName3 = New System.Windows.Forms.Label()
		Me.tabNotes = New System.Windows.Forms.TabPage()
		Me.tbNotes = New ObnoFen.SpellCheckNotes()
		Me.lblLocationName4 = New System.Windows.Forms.Label()
		Me.tabEquipment = New System.Windows.Forms.TabPage()
		Me.ctlEquipmentGrid = New ObnoFen.ctlEquipmentGrid()
		Me.lblLocationName5 = New System.Windows.Forms.Label()
		Me.tabHistory = New System.Windows.Forms.TabPage()
		Me.ctlHistory = New ObnoFen.ctlHistory()
		Me.lblLocationName6 = New System.Windows.Forms.Label()
		Me._frmCustomerEntry_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
		Me.tb = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
		Me._frmCustomerEntry_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
		Me._frmCustomerEntry_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
		Me._frmCustomerEntry_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
		Me.Activities = New ObnoFen.ActivitiesToolbar(Me.components)
		Me.frmCustomerEntry_Fill_Panel.SuspendLayout()
		Me.tcCustomer.SuspendLayout()
		Me.tabGeneral.SuspendLayout()
		Me.tabLocations.SuspendLayout()
		Me.pnlLocNotes.SuspendLayout()
		Me.pnlContacts.SuspendLayout()
		CType(Me.gridContacts, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Panel2.SuspendLayout()
		Me.tabAdditional.SuspendLayout()
		Me.pnlAddlBottom.SuspendLayout()
		Me.tabSortCodes.SuspendLayout()
		CType(Me.fgSort, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tabDocuments.SuspendLayout()
		Me.tabNotes.SuspendLayout()
		Me.tabEquipment.SuspendLayout()
		Me.tabHistory.SuspendLayout()
		CType(Me.tb, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'frmCustomerEntry_Fill_Panel
		'
		Me.frmCustomerEntry_Fill_Panel.Controls.Add(Me.tcCustomer)
		Me.frmCustomerEntry_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
		Me.frmCustomerEntry_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
		Me.frmCustomerEntry_Fill_Panel.Location = New System.Drawing.Point(0, 24)
		Me.frmCustomerEntry_Fill_Panel.Name = "frmCustomerEntry_Fill_Panel"
		Me.frmCustomerEntry_Fill_Panel.Size = New System.Drawing.Size(764, 500)
		Me.frmCustomerEntry_Fill_Panel.TabIndex = 0
		'
		'tcCustomer
		'
		Me.tcCustomer.Controls.Add(Me.tabGeneral)
		Me.tcCustomer.Controls.Add(Me.tabLocations)
		Me.tcCustomer.Controls.Add(Me.tabAdditional)
		Me.tcCustomer.Controls.Add(Me.tabSortCodes)
		Me.tcCustomer.Controls.Add(Me.tabDocuments)
		Me.tcCustomer.Controls.Add(Me.tabNotes)
		Me.tcCustomer.Controls.Add(Me.tabEquipment)
		Me.tcCustomer.Controls.Add(Me.tabHistory)
		Me.tcCustomer.Dock = System.Windows.Forms.DockStyle.Fill
		Me.tcCustomer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.tcCustomer.Location = New System.Drawing.Point(0, 0)
		Me.tcCustomer.Name = "tcCustomer"
		Me.tcCustomer.SelectedIndex = 0
		Me.tcCustomer.Size = New System.Drawing.Size(764, 500)
		Me.tcCustomer.TabIndex = 0
		'
		'tabGeneral
		'
		Me.tabGeneral.Controls.Add(Me.lblCustNo)
		Me.tabGeneral.Controls.Add(Me.Label4)
		Me.tabGeneral.Controls.Add(Me.lblCreditRating)
		Me.tabGeneral.Controls.Add(Me.cbCreditRating)
		Me.tabGeneral.Controls.Add(Me.lblDefaultPriority)
		Me.tabGeneral.Controls.Add(Me.cbPriority)
		Me.tabGeneral.Controls.Add(Me.tbAcctKey)
		Me.tabGeneral.Controls.Add(Me.lblDateAdded)
		Me.tabGeneral.Controls.Add(Me.Label13)
		Me.tabGeneral.Controls.Add(Me.tbLastName)
		Me.tabGeneral.Controls.Add(Me.lblSalesperson)
		Me.tabGeneral.Controls.Add(Me.cbSalesperson)
		Me.tabGeneral.Controls.Add(Me.tbLateCharge)
		Me.tabGeneral.Controls.Add(Me.Label14)
		Me.tabGeneral.Controls.Add(Me.tbDiscountPercent)
		Me.tabGeneral.Controls.Add(Me.Label15)
		Me.tabGeneral.Controls.Add(Me.Label12)
		Me.tabGeneral.Controls.Add(Me.cbPriceCode)
		Me.tabGeneral.Controls.Add(Me.lblSalesSort)
		Me.tabGeneral.Controls.Add(Me.cbSalesSort)
		Me.tabGeneral.Controls.Add(Me.chkRequirePO)
		Me.tabGeneral.Controls.Add(Me.chkActive)
		Me.tabGeneral.Controls.Add(Me.lblTerms)
		Me.tabGeneral.Controls.Add(Me.cbTerms)
		Me.tabGeneral.Controls.Add(Me.tbPhone4)
		Me.tabGeneral.Controls.Add(Me.cbPhone4Label)
		Me.tabGeneral.Controls.Add(Me.tbPhone3)
		Me.tabGeneral.Controls.Add(Me.cbPhone3Label)
		Me.tabGeneral.Controls.Add(Me.tbPhone2)
		Me.tabGeneral.Controls.Add(Me.cbPhone2Label)
		Me.tabGeneral.Controls.Add(Me.tbPhone1)
		Me.tabGeneral.Controls.Add(Me.cbPhone1Label)
		Me.tabGeneral.Controls.Add(Me.Label7)
		Me.tabGeneral.Controls.Add(Me.tbZip)
		Me.tabGeneral.Controls.Add(Me.Label8)
		Me.tabGeneral.Controls.Add(Me.tbState)
		Me.tabGeneral.Controls.Add(Me.Label9)
		Me.tabGeneral.Controls.Add(Me.tbCity)
		Me.tabGeneral.Controls.Add(Me.Label6)
		Me.tabGeneral.Controls.Add(Me.tbAdd2)
		Me.tabGeneral.Controls.Add(Me.Label5)
		Me.tabGeneral.Controls.Add(Me.tbAdd1)
		Me.tabGeneral.Controls.Add(Me.Label3)
		Me.tabGeneral.Controls.Add(Me.tbFirstName)
		Me.tabGeneral.Controls.Add(Me.Label1)
		Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
		Me.tabGeneral.Name = "tabGeneral"
		Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
		Me.tabGeneral.Size = New System.Drawing.Size(756, 474)
		Me.tabGeneral.TabIndex = 0
		Me.tabGeneral.Text = "General"
		Me.tabGeneral.UseVisualStyleBackColor = True
		'
		'lblCustNo
		'
		Me.lblCustNo.AutoSize = True
		Me.lblCustNo.Location = New System.Drawing.Point(563, 18)
		Me.lblCustNo.Name = "lblCustNo"
		Me.lblCustNo.Size = New System.Drawing.Size(49, 13)
		Me.lblCustNo.TabIndex = 70
		Me.lblCustNo.Text = "0000001"
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(505, 18)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(51, 13)
		Me.Label4.TabIndex = 69
		Me.Label4.Text = "Customer"
		'
		'lblCreditRating
		'
		Me.lblCreditRating.AutoSize = True
		Me.lblCreditRating.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblCreditRating.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCreditRating.ForeColor = System.Drawing.SystemColors.HotTrack
		Me.lblCreditRating.Location = New System.Drawing.Point(13, 205)
		Me.lblCreditRating.Name = "lblCreditRating"
		Me.lblCreditRating.Size = New System.Drawing.Size(68, 13)
		Me.lblCreditRating.TabIndex = 67
		Me.lblCreditRating.Text = "Credit Rating"
		'
		'cbCreditRating
		'
		Me.cbCreditRating.Colors = True
		Me.cbCreditRating.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
		Me.cbCreditRating.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cbCreditRating.FormattingEnabled = True
		Me.cbCreditRating.Location = New System.Drawing.Point(119, 202)
		Me.cbCreditRating.Name = "cbCreditRating"
		Me.cbCreditRating.RequireListEntry = False
		Me.cbCreditRating.Size = New System.Drawing.Size(267, 21)
		Me.cbCreditRating.TabIndex = 19
		Me.cbCreditRating.Value = ""
		'
		'lblDefaultPriority
		'
		Me.lblDefaultPriority.AutoSize = True
		Me.lblDefaultPriority.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblDefaultPriority.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDefaultPriority.ForeColor = System.Drawing.SystemColors.HotTrack
		Me.lblDefaultPriority.Location = New System.Drawing.Point(13, 314)
		Me.lblDefaultPriority.Name = "lblDefaultPriority"
		Me.lblDefaultPriority.Size = New System.Drawing.Size(75, 13)
		Me.lblDefaultPriority.TabIndex = 65
		Me.lblDefaultPriority.Text = "Default Priority"
		'
		'cbPriority
		'
		Me.cbPriority.Colors = False
		Me.cbPriority.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.cbPriority.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cbPriority.FormattingEnabled = True
		Me.cbPriority.Location = New System.Drawing.Point(119, 309)
		Me.cbPriority.Name = "cbPriority"
		Me.cbPriority.RequireListEntry = False
		Me.cbPriority.Size = New System.Drawing.Size(97, 21)
		Me.cbPriority.TabIndex = 23
		Me.cbPriority.Value = ""
		'
		'tbAcctKey
		'
		Me.tbAcctKey.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.tbAcctKey.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.tbAcctKey.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.tbAcctKey.Location = New System.Drawing.Point(3, 458)
		Me.tbAcctKey.Name = "tbAcctKey"
		Me.tbAcctKey.ReadOnly = True
		Me.tbAcctKey.Size = New System.Drawing.Size(750, 13)
		Me.tbAcctKey.TabIndex = 64
		Me.tbAcctKey.TabStop = False
		'
		'lblDateAdded
		'
		Me.lblDateAdded.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblDateAdded.Location = New System.Drawing.Point(502, 202)
		Me.lblDateAdded.Name = "lblDateAdded"
		Me.lblDateAdded.Size = New System.Drawing.Size(173, 21)
		Me.lblDateAdded.TabIndex = 28
		'
		'Label13
		'
		Me.Label13.AutoSize = True
		Me.Label13.Location = New System.Drawing.Point(425, 205)
		Me.Label13.Name = "Label13"
		Me.Label13.Size = New System.Drawing.Size(64, 13)
		Me.Label13.TabIndex = 62
		Me.Label13.Text = "Date Added"
		'
		'tbLastName
		'
		Me.tbLastName.Location = New System.Drawing.Point(119, 15)
		Me.tbLastName.MaxLength = 35
		Me.tbLastName.Name = "tbLastName"
		Me.tbLastName.Size = New System.Drawing.Size(192, 20)
		Me.tbLastName.TabIndex = 2
		'
		'lblSalesperson
		'
		Me.lblSalesperson.AutoSize = True
		Me.lblSalesperson.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblSalesperson.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSalesperson.ForeColor = System.Drawing.SystemColors.HotTrack
		Me.lblSalesperson.Location = New System.Drawing.Point(13, 258)
		Me.lblSalesperson.Name = "lblSalesperson"
		Me.lblSalesperson.Size = New System.Drawing.Size(69, 13)
		Me.lblSalesperson.TabIndex = 59
		Me.lblSalesperson.Text = "Sales Person"
		'
		'cbSalesperson
		'
		Me.cbSalesperson.Colors = False
		Me.cbSalesperson.FormattingEnabled = True
		Me.cbSalesperson.Location = New System.Drawing.Point(119, 255)
		Me.cbSalesperson.Name = "cbSalesperson"
		Me.cbSalesperson.RequireListEntry = False
		Me.cbSalesperson.Size = New System.Drawing.Size(267, 21)
		Me.cbSalesperson.TabIndex = 21
		Me.cbSalesperson.Value = ""
		'
		'tbLateCharge
		'
		Me.tbLateCharge.Digits = 2
		Me.tbLateCharge.FormatString = ""
		Me.tbLateCharge.Location = New System.Drawing.Point(330, 309)
		Me.tbLateCharge.Name = "tbLateCharge"
		Me.tbLateCharge.Size = New System.Drawing.Size(56, 20)
		Me.tbLateCharge.TabIndex = 25
		Me.tbLateCharge.Text = "0.00"
		Me.tbLateCharge.Value = 0.0R
		'
		'Label14
		'
		Me.Label14.AutoSize = True
		Me.Label14.Location = New System.Drawing.Point(222, 312)
		Me.Label14.Name = "Label14"
		Me.Label14.Size = New System.Drawing.Size(105, 13)
		Me.Label14.TabIndex = 54
		Me.Label14.Text = "Late Charge Percent"
		'
		'tbDiscountPercent
		'
		Me.tbDiscountPercent.Digits = 2
		Me.tbDiscountPercent.FormatString = ""
		Me.tbDiscountPercent.Location = New System.Drawing.Point(330, 282)
		Me.tbDiscountPercent.Name = "tbDiscountPercent"
		Me.tbDiscountPercent.Size = New System.Drawing.Size(56, 20)
		Me.tbDiscountPercent.TabIndex = 24
		Me.tbDiscountPercent.Text = "0.00"
		Me.tbDiscountPercent.Value = 0.0R
		'
		'Label15
		'
		Me.Label15.AutoSize = True
		Me.Label15.Location = New System.Drawing.Point(222, 285)
		Me.Label15.Name = "Label15"
		Me.Label15.Size = New System.Drawing.Size(89, 13)
		Me.Label15.TabIndex = 52
		Me.Label15.Text = "Discount Percent"
		'
		'Label12
		'
		Me.Label12.AutoSize = True
		Me.Label12.Location = New System.Drawing.Point(13, 285)
		Me.Label12.Name = "Label12"
		Me.Label12.Size = New System.Drawing.Size(59, 13)
		Me.Label12.TabIndex = 51
		Me.Label12.Text = "Price Code"
		'
		'cbPriceCode
		'
		Me.cbPriceCode.Colors = False
		Me.cbPriceCode.FormattingEnabled = True
		Me.cbPriceCode.Location = New System.Drawing.Point(119, 282)
		Me.cbPriceCode.Name = "cbPriceCode"
		Me.cbPriceCode.RequireListEntry = False
		Me.cbPriceCode.Size = New System.Drawing.Size(97, 21)
		Me.cbPriceCode.TabIndex = 22
		Me.cbPriceCode.Value = ""
		'
		'lblSalesSort
		'
		Me.lblSalesSort.AutoSize = True
		Me.lblSalesSort.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblSalesSort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSalesSort.ForeColor = System.Drawing.SystemColors.HotTrack
		Me.lblSalesSort.Location = New System.Drawing.Point(13, 231)
		Me.lblSalesSort.Name = "lblSalesSort"
		Me.lblSalesSort.Size = New System.Drawing.Size(83, 13)
		Me.lblSalesSort.TabIndex = 49
		Me.lblSalesSort.Text = "Sales Sort Code"
		'
		'cbSalesSort
		'
		Me.cbSalesSort.Colors = False
		Me.cbSalesSort.FormattingEnabled = True
		Me.cbSalesSort.Location = New System.Drawing.Point(119, 228)
		Me.cbSalesSort.Name = "cbSalesSort"
		Me.cbSalesSort.RequireListEntry = False
		Me.cbSalesSort.Size = New System.Drawing.Size(267, 21)
		Me.cbSalesSort.TabIndex = 20
		Me.cbSalesSort.Value = ""
		'
		'chkRequirePO
		'
		Me.chkRequirePO.AutoSize = True
		Me.chkRequirePO.Location = New System.Drawing.Point(504, 177)
		Me.chkRequirePO.Name = "chkRequirePO"
		Me.chkRequirePO.Size = New System.Drawing.Size(140, 17)
		Me.chkRequirePO.TabIndex = 26
		Me.chkRequirePO.Text = "Require Purchase Order"
		Me.chkRequirePO.UseVisualStyleBackColor = True
		'
		'chkActive
		'
		Me.chkActive.AutoSize = True
		Me.chkActive.Location = New System.Drawing.Point(628, 17)
		Me.chkActive.Name = "chkActive"
		Me.chkActive.Size = New System.Drawing.Size(56, 17)
		Me.chkActive.TabIndex = 1
		Me.chkActive.Text = "Active"
		Me.chkActive.UseVisualStyleBackColor = True
		'
		'lblTerms
		'
		Me.lblTerms.AutoSize = True
		Me.lblTerms.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblTerms.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTerms.ForeColor = System.Drawing.SystemColors.HotTrack
		Me.lblTerms.Location = New System.Drawing.Point(13, 178)
		Me.lblTerms.Name = "lblTerms"
		Me.lblTerms.Size = New System.Drawing.Size(36, 13)
		Me.lblTerms.TabIndex = 43
		Me.lblTerms.Text = "Terms"
		'
		'cbTerms
		'
		Me.cbTerms.Colors = False
		Me.cbTerms.FormattingEnabled = True
		Me.cbTerms.Location = New System.Drawing.Point(119, 175)
		Me.cbTerms.Name = "cbTerms"
		Me.cbTerms.RequireListEntry = False
		Me.cbTerms.Size = New System.Drawing.Size(267, 21)
		Me.cbTerms.TabIndex = 18
		Me.cbTerms.Value = ""
		'
		'tbPhone4
		'
		Me.tbPhone4.Location = New System.Drawing.Point(450, 149)
		Me.tbPhone4.MaxLength = 12
		Me.tbPhone4.Name = "tbPhone4"
		Me.tbPhone4.Size = New System.Drawing.Size(227, 20)
		Me.tbPhone4.TabIndex = 17
		'
		'cbPhone4Label
		'
		Me.cbPhone4Label.Colors = False
		Me.cbPhone4Label.FormattingEnabled = True
		Me.cbPhone4Label.Location = New System.Drawing.Point(351, 148)
		Me.cbPhone4Label.Name = "cbPhone4Label"
		Me.cbPhone4Label.RequireListEntry = False
		Me.cbPhone4Label.Size = New System.Drawing.Size(93, 21)
		Me.cbPhone4Label.TabIndex = 16
		Me.cbPhone4Label.Value = ""
		'
		'tbPhone3
		'
		Me.tbPhone3.Location = New System.Drawing.Point(119, 149)
		Me.tbPhone3.MaxLength = 12
		Me.tbPhone3.Name = "tbPhone3"
		Me.tbPhone3.Size = New System.Drawing.Size(223, 20)
		Me.tbPhone3.TabIndex = 15
		'
		'cbPhone3Label
		'
		Me.cbPhone3Label.Colors = False
		Me.cbPhone3Label.FormattingEnabled = True
		Me.cbPhone3Label.Location = New System.Drawing.Point(16, 148)
		Me.cbPhone3Label.Name = "cbPhone3Label"
		Me.cbPhone3Label.RequireListEntry = False
		Me.cbPhone3Label.Size = New System.Drawing.Size(93, 21)
		Me.cbPhone3Label.TabIndex = 14
		Me.cbPhone3Label.Value = ""
		'
		'tbPhone2
		'
		Me.tbPhone2.Location = New System.Drawing.Point(450, 122)
		Me.tbPhone2.MaxLength = 12
		Me.tbPhone2.Name = "tbPhone2"
		Me.tbPhone2.Size = New System.Drawing.Size(227, 20)
		Me.tbPhone2.TabIndex = 13
		'
		'cbPhone2Label
		'
		Me.cbPhone2Label.Colors = False
		Me.cbPhone2Label.FormattingEnabled = True
		Me.cbPhone2Label.Location = New System.Drawing.Point(351, 121)
		Me.cbPhone2Label.Name = "cbPhone2Label"
		Me.cbPhone2Label.RequireListEntry = False
		Me.cbPhone2Label.Size = New System.Drawing.Size(93, 21)
		Me.cbPhone2Label.TabIndex = 12
		Me.cbPhone2Label.Value = ""
		'
		'tbPhone1
		'
		Me.tbPhone1.Location = New System.Drawing.Point(119, 122)
		Me.tbPhone1.MaxLength = 12
		Me.tbPhone1.Name = "tbPhone1"
		Me.tbPhone1.Size = New System.Drawing.Size(223, 20)
		Me.tbPhone1.TabIndex = 11
		'
		'cbPhone1Label
		'
		Me.cbPhone1Label.Colors = False
		Me.cbPhone1Label.FormattingEnabled = True
		Me.cbPhone1Label.Location = New System.Drawing.Point(16, 121)
		Me.cbPhone1Label.Name = "cbPhone1Label"
		Me.cbPhone1Label.RequireListEntry = False
		Me.cbPhone1Label.Size = New System.Drawing.Size(93, 21)
		Me.cbPhone1Label.TabIndex = 10
		Me.cbPhone1Label.Value = ""
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.Location = New System.Drawing.Point(474, 96)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(22, 13)
		Me.Label7.TabIndex = 33
		Me.Label7.Text = "Zip"
		'
		'tbZip
		'
		Me.tbZip.CityControl = Me.tbCity
		Me.tbZip.Location = New System.Drawing.Point(502, 93)
		Me.tbZip.MaxLength = 10
		Me.tbZip.Name = "tbZip"
		Me.tbZip.Size = New System.Drawing.Size(176, 20)
		Me.tbZip.StateControl = Me.tbState
		Me.tbZip.TabIndex = 9
		Me.tbZip.Text = "0000"
		Me.tbZip.ZipControl = Me.tbZip
		'
		'tbCity
		'
		Me.tbCity.CityControl = Me.tbCity
		Me.tbCity.Location = New System.Drawing.Point(119, 93)
		Me.tbCity.MaxLength = 25
		Me.tbCity.Name = "tbCity"
		Me.tbCity.Size = New System.Drawing.Size(267, 20)
		Me.tbCity.StateControl = Me.tbState
		Me.tbCity.TabIndex = 7
		Me.tbCity.ZipControl = Me.tbZip
		'
		'tbState
		'
		Me.tbState.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.tbState.Location = New System.Drawing.Point(430, 93)
		Me.tbState.MaxLength = 2
		Me.tbState.Name = "tbState"
		Me.tbState.Size = New System.Drawing.Size(38, 20)
		Me.tbState.TabIndex = 8
		'
		'Label8
		'
		Me.Label8.AutoSize = True
		Me.Label8.Location = New System.Drawing.Point(392, 96)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(32, 13)
		Me.Label8.TabIndex = 31
		Me.Label8.Text = "State"
		'
		'Label9
		'
		Me.Label9.AutoSize = True
		Me.Label9.Location = New System.Drawing.Point(13, 96)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(24, 13)
		Me.Label9.TabIndex = 29
		Me.Label9.Text = "City"
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.Location = New System.Drawing.Point(13, 70)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(54, 13)
		Me.Label6.TabIndex = 27
		Me.Label6.Text = "Address 2"
		'
		'tbAdd2
		'
		Me.tbAdd2.Location = New System.Drawing.Point(119, 67)
		Me.tbAdd2.MaxLength = 30
		Me.tbAdd2.Name = "tbAdd2"
		Me.tbAdd2.Size = New System.Drawing.Size(559, 20)
		Me.tbAdd2.TabIndex = 6
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.Location = New System.Drawing.Point(13, 44)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(54, 13)
		Me.Label5.TabIndex = 25
		Me.Label5.Text = "Address 1"
		'
		'tbAdd1
		'
		Me.tbAdd1.Location = New System.Drawing.Point(119, 41)
		Me.tbAdd1.MaxLength = 30
		Me.tbAdd1.Name = "tbAdd1"
		Me.tbAdd1.Size = New System.Drawing.Size(559, 20)
		Me.tbAdd1.TabIndex = 5
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(317, 18)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(57, 13)
		Me.Label3.TabIndex = 21
		Me.Label3.Text = "First Name"
		'
		'tbFirstName
		'
		Me.tbFirstName.Location = New System.Drawing.Point(380, 15)
		Me.tbFirstName.MaxLength = 20
		Me.tbFirstName.Name = "tbFirstName"
		Me.tbFirstName.Size = New System.Drawing.Size(119, 20)
		Me.tbFirstName.TabIndex = 3
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(13, 18)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(107, 13)
		Me.Label1.TabIndex = 19
		Me.Label1.Text = "Company/Last Name"
		'
		'tabLocations
		'
		Me.tabLocations.Controls.Add(Me.pnlLocNotes)
		Me.tabLocations.Controls.Add(Me.pnlContacts)
		Me.tabLocations.Controls.Add(Me.Panel2)
		Me.tabLocations.Location = New System.Drawing.Point(4, 22)
		Me.tabLocations.Name = "tabLocations"
		Me.tabLocations.Padding = New System.Windows.Forms.Padding(3)
		Me.tabLocations.Size = New System.Drawing.Size(756, 449)
		Me.tabLocations.TabIndex = 1
		Me.tabLocations.Text = "Locations"
		Me.tabLocations.UseVisualStyleBackColor = True
		'
		'pnlLocNotes
		'
		Me.pnlLocNotes.Controls.Add(Me.tbLocNotes)
		Me.pnlLocNotes.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnlLocNotes.Location = New System.Drawing.Point(3, 304)
		Me.pnlLocNotes.Name = "pnlLocNotes"
		Me.pnlLocNotes.Padding = New System.Windows.Forms.Padding(13, 0, 15, 10)
		Me.pnlLocNotes.Size = New System.Drawing.Size(750, 142)
		Me.pnlLocNotes.TabIndex = 2
		'
		'tbLocNotes
		'
		Me.tbLocNotes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.tbLocNotes.Dock = System.Windows.Forms.DockStyle.Fill
		Me.tbLocNotes.Label = "Notes"
		Me.tbLocNotes.Location = New System.Drawing.Point(13, 0)
		Me.tbLocNotes.Name = "tbLocNotes"
		Me.tbLocNotes.SelectedText = ""
		Me.tbLocNotes.SelectionLength = 0
		Me.tbLocNotes.SelectionStart = 0
		Me.tbLocNotes.Size = New System.Drawing.Size(722, 132)
		Me.tbLocNotes.TabIndex = 0
		'
		'pnlContacts
		'
		Me.pnlContacts.Controls.Add(Me.gridContacts)
		Me.pnlContacts.Dock = System.Windows.Forms.DockStyle.Top
		Me.pnlContacts.Location = New System.Drawing.Point(3, 212)
		Me.pnlContacts.Name = "pnlContacts"
		Me.pnlContacts.Padding = New System.Windows.Forms.Padding(13, 0, 15, 10)
		Me.pnlContacts.Size = New System.Drawing.Size(750, 92)
		Me.pnlContacts.TabIndex = 1
		'
		'gridContacts
		'
		Me.gridContacts.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
		Me.gridContacts.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
		Me.gridContacts.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
		Me.gridContacts.ColumnInfo = resources.GetString("gridContacts.ColumnInfo")
		Me.gridContacts.Dock = System.Windows.Forms.DockStyle.Fill
		Me.gridContacts.ExtendLastCol = True
		Me.gridContacts.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
		Me.gridContacts.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
		Me.gridContacts.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
		Me.gridContacts.Location = New System.Drawing.Point(13, 0)
		Me.gridContacts.Name = "gridContacts"
		Me.gridContacts.Rows.Count = 7
		Me.gridContacts.Rows.DefaultSize = 17
		Me.gridContacts.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
		Me.gridContacts.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
		Me.gridContacts.Size = New System.Drawing.Size(722, 82)
		Me.gridContacts.StyleInfo = resources.GetString("gridContacts.StyleInfo")
		Me.gridContacts.TabIndex = 0
		'
		'Panel2
		'
		Me.Panel2.Controls.Add(Me.chkReceivesNotifications)
		Me.Panel2.Controls.Add(Me.Label17)
		Me.Panel2.Controls.Add(Me.cbLocation)
		Me.Panel2.Controls.Add(Me.Label20)
		Me.Panel2.Controls.Add(Me.tbSalesRef)
		Me.Panel2.Controls.Add(Me.tbLocCity)
		Me.Panel2.Controls.Add(Me.tbTripCharge)
		Me.Panel2.Controls.Add(Me.tbLocZip)
		Me.Panel2.Controls.Add(Me.chkLocActive)
		Me.Panel2.Controls.Add(Me.cbTaxCode)
		Me.Panel2.Controls.Add(Me.Label31)
		Me.Panel2.Controls.Add(Me.cbLaborRate)
		Me.Panel2.Controls.Add(Me.tbLocNo)
		Me.Panel2.Controls.Add(Me.Label24)
		Me.Panel2.Controls.Add(Me.Label30)
		Me.Panel2.Controls.Add(Me.tbLocName)
		Me.Panel2.Controls.Add(Me.tbZone)
		Me.Panel2.Controls.Add(Me.tbLocAdd1)
		Me.Panel2.Controls.Add(Me.Label28)
		Me.Panel2.Controls.Add(Me.Label22)
		Me.Panel2.Controls.Add(Me.lblLaborRate)
		Me.Panel2.Controls.Add(Me.tbLocAdd2)
		Me.Panel2.Controls.Add(Me.lblTaxCode)
		Me.Panel2.Controls.Add(Me.Label21)
		Me.Panel2.Controls.Add(Me.Label25)
		Me.Panel2.Controls.Add(Me.tbLocState)
		Me.Panel2.Controls.Add(Me.chkDisableEmail)
		Me.Panel2.Controls.Add(Me.Label19)
		Me.Panel2.Controls.Add(Me.btnDeleteLocation)
		Me.Panel2.Controls.Add(Me.Label18)
		Me.Panel2.Controls.Add(Me.btnAddLocation)
		Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel2.Location = New System.Drawing.Point(3, 3)
		Me.Panel2.Name = "Panel2"
		Me.Panel2.Size = New System.Drawing.Size(750, 209)
		Me.Panel2.TabIndex = 0
		'
		'chkReceivesNotifications
		'
		Me.chkReceivesNotifications.AutoSize = True
		Me.chkReceivesNotifications.Location = New System.Drawing.Point(447, 176)
		Me.chkReceivesNotifications.Name = "chkReceivesNotifications"
		Me.chkReceivesNotifications.Size = New System.Drawing.Size(160, 17)
		Me.chkReceivesNotifications.TabIndex = 15
		Me.chkReceivesNotifications.Text = "Receives Email Notifications"
		Me.chkReceivesNotifications.UseVisualStyleBackColor = True
		'
		'Label17
		'
		Me.Label17.Location = New System.Drawing.Point(13, 12)
		Me.Label17.Name = "Label17"
		Me.Label17.Size = New System.Drawing.Size(100, 20)
		Me.Label17.TabIndex = 42
		Me.Label17.Text = "Select Location"
		'
		'cbLocation
		'
		Me.cbLocation.Colors = False
		Me.cbLocation.FormattingEnabled = True
		Me.cbLocation.Location = New System.Drawing.Point(118, 12)
		Me.cbLocation.Name = "cbLocation"
		Me.cbLocation.RequireListEntry = False
		Me.cbLocation.Size = New System.Drawing.Size(271, 21)
		Me.cbLocation.TabIndex = 0
		Me.cbLocation.Value = ""
		'
		'Label20
		'
		Me.Label20.AutoSize = True
		Me.Label20.Location = New System.Drawing.Point(13, 122)
		Me.Label20.Name = "Label20"
		Me.Label20.Size = New System.Drawing.Size(24, 13)
		Me.Label20.TabIndex = 50
		Me.Label20.Text = "City"
		'
		'tbSalesRef
		'
		Me.tbSalesRef.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.tbSalesRef.Location = New System.Drawing.Point(347, 177)
		Me.tbSalesRef.MaxLength = 15
		Me.tbSalesRef.Name = "tbSalesRef"
		Me.tbSalesRef.Size = New System.Drawing.Size(42, 20)
		Me.tbSalesRef.TabIndex = 13
		'
		'tbLocCity
		'
		Me.tbLocCity.CityControl = Me.tbLocCity
		Me.tbLocCity.Location = New System.Drawing.Point(118, 122)
		Me.tbLocCity.MaxLength = 25
		Me.tbLocCity.Name = "tbLocCity"
		Me.tbLocCity.Size = New System.Drawing.Size(271, 20)
		Me.tbLocCity.StateControl = Me.tbLocState
		Me.tbLocCity.TabIndex = 6
		Me.tbLocCity.ZipControl = Me.tbLocZip
		'
		'tbLocState
		'
		Me.tbLocState.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.tbLocState.Location = New System.Drawing.Point(447, 122)
		Me.tbLocState.MaxLength = 2
		Me.tbLocState.Name = "tbLocState"
		Me.tbLocState.Size = New System.Drawing.Size(38, 20)
		Me.tbLocState.TabIndex = 7
		'
		'tbLocZip
		'
		Me.tbLocZip.CityControl = Me.tbLocCity
		Me.tbLocZip.Location = New System.Drawing.Point(516, 122)
		Me.tbLocZip.MaxLength = 10
		Me.tbLocZip.Name = "tbLocZip"
		Me.tbLocZip.Size = New System.Drawing.Size(71, 20)
		Me.tbLocZip.StateControl = Me.tbLocState
		Me.tbLocZip.TabIndex = 8
		Me.tbLocZip.Text = "33901-1234"
		Me.tbLocZip.ZipControl = Me.tbLocZip
		'
		'tbTripCharge
		'
		Me.tbTripCharge.Digits = 2
		Me.tbTripCharge.FormatString = ""
		Me.tbTripCharge.Location = New System.Drawing.Point(347, 148)
		Me.tbTripCharge.MaxLength = 7
		Me.tbTripCharge.Name = "tbTripCharge"
		Me.tbTripCharge.Size = New System.Drawing.Size(42, 20)
		Me.tbTripCharge.TabIndex = 12
		Me.tbTripCharge.Text = "0.00"
		Me.tbTripCharge.Value = 0.0R
		'
		'chkLocActive
		'
		Me.chkLocActive.AutoSize = True
		Me.chkLocActive.Location = New System.Drawing.Point(625, 46)
		Me.chkLocActive.Name = "chkLocActive"
		Me.chkLocActive.Size = New System.Drawing.Size(56, 17)
		Me.chkLocActive.TabIndex = 3
		Me.chkLocActive.Text = "Active"
		Me.chkLocActive.UseVisualStyleBackColor = True
		'
		'cbTaxCode
		'
		Me.cbTaxCode.Colors = False
		Me.cbTaxCode.FormattingEnabled = True
		Me.cbTaxCode.Location = New System.Drawing.Point(118, 148)
		Me.cbTaxCode.Name = "cbTaxCode"
		Me.cbTaxCode.RequireListEntry = False
		Me.cbTaxCode.Size = New System.Drawing.Size(140, 21)
		Me.cbTaxCode.TabIndex = 10
		Me.cbTaxCode.Value = ""
		'
		'Label31
		'
		Me.Label31.AutoSize = True
		Me.Label31.Location = New System.Drawing.Point(397, 47)
		Me.Label31.Name = "Label31"
		Me.Label31.Size = New System.Drawing.Size(44, 13)
		Me.Label31.TabIndex = 80
		Me.Label31.Text = "Number"
		'
		'cbLaborRate
		'
		Me.cbLaborRate.Colors = False
		Me.cbLaborRate.FormattingEnabled = True
		Me.cbLaborRate.Location = New System.Drawing.Point(118, 175)
		Me.cbLaborRate.Name = "cbLaborRate"
		Me.cbLaborRate.RequireListEntry = False
		Me.cbLaborRate.Size = New System.Drawing.Size(140, 21)
		Me.cbLaborRate.TabIndex = 11
		Me.cbLaborRate.Value = ""
		'
		'tbLocNo
		'
		Me.tbLocNo.Enabled = False
		Me.tbLocNo.Location = New System.Drawing.Point(447, 44)
		Me.tbLocNo.MaxLength = 5
		Me.tbLocNo.Name = "tbLocNo"
		Me.tbLocNo.Size = New System.Drawing.Size(57, 20)
		Me.tbLocNo.TabIndex = 2
		Me.tbLocNo.Text = "0000123"
		'
		'Label24
		'
		Me.Label24.AutoSize = True
		Me.Label24.Location = New System.Drawing.Point(12, 47)
		Me.Label24.Name = "Label24"
		Me.Label24.Size = New System.Drawing.Size(79, 13)
		Me.Label24.TabIndex = 44
		Me.Label24.Text = "Location Name"
		'
		'Label30
		'
		Me.Label30.AutoSize = True
		Me.Label30.Location = New System.Drawing.Point(592, 125)
		Me.Label30.Name = "Label30"
		Me.Label30.Size = New System.Drawing.Size(32, 13)
		Me.Label30.TabIndex = 78
		Me.Label30.Text = "Zone"
		'
		'tbLocName
		'
		Me.tbLocName.Location = New System.Drawing.Point(118, 44)
		Me.tbLocName.MaxLength = 60
		Me.tbLocName.Name = "tbLocName"
		Me.tbLocName.Size = New System.Drawing.Size(271, 20)
		Me.tbLocName.TabIndex = 1
		'
		'tbZone
		'
		Me.tbZone.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.tbZone.Location = New System.Drawing.Point(625, 122)
		Me.tbZone.MaxLength = 7
		Me.tbZone.Name = "tbZone"
		Me.tbZone.Size = New System.Drawing.Size(56, 20)
		Me.tbZone.TabIndex = 9
		'
		'tbLocAdd1
		'
		Me.tbLocAdd1.Location = New System.Drawing.Point(118, 70)
		Me.tbLocAdd1.MaxLength = 30
		Me.tbLocAdd1.Name = "tbLocAdd1"
		Me.tbLocAdd1.Size = New System.Drawing.Size(563, 20)
		Me.tbLocAdd1.TabIndex = 4
		'
		'Label28
		'
		Me.Label28.AutoSize = True
		Me.Label28.Location = New System.Drawing.Point(264, 151)
		Me.Label28.Name = "Label28"
		Me.Label28.Size = New System.Drawing.Size(62, 13)
		Me.Label28.TabIndex = 75
		Me.Label28.Text = "Trip Charge"
		'
		'Label22
		'
		Me.Label22.AutoSize = True
		Me.Label22.Location = New System.Drawing.Point(13, 73)
		Me.Label22.Name = "Label22"
		Me.Label22.Size = New System.Drawing.Size(54, 13)
		Me.Label22.TabIndex = 46
		Me.Label22.Text = "Address 1"
		'
		'lblLaborRate
		'
		Me.lblLaborRate.AutoSize = True
		Me.lblLaborRate.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblLaborRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLaborRate.ForeColor = System.Drawing.SystemColors.HotTrack
		Me.lblLaborRate.Location = New System.Drawing.Point(13, 178)
		Me.lblLaborRate.Name = "lblLaborRate"
		Me.lblLaborRate.Size = New System.Drawing.Size(60, 13)
		Me.lblLaborRate.TabIndex = 74
		Me.lblLaborRate.Text = "Labor Rate"
		'
		'tbLocAdd2
		'
		Me.tbLocAdd2.Location = New System.Drawing.Point(118, 96)
		Me.tbLocAdd2.MaxLength = 30
		Me.tbLocAdd2.Name = "tbLocAdd2"
		Me.tbLocAdd2.Size = New System.Drawing.Size(563, 20)
		Me.tbLocAdd2.TabIndex = 5
		'
		'lblTaxCode
		'
		Me.lblTaxCode.AutoSize = True
		Me.lblTaxCode.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblTaxCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTaxCode.ForeColor = System.Drawing.SystemColors.HotTrack
		Me.lblTaxCode.Location = New System.Drawing.Point(13, 151)
		Me.lblTaxCode.Name = "lblTaxCode"
		Me.lblTaxCode.Size = New System.Drawing.Size(53, 13)
		Me.lblTaxCode.TabIndex = 72
		Me.lblTaxCode.Text = "Tax Code"
		'
		'Label21
		'
		Me.Label21.AutoSize = True
		Me.Label21.Location = New System.Drawing.Point(13, 99)
		Me.Label21.Name = "Label21"
		Me.Label21.Size = New System.Drawing.Size(54, 13)
		Me.Label21.TabIndex = 48
		Me.Label21.Text = "Address 2"
		'
		'Label25
		'
		Me.Label25.AutoSize = True
		Me.Label25.Location = New System.Drawing.Point(264, 177)
		Me.Label25.Name = "Label25"
		Me.Label25.Size = New System.Drawing.Size(86, 13)
		Me.Label25.TabIndex = 70
		Me.Label25.Text = "Sales Reference"
		'
		'chkDisableEmail
		'
		Me.chkDisableEmail.AutoSize = True
		Me.chkDisableEmail.Location = New System.Drawing.Point(447, 150)
		Me.chkDisableEmail.Name = "chkDisableEmail"
		Me.chkDisableEmail.Size = New System.Drawing.Size(136, 17)
		Me.chkDisableEmail.TabIndex = 14
		Me.chkDisableEmail.Text = "Disable Mass Emailings"
		Me.chkDisableEmail.UseVisualStyleBackColor = True
		'
		'Label19
		'
		Me.Label19.AutoSize = True
		Me.Label19.Location = New System.Drawing.Point(396, 125)
		Me.Label19.Name = "Label19"
		Me.Label19.Size = New System.Drawing.Size(32, 13)
		Me.Label19.TabIndex = 52
		Me.Label19.Text = "State"
		'
		'btnDeleteLocation
		'
		Me.btnDeleteLocation.Location = New System.Drawing.Point(573, 12)
		Me.btnDeleteLocation.Name = "btnDeleteLocation"
		Me.btnDeleteLocation.Size = New System.Drawing.Size(108, 24)
		Me.btnDeleteLocation.TabIndex = 65
		Me.btnDeleteLocation.TabStop = False
		Me.btnDeleteLocation.Text = "Delete Location"
		Me.btnDeleteLocation.UseVisualStyleBackColor = True
		'
		'Label18
		'
		Me.Label18.AutoSize = True
		Me.Label18.Location = New System.Drawing.Point(491, 125)
		Me.Label18.Name = "Label18"
		Me.Label18.Size = New System.Drawing.Size(22, 13)
		Me.Label18.TabIndex = 54
		Me.Label18.Text = "Zip"
		'
		'btnAddLocation
		'
		Me.btnAddLocation.Location = New System.Drawing.Point(447, 12)
		Me.btnAddLocation.Name = "btnAddLocation"
		Me.btnAddLocation.Size = New System.Drawing.Size(120, 24)
		Me.btnAddLocation.TabIndex = 64
		Me.btnAddLocation.TabStop = False
		Me.btnAddLocation.Text = "Add New Location"
		Me.btnAddLocation.UseVisualStyleBackColor = True
		'
		'tabAdditional
		'
		Me.tabAdditional.Controls.Add(Me.pnlAddlBottom)
		Me.tabAdditional.Controls.Add(Me.lblNoFields)
		Me.tabAdditional.Controls.Add(Me.lblLocationName1)
		Me.tabAdditional.Controls.Add(Me.tbBranch)
		Me.tabAdditional.Controls.Add(Me.Label23)
		Me.tabAdditional.Controls.Add(Me.lblCustom16)
		Me.tabAdditional.Controls.Add(Me.lblCustom15)
		Me.tabAdditional.Controls.Add(Me.lblCustom14)
		Me.tabAdditional.Controls.Add(Me.lblCustom13)
		Me.tabAdditional.Controls.Add(Me.lblCustom12)
		Me.tabAdditional.Controls.Add(Me.lblCustom11)
		Me.tabAdditional.Controls.Add(Me.lblCustom10)
		Me.tabAdditional.Controls.Add(Me.lblCustom9)
		Me.tabAdditional.Controls.Add(Me.lblCustom8)
		Me.tabAdditional.Controls.Add(Me.lblCustom7)
		Me.tabAdditional.Controls.Add(Me.lblCustom6)
		Me.tabAdditional.Controls.Add(Me.lblCustom5)
		Me.tabAdditional.Controls.Add(Me.lblCustom4)
		Me.tabAdditional.Controls.Add(Me.lblCustom3)
		Me.tabAdditional.Controls.Add(Me.lblCustom2)
		Me.tabAdditional.Controls.Add(Me.lblCustom1)
		Me.tabAdditional.Controls.Add(Me.cbCustom16)
		Me.tabAdditional.Controls.Add(Me.cbCustom15)
		Me.tabAdditional.Controls.Add(Me.cbCustom14)
		Me.tabAdditional.Controls.Add(Me.cbCustom13)
		Me.tabAdditional.Controls.Add(Me.cbCustom12)
		Me.tabAdditional.Controls.Add(Me.cbCustom11)
		Me.tabAdditional.Controls.Add(Me.cbCustom10)
		Me.tabAdditional.Controls.Add(Me.cbCustom9)
		Me.tabAdditional.Controls.Add(Me.cbCustom8)
		Me.tabAdditional.Controls.Add(Me.cbCustom7)
		Me.tabAdditional.Controls.Add(Me.cbCustom6)
		Me.tabAdditional.Controls.Add(Me.cbCustom5)
		Me.tabAdditional.Controls.Add(Me.cbCustom4)
		Me.tabAdditional.Controls.Add(Me.cbCustom3)
		Me.tabAdditional.Controls.Add(Me.cbCustom2)
		Me.tabAdditional.Controls.Add(Me.cbCustom1)
		Me.tabAdditional.Location = New System.Drawing.Point(4, 22)
		Me.tabAdditional.Name = "tabAdditional"
		Me.tabAdditional.Size = New System.Drawing.Size(756, 449)
		Me.tabAdditional.TabIndex = 2
		Me.tabAdditional.Text = "Additional info"
		Me.tabAdditional.UseVisualStyleBackColor = True
		'
		'pnlAddlBottom
		'
		Me.pnlAddlBottom.Controls.Add(Me.btnDefineFields)
		Me.pnlAddlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.pnlAddlBottom.Location = New System.Drawing.Point(0, 414)
		Me.pnlAddlBottom.Name = "pnlAddlBottom"
		Me.pnlAddlBottom.Size = New System.Drawing.Size(756, 35)
		Me.pnlAddlBottom.TabIndex = 118
		'
		'btnDefineFields
		'
		Me.btnDefineFields.Location = New System.Drawing.Point(30, 3)
		Me.btnDefineFields.Name = "btnDefineFields"
		Me.btnDefineFields.Size = New System.Drawing.Size(131, 22)
		Me.btnDefineFields.TabIndex = 115
		Me.btnDefineFields.Text = "Define Custom Fields"
		Me.btnDefineFields.UseVisualStyleBackColor = True
		'
		'lblNoFields
		'
		Me.lblNoFields.AutoSize = True
		Me.lblNoFields.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblNoFields.Location = New System.Drawing.Point(29, 22)
		Me.lblNoFields.Name = "lblNoFields"
		Me.lblNoFields.Size = New System.Drawing.Size(125, 13)
		Me.lblNoFields.TabIndex = 117
		Me.lblNoFields.Text = "No fields are defined"
		'
		'lblLocationName1
		'
		Me.lblLocationName1.Dock = System.Windows.Forms.DockStyle.Top
		Me.lblLocationName1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLocationName1.Location = New System.Drawing.Point(0, 0)
		Me.lblLocationName1.Name = "lblLocationName1"
		Me.lblLocationName1.Size = New System.Drawing.Size(756, 22)
		Me.lblLocationName1.TabIndex = 116
		Me.lblLocationName1.Text = "lblLocationName1"
		Me.lblLocationName1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'tbBranch
		'
		Me.tbBranch.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.tbBranch.Location = New System.Drawing.Point(135, 302)
		Me.tbBranch.MaxLength = 2
		Me.tbBranch.Name = "tbBranch"
		Me.tbBranch.Size = New System.Drawing.Size(86, 20)
		Me.tbBranch.TabIndex = 67
		Me.tbBranch.Visible = False
		'
		'Label23
		'
		Me.Label23.AutoSize = True
		Me.Label23.Location = New System.Drawing.Point(29, 305)
		Me.Label23.Name = "Label23"
		Me.Label23.Size = New System.Drawing.Size(41, 13)
		Me.Label23.TabIndex = 68
		Me.Label23.Text = "Branch"
		Me.Label23.Visible = False
		'
		'lblCustom16
		'
		Me.lblCustom16.Location = New System.Drawing.Point(364, 237)
		Me.lblCustom16.Name = "lblCustom16"
		Me.lblCustom16.Size = New System.Drawing.Size(108, 13)
		Me.lblCustom16.TabIndex = 114
		Me.lblCustom16.Text = "Custom 16"
		'
		'lblCustom15
		'
		Me.lblCustom15.Location = New System.Drawing.Point(27, 236)
		Me.lblCustom15.Name = "lblCustom15"
		Me.lblCustom15.Size = New System.Drawing.Size(108, 13)
		Me.lblCustom15.TabIndex = 113
		Me.lblCustom15.Text = "Custom 15"
		'
		'lblCustom14
		'
		Me.lblCustom14.Location = New System.Drawing.Point(364, 210)
		Me.lblCustom14.Name = "lblCustom14"
		Me.lblCustom14.Size = New System.Drawing.Size(108, 13)
		Me.lblCustom14.TabIndex = 112
		Me.lblCustom14.Text = "Custom 14"
		'
		'lblCustom13
		'
		Me.lblCustom13.Location = New System.Drawing.Point(27, 209)
		Me.lblCustom13.Name = "lblCustom13"
		Me.lblCustom13.Size = New System.Drawing.Size(108, 13)
		Me.lblCustom13.TabIndex = 111
		Me.lblCustom13.Text = "Custom 13"
		'
		'lblCustom12
		'
		Me.lblCustom12.Location = New System.Drawing.Point(364, 183)
		Me.lblCustom12.Name = "lblCustom12"
		Me.lblCustom12.Size = New System.Drawing.Size(108, 13)
		Me.lblCustom12.TabIndex = 110
		Me.lblCustom12.Text = "Custom 12"
		'
		'lblCustom11
		'
		Me.lblCustom11.Location = New System.Drawing.Point(27, 182)
		Me.lblCustom11.Name = "lblCustom11"
		Me.lblCustom11.Size = New System.Drawing.Size(108, 13)
		Me.lblCustom11.TabIndex = 109
		Me.lblCustom11.Text = "Custom 11"
		'
		'lblCustom10
		'
		Me.lblCustom10.Location = New System.Drawing.Point(364, 156)
		Me.lblCustom10.Name = "lblCustom10"
		Me.lblCustom10.Size = New System.Drawing.Size(108, 13)
		Me.lblCustom10.TabIndex = 108
		Me.lblCustom10.Text = "Custom 10"
		'
		'lblCustom9
		'
		Me.lblCustom9.Location = New System.Drawing.Point(27, 155)
		Me.lblCustom9.Name = "lblCustom9"
		Me.lblCustom9.Size = New System.Drawing.Size(108, 13)
		Me.lblCustom9.TabIndex = 107
		Me.lblCustom9.Text = "Custom 9"
		'
		'lblCustom8
		'
		Me.lblCustom8.Location = New System.Drawing.Point(364, 129)
		Me.lblCustom8.Name = "lblCustom8"
		Me.lblCustom8.Size = New System.Drawing.Size(108, 13)
		Me.lblCustom8.TabIndex = 98
		Me.lblCustom8.Text = "Custom 8"
		'
		'lblCustom7
		'
		Me.lblCustom7.Location = New System.Drawing.Point(27, 128)
		Me.lblCustom7.Name = "lblCustom7"
		Me.lblCustom7.Size = New System.Drawing.Size(108, 13)
		Me.lblCustom7.TabIndex = 97
		Me.lblCustom7.Text = "Custom 7"
		'
		'lblCustom6
		'
		Me.lblCustom6.Location = New System.Drawing.Point(364, 102)
		Me.lblCustom6.Name = "lblCustom6"
		Me.lblCustom6.Size = New System.Drawing.Size(108, 13)
		Me.lblCustom6.TabIndex = 96
		Me.lblCustom6.Text = "Custom 6"
		'
		'lblCustom5
		'
		Me.lblCustom5.Location = New System.Drawing.Point(27, 101)
		Me.lblCustom5.Name = "lblCustom5"
		Me.lblCustom5.Size = New System.Drawing.Size(108, 13)
		Me.lblCustom5.TabIndex = 95
		Me.lblCustom5.Text = "Custom 5"
		'
		'lblCustom4
		'
		Me.lblCustom4.Location = New System.Drawing.Point(364, 75)
		Me.lblCustom4.Name = "lblCustom4"
		Me.lblCustom4.Size = New System.Drawing.Size(108, 13)
		Me.lblCustom4.TabIndex = 94
		Me.lblCustom4.Text = "Custom 4"
		'
		'lblCustom3
		'
		Me.lblCustom3.Location = New System.Drawing.Point(27, 74)
		Me.lblCustom3.Name = "lblCustom3"
		Me.lblCustom3.Size = New System.Drawing.Size(108, 13)
		Me.lblCustom3.TabIndex = 93
		Me.lblCustom3.Text = "Custom 3"
		'
		'lblCustom2
		'
		Me.lblCustom2.Location = New System.Drawing.Point(364, 48)
		Me.lblCustom2.Name = "lblCustom2"
		Me.lblCustom2.Size = New System.Drawing.Size(108, 13)
		Me.lblCustom2.TabIndex = 92
		Me.lblCustom2.Text = "Custom 2"
		'
		'lblCustom1
		'
		Me.lblCustom1.Location = New System.Drawing.Point(27, 47)
		Me.lblCustom1.Name = "lblCustom1"
		Me.lblCustom1.Size = New System.Drawing.Size(108, 13)
		Me.lblCustom1.TabIndex = 91
		Me.lblCustom1.Text = "Custom 1"
		'
		'cbCustom16
		'
		Me.cbCustom16.Colors = False
		Me.cbCustom16.FormattingEnabled = True
		Me.cbCustom16.Location = New System.Drawing.Point(478, 233)
		Me.cbCustom16.MaxLength = 40
		Me.cbCustom16.Name = "cbCustom16"
		Me.cbCustom16.RequireListEntry = False
		Me.cbCustom16.Size = New System.Drawing.Size(180, 21)
		Me.cbCustom16.TabIndex = 106
		Me.cbCustom16.Value = ""
		'
		'cbCustom15
		'
		Me.cbCustom15.Colors = False
		Me.cbCustom15.FormattingEnabled = True
		Me.cbCustom15.Location = New System.Drawing.Point(141, 233)
		Me.cbCustom15.MaxLength = 40
		Me.cbCustom15.Name = "cbCustom15"
		Me.cbCustom15.RequireListEntry = False
		Me.cbCustom15.Size = New System.Drawing.Size(180, 21)
		Me.cbCustom15.TabIndex = 105
		Me.cbCustom15.Value = ""
		'
		'cbCustom14
		'
		Me.cbCustom14.Colors = False
		Me.cbCustom14.FormattingEnabled = True
		Me.cbCustom14.Location = New System.Drawing.Point(478, 206)
		Me.cbCustom14.MaxLength = 40
		Me.cbCustom14.Name = "cbCustom14"
		Me.cbCustom14.RequireListEntry = False
		Me.cbCustom14.Size = New System.Drawing.Size(180, 21)
		Me.cbCustom14.TabIndex = 104
		Me.cbCustom14.Value = ""
		'
		'cbCustom13
		'
		Me.cbCustom13.Colors = False
		Me.cbCustom13.FormattingEnabled = True
		Me.cbCustom13.Location = New System.Drawing.Point(141, 206)
		Me.cbCustom13.MaxLength = 40
		Me.cbCustom13.Name = "cbCustom13"
		Me.cbCustom13.RequireListEntry = False
		Me.cbCustom13.Size = New System.Drawing.Size(180, 21)
		Me.cbCustom13.TabIndex = 103
		Me.cbCustom13.Value = ""
		'
		'cbCustom12
		'
		Me.cbCustom12.Colors = False
		Me.cbCustom12.FormattingEnabled = True
		Me.cbCustom12.Location = New System.Drawing.Point(478, 179)
		Me.cbCustom12.MaxLength = 40
		Me.cbCustom12.Name = "cbCustom12"
		Me.cbCustom12.RequireListEntry = False
		Me.cbCustom12.Size = New System.Drawing.Size(180, 21)
		Me.cbCustom12.TabIndex = 102
		Me.cbCustom12.Value = ""
		'
		'cbCustom11
		'
		Me.cbCustom11.Colors = False
		Me.cbCustom11.FormattingEnabled = True
		Me.cbCustom11.Location = New System.Drawing.Point(141, 179)
		Me.cbCustom11.MaxLength = 40
		Me.cbCustom11.Name = "cbCustom11"
		Me.cbCustom11.RequireListEntry = False
		Me.cbCustom11.Size = New System.Drawing.Size(180, 21)
		Me.cbCustom11.TabIndex = 101
		Me.cbCustom11.Value = ""
		'
		'cbCustom10
		'
		Me.cbCustom10.Colors = False
		Me.cbCustom10.FormattingEnabled = True
		Me.cbCustom10.Location = New System.Drawing.Point(478, 152)
		Me.cbCustom10.MaxLength = 40
		Me.cbCustom10.Name = "cbCustom10"
		Me.cbCustom10.RequireListEntry = False
		Me.cbCustom10.Size = New System.Drawing.Size(180, 21)
		Me.cbCustom10.TabIndex = 100
		Me.cbCustom10.Value = ""
		'
		'cbCustom9
		'
		Me.cbCustom9.Colors = False
		Me.cbCustom9.FormattingEnabled = True
		Me.cbCustom9.Location = New System.Drawing.Point(141, 152)
		Me.cbCustom9.MaxLength = 40
		Me.cbCustom9.Name = "cbCustom9"
		Me.cbCustom9.RequireListEntry = False
		Me.cbCustom9.Size = New System.Drawing.Size(180, 21)
		Me.cbCustom9.TabIndex = 99
		Me.cbCustom9.Value = ""
		'
		'cbCustom8
		'
		Me.cbCustom8.Colors = False
		Me.cbCustom8.FormattingEnabled = True
		Me.cbCustom8.Location = New System.Drawing.Point(478, 125)
		Me.cbCustom8.MaxLength = 40
		Me.cbCustom8.Name = "cbCustom8"
		Me.cbCustom8.RequireListEntry = False
		Me.cbCustom8.Size = New System.Drawing.Size(180, 21)
		Me.cbCustom8.TabIndex = 90
		Me.cbCustom8.Value = ""
		'
		'cbCustom7
		'
		Me.cbCustom7.Colors = False
		Me.cbCustom7.FormattingEnabled = True
		Me.cbCustom7.Location = New System.Drawing.Point(141, 125)
		Me.cbCustom7.MaxLength = 40
		Me.cbCustom7.Name = "cbCustom7"
		Me.cbCustom7.RequireListEntry = False
		Me.cbCustom7.Size = New System.Drawing.Size(180, 21)
		Me.cbCustom7.TabIndex = 89
		Me.cbCustom7.Value = ""
		'
		'cbCustom6
		'
		Me.cbCustom6.Colors = False
		Me.cbCustom6.FormattingEnabled = True
		Me.cbCustom6.Location = New System.Drawing.Point(478, 98)
		Me.cbCustom6.MaxLength = 40
		Me.cbCustom6.Name = "cbCustom6"
		Me.cbCustom6.RequireListEntry = False
		Me.cbCustom6.Size = New System.Drawing.Size(180, 21)
		Me.cbCustom6.TabIndex = 88
		Me.cbCustom6.Value = ""
		'
		'cbCustom5
		'
		Me.cbCustom5.Colors = False
		Me.cbCustom5.FormattingEnabled = True
		Me.cbCustom5.Location = New System.Drawing.Point(141, 98)
		Me.cbCustom5.MaxLength = 40
		Me.cbCustom5.Name = "cbCustom5"
		Me.cbCustom5.RequireListEntry = False
		Me.cbCustom5.Size = New System.Drawing.Size(180, 21)
		Me.cbCustom5.TabIndex = 87
		Me.cbCustom5.Value = ""
		'
		'cbCustom4
		'
		Me.cbCustom4.Colors = False
		Me.cbCustom4.FormattingEnabled = True
		Me.cbCustom4.Location = New System.Drawing.Point(478, 71)
		Me.cbCustom4.MaxLength = 40
		Me.cbCustom4.Name = "cbCustom4"
		Me.cbCustom4.RequireListEntry = False
		Me.cbCustom4.Size = New System.Drawing.Size(180, 21)
		Me.cbCustom4.TabIndex = 86
		Me.cbCustom4.Value = ""
		'
		'cbCustom3
		'
		Me.cbCustom3.Colors = False
		Me.cbCustom3.FormattingEnabled = True
		Me.cbCustom3.Location = New System.Drawing.Point(141, 71)
		Me.cbCustom3.MaxLength = 40
		Me.cbCustom3.Name = "cbCustom3"
		Me.cbCustom3.RequireListEntry = False
		Me.cbCustom3.Size = New System.Drawing.Size(180, 21)
		Me.cbCustom3.TabIndex = 85
		Me.cbCustom3.Value = ""
		'
		'cbCustom2
		'
		Me.cbCustom2.Colors = False
		Me.cbCustom2.FormattingEnabled = True
		Me.cbCustom2.Location = New System.Drawing.Point(478, 44)
		Me.cbCustom2.MaxLength = 40
		Me.cbCustom2.Name = "cbCustom2"
		Me.cbCustom2.RequireListEntry = False
		Me.cbCustom2.Size = New System.Drawing.Size(180, 21)
		Me.cbCustom2.TabIndex = 84
		Me.cbCustom2.Value = ""
		'
		'cbCustom1
		'
		Me.cbCustom1.Colors = False
		Me.cbCustom1.FormattingEnabled = True
		Me.cbCustom1.Location = New System.Drawing.Point(141, 44)
		Me.cbCustom1.MaxLength = 40
		Me.cbCustom1.Name = "cbCustom1"
		Me.cbCustom1.RequireListEntry = False
		Me.cbCustom1.Size = New System.Drawing.Size(180, 21)
		Me.cbCustom1.TabIndex = 83
		Me.cbCustom1.Value = ""
		'
		'tabSortCodes
		'
		Me.tabSortCodes.Controls.Add(Me.fgSort)
		Me.tabSortCodes.Controls.Add(Me.lblLocationName2)
		Me.tabSortCodes.Controls.Add(Me.Label11)
		Me.tabSortCodes.Location = New System.Drawing.Point(4, 22)
		Me.tabSortCodes.Name = "tabSortCodes"
		Me.tabSortCodes.Size = New System.Drawing.Size(756, 449)
		Me.tabSortCodes.TabIndex = 3
		Me.tabSortCodes.Text = "Sort codes"
		Me.tabSortCodes.UseVisualStyleBackColor = True
		'
		'fgSort
		'
		Me.fgSort.AllowAddNew = True
		Me.fgSort.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
		Me.fgSort.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
		Me.fgSort.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
		Me.fgSort.ColumnInfo = resources.GetString("fgSort.ColumnInfo")
		Me.fgSort.Dock = System.Windows.Forms.DockStyle.Fill
		Me.fgSort.EditOptions = CType(125, C1.Win.C1FlexGrid.EditFlags)
		Me.fgSort.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
		Me.fgSort.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
		Me.fgSort.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
		Me.fgSort.Location = New System.Drawing.Point(0, 22)
		Me.fgSort.Name = "fgSort"
		Me.fgSort.Rows.Count = 7
		Me.fgSort.Rows.DefaultSize = 17
		Me.fgSort.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.fgSort.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
		Me.fgSort.Size = New System.Drawing.Size(756, 408)
		Me.fgSort.StyleInfo = resources.GetString("fgSort.StyleInfo")
		Me.fgSort.TabIndex = 0
		'
		'lblLocationName2
		'
		Me.lblLocationName2.Dock = System.Windows.Forms.DockStyle.Top
		Me.lblLocationName2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLocationName2.Location = New System.Drawing.Point(0, 0)
		Me.lblLocationName2.Name = "lblLocationName2"
		Me.lblLocationName2.Size = New System.Drawing.Size(756, 22)
		Me.lblLocationName2.TabIndex = 117
		Me.lblLocationName2.Text = "lblLocationName1"
		Me.lblLocationName2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label11
		'
		Me.Label11.Cursor = System.Windows.Forms.Cursors.Hand
		Me.Label11.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label11.ForeColor = System.Drawing.SystemColors.HotTrack
		Me.Label11.Location = New System.Drawing.Point(0, 430)
		Me.Label11.Name = "Label11"
		Me.Label11.Size = New System.Drawing.Size(756, 19)
		Me.Label11.TabIndex = 118
		Me.Label11.Text = "Sort codes"
		'
		'tabDocuments
		'
		Me.tabDocuments.Controls.Add(Me.ctlDocs)
		Me.tabDocuments.Controls.Add(Me.lblLocationName3)
		Me.tabDocuments.Location = New System.Drawing.Point(4, 22)
		Me.tabDocuments.Name = "tabDocuments"
		Me.tabDocuments.Size = New System.Drawing.Size(756, 449)
		Me.tabDocuments.TabIndex = 4
		Me.tabDocuments.Text = "Documents"
		Me.tabDocuments.UseVisualStyleBackColor = True
		'
		'ctlDocs
		'
		Me.ctlDocs.AgrmtNo = ""
		Me.ctlDocs.AllowDrop = True
		Me.ctlDocs.CanAddDocuments = True
		Me.ctlDocs.CanDeleteDocuments = True
		Me.ctlDocs.CanEditDocuments = True
		Me.ctlDocs.CanModifyDocuments = True
		Me.ctlDocs.CanOpenDocuments = True
		Me.ctlDocs.CustNo = ""
		Me.ctlDocs.CustomDocumentTypes = CType(resources.GetObject("ctlDocs.CustomDocumentTypes"), System.Collections.ArrayList)
		Me.ctlDocs.Dispatch = ""
		Me.ctlDocs.DisplayButtons = True
		Me.ctlDocs.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ctlDocs.EmpNo = ""
		Me.ctlDocs.EquipCounter = ""
		Me.ctlDocs.Invoice = ""
		Me.ctlDocs.Location = New System.Drawing.Point(0, 22)
		Me.ctlDocs.LocNo = ""
		Me.ctlDocs.Name = "ctlDocs"
		Me.ctlDocs.PropertiesObject = Nothing
		Me.ctlDocs.Size = New System.Drawing.Size(756, 427)
		Me.ctlDocs.Source = ObnoFen.ctlAttachedDocuments.AttachedSource.Location
		Me.ctlDocs.SourceText = ""
		Me.ctlDocs.TabIndex = 0
		Me.ctlDocs.User = ""
		'
		'lblLocationName3
		'
		Me.lblLocationName3.Dock = System.Windows.Forms.DockStyle.Top
		Me.lblLocationName3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLocationName3.Location = New System.Drawing.Point(0, 0)
		Me.lblLocationName3.Name = "lblLocationName3"
		Me.lblLocationName3.Size = New System.Drawing.Size(756, 22)
		Me.lblLocationName3.TabIndex = 117
		Me.lblLocationName3.Text = "Label40"
		Me.lblLocationName3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'tabNotes
		'
		Me.tabNotes.Controls.Add(Me.tbNotes)
		Me.tabNotes.Controls.Add(Me.lblLocationName4)
		Me.tabNotes.Location = New System.Drawing.Point(4, 22)
		Me.tabNotes.Name = "tabNotes"
		Me.tabNotes.Size = New System.Drawing.Size(756, 449)
		Me.tabNotes.TabIndex = 5
		Me.tabNotes.Text = "Notes"
		Me.tabNotes.UseVisualStyleBackColor = True
		'
		'tbNotes
		'
		Me.tbNotes.Dock = System.Windows.Forms.DockStyle.Fill
		Me.tbNotes.Label = ""
		Me.tbNotes.Location = New System.Drawing.Point(0, 22)
		Me.tbNotes.Name = "tbNotes"
		Me.tbNotes.SelectedText = ""
		Me.tbNotes.SelectionLength = 0
		Me.tbNotes.SelectionStart = 0
		Me.tbNotes.Size = New System.Drawing.Size(756, 427)
		Me.tbNotes.TabIndex = 118
		'
		'lblLocationName4
		'
		Me.lblLocationName4.Dock = System.Windows.Forms.DockStyle.Top
		Me.lblLocationName4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLocationName4.Location = New System.Drawing.Point(0, 0)
		Me.lblLocationName4.Name = "lblLocationName4"
		Me.lblLocationName4.Size = New System.Drawing.Size(756, 22)
		Me.lblLocationName4.TabIndex = 117
		Me.lblLocationName4.Text = "Label40"
		Me.lblLocationName4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'tabEquipment
		'
		Me.tabEquipment.Controls.Add(Me.ctlEquipmentGrid)
		Me.tabEquipment.Controls.Add(Me.lblLocationName5)
		Me.tabEquipment.Location = New System.Drawing.Point(4, 22)
		Me.tabEquipment.Name = "tabEquipment"
		Me.tabEquipment.Size = New System.Drawing.Size(756, 449)
		Me.tabEquipment.TabIndex = 6
		Me.tabEquipment.Text = "Equipment"
		Me.tabEquipment.UseVisualStyleBackColor = True
		'
		'ctlEquipmentGrid
		'
		Me.ctlEquipmentGrid.ContextMenuEnabled = True
		Me.ctlEquipmentGrid.CustNo = ""
		Me.ctlEquipmentGrid.DeleteEnabled = True
		Me.ctlEquipmentGrid.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ctlEquipmentGrid.Equipment.BatchProcess = True
		Me.ctlEquipmentGrid.Equipment.Bookmark = -1
		Me.ctlEquipmentGrid.Equipment.Customer = ""
		Me.ctlEquipmentGrid.Equipment.EOF = True
		Me.ctlEquipmentGrid.Equipment.Location = ""
		Me.ctlEquipmentGrid.Equipment.QuietMode = False
		Me.ctlEquipmentGrid.Equipment.UpdateMaster = False
		Me.ctlEquipmentGrid.IncludeSelect = False
		Me.ctlEquipmentGrid.Location = New System.Drawing.Point(0, 22)
		Me.ctlEquipmentGrid.LocNo = ""
		Me.ctlEquipmentGrid.LogonName = ""
		Me.ctlEquipmentGrid.Name = "ctlEquipmentGrid"
		Me.ctlEquipmentGrid.SaveOnTheFly = False
		Me.ctlEquipmentGrid.ServAgrNo = ""
		Me.ctlEquipmentGrid.Size = New System.Drawing.Size(756, 427)
		Me.ctlEquipmentGrid.TabIndex = 0
		Me.ctlEquipmentGrid.ToolbarVisible = True
		'
		'lblLocationName5
		'
		Me.lblLocationName5.Dock = System.Windows.Forms.DockStyle.Top
		Me.lblLocationName5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLocationName5.Location = New System.Drawing.Point(0, 0)
		Me.lblLocationName5.Name = "lblLocationName5"
		Me.lblLocationName5.Size = New System.Drawing.Size(756, 22)
		Me.lblLocationName5.TabIndex = 117
		Me.lblLocationName5.Text = "Label4"
		Me.lblLocationName5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'tabHistory
		'
		Me.tabHistory.Controls.Add(Me.ctlHistory)
		Me.tabHistory.Controls.Add(Me.lblLocationName6)
		Me.tabHistory.Location = New System.Drawing.Point(4, 22)
		Me.tabHistory.Name = "tabHistory"
		Me.tabHistory.Size = New System.Drawing.Size(756, 449)
		Me.tabHistory.TabIndex = 7
		Me.tabHistory.Text = "History"
		Me.tabHistory.UseVisualStyleBackColor = True
		'
		'ctlHistory
		'
		Me.ctlHistory.AllowAddNew = True
		Me.ctlHistory.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ctlHistory.EnableToolbar = True
		Me.ctlHistory.Location = New System.Drawing.Point(0, 22)
		Me.ctlHistory.Name = "ctlHistory"
		Me.ctlHistory.Size = New System.Drawing.Size(756, 427)
		Me.ctlHistory.TabIndex = 0
		'
		'lblLocationName6
		'
		Me.lblLocationName6.Dock = System.Windows.Forms.DockStyle.Top
		Me.lblLocationName6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLocationName6.Location = New System.Drawing.Point(0, 0)
		Me.lblLocationName6.Name = "lblLocationName6"
		Me.lblLocationName6.Size = New System.Drawing.Size(756, 22)
		Me.lblLocationName6.TabIndex = 117
		Me.lblLocationName6.Text = "Label10"
		Me.lblLocationName6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'_frmCustomerEntry_Toolbars_Dock_Area_Left
		'
		Me._frmCustomerEntry_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frmCustomerEntry_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
		Me._frmCustomerEntry_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
		Me._frmCustomerEntry_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frmCustomerEntry_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 24)
		Me._frmCustomerEntry_Toolbars_Dock_Area_Left.Name = "_frmCustomerEntry_Toolbars_Dock_Area_Left"
		Me._frmCustomerEntry_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 500)
		Me._frmCustomerEntry_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tb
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
		Me.tb.OptionSets.Add(OptionSet1)
		Me.tb.OptionSets.Add(OptionSet2)
		Me.tb.ShowFullMenusDelay = 500
		Me.tb.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.IE70
		UltraToolbar2.DockedColumn = 0
		UltraToolbar2.DockedRow = 0
		ButtonTool31.InstanceProps.IsFirstInGroup = True
		ButtonTool34.InstanceProps.IsFirstInGroup = True
		ButtonTool37.InstanceProps.IsFirstInGroup = True
		UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool16, ButtonTool17, ButtonTool23, PopupMenuTool5, ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool34, ButtonTool37})
		UltraToolbar2.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
		UltraToolbar2.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
		UltraToolbar2.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
		UltraToolbar2.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
		UltraToolbar2.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[False]
		UltraToolbar2.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
		UltraToolbar2.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
		UltraToolbar2.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
		UltraToolbar2.Settings.GrabHandleStyle = Infragistics.Win.UltraWinToolbars.GrabHandleStyle.Hidden
		UltraToolbar2.Text = "Standard"
		Me.tb.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar2})
		Appearance26.Image = CType(resources.GetObject("Appearance26.Image"), Object)
		ButtonTool38.SharedPropsInternal.AppearancesSmall.Appearance = Appearance26
		ButtonTool38.SharedPropsInternal.Caption = "Help"
		Appearance21.Image = CType(resources.GetObject("Appearance21.Image"), Object)
		ButtonTool13.SharedPropsInternal.AppearancesSmall.Appearance = Appearance21
		ButtonTool13.SharedPropsInternal.Caption = "&Save"
		ButtonTool13.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		Appearance25.Image = CType(resources.GetObject("Appearance25.Image"), Object)
		ButtonTool18.SharedPropsInternal.AppearancesSmall.Appearance = Appearance25
		ButtonTool18.SharedPropsInternal.Caption = "&Delete"
		ButtonTool18.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		Appearance23.Image = CType(resources.GetObject("Appearance23.Image"), Object)
		ButtonTool20.SharedPropsInternal.AppearancesSmall.Appearance = Appearance23
		ButtonTool20.SharedPropsInternal.Caption = "Print"
		ButtonTool20.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		ButtonTool20.SharedPropsInternal.Visible = False
		Appearance39.Image = My.Resources.Resources.Exit_16x16
		ButtonTool21.SharedPropsInternal.AppearancesSmall.Appearance = Appearance39
		ButtonTool21.SharedPropsInternal.Caption = "E&xit"
		ButtonTool21.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
		PopupMenuTool12.SharedPropsInternal.AppearancesLarge.Appearance = Appearance11
		Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
		PopupMenuTool12.SharedPropsInternal.AppearancesSmall.Appearance = Appearance12
		PopupMenuTool12.SharedPropsInternal.Caption = "Activiti&es"
		PopupMenuTool12.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		ButtonTool27.InstanceProps.IsFirstInGroup = True
		ButtonTool28.InstanceProps.IsFirstInGroup = True
		PopupMenuTool12.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool25, ButtonTool29, ButtonTool30, ButtonTool6, ButtonTool26, ButtonTool27, ButtonTool10, ButtonTool7, ButtonTool22, ButtonTool14, ButtonTool28, ButtonTool40, ButtonTool9})
		Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
		ButtonTool1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance13
		ButtonTool1.SharedPropsInternal.Caption = "&Qualify Customer"
		Appearance14.Image = My.Resources.Resources.Dispatch_16x16
		ButtonTool2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance14
		ButtonTool2.SharedPropsInternal.Caption = "Create a Dispatch"
		Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
		ButtonTool3.SharedPropsInternal.AppearancesSmall.Appearance = Appearance15
		ButtonTool3.SharedPropsInternal.Caption = "Create an Agreement"
		ButtonTool4.SharedPropsInternal.Caption = "Manage Front Office Account"
		ButtonTool5.SharedPropsInternal.Caption = "Manage Caller ID Alt Phone Numbers"
		Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
		ButtonTool35.SharedPropsInternal.AppearancesSmall.Appearance = Appearance16
		ButtonTool35.SharedPropsInternal.Caption = "Create an Invoice"
		Appearance17.Image = CType(resources.GetObject("Appearance17.Image"), Object)
		ButtonTool8.SharedPropsInternal.AppearancesSmall.Appearance = Appearance17
		ButtonTool8.SharedPropsInternal.Caption = "Create a Quote"
		Appearance18.Image = My.Resources.Resources.XP_Statement
		ButtonTool11.SharedPropsInternal.AppearancesSmall.Appearance = Appearance18
		ButtonTool11.SharedPropsInternal.Caption = "Display Statement"
		Appearance19.Image = CType(resources.GetObject("Appearance18.Image"), Object)
		ButtonTool12.SharedPropsInternal.AppearancesSmall.Appearance = Appearance19
		ButtonTool12.SharedPropsInternal.Caption = "Collection Manager"
		ButtonTool15.SharedPropsInternal.Caption = "Cancel Payments/Credits"
		ButtonTool19.SharedPropsInternal.Caption = "Merge Customer/Location"
		ButtonTool24.SharedPropsInternal.Caption = "Create a job"
		ButtonTool36.SharedPropsInternal.Caption = "Memorize a Charge Transaction"
		LabelTool1.SharedPropsInternal.Caption = "Customer Entry"
		Appearance8.Image = My.Resources.Resources.XP_Qualification
		ButtonTool41.SharedPropsInternal.AppearancesSmall.Appearance = Appearance8
		ButtonTool41.SharedPropsInternal.Caption = "&Qualify"
		ButtonTool41.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		ButtonTool41.SharedPropsInternal.Visible = False
		Appearance9.Image = My.Resources.Resources.Dispatch_16x16
		ButtonTool42.SharedPropsInternal.AppearancesSmall.Appearance = Appearance9
		ButtonTool42.SharedPropsInternal.Caption = "Dispa&tch"
		ButtonTool42.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		ButtonTool42.SharedPropsInternal.Visible = False
		Appearance10.Image = My.Resources.Resources.XP_Payments
		ButtonTool43.SharedPropsInternal.AppearancesSmall.Appearance = Appearance10
		ButtonTool43.SharedPropsInternal.Caption = "Collect"
		ButtonTool43.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		ButtonTool43.SharedPropsInternal.Visible = False
		Me.tb.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool38, ButtonTool13, ButtonTool18, ButtonTool20, ButtonTool21, PopupMenuTool12, ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool35, ButtonTool8, ButtonTool11, ButtonTool12, ButtonTool15, ButtonTool19, ButtonTool24, ButtonTool36, LabelTool1, ButtonTool41, ButtonTool42, ButtonTool43})
		'
		'_frmCustomerEntry_Toolbars_Dock_Area_Right
		'
		Me._frmCustomerEntry_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frmCustomerEntry_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
		Me._frmCustomerEntry_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
		Me._frmCustomerEntry_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frmCustomerEntry_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(764, 24)
		Me._frmCustomerEntry_Toolbars_Dock_Area_Right.Name = "_frmCustomerEntry_Toolbars_Dock_Area_Right"
		Me._frmCustomerEntry_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 500)
		Me._frmCustomerEntry_Toolbars_Dock_Area_Right.ToolbarsManager = Me.tb
		'
		'_frmCustomerEntry_Toolbars_Dock_Area_Top
		'
		Me._frmCustomerEntry_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frmCustomerEntry_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
		Me._frmCustomerEntry_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
		Me._frmCustomerEntry_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frmCustomerEntry_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
		Me._frmCustomerEntry_Toolbars_Dock_Area_Top.Name = "_frmCustomerEntry_Toolbars_Dock_Area_Top"
		Me._frmCustomerEntry_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(764, 24)
		Me._frmCustomerEntry_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tb
		'
		'_frmCustomerEntry_Toolbars_Dock_Area_Bottom
		'
		Me._frmCustomerEntry_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frmCustomerEntry_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
		Me._frmCustomerEntry_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
		Me._frmCustomerEntry_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frmCustomerEntry_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 524)
		Me._frmCustomerEntry_Toolbars_Dock_Area_Bottom.Name = "_frmCustomerEntry_Toolbars_Dock_Area_Bottom"
		Me._frmCustomerEntry_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(764, 0)
		Me._frmCustomerEntry_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.tb
		'
		'Activities
		'
		Me.Activities.Toolbar = Me.tb
		'
		'frmCustomerEntry
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(764, 524)
		Me.Controls.Add(Me.frmCustomerEntry_Fill_Panel)
		Me.Controls.Add(Me._frmCustomerEntry_Toolbars_Dock_Area_Left)
		Me.Controls.Add(Me._frmCustomerEntry_Toolbars_Dock_Area_Right)
		Me.Controls.Add(Me._frmCustomerEntry_Toolbars_Dock_Area_Top)
		Me.Controls.Add(Me._frmCustomerEntry_Toolbars_Dock_Area_Bottom)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "frmCustomerEntry"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Customer"
		Me.frmCustomerEntry_Fill_Panel.ResumeLayout(False)
		Me.tcCustomer.ResumeLayout(False)
		Me.tabGeneral.ResumeLayout(False)
		Me.tabGeneral.PerformLayout()
		Me.tabLocations.ResumeLayout(False)
		Me.pnlLocNotes.ResumeLayout(False)
		Me.pnlContacts.ResumeLayout(False)
		CType(Me.gridContacts, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Panel2.ResumeLayout(False)
		Me.Panel2.PerformLayout()
		Me.tabAdditional.ResumeLayout(False)
		Me.tabAdditional.PerformLayout()
		Me.pnlAddlBottom.ResumeLayout(False)
		Me.tabSortCodes.ResumeLayout(False)
		CType(Me.fgSort, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabDocuments.ResumeLayout(False)
		Me.tabNotes.ResumeLayout(False)
		Me.tabEquipment.ResumeLayout(False)
		Me.tabHistory.ResumeLayout(False)
		CType(Me.tb, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

End Class
