<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmTender
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents cboPayMethod As ctlADOFillCombo
	Public WithEvents cmdAddPayment As System.Windows.Forms.Button
	Public WithEvents txtAccount As System.Windows.Forms.TextBox
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents lblType_3 As System.Windows.Forms.Label
	Public WithEvents lblType_2 As System.Windows.Forms.Label
	Public WithEvents lblType_1 As System.Windows.Forms.Label
	Public WithEvents lblType_0 As System.Windows.Forms.Label
	Public WithEvents lblPayment_3 As System.Windows.Forms.Label
	Public WithEvents lblPayment_2 As System.Windows.Forms.Label
	Public WithEvents lblPayment_1 As System.Windows.Forms.Label
	Public WithEvents lblPayment_0 As System.Windows.Forms.Label
	Public WithEvents lblBalance As System.Windows.Forms.Label
	Public WithEvents lblChange As System.Windows.Forms.Label
	Public WithEvents lblTotalAmt As System.Windows.Forms.Label
	Public WithEvents _lblTotal_0 As System.Windows.Forms.Label
	Public WithEvents txtTender As ctlFloatingText
	Public WithEvents cboPayment As System.Windows.Forms.ComboBox
	Public WithEvents framePayTypeCheck As System.Windows.Forms.Panel
	Public WithEvents txtCheck As System.Windows.Forms.TextBox
	Public WithEvents txtDepositCheck As System.Windows.Forms.TextBox
	Public WithEvents lblCheckDate As System.Windows.Forms.Label
	Public WithEvents lblDepositCheck As System.Windows.Forms.Label
	Public WithEvents lblCheck As System.Windows.Forms.Label
	Public WithEvents framePayTypeCash As System.Windows.Forms.Panel
	Public WithEvents txtDepositCash As System.Windows.Forms.TextBox
	Public WithEvents lblDepositCash As System.Windows.Forms.Label
	Public WithEvents framePayTypeCredit As System.Windows.Forms.Panel
	Public WithEvents lbl As System.Windows.Forms.Label
	Public WithEvents lblAmount As System.Windows.Forms.Label
	Public WithEvents lblPayType As System.Windows.Forms.Label
	Friend WithEvents CtlCreditCard1 As ctlCreditCard
	Friend WithEvents tb As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
	Friend WithEvents frmTender_Fill_Panel As System.Windows.Forms.Panel
	Friend WithEvents _frmTender_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _frmTender_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _frmTender_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _frmTender_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents dtpCheckDate As ctlDateEditor
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim OptionSet3 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("PrintOptions")
		Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
		Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
		Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save and Charge")
		Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Receipt", "PrintOptions")
		Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Print", "PrintOptions")
		Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Don't Print", "PrintOptions")
		Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Clear")
		Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
		Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
		Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
		Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save and Charge")
		Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Clear")
		Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Receipt", "PrintOptions")
		Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim StateButtonTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Print", "PrintOptions")
		Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Don't Print", "PrintOptions")
		Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTender))
		Me.cmdAddPayment = New System.Windows.Forms.Button
		Me.txtAccount = New System.Windows.Forms.TextBox
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.lblType_3 = New System.Windows.Forms.Label
		Me.lblType_2 = New System.Windows.Forms.Label
		Me.lblType_1 = New System.Windows.Forms.Label
		Me.lblType_0 = New System.Windows.Forms.Label
		Me.lblPayment_3 = New System.Windows.Forms.Label
		Me.lblPayment_2 = New System.Windows.Forms.Label
		Me.lblPayment_1 = New System.Windows.Forms.Label
		Me.lblPayment_0 = New System.Windows.Forms.Label
		Me.lbl = New System.Windows.Forms.Label
		Me.lblBalance = New System.Windows.Forms.Label
		Me.lblChange = New System.Windows.Forms.Label
		Me.lblTotalAmt = New System.Windows.Forms.Label
		Me._lblTotal_0 = New System.Windows.Forms.Label
		Me.cboPayment = New System.Windows.Forms.ComboBox
		Me.framePayTypeCheck = New System.Windows.Forms.Panel
		Me.txtCheck = New System.Windows.Forms.TextBox
		Me.txtDepositCheck = New System.Windows.Forms.TextBox
		Me.lblDepositCheck = New System.Windows.Forms.Label
		Me.lblCheck = New System.Windows.Forms.Label
		Me.framePayTypeCash = New System.Windows.Forms.Panel
		Me.txtDepositCash = New System.Windows.Forms.TextBox
		Me.lblDepositCash = New System.Windows.Forms.Label
		Me.framePayTypeCredit = New System.Windows.Forms.Panel
		Me.CtlCreditCard1 = New ctlCreditCard
		Me.lblCheckDate = New System.Windows.Forms.Label
		Me.lblAmount = New System.Windows.Forms.Label
		Me.lblPayType = New System.Windows.Forms.Label
		Me.frmTender_Fill_Panel = New System.Windows.Forms.Panel
		Me.dtpCheckDate = New ctlDateEditor
		Me.cboPayMethod = New ctlADOFillCombo
		Me.txtTender = New ctlFloatingText
		Me._frmTender_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
		Me.tb = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
		Me._frmTender_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
		Me._frmTender_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
		Me._frmTender_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
		Me.Frame2.SuspendLayout()
		Me.framePayTypeCheck.SuspendLayout()
		Me.framePayTypeCash.SuspendLayout()
		Me.framePayTypeCredit.SuspendLayout()
		Me.frmTender_Fill_Panel.SuspendLayout()
		CType(Me.dtpCheckDate, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.tb, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'cmdAddPayment
		'
		Me.cmdAddPayment.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAddPayment.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAddPayment.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdAddPayment.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAddPayment.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAddPayment.Location = New System.Drawing.Point(123, 296)
		Me.cmdAddPayment.Name = "cmdAddPayment"
		Me.cmdAddPayment.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAddPayment.Size = New System.Drawing.Size(102, 25)
		Me.cmdAddPayment.TabIndex = 4
		Me.cmdAddPayment.Text = "&Add Payment"
		Me.cmdAddPayment.UseVisualStyleBackColor = False
		'
		'txtAccount
		'
		Me.txtAccount.AcceptsReturn = True
		Me.txtAccount.BackColor = System.Drawing.SystemColors.Window
		Me.txtAccount.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAccount.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtAccount.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAccount.Location = New System.Drawing.Point(248, 34)
		Me.txtAccount.MaxLength = 0
		Me.txtAccount.Name = "txtAccount"
		Me.txtAccount.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAccount.Size = New System.Drawing.Size(81, 20)
		Me.txtAccount.TabIndex = 46
		Me.txtAccount.TabStop = False
		Me.txtAccount.Visible = False
		'
		'Frame2
		'
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.lblType_3)
		Me.Frame2.Controls.Add(Me.lblType_2)
		Me.Frame2.Controls.Add(Me.lblType_1)
		Me.Frame2.Controls.Add(Me.lblType_0)
		Me.Frame2.Controls.Add(Me.lblPayment_3)
		Me.Frame2.Controls.Add(Me.lblPayment_2)
		Me.Frame2.Controls.Add(Me.lblPayment_1)
		Me.Frame2.Controls.Add(Me.lblPayment_0)
		Me.Frame2.Controls.Add(Me.lbl)
		Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(343, 116)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(313, 219)
		Me.Frame2.TabIndex = 58
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "Payments"
		'
		'lblType_3
		'
		Me.lblType_3.BackColor = System.Drawing.Color.Transparent
		Me.lblType_3.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblType_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblType_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblType_3.Location = New System.Drawing.Point(13, 130)
		Me.lblType_3.Name = "lblType_3"
		Me.lblType_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblType_3.Size = New System.Drawing.Size(150, 21)
		Me.lblType_3.TabIndex = 46
		Me.lblType_3.Text = "Type"
		'
		'lblType_2
		'
		Me.lblType_2.BackColor = System.Drawing.Color.Transparent
		Me.lblType_2.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblType_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblType_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblType_2.Location = New System.Drawing.Point(13, 99)
		Me.lblType_2.Name = "lblType_2"
		Me.lblType_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblType_2.Size = New System.Drawing.Size(150, 21)
		Me.lblType_2.TabIndex = 45
		Me.lblType_2.Text = "Type"
		'
		'lblType_1
		'
		Me.lblType_1.BackColor = System.Drawing.Color.Transparent
		Me.lblType_1.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblType_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblType_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblType_1.Location = New System.Drawing.Point(13, 69)
		Me.lblType_1.Name = "lblType_1"
		Me.lblType_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblType_1.Size = New System.Drawing.Size(150, 21)
		Me.lblType_1.TabIndex = 44
		Me.lblType_1.Text = "Type"
		'
		'lblType_0
		'
		Me.lblType_0.BackColor = System.Drawing.Color.Transparent
		Me.lblType_0.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblType_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblType_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblType_0.Location = New System.Drawing.Point(13, 39)
		Me.lblType_0.Name = "lblType_0"
		Me.lblType_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblType_0.Size = New System.Drawing.Size(150, 21)
		Me.lblType_0.TabIndex = 43
		Me.lblType_0.Text = "Type"
		'
		'lblPayment_3
		'
		Me.lblPayment_3.BackColor = System.Drawing.SystemColors.Control
		Me.lblPayment_3.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblPayment_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPayment_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPayment_3.Location = New System.Drawing.Point(191, 130)
		Me.lblPayment_3.Name = "lblPayment_3"
		Me.lblPayment_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPayment_3.Size = New System.Drawing.Size(114, 21)
		Me.lblPayment_3.TabIndex = 31
		Me.lblPayment_3.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblPayment_2
		'
		Me.lblPayment_2.BackColor = System.Drawing.SystemColors.Control
		Me.lblPayment_2.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblPayment_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPayment_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPayment_2.Location = New System.Drawing.Point(191, 99)
		Me.lblPayment_2.Name = "lblPayment_2"
		Me.lblPayment_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPayment_2.Size = New System.Drawing.Size(114, 21)
		Me.lblPayment_2.TabIndex = 30
		Me.lblPayment_2.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblPayment_1
		'
		Me.lblPayment_1.BackColor = System.Drawing.SystemColors.Control
		Me.lblPayment_1.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblPayment_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPayment_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPayment_1.Location = New System.Drawing.Point(191, 69)
		Me.lblPayment_1.Name = "lblPayment_1"
		Me.lblPayment_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPayment_1.Size = New System.Drawing.Size(114, 21)
		Me.lblPayment_1.TabIndex = 29
		Me.lblPayment_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblPayment_0
		'
		Me.lblPayment_0.BackColor = System.Drawing.SystemColors.Control
		Me.lblPayment_0.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblPayment_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPayment_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPayment_0.Location = New System.Drawing.Point(191, 39)
		Me.lblPayment_0.Name = "lblPayment_0"
		Me.lblPayment_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPayment_0.Size = New System.Drawing.Size(114, 21)
		Me.lblPayment_0.TabIndex = 28
		Me.lblPayment_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lbl
		'
		Me.lbl.BackColor = System.Drawing.SystemColors.Control
		Me.lbl.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lbl.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl.Location = New System.Drawing.Point(6, 178)
		Me.lbl.Name = "lbl"
		Me.lbl.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbl.Size = New System.Drawing.Size(299, 21)
		Me.lbl.TabIndex = 59
		Me.lbl.Text = "Click on Payment Amount Above to Edit Payment"
		Me.lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblBalance
		'
		Me.lblBalance.BackColor = System.Drawing.SystemColors.Control
		Me.lblBalance.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBalance.Font = New System.Drawing.Font("Arial", 13.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblBalance.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBalance.Location = New System.Drawing.Point(512, 62)
		Me.lblBalance.Name = "lblBalance"
		Me.lblBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBalance.Size = New System.Drawing.Size(136, 25)
		Me.lblBalance.TabIndex = 26
		Me.lblBalance.Text = "$1,000,000.00"
		Me.lblBalance.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblChange
		'
		Me.lblChange.BackColor = System.Drawing.SystemColors.Control
		Me.lblChange.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblChange.Font = New System.Drawing.Font("Arial", 13.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblChange.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblChange.Location = New System.Drawing.Point(351, 62)
		Me.lblChange.Name = "lblChange"
		Me.lblChange.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblChange.Size = New System.Drawing.Size(155, 25)
		Me.lblChange.TabIndex = 25
		Me.lblChange.Text = "BALANCE DUE:"
		'
		'lblTotalAmt
		'
		Me.lblTotalAmt.BackColor = System.Drawing.SystemColors.Control
		Me.lblTotalAmt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTotalAmt.Font = New System.Drawing.Font("Arial", 13.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTotalAmt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTotalAmt.Location = New System.Drawing.Point(516, 30)
		Me.lblTotalAmt.Name = "lblTotalAmt"
		Me.lblTotalAmt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTotalAmt.Size = New System.Drawing.Size(132, 25)
		Me.lblTotalAmt.TabIndex = 23
		Me.lblTotalAmt.Text = "$1,000,000.00"
		Me.lblTotalAmt.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblTotal_0
		'
		Me._lblTotal_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblTotal_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTotal_0.Font = New System.Drawing.Font("Arial", 13.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTotal_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblTotal_0.Location = New System.Drawing.Point(351, 30)
		Me._lblTotal_0.Name = "_lblTotal_0"
		Me._lblTotal_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTotal_0.Size = New System.Drawing.Size(159, 25)
		Me._lblTotal_0.TabIndex = 22
		Me._lblTotal_0.Text = "TOTAL:"
		'
		'cboPayment
		'
		Me.cboPayment.BackColor = System.Drawing.SystemColors.Window
		Me.cboPayment.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboPayment.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboPayment.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboPayment.Items.AddRange(New Object() {"Cash", "Check", "Credit Card"})
		Me.cboPayment.Location = New System.Drawing.Point(248, 9)
		Me.cboPayment.Name = "cboPayment"
		Me.cboPayment.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboPayment.Size = New System.Drawing.Size(82, 22)
		Me.cboPayment.TabIndex = 44
		Me.cboPayment.TabStop = False
		Me.cboPayment.Visible = False
		'
		'framePayTypeCheck
		'
		Me.framePayTypeCheck.BackColor = System.Drawing.SystemColors.Control
		Me.framePayTypeCheck.Controls.Add(Me.txtCheck)
		Me.framePayTypeCheck.Controls.Add(Me.txtDepositCheck)
		Me.framePayTypeCheck.Controls.Add(Me.lblDepositCheck)
		Me.framePayTypeCheck.Controls.Add(Me.lblCheck)
		Me.framePayTypeCheck.Cursor = System.Windows.Forms.Cursors.Default
		Me.framePayTypeCheck.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.framePayTypeCheck.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framePayTypeCheck.Location = New System.Drawing.Point(8, 86)
		Me.framePayTypeCheck.Name = "framePayTypeCheck"
		Me.framePayTypeCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.framePayTypeCheck.Size = New System.Drawing.Size(269, 69)
		Me.framePayTypeCheck.TabIndex = 3
		Me.framePayTypeCheck.Visible = False
		'
		'txtCheck
		'
		Me.txtCheck.AcceptsReturn = True
		Me.txtCheck.BackColor = System.Drawing.SystemColors.Window
		Me.txtCheck.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCheck.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCheck.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCheck.Location = New System.Drawing.Point(115, 6)
		Me.txtCheck.MaxLength = 12
		Me.txtCheck.Name = "txtCheck"
		Me.txtCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCheck.Size = New System.Drawing.Size(113, 20)
		Me.txtCheck.TabIndex = 0
		'
		'txtDepositCheck
		'
		Me.txtDepositCheck.AcceptsReturn = True
		Me.txtDepositCheck.BackColor = System.Drawing.SystemColors.Window
		Me.txtDepositCheck.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDepositCheck.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDepositCheck.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDepositCheck.Location = New System.Drawing.Point(115, 31)
		Me.txtDepositCheck.MaxLength = 6
		Me.txtDepositCheck.Name = "txtDepositCheck"
		Me.txtDepositCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDepositCheck.Size = New System.Drawing.Size(113, 20)
		Me.txtDepositCheck.TabIndex = 1
		'
		'lblDepositCheck
		'
		Me.lblDepositCheck.BackColor = System.Drawing.Color.Transparent
		Me.lblDepositCheck.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDepositCheck.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDepositCheck.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDepositCheck.Location = New System.Drawing.Point(3, 31)
		Me.lblDepositCheck.Name = "lblDepositCheck"
		Me.lblDepositCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDepositCheck.Size = New System.Drawing.Size(65, 21)
		Me.lblDepositCheck.TabIndex = 35
		Me.lblDepositCheck.Text = "Deposit #"
		'
		'lblCheck
		'
		Me.lblCheck.BackColor = System.Drawing.Color.Transparent
		Me.lblCheck.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCheck.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCheck.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCheck.Location = New System.Drawing.Point(3, 7)
		Me.lblCheck.Name = "lblCheck"
		Me.lblCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCheck.Size = New System.Drawing.Size(81, 21)
		Me.lblCheck.TabIndex = 33
		Me.lblCheck.Text = "Check #"
		'
		'framePayTypeCash
		'
		Me.framePayTypeCash.BackColor = System.Drawing.SystemColors.Control
		Me.framePayTypeCash.Controls.Add(Me.txtDepositCash)
		Me.framePayTypeCash.Controls.Add(Me.lblDepositCash)
		Me.framePayTypeCash.Cursor = System.Windows.Forms.Cursors.Default
		Me.framePayTypeCash.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.framePayTypeCash.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framePayTypeCash.Location = New System.Drawing.Point(8, 86)
		Me.framePayTypeCash.Name = "framePayTypeCash"
		Me.framePayTypeCash.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.framePayTypeCash.Size = New System.Drawing.Size(266, 45)
		Me.framePayTypeCash.TabIndex = 3
		'
		'txtDepositCash
		'
		Me.txtDepositCash.AcceptsReturn = True
		Me.txtDepositCash.BackColor = System.Drawing.SystemColors.Window
		Me.txtDepositCash.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDepositCash.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDepositCash.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDepositCash.Location = New System.Drawing.Point(115, 8)
		Me.txtDepositCash.MaxLength = 6
		Me.txtDepositCash.Name = "txtDepositCash"
		Me.txtDepositCash.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDepositCash.Size = New System.Drawing.Size(113, 20)
		Me.txtDepositCash.TabIndex = 11
		'
		'lblDepositCash
		'
		Me.lblDepositCash.BackColor = System.Drawing.SystemColors.Control
		Me.lblDepositCash.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDepositCash.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDepositCash.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDepositCash.Location = New System.Drawing.Point(0, 8)
		Me.lblDepositCash.Name = "lblDepositCash"
		Me.lblDepositCash.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDepositCash.Size = New System.Drawing.Size(57, 21)
		Me.lblDepositCash.TabIndex = 36
		Me.lblDepositCash.Text = "Deposit #"
		'
		'framePayTypeCredit
		'
		Me.framePayTypeCredit.BackColor = System.Drawing.SystemColors.Control
		Me.framePayTypeCredit.Controls.Add(Me.CtlCreditCard1)
		Me.framePayTypeCredit.Cursor = System.Windows.Forms.Cursors.Default
		Me.framePayTypeCredit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.framePayTypeCredit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framePayTypeCredit.Location = New System.Drawing.Point(8, 86)
		Me.framePayTypeCredit.Name = "framePayTypeCredit"
		Me.framePayTypeCredit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.framePayTypeCredit.Size = New System.Drawing.Size(322, 184)
		Me.framePayTypeCredit.TabIndex = 3
		Me.framePayTypeCredit.Visible = False
		'
		'CtlCreditCard1
		'
		Me.CtlCreditCard1.Authorization = ""
		Me.CtlCreditCard1.BillingZip = ""
		Me.CtlCreditCard1.CardNumber = ""
		Me.CtlCreditCard1.CustNo = ""
		Me.CtlCreditCard1.ExpireDate = New Date(2007, 4, 1, 0, 0, 0, 0)
		Me.CtlCreditCard1.FraudPreventionEnabled = True
		Me.CtlCreditCard1.IsReadOnly = False
		Me.CtlCreditCard1.Location = New System.Drawing.Point(3, 3)
		Me.CtlCreditCard1.Name = "CtlCreditCard1"
		Me.CtlCreditCard1.NameOnCard = ""
		Me.CtlCreditCard1.SecurityCode = ""
		Me.CtlCreditCard1.Size = New System.Drawing.Size(315, 172)
		Me.CtlCreditCard1.TabIndex = 0
		Me.CtlCreditCard1.Track2Data = ""
		Me.CtlCreditCard1.TransID = ""
		'
		'lblCheckDate
		'
		Me.lblCheckDate.BackColor = System.Drawing.Color.Transparent
		Me.lblCheckDate.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCheckDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCheckDate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCheckDate.Location = New System.Drawing.Point(11, 41)
		Me.lblCheckDate.Name = "lblCheckDate"
		Me.lblCheckDate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCheckDate.Size = New System.Drawing.Size(81, 14)
		Me.lblCheckDate.TabIndex = 47
		Me.lblCheckDate.Text = "Date"
		'
		'lblAmount
		'
		Me.lblAmount.AutoSize = True
		Me.lblAmount.BackColor = System.Drawing.SystemColors.Control
		Me.lblAmount.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAmount.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAmount.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAmount.Location = New System.Drawing.Point(11, 67)
		Me.lblAmount.Name = "lblAmount"
		Me.lblAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAmount.Size = New System.Drawing.Size(92, 14)
		Me.lblAmount.TabIndex = 55
		Me.lblAmount.Text = "Amount Received"
		'
		'lblPayType
		'
		Me.lblPayType.AutoSize = True
		Me.lblPayType.BackColor = System.Drawing.SystemColors.Control
		Me.lblPayType.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPayType.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPayType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPayType.Location = New System.Drawing.Point(11, 12)
		Me.lblPayType.Name = "lblPayType"
		Me.lblPayType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPayType.Size = New System.Drawing.Size(86, 14)
		Me.lblPayType.TabIndex = 53
		Me.lblPayType.Text = "Payment Method"
		'
		'frmTender_Fill_Panel
		'
		Me.frmTender_Fill_Panel.Controls.Add(Me.lblBalance)
		Me.frmTender_Fill_Panel.Controls.Add(Me.lblTotalAmt)
		Me.frmTender_Fill_Panel.Controls.Add(Me.lblChange)
		Me.frmTender_Fill_Panel.Controls.Add(Me._lblTotal_0)
		Me.frmTender_Fill_Panel.Controls.Add(Me.framePayTypeCheck)
		Me.frmTender_Fill_Panel.Controls.Add(Me.cmdAddPayment)
		Me.frmTender_Fill_Panel.Controls.Add(Me.framePayTypeCash)
		Me.frmTender_Fill_Panel.Controls.Add(Me.dtpCheckDate)
		Me.frmTender_Fill_Panel.Controls.Add(Me.framePayTypeCredit)
		Me.frmTender_Fill_Panel.Controls.Add(Me.cboPayMethod)
		Me.frmTender_Fill_Panel.Controls.Add(Me.txtAccount)
		Me.frmTender_Fill_Panel.Controls.Add(Me.lblCheckDate)
		Me.frmTender_Fill_Panel.Controls.Add(Me.Frame2)
		Me.frmTender_Fill_Panel.Controls.Add(Me.txtTender)
		Me.frmTender_Fill_Panel.Controls.Add(Me.cboPayment)
		Me.frmTender_Fill_Panel.Controls.Add(Me.lblAmount)
		Me.frmTender_Fill_Panel.Controls.Add(Me.lblPayType)
		Me.frmTender_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
		Me.frmTender_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
		Me.frmTender_Fill_Panel.Location = New System.Drawing.Point(0, 24)
		Me.frmTender_Fill_Panel.Name = "frmTender_Fill_Panel"
		Me.frmTender_Fill_Panel.Size = New System.Drawing.Size(660, 348)
		Me.frmTender_Fill_Panel.TabIndex = 0
		'
		'dtpCheckDate
		'
		Me.dtpCheckDate.AutoFillDate = CType(1, Infragistics.Win.UltraWinMaskedEdit.AutoFillDate)
		Me.dtpCheckDate.GridObject = Nothing
		Me.dtpCheckDate.Location = New System.Drawing.Point(123, 37)
		Me.dtpCheckDate.MaskInput = ""
		Me.dtpCheckDate.Name = "dtpCheckDate"
		Me.dtpCheckDate.Size = New System.Drawing.Size(113, 21)
		Me.dtpCheckDate.TabIndex = 1
		'
		'cboPayMethod
		'
		Me.cboPayMethod.BackColor = System.Drawing.SystemColors.Window
		Me.cboPayMethod.Colors = False
		Me.cboPayMethod.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboPayMethod.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboPayMethod.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboPayMethod.Location = New System.Drawing.Point(123, 9)
		Me.cboPayMethod.Name = "cboPayMethod"
		Me.cboPayMethod.RequireListEntry = False
		Me.cboPayMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboPayMethod.Size = New System.Drawing.Size(113, 22)
		Me.cboPayMethod.TabIndex = 0
		Me.cboPayMethod.Value = ""
		'
		'txtTender
		'
		Me.txtTender.AcceptsReturn = True
		Me.txtTender.BackColor = System.Drawing.SystemColors.Window
		Me.txtTender.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTender.Digits = 2
		Me.txtTender.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTender.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTender.FormatString = ""
		Me.txtTender.Location = New System.Drawing.Point(123, 64)
		Me.txtTender.MaxLength = 0
		Me.txtTender.Multiline = True
		Me.txtTender.Name = "txtTender"
		Me.txtTender.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTender.Size = New System.Drawing.Size(113, 21)
		Me.txtTender.TabIndex = 2
		Me.txtTender.Text = "0.00"
		Me.txtTender.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtTender.Value = 0
		'
		'_frmTender_Toolbars_Dock_Area_Left
		'
		Me._frmTender_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frmTender_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
		Me._frmTender_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
		Me._frmTender_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frmTender_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 24)
		Me._frmTender_Toolbars_Dock_Area_Left.Name = "_frmTender_Toolbars_Dock_Area_Left"
		Me._frmTender_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 348)
		Me._frmTender_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tb
		'
		'tb
		'
		Me.tb.DesignerFlags = 1
		Me.tb.DockWithinContainer = Me
		Me.tb.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
		Me.tb.LockToolbars = True
		OptionSet3.AllowAllUp = False
		Me.tb.OptionSets.Add(OptionSet3)
		Me.tb.ShowFullMenusDelay = 500
		Me.tb.Style = CType(7, Infragistics.Win.UltraWinToolbars.ToolbarStyle)
		UltraToolbar1.DockedColumn = 0
		UltraToolbar1.DockedRow = 0
		ButtonTool1.InstanceProps.IsFirstInGroup = True
		StateButtonTool1.InstanceProps.IsFirstInGroup = True
		StateButtonTool2.Checked = True
		ButtonTool3.InstanceProps.IsFirstInGroup = True
		ButtonTool4.InstanceProps.IsFirstInGroup = True
		UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, StateButtonTool1, StateButtonTool2, StateButtonTool3, ButtonTool3, ButtonTool4})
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
		Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
		ButtonTool5.SharedPropsInternal.AppearancesSmall.Appearance = Appearance1
		ButtonTool5.SharedPropsInternal.Caption = "Help"
		ButtonTool5.SharedPropsInternal.DisplayStyle = CType(5, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
		Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
		ButtonTool6.SharedPropsInternal.AppearancesSmall.Appearance = Appearance2
		ButtonTool6.SharedPropsInternal.Caption = "&Save"
		ButtonTool6.SharedPropsInternal.DisplayStyle = CType(4, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
		Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
		ButtonTool7.SharedPropsInternal.AppearancesSmall.Appearance = Appearance3
		ButtonTool7.SharedPropsInternal.Caption = "Save and Charge"
		ButtonTool7.SharedPropsInternal.DisplayStyle = CType(4, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
		Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
		ButtonTool8.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
		ButtonTool8.SharedPropsInternal.Caption = "Remove Payments"
		ButtonTool8.SharedPropsInternal.DisplayStyle = CType(4, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
		StateButtonTool4.OptionSetKey = "PrintOptions"
		Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
		StateButtonTool4.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5
		StateButtonTool4.SharedPropsInternal.Caption = "Receipt"
		StateButtonTool4.SharedPropsInternal.DisplayStyle = CType(4, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
		StateButtonTool5.Checked = True
		StateButtonTool5.OptionSetKey = "PrintOptions"
		Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
		StateButtonTool5.SharedPropsInternal.AppearancesSmall.Appearance = Appearance6
		StateButtonTool5.SharedPropsInternal.Caption = "Print"
		StateButtonTool5.SharedPropsInternal.DisplayStyle = CType(4, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
		StateButtonTool6.OptionSetKey = "PrintOptions"
		Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
		StateButtonTool6.SharedPropsInternal.AppearancesSmall.Appearance = Appearance7
		StateButtonTool6.SharedPropsInternal.Caption = "Don't Print"
		StateButtonTool6.SharedPropsInternal.DisplayStyle = CType(4, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
		Me.tb.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, StateButtonTool4, StateButtonTool5, StateButtonTool6})
		'
		'_frmTender_Toolbars_Dock_Area_Right
		'
		Me._frmTender_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frmTender_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
		Me._frmTender_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
		Me._frmTender_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frmTender_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(660, 24)
		Me._frmTender_Toolbars_Dock_Area_Right.Name = "_frmTender_Toolbars_Dock_Area_Right"
		Me._frmTender_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 348)
		Me._frmTender_Toolbars_Dock_Area_Right.ToolbarsManager = Me.tb
		'
		'_frmTender_Toolbars_Dock_Area_Top
		'
		Me._frmTender_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frmTender_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
		Me._frmTender_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
		Me._frmTender_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frmTender_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
		Me._frmTender_Toolbars_Dock_Area_Top.Name = "_frmTender_Toolbars_Dock_Area_Top"
		Me._frmTender_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(660, 24)
		Me._frmTender_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tb
		'
		'_frmTender_Toolbars_Dock_Area_Bottom
		'
		Me._frmTender_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frmTender_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
		Me._frmTender_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
		Me._frmTender_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frmTender_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 372)
		Me._frmTender_Toolbars_Dock_Area_Bottom.Name = "_frmTender_Toolbars_Dock_Area_Bottom"
		Me._frmTender_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(660, 0)
		Me._frmTender_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.tb
		'
		'frmTender
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(660, 372)
		Me.Controls.Add(Me.frmTender_Fill_Panel)
		Me.Controls.Add(Me._frmTender_Toolbars_Dock_Area_Left)
		Me.Controls.Add(Me._frmTender_Toolbars_Dock_Area_Right)
		Me.Controls.Add(Me._frmTender_Toolbars_Dock_Area_Top)
		Me.Controls.Add(Me._frmTender_Toolbars_Dock_Area_Bottom)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "frmTender"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Tender"
		Me.Frame2.ResumeLayout(False)
		Me.framePayTypeCheck.ResumeLayout(False)
		Me.framePayTypeCheck.PerformLayout()
		Me.framePayTypeCash.ResumeLayout(False)
		Me.framePayTypeCash.PerformLayout()
		Me.framePayTypeCredit.ResumeLayout(False)
		Me.frmTender_Fill_Panel.ResumeLayout(False)
		Me.frmTender_Fill_Panel.PerformLayout()
		CType(Me.dtpCheckDate, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.tb, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
