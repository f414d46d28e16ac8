<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetupLists
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents pnlBrowse As System.Windows.Forms.Panel
    Friend WithEvents vsBrowse As Infragistics.Win.UltraWinScrollBar.UltraScrollBar
    Friend WithEvents txtKeys As System.Windows.Forms.TextBox 
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Transparent")
        Dim OptionSet2 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Draw Tool")
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Add New")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim ComboBoxTool1 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("Filter")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move Down")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move Up")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Add New")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move Down")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move Up")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ComboBoxTool2 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("Filter")
        Dim ValueList1 As Infragistics.Win.ValueList = New Infragistics.Win.ValueList(0)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetupLists))
        Me.pnlBrowse = New System.Windows.Forms.Panel()
        Me.vsBrowse = New Infragistics.Win.UltraWinScrollBar.UltraScrollBar()
        Me.txtKeys = New System.Windows.Forms.TextBox()
        Me.tb = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmSetupLists_Fill_Panel = New System.Windows.Forms.Panel()
        Me._frmSetupLists_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmSetupLists_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmSetupLists_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmSetupLists_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        CType(Me.vsBrowse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmSetupLists_Fill_Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBrowse
        '
        Me.pnlBrowse.BackColor = System.Drawing.SystemColors.Window
        Me.pnlBrowse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBrowse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBrowse.Location = New System.Drawing.Point(0, 0)
        Me.pnlBrowse.Name = "pnlBrowse"
        Me.pnlBrowse.Size = New System.Drawing.Size(448, 388)
        Me.pnlBrowse.TabIndex = 1
        '
        'vsBrowse
        '
        Me.vsBrowse.Dock = System.Windows.Forms.DockStyle.Right
        Me.vsBrowse.Location = New System.Drawing.Point(448, 0)
        Me.vsBrowse.Name = "vsBrowse"
        Me.vsBrowse.NonAutoSize = New System.Drawing.Size(16, 432)
        Me.vsBrowse.ScrollBarInfo.Enabled = True
        Me.vsBrowse.ScrollBarInfo.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.vsBrowse.ScrollBarInfo.SetFocusOnClick = True
        Me.vsBrowse.Size = New System.Drawing.Size(16, 388)
        Me.vsBrowse.TabIndex = 11
        '
        'txtKeys
        '
        Me.txtKeys.Location = New System.Drawing.Point(96, 376)
        Me.txtKeys.Name = "txtKeys"
        Me.txtKeys.Size = New System.Drawing.Size(72, 20)
        Me.txtKeys.TabIndex = 0
        '
        'tb
        '
        Me.tb.DesignerFlags = 1
        Me.tb.DockWithinContainer = Me
        Me.tb.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.tb.LockToolbars = True
        OptionSet1.AllowAllUp = False
        OptionSet2.AllowAllUp = False
        Me.tb.OptionSets.Add(OptionSet1)
        Me.tb.OptionSets.Add(OptionSet2)
        Me.tb.ShowFullMenusDelay = 500
        Me.tb.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2010
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingLocation = New System.Drawing.Point(180, 322)
        UltraToolbar1.FloatingSize = New System.Drawing.Size(429, 24)
        ButtonTool8.InstanceProps.IsFirstInGroup = True
        ButtonTool10.InstanceProps.IsFirstInGroup = True
        ButtonTool11.InstanceProps.IsFirstInGroup = True
        ComboBoxTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool14.InstanceProps.IsFirstInGroup = True
        ButtonTool16.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11, ComboBoxTool1, ButtonTool14, ButtonTool15, ButtonTool16})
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
        ButtonTool17.SharedPropsInternal.AppearancesSmall.Appearance = Appearance1
        ButtonTool17.SharedPropsInternal.Caption = "Help"
        ButtonTool17.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.F1
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance2
        ButtonTool1.SharedPropsInternal.Caption = "&Add New"
        ButtonTool1.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance3
        ButtonTool2.SharedPropsInternal.Caption = "&Edit"
        ButtonTool2.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool3.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
        ButtonTool3.SharedPropsInternal.Caption = "&Print"
        ButtonTool3.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool4.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5
        ButtonTool4.SharedPropsInternal.Caption = "&Delete"
        ButtonTool4.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool5.SharedPropsInternal.AppearancesSmall.Appearance = Appearance6
        ButtonTool5.SharedPropsInternal.Caption = "Move Down"
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool6.SharedPropsInternal.AppearancesSmall.Appearance = Appearance7
        ButtonTool6.SharedPropsInternal.Caption = "Move Up"
        ComboBoxTool2.SharedPropsInternal.Width = 80
        ComboBoxTool2.ValueList = ValueList1
        Me.tb.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool17, ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ComboBoxTool2})
        '
        'frmSetupLists_Fill_Panel
        '
        Me.frmSetupLists_Fill_Panel.Controls.Add(Me.pnlBrowse)
        Me.frmSetupLists_Fill_Panel.Controls.Add(Me.txtKeys)
        Me.frmSetupLists_Fill_Panel.Controls.Add(Me.vsBrowse)
        Me.frmSetupLists_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmSetupLists_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmSetupLists_Fill_Panel.Location = New System.Drawing.Point(0, 26)
        Me.frmSetupLists_Fill_Panel.Name = "frmSetupLists_Fill_Panel"
        Me.frmSetupLists_Fill_Panel.Size = New System.Drawing.Size(464, 388)
        Me.frmSetupLists_Fill_Panel.TabIndex = 0
        '
        '_frmSetupLists_Toolbars_Dock_Area_Left
        '
        Me._frmSetupLists_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmSetupLists_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmSetupLists_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmSetupLists_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmSetupLists_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 26)
        Me._frmSetupLists_Toolbars_Dock_Area_Left.Name = "_frmSetupLists_Toolbars_Dock_Area_Left"
        Me._frmSetupLists_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 388)
        Me._frmSetupLists_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tb
        '
        '_frmSetupLists_Toolbars_Dock_Area_Right
        '
        Me._frmSetupLists_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmSetupLists_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmSetupLists_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmSetupLists_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmSetupLists_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(464, 26)
        Me._frmSetupLists_Toolbars_Dock_Area_Right.Name = "_frmSetupLists_Toolbars_Dock_Area_Right"
        Me._frmSetupLists_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 388)
        Me._frmSetupLists_Toolbars_Dock_Area_Right.ToolbarsManager = Me.tb
        '
        '_frmSetupLists_Toolbars_Dock_Area_Top
        '
        Me._frmSetupLists_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmSetupLists_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmSetupLists_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmSetupLists_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmSetupLists_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmSetupLists_Toolbars_Dock_Area_Top.Name = "_frmSetupLists_Toolbars_Dock_Area_Top"
        Me._frmSetupLists_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(464, 26)
        Me._frmSetupLists_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tb
        '
        '_frmSetupLists_Toolbars_Dock_Area_Bottom
        '
        Me._frmSetupLists_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmSetupLists_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmSetupLists_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmSetupLists_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmSetupLists_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 414)
        Me._frmSetupLists_Toolbars_Dock_Area_Bottom.Name = "_frmSetupLists_Toolbars_Dock_Area_Bottom"
        Me._frmSetupLists_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(464, 0)
        Me._frmSetupLists_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.tb
        '
        'frmSetupLists
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(464, 414)
        Me.Controls.Add(Me.frmSetupLists_Fill_Panel)
        Me.Controls.Add(Me._frmSetupLists_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmSetupLists_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmSetupLists_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmSetupLists_Toolbars_Dock_Area_Bottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetupLists"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Status Codes"
        CType(Me.vsBrowse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmSetupLists_Fill_Panel.ResumeLayout(False)
        Me.frmSetupLists_Fill_Panel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tb As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmSetupLists_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmSetupLists_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmSetupLists_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmSetupLists_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmSetupLists_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
End Class
