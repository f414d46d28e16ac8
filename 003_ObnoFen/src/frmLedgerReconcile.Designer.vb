Partial Friend Class frmLedgerReconcile
	Inherits System.Windows.Forms.Form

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
	Friend WithEvents pnlMain As System.Windows.Forms.Panel
	Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
	Friend WithEvents _frmImageEdit_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _frmImageEdit_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _frmImageEdit_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _frmImageEdit_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents fgJournal As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents pnlBottom As System.Windows.Forms.Panel
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents lblStatement As System.Windows.Forms.Label
	Friend WithEvents lblSelected As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents lblDifference As System.Windows.Forms.Label
	Friend WithEvents lblChecks As System.Windows.Forms.Label
	Friend WithEvents lblPaymentLabel As System.Windows.Forms.Label
	Friend WithEvents lblDeposits As System.Windows.Forms.Label
	Friend WithEvents lblDepositLabel As System.Windows.Forms.Label
	Friend WithEvents lblDiff As System.Windows.Forms.Label
	Friend WithEvents Label12 As System.Windows.Forms.Label
	Friend WithEvents lblBooksBalance As System.Windows.Forms.Label
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents lblAdjustedBalance As System.Windows.Forms.Label
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents lblOutstandingPayments As System.Windows.Forms.Label
	Friend WithEvents lblOutstandingPaymentsLabel As System.Windows.Forms.Label
	Friend WithEvents lblOutstandingDeposits As System.Windows.Forms.Label
	Friend WithEvents lblOutstandingDepositsLabel As System.Windows.Forms.Label
	Friend WithEvents lblBalancePerBank As System.Windows.Forms.Label
	Friend WithEvents lblBalancePerBankStatement As System.Windows.Forms.Label
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents Panel2 As System.Windows.Forms.Panel
	Friend WithEvents Panel3 As System.Windows.Forms.Panel
	Friend WithEvents Label4 As System.Windows.Forms.Label

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLedgerReconcile))
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Transparent")
        Dim OptionSet2 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Draw Tool")
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Select All")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Deselect All")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Select All")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Deselect All")
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.fgJournal = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblDiff = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.lblBooksBalance = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblAdjustedBalance = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblOutstandingPayments = New System.Windows.Forms.Label
        Me.lblOutstandingPaymentsLabel = New System.Windows.Forms.Label
        Me.lblOutstandingDeposits = New System.Windows.Forms.Label
        Me.lblOutstandingDepositsLabel = New System.Windows.Forms.Label
        Me.lblBalancePerBank = New System.Windows.Forms.Label
        Me.lblBalancePerBankStatement = New System.Windows.Forms.Label
        Me.lblChecks = New System.Windows.Forms.Label
        Me.lblPaymentLabel = New System.Windows.Forms.Label
        Me.lblDeposits = New System.Windows.Forms.Label
        Me.lblDepositLabel = New System.Windows.Forms.Label
        Me.lblDifference = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblSelected = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblStatement = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmImageEdit_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmImageEdit_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmImageEdit_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmImageEdit_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.pnlMain.SuspendLayout()
        CType(Me.fgJournal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.fgJournal)
        Me.pnlMain.Controls.Add(Me.pnlBottom)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 24)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(692, 442)
        Me.pnlMain.TabIndex = 2
        '
        'fgJournal
        '
        Me.fgJournal.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgJournal.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromCursor
        Me.fgJournal.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.fgJournal.ColumnInfo = resources.GetString("fgJournal.ColumnInfo")
        Me.fgJournal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgJournal.ExtendLastCol = True
        Me.fgJournal.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.fgJournal.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgJournal.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fgJournal.Location = New System.Drawing.Point(0, 0)
        Me.fgJournal.Name = "fgJournal"
        Me.fgJournal.Rows.Count = 34
        Me.fgJournal.Rows.DefaultSize = 17
        Me.fgJournal.Size = New System.Drawing.Size(692, 302)
        Me.fgJournal.StyleInfo = resources.GetString("fgJournal.StyleInfo")
        Me.fgJournal.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.fgJournal.TabIndex = 3
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.Panel3)
        Me.pnlBottom.Controls.Add(Me.Panel1)
        Me.pnlBottom.Controls.Add(Me.Panel2)
        Me.pnlBottom.Controls.Add(Me.lblDiff)
        Me.pnlBottom.Controls.Add(Me.Label12)
        Me.pnlBottom.Controls.Add(Me.lblBooksBalance)
        Me.pnlBottom.Controls.Add(Me.Label10)
        Me.pnlBottom.Controls.Add(Me.lblAdjustedBalance)
        Me.pnlBottom.Controls.Add(Me.Label7)
        Me.pnlBottom.Controls.Add(Me.lblOutstandingPayments)
        Me.pnlBottom.Controls.Add(Me.lblOutstandingPaymentsLabel)
        Me.pnlBottom.Controls.Add(Me.lblOutstandingDeposits)
        Me.pnlBottom.Controls.Add(Me.lblOutstandingDepositsLabel)
        Me.pnlBottom.Controls.Add(Me.lblBalancePerBank)
        Me.pnlBottom.Controls.Add(Me.lblBalancePerBankStatement)
        Me.pnlBottom.Controls.Add(Me.lblChecks)
        Me.pnlBottom.Controls.Add(Me.lblPaymentLabel)
        Me.pnlBottom.Controls.Add(Me.lblDeposits)
        Me.pnlBottom.Controls.Add(Me.lblDepositLabel)
        Me.pnlBottom.Controls.Add(Me.lblDifference)
        Me.pnlBottom.Controls.Add(Me.Label4)
        Me.pnlBottom.Controls.Add(Me.lblSelected)
        Me.pnlBottom.Controls.Add(Me.Label3)
        Me.pnlBottom.Controls.Add(Me.lblStatement)
        Me.pnlBottom.Controls.Add(Me.Label1)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 302)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(692, 140)
        Me.pnlBottom.TabIndex = 4
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.LightGray
        Me.Panel3.Location = New System.Drawing.Point(585, 43)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(95, 2)
        Me.Panel3.TabIndex = 24
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightGray
        Me.Panel1.Location = New System.Drawing.Point(158, 105)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(95, 2)
        Me.Panel1.TabIndex = 23
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.LightGray
        Me.Panel2.Location = New System.Drawing.Point(158, 62)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(95, 2)
        Me.Panel2.TabIndex = 22
        '
        'lblDiff
        '
        Me.lblDiff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiff.Location = New System.Drawing.Point(158, 111)
        Me.lblDiff.Name = "lblDiff"
        Me.lblDiff.Size = New System.Drawing.Size(95, 16)
        Me.lblDiff.TabIndex = 21
        Me.lblDiff.Text = "0.00"
        Me.lblDiff.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(9, 111)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(59, 13)
        Me.Label12.TabIndex = 20
        Me.Label12.Text = "Difference:"
        '
        'lblBooksBalance
        '
        Me.lblBooksBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBooksBalance.Location = New System.Drawing.Point(158, 87)
        Me.lblBooksBalance.Name = "lblBooksBalance"
        Me.lblBooksBalance.Size = New System.Drawing.Size(95, 16)
        Me.lblBooksBalance.TabIndex = 19
        Me.lblBooksBalance.Text = "0.00"
        Me.lblBooksBalance.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(9, 87)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(97, 13)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "Balance per Books"
        '
        'lblAdjustedBalance
        '
        Me.lblAdjustedBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdjustedBalance.Location = New System.Drawing.Point(158, 67)
        Me.lblAdjustedBalance.Name = "lblAdjustedBalance"
        Me.lblAdjustedBalance.Size = New System.Drawing.Size(95, 16)
        Me.lblAdjustedBalance.TabIndex = 17
        Me.lblAdjustedBalance.Text = "0.00"
        Me.lblAdjustedBalance.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 67)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(90, 13)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Adjusted Balance"
        '
        'lblOutstandingPayments
        '
        Me.lblOutstandingPayments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutstandingPayments.Location = New System.Drawing.Point(158, 45)
        Me.lblOutstandingPayments.Name = "lblOutstandingPayments"
        Me.lblOutstandingPayments.Size = New System.Drawing.Size(95, 16)
        Me.lblOutstandingPayments.TabIndex = 15
        Me.lblOutstandingPayments.Text = "0.00"
        Me.lblOutstandingPayments.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblOutstandingPaymentsLabel
        '
        Me.lblOutstandingPaymentsLabel.AutoSize = True
        Me.lblOutstandingPaymentsLabel.Location = New System.Drawing.Point(25, 45)
        Me.lblOutstandingPaymentsLabel.Name = "lblOutstandingPaymentsLabel"
        Me.lblOutstandingPaymentsLabel.Size = New System.Drawing.Size(125, 13)
        Me.lblOutstandingPaymentsLabel.TabIndex = 14
        Me.lblOutstandingPaymentsLabel.Text = "Outstanding Payments (-)"
        '
        'lblOutstandingDeposits
        '
        Me.lblOutstandingDeposits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutstandingDeposits.Location = New System.Drawing.Point(158, 29)
        Me.lblOutstandingDeposits.Name = "lblOutstandingDeposits"
        Me.lblOutstandingDeposits.Size = New System.Drawing.Size(95, 16)
        Me.lblOutstandingDeposits.TabIndex = 13
        Me.lblOutstandingDeposits.Text = "0.00"
        Me.lblOutstandingDeposits.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblOutstandingDepositsLabel
        '
        Me.lblOutstandingDepositsLabel.AutoSize = True
        Me.lblOutstandingDepositsLabel.Location = New System.Drawing.Point(25, 29)
        Me.lblOutstandingDepositsLabel.Name = "lblOutstandingDepositsLabel"
        Me.lblOutstandingDepositsLabel.Size = New System.Drawing.Size(123, 13)
        Me.lblOutstandingDepositsLabel.TabIndex = 12
        Me.lblOutstandingDepositsLabel.Text = "Outstanding Deposits (+)"
        '
        'lblBalancePerBank
        '
        Me.lblBalancePerBank.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBalancePerBank.Location = New System.Drawing.Point(158, 10)
        Me.lblBalancePerBank.Name = "lblBalancePerBank"
        Me.lblBalancePerBank.Size = New System.Drawing.Size(95, 16)
        Me.lblBalancePerBank.TabIndex = 11
        Me.lblBalancePerBank.Text = "0.00"
        Me.lblBalancePerBank.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblBalancePerBankStatement
        '
        Me.lblBalancePerBankStatement.AutoSize = True
        Me.lblBalancePerBankStatement.Location = New System.Drawing.Point(9, 10)
        Me.lblBalancePerBankStatement.Name = "lblBalancePerBankStatement"
        Me.lblBalancePerBankStatement.Size = New System.Drawing.Size(143, 13)
        Me.lblBalancePerBankStatement.TabIndex = 10
        Me.lblBalancePerBankStatement.Text = "Balance per Bank Statement"
        '
        'lblChecks
        '
        Me.lblChecks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChecks.Location = New System.Drawing.Point(377, 26)
        Me.lblChecks.Name = "lblChecks"
        Me.lblChecks.Size = New System.Drawing.Size(95, 16)
        Me.lblChecks.TabIndex = 9
        Me.lblChecks.Text = "0.00"
        Me.lblChecks.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPaymentLabel
        '
        Me.lblPaymentLabel.AutoSize = True
        Me.lblPaymentLabel.Location = New System.Drawing.Point(267, 26)
        Me.lblPaymentLabel.Name = "lblPaymentLabel"
        Me.lblPaymentLabel.Size = New System.Drawing.Size(93, 13)
        Me.lblPaymentLabel.TabIndex = 8
        Me.lblPaymentLabel.Text = "Payment Selected"
        '
        'lblDeposits
        '
        Me.lblDeposits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeposits.Location = New System.Drawing.Point(377, 10)
        Me.lblDeposits.Name = "lblDeposits"
        Me.lblDeposits.Size = New System.Drawing.Size(95, 16)
        Me.lblDeposits.TabIndex = 7
        Me.lblDeposits.Text = "0.00"
        Me.lblDeposits.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDepositLabel
        '
        Me.lblDepositLabel.AutoSize = True
        Me.lblDepositLabel.Location = New System.Drawing.Point(267, 10)
        Me.lblDepositLabel.Name = "lblDepositLabel"
        Me.lblDepositLabel.Size = New System.Drawing.Size(93, 13)
        Me.lblDepositLabel.TabIndex = 6
        Me.lblDepositLabel.Text = "Deposits Selected"
        '
        'lblDifference
        '
        Me.lblDifference.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDifference.Location = New System.Drawing.Point(588, 49)
        Me.lblDifference.Name = "lblDifference"
        Me.lblDifference.Size = New System.Drawing.Size(95, 16)
        Me.lblDifference.TabIndex = 5
        Me.lblDifference.Text = "0.00"
        Me.lblDifference.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(487, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 16)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Difference:"
        '
        'lblSelected
        '
        Me.lblSelected.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelected.Location = New System.Drawing.Point(588, 26)
        Me.lblSelected.Name = "lblSelected"
        Me.lblSelected.Size = New System.Drawing.Size(95, 16)
        Me.lblSelected.TabIndex = 3
        Me.lblSelected.Text = "0.00"
        Me.lblSelected.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(487, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Cleared balance:"
        '
        'lblStatement
        '
        Me.lblStatement.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatement.Location = New System.Drawing.Point(588, 10)
        Me.lblStatement.Name = "lblStatement"
        Me.lblStatement.Size = New System.Drawing.Size(95, 16)
        Me.lblStatement.TabIndex = 1
        Me.lblStatement.Text = "0.00"
        Me.lblStatement.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(487, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Ending balance:"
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
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool17.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool17})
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
        Appearance20.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        ButtonTool1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance20
        ButtonTool1.SharedPropsInternal.Caption = "Help"
        Appearance21.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool5.SharedPropsInternal.AppearancesSmall.Appearance = Appearance21
        ButtonTool5.SharedPropsInternal.Caption = "&Reconcile"
        ButtonTool5.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance26.Image = My.Resources.XPCheck
        ButtonTool7.SharedPropsInternal.AppearancesSmall.Appearance = Appearance26
        ButtonTool7.SharedPropsInternal.Caption = "Select All"
        ButtonTool7.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance27.Image = My.Resources.XP_Deselect
        ButtonTool18.SharedPropsInternal.AppearancesSmall.Appearance = Appearance27
        ButtonTool18.SharedPropsInternal.Caption = "Deselect All"
        ButtonTool18.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool5, ButtonTool7, ButtonTool18})
        '
        '_frmImageEdit_Toolbars_Dock_Area_Top
        '
        Me._frmImageEdit_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmImageEdit_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmImageEdit_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmImageEdit_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmImageEdit_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmImageEdit_Toolbars_Dock_Area_Top.Name = "_frmImageEdit_Toolbars_Dock_Area_Top"
        Me._frmImageEdit_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(692, 24)
        Me._frmImageEdit_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmImageEdit_Toolbars_Dock_Area_Bottom
        '
        Me._frmImageEdit_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmImageEdit_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmImageEdit_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmImageEdit_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmImageEdit_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 466)
        Me._frmImageEdit_Toolbars_Dock_Area_Bottom.Name = "_frmImageEdit_Toolbars_Dock_Area_Bottom"
        Me._frmImageEdit_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(692, 0)
        Me._frmImageEdit_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        '_frmImageEdit_Toolbars_Dock_Area_Left
        '
        Me._frmImageEdit_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmImageEdit_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmImageEdit_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmImageEdit_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmImageEdit_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 24)
        Me._frmImageEdit_Toolbars_Dock_Area_Left.Name = "_frmImageEdit_Toolbars_Dock_Area_Left"
        Me._frmImageEdit_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 442)
        Me._frmImageEdit_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmImageEdit_Toolbars_Dock_Area_Right
        '
        Me._frmImageEdit_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmImageEdit_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmImageEdit_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmImageEdit_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmImageEdit_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(692, 24)
        Me._frmImageEdit_Toolbars_Dock_Area_Right.Name = "_frmImageEdit_Toolbars_Dock_Area_Right"
        Me._frmImageEdit_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 442)
        Me._frmImageEdit_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        'frmLedgerReconcile
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(692, 466)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me._frmImageEdit_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmImageEdit_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmImageEdit_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmImageEdit_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmLedgerReconcile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reconcile"
        Me.pnlMain.ResumeLayout(False)
        CType(Me.fgJournal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
