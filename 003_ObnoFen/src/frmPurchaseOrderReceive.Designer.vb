Partial Friend Class frmPurchaseOrderReceive
    Inherits ObnoFen.clsFormBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPurchaseOrderReceive))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Receive From PO")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Receive From PO")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Receive All")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Receive All")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save and Create Bill")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save and Create Bill")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Clear")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Clear")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Split")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Split")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print Barcodes")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print Barcodes")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Scan")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Scan")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.fgJournal = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.pnlRight = New System.Windows.Forms.Panel
        Me.pnlLeft = New System.Windows.Forms.Panel
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblTotal = New System.Windows.Forms.Label
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.lblPayTo = New System.Windows.Forms.Label
        Me.cbVendor = New ObnoFen.ctlADOFillCombo
        Me.lblDate = New System.Windows.Forms.Label
        Me.dtpDate = New ObnoFen.ctlDateEditor
        Me.lblTerms = New System.Windows.Forms.Label
        Me.cbTerms = New ObnoFen.ctlADOFillCombo
        Me.Label2 = New System.Windows.Forms.Label
        Me.cbRecBy = New ObnoFen.ctlADOFillCombo
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.Panel1.SuspendLayout()
        CType(Me.fgJournal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        Me.pnlTop.SuspendLayout()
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
        Me.fgJournal.ColumnInfo = resources.GetString("fgJournal.ColumnInfo")
        Me.fgJournal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgJournal.ExtendLastCol = True
        Me.fgJournal.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgJournal.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fgJournal.Location = New System.Drawing.Point(8, 96)
        Me.fgJournal.Name = "fgJournal"
        Me.fgJournal.Rows.Count = 1
        Me.fgJournal.Rows.DefaultSize = 21
        Me.fgJournal.Size = New System.Drawing.Size(748, 296)
        Me.fgJournal.TabIndex = 1
        '
        'pnlRight
        '
        Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlRight.Location = New System.Drawing.Point(756, 96)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(8, 296)
        Me.pnlRight.TabIndex = 8
        '
        'pnlLeft
        '
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLeft.Location = New System.Drawing.Point(0, 96)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(8, 296)
        Me.pnlLeft.TabIndex = 6
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.Panel2)
        Me.pnlBottom.Controls.Add(Me.Label6)
        Me.pnlBottom.Controls.Add(Me.lblTotal)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 392)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(764, 35)
        Me.pnlBottom.TabIndex = 2
        '
        'Panel2
        '
        Me.Panel2.Location = New System.Drawing.Point(8, 4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(500, 26)
        Me.Panel2.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(560, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 20)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Total"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotal
        '
        Me.lblTotal.Location = New System.Drawing.Point(648, 8)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(108, 20)
        Me.lblTotal.TabIndex = 2
        Me.lblTotal.Text = "0.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.lblPayTo)
        Me.pnlTop.Controls.Add(Me.cbVendor)
        Me.pnlTop.Controls.Add(Me.lblDate)
        Me.pnlTop.Controls.Add(Me.dtpDate)
        Me.pnlTop.Controls.Add(Me.lblTerms)
        Me.pnlTop.Controls.Add(Me.cbTerms)
        Me.pnlTop.Controls.Add(Me.Label2)
        Me.pnlTop.Controls.Add(Me.cbRecBy)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(764, 96)
        Me.pnlTop.TabIndex = 0
        '
        'lblPayTo
        '
        Me.lblPayTo.Location = New System.Drawing.Point(8, 12)
        Me.lblPayTo.Name = "lblPayTo"
        Me.lblPayTo.Size = New System.Drawing.Size(80, 20)
        Me.lblPayTo.TabIndex = 0
        Me.lblPayTo.Text = "Vendor"
        Me.lblPayTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbVendor
        '
        Me.cbVendor.Location = New System.Drawing.Point(88, 12)
        Me.cbVendor.Name = "cbVendor"
        Me.cbVendor.Size = New System.Drawing.Size(274, 21)
        Me.cbVendor.TabIndex = 1
        '
        'lblDate
        '
        Me.lblDate.Location = New System.Drawing.Point(400, 12)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(80, 20)
        Me.lblDate.TabIndex = 2
        Me.lblDate.Text = "Date"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtpDate
        '
        Me.dtpDate.Location = New System.Drawing.Point(488, 12)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(120, 21)
        Me.dtpDate.TabIndex = 3
        '
        'lblTerms
        '
        Me.lblTerms.Location = New System.Drawing.Point(8, 40)
        Me.lblTerms.Name = "lblTerms"
        Me.lblTerms.Size = New System.Drawing.Size(80, 20)
        Me.lblTerms.TabIndex = 4
        Me.lblTerms.Text = "Terms"
        Me.lblTerms.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbTerms
        '
        Me.cbTerms.Location = New System.Drawing.Point(88, 40)
        Me.cbTerms.Name = "cbTerms"
        Me.cbTerms.Size = New System.Drawing.Size(274, 21)
        Me.cbTerms.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(400, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 20)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Received by"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbRecBy
        '
        Me.cbRecBy.Location = New System.Drawing.Point(488, 40)
        Me.cbRecBy.Name = "cbRecBy"
        Me.cbRecBy.Size = New System.Drawing.Size(180, 21)
        Me.cbRecBy.TabIndex = 7
        '
        'TB
        '
        Me.TB.DesignerFlags = 1
        Me.TB.DockWithinContainer = Me
        Me.TB.DockWithinContainerBaseType = GetType(ObnoFen.clsFormBase)
        Me.TB.LockToolbars = True
        Me.TB.MdiMergeable = False
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool6.InstanceProps.IsFirstInGroup = True
        ButtonTool9.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9})
        UltraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "Standard"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        ButtonTool21.SharedPropsInternal.Caption = "Receive From &PO"
        ButtonTool21.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool22.SharedPropsInternal.Caption = "Receive &All"
        ButtonTool22.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool23.SharedPropsInternal.Caption = "&Save"
        ButtonTool23.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool24.SharedPropsInternal.Caption = "Save and Bill"
        ButtonTool24.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool25.SharedPropsInternal.Caption = "&Clear"
        ButtonTool25.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool26.SharedPropsInternal.Caption = "S&plit"
        ButtonTool26.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool27.SharedPropsInternal.Caption = "Print Barcodes"
        ButtonTool27.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool28.SharedPropsInternal.Caption = "Scan Barcodes"
        ButtonTool28.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool29.SharedPropsInternal.Caption = "Help"
        ButtonTool29.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29})
        '
        '_frmPurchaseOrderReceive_Toolbars_Dock_Area_Left
        '
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 24)
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Left.Name = "_frmPurchaseOrderReceive_Toolbars_Dock_Area_Left"
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 427)
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmPurchaseOrderReceive_Toolbars_Dock_Area_Right
        '
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(764, 24)
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Right.Name = "_frmPurchaseOrderReceive_Toolbars_Dock_Area_Right"
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 427)
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmPurchaseOrderReceive_Toolbars_Dock_Area_Top
        '
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Top.Name = "_frmPurchaseOrderReceive_Toolbars_Dock_Area_Top"
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(764, 24)
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmPurchaseOrderReceive_Toolbars_Dock_Area_Bottom
        '
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 451)
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Bottom.Name = "_frmPurchaseOrderReceive_Toolbars_Dock_Area_Bottom"
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(764, 0)
        Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'frmPurchaseOrderReceive
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(764, 451)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmPurchaseOrderReceive_Toolbars_Dock_Area_Bottom)
        Me.Name = "frmPurchaseOrderReceive"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Receive Items"
        Me.Panel1.ResumeLayout(False)
        CType(Me.fgJournal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        CType(Me.dtpDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
