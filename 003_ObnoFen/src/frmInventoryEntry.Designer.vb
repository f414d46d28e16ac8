Partial Class frmInventoryEntry
    Inherits clsFormBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInventoryEntry))
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Transparent")
        Dim OptionSet2 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Draw Tool")
        Dim UltraToolbar5 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Clear")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Clear")
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim OptionSet3 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Transparent")
        Dim OptionSet4 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Draw Tool")
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim LabelTool1 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("Labor Hours")
        Dim TextBoxTool1 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("LaborHours")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Calculate Flat Rate Prices")
        Dim LabelTool2 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("Labor Hours")
        Dim TextBoxTool2 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("LaborHours")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Calculate Flat Rate Prices")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim OptionSet5 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Draw Tool")
        Dim OptionSet6 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Transparent")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save and Add New")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Recalc")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Recalc")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save and Add New")
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.frmInventoryEntry_Fill_Panel = New System.Windows.Forms.Panel
        Me.tabInvenEntry = New System.Windows.Forms.TabControl
        Me.tpGeneral = New System.Windows.Forms.TabPage
        Me.chkCaculateCommissions = New System.Windows.Forms.CheckBox
        Me.tbSpiffValue = New ObnoFen.ctlFloatingText
        Me.lblSpiffValue = New System.Windows.Forms.Label
        Me.lblSpiffMethod = New System.Windows.Forms.Label
        Me.cbSpiffMethod = New ObnoFen.ctlAutoFillCombo
        Me.cbCostAccount = New ObnoFen.ctlADOFillCombo
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtResaleUnits = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.cbInventoryAccount = New ObnoFen.ctlADOFillCombo
        Me.Label16 = New System.Windows.Forms.Label
        Me.cbPriceBook = New ObnoFen.ctlADOFillCombo
        Me.linkPriceBook = New System.Windows.Forms.Label
        Me.txtBuySellRatio = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.cbIncomeAccount = New ObnoFen.ctlADOFillCombo
        Me.Label14 = New System.Windows.Forms.Label
        Me.cbHistoryCode = New ObnoFen.ctlADOFillCombo
        Me.txtPriceC = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtBasePrice = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.linkHistoryCode = New System.Windows.Forms.Label
        Me.txtPriceB = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtAverageCost = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cbPostToHistory = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtPriceA = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtLastPurchase = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cbPostToEquip = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cbMarkupCode = New ObnoFen.ctlADOFillCombo
        Me.linkMarkupCode = New System.Windows.Forms.Label
        Me.txtCostUnits = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cbSubCategory = New ObnoFen.ctlADOFillCombo
        Me.Label4 = New System.Windows.Forms.Label
        Me.cbCategory = New ObnoFen.ctlADOFillCombo
        Me.linkCategory = New System.Windows.Forms.Label
        Me.tpManufacturer = New System.Windows.Forms.TabPage
        Me.txtWarranty = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtModel = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.cbType = New ObnoFen.ctlADOFillCombo
        Me.cbManufacturer = New ObnoFen.ctlADOFillCombo
        Me.tpQuanLoc = New System.Windows.Forms.TabPage
        Me.fgQuanLoc = New C1.Win.C1FlexGrid.C1FlexGrid
        Me._tpQuanLoc_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.tbQuanLoc = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._tpQuanLoc_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._tpQuanLoc_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._tpQuanLoc_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.tpAssembly = New System.Windows.Forms.TabPage
        Me.fgAssembly = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.tpFlatRate = New System.Windows.Forms.TabPage
        Me.tpFlatRate_Fill_Panel = New System.Windows.Forms.Panel
        Me.fgFlatRate = New C1.Win.C1FlexGrid.C1FlexGrid
        Me._tpFlatRate_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.tbFlatRate = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._tpFlatRate_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._tpFlatRate_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._tpFlatRate_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.tpNotes = New System.Windows.Forms.TabPage
        Me.txtNotes = New ObnoFen.SpellCheckNotes
        Me.tpQuanInStock = New System.Windows.Forms.TabPage
        Me.fgQuantityInStock = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.tpAlternateParts = New System.Windows.Forms.TabPage
        Me.tpAlternateParts_Fill_Panel = New System.Windows.Forms.Panel
        Me.ctlAltParts = New ObnoFen.AlternateParts
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.tbPartNumber = New System.Windows.Forms.TextBox
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkInactive = New System.Windows.Forms.CheckBox
        Me.cbPartType = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me._frmInventoryEntry_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.tb = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmInventoryEntry_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmInventoryEntry_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmInventoryEntry_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.frmInventoryEntry_Fill_Panel.SuspendLayout()
        Me.tabInvenEntry.SuspendLayout()
        Me.tpGeneral.SuspendLayout()
        Me.tpManufacturer.SuspendLayout()
        Me.tpQuanLoc.SuspendLayout()
        CType(Me.fgQuanLoc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbQuanLoc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAssembly.SuspendLayout()
        CType(Me.fgAssembly, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpFlatRate.SuspendLayout()
        Me.tpFlatRate_Fill_Panel.SuspendLayout()
        CType(Me.fgFlatRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbFlatRate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpNotes.SuspendLayout()
        Me.tpQuanInStock.SuspendLayout()
        CType(Me.fgQuantityInStock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAlternateParts.SuspendLayout()
        Me.tpAlternateParts_Fill_Panel.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.tb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frmInventoryEntry_Fill_Panel
        '
        Me.frmInventoryEntry_Fill_Panel.Controls.Add(Me.tabInvenEntry)
        Me.frmInventoryEntry_Fill_Panel.Controls.Add(Me.Panel1)
        Me.frmInventoryEntry_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmInventoryEntry_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmInventoryEntry_Fill_Panel.Location = New System.Drawing.Point(0, 49)
        Me.frmInventoryEntry_Fill_Panel.Name = "frmInventoryEntry_Fill_Panel"
        Me.frmInventoryEntry_Fill_Panel.Size = New System.Drawing.Size(774, 419)
        Me.frmInventoryEntry_Fill_Panel.TabIndex = 0
        '
        'tabInvenEntry
        '
        Me.tabInvenEntry.Controls.Add(Me.tpGeneral)
        Me.tabInvenEntry.Controls.Add(Me.tpManufacturer)
        Me.tabInvenEntry.Controls.Add(Me.tpQuanLoc)
        Me.tabInvenEntry.Controls.Add(Me.tpAssembly)
        Me.tabInvenEntry.Controls.Add(Me.tpFlatRate)
        Me.tabInvenEntry.Controls.Add(Me.tpNotes)
        Me.tabInvenEntry.Controls.Add(Me.tpQuanInStock)
        Me.tabInvenEntry.Controls.Add(Me.tpAlternateParts)
        Me.tabInvenEntry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabInvenEntry.Location = New System.Drawing.Point(0, 101)
        Me.tabInvenEntry.Name = "tabInvenEntry"
        Me.tabInvenEntry.SelectedIndex = 0
        Me.tabInvenEntry.Size = New System.Drawing.Size(774, 318)
        Me.tabInvenEntry.TabIndex = 1
        '
        'tpGeneral
        '
        Me.tpGeneral.Controls.Add(Me.chkCaculateCommissions)
        Me.tpGeneral.Controls.Add(Me.tbSpiffValue)
        Me.tpGeneral.Controls.Add(Me.lblSpiffValue)
        Me.tpGeneral.Controls.Add(Me.lblSpiffMethod)
        Me.tpGeneral.Controls.Add(Me.cbSpiffMethod)
        Me.tpGeneral.Controls.Add(Me.cbCostAccount)
        Me.tpGeneral.Controls.Add(Me.Label18)
        Me.tpGeneral.Controls.Add(Me.txtResaleUnits)
        Me.tpGeneral.Controls.Add(Me.Label17)
        Me.tpGeneral.Controls.Add(Me.cbInventoryAccount)
        Me.tpGeneral.Controls.Add(Me.Label16)
        Me.tpGeneral.Controls.Add(Me.cbPriceBook)
        Me.tpGeneral.Controls.Add(Me.linkPriceBook)
        Me.tpGeneral.Controls.Add(Me.txtBuySellRatio)
        Me.tpGeneral.Controls.Add(Me.Label15)
        Me.tpGeneral.Controls.Add(Me.cbIncomeAccount)
        Me.tpGeneral.Controls.Add(Me.Label14)
        Me.tpGeneral.Controls.Add(Me.cbHistoryCode)
        Me.tpGeneral.Controls.Add(Me.txtPriceC)
        Me.tpGeneral.Controls.Add(Me.Label13)
        Me.tpGeneral.Controls.Add(Me.txtBasePrice)
        Me.tpGeneral.Controls.Add(Me.Label12)
        Me.tpGeneral.Controls.Add(Me.linkHistoryCode)
        Me.tpGeneral.Controls.Add(Me.txtPriceB)
        Me.tpGeneral.Controls.Add(Me.Label11)
        Me.tpGeneral.Controls.Add(Me.txtAverageCost)
        Me.tpGeneral.Controls.Add(Me.Label10)
        Me.tpGeneral.Controls.Add(Me.cbPostToHistory)
        Me.tpGeneral.Controls.Add(Me.Label9)
        Me.tpGeneral.Controls.Add(Me.txtPriceA)
        Me.tpGeneral.Controls.Add(Me.Label8)
        Me.tpGeneral.Controls.Add(Me.txtLastPurchase)
        Me.tpGeneral.Controls.Add(Me.Label7)
        Me.tpGeneral.Controls.Add(Me.cbPostToEquip)
        Me.tpGeneral.Controls.Add(Me.Label6)
        Me.tpGeneral.Controls.Add(Me.cbMarkupCode)
        Me.tpGeneral.Controls.Add(Me.linkMarkupCode)
        Me.tpGeneral.Controls.Add(Me.txtCostUnits)
        Me.tpGeneral.Controls.Add(Me.Label5)
        Me.tpGeneral.Controls.Add(Me.cbSubCategory)
        Me.tpGeneral.Controls.Add(Me.Label4)
        Me.tpGeneral.Controls.Add(Me.cbCategory)
        Me.tpGeneral.Controls.Add(Me.linkCategory)
        Me.tpGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tpGeneral.Name = "tpGeneral"
        Me.tpGeneral.Size = New System.Drawing.Size(766, 292)
        Me.tpGeneral.TabIndex = 6
        Me.tpGeneral.Text = "General"
        Me.tpGeneral.UseVisualStyleBackColor = True
        '
        'chkCaculateCommissions
        '
        Me.chkCaculateCommissions.AutoSize = True
        Me.chkCaculateCommissions.Location = New System.Drawing.Point(100, 248)
        Me.chkCaculateCommissions.Name = "chkCaculateCommissions"
        Me.chkCaculateCommissions.Size = New System.Drawing.Size(133, 17)
        Me.chkCaculateCommissions.TabIndex = 19
        Me.chkCaculateCommissions.Text = "Calculate Commissions"
        Me.chkCaculateCommissions.UseVisualStyleBackColor = True
        '
        'tbSpiffValue
        '
        Me.tbSpiffValue.Digits = 2
        Me.tbSpiffValue.FormatString = ""
        Me.tbSpiffValue.Location = New System.Drawing.Point(100, 222)
        Me.tbSpiffValue.Name = "tbSpiffValue"
        Me.tbSpiffValue.Size = New System.Drawing.Size(146, 20)
        Me.tbSpiffValue.TabIndex = 18
        Me.tbSpiffValue.Text = "0.00"
        Me.tbSpiffValue.Value = 0
        '
        'lblSpiffValue
        '
        Me.lblSpiffValue.Location = New System.Drawing.Point(1, 225)
        Me.lblSpiffValue.Name = "lblSpiffValue"
        Me.lblSpiffValue.Size = New System.Drawing.Size(89, 15)
        Me.lblSpiffValue.TabIndex = 41
        Me.lblSpiffValue.Text = "Spiff Value"
        '
        'lblSpiffMethod
        '
        Me.lblSpiffMethod.Location = New System.Drawing.Point(1, 198)
        Me.lblSpiffMethod.Name = "lblSpiffMethod"
        Me.lblSpiffMethod.Size = New System.Drawing.Size(89, 15)
        Me.lblSpiffMethod.TabIndex = 40
        Me.lblSpiffMethod.Text = "Spiff Method"
        '
        'cbSpiffMethod
        '
        Me.cbSpiffMethod.Colors = False
        Me.cbSpiffMethod.FormattingEnabled = True
        Me.cbSpiffMethod.Location = New System.Drawing.Point(100, 195)
        Me.cbSpiffMethod.Name = "cbSpiffMethod"
        Me.cbSpiffMethod.RequireListEntry = True
        Me.cbSpiffMethod.Size = New System.Drawing.Size(146, 21)
        Me.cbSpiffMethod.TabIndex = 17
        Me.cbSpiffMethod.Value = ""
        '
        'cbCostAccount
        '
        Me.cbCostAccount.Colors = False
        Me.cbCostAccount.FormattingEnabled = True
        Me.cbCostAccount.Location = New System.Drawing.Point(596, 171)
        Me.cbCostAccount.Name = "cbCostAccount"
        Me.cbCostAccount.RequireListEntry = False
        Me.cbCostAccount.Size = New System.Drawing.Size(162, 21)
        Me.cbCostAccount.TabIndex = 40
        Me.cbCostAccount.Value = ""
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(503, 173)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(96, 21)
        Me.Label18.TabIndex = 39
        Me.Label18.Text = "Cost Account"
        '
        'txtResaleUnits
        '
        Me.txtResaleUnits.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtResaleUnits.Location = New System.Drawing.Point(100, 169)
        Me.txtResaleUnits.MaxLength = 2
        Me.txtResaleUnits.Name = "txtResaleUnits"
        Me.txtResaleUnits.Size = New System.Drawing.Size(146, 20)
        Me.txtResaleUnits.TabIndex = 16
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(1, 171)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(89, 15)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "Resale Units"
        '
        'cbInventoryAccount
        '
        Me.cbInventoryAccount.Colors = False
        Me.cbInventoryAccount.FormattingEnabled = True
        Me.cbInventoryAccount.Location = New System.Drawing.Point(596, 144)
        Me.cbInventoryAccount.Name = "cbInventoryAccount"
        Me.cbInventoryAccount.RequireListEntry = False
        Me.cbInventoryAccount.Size = New System.Drawing.Size(162, 21)
        Me.cbInventoryAccount.TabIndex = 38
        Me.cbInventoryAccount.Value = ""
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(503, 146)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(96, 21)
        Me.Label16.TabIndex = 37
        Me.Label16.Text = "Inventory Account"
        '
        'cbPriceBook
        '
        Me.cbPriceBook.Colors = False
        Me.cbPriceBook.FormattingEnabled = True
        Me.cbPriceBook.Location = New System.Drawing.Point(341, 143)
        Me.cbPriceBook.Name = "cbPriceBook"
        Me.cbPriceBook.RequireListEntry = False
        Me.cbPriceBook.Size = New System.Drawing.Size(150, 21)
        Me.cbPriceBook.TabIndex = 28
        Me.cbPriceBook.Value = ""
        '
        'linkPriceBook
        '
        Me.linkPriceBook.AutoSize = True
        Me.linkPriceBook.Cursor = System.Windows.Forms.Cursors.Hand
        Me.linkPriceBook.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.linkPriceBook.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.linkPriceBook.Location = New System.Drawing.Point(255, 145)
        Me.linkPriceBook.Name = "linkPriceBook"
        Me.linkPriceBook.Size = New System.Drawing.Size(56, 13)
        Me.linkPriceBook.TabIndex = 27
        Me.linkPriceBook.TabStop = True
        Me.linkPriceBook.Text = "PriceBook"
        '
        'txtBuySellRatio
        '
        Me.txtBuySellRatio.Location = New System.Drawing.Point(100, 143)
        Me.txtBuySellRatio.MaxLength = 9
        Me.txtBuySellRatio.Name = "txtBuySellRatio"
        Me.txtBuySellRatio.Size = New System.Drawing.Size(146, 20)
        Me.txtBuySellRatio.TabIndex = 14
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(1, 145)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(89, 15)
        Me.Label15.TabIndex = 13
        Me.Label15.Text = "Buy/Sell Ratio"
        '
        'cbIncomeAccount
        '
        Me.cbIncomeAccount.Colors = False
        Me.cbIncomeAccount.FormattingEnabled = True
        Me.cbIncomeAccount.Location = New System.Drawing.Point(596, 117)
        Me.cbIncomeAccount.Name = "cbIncomeAccount"
        Me.cbIncomeAccount.RequireListEntry = False
        Me.cbIncomeAccount.Size = New System.Drawing.Size(162, 21)
        Me.cbIncomeAccount.TabIndex = 36
        Me.cbIncomeAccount.Value = ""
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(503, 119)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(89, 21)
        Me.Label14.TabIndex = 35
        Me.Label14.Text = "Income Account"
        '
        'cbHistoryCode
        '
        Me.cbHistoryCode.Colors = False
        Me.cbHistoryCode.FormattingEnabled = True
        Me.cbHistoryCode.Location = New System.Drawing.Point(596, 90)
        Me.cbHistoryCode.Name = "cbHistoryCode"
        Me.cbHistoryCode.RequireListEntry = False
        Me.cbHistoryCode.Size = New System.Drawing.Size(162, 21)
        Me.cbHistoryCode.TabIndex = 34
        Me.cbHistoryCode.Value = ""
        '
        'txtPriceC
        '
        Me.txtPriceC.Location = New System.Drawing.Point(341, 116)
        Me.txtPriceC.MaxLength = 10
        Me.txtPriceC.Name = "txtPriceC"
        Me.txtPriceC.Size = New System.Drawing.Size(150, 20)
        Me.txtPriceC.TabIndex = 26
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(252, 118)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(89, 15)
        Me.Label13.TabIndex = 25
        Me.Label13.Text = "Price C"
        '
        'txtBasePrice
        '
        Me.txtBasePrice.Location = New System.Drawing.Point(100, 117)
        Me.txtBasePrice.MaxLength = 12
        Me.txtBasePrice.Name = "txtBasePrice"
        Me.txtBasePrice.Size = New System.Drawing.Size(146, 20)
        Me.txtBasePrice.TabIndex = 12
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(1, 119)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(89, 15)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "Base Price"
        '
        'linkHistoryCode
        '
        Me.linkHistoryCode.Cursor = System.Windows.Forms.Cursors.Hand
        Me.linkHistoryCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.linkHistoryCode.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.linkHistoryCode.Location = New System.Drawing.Point(503, 94)
        Me.linkHistoryCode.Name = "linkHistoryCode"
        Me.linkHistoryCode.Size = New System.Drawing.Size(89, 15)
        Me.linkHistoryCode.TabIndex = 33
        Me.linkHistoryCode.TabStop = True
        Me.linkHistoryCode.Text = "History Code"
        '
        'txtPriceB
        '
        Me.txtPriceB.Location = New System.Drawing.Point(341, 90)
        Me.txtPriceB.MaxLength = 10
        Me.txtPriceB.Name = "txtPriceB"
        Me.txtPriceB.Size = New System.Drawing.Size(150, 20)
        Me.txtPriceB.TabIndex = 24
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(252, 92)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(89, 15)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "Price B"
        '
        'txtAverageCost
        '
        Me.txtAverageCost.Location = New System.Drawing.Point(100, 91)
        Me.txtAverageCost.MaxLength = 12
        Me.txtAverageCost.Name = "txtAverageCost"
        Me.txtAverageCost.Size = New System.Drawing.Size(146, 20)
        Me.txtAverageCost.TabIndex = 10
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(1, 93)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(89, 15)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Average Cost"
        '
        'cbPostToHistory
        '
        Me.cbPostToHistory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPostToHistory.FormattingEnabled = True
        Me.cbPostToHistory.Items.AddRange(New Object() {"No", "Yes"})
        Me.cbPostToHistory.Location = New System.Drawing.Point(596, 64)
        Me.cbPostToHistory.Name = "cbPostToHistory"
        Me.cbPostToHistory.Size = New System.Drawing.Size(162, 21)
        Me.cbPostToHistory.TabIndex = 32
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(503, 68)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(89, 21)
        Me.Label9.TabIndex = 31
        Me.Label9.Text = "Post to History"
        '
        'txtPriceA
        '
        Me.txtPriceA.Location = New System.Drawing.Point(341, 64)
        Me.txtPriceA.MaxLength = 10
        Me.txtPriceA.Name = "txtPriceA"
        Me.txtPriceA.Size = New System.Drawing.Size(150, 20)
        Me.txtPriceA.TabIndex = 22
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(252, 68)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(89, 15)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "Price A"
        '
        'txtLastPurchase
        '
        Me.txtLastPurchase.Location = New System.Drawing.Point(100, 64)
        Me.txtLastPurchase.MaxLength = 12
        Me.txtLastPurchase.Name = "txtLastPurchase"
        Me.txtLastPurchase.Size = New System.Drawing.Size(146, 20)
        Me.txtLastPurchase.TabIndex = 8
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(1, 67)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(89, 15)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Last Purchase"
        '
        'cbPostToEquip
        '
        Me.cbPostToEquip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPostToEquip.FormattingEnabled = True
        Me.cbPostToEquip.Items.AddRange(New Object() {"No", "Yes"})
        Me.cbPostToEquip.Location = New System.Drawing.Point(596, 37)
        Me.cbPostToEquip.Name = "cbPostToEquip"
        Me.cbPostToEquip.Size = New System.Drawing.Size(162, 21)
        Me.cbPostToEquip.TabIndex = 30
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(503, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(89, 21)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Post to Equip."
        '
        'cbMarkupCode
        '
        Me.cbMarkupCode.Colors = False
        Me.cbMarkupCode.FormattingEnabled = True
        Me.cbMarkupCode.Location = New System.Drawing.Point(341, 37)
        Me.cbMarkupCode.Name = "cbMarkupCode"
        Me.cbMarkupCode.RequireListEntry = False
        Me.cbMarkupCode.Size = New System.Drawing.Size(150, 21)
        Me.cbMarkupCode.TabIndex = 20
        Me.cbMarkupCode.Value = ""
        '
        'linkMarkupCode
        '
        Me.linkMarkupCode.Cursor = System.Windows.Forms.Cursors.Hand
        Me.linkMarkupCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.linkMarkupCode.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.linkMarkupCode.Location = New System.Drawing.Point(250, 40)
        Me.linkMarkupCode.Name = "linkMarkupCode"
        Me.linkMarkupCode.Size = New System.Drawing.Size(89, 15)
        Me.linkMarkupCode.TabIndex = 19
        Me.linkMarkupCode.TabStop = True
        Me.linkMarkupCode.Text = "Markup Code"
        '
        'txtCostUnits
        '
        Me.txtCostUnits.Location = New System.Drawing.Point(100, 37)
        Me.txtCostUnits.MaxLength = 2
        Me.txtCostUnits.Name = "txtCostUnits"
        Me.txtCostUnits.Size = New System.Drawing.Size(146, 20)
        Me.txtCostUnits.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(3, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 15)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Cost Units"
        '
        'cbSubCategory
        '
        Me.cbSubCategory.Colors = False
        Me.cbSubCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSubCategory.FormattingEnabled = True
        Me.cbSubCategory.Location = New System.Drawing.Point(476, 10)
        Me.cbSubCategory.Name = "cbSubCategory"
        Me.cbSubCategory.RequireListEntry = False
        Me.cbSubCategory.Size = New System.Drawing.Size(282, 21)
        Me.cbSubCategory.TabIndex = 4
        Me.cbSubCategory.Value = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(381, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 15)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Sub Category"
        '
        'cbCategory
        '
        Me.cbCategory.Colors = False
        Me.cbCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCategory.FormattingEnabled = True
        Me.cbCategory.Location = New System.Drawing.Point(100, 10)
        Me.cbCategory.Name = "cbCategory"
        Me.cbCategory.RequireListEntry = False
        Me.cbCategory.Size = New System.Drawing.Size(270, 21)
        Me.cbCategory.TabIndex = 2
        Me.cbCategory.Value = ""
        '
        'linkCategory
        '
        Me.linkCategory.Cursor = System.Windows.Forms.Cursors.Hand
        Me.linkCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.linkCategory.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.linkCategory.Location = New System.Drawing.Point(3, 10)
        Me.linkCategory.Name = "linkCategory"
        Me.linkCategory.Size = New System.Drawing.Size(89, 15)
        Me.linkCategory.TabIndex = 1
        Me.linkCategory.TabStop = True
        Me.linkCategory.Text = "Category"
        '
        'tpManufacturer
        '
        Me.tpManufacturer.Controls.Add(Me.txtWarranty)
        Me.tpManufacturer.Controls.Add(Me.Label22)
        Me.tpManufacturer.Controls.Add(Me.Label21)
        Me.tpManufacturer.Controls.Add(Me.txtModel)
        Me.tpManufacturer.Controls.Add(Me.Label20)
        Me.tpManufacturer.Controls.Add(Me.Label19)
        Me.tpManufacturer.Controls.Add(Me.cbType)
        Me.tpManufacturer.Controls.Add(Me.cbManufacturer)
        Me.tpManufacturer.Location = New System.Drawing.Point(4, 22)
        Me.tpManufacturer.Name = "tpManufacturer"
        Me.tpManufacturer.Padding = New System.Windows.Forms.Padding(3)
        Me.tpManufacturer.Size = New System.Drawing.Size(766, 292)
        Me.tpManufacturer.TabIndex = 0
        Me.tpManufacturer.Text = "Manufacturer"
        Me.tpManufacturer.UseVisualStyleBackColor = True
        '
        'txtWarranty
        '
        Me.txtWarranty.Location = New System.Drawing.Point(370, 34)
        Me.txtWarranty.MaxLength = 3
        Me.txtWarranty.Name = "txtWarranty"
        Me.txtWarranty.Size = New System.Drawing.Size(46, 20)
        Me.txtWarranty.TabIndex = 39
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(265, 37)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(94, 13)
        Me.Label22.TabIndex = 43
        Me.Label22.Text = "Warranty (Months)"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(5, 35)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(31, 13)
        Me.Label21.TabIndex = 39
        Me.Label21.Text = "Type"
        '
        'txtModel
        '
        Me.txtModel.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtModel.Location = New System.Drawing.Point(370, 9)
        Me.txtModel.MaxLength = 30
        Me.txtModel.Name = "txtModel"
        Me.txtModel.Size = New System.Drawing.Size(146, 20)
        Me.txtModel.TabIndex = 37
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(265, 12)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(36, 13)
        Me.Label20.TabIndex = 37
        Me.Label20.Text = "Model"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(5, 8)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(70, 13)
        Me.Label19.TabIndex = 35
        Me.Label19.Text = "Manufacturer"
        '
        'cbType
        '
        Me.cbType.Colors = False
        Me.cbType.FormattingEnabled = True
        Me.cbType.Location = New System.Drawing.Point(102, 33)
        Me.cbType.MaxLength = 8
        Me.cbType.Name = "cbType"
        Me.cbType.RequireListEntry = False
        Me.cbType.Size = New System.Drawing.Size(150, 21)
        Me.cbType.TabIndex = 38
        Me.cbType.Value = ""
        '
        'cbManufacturer
        '
        Me.cbManufacturer.Colors = False
        Me.cbManufacturer.FormattingEnabled = True
        Me.cbManufacturer.Location = New System.Drawing.Point(102, 6)
        Me.cbManufacturer.Name = "cbManufacturer"
        Me.cbManufacturer.RequireListEntry = False
        Me.cbManufacturer.Size = New System.Drawing.Size(150, 21)
        Me.cbManufacturer.TabIndex = 36
        Me.cbManufacturer.Value = ""
        '
        'tpQuanLoc
        '
        Me.tpQuanLoc.Controls.Add(Me.fgQuanLoc)
        Me.tpQuanLoc.Controls.Add(Me._tpQuanLoc_Toolbars_Dock_Area_Left)
        Me.tpQuanLoc.Controls.Add(Me._tpQuanLoc_Toolbars_Dock_Area_Right)
        Me.tpQuanLoc.Controls.Add(Me._tpQuanLoc_Toolbars_Dock_Area_Top)
        Me.tpQuanLoc.Controls.Add(Me._tpQuanLoc_Toolbars_Dock_Area_Bottom)
        Me.tpQuanLoc.Location = New System.Drawing.Point(4, 22)
        Me.tpQuanLoc.Name = "tpQuanLoc"
        Me.tpQuanLoc.Padding = New System.Windows.Forms.Padding(3)
        Me.tpQuanLoc.Size = New System.Drawing.Size(766, 292)
        Me.tpQuanLoc.TabIndex = 1
        Me.tpQuanLoc.Text = "Quan/Loc"
        Me.tpQuanLoc.UseVisualStyleBackColor = True
        '
        'fgQuanLoc
        '
        Me.fgQuanLoc.AllowAddNew = True
        Me.fgQuanLoc.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgQuanLoc.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgQuanLoc.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.fgQuanLoc.ColumnInfo = resources.GetString("fgQuanLoc.ColumnInfo")
        Me.fgQuanLoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgQuanLoc.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.fgQuanLoc.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgQuanLoc.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fgQuanLoc.Location = New System.Drawing.Point(3, 27)
        Me.fgQuanLoc.Name = "fgQuanLoc"
        Me.fgQuanLoc.Rows.Count = 1
        Me.fgQuanLoc.Rows.DefaultSize = 17
        Me.fgQuanLoc.Size = New System.Drawing.Size(760, 262)
        Me.fgQuanLoc.StyleInfo = resources.GetString("fgQuanLoc.StyleInfo")
        Me.fgQuanLoc.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.fgQuanLoc.TabIndex = 2
        '
        '_tpQuanLoc_Toolbars_Dock_Area_Left
        '
        Me._tpQuanLoc_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._tpQuanLoc_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._tpQuanLoc_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._tpQuanLoc_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._tpQuanLoc_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(3, 27)
        Me._tpQuanLoc_Toolbars_Dock_Area_Left.Name = "_tpQuanLoc_Toolbars_Dock_Area_Left"
        Me._tpQuanLoc_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 262)
        Me._tpQuanLoc_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tbQuanLoc
        '
        'tbQuanLoc
        '
        Me.tbQuanLoc.DesignerFlags = 1
        Me.tbQuanLoc.DockWithinContainer = Me.tpQuanLoc
        Me.tbQuanLoc.LockToolbars = True
        OptionSet1.AllowAllUp = False
        OptionSet2.AllowAllUp = False
        Me.tbQuanLoc.OptionSets.Add(OptionSet1)
        Me.tbQuanLoc.OptionSets.Add(OptionSet2)
        Me.tbQuanLoc.ShowFullMenusDelay = 500
        Me.tbQuanLoc.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar5.DockedColumn = 0
        UltraToolbar5.DockedRow = 0
        UltraToolbar5.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2})
        UltraToolbar5.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar5.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar5.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar5.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar5.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar5.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar5.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar5.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar5.Text = "Standard"
        Me.tbQuanLoc.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar5})
        Appearance40.Image = CType(resources.GetObject("Appearance40.Image"), Object)
        ButtonTool3.SharedPropsInternal.AppearancesSmall.Appearance = Appearance40
        ButtonTool3.SharedPropsInternal.Caption = "Help"
        Appearance38.Image = CType(resources.GetObject("Appearance38.Image"), Object)
        ButtonTool4.SharedPropsInternal.AppearancesSmall.Appearance = Appearance38
        ButtonTool4.SharedPropsInternal.Caption = "Clear"
        ButtonTool4.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance39.Image = CType(resources.GetObject("Appearance39.Image"), Object)
        ButtonTool5.SharedPropsInternal.AppearancesSmall.Appearance = Appearance39
        ButtonTool5.SharedPropsInternal.Caption = "Delete"
        ButtonTool5.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.tbQuanLoc.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool3, ButtonTool4, ButtonTool5})
        '
        '_tpQuanLoc_Toolbars_Dock_Area_Right
        '
        Me._tpQuanLoc_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._tpQuanLoc_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._tpQuanLoc_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._tpQuanLoc_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._tpQuanLoc_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(763, 27)
        Me._tpQuanLoc_Toolbars_Dock_Area_Right.Name = "_tpQuanLoc_Toolbars_Dock_Area_Right"
        Me._tpQuanLoc_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 262)
        Me._tpQuanLoc_Toolbars_Dock_Area_Right.ToolbarsManager = Me.tbQuanLoc
        '
        '_tpQuanLoc_Toolbars_Dock_Area_Top
        '
        Me._tpQuanLoc_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._tpQuanLoc_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._tpQuanLoc_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._tpQuanLoc_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._tpQuanLoc_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(3, 3)
        Me._tpQuanLoc_Toolbars_Dock_Area_Top.Name = "_tpQuanLoc_Toolbars_Dock_Area_Top"
        Me._tpQuanLoc_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(760, 24)
        Me._tpQuanLoc_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tbQuanLoc
        '
        '_tpQuanLoc_Toolbars_Dock_Area_Bottom
        '
        Me._tpQuanLoc_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._tpQuanLoc_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._tpQuanLoc_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._tpQuanLoc_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._tpQuanLoc_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(3, 289)
        Me._tpQuanLoc_Toolbars_Dock_Area_Bottom.Name = "_tpQuanLoc_Toolbars_Dock_Area_Bottom"
        Me._tpQuanLoc_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(760, 0)
        Me._tpQuanLoc_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.tbQuanLoc
        '
        'tpAssembly
        '
        Me.tpAssembly.Controls.Add(Me.fgAssembly)
        Me.tpAssembly.Location = New System.Drawing.Point(4, 22)
        Me.tpAssembly.Name = "tpAssembly"
        Me.tpAssembly.Size = New System.Drawing.Size(766, 292)
        Me.tpAssembly.TabIndex = 2
        Me.tpAssembly.Text = "Assembly"
        Me.tpAssembly.UseVisualStyleBackColor = True
        '
        'fgAssembly
        '
        Me.fgAssembly.AllowAddNew = True
        Me.fgAssembly.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgAssembly.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgAssembly.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.fgAssembly.ColumnInfo = resources.GetString("fgAssembly.ColumnInfo")
        Me.fgAssembly.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgAssembly.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.fgAssembly.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgAssembly.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fgAssembly.Location = New System.Drawing.Point(0, 0)
        Me.fgAssembly.Name = "fgAssembly"
        Me.fgAssembly.Rows.Count = 1
        Me.fgAssembly.Rows.DefaultSize = 17
        Me.fgAssembly.Size = New System.Drawing.Size(766, 292)
        Me.fgAssembly.StyleInfo = resources.GetString("fgAssembly.StyleInfo")
        Me.fgAssembly.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.fgAssembly.TabIndex = 3
        '
        'tpFlatRate
        '
        Me.tpFlatRate.Controls.Add(Me.tpFlatRate_Fill_Panel)
        Me.tpFlatRate.Controls.Add(Me._tpFlatRate_Toolbars_Dock_Area_Left)
        Me.tpFlatRate.Controls.Add(Me._tpFlatRate_Toolbars_Dock_Area_Right)
        Me.tpFlatRate.Controls.Add(Me._tpFlatRate_Toolbars_Dock_Area_Top)
        Me.tpFlatRate.Controls.Add(Me._tpFlatRate_Toolbars_Dock_Area_Bottom)
        Me.tpFlatRate.Location = New System.Drawing.Point(4, 22)
        Me.tpFlatRate.Name = "tpFlatRate"
        Me.tpFlatRate.Size = New System.Drawing.Size(766, 292)
        Me.tpFlatRate.TabIndex = 3
        Me.tpFlatRate.Text = "Flat Rate"
        Me.tpFlatRate.UseVisualStyleBackColor = True
        '
        'tpFlatRate_Fill_Panel
        '
        Me.tpFlatRate_Fill_Panel.Controls.Add(Me.fgFlatRate)
        Me.tpFlatRate_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.tpFlatRate_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tpFlatRate_Fill_Panel.Location = New System.Drawing.Point(0, 26)
        Me.tpFlatRate_Fill_Panel.Name = "tpFlatRate_Fill_Panel"
        Me.tpFlatRate_Fill_Panel.Size = New System.Drawing.Size(766, 266)
        Me.tpFlatRate_Fill_Panel.TabIndex = 0
        '
        'fgFlatRate
        '
        Me.fgFlatRate.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgFlatRate.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgFlatRate.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.fgFlatRate.ColumnInfo = resources.GetString("fgFlatRate.ColumnInfo")
        Me.fgFlatRate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgFlatRate.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.fgFlatRate.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgFlatRate.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fgFlatRate.Location = New System.Drawing.Point(0, 0)
        Me.fgFlatRate.Name = "fgFlatRate"
        Me.fgFlatRate.Rows.Count = 1
        Me.fgFlatRate.Rows.DefaultSize = 17
        Me.fgFlatRate.Size = New System.Drawing.Size(766, 266)
        Me.fgFlatRate.StyleInfo = resources.GetString("fgFlatRate.StyleInfo")
        Me.fgFlatRate.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.fgFlatRate.TabIndex = 4
        '
        '_tpFlatRate_Toolbars_Dock_Area_Left
        '
        Me._tpFlatRate_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._tpFlatRate_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._tpFlatRate_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._tpFlatRate_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._tpFlatRate_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 26)
        Me._tpFlatRate_Toolbars_Dock_Area_Left.Name = "_tpFlatRate_Toolbars_Dock_Area_Left"
        Me._tpFlatRate_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 266)
        Me._tpFlatRate_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tbFlatRate
        '
        'tbFlatRate
        '
        Me.tbFlatRate.DesignerFlags = 1
        Me.tbFlatRate.DockWithinContainer = Me.tpFlatRate
        Me.tbFlatRate.LockToolbars = True
        OptionSet3.AllowAllUp = False
        OptionSet4.AllowAllUp = False
        Me.tbFlatRate.OptionSets.Add(OptionSet3)
        Me.tbFlatRate.OptionSets.Add(OptionSet4)
        Me.tbFlatRate.ShowFullMenusDelay = 500
        Me.tbFlatRate.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {LabelTool1, TextBoxTool1, ButtonTool6})
        UltraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "Standard"
        Me.tbFlatRate.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        LabelTool2.SharedPropsInternal.Caption = "Labor Hours "
        TextBoxTool2.SharedPropsInternal.Caption = "LaborHours"
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool7.SharedPropsInternal.AppearancesLarge.Appearance = Appearance11
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool7.SharedPropsInternal.AppearancesSmall.Appearance = Appearance12
        ButtonTool7.SharedPropsInternal.Caption = "Calculate Flat Rate Prices"
        ButtonTool7.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.tbFlatRate.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {LabelTool2, TextBoxTool2, ButtonTool7})
        '
        '_tpFlatRate_Toolbars_Dock_Area_Right
        '
        Me._tpFlatRate_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._tpFlatRate_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._tpFlatRate_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._tpFlatRate_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._tpFlatRate_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(766, 26)
        Me._tpFlatRate_Toolbars_Dock_Area_Right.Name = "_tpFlatRate_Toolbars_Dock_Area_Right"
        Me._tpFlatRate_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 266)
        Me._tpFlatRate_Toolbars_Dock_Area_Right.ToolbarsManager = Me.tbFlatRate
        '
        '_tpFlatRate_Toolbars_Dock_Area_Top
        '
        Me._tpFlatRate_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._tpFlatRate_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._tpFlatRate_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._tpFlatRate_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._tpFlatRate_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._tpFlatRate_Toolbars_Dock_Area_Top.Name = "_tpFlatRate_Toolbars_Dock_Area_Top"
        Me._tpFlatRate_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(766, 26)
        Me._tpFlatRate_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tbFlatRate
        '
        '_tpFlatRate_Toolbars_Dock_Area_Bottom
        '
        Me._tpFlatRate_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._tpFlatRate_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._tpFlatRate_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._tpFlatRate_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._tpFlatRate_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 292)
        Me._tpFlatRate_Toolbars_Dock_Area_Bottom.Name = "_tpFlatRate_Toolbars_Dock_Area_Bottom"
        Me._tpFlatRate_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(766, 0)
        Me._tpFlatRate_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.tbFlatRate
        '
        'tpNotes
        '
        Me.tpNotes.Controls.Add(Me.txtNotes)
        Me.tpNotes.Location = New System.Drawing.Point(4, 22)
        Me.tpNotes.Name = "tpNotes"
        Me.tpNotes.Size = New System.Drawing.Size(766, 292)
        Me.tpNotes.TabIndex = 4
        Me.tpNotes.Text = "Notes"
        Me.tpNotes.UseVisualStyleBackColor = True
        '
        'txtNotes
        '
        Me.txtNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNotes.Label = "Notes"
        Me.txtNotes.Location = New System.Drawing.Point(0, 0)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.SelectedText = ""
        Me.txtNotes.SelectionLength = 0
        Me.txtNotes.SelectionStart = 0
        Me.txtNotes.Size = New System.Drawing.Size(766, 292)
        Me.txtNotes.TabIndex = 0
        '
        'tpQuanInStock
        '
        Me.tpQuanInStock.Controls.Add(Me.fgQuantityInStock)
        Me.tpQuanInStock.Location = New System.Drawing.Point(4, 22)
        Me.tpQuanInStock.Name = "tpQuanInStock"
        Me.tpQuanInStock.Size = New System.Drawing.Size(766, 292)
        Me.tpQuanInStock.TabIndex = 5
        Me.tpQuanInStock.Text = "Quan In Stock"
        Me.tpQuanInStock.UseVisualStyleBackColor = True
        '
        'fgQuantityInStock
        '
        Me.fgQuantityInStock.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgQuantityInStock.AllowEditing = False
        Me.fgQuantityInStock.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgQuantityInStock.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.fgQuantityInStock.ColumnInfo = resources.GetString("fgQuantityInStock.ColumnInfo")
        Me.fgQuantityInStock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgQuantityInStock.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.fgQuantityInStock.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgQuantityInStock.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fgQuantityInStock.Location = New System.Drawing.Point(0, 0)
        Me.fgQuantityInStock.Name = "fgQuantityInStock"
        Me.fgQuantityInStock.Rows.Count = 1
        Me.fgQuantityInStock.Rows.DefaultSize = 17
        Me.fgQuantityInStock.Size = New System.Drawing.Size(766, 292)
        Me.fgQuantityInStock.StyleInfo = resources.GetString("fgQuantityInStock.StyleInfo")
        Me.fgQuantityInStock.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.fgQuantityInStock.TabIndex = 3
        '
        'tpAlternateParts
        '
        Me.tpAlternateParts.Controls.Add(Me.tpAlternateParts_Fill_Panel)
        Me.tpAlternateParts.Location = New System.Drawing.Point(4, 22)
        Me.tpAlternateParts.Name = "tpAlternateParts"
        Me.tpAlternateParts.Size = New System.Drawing.Size(766, 292)
        Me.tpAlternateParts.TabIndex = 7
        Me.tpAlternateParts.Text = "Vendors"
        Me.tpAlternateParts.UseVisualStyleBackColor = True
        '
        'tpAlternateParts_Fill_Panel
        '
        Me.tpAlternateParts_Fill_Panel.Controls.Add(Me.ctlAltParts)
        Me.tpAlternateParts_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.tpAlternateParts_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tpAlternateParts_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.tpAlternateParts_Fill_Panel.Name = "tpAlternateParts_Fill_Panel"
        Me.tpAlternateParts_Fill_Panel.Size = New System.Drawing.Size(766, 292)
        Me.tpAlternateParts_Fill_Panel.TabIndex = 0
        '
        'ctlAltParts
        '
        Me.ctlAltParts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlAltParts.GridSelectionMode = ObnoFen.AlternateParts.GridSelectionModeEnum.None
        Me.ctlAltParts.Location = New System.Drawing.Point(0, 0)
        Me.ctlAltParts.LogonName = ""
        Me.ctlAltParts.Name = "ctlAltParts"
        Me.ctlAltParts.Size = New System.Drawing.Size(766, 292)
        Me.ctlAltParts.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.tbPartNumber)
        Me.Panel1.Controls.Add(Me.txtDescription)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.chkInactive)
        Me.Panel1.Controls.Add(Me.cbPartType)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(774, 101)
        Me.Panel1.TabIndex = 0
        '
        'tbPartNumber
        '
        Me.tbPartNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tbPartNumber.Location = New System.Drawing.Point(7, 24)
        Me.tbPartNumber.MaxLength = 36
        Me.tbPartNumber.Name = "tbPartNumber"
        Me.tbPartNumber.Size = New System.Drawing.Size(175, 20)
        Me.tbPartNumber.TabIndex = 1
        '
        'txtDescription
        '
        Me.txtDescription.AcceptsReturn = True
        Me.txtDescription.Location = New System.Drawing.Point(199, 24)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.Size = New System.Drawing.Size(563, 38)
        Me.txtDescription.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Part Type"
        '
        'chkInactive
        '
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(199, 68)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(95, 17)
        Me.chkInactive.TabIndex = 6
        Me.chkInactive.Text = "Part is inactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'cbPartType
        '
        Me.cbPartType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPartType.FormattingEnabled = True
        Me.cbPartType.Items.AddRange(New Object() {"Stock", "Serial", "Assembly"})
        Me.cbPartType.Location = New System.Drawing.Point(67, 68)
        Me.cbPartType.Name = "cbPartType"
        Me.cbPartType.Size = New System.Drawing.Size(115, 21)
        Me.cbPartType.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(196, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Description"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Part Number"
        '
        '_frmInventoryEntry_Toolbars_Dock_Area_Left
        '
        Me._frmInventoryEntry_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmInventoryEntry_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmInventoryEntry_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmInventoryEntry_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmInventoryEntry_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 49)
        Me._frmInventoryEntry_Toolbars_Dock_Area_Left.Name = "_frmInventoryEntry_Toolbars_Dock_Area_Left"
        Me._frmInventoryEntry_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 419)
        Me._frmInventoryEntry_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tb
        '
        'tb
        '
        Me.tb.DesignerFlags = 1
        Me.tb.DockWithinContainer = Me
        Me.tb.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.tb.LockToolbars = True
        OptionSet5.AllowAllUp = False
        OptionSet6.AllowAllUp = False
        Me.tb.OptionSets.Add(OptionSet5)
        Me.tb.OptionSets.Add(OptionSet6)
        Me.tb.ShowFullMenusDelay = 500
        Me.tb.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 0
        ButtonTool8.InstanceProps.IsFirstInGroup = True
        ButtonTool11.InstanceProps.IsFirstInGroup = True
        ButtonTool12.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12})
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
        Appearance26.Image = CType(resources.GetObject("Appearance26.Image"), Object)
        ButtonTool13.SharedPropsInternal.AppearancesSmall.Appearance = Appearance26
        ButtonTool13.SharedPropsInternal.Caption = "Help"
        Appearance24.Image = CType(resources.GetObject("Appearance24.Image"), Object)
        ButtonTool14.SharedPropsInternal.AppearancesSmall.Appearance = Appearance24
        ButtonTool14.SharedPropsInternal.Caption = "&Delete"
        ButtonTool14.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance30.Image = CType(resources.GetObject("Appearance30.Image"), Object)
        ButtonTool15.SharedPropsInternal.AppearancesLarge.Appearance = Appearance30
        Appearance31.Image = CType(resources.GetObject("Appearance31.Image"), Object)
        ButtonTool15.SharedPropsInternal.AppearancesSmall.Appearance = Appearance31
        ButtonTool15.SharedPropsInternal.Caption = "&Save"
        ButtonTool15.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool16.SharedPropsInternal.Caption = "Recalc"
        ButtonTool16.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance32.Image = My.Resources.Resources.XP_Add
        ButtonTool17.SharedPropsInternal.AppearancesSmall.Appearance = Appearance32
        ButtonTool17.SharedPropsInternal.Caption = "Save and &Add New"
        ButtonTool17.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.tb.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17})
        '
        '_frmInventoryEntry_Toolbars_Dock_Area_Right
        '
        Me._frmInventoryEntry_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmInventoryEntry_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmInventoryEntry_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmInventoryEntry_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmInventoryEntry_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(774, 49)
        Me._frmInventoryEntry_Toolbars_Dock_Area_Right.Name = "_frmInventoryEntry_Toolbars_Dock_Area_Right"
        Me._frmInventoryEntry_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 419)
        Me._frmInventoryEntry_Toolbars_Dock_Area_Right.ToolbarsManager = Me.tb
        '
        '_frmInventoryEntry_Toolbars_Dock_Area_Top
        '
        Me._frmInventoryEntry_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmInventoryEntry_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmInventoryEntry_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmInventoryEntry_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmInventoryEntry_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmInventoryEntry_Toolbars_Dock_Area_Top.Name = "_frmInventoryEntry_Toolbars_Dock_Area_Top"
        Me._frmInventoryEntry_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(774, 49)
        Me._frmInventoryEntry_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tb
        '
        '_frmInventoryEntry_Toolbars_Dock_Area_Bottom
        '
        Me._frmInventoryEntry_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmInventoryEntry_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmInventoryEntry_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmInventoryEntry_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmInventoryEntry_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 468)
        Me._frmInventoryEntry_Toolbars_Dock_Area_Bottom.Name = "_frmInventoryEntry_Toolbars_Dock_Area_Bottom"
        Me._frmInventoryEntry_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(774, 0)
        Me._frmInventoryEntry_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.tb
        '
        'frmInventoryEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(774, 468)
        Me.Controls.Add(Me.frmInventoryEntry_Fill_Panel)
        Me.Controls.Add(Me._frmInventoryEntry_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmInventoryEntry_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmInventoryEntry_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmInventoryEntry_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmInventoryEntry"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Inventory Entry"
        Me.frmInventoryEntry_Fill_Panel.ResumeLayout(False)
        Me.tabInvenEntry.ResumeLayout(False)
        Me.tpGeneral.ResumeLayout(False)
        Me.tpGeneral.PerformLayout()
        Me.tpManufacturer.ResumeLayout(False)
        Me.tpManufacturer.PerformLayout()
        Me.tpQuanLoc.ResumeLayout(False)
        CType(Me.fgQuanLoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbQuanLoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpAssembly.ResumeLayout(False)
        CType(Me.fgAssembly, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpFlatRate.ResumeLayout(False)
        Me.tpFlatRate_Fill_Panel.ResumeLayout(False)
        CType(Me.fgFlatRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbFlatRate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpNotes.ResumeLayout(False)
        Me.tpQuanInStock.ResumeLayout(False)
        CType(Me.fgQuantityInStock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpAlternateParts.ResumeLayout(False)
        Me.tpAlternateParts_Fill_Panel.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.tb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
