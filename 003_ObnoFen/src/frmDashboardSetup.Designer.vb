<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDashboardSetup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDashboardSetup))
        Dim OptionSet3 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Transparent")
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Draw Tool")
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Reset to Default")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move Down")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move Up")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move Down")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move Up")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Reset to Default")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.fg = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.tb = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmDashboardSetup_Fill_Panel = New System.Windows.Forms.Panel
        Me._frmDashboardSetup_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmDashboardSetup_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmDashboardSetup_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmDashboardSetup_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.fg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmDashboardSetup_Fill_Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'fg
        '
        Me.fg.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fg.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fg.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.fg.ColumnInfo = resources.GetString("fg.ColumnInfo")
        Me.fg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fg.ExtendLastCol = True
        Me.fg.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fg.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.fg.Location = New System.Drawing.Point(0, 0)
        Me.fg.Name = "fg"
        Me.fg.Rows.Count = 5
        Me.fg.Rows.DefaultSize = 17
        Me.fg.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fg.Size = New System.Drawing.Size(531, 252)
        Me.fg.StyleInfo = resources.GetString("fg.StyleInfo")
        Me.fg.TabIndex = 0
        '
        'tb
        '
        Me.tb.DesignerFlags = 1
        Me.tb.DockWithinContainer = Me
        Me.tb.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.tb.LockToolbars = True
        OptionSet3.AllowAllUp = False
        OptionSet1.AllowAllUp = False
        Me.tb.OptionSets.Add(OptionSet3)
        Me.tb.OptionSets.Add(OptionSet1)
        Me.tb.ShowFullMenusDelay = 500
        Me.tb.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingLocation = New System.Drawing.Point(180, 322)
        UltraToolbar1.FloatingSize = New System.Drawing.Size(429, 24)
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5})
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
        ButtonTool6.SharedPropsInternal.AppearancesSmall.Appearance = Appearance1
        ButtonTool6.SharedPropsInternal.Caption = "Help"
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool7.SharedPropsInternal.AppearancesSmall.Appearance = Appearance2
        ButtonTool7.SharedPropsInternal.Caption = "Move Down"
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool8.SharedPropsInternal.AppearancesSmall.Appearance = Appearance3
        ButtonTool8.SharedPropsInternal.Caption = "Move Up"
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool9.SharedPropsInternal.AppearancesLarge.Appearance = Appearance4
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool9.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5
        ButtonTool9.SharedPropsInternal.Caption = "Save"
        ButtonTool9.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool10.SharedPropsInternal.AppearancesSmall.Appearance = Appearance6
        ButtonTool10.SharedPropsInternal.Caption = "Reset to Default"
        ButtonTool10.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.tb.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10})
        '
        'frmDashboardSetup_Fill_Panel
        '
        Me.frmDashboardSetup_Fill_Panel.Controls.Add(Me.fg)
        Me.frmDashboardSetup_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmDashboardSetup_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmDashboardSetup_Fill_Panel.Location = New System.Drawing.Point(0, 24)
        Me.frmDashboardSetup_Fill_Panel.Name = "frmDashboardSetup_Fill_Panel"
        Me.frmDashboardSetup_Fill_Panel.Size = New System.Drawing.Size(531, 252)
        Me.frmDashboardSetup_Fill_Panel.TabIndex = 0
        '
        '_frmDashboardSetup_Toolbars_Dock_Area_Left
        '
        Me._frmDashboardSetup_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmDashboardSetup_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmDashboardSetup_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmDashboardSetup_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmDashboardSetup_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 24)
        Me._frmDashboardSetup_Toolbars_Dock_Area_Left.Name = "_frmDashboardSetup_Toolbars_Dock_Area_Left"
        Me._frmDashboardSetup_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 252)
        Me._frmDashboardSetup_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tb
        '
        '_frmDashboardSetup_Toolbars_Dock_Area_Right
        '
        Me._frmDashboardSetup_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmDashboardSetup_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmDashboardSetup_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmDashboardSetup_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmDashboardSetup_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(531, 24)
        Me._frmDashboardSetup_Toolbars_Dock_Area_Right.Name = "_frmDashboardSetup_Toolbars_Dock_Area_Right"
        Me._frmDashboardSetup_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 252)
        Me._frmDashboardSetup_Toolbars_Dock_Area_Right.ToolbarsManager = Me.tb
        '
        '_frmDashboardSetup_Toolbars_Dock_Area_Top
        '
        Me._frmDashboardSetup_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmDashboardSetup_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmDashboardSetup_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmDashboardSetup_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmDashboardSetup_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmDashboardSetup_Toolbars_Dock_Area_Top.Name = "_frmDashboardSetup_Toolbars_Dock_Area_Top"
        Me._frmDashboardSetup_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(531, 24)
        Me._frmDashboardSetup_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tb
        '
        '_frmDashboardSetup_Toolbars_Dock_Area_Bottom
        '
        Me._frmDashboardSetup_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmDashboardSetup_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmDashboardSetup_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmDashboardSetup_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmDashboardSetup_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 276)
        Me._frmDashboardSetup_Toolbars_Dock_Area_Bottom.Name = "_frmDashboardSetup_Toolbars_Dock_Area_Bottom"
        Me._frmDashboardSetup_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(531, 0)
        Me._frmDashboardSetup_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.tb
        '
        'frmDashboardSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(531, 276)
        Me.Controls.Add(Me.frmDashboardSetup_Fill_Panel)
        Me.Controls.Add(Me._frmDashboardSetup_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmDashboardSetup_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmDashboardSetup_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmDashboardSetup_Toolbars_Dock_Area_Bottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDashboardSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dashboard Setup"
        CType(Me.fg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmDashboardSetup_Fill_Panel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents fg As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tb As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmDashboardSetup_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmDashboardSetup_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmDashboardSetup_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmDashboardSetup_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmDashboardSetup_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
End Class
