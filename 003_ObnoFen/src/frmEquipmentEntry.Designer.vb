<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEquipmentEntry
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
    Dim OptionSet2 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Transparent")
    Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Draw Tool")
    Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
    Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Add New")
    Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Modify")
    Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Clear")
    Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
    Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Activities")
    Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
    Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
    Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
    Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Add New")
    Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
    Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Modify")
    Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
    Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Clear")
    Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
    Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
    Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
    Dim PopupMenuTool9 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Activities")
    Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
    Dim ButtonTool104 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit Customer")
    Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create Dispatch")
    Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create Agreement")
    Dim ButtonTool128 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit Customer")
    Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
    Dim ButtonTool129 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create Dispatch")
    Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
    Dim ButtonTool130 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create Agreement")
    Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEquipmentEntry))
    Me.tb = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
    Me.frmEquipmentEntry_Fill_Panel = New System.Windows.Forms.Panel()
    Me.ctlEquipment = New ObnoFen.ctlEquipmentGrid()
    Me.pnlTop = New System.Windows.Forms.Panel()
    Me.cbLocation = New ObnoFen.ctlADOFillCombo()
    Me.Label11 = New System.Windows.Forms.Label()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.tbCustomer = New ObnoFen.ctlAutoFillText()
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
    CType(Me.tb, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.frmEquipmentEntry_Fill_Panel.SuspendLayout()
    Me.pnlTop.SuspendLayout()
    Me.SuspendLayout()
    '
    'tb
    '
    Me.tb.DesignerFlags = 1
    Me.tb.DockWithinContainer = Me
    Me.tb.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
    Me.tb.LockToolbars = True
    OptionSet2.AllowAllUp = False
    OptionSet1.AllowAllUp = False
    Me.tb.OptionSets.Add(OptionSet2)
    Me.tb.OptionSets.Add(OptionSet1)
    Me.tb.ShowFullMenusDelay = 500
    Me.tb.Style = CType(7, Infragistics.Win.UltraWinToolbars.ToolbarStyle)
    UltraToolbar1.DockedColumn = 0
    UltraToolbar1.DockedRow = 0
    ButtonTool1.InstanceProps.IsFirstInGroup = True
    PopupMenuTool1.InstanceProps.IsFirstInGroup = True
    ButtonTool6.InstanceProps.IsFirstInGroup = True
    UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, PopupMenuTool1, ButtonTool6})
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
    Appearance44.Image = CType(resources.GetObject("Appearance1.Image"), Object)
    ButtonTool50.SharedPropsInternal.AppearancesSmall.Appearance = Appearance44
    ButtonTool50.SharedPropsInternal.Caption = "Help"
    Appearance37.Image = My.Resources.Resources.XP_Add
    ButtonTool51.SharedPropsInternal.AppearancesSmall.Appearance = Appearance37
    ButtonTool51.SharedPropsInternal.Caption = "Add &New"
    ButtonTool51.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
    Appearance39.Image = My.Resources.Resources.XP_Edit
    ButtonTool52.SharedPropsInternal.AppearancesSmall.Appearance = Appearance39
    ButtonTool52.SharedPropsInternal.Caption = "&Modify"
    ButtonTool52.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
    Appearance42.Image = My.Resources.Resources.XPClear
    ButtonTool53.SharedPropsInternal.AppearancesSmall.Appearance = Appearance42
    ButtonTool53.SharedPropsInternal.Caption = "&Clear"
    ButtonTool53.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
    Appearance45.Image = My.Resources.Resources.XPDelete
    ButtonTool54.SharedPropsInternal.AppearancesSmall.Appearance = Appearance45
    ButtonTool54.SharedPropsInternal.Caption = "&Delete"
    ButtonTool54.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
    Appearance46.Image = My.Resources.Resources.XP_Activity
    PopupMenuTool9.SharedPropsInternal.AppearancesSmall.Appearance = Appearance46
    PopupMenuTool9.SharedPropsInternal.Caption = "Activiti&es"
    PopupMenuTool9.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
    PopupMenuTool9.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool104, ButtonTool7, ButtonTool8})
    Appearance47.Image = My.Resources.Resources.XP_Customer
    ButtonTool128.SharedPropsInternal.AppearancesSmall.Appearance = Appearance47
    ButtonTool128.SharedPropsInternal.Caption = "Edit Customer"
    ButtonTool128.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
    Appearance48.Image = My.Resources.Resources.XP_Dispatch_Entry
    ButtonTool129.SharedPropsInternal.AppearancesSmall.Appearance = Appearance48
    ButtonTool129.SharedPropsInternal.Caption = "Create Dispatch"
    ButtonTool129.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
    Appearance49.Image = My.Resources.Resources.XP_Agreement
    ButtonTool130.SharedPropsInternal.AppearancesSmall.Appearance = Appearance49
    ButtonTool130.SharedPropsInternal.Caption = "Create Agreement"
    ButtonTool130.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
    Me.tb.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool50, ButtonTool51, ButtonTool52, ButtonTool53, ButtonTool54, PopupMenuTool9, ButtonTool128, ButtonTool129, ButtonTool130})
    '
    'frmEquipmentEntry_Fill_Panel
    '
    Me.frmEquipmentEntry_Fill_Panel.Controls.Add(Me.ctlEquipment)
    Me.frmEquipmentEntry_Fill_Panel.Controls.Add(Me.pnlTop)
    Me.frmEquipmentEntry_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
    Me.frmEquipmentEntry_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
    Me.frmEquipmentEntry_Fill_Panel.Location = New System.Drawing.Point(0, 24)
    Me.frmEquipmentEntry_Fill_Panel.Name = "frmEquipmentEntry_Fill_Panel"
    Me.frmEquipmentEntry_Fill_Panel.Size = New System.Drawing.Size(643, 399)
    Me.frmEquipmentEntry_Fill_Panel.TabIndex = 0
    '
    'ctlEquipment
    '
    Me.ctlEquipment.ContextMenuEnabled = True
    Me.ctlEquipment.CustNo = ""
    Me.ctlEquipment.DeleteEnabled = False
    Me.ctlEquipment.Dock = System.Windows.Forms.DockStyle.Fill
    Me.ctlEquipment.Equipment.BatchProcess = True
    Me.ctlEquipment.Equipment.Bookmark = -1
    Me.ctlEquipment.Equipment.Customer = ""
    Me.ctlEquipment.Equipment.EOF = True
    Me.ctlEquipment.Equipment.Location = ""
    Me.ctlEquipment.Equipment.QuietMode = False
    Me.ctlEquipment.Equipment.UpdateMaster = False
    Me.ctlEquipment.IncludeSelect = True
    Me.ctlEquipment.Location = New System.Drawing.Point(0, 60)
    Me.ctlEquipment.LocNo = ""
    Me.ctlEquipment.LogonName = ""
    Me.ctlEquipment.Name = "ctlEquipment"
    Me.ctlEquipment.SaveOnTheFly = False
    Me.ctlEquipment.ServAgrNo = ""
    Me.ctlEquipment.Size = New System.Drawing.Size(643, 339)
    Me.ctlEquipment.TabIndex = 1
    Me.ctlEquipment.ToolbarVisible = False
    '
    'pnlTop
    '
    Me.pnlTop.Controls.Add(Me.cbLocation)
    Me.pnlTop.Controls.Add(Me.Label11)
    Me.pnlTop.Controls.Add(Me.Label2)
    Me.pnlTop.Controls.Add(Me.tbCustomer)
    Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
    Me.pnlTop.Location = New System.Drawing.Point(0, 0)
    Me.pnlTop.Name = "pnlTop"
    Me.pnlTop.Size = New System.Drawing.Size(643, 60)
    Me.pnlTop.TabIndex = 0
    '
    'cbLocation
    '
    Me.cbLocation.Colors = False
    Me.cbLocation.FormattingEnabled = True
    Me.cbLocation.Location = New System.Drawing.Point(113, 32)
    Me.cbLocation.Name = "cbLocation"
    Me.cbLocation.RequireListEntry = False
    Me.cbLocation.Size = New System.Drawing.Size(295, 21)
    Me.cbLocation.TabIndex = 43
    Me.cbLocation.Value = ""
    '
    'Label11
    '
    Me.Label11.Location = New System.Drawing.Point(7, 32)
    Me.Label11.Name = "Label11"
    Me.Label11.Size = New System.Drawing.Size(100, 20)
    Me.Label11.TabIndex = 44
    Me.Label11.Text = "Location"
    '
    'Label2
    '
    Me.Label2.Location = New System.Drawing.Point(7, 6)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(100, 20)
    Me.Label2.TabIndex = 42
    Me.Label2.Text = "Customer"
    '
    'tbCustomer
    '
    Me.tbCustomer.AcceptsReturn = False
    Me.tbCustomer.AcceptsTab = False
    Me.tbCustomer.AutoFillFilter = ""
    Me.tbCustomer.AutoFillFilterField = ""
    Me.tbCustomer.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
    Me.tbCustomer.DisconnectedMode = False
    Me.tbCustomer.GridObject = Nothing
    Me.tbCustomer.HideSelection = True
    Me.tbCustomer.HighlightOnMouseDown = True
    Me.tbCustomer.Lines = New String(-1) {}
    Me.tbCustomer.Location = New System.Drawing.Point(113, 6)
    Me.tbCustomer.MaxLength = 32767
    Me.tbCustomer.Name = "tbCustomer"
    Me.tbCustomer.ReadOnly = False
    Me.tbCustomer.RequireListEntry = False
    Me.tbCustomer.SelectedText = ""
    Me.tbCustomer.SelectionLength = 0
    Me.tbCustomer.SelectionStart = 0
    Me.tbCustomer.Size = New System.Drawing.Size(295, 20)
    Me.tbCustomer.TabIndex = 41
    Me.tbCustomer.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
    Me.tbCustomer.Value = Nothing
    '
    '_frmEquipmentEntry_Toolbars_Dock_Area_Left
    '
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 24)
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Left.Name = "_frmEquipmentEntry_Toolbars_Dock_Area_Left"
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 399)
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tb
    '
    '_frmEquipmentEntry_Toolbars_Dock_Area_Right
    '
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(643, 24)
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Right.Name = "_frmEquipmentEntry_Toolbars_Dock_Area_Right"
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 399)
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Right.ToolbarsManager = Me.tb
    '
    '_frmEquipmentEntry_Toolbars_Dock_Area_Top
    '
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Top.Name = "_frmEquipmentEntry_Toolbars_Dock_Area_Top"
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(643, 24)
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tb
    '
    '_frmEquipmentEntry_Toolbars_Dock_Area_Bottom
    '
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 423)
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Bottom.Name = "_frmEquipmentEntry_Toolbars_Dock_Area_Bottom"
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(643, 0)
    Me._frmEquipmentEntry_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.tb
    '
    'frmEquipmentEntry
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(643, 423)
    Me.Controls.Add(Me.frmEquipmentEntry_Fill_Panel)
    Me.Controls.Add(Me._frmEquipmentEntry_Toolbars_Dock_Area_Left)
    Me.Controls.Add(Me._frmEquipmentEntry_Toolbars_Dock_Area_Right)
    Me.Controls.Add(Me._frmEquipmentEntry_Toolbars_Dock_Area_Top)
    Me.Controls.Add(Me._frmEquipmentEntry_Toolbars_Dock_Area_Bottom)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Name = "frmEquipmentEntry"
    Me.Text = "Enter Equipment"
    CType(Me.tb, System.ComponentModel.ISupportInitialize).EndInit()
    Me.frmEquipmentEntry_Fill_Panel.ResumeLayout(False)
    Me.pnlTop.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents tb As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
  Friend WithEvents frmEquipmentEntry_Fill_Panel As System.Windows.Forms.Panel
  Friend WithEvents _frmEquipmentEntry_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
  Friend WithEvents _frmEquipmentEntry_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
  Friend WithEvents _frmEquipmentEntry_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
  Friend WithEvents _frmEquipmentEntry_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
  Friend WithEvents pnlTop As System.Windows.Forms.Panel
  Friend WithEvents ctlEquipment As ctlEquipmentGrid
  Friend WithEvents cbLocation As ctlADOFillCombo
  Friend WithEvents Label11 As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents tbCustomer As ctlAutoFillText
End Class
