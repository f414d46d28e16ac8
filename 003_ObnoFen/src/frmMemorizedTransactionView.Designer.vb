<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemorizedTransactionView
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMemorizedTransactionView))
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Transparent")
        Dim OptionSet2 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Draw Tool")
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Refresh")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Refresh")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.fgTransactions = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.pnlTransactions = New System.Windows.Forms.Panel
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.fgTransactions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTransactions.SuspendLayout()
        Me.SuspendLayout()
        '
        'fgTransactions
        '
        Me.fgTransactions.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgTransactions.AllowEditing = False
        Me.fgTransactions.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromCursor
        Me.fgTransactions.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.fgTransactions.ColumnInfo = resources.GetString("fgTransactions.ColumnInfo")
        Me.fgTransactions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgTransactions.ExtendLastCol = True
        Me.fgTransactions.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgTransactions.Location = New System.Drawing.Point(0, 0)
        Me.fgTransactions.Name = "fgTransactions"
        Me.fgTransactions.Rows.Count = 2
        Me.fgTransactions.Rows.DefaultSize = 17
        Me.fgTransactions.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgTransactions.Size = New System.Drawing.Size(571, 228)
        Me.fgTransactions.StyleInfo = resources.GetString("fgTransactions.StyleInfo")
        Me.fgTransactions.TabIndex = 4
        '
        'TB
        '
        Me.TB.DesignerFlags = 1
        Me.TB.DockWithinContainer = Me
        Me.TB.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.TB.LockToolbars = True
        Me.TB.MdiMergeable = False
        OptionSet1.AllowAllUp = False
        OptionSet2.AllowAllUp = False
        Me.TB.OptionSets.Add(OptionSet1)
        Me.TB.OptionSets.Add(OptionSet2)
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5})
        UltraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "Standard"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance1.Image = resources.GetObject("Appearance1.Image")
        ButtonTool9.SharedPropsInternal.AppearancesSmall.Appearance = Appearance1
        ButtonTool9.SharedPropsInternal.Caption = "Refresh"
        Appearance2.Image = resources.GetObject("Appearance2.Image")
        ButtonTool10.SharedPropsInternal.AppearancesSmall.Appearance = Appearance2
        ButtonTool10.SharedPropsInternal.Caption = "Help"
        Appearance3.Image = resources.GetObject("Appearance3.Image")
        ButtonTool11.SharedPropsInternal.AppearancesSmall.Appearance = Appearance3
        ButtonTool11.SharedPropsInternal.Caption = "Delete"
        ButtonTool11.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyAlways
        Appearance4.Image = resources.GetObject("Appearance4.Image")
        ButtonTool6.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
        ButtonTool6.SharedPropsInternal.Caption = "Create Transaction"
        ButtonTool6.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyAlways
        Appearance5.Image = resources.GetObject("Appearance5.Image")
        ButtonTool7.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5
        ButtonTool7.SharedPropsInternal.Caption = "Edit"
        ButtonTool7.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyAlways
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool6, ButtonTool7})
        '
        'pnlTransactions
        '
        Me.pnlTransactions.Controls.Add(Me.fgTransactions)
        Me.pnlTransactions.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlTransactions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTransactions.Location = New System.Drawing.Point(0, 24)
        Me.pnlTransactions.Name = "pnlTransactions"
        Me.pnlTransactions.Size = New System.Drawing.Size(571, 228)
        Me.pnlTransactions.TabIndex = 0
        '
        '_frmMemorizedTransactionView_Toolbars_Dock_Area_Left
        '
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 24)
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Left.Name = "_frmMemorizedTransactionView_Toolbars_Dock_Area_Left"
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 228)
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmMemorizedTransactionView_Toolbars_Dock_Area_Right
        '
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(571, 24)
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Right.Name = "_frmMemorizedTransactionView_Toolbars_Dock_Area_Right"
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 228)
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmMemorizedTransactionView_Toolbars_Dock_Area_Top
        '
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Top.Name = "_frmMemorizedTransactionView_Toolbars_Dock_Area_Top"
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(571, 24)
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmMemorizedTransactionView_Toolbars_Dock_Area_Bottom
        '
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 252)
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Bottom.Name = "_frmMemorizedTransactionView_Toolbars_Dock_Area_Bottom"
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(571, 0)
        Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'frmMemorizedTransactionView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(571, 252)
        Me.Controls.Add(Me.pnlTransactions)
        Me.Controls.Add(Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmMemorizedTransactionView_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMemorizedTransactionView"
        Me.Text = "Memorized Transactions"
        CType(Me.fgTransactions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTransactions.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents fgTransactions As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents pnlTransactions As System.Windows.Forms.Panel
    Friend WithEvents _frmMemorizedTransactionView_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMemorizedTransactionView_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMemorizedTransactionView_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMemorizedTransactionView_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
End Class
