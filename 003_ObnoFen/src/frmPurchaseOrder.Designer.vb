Partial Class frmPurchaseOrder
    Inherits clsFormBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPurchaseOrder))
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Transparent")
        Dim OptionSet2 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Draw Tool")
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Email")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save and Receive Items")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save and Create Bill")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("History")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Barcodes")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exit")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Email")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save and Receive Items")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save and Create Bill")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print Barcodes")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exit")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("test")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Barcodes")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print Barcodes")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Scan Barcodes")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Scan Barcodes")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("History")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.fgJournal = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.pnlRight = New System.Windows.Forms.Panel
        Me.pnlLeft = New System.Windows.Forms.Panel
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.lblMemo = New System.Windows.Forms.Label
        Me.txtMemo = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblTotal = New System.Windows.Forms.Label
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.tbPO = New System.Windows.Forms.TextBox
        Me.lblShipVia = New System.Windows.Forms.Label
        Me.cbVendorLoc = New ObnoFen.ctlAutoFillCombo
        Me.cbOrderPlaced = New System.Windows.Forms.CheckBox
        Me.dtpRequested = New ObnoFen.ctlDateEditor
        Me.dtpDate = New ObnoFen.ctlDateEditor
        Me.txtShipAddr2 = New System.Windows.Forms.TextBox
        Me.txtShipAddr1 = New System.Windows.Forms.TextBox
        Me.txtShipName = New System.Windows.Forms.TextBox
        Me.cbBilled = New System.Windows.Forms.CheckBox
        Me.ctlAddress = New ObnoFen.ctlAddressFrame
        Me.txtItemEditor = New ObnoFen.ctlAutoFillText
        Me.txtCustNo = New ObnoFen.ctlAutoFillText
        Me.cbType = New ObnoFen.ctlADOFillCombo
        Me.txtShipAddr3 = New System.Windows.Forms.TextBox
        Me.cbJobClass = New ObnoFen.ctlADOFillCombo
        Me.cbCostType = New ObnoFen.ctlADOFillCombo
        Me.cbAccount = New ObnoFen.ctlADOFillCombo
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtLocNo = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cbShipVia = New ObnoFen.ctlADOFillCombo
        Me.Label2 = New System.Windows.Forms.Label
        Me.cbBuyer = New ObnoFen.ctlADOFillCombo
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtConfirm = New System.Windows.Forms.TextBox
        Me.cbTerms = New ObnoFen.ctlADOFillCombo
        Me.lblPO = New System.Windows.Forms.Label
        Me.cbDept = New ObnoFen.ctlADOFillCombo
        Me.lblPayTo = New System.Windows.Forms.Label
        Me.cbVendor = New ObnoFen.ctlADOFillCombo
        Me.lblAddr = New System.Windows.Forms.Label
        Me.lblDate = New System.Windows.Forms.Label
        Me.lblTerms = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.Panel1.SuspendLayout()
        CType(Me.fgJournal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        CType(Me.dtpRequested, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.fgJournal)
        Me.Panel1.Controls.Add(Me.pnlRight)
        Me.Panel1.Controls.Add(Me.pnlLeft)
        Me.Panel1.Controls.Add(Me.pnlBottom)
        Me.Panel1.Controls.Add(Me.pnlTop)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(764, 427)
        Me.Panel1.TabIndex = 0
        '
        'fgJournal
        '
        Me.fgJournal.AllowAddNew = True
        Me.fgJournal.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgJournal.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgJournal.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.fgJournal.ColumnInfo = resources.GetString("fgJournal.ColumnInfo")
        Me.fgJournal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgJournal.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgJournal.ExtendLastCol = True
        Me.fgJournal.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.fgJournal.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgJournal.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fgJournal.Location = New System.Drawing.Point(8, 193)
        Me.fgJournal.Name = "fgJournal"
        Me.fgJournal.Rows.Count = 34
        Me.fgJournal.Rows.DefaultSize = 17
        Me.fgJournal.Size = New System.Drawing.Size(748, 199)
        Me.fgJournal.StyleInfo = resources.GetString("fgJournal.StyleInfo")
        Me.fgJournal.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.fgJournal.TabIndex = 1
        '
        'pnlRight
        '
        Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlRight.Location = New System.Drawing.Point(756, 193)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(8, 199)
        Me.pnlRight.TabIndex = 8
        '
        'pnlLeft
        '
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLeft.Location = New System.Drawing.Point(0, 193)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(8, 199)
        Me.pnlLeft.TabIndex = 6
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.lblMemo)
        Me.pnlBottom.Controls.Add(Me.txtMemo)
        Me.pnlBottom.Controls.Add(Me.Label6)
        Me.pnlBottom.Controls.Add(Me.lblTotal)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 392)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(764, 35)
        Me.pnlBottom.TabIndex = 2
        '
        'lblMemo
        '
        Me.lblMemo.BackColor = System.Drawing.SystemColors.Control
        Me.lblMemo.Location = New System.Drawing.Point(8, 8)
        Me.lblMemo.Name = "lblMemo"
        Me.lblMemo.Size = New System.Drawing.Size(72, 21)
        Me.lblMemo.TabIndex = 8
        Me.lblMemo.Text = "Memo/RMA:"
        Me.lblMemo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMemo
        '
        Me.txtMemo.Location = New System.Drawing.Point(88, 8)
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(424, 20)
        Me.txtMemo.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(528, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 16)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "Total"
        '
        'lblTotal
        '
        Me.lblTotal.Location = New System.Drawing.Point(624, 8)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(80, 16)
        Me.lblTotal.TabIndex = 28
        Me.lblTotal.Text = "0.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.tbPO)
        Me.pnlTop.Controls.Add(Me.lblShipVia)
        Me.pnlTop.Controls.Add(Me.cbVendorLoc)
        Me.pnlTop.Controls.Add(Me.cbOrderPlaced)
        Me.pnlTop.Controls.Add(Me.dtpRequested)
        Me.pnlTop.Controls.Add(Me.dtpDate)
        Me.pnlTop.Controls.Add(Me.txtShipAddr2)
        Me.pnlTop.Controls.Add(Me.txtShipAddr1)
        Me.pnlTop.Controls.Add(Me.txtShipName)
        Me.pnlTop.Controls.Add(Me.cbBilled)
        Me.pnlTop.Controls.Add(Me.ctlAddress)
        Me.pnlTop.Controls.Add(Me.txtItemEditor)
        Me.pnlTop.Controls.Add(Me.txtCustNo)
        Me.pnlTop.Controls.Add(Me.cbType)
        Me.pnlTop.Controls.Add(Me.txtShipAddr3)
        Me.pnlTop.Controls.Add(Me.cbJobClass)
        Me.pnlTop.Controls.Add(Me.cbCostType)
        Me.pnlTop.Controls.Add(Me.cbAccount)
        Me.pnlTop.Controls.Add(Me.Label11)
        Me.pnlTop.Controls.Add(Me.txtLocNo)
        Me.pnlTop.Controls.Add(Me.Label10)
        Me.pnlTop.Controls.Add(Me.cbShipVia)
        Me.pnlTop.Controls.Add(Me.Label2)
        Me.pnlTop.Controls.Add(Me.cbBuyer)
        Me.pnlTop.Controls.Add(Me.Label9)
        Me.pnlTop.Controls.Add(Me.txtConfirm)
        Me.pnlTop.Controls.Add(Me.cbTerms)
        Me.pnlTop.Controls.Add(Me.lblPO)
        Me.pnlTop.Controls.Add(Me.cbDept)
        Me.pnlTop.Controls.Add(Me.lblPayTo)
        Me.pnlTop.Controls.Add(Me.cbVendor)
        Me.pnlTop.Controls.Add(Me.lblAddr)
        Me.pnlTop.Controls.Add(Me.lblDate)
        Me.pnlTop.Controls.Add(Me.lblTerms)
        Me.pnlTop.Controls.Add(Me.Label4)
        Me.pnlTop.Controls.Add(Me.Label1)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(764, 193)
        Me.pnlTop.TabIndex = 0
        '
        'tbPO
        '
        Me.tbPO.Location = New System.Drawing.Point(8, 166)
        Me.tbPO.MaxLength = 15
        Me.tbPO.Name = "tbPO"
        Me.tbPO.Size = New System.Drawing.Size(121, 20)
        Me.tbPO.TabIndex = 10
        '
        'lblShipVia
        '
        Me.lblShipVia.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblShipVia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShipVia.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblShipVia.Location = New System.Drawing.Point(558, 146)
        Me.lblShipVia.Name = "lblShipVia"
        Me.lblShipVia.Size = New System.Drawing.Size(74, 21)
        Me.lblShipVia.TabIndex = 44
        Me.lblShipVia.Text = "Ship Via"
        Me.lblShipVia.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbVendorLoc
        '
        Me.cbVendorLoc.Colors = False
        Me.cbVendorLoc.FormattingEnabled = True
        Me.cbVendorLoc.Location = New System.Drawing.Point(88, 39)
        Me.cbVendorLoc.Name = "cbVendorLoc"
        Me.cbVendorLoc.RequireListEntry = False
        Me.cbVendorLoc.Size = New System.Drawing.Size(274, 21)
        Me.cbVendorLoc.TabIndex = 1
        Me.cbVendorLoc.Value = ""
        '
        'cbOrderPlaced
        '
        Me.cbOrderPlaced.AutoSize = True
        Me.cbOrderPlaced.Location = New System.Drawing.Point(436, 12)
        Me.cbOrderPlaced.Name = "cbOrderPlaced"
        Me.cbOrderPlaced.Size = New System.Drawing.Size(88, 17)
        Me.cbOrderPlaced.TabIndex = 2
        Me.cbOrderPlaced.TabStop = False
        Me.cbOrderPlaced.Text = "Order Placed"
        Me.cbOrderPlaced.UseVisualStyleBackColor = True
        '
        'dtpRequested
        '
        Me.dtpRequested.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
        Me.dtpRequested.GridObject = Nothing
        Me.dtpRequested.Location = New System.Drawing.Point(240, 166)
        Me.dtpRequested.MaskInput = ""
        Me.dtpRequested.Name = "dtpRequested"
        Me.dtpRequested.Size = New System.Drawing.Size(93, 21)
        Me.dtpRequested.TabIndex = 12
        '
        'dtpDate
        '
        Me.dtpDate.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
        Me.dtpDate.GridObject = Nothing
        Me.dtpDate.Location = New System.Drawing.Point(138, 166)
        Me.dtpDate.MaskInput = ""
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(93, 21)
        Me.dtpDate.TabIndex = 11
        '
        'txtShipAddr2
        '
        Me.txtShipAddr2.Location = New System.Drawing.Point(436, 105)
        Me.txtShipAddr2.MaxLength = 50
        Me.txtShipAddr2.Name = "txtShipAddr2"
        Me.txtShipAddr2.Size = New System.Drawing.Size(268, 20)
        Me.txtShipAddr2.TabIndex = 8
        '
        'txtShipAddr1
        '
        Me.txtShipAddr1.Location = New System.Drawing.Point(436, 86)
        Me.txtShipAddr1.MaxLength = 50
        Me.txtShipAddr1.Name = "txtShipAddr1"
        Me.txtShipAddr1.Size = New System.Drawing.Size(268, 20)
        Me.txtShipAddr1.TabIndex = 7
        '
        'txtShipName
        '
        Me.txtShipName.Location = New System.Drawing.Point(436, 67)
        Me.txtShipName.MaxLength = 60
        Me.txtShipName.Name = "txtShipName"
        Me.txtShipName.Size = New System.Drawing.Size(268, 20)
        Me.txtShipName.TabIndex = 6
        '
        'cbBilled
        '
        Me.cbBilled.AutoSize = True
        Me.cbBilled.Location = New System.Drawing.Point(530, 12)
        Me.cbBilled.Name = "cbBilled"
        Me.cbBilled.Size = New System.Drawing.Size(51, 17)
        Me.cbBilled.TabIndex = 3
        Me.cbBilled.TabStop = False
        Me.cbBilled.Text = "Billed"
        Me.cbBilled.UseVisualStyleBackColor = True
        '
        'ctlAddress
        '
        Me.ctlAddress.Location = New System.Drawing.Point(88, 67)
        Me.ctlAddress.Name = "ctlAddress"
        Me.ctlAddress.Size = New System.Drawing.Size(274, 77)
        Me.ctlAddress.TabIndex = 41
        Me.ctlAddress.TabStop = False
        '
        'txtItemEditor
        '
        Me.txtItemEditor.AcceptsReturn = False
        Me.txtItemEditor.AcceptsTab = False
        Me.txtItemEditor.AutoFillFilter = ""
        Me.txtItemEditor.AutoFillFilterField = ""
        Me.txtItemEditor.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.txtItemEditor.DisconnectedMode = False
        Me.txtItemEditor.GridObject = Nothing
        Me.txtItemEditor.HideSelection = True
        Me.txtItemEditor.HighlightOnMouseDown = True
        Me.txtItemEditor.Lines = New String(-1) {}
        Me.txtItemEditor.Location = New System.Drawing.Point(677, 94)
        Me.txtItemEditor.MaxLength = 32767
        Me.txtItemEditor.Name = "txtItemEditor"
        Me.txtItemEditor.ReadOnly = False
        Me.txtItemEditor.RequireListEntry = False
        Me.txtItemEditor.SelectedText = ""
        Me.txtItemEditor.SelectionLength = 0
        Me.txtItemEditor.SelectionStart = 0
        Me.txtItemEditor.Size = New System.Drawing.Size(54, 20)
        Me.txtItemEditor.TabIndex = 40
        Me.txtItemEditor.TabStop = False
        Me.txtItemEditor.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtItemEditor.Value = Nothing
        Me.txtItemEditor.Visible = False
        '
        'txtCustNo
        '
        Me.txtCustNo.AcceptsReturn = False
        Me.txtCustNo.AcceptsTab = False
        Me.txtCustNo.AutoFillFilter = ""
        Me.txtCustNo.AutoFillFilterField = ""
        Me.txtCustNo.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.txtCustNo.DisconnectedMode = False
        Me.txtCustNo.GridObject = Nothing
        Me.txtCustNo.HideSelection = True
        Me.txtCustNo.HighlightOnMouseDown = True
        Me.txtCustNo.Lines = New String(-1) {}
        Me.txtCustNo.Location = New System.Drawing.Point(436, 38)
        Me.txtCustNo.MaxLength = 32767
        Me.txtCustNo.Name = "txtCustNo"
        Me.txtCustNo.ReadOnly = False
        Me.txtCustNo.RequireListEntry = False
        Me.txtCustNo.SelectedText = ""
        Me.txtCustNo.SelectionLength = 0
        Me.txtCustNo.SelectionStart = 0
        Me.txtCustNo.Size = New System.Drawing.Size(73, 20)
        Me.txtCustNo.TabIndex = 4
        Me.txtCustNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtCustNo.Value = Nothing
        '
        'cbType
        '
        Me.cbType.Colors = False
        Me.cbType.DropDownWidth = 90
        Me.cbType.Location = New System.Drawing.Point(699, 94)
        Me.cbType.Name = "cbType"
        Me.cbType.RequireListEntry = False
        Me.cbType.Size = New System.Drawing.Size(48, 21)
        Me.cbType.TabIndex = 39
        Me.cbType.TabStop = False
        Me.cbType.Value = ""
        Me.cbType.Visible = False
        '
        'txtShipAddr3
        '
        Me.txtShipAddr3.Location = New System.Drawing.Point(436, 124)
        Me.txtShipAddr3.MaxLength = 50
        Me.txtShipAddr3.Name = "txtShipAddr3"
        Me.txtShipAddr3.Size = New System.Drawing.Size(268, 20)
        Me.txtShipAddr3.TabIndex = 9
        '
        'cbJobClass
        '
        Me.cbJobClass.Colors = False
        Me.cbJobClass.DropDownWidth = 150
        Me.cbJobClass.Location = New System.Drawing.Point(713, 94)
        Me.cbJobClass.Name = "cbJobClass"
        Me.cbJobClass.RequireListEntry = False
        Me.cbJobClass.Size = New System.Drawing.Size(48, 21)
        Me.cbJobClass.TabIndex = 11
        Me.cbJobClass.TabStop = False
        Me.cbJobClass.Value = ""
        Me.cbJobClass.Visible = False
        '
        'cbCostType
        '
        Me.cbCostType.Colors = False
        Me.cbCostType.DropDownWidth = 90
        Me.cbCostType.Location = New System.Drawing.Point(667, 67)
        Me.cbCostType.Name = "cbCostType"
        Me.cbCostType.RequireListEntry = False
        Me.cbCostType.Size = New System.Drawing.Size(48, 21)
        Me.cbCostType.TabIndex = 12
        Me.cbCostType.TabStop = False
        Me.cbCostType.Value = ""
        Me.cbCostType.Visible = False
        '
        'cbAccount
        '
        Me.cbAccount.Colors = False
        Me.cbAccount.DropDownWidth = 240
        Me.cbAccount.Location = New System.Drawing.Point(697, 67)
        Me.cbAccount.Name = "cbAccount"
        Me.cbAccount.RequireListEntry = False
        Me.cbAccount.Size = New System.Drawing.Size(48, 21)
        Me.cbAccount.TabIndex = 10
        Me.cbAccount.TabStop = False
        Me.cbAccount.Value = ""
        Me.cbAccount.Visible = False
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(368, 65)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(62, 32)
        Me.Label11.TabIndex = 34
        Me.Label11.Text = "Shipping address"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLocNo
        '
        Me.txtLocNo.Location = New System.Drawing.Point(530, 38)
        Me.txtLocNo.MaxLength = 36
        Me.txtLocNo.Name = "txtLocNo"
        Me.txtLocNo.Size = New System.Drawing.Size(43, 20)
        Me.txtLocNo.TabIndex = 5
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(368, 39)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(62, 21)
        Me.Label10.TabIndex = 30
        Me.Label10.Text = "Ship to"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbShipVia
        '
        Me.cbShipVia.Colors = False
        Me.cbShipVia.Location = New System.Drawing.Point(558, 166)
        Me.cbShipVia.Name = "cbShipVia"
        Me.cbShipVia.RequireListEntry = False
        Me.cbShipVia.Size = New System.Drawing.Size(74, 21)
        Me.cbShipVia.TabIndex = 15
        Me.cbShipVia.Value = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(339, 145)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 21)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Buyer"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbBuyer
        '
        Me.cbBuyer.Colors = False
        Me.cbBuyer.FormattingEnabled = True
        Me.cbBuyer.Location = New System.Drawing.Point(339, 166)
        Me.cbBuyer.Name = "cbBuyer"
        Me.cbBuyer.RequireListEntry = False
        Me.cbBuyer.Size = New System.Drawing.Size(107, 21)
        Me.cbBuyer.TabIndex = 13
        Me.cbBuyer.Value = ""
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(237, 145)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(96, 21)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "Date requested"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtConfirm
        '
        Me.txtConfirm.Location = New System.Drawing.Point(638, 166)
        Me.txtConfirm.MaxLength = 15
        Me.txtConfirm.Name = "txtConfirm"
        Me.txtConfirm.Size = New System.Drawing.Size(66, 20)
        Me.txtConfirm.TabIndex = 16
        '
        'cbTerms
        '
        Me.cbTerms.Colors = False
        Me.cbTerms.Location = New System.Drawing.Point(452, 166)
        Me.cbTerms.Name = "cbTerms"
        Me.cbTerms.RequireListEntry = False
        Me.cbTerms.Size = New System.Drawing.Size(100, 21)
        Me.cbTerms.TabIndex = 14
        Me.cbTerms.Value = ""
        '
        'lblPO
        '
        Me.lblPO.Location = New System.Drawing.Point(8, 146)
        Me.lblPO.Name = "lblPO"
        Me.lblPO.Size = New System.Drawing.Size(130, 21)
        Me.lblPO.TabIndex = 8
        Me.lblPO.Text = "Purchase order number"
        Me.lblPO.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPO.UseCompatibleTextRendering = True
        '
        'cbDept
        '
        Me.cbDept.Colors = False
        Me.cbDept.DropDownWidth = 150
        Me.cbDept.Location = New System.Drawing.Point(712, 67)
        Me.cbDept.Name = "cbDept"
        Me.cbDept.RequireListEntry = False
        Me.cbDept.Size = New System.Drawing.Size(48, 21)
        Me.cbDept.TabIndex = 14
        Me.cbDept.TabStop = False
        Me.cbDept.Value = ""
        Me.cbDept.Visible = False
        '
        'lblPayTo
        '
        Me.lblPayTo.Location = New System.Drawing.Point(8, 12)
        Me.lblPayTo.Name = "lblPayTo"
        Me.lblPayTo.Size = New System.Drawing.Size(80, 21)
        Me.lblPayTo.TabIndex = 1
        Me.lblPayTo.Text = "Vendor:"
        Me.lblPayTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbVendor
        '
        Me.cbVendor.Colors = False
        Me.cbVendor.Location = New System.Drawing.Point(88, 12)
        Me.cbVendor.Name = "cbVendor"
        Me.cbVendor.RequireListEntry = False
        Me.cbVendor.Size = New System.Drawing.Size(274, 21)
        Me.cbVendor.TabIndex = 0
        Me.cbVendor.Value = ""
        '
        'lblAddr
        '
        Me.lblAddr.Location = New System.Drawing.Point(8, 65)
        Me.lblAddr.Name = "lblAddr"
        Me.lblAddr.Size = New System.Drawing.Size(80, 20)
        Me.lblAddr.TabIndex = 11
        Me.lblAddr.Text = "Address"
        Me.lblAddr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDate
        '
        Me.lblDate.Location = New System.Drawing.Point(135, 146)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(96, 20)
        Me.lblDate.TabIndex = 5
        Me.lblDate.Text = "Entry date"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTerms
        '
        Me.lblTerms.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTerms.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTerms.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblTerms.Location = New System.Drawing.Point(452, 146)
        Me.lblTerms.Name = "lblTerms"
        Me.lblTerms.Size = New System.Drawing.Size(100, 21)
        Me.lblTerms.TabIndex = 16
        Me.lblTerms.Text = "Terms"
        Me.lblTerms.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(638, 146)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 21)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Confirm to"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 21)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "Location"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TB
        '
        Me.TB.DesignerFlags = 1
        Me.TB.DockWithinContainer = Me
        Me.TB.DockWithinContainerBaseType = GetType(clsFormBase)
        Me.TB.LockToolbars = True
        Me.TB.MdiMergeable = False
        OptionSet1.AllowAllUp = False
        OptionSet2.AllowAllUp = False
        Me.TB.OptionSets.Add(OptionSet1)
        Me.TB.OptionSets.Add(OptionSet2)
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        ButtonTool12.InstanceProps.IsFirstInGroup = True
        ButtonTool18.InstanceProps.IsFirstInGroup = True
        PopupMenuTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool16, ButtonTool17, ButtonTool18, PopupMenuTool1, ButtonTool1, ButtonTool2, ButtonTool4})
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
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        ButtonTool3.SharedPropsInternal.AppearancesSmall.Appearance = Appearance1
        ButtonTool3.SharedPropsInternal.Caption = "Help"
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool5.SharedPropsInternal.AppearancesSmall.Appearance = Appearance2
        ButtonTool5.SharedPropsInternal.Caption = "&Save"
        ButtonTool5.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool6.SharedPropsInternal.AppearancesSmall.Appearance = Appearance3
        ButtonTool6.SharedPropsInternal.Caption = "&Delete"
        ButtonTool6.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool7.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
        ButtonTool7.SharedPropsInternal.Caption = "&Print"
        ButtonTool7.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool8.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5
        ButtonTool8.SharedPropsInternal.Caption = "Email"
        ButtonTool8.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool10.SharedPropsInternal.AppearancesSmall.Appearance = Appearance7
        ButtonTool10.SharedPropsInternal.Caption = "Save and Receive"
        ButtonTool10.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool11.SharedPropsInternal.AppearancesSmall.Appearance = Appearance8
        ButtonTool11.SharedPropsInternal.Caption = "Save and Bill"
        ButtonTool11.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool22.SharedPropsInternal.Caption = "Print"
        ButtonTool22.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance10.Image = Global.ObnoFen.My.Resources.Resources.Exit_16x16
        ButtonTool9.SharedPropsInternal.AppearancesSmall.Appearance = Appearance10
        ButtonTool9.SharedPropsInternal.Caption = "E&xit"
        ButtonTool9.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance11.Image = Global.ObnoFen.My.Resources.Resources.XP_Vendor_Credit
        ButtonTool15.SharedPropsInternal.AppearancesSmall.Appearance = Appearance11
        ButtonTool15.SharedPropsInternal.Caption = "test"
        Appearance12.Image = Global.ObnoFen.My.Resources.Resources.XPBarcode
        PopupMenuTool2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance12
        PopupMenuTool2.SharedPropsInternal.Caption = "Barcodes"
        PopupMenuTool2.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        PopupMenuTool2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool19, ButtonTool20})
        ButtonTool21.SharedPropsInternal.Caption = "Scan"
        Appearance20.Image = CType(resources.GetObject("Appearance20.Image"), Object)
        ButtonTool23.SharedPropsInternal.AppearancesSmall.Appearance = Appearance20
        ButtonTool23.SharedPropsInternal.Caption = "History"
        ButtonTool23.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool3, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool10, ButtonTool11, ButtonTool22, ButtonTool9, ButtonTool15, PopupMenuTool2, ButtonTool21, ButtonTool23})
        '
        '_frmPurchaseOrder_Toolbars_Dock_Area_Left
        '
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 24)
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Left.Name = "_frmPurchaseOrder_Toolbars_Dock_Area_Left"
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 427)
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmPurchaseOrder_Toolbars_Dock_Area_Right
        '
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(764, 24)
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Right.Name = "_frmPurchaseOrder_Toolbars_Dock_Area_Right"
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 427)
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmPurchaseOrder_Toolbars_Dock_Area_Top
        '
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Top.Name = "_frmPurchaseOrder_Toolbars_Dock_Area_Top"
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(764, 24)
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmPurchaseOrder_Toolbars_Dock_Area_Bottom
        '
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 451)
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Bottom.Name = "_frmPurchaseOrder_Toolbars_Dock_Area_Bottom"
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(764, 0)
        Me._frmPurchaseOrder_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'frmPurchaseOrder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(764, 451)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me._frmPurchaseOrder_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmPurchaseOrder_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmPurchaseOrder_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmPurchaseOrder_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPurchaseOrder"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Purchase Order"
        Me.Panel1.ResumeLayout(False)
        CType(Me.fgJournal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        CType(Me.dtpRequested, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
