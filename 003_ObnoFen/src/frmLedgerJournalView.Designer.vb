<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLedgerJournalView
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlJournal As System.Windows.Forms.Panel
    Friend WithEvents fgJournal As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmImageEdit_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmImageEdit_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmImageEdit_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmImageEdit_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
   'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
     Me.components = New System.ComponentModel.Container
     Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLedgerJournalView))
     Dim OptionSet2 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Transparent")
     Dim OptionSet3 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Draw Tool")
     Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
     Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
     Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open")
     Dim LabelTool8 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("PeriodLabel")
     Dim ComboBoxTool1 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("Period")
     Dim LabelTool1 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("ViewLabel")
     Dim ComboBoxTool2 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("View")
     Dim LabelTool2 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("Account:")
     Dim ComboBoxTool3 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("Account")
     Dim LabelTool5 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("Source:")
     Dim ComboBoxTool4 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("Source")
     Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Refresh")
     Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
     Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
     Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
     Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open")
     Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
     Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Refresh")
     Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
     Dim LabelTool11 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("PeriodLabel")
     Dim ComboBoxTool74 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("Period")
     Dim ValueList1 As Infragistics.Win.ValueList = New Infragistics.Win.ValueList(0)
     Dim ComboBoxTool77 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("View")
     Dim ValueList2 As Infragistics.Win.ValueList = New Infragistics.Win.ValueList(0)
     Dim LabelTool12 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("ViewLabel")
     Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
     Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
     Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exit")
     Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
     Dim ComboBoxTool75 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("Account")
     Dim ValueList3 As Infragistics.Win.ValueList = New Infragistics.Win.ValueList(0)
     Dim LabelTool13 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("Account:")
     Dim LabelTool3 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("Source:")
     Dim ComboBoxTool76 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("Source")
     Dim ValueList4 As Infragistics.Win.ValueList = New Infragistics.Win.ValueList(0)
     Me.pnlJournal = New System.Windows.Forms.Panel
     Me.fgJournal = New C1.Win.C1FlexGrid.C1FlexGrid
     Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
     Me._frmImageEdit_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
     Me._frmImageEdit_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
     Me._frmImageEdit_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
     Me._frmImageEdit_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
     Me.pnlJournal.SuspendLayout()
     CType(Me.fgJournal, System.ComponentModel.ISupportInitialize).BeginInit()
     CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
     Me.SuspendLayout()
     '
     'pnlJournal
     '
     Me.pnlJournal.Controls.Add(Me.fgJournal)
     Me.pnlJournal.Dock = System.Windows.Forms.DockStyle.Fill
     Me.pnlJournal.Location = New System.Drawing.Point(0, 26)
     Me.pnlJournal.Name = "pnlJournal"
     Me.pnlJournal.Size = New System.Drawing.Size(733, 316)
     Me.pnlJournal.TabIndex = 4
     '
     'fgJournal
     '
     Me.fgJournal.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
     Me.fgJournal.AllowEditing = False
     Me.fgJournal.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromTop
     Me.fgJournal.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
     Me.fgJournal.ColumnInfo = resources.GetString("fgJournal.ColumnInfo")
     Me.fgJournal.Location = New System.Drawing.Point(0, 8)
     Me.fgJournal.Name = "fgJournal"
     Me.fgJournal.Rows.Count = 2
     Me.fgJournal.Rows.DefaultSize = 17
     Me.fgJournal.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
     Me.fgJournal.Size = New System.Drawing.Size(552, 192)
     Me.fgJournal.StyleInfo = resources.GetString("fgJournal.StyleInfo")
     Me.fgJournal.TabIndex = 0
     '
     'TB
     '
     Me.TB.DesignerFlags = 1
     Me.TB.DockWithinContainer = Me
     Me.TB.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
     Me.TB.LockToolbars = True
     Me.TB.MdiMergeable = False
     OptionSet2.AllowAllUp = False
     OptionSet3.AllowAllUp = False
     Me.TB.OptionSets.Add(OptionSet2)
     Me.TB.OptionSets.Add(OptionSet3)
     Me.TB.ShowFullMenusDelay = 500
     Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2010
     UltraToolbar1.DockedColumn = 0
     UltraToolbar1.DockedRow = 0
     LabelTool8.InstanceProps.IsFirstInGroup = True
     ButtonTool3.InstanceProps.IsFirstInGroup = True
     ButtonTool6.InstanceProps.IsFirstInGroup = True
     UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, LabelTool8, ComboBoxTool1, LabelTool1, ComboBoxTool2, LabelTool2, ComboBoxTool3, LabelTool5, ComboBoxTool4, ButtonTool3, ButtonTool6})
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
     Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
     ButtonTool36.SharedPropsInternal.AppearancesSmall.Appearance = Appearance1
     ButtonTool36.SharedPropsInternal.Caption = "New"
     ButtonTool36.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
     Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
     ButtonTool37.SharedPropsInternal.AppearancesSmall.Appearance = Appearance2
     ButtonTool37.SharedPropsInternal.Caption = "Open"
     ButtonTool37.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
     Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
     ButtonTool38.SharedPropsInternal.AppearancesSmall.Appearance = Appearance3
     ButtonTool38.SharedPropsInternal.Caption = "Refresh"
     LabelTool11.SharedPropsInternal.Caption = "Date:"
     ComboBoxTool74.SharedPropsInternal.Caption = "Period"
     ComboBoxTool74.ValueList = ValueList1
     ComboBoxTool77.SharedPropsInternal.Caption = "View"
     ComboBoxTool77.ValueList = ValueList2
     LabelTool12.SharedPropsInternal.Caption = "View:"
     Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
     ButtonTool39.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
     ButtonTool39.SharedPropsInternal.Caption = "Help"
     Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
     ButtonTool4.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5
     ButtonTool4.SharedPropsInternal.Caption = "E&xit"
     ButtonTool4.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
     ComboBoxTool75.SharedPropsInternal.Caption = "Account"
     ComboBoxTool75.SharedPropsInternal.Width = 150
     ComboBoxTool75.ValueList = ValueList3
     LabelTool13.SharedPropsInternal.Caption = "Account:"
     LabelTool3.SharedPropsInternal.Caption = "Source:"
     ComboBoxTool76.SharedPropsInternal.Caption = "Source"
     ComboBoxTool76.ValueList = ValueList4
     Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool36, ButtonTool37, ButtonTool38, LabelTool11, ComboBoxTool74, ComboBoxTool77, LabelTool12, ButtonTool39, ButtonTool4, ComboBoxTool75, LabelTool13, LabelTool3, ComboBoxTool76})
     '
     '_frmImageEdit_Toolbars_Dock_Area_Top
     '
     Me._frmImageEdit_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
     Me._frmImageEdit_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
     Me._frmImageEdit_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
     Me._frmImageEdit_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
     Me._frmImageEdit_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
     Me._frmImageEdit_Toolbars_Dock_Area_Top.Name = "_frmImageEdit_Toolbars_Dock_Area_Top"
     Me._frmImageEdit_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(733, 26)
     Me._frmImageEdit_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
     '
     '_frmImageEdit_Toolbars_Dock_Area_Bottom
     '
     Me._frmImageEdit_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
     Me._frmImageEdit_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
     Me._frmImageEdit_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
     Me._frmImageEdit_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
     Me._frmImageEdit_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 342)
     Me._frmImageEdit_Toolbars_Dock_Area_Bottom.Name = "_frmImageEdit_Toolbars_Dock_Area_Bottom"
     Me._frmImageEdit_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(733, 0)
     Me._frmImageEdit_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
     '
     '_frmImageEdit_Toolbars_Dock_Area_Left
     '
     Me._frmImageEdit_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
     Me._frmImageEdit_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
     Me._frmImageEdit_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
     Me._frmImageEdit_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
     Me._frmImageEdit_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 26)
     Me._frmImageEdit_Toolbars_Dock_Area_Left.Name = "_frmImageEdit_Toolbars_Dock_Area_Left"
     Me._frmImageEdit_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 316)
     Me._frmImageEdit_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
     '
     '_frmImageEdit_Toolbars_Dock_Area_Right
     '
     Me._frmImageEdit_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
     Me._frmImageEdit_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
     Me._frmImageEdit_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
     Me._frmImageEdit_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
     Me._frmImageEdit_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(733, 26)
     Me._frmImageEdit_Toolbars_Dock_Area_Right.Name = "_frmImageEdit_Toolbars_Dock_Area_Right"
     Me._frmImageEdit_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 316)
     Me._frmImageEdit_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
     '
     'frmLedgerJournalView
     '
     Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
     Me.ClientSize = New System.Drawing.Size(733, 342)
     Me.Controls.Add(Me.pnlJournal)
     Me.Controls.Add(Me._frmImageEdit_Toolbars_Dock_Area_Right)
     Me.Controls.Add(Me._frmImageEdit_Toolbars_Dock_Area_Left)
     Me.Controls.Add(Me._frmImageEdit_Toolbars_Dock_Area_Top)
     Me.Controls.Add(Me._frmImageEdit_Toolbars_Dock_Area_Bottom)
     Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
     Me.Name = "frmLedgerJournalView"
     Me.Text = "General Journal"
     Me.pnlJournal.ResumeLayout(False)
     CType(Me.fgJournal, System.ComponentModel.ISupportInitialize).EndInit()
     CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
     Me.ResumeLayout(False)

   End Sub
End Class
