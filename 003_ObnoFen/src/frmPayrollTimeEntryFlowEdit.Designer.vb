<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPayrollTimeEntryFlowEdit
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Transparent")
        Dim OptionSet2 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Draw Tool")
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Override Rate")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Previous")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Next")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Previous")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Next")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Override Rate")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPayrollTimeEntryFlowEdit))
        Me.pteEntry = New ObnoFen.ctlPayrollTimeEntry
        Me.tb = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmPayrollTimeEntryFlowEdit_Fill_Panel = New System.Windows.Forms.Panel
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.tb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmPayrollTimeEntryFlowEdit_Fill_Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'pteEntry
        '
        Me.pteEntry.Location = New System.Drawing.Point(-1, 2)
        Me.pteEntry.Name = "pteEntry"
        Me.pteEntry.Size = New System.Drawing.Size(374, 317)
        Me.pteEntry.TabIndex = 0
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
        Me.tb.Style = CType(7, Infragistics.Win.UltraWinToolbars.ToolbarStyle)
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        ButtonTool6.InstanceProps.IsFirstInGroup = True
        ButtonTool10.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool10})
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
        ButtonTool1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance1
        ButtonTool1.SharedPropsInternal.Caption = "Help"
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool8.SharedPropsInternal.AppearancesSmall.Appearance = Appearance2
        ButtonTool8.SharedPropsInternal.Caption = "Save"
        ButtonTool8.SharedPropsInternal.DisplayStyle = CType(4, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool9.SharedPropsInternal.AppearancesSmall.Appearance = Appearance3
        ButtonTool9.SharedPropsInternal.Caption = "Previous"
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool11.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
        ButtonTool11.SharedPropsInternal.Caption = "Next"
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool12.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5
        ButtonTool12.SharedPropsInternal.Caption = "Override Rate"
        ButtonTool12.SharedPropsInternal.DisplayStyle = CType(4, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
        Me.tb.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool8, ButtonTool9, ButtonTool11, ButtonTool12})
        '
        'frmPayrollTimeEntryFlowEdit_Fill_Panel
        '
        Me.frmPayrollTimeEntryFlowEdit_Fill_Panel.Controls.Add(Me.pteEntry)
        Me.frmPayrollTimeEntryFlowEdit_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmPayrollTimeEntryFlowEdit_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmPayrollTimeEntryFlowEdit_Fill_Panel.Location = New System.Drawing.Point(0, 24)
        Me.frmPayrollTimeEntryFlowEdit_Fill_Panel.Name = "frmPayrollTimeEntryFlowEdit_Fill_Panel"
        Me.frmPayrollTimeEntryFlowEdit_Fill_Panel.Size = New System.Drawing.Size(376, 311)
        Me.frmPayrollTimeEntryFlowEdit_Fill_Panel.TabIndex = 0
        '
        '_frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Left
        '
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 24)
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Left.Name = "_frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Left"
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 311)
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tb
        '
        '_frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Right
        '
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(376, 24)
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Right.Name = "_frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Right"
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 311)
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Right.ToolbarsManager = Me.tb
        '
        '_frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Top
        '
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Top.Name = "_frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Top"
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(376, 24)
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tb
        '
        '_frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Bottom
        '
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 335)
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Bottom.Name = "_frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Bottom"
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(376, 0)
        Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.tb
        '
        'frmPayrollTimeEntryFlowEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(376, 335)
        Me.Controls.Add(Me.frmPayrollTimeEntryFlowEdit_Fill_Panel)
        Me.Controls.Add(Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Bottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPayrollTimeEntryFlowEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit Time Entry"
        CType(Me.tb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmPayrollTimeEntryFlowEdit_Fill_Panel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pteEntry As ObnoFen.ctlPayrollTimeEntry
    Friend WithEvents tb As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmPayrollTimeEntryFlowEdit_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmPayrollTimeEntryFlowEdit_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
#End Region
End Class
