Partial Class frmSalesInvoicing
    Inherits clsFormBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Draw Tool")
        Dim OptionSet2 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Transparent")
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Bill")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Activities")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exit")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exit")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Tender")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Email")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Scan Items")
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Activities")
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Tender")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Email")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Qualify Customer")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit Customer Information")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create/Recall Dispatch")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Enter Payments")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create Credit Memo")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Apply Credits")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import Purchase Order")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import Items Received to a Job/Dispatch")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Scan Items")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("View Ordered Parts")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Order Parts")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Memorize Template")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Load Template")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Memorize a Charge Transaction")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("View Details")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Qualify Customer")
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit Customer Information")
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create/Recall Dispatch")
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Enter Payments")
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create Credit Memo")
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import Purchase Order")
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("View Ordered Parts")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Memorize Template")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Memorize a Charge Transaction")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("View Details")
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Convert Quote into Invoice")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Bill")
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Convert Quote into Invoice")
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Progressive Bill Quote")
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Load Template")
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import Items Received to a Job/Dispatch")
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Progressive Bill Quote")
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Apply Credits")
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Order Parts")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSalesInvoicing))
        Me.ctlBalances = New ObnoFen.ReceivablesBalanceDisplay()
        Me.lblSalesPerson = New System.Windows.Forms.Label()
        Me.cbSalesPerson = New ObnoFen.ctlADOFillCombo()
        Me.lblClerk = New System.Windows.Forms.Label()
        Me.cbClerk = New ObnoFen.ctlADOFillCombo()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.dteDate = New ObnoFen.ctlDateEditor()
        Me.lblDiscountPercent = New System.Windows.Forms.Label()
        Me.lblDiscountPercentLabel = New System.Windows.Forms.Label()
        Me.lblOvertime = New System.Windows.Forms.Label()
        Me.lblOvertimeLabel = New System.Windows.Forms.Label()
        Me.lblRegular = New System.Windows.Forms.Label()
        Me.lblRegularLabel = New System.Windows.Forms.Label()
        Me.tbCustomer = New ObnoFen.AutoFillCustomer()
        Me.lblSalesRef = New System.Windows.Forms.Label()
        Me.lblSalesRefLabel = New System.Windows.Forms.Label()
        Me.lblInvoiceForm = New System.Windows.Forms.Label()
        Me.cbForm = New ObnoFen.ctlADOFillCombo()
        Me.lblDispatch = New System.Windows.Forms.Label()
        Me.lblDispatchLabel = New System.Windows.Forms.Label()
        Me.lblDept = New System.Windows.Forms.Label()
        Me.cbDepartment = New ObnoFen.ctlADOFillCombo()
        Me.lblAgrType = New System.Windows.Forms.Label()
        Me.lblAgrTypeLabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblAgreement = New System.Windows.Forms.Label()
        Me.cbAgreement = New ObnoFen.ctlADOFillCombo()
        Me.lblTaxCode = New System.Windows.Forms.Label()
        Me.cbTaxCode = New ObnoFen.ctlADOFillCombo()
        Me.lblPriceCode = New System.Windows.Forms.Label()
        Me.cbPriceCode = New ObnoFen.ctlADOFillCombo()
        Me.lblJob = New System.Windows.Forms.Label()
        Me.tbJob = New ObnoFen.ctlAutoFillText()
        Me.lblSortCode = New System.Windows.Forms.Label()
        Me.cbSortCode = New ObnoFen.ctlADOFillCombo()
        Me.lblPO = New System.Windows.Forms.Label()
        Me.tbPO = New System.Windows.Forms.TextBox()
        Me.lblTerms = New System.Windows.Forms.Label()
        Me.cbTerms = New ObnoFen.ctlADOFillCombo()
        Me.tbShipCSZ = New System.Windows.Forms.TextBox()
        Me.tbShipAddr2 = New System.Windows.Forms.TextBox()
        Me.tbShipAddr1 = New System.Windows.Forms.TextBox()
        Me.tbShipName = New System.Windows.Forms.TextBox()
        Me.lblShipTo = New System.Windows.Forms.Label()
        Me.cbBillTo = New ObnoFen.ctlADOFillCombo()
        Me.lblBillTo = New System.Windows.Forms.Label()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.cbLocation = New ObnoFen.ctlADOFillCombo()
        Me.lblCustomer = New System.Windows.Forms.Label()
        Me.lblInvoice = New System.Windows.Forms.Label()
        Me.ctlBillAddress = New ObnoFen.ctlAddressFrame()
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.tb = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.tc = New System.Windows.Forms.TabControl()
        Me.tabInvoice = New System.Windows.Forms.TabPage()
        Me.fgInvoice = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlInvoiceFooter = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkOnHold = New System.Windows.Forms.CheckBox()
        Me.pnlTendered = New System.Windows.Forms.Panel()
        Me.lblCredits = New System.Windows.Forms.Label()
        Me.lblCreditsLabel = New System.Windows.Forms.Label()
        Me.lblTendered = New System.Windows.Forms.Label()
        Me.lblTenderedLabel = New System.Windows.Forms.Label()
        Me.pnlMatLab = New System.Windows.Forms.Panel()
        Me.lblGrossProfit = New System.Windows.Forms.Label()
        Me.lblLaborCost = New System.Windows.Forms.Label()
        Me.lblGrossProfitLabel = New System.Windows.Forms.Label()
        Me.lblLaborCostLabel = New System.Windows.Forms.Label()
        Me.lblOtherCost = New System.Windows.Forms.Label()
        Me.lblMatCost = New System.Windows.Forms.Label()
        Me.lblOtherCostLabel = New System.Windows.Forms.Label()
        Me.lblMatCostLabel = New System.Windows.Forms.Label()
        Me.pnlQuoteTotals = New System.Windows.Forms.Panel()
        Me.lblPercent = New System.Windows.Forms.Label()
        Me.lblPercentLabel = New System.Windows.Forms.Label()
        Me.lblPriorInvoiced = New System.Windows.Forms.Label()
        Me.lblPriorInvoicedLabel = New System.Windows.Forms.Label()
        Me.pnlTotals = New System.Windows.Forms.Panel()
        Me.lblBalanceDue = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblPaymentsApplied = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.lblTotalLabel = New System.Windows.Forms.Label()
        Me.lblTax = New System.Windows.Forms.Label()
        Me.lblTaxLabel = New System.Windows.Forms.Label()
        Me.tabTechs = New System.Windows.Forms.TabPage()
        Me.ctlTechs = New ObnoFen.ctlSalesTechs()
        Me.tabEquipment = New System.Windows.Forms.TabPage()
        Me.ctlEquipmentGrid = New ObnoFen.ctlEquipmentGrid()
        Me.tabDocuments = New System.Windows.Forms.TabPage()
        Me.ctlAttachedDocuments = New ObnoFen.ctlAttachedDocuments()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.pnlFields = New System.Windows.Forms.Panel()
        Me.txtInvoice = New System.Windows.Forms.TextBox()
        Me.pnlQuote = New System.Windows.Forms.Panel()
        Me.cbReasonLost = New ObnoFen.ctlADOFillCombo()
        Me.cbStatus = New ObnoFen.ctlADOFillCombo()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblReasonLost = New System.Windows.Forms.Label()
        Me.Activities = New ObnoFen.ActivitiesToolbar(Me.components)
        CType(Me.dteDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tc.SuspendLayout()
        Me.tabInvoice.SuspendLayout()
        CType(Me.fgInvoice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlInvoiceFooter.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlTendered.SuspendLayout()
        Me.pnlMatLab.SuspendLayout()
        Me.pnlQuoteTotals.SuspendLayout()
        Me.pnlTotals.SuspendLayout()
        Me.tabTechs.SuspendLayout()
        Me.tabEquipment.SuspendLayout()
        Me.tabDocuments.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.pnlFields.SuspendLayout()
        Me.pnlQuote.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctlBalances
        '
        Me.ctlBalances.Balance = "1320000.00"
        Me.ctlBalances.Location = New System.Drawing.Point(493, 113)
        Me.ctlBalances.Name = "ctlBalances"
        Me.ctlBalances.Over30 = "0.00"
        Me.ctlBalances.Over60 = "0.00"
        Me.ctlBalances.Over90 = "0.00"
        Me.ctlBalances.Size = New System.Drawing.Size(266, 28)
        Me.ctlBalances.TabIndex = 59
        '
        'lblSalesPerson
        '
        Me.lblSalesPerson.AutoSize = True
        Me.lblSalesPerson.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSalesPerson.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalesPerson.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblSalesPerson.Location = New System.Drawing.Point(524, 9)
        Me.lblSalesPerson.Name = "lblSalesPerson"
        Me.lblSalesPerson.Size = New System.Drawing.Size(69, 13)
        Me.lblSalesPerson.TabIndex = 24
        Me.lblSalesPerson.Text = "Sales Person"
        '
        'cbSalesPerson
        '
        Me.cbSalesPerson.Colors = False
        Me.cbSalesPerson.FormattingEnabled = True
        Me.cbSalesPerson.Location = New System.Drawing.Point(617, 6)
        Me.cbSalesPerson.Name = "cbSalesPerson"
        Me.cbSalesPerson.RequireListEntry = False
        Me.cbSalesPerson.Size = New System.Drawing.Size(147, 21)
        Me.cbSalesPerson.TabIndex = 8
        Me.cbSalesPerson.Value = ""
        '
        'lblClerk
        '
        Me.lblClerk.AutoSize = True
        Me.lblClerk.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblClerk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClerk.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblClerk.Location = New System.Drawing.Point(524, 34)
        Me.lblClerk.Name = "lblClerk"
        Me.lblClerk.Size = New System.Drawing.Size(31, 13)
        Me.lblClerk.TabIndex = 46
        Me.lblClerk.Text = "Clerk"
        '
        'cbClerk
        '
        Me.cbClerk.Colors = False
        Me.cbClerk.FormattingEnabled = True
        Me.cbClerk.Location = New System.Drawing.Point(617, 31)
        Me.cbClerk.Name = "cbClerk"
        Me.cbClerk.RequireListEntry = False
        Me.cbClerk.Size = New System.Drawing.Size(147, 21)
        Me.cbClerk.TabIndex = 9
        Me.cbClerk.Value = ""
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(11, 34)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(30, 13)
        Me.lblDate.TabIndex = 16
        Me.lblDate.Text = "Date"
        '
        'dteDate
        '
        Me.dteDate.AutoFillDate = CType(1, Infragistics.Win.UltraWinMaskedEdit.AutoFillDate)
        Me.dteDate.GridObject = Nothing
        Me.dteDate.Location = New System.Drawing.Point(105, 31)
        Me.dteDate.MaskInput = ""
        Me.dteDate.Name = "dteDate"
        Me.dteDate.Nullable = False
        Me.dteDate.Size = New System.Drawing.Size(146, 21)
        Me.dteDate.TabIndex = 1
        '
        'lblDiscountPercent
        '
        Me.lblDiscountPercent.Location = New System.Drawing.Point(410, 128)
        Me.lblDiscountPercent.Name = "lblDiscountPercent"
        Me.lblDiscountPercent.Size = New System.Drawing.Size(80, 13)
        Me.lblDiscountPercent.TabIndex = 58
        Me.lblDiscountPercent.Text = "0.00"
        Me.lblDiscountPercent.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDiscountPercentLabel
        '
        Me.lblDiscountPercentLabel.Location = New System.Drawing.Point(410, 113)
        Me.lblDiscountPercentLabel.Name = "lblDiscountPercentLabel"
        Me.lblDiscountPercentLabel.Size = New System.Drawing.Size(80, 13)
        Me.lblDiscountPercentLabel.TabIndex = 57
        Me.lblDiscountPercentLabel.Text = "Discount %"
        Me.lblDiscountPercentLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblOvertime
        '
        Me.lblOvertime.Location = New System.Drawing.Point(196, 128)
        Me.lblOvertime.Name = "lblOvertime"
        Me.lblOvertime.Size = New System.Drawing.Size(70, 13)
        Me.lblOvertime.TabIndex = 56
        Me.lblOvertime.Text = "0.00"
        Me.lblOvertime.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblOvertimeLabel
        '
        Me.lblOvertimeLabel.Location = New System.Drawing.Point(196, 113)
        Me.lblOvertimeLabel.Name = "lblOvertimeLabel"
        Me.lblOvertimeLabel.Size = New System.Drawing.Size(70, 13)
        Me.lblOvertimeLabel.TabIndex = 55
        Me.lblOvertimeLabel.Text = "Overtime"
        Me.lblOvertimeLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblRegular
        '
        Me.lblRegular.Location = New System.Drawing.Point(123, 128)
        Me.lblRegular.Name = "lblRegular"
        Me.lblRegular.Size = New System.Drawing.Size(70, 13)
        Me.lblRegular.TabIndex = 54
        Me.lblRegular.Text = "0.00"
        Me.lblRegular.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblRegularLabel
        '
        Me.lblRegularLabel.Location = New System.Drawing.Point(123, 113)
        Me.lblRegularLabel.Name = "lblRegularLabel"
        Me.lblRegularLabel.Size = New System.Drawing.Size(70, 13)
        Me.lblRegularLabel.TabIndex = 53
        Me.lblRegularLabel.Text = "Reg Hours"
        Me.lblRegularLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tbCustomer
        '
        Me.tbCustomer.AcceptsReturn = False
        Me.tbCustomer.AcceptsTab = False
        Me.tbCustomer.AutoFillCustomerSearchType = CustSearch.CustSearchTypeEnum.CustomerLocation
        Me.tbCustomer.AutoLockNumber = False
        Me.tbCustomer.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tbCustomer.DefaultSearch = 2
        Me.tbCustomer.DisconnectedMode = False
        Me.tbCustomer.HideSelection = True
        Me.tbCustomer.Lines = New String(-1) {}
        Me.tbCustomer.Location = New System.Drawing.Point(300, 6)
        Me.tbCustomer.MaxLength = 32767
        Me.tbCustomer.Name = "tbCustomer"
        Me.tbCustomer.Number = ""
        Me.tbCustomer.ReadOnly = False
        Me.tbCustomer.SelectedText = ""
        Me.tbCustomer.SelectionLength = 0
        Me.tbCustomer.SelectionStart = 0
        Me.tbCustomer.Size = New System.Drawing.Size(236, 20)
        Me.tbCustomer.TabIndex = 1
        Me.tbCustomer.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.tbCustomer.Value = Nothing
        '
        'lblSalesRef
        '
        Me.lblSalesRef.Location = New System.Drawing.Point(337, 128)
        Me.lblSalesRef.Name = "lblSalesRef"
        Me.lblSalesRef.Size = New System.Drawing.Size(70, 13)
        Me.lblSalesRef.TabIndex = 52
        Me.lblSalesRef.Text = "RFB"
        Me.lblSalesRef.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblSalesRefLabel
        '
        Me.lblSalesRefLabel.Location = New System.Drawing.Point(337, 113)
        Me.lblSalesRefLabel.Name = "lblSalesRefLabel"
        Me.lblSalesRefLabel.Size = New System.Drawing.Size(70, 13)
        Me.lblSalesRefLabel.TabIndex = 51
        Me.lblSalesRefLabel.Text = "Sales Ref"
        Me.lblSalesRefLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblInvoiceForm
        '
        Me.lblInvoiceForm.AutoSize = True
        Me.lblInvoiceForm.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblInvoiceForm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInvoiceForm.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblInvoiceForm.Location = New System.Drawing.Point(12, 10)
        Me.lblInvoiceForm.Name = "lblInvoiceForm"
        Me.lblInvoiceForm.Size = New System.Drawing.Size(30, 13)
        Me.lblInvoiceForm.TabIndex = 50
        Me.lblInvoiceForm.Text = "Form"
        '
        'cbForm
        '
        Me.cbForm.Colors = False
        Me.cbForm.FormattingEnabled = True
        Me.cbForm.Location = New System.Drawing.Point(69, 6)
        Me.cbForm.Name = "cbForm"
        Me.cbForm.RequireListEntry = True
        Me.cbForm.Size = New System.Drawing.Size(168, 21)
        Me.cbForm.TabIndex = 0
        Me.cbForm.Value = ""
        '
        'lblDispatch
        '
        Me.lblDispatch.Location = New System.Drawing.Point(20, 128)
        Me.lblDispatch.Name = "lblDispatch"
        Me.lblDispatch.Size = New System.Drawing.Size(100, 13)
        Me.lblDispatch.TabIndex = 48
        Me.lblDispatch.Text = "502304309432039"
        Me.lblDispatch.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDispatchLabel
        '
        Me.lblDispatchLabel.Location = New System.Drawing.Point(20, 113)
        Me.lblDispatchLabel.Name = "lblDispatchLabel"
        Me.lblDispatchLabel.Size = New System.Drawing.Size(100, 13)
        Me.lblDispatchLabel.TabIndex = 47
        Me.lblDispatchLabel.Text = "Dispatch"
        Me.lblDispatchLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDept
        '
        Me.lblDept.AutoSize = True
        Me.lblDept.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblDept.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDept.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblDept.Location = New System.Drawing.Point(12, 58)
        Me.lblDept.Name = "lblDept"
        Me.lblDept.Size = New System.Drawing.Size(62, 13)
        Me.lblDept.TabIndex = 44
        Me.lblDept.Text = "Department"
        '
        'cbDepartment
        '
        Me.cbDepartment.Colors = False
        Me.cbDepartment.FormattingEnabled = True
        Me.cbDepartment.Location = New System.Drawing.Point(105, 55)
        Me.cbDepartment.Name = "cbDepartment"
        Me.cbDepartment.RequireListEntry = False
        Me.cbDepartment.Size = New System.Drawing.Size(147, 21)
        Me.cbDepartment.TabIndex = 2
        Me.cbDepartment.Value = ""
        '
        'lblAgrType
        '
        Me.lblAgrType.Location = New System.Drawing.Point(269, 128)
        Me.lblAgrType.Name = "lblAgrType"
        Me.lblAgrType.Size = New System.Drawing.Size(65, 13)
        Me.lblAgrType.TabIndex = 42
        Me.lblAgrType.Text = "Multiple"
        Me.lblAgrType.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblAgrTypeLabel
        '
        Me.lblAgrTypeLabel.Location = New System.Drawing.Point(269, 113)
        Me.lblAgrTypeLabel.Name = "lblAgrTypeLabel"
        Me.lblAgrTypeLabel.Size = New System.Drawing.Size(65, 13)
        Me.lblAgrTypeLabel.TabIndex = 41
        Me.lblAgrTypeLabel.Text = "Agr Type"
        Me.lblAgrTypeLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.SteelBlue
        Me.Panel1.Location = New System.Drawing.Point(15, 107)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(750, 3)
        Me.Panel1.TabIndex = 33
        '
        'lblAgreement
        '
        Me.lblAgreement.AutoSize = True
        Me.lblAgreement.Location = New System.Drawing.Point(266, 58)
        Me.lblAgreement.Name = "lblAgreement"
        Me.lblAgreement.Size = New System.Drawing.Size(58, 13)
        Me.lblAgreement.TabIndex = 32
        Me.lblAgreement.Text = "Agreement"
        '
        'cbAgreement
        '
        Me.cbAgreement.Colors = False
        Me.cbAgreement.FormattingEnabled = True
        Me.cbAgreement.Location = New System.Drawing.Point(359, 55)
        Me.cbAgreement.Name = "cbAgreement"
        Me.cbAgreement.RequireListEntry = False
        Me.cbAgreement.Size = New System.Drawing.Size(147, 21)
        Me.cbAgreement.TabIndex = 6
        Me.cbAgreement.Value = ""
        '
        'lblTaxCode
        '
        Me.lblTaxCode.AutoSize = True
        Me.lblTaxCode.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTaxCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxCode.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblTaxCode.Location = New System.Drawing.Point(12, 83)
        Me.lblTaxCode.Name = "lblTaxCode"
        Me.lblTaxCode.Size = New System.Drawing.Size(53, 13)
        Me.lblTaxCode.TabIndex = 30
        Me.lblTaxCode.Text = "Tax Code"
        '
        'cbTaxCode
        '
        Me.cbTaxCode.Colors = False
        Me.cbTaxCode.FormattingEnabled = True
        Me.cbTaxCode.Location = New System.Drawing.Point(105, 80)
        Me.cbTaxCode.Name = "cbTaxCode"
        Me.cbTaxCode.RequireListEntry = False
        Me.cbTaxCode.Size = New System.Drawing.Size(147, 21)
        Me.cbTaxCode.TabIndex = 3
        Me.cbTaxCode.Value = ""
        '
        'lblPriceCode
        '
        Me.lblPriceCode.AutoSize = True
        Me.lblPriceCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPriceCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriceCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriceCode.Location = New System.Drawing.Point(266, 83)
        Me.lblPriceCode.Name = "lblPriceCode"
        Me.lblPriceCode.Size = New System.Drawing.Size(59, 13)
        Me.lblPriceCode.TabIndex = 28
        Me.lblPriceCode.Text = "Price Code"
        '
        'cbPriceCode
        '
        Me.cbPriceCode.Colors = False
        Me.cbPriceCode.FormattingEnabled = True
        Me.cbPriceCode.Items.AddRange(New Object() {"A", "B", "C"})
        Me.cbPriceCode.Location = New System.Drawing.Point(359, 80)
        Me.cbPriceCode.Name = "cbPriceCode"
        Me.cbPriceCode.RequireListEntry = True
        Me.cbPriceCode.Size = New System.Drawing.Size(147, 21)
        Me.cbPriceCode.TabIndex = 7
        Me.cbPriceCode.Value = ""
        '
        'lblJob
        '
        Me.lblJob.AutoSize = True
        Me.lblJob.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblJob.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJob.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblJob.Location = New System.Drawing.Point(266, 9)
        Me.lblJob.Name = "lblJob"
        Me.lblJob.Size = New System.Drawing.Size(24, 13)
        Me.lblJob.TabIndex = 26
        Me.lblJob.Text = "Job"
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
        Me.tbJob.Location = New System.Drawing.Point(359, 6)
        Me.tbJob.MaxLength = 32767
        Me.tbJob.Name = "tbJob"
        Me.tbJob.ReadOnly = False
        Me.tbJob.RequireListEntry = False
        Me.tbJob.SelectedText = ""
        Me.tbJob.SelectionLength = 0
        Me.tbJob.SelectionStart = 0
        Me.tbJob.Size = New System.Drawing.Size(147, 20)
        Me.tbJob.TabIndex = 4
        Me.tbJob.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.tbJob.Value = Nothing
        '
        'lblSortCode
        '
        Me.lblSortCode.AutoSize = True
        Me.lblSortCode.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSortCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSortCode.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblSortCode.Location = New System.Drawing.Point(524, 58)
        Me.lblSortCode.Name = "lblSortCode"
        Me.lblSortCode.Size = New System.Drawing.Size(55, 13)
        Me.lblSortCode.TabIndex = 22
        Me.lblSortCode.Text = "Sales Sort"
        '
        'cbSortCode
        '
        Me.cbSortCode.Colors = False
        Me.cbSortCode.FormattingEnabled = True
        Me.cbSortCode.Location = New System.Drawing.Point(617, 55)
        Me.cbSortCode.Name = "cbSortCode"
        Me.cbSortCode.RequireListEntry = False
        Me.cbSortCode.Size = New System.Drawing.Size(147, 21)
        Me.cbSortCode.TabIndex = 10
        Me.cbSortCode.Value = ""
        '
        'lblPO
        '
        Me.lblPO.AutoSize = True
        Me.lblPO.Location = New System.Drawing.Point(266, 35)
        Me.lblPO.Name = "lblPO"
        Me.lblPO.Size = New System.Drawing.Size(69, 13)
        Me.lblPO.TabIndex = 20
        Me.lblPO.Text = "Customer PO"
        '
        'tbPO
        '
        Me.tbPO.Location = New System.Drawing.Point(359, 31)
        Me.tbPO.MaxLength = 20
        Me.tbPO.Name = "tbPO"
        Me.tbPO.Size = New System.Drawing.Size(147, 20)
        Me.tbPO.TabIndex = 5
        '
        'lblTerms
        '
        Me.lblTerms.AutoSize = True
        Me.lblTerms.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTerms.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTerms.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblTerms.Location = New System.Drawing.Point(524, 83)
        Me.lblTerms.Name = "lblTerms"
        Me.lblTerms.Size = New System.Drawing.Size(36, 13)
        Me.lblTerms.TabIndex = 18
        Me.lblTerms.Text = "Terms"
        '
        'cbTerms
        '
        Me.cbTerms.Colors = False
        Me.cbTerms.FormattingEnabled = True
        Me.cbTerms.Location = New System.Drawing.Point(617, 80)
        Me.cbTerms.Name = "cbTerms"
        Me.cbTerms.RequireListEntry = False
        Me.cbTerms.Size = New System.Drawing.Size(147, 21)
        Me.cbTerms.TabIndex = 11
        Me.cbTerms.Value = ""
        '
        'tbShipCSZ
        '
        Me.tbShipCSZ.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbShipCSZ.Location = New System.Drawing.Point(415, 110)
        Me.tbShipCSZ.MaxLength = 35
        Me.tbShipCSZ.Name = "tbShipCSZ"
        Me.tbShipCSZ.Size = New System.Drawing.Size(350, 13)
        Me.tbShipCSZ.TabIndex = 6
        Me.tbShipCSZ.TabStop = False
        '
        'tbShipAddr2
        '
        Me.tbShipAddr2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbShipAddr2.Location = New System.Drawing.Point(415, 95)
        Me.tbShipAddr2.MaxLength = 30
        Me.tbShipAddr2.Name = "tbShipAddr2"
        Me.tbShipAddr2.Size = New System.Drawing.Size(350, 13)
        Me.tbShipAddr2.TabIndex = 5
        Me.tbShipAddr2.TabStop = False
        '
        'tbShipAddr1
        '
        Me.tbShipAddr1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbShipAddr1.Location = New System.Drawing.Point(415, 80)
        Me.tbShipAddr1.MaxLength = 30
        Me.tbShipAddr1.Name = "tbShipAddr1"
        Me.tbShipAddr1.Size = New System.Drawing.Size(350, 13)
        Me.tbShipAddr1.TabIndex = 4
        Me.tbShipAddr1.TabStop = False
        '
        'tbShipName
        '
        Me.tbShipName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbShipName.Location = New System.Drawing.Point(415, 65)
        Me.tbShipName.MaxLength = 55
        Me.tbShipName.Name = "tbShipName"
        Me.tbShipName.Size = New System.Drawing.Size(350, 13)
        Me.tbShipName.TabIndex = 3
        Me.tbShipName.TabStop = False
        '
        'lblShipTo
        '
        Me.lblShipTo.AutoSize = True
        Me.lblShipTo.Location = New System.Drawing.Point(412, 41)
        Me.lblShipTo.Name = "lblShipTo"
        Me.lblShipTo.Size = New System.Drawing.Size(44, 13)
        Me.lblShipTo.TabIndex = 10
        Me.lblShipTo.Text = "Ship To"
        '
        'cbBillTo
        '
        Me.cbBillTo.Colors = False
        Me.cbBillTo.FormattingEnabled = True
        Me.cbBillTo.Location = New System.Drawing.Point(69, 38)
        Me.cbBillTo.Name = "cbBillTo"
        Me.cbBillTo.RequireListEntry = False
        Me.cbBillTo.Size = New System.Drawing.Size(293, 21)
        Me.cbBillTo.TabIndex = 3
        Me.cbBillTo.TabStop = False
        Me.cbBillTo.Value = ""
        '
        'lblBillTo
        '
        Me.lblBillTo.AutoSize = True
        Me.lblBillTo.Location = New System.Drawing.Point(12, 41)
        Me.lblBillTo.Name = "lblBillTo"
        Me.lblBillTo.Size = New System.Drawing.Size(36, 13)
        Me.lblBillTo.TabIndex = 7
        Me.lblBillTo.Text = "Bill To"
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Location = New System.Drawing.Point(542, 10)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(48, 13)
        Me.lblLocation.TabIndex = 6
        Me.lblLocation.Text = "Location"
        '
        'cbLocation
        '
        Me.cbLocation.Colors = False
        Me.cbLocation.FormattingEnabled = True
        Me.cbLocation.Location = New System.Drawing.Point(596, 6)
        Me.cbLocation.Name = "cbLocation"
        Me.cbLocation.RequireListEntry = False
        Me.cbLocation.Size = New System.Drawing.Size(172, 21)
        Me.cbLocation.TabIndex = 2
        Me.cbLocation.Value = ""
        '
        'lblCustomer
        '
        Me.lblCustomer.AutoSize = True
        Me.lblCustomer.Location = New System.Drawing.Point(243, 10)
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Size = New System.Drawing.Size(51, 13)
        Me.lblCustomer.TabIndex = 4
        Me.lblCustomer.Text = "Customer"
        '
        'lblInvoice
        '
        Me.lblInvoice.AutoSize = True
        Me.lblInvoice.Location = New System.Drawing.Point(12, 10)
        Me.lblInvoice.Name = "lblInvoice"
        Me.lblInvoice.Size = New System.Drawing.Size(82, 13)
        Me.lblInvoice.TabIndex = 1
        Me.lblInvoice.Text = "Invoice Number"
        '
        'ctlBillAddress
        '
        Me.ctlBillAddress.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ctlBillAddress.Location = New System.Drawing.Point(12, 65)
        Me.ctlBillAddress.Name = "ctlBillAddress"
        Me.ctlBillAddress.Size = New System.Drawing.Size(350, 58)
        Me.ctlBillAddress.TabIndex = 8
        Me.ctlBillAddress.TabStop = False
        '
        '_frmSalesInvoicing_Toolbars_Dock_Area_Left
        '
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 24)
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Left.Name = "_frmSalesInvoicing_Toolbars_Dock_Area_Left"
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 607)
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tb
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
        Me.tb.Style = CType(7, Infragistics.Win.UltraWinToolbars.ToolbarStyle)
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        PopupMenuTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        ButtonTool6.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, PopupMenuTool1, PopupMenuTool2, ButtonTool5, ButtonTool6})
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
        Appearance24.Image = CType(resources.GetObject("Appearance26.Image"), Object)
        ButtonTool7.SharedPropsInternal.AppearancesSmall.Appearance = Appearance24
        ButtonTool7.SharedPropsInternal.Caption = "Help"
        Appearance19.Image = CType(resources.GetObject("Appearance21.Image"), Object)
        ButtonTool4.SharedPropsInternal.AppearancesSmall.Appearance = Appearance19
        ButtonTool4.SharedPropsInternal.Caption = "&Save"
        ButtonTool4.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance20.Image = CType(resources.GetObject("Appearance25.Image"), Object)
        ButtonTool9.SharedPropsInternal.AppearancesSmall.Appearance = Appearance20
        ButtonTool9.SharedPropsInternal.Caption = "&Delete"
        ButtonTool9.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance21.Image = CType(resources.GetObject("Appearance23.Image"), Object)
        ButtonTool14.SharedPropsInternal.AppearancesSmall.Appearance = Appearance21
        ButtonTool14.SharedPropsInternal.Caption = "&Print"
        ButtonTool14.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance22.Image = Global.ObnoFen.My.Resources.Resources.Exit_16x16
        ButtonTool18.SharedPropsInternal.AppearancesSmall.Appearance = Appearance22
        ButtonTool18.SharedPropsInternal.Caption = "E&xit"
        ButtonTool18.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance2.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        ButtonTool16.SharedPropsInternal.AppearancesSmall.Appearance = Appearance2
        ButtonTool16.SharedPropsInternal.Caption = "&Tender"
        ButtonTool16.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance18.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ButtonTool8.SharedPropsInternal.AppearancesSmall.Appearance = Appearance18
        ButtonTool8.SharedPropsInternal.Caption = "Email"
        ButtonTool8.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance32.Image = Global.ObnoFen.My.Resources.Resources.XPBarcode
        ButtonTool20.SharedPropsInternal.AppearancesSmall.Appearance = Appearance32
        ButtonTool20.SharedPropsInternal.Caption = "Scan Items"
        ButtonTool20.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance33.Image = Global.ObnoFen.My.Resources.Resources.XP_Activity
        PopupMenuTool3.SharedPropsInternal.AppearancesSmall.Appearance = Appearance33
        PopupMenuTool3.SharedPropsInternal.Caption = "Activiti&es"
        PopupMenuTool3.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool11.InstanceProps.IsFirstInGroup = True
        ButtonTool22.InstanceProps.IsFirstInGroup = True
        ButtonTool25.InstanceProps.IsFirstInGroup = True
        ButtonTool23.InstanceProps.IsFirstInGroup = True
        ButtonTool29.InstanceProps.IsFirstInGroup = True
        PopupMenuTool3.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool28, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool15, ButtonTool17, ButtonTool19, ButtonTool22, ButtonTool24, ButtonTool21, ButtonTool25, ButtonTool26, ButtonTool23, ButtonTool27, ButtonTool30, ButtonTool29})
        Appearance34.Image = Global.ObnoFen.My.Resources.Resources.XP_Qualification
        ButtonTool31.SharedPropsInternal.AppearancesSmall.Appearance = Appearance34
        ButtonTool31.SharedPropsInternal.Caption = "Qualify Customer"
        Appearance35.Image = Global.ObnoFen.My.Resources.Resources.XP_Customer
        ButtonTool32.SharedPropsInternal.AppearancesSmall.Appearance = Appearance35
        ButtonTool32.SharedPropsInternal.Caption = "Edit Customer Information"
        Appearance36.Image = Global.ObnoFen.My.Resources.Resources.Dispatch_16x16
        ButtonTool33.SharedPropsInternal.AppearancesSmall.Appearance = Appearance36
        ButtonTool33.SharedPropsInternal.Caption = "Create/Recall Dispatch"
        Appearance37.Image = Global.ObnoFen.My.Resources.Resources.XP_Payments
        ButtonTool34.SharedPropsInternal.AppearancesSmall.Appearance = Appearance37
        ButtonTool34.SharedPropsInternal.Caption = "Enter Payments"
        Appearance38.Image = Global.ObnoFen.My.Resources.Resources.XP_Credit_Memo
        ButtonTool35.SharedPropsInternal.AppearancesSmall.Appearance = Appearance38
        ButtonTool35.SharedPropsInternal.Caption = "Create Credit Memo"
        Appearance39.Image = Global.ObnoFen.My.Resources.Resources.XP_Purchase_Order
        ButtonTool36.SharedPropsInternal.AppearancesSmall.Appearance = Appearance39
        ButtonTool36.SharedPropsInternal.Caption = "Import Purchase Order"
        ButtonTool37.SharedPropsInternal.Caption = "View Ordered Parts"
        ButtonTool38.SharedPropsInternal.Caption = "Memorize Template"
        ButtonTool39.SharedPropsInternal.Caption = "Memorize a Charge Transaction"
        ButtonTool40.SharedPropsInternal.Caption = "View Details"
        ButtonTool41.SharedPropsInternal.Caption = "Convert Quote into Invoice"
        Appearance40.Image = Global.ObnoFen.My.Resources.Resources.XPCreateBill
        PopupMenuTool4.SharedPropsInternal.AppearancesSmall.Appearance = Appearance40
        PopupMenuTool4.SharedPropsInternal.Caption = "Bill"
        PopupMenuTool4.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        PopupMenuTool4.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool42, ButtonTool43})
        ButtonTool44.SharedPropsInternal.Caption = "Load Template"
        ButtonTool45.SharedPropsInternal.Caption = "Import Items Received to a Job/Dispatch"
        ButtonTool46.SharedPropsInternal.Caption = "Progressive Bill"
        ButtonTool47.SharedPropsInternal.Caption = "Apply Credits"
        ButtonTool48.SharedPropsInternal.Caption = "Order Parts"
        Me.tb.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool7, ButtonTool4, ButtonTool9, ButtonTool14, ButtonTool18, ButtonTool16, ButtonTool8, ButtonTool20, PopupMenuTool3, ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool34, ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool40, ButtonTool41, PopupMenuTool4, ButtonTool44, ButtonTool45, ButtonTool46, ButtonTool47, ButtonTool48})
        '
        '_frmSalesInvoicing_Toolbars_Dock_Area_Right
        '
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(812, 24)
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Right.Name = "_frmSalesInvoicing_Toolbars_Dock_Area_Right"
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 607)
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Right.ToolbarsManager = Me.tb
        '
        '_frmSalesInvoicing_Toolbars_Dock_Area_Top
        '
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Top.Name = "_frmSalesInvoicing_Toolbars_Dock_Area_Top"
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(812, 24)
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tb
        '
        '_frmSalesInvoicing_Toolbars_Dock_Area_Bottom
        '
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 631)
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Bottom.Name = "_frmSalesInvoicing_Toolbars_Dock_Area_Bottom"
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(812, 0)
        Me._frmSalesInvoicing_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.tb
        '
        'tc
        '
        Me.tc.Controls.Add(Me.tabInvoice)
        Me.tc.Controls.Add(Me.tabTechs)
        Me.tc.Controls.Add(Me.tabEquipment)
        Me.tc.Controls.Add(Me.tabDocuments)
        Me.tc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tc.Location = New System.Drawing.Point(0, 330)
        Me.tc.Name = "tc"
        Me.tc.SelectedIndex = 0
        Me.tc.Size = New System.Drawing.Size(812, 301)
        Me.tc.TabIndex = 3
        '
        'tabInvoice
        '
        Me.tabInvoice.Controls.Add(Me.fgInvoice)
        Me.tabInvoice.Controls.Add(Me.pnlInvoiceFooter)
        Me.tabInvoice.Location = New System.Drawing.Point(4, 22)
        Me.tabInvoice.Name = "tabInvoice"
        Me.tabInvoice.Padding = New System.Windows.Forms.Padding(3)
        Me.tabInvoice.Size = New System.Drawing.Size(804, 275)
        Me.tabInvoice.TabIndex = 0
        Me.tabInvoice.Text = "Invoice"
        Me.tabInvoice.UseVisualStyleBackColor = True
        '
        'fgInvoice
        '
        Me.fgInvoice.AllowDelete = True
        Me.fgInvoice.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgInvoice.BorderStyle = CType(4, C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum)
        Me.fgInvoice.ColumnInfo = resources.GetString("fgInvoice.ColumnInfo")
        Me.fgInvoice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgInvoice.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.fgInvoice.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgInvoice.KeyActionTab = CType(3, C1.Win.C1FlexGrid.KeyActionEnum)
        Me.fgInvoice.Location = New System.Drawing.Point(3, 3)
        Me.fgInvoice.Name = "fgInvoice"
        Me.fgInvoice.Rows.Count = 2
        Me.fgInvoice.Rows.DefaultSize = 17
        Me.fgInvoice.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.fgInvoice.Size = New System.Drawing.Size(798, 197)
        Me.fgInvoice.StyleInfo = resources.GetString("fgInvoice.StyleInfo")
        Me.fgInvoice.TabIndex = 1
        '
        'pnlInvoiceFooter
        '
        Me.pnlInvoiceFooter.Controls.Add(Me.Panel2)
        Me.pnlInvoiceFooter.Controls.Add(Me.pnlTendered)
        Me.pnlInvoiceFooter.Controls.Add(Me.pnlMatLab)
        Me.pnlInvoiceFooter.Controls.Add(Me.pnlQuoteTotals)
        Me.pnlInvoiceFooter.Controls.Add(Me.pnlTotals)
        Me.pnlInvoiceFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlInvoiceFooter.Location = New System.Drawing.Point(3, 200)
        Me.pnlInvoiceFooter.Name = "pnlInvoiceFooter"
        Me.pnlInvoiceFooter.Size = New System.Drawing.Size(798, 72)
        Me.pnlInvoiceFooter.TabIndex = 21
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chkOnHold)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(138, 72)
        Me.Panel2.TabIndex = 3
        '
        'chkOnHold
        '
        Me.chkOnHold.AutoSize = True
        Me.chkOnHold.Location = New System.Drawing.Point(3, 6)
        Me.chkOnHold.Name = "chkOnHold"
        Me.chkOnHold.Size = New System.Drawing.Size(133, 17)
        Me.chkOnHold.TabIndex = 0
        Me.chkOnHold.Text = "Place Invoice On Hold"
        Me.chkOnHold.UseVisualStyleBackColor = True
        '
        'pnlTendered
        '
        Me.pnlTendered.Controls.Add(Me.lblCredits)
        Me.pnlTendered.Controls.Add(Me.lblCreditsLabel)
        Me.pnlTendered.Controls.Add(Me.lblTendered)
        Me.pnlTendered.Controls.Add(Me.lblTenderedLabel)
        Me.pnlTendered.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlTendered.Location = New System.Drawing.Point(138, 0)
        Me.pnlTendered.Name = "pnlTendered"
        Me.pnlTendered.Size = New System.Drawing.Size(160, 72)
        Me.pnlTendered.TabIndex = 4
        '
        'lblCredits
        '
        Me.lblCredits.Location = New System.Drawing.Point(88, 22)
        Me.lblCredits.Name = "lblCredits"
        Me.lblCredits.Size = New System.Drawing.Size(55, 14)
        Me.lblCredits.TabIndex = 7
        Me.lblCredits.Text = "0.00"
        Me.lblCredits.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCreditsLabel
        '
        Me.lblCreditsLabel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCreditsLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreditsLabel.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblCreditsLabel.Location = New System.Drawing.Point(3, 22)
        Me.lblCreditsLabel.Name = "lblCreditsLabel"
        Me.lblCreditsLabel.Size = New System.Drawing.Size(80, 14)
        Me.lblCreditsLabel.TabIndex = 6
        Me.lblCreditsLabel.Text = "Applied Credits"
        '
        'lblTendered
        '
        Me.lblTendered.Location = New System.Drawing.Point(88, 7)
        Me.lblTendered.Name = "lblTendered"
        Me.lblTendered.Size = New System.Drawing.Size(55, 14)
        Me.lblTendered.TabIndex = 5
        Me.lblTendered.Text = "0.00"
        Me.lblTendered.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTenderedLabel
        '
        Me.lblTenderedLabel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTenderedLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTenderedLabel.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblTenderedLabel.Location = New System.Drawing.Point(3, 7)
        Me.lblTenderedLabel.Name = "lblTenderedLabel"
        Me.lblTenderedLabel.Size = New System.Drawing.Size(80, 14)
        Me.lblTenderedLabel.TabIndex = 4
        Me.lblTenderedLabel.Text = "Tendered"
        '
        'pnlMatLab
        '
        Me.pnlMatLab.Controls.Add(Me.lblGrossProfit)
        Me.pnlMatLab.Controls.Add(Me.lblLaborCost)
        Me.pnlMatLab.Controls.Add(Me.lblGrossProfitLabel)
        Me.pnlMatLab.Controls.Add(Me.lblLaborCostLabel)
        Me.pnlMatLab.Controls.Add(Me.lblOtherCost)
        Me.pnlMatLab.Controls.Add(Me.lblMatCost)
        Me.pnlMatLab.Controls.Add(Me.lblOtherCostLabel)
        Me.pnlMatLab.Controls.Add(Me.lblMatCostLabel)
        Me.pnlMatLab.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlMatLab.Location = New System.Drawing.Point(298, 0)
        Me.pnlMatLab.Name = "pnlMatLab"
        Me.pnlMatLab.Size = New System.Drawing.Size(160, 72)
        Me.pnlMatLab.TabIndex = 2
        '
        'lblGrossProfit
        '
        Me.lblGrossProfit.Location = New System.Drawing.Point(88, 52)
        Me.lblGrossProfit.Name = "lblGrossProfit"
        Me.lblGrossProfit.Size = New System.Drawing.Size(55, 14)
        Me.lblGrossProfit.TabIndex = 7
        Me.lblGrossProfit.Text = "0.00"
        Me.lblGrossProfit.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLaborCost
        '
        Me.lblLaborCost.Location = New System.Drawing.Point(88, 22)
        Me.lblLaborCost.Name = "lblLaborCost"
        Me.lblLaborCost.Size = New System.Drawing.Size(55, 14)
        Me.lblLaborCost.TabIndex = 7
        Me.lblLaborCost.Text = "0.00"
        Me.lblLaborCost.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblGrossProfitLabel
        '
        Me.lblGrossProfitLabel.Location = New System.Drawing.Point(3, 52)
        Me.lblGrossProfitLabel.Name = "lblGrossProfitLabel"
        Me.lblGrossProfitLabel.Size = New System.Drawing.Size(73, 14)
        Me.lblGrossProfitLabel.TabIndex = 6
        Me.lblGrossProfitLabel.Text = "Gross Profit"
        '
        'lblLaborCostLabel
        '
        Me.lblLaborCostLabel.Location = New System.Drawing.Point(3, 22)
        Me.lblLaborCostLabel.Name = "lblLaborCostLabel"
        Me.lblLaborCostLabel.Size = New System.Drawing.Size(73, 14)
        Me.lblLaborCostLabel.TabIndex = 6
        Me.lblLaborCostLabel.Text = "Labor Cost"
        '
        'lblOtherCost
        '
        Me.lblOtherCost.Location = New System.Drawing.Point(88, 37)
        Me.lblOtherCost.Name = "lblOtherCost"
        Me.lblOtherCost.Size = New System.Drawing.Size(55, 14)
        Me.lblOtherCost.TabIndex = 5
        Me.lblOtherCost.Text = "0.00"
        Me.lblOtherCost.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMatCost
        '
        Me.lblMatCost.Location = New System.Drawing.Point(88, 7)
        Me.lblMatCost.Name = "lblMatCost"
        Me.lblMatCost.Size = New System.Drawing.Size(55, 14)
        Me.lblMatCost.TabIndex = 5
        Me.lblMatCost.Text = "0.00"
        Me.lblMatCost.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblOtherCostLabel
        '
        Me.lblOtherCostLabel.Location = New System.Drawing.Point(3, 37)
        Me.lblOtherCostLabel.Name = "lblOtherCostLabel"
        Me.lblOtherCostLabel.Size = New System.Drawing.Size(73, 14)
        Me.lblOtherCostLabel.TabIndex = 4
        Me.lblOtherCostLabel.Text = "Other Cost"
        '
        'lblMatCostLabel
        '
        Me.lblMatCostLabel.Location = New System.Drawing.Point(3, 7)
        Me.lblMatCostLabel.Name = "lblMatCostLabel"
        Me.lblMatCostLabel.Size = New System.Drawing.Size(73, 14)
        Me.lblMatCostLabel.TabIndex = 4
        Me.lblMatCostLabel.Text = "Material Cost"
        '
        'pnlQuoteTotals
        '
        Me.pnlQuoteTotals.Controls.Add(Me.lblPercent)
        Me.pnlQuoteTotals.Controls.Add(Me.lblPercentLabel)
        Me.pnlQuoteTotals.Controls.Add(Me.lblPriorInvoiced)
        Me.pnlQuoteTotals.Controls.Add(Me.lblPriorInvoicedLabel)
        Me.pnlQuoteTotals.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlQuoteTotals.Location = New System.Drawing.Point(458, 0)
        Me.pnlQuoteTotals.Name = "pnlQuoteTotals"
        Me.pnlQuoteTotals.Size = New System.Drawing.Size(160, 72)
        Me.pnlQuoteTotals.TabIndex = 1
        '
        'lblPercent
        '
        Me.lblPercent.Location = New System.Drawing.Point(88, 22)
        Me.lblPercent.Name = "lblPercent"
        Me.lblPercent.Size = New System.Drawing.Size(55, 14)
        Me.lblPercent.TabIndex = 7
        Me.lblPercent.Text = "0.00"
        Me.lblPercent.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPercentLabel
        '
        Me.lblPercentLabel.Location = New System.Drawing.Point(3, 22)
        Me.lblPercentLabel.Name = "lblPercentLabel"
        Me.lblPercentLabel.Size = New System.Drawing.Size(73, 14)
        Me.lblPercentLabel.TabIndex = 6
        Me.lblPercentLabel.Text = "Percent"
        '
        'lblPriorInvoiced
        '
        Me.lblPriorInvoiced.Location = New System.Drawing.Point(88, 7)
        Me.lblPriorInvoiced.Name = "lblPriorInvoiced"
        Me.lblPriorInvoiced.Size = New System.Drawing.Size(55, 14)
        Me.lblPriorInvoiced.TabIndex = 5
        Me.lblPriorInvoiced.Text = "99,999.00"
        Me.lblPriorInvoiced.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPriorInvoicedLabel
        '
        Me.lblPriorInvoicedLabel.Location = New System.Drawing.Point(3, 7)
        Me.lblPriorInvoicedLabel.Name = "lblPriorInvoicedLabel"
        Me.lblPriorInvoicedLabel.Size = New System.Drawing.Size(73, 14)
        Me.lblPriorInvoicedLabel.TabIndex = 4
        Me.lblPriorInvoicedLabel.Text = "Prior Invoiced"
        '
        'pnlTotals
        '
        Me.pnlTotals.Controls.Add(Me.lblBalanceDue)
        Me.pnlTotals.Controls.Add(Me.Label4)
        Me.pnlTotals.Controls.Add(Me.lblPaymentsApplied)
        Me.pnlTotals.Controls.Add(Me.Label2)
        Me.pnlTotals.Controls.Add(Me.lblTotal)
        Me.pnlTotals.Controls.Add(Me.lblTotalLabel)
        Me.pnlTotals.Controls.Add(Me.lblTax)
        Me.pnlTotals.Controls.Add(Me.lblTaxLabel)
        Me.pnlTotals.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlTotals.Location = New System.Drawing.Point(618, 0)
        Me.pnlTotals.Name = "pnlTotals"
        Me.pnlTotals.Size = New System.Drawing.Size(180, 72)
        Me.pnlTotals.TabIndex = 0
        '
        'lblBalanceDue
        '
        Me.lblBalanceDue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBalanceDue.Location = New System.Drawing.Point(108, 52)
        Me.lblBalanceDue.Name = "lblBalanceDue"
        Me.lblBalanceDue.Size = New System.Drawing.Size(70, 14)
        Me.lblBalanceDue.TabIndex = 7
        Me.lblBalanceDue.Text = "0.00"
        Me.lblBalanceDue.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Balance Due"
        '
        'lblPaymentsApplied
        '
        Me.lblPaymentsApplied.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPaymentsApplied.Location = New System.Drawing.Point(108, 37)
        Me.lblPaymentsApplied.Name = "lblPaymentsApplied"
        Me.lblPaymentsApplied.Size = New System.Drawing.Size(70, 14)
        Me.lblPaymentsApplied.TabIndex = 5
        Me.lblPaymentsApplied.Text = "0.00"
        Me.lblPaymentsApplied.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Payments Applied"
        '
        'lblTotal
        '
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.Location = New System.Drawing.Point(108, 22)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(70, 14)
        Me.lblTotal.TabIndex = 3
        Me.lblTotal.Text = "0.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalLabel
        '
        Me.lblTotalLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalLabel.Location = New System.Drawing.Point(6, 22)
        Me.lblTotalLabel.Name = "lblTotalLabel"
        Me.lblTotalLabel.Size = New System.Drawing.Size(45, 14)
        Me.lblTotalLabel.TabIndex = 2
        Me.lblTotalLabel.Text = "Total"
        '
        'lblTax
        '
        Me.lblTax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTax.Location = New System.Drawing.Point(108, 7)
        Me.lblTax.Name = "lblTax"
        Me.lblTax.Size = New System.Drawing.Size(70, 14)
        Me.lblTax.TabIndex = 1
        Me.lblTax.Text = "0.00"
        Me.lblTax.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTaxLabel
        '
        Me.lblTaxLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxLabel.Location = New System.Drawing.Point(6, 7)
        Me.lblTaxLabel.Name = "lblTaxLabel"
        Me.lblTaxLabel.Size = New System.Drawing.Size(45, 14)
        Me.lblTaxLabel.TabIndex = 0
        Me.lblTaxLabel.Text = "Tax"
        '
        'tabTechs
        '
        Me.tabTechs.Controls.Add(Me.ctlTechs)
        Me.tabTechs.Location = New System.Drawing.Point(4, 22)
        Me.tabTechs.Name = "tabTechs"
        Me.tabTechs.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTechs.Size = New System.Drawing.Size(804, 275)
        Me.tabTechs.TabIndex = 1
        Me.tabTechs.Text = "Technicians"
        Me.tabTechs.UseVisualStyleBackColor = True
        '
        'ctlTechs
        '
        Me.ctlTechs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlTechs.Location = New System.Drawing.Point(3, 3)
        Me.ctlTechs.LogonName = ""
        Me.ctlTechs.Name = "ctlTechs"
        Me.ctlTechs.SalesEmpObject = Nothing
        Me.ctlTechs.Size = New System.Drawing.Size(798, 269)
        Me.ctlTechs.TabIndex = 0
        '
        'tabEquipment
        '
        Me.tabEquipment.Controls.Add(Me.ctlEquipmentGrid)
        Me.tabEquipment.Location = New System.Drawing.Point(4, 22)
        Me.tabEquipment.Name = "tabEquipment"
        Me.tabEquipment.Size = New System.Drawing.Size(804, 275)
        Me.tabEquipment.TabIndex = 2
        Me.tabEquipment.Text = "Equipment"
        Me.tabEquipment.UseVisualStyleBackColor = True
        '
        'ctlEquipmentGrid
        '
        Me.ctlEquipmentGrid.ContextMenuEnabled = True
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
        Me.ctlEquipmentGrid.Size = New System.Drawing.Size(804, 275)
        Me.ctlEquipmentGrid.TabIndex = 0
        Me.ctlEquipmentGrid.ToolbarVisible = True
        '
        'tabDocuments
        '
        Me.tabDocuments.Controls.Add(Me.ctlAttachedDocuments)
        Me.tabDocuments.Location = New System.Drawing.Point(4, 22)
        Me.tabDocuments.Name = "tabDocuments"
        Me.tabDocuments.Size = New System.Drawing.Size(804, 275)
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
        Me.ctlAttachedDocuments.Size = New System.Drawing.Size(804, 275)
        Me.ctlAttachedDocuments.Source = ObnoFen.ctlAttachedDocuments.AttachedSource.Invoice
        Me.ctlAttachedDocuments.SourceText = ""
        Me.ctlAttachedDocuments.TabIndex = 0
        Me.ctlAttachedDocuments.User = ""
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.lblInvoiceForm)
        Me.pnlHeader.Controls.Add(Me.ctlBillAddress)
        Me.pnlHeader.Controls.Add(Me.lblCustomer)
        Me.pnlHeader.Controls.Add(Me.cbLocation)
        Me.pnlHeader.Controls.Add(Me.lblLocation)
        Me.pnlHeader.Controls.Add(Me.lblBillTo)
        Me.pnlHeader.Controls.Add(Me.cbBillTo)
        Me.pnlHeader.Controls.Add(Me.lblShipTo)
        Me.pnlHeader.Controls.Add(Me.tbShipName)
        Me.pnlHeader.Controls.Add(Me.tbShipAddr1)
        Me.pnlHeader.Controls.Add(Me.tbShipAddr2)
        Me.pnlHeader.Controls.Add(Me.tbShipCSZ)
        Me.pnlHeader.Controls.Add(Me.cbForm)
        Me.pnlHeader.Controls.Add(Me.tbCustomer)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 24)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(812, 134)
        Me.pnlHeader.TabIndex = 0
        '
        'pnlFields
        '
        Me.pnlFields.Controls.Add(Me.txtInvoice)
        Me.pnlFields.Controls.Add(Me.lblInvoice)
        Me.pnlFields.Controls.Add(Me.ctlBalances)
        Me.pnlFields.Controls.Add(Me.cbTerms)
        Me.pnlFields.Controls.Add(Me.lblSalesPerson)
        Me.pnlFields.Controls.Add(Me.lblTerms)
        Me.pnlFields.Controls.Add(Me.cbSalesPerson)
        Me.pnlFields.Controls.Add(Me.tbPO)
        Me.pnlFields.Controls.Add(Me.lblClerk)
        Me.pnlFields.Controls.Add(Me.lblPO)
        Me.pnlFields.Controls.Add(Me.cbClerk)
        Me.pnlFields.Controls.Add(Me.cbSortCode)
        Me.pnlFields.Controls.Add(Me.lblDate)
        Me.pnlFields.Controls.Add(Me.lblSortCode)
        Me.pnlFields.Controls.Add(Me.dteDate)
        Me.pnlFields.Controls.Add(Me.tbJob)
        Me.pnlFields.Controls.Add(Me.lblDiscountPercent)
        Me.pnlFields.Controls.Add(Me.lblJob)
        Me.pnlFields.Controls.Add(Me.lblDiscountPercentLabel)
        Me.pnlFields.Controls.Add(Me.cbPriceCode)
        Me.pnlFields.Controls.Add(Me.lblOvertime)
        Me.pnlFields.Controls.Add(Me.lblPriceCode)
        Me.pnlFields.Controls.Add(Me.lblOvertimeLabel)
        Me.pnlFields.Controls.Add(Me.cbTaxCode)
        Me.pnlFields.Controls.Add(Me.lblRegular)
        Me.pnlFields.Controls.Add(Me.lblTaxCode)
        Me.pnlFields.Controls.Add(Me.lblRegularLabel)
        Me.pnlFields.Controls.Add(Me.cbAgreement)
        Me.pnlFields.Controls.Add(Me.lblSalesRef)
        Me.pnlFields.Controls.Add(Me.lblAgreement)
        Me.pnlFields.Controls.Add(Me.lblSalesRefLabel)
        Me.pnlFields.Controls.Add(Me.Panel1)
        Me.pnlFields.Controls.Add(Me.lblDispatch)
        Me.pnlFields.Controls.Add(Me.lblAgrTypeLabel)
        Me.pnlFields.Controls.Add(Me.lblDispatchLabel)
        Me.pnlFields.Controls.Add(Me.lblAgrType)
        Me.pnlFields.Controls.Add(Me.lblDept)
        Me.pnlFields.Controls.Add(Me.cbDepartment)
        Me.pnlFields.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFields.Location = New System.Drawing.Point(0, 183)
        Me.pnlFields.Name = "pnlFields"
        Me.pnlFields.Size = New System.Drawing.Size(812, 147)
        Me.pnlFields.TabIndex = 2
        '
        'txtInvoice
        '
        Me.txtInvoice.Location = New System.Drawing.Point(105, 7)
        Me.txtInvoice.MaxLength = 10
        Me.txtInvoice.Name = "txtInvoice"
        Me.txtInvoice.Size = New System.Drawing.Size(146, 20)
        Me.txtInvoice.TabIndex = 0
        '
        'pnlQuote
        '
        Me.pnlQuote.Controls.Add(Me.cbReasonLost)
        Me.pnlQuote.Controls.Add(Me.cbStatus)
        Me.pnlQuote.Controls.Add(Me.lblStatus)
        Me.pnlQuote.Controls.Add(Me.lblReasonLost)
        Me.pnlQuote.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlQuote.Location = New System.Drawing.Point(0, 158)
        Me.pnlQuote.Name = "pnlQuote"
        Me.pnlQuote.Size = New System.Drawing.Size(812, 25)
        Me.pnlQuote.TabIndex = 1
        Me.pnlQuote.Visible = False
        '
        'cbReasonLost
        '
        Me.cbReasonLost.Colors = False
        Me.cbReasonLost.FormattingEnabled = True
        Me.cbReasonLost.Items.AddRange(New Object() {"A", "B", "C"})
        Me.cbReasonLost.Location = New System.Drawing.Point(359, 2)
        Me.cbReasonLost.Name = "cbReasonLost"
        Me.cbReasonLost.RequireListEntry = True
        Me.cbReasonLost.Size = New System.Drawing.Size(147, 21)
        Me.cbReasonLost.TabIndex = 1
        Me.cbReasonLost.Value = ""
        '
        'cbStatus
        '
        Me.cbStatus.Colors = False
        Me.cbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbStatus.FormattingEnabled = True
        Me.cbStatus.Items.AddRange(New Object() {"A", "B", "C"})
        Me.cbStatus.Location = New System.Drawing.Point(104, 2)
        Me.cbStatus.Name = "cbStatus"
        Me.cbStatus.RequireListEntry = True
        Me.cbStatus.Size = New System.Drawing.Size(147, 21)
        Me.cbStatus.TabIndex = 0
        Me.cbStatus.Value = ""
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatus.Location = New System.Drawing.Point(11, 5)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(37, 13)
        Me.lblStatus.TabIndex = 30
        Me.lblStatus.Text = "Status"
        '
        'lblReasonLost
        '
        Me.lblReasonLost.AutoSize = True
        Me.lblReasonLost.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblReasonLost.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReasonLost.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblReasonLost.Location = New System.Drawing.Point(266, 5)
        Me.lblReasonLost.Name = "lblReasonLost"
        Me.lblReasonLost.Size = New System.Drawing.Size(90, 13)
        Me.lblReasonLost.TabIndex = 32
        Me.lblReasonLost.Text = "Reason Rejected"
        '
        'Activities
        '
        Me.Activities.Toolbar = Me.tb
        '
        'frmSalesInvoicing
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(812, 631)
        Me.Controls.Add(Me.tc)
        Me.Controls.Add(Me.pnlFields)
        Me.Controls.Add(Me.pnlQuote)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me._frmSalesInvoicing_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmSalesInvoicing_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmSalesInvoicing_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmSalesInvoicing_Toolbars_Dock_Area_Bottom)
        Me.Name = "frmSalesInvoicing"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        CType(Me.dteDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tc.ResumeLayout(False)
        Me.tabInvoice.ResumeLayout(False)
        CType(Me.fgInvoice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlInvoiceFooter.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlTendered.ResumeLayout(False)
        Me.pnlMatLab.ResumeLayout(False)
        Me.pnlQuoteTotals.ResumeLayout(False)
        Me.pnlTotals.ResumeLayout(False)
        Me.pnlTotals.PerformLayout()
        Me.tabTechs.ResumeLayout(False)
        Me.tabEquipment.ResumeLayout(False)
        Me.tabDocuments.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.pnlFields.ResumeLayout(False)
        Me.pnlFields.PerformLayout()
        Me.pnlQuote.ResumeLayout(False)
        Me.pnlQuote.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
