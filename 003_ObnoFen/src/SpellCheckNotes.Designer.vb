<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SpellCheckNotes
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Dispatch")
        Dim LabelTool1 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("Label")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Date/Time Stamp")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Spell Check")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Spell Check")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SpellCheckNotes))
        Dim LabelTool2 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("Label")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Date/Time Stamp")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.ctlSpellCheckNotes_Fill_Panel = New System.Windows.Forms.Panel()
        Me.tbNotes = New Keyoti.RapidSpell.AYTTextBox()
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.tb = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.ctlSpellCheckNotes_Fill_Panel.SuspendLayout()
        CType(Me.tb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ctlSpellCheckNotes_Fill_Panel
        '
        Me.ctlSpellCheckNotes_Fill_Panel.Controls.Add(Me.tbNotes)
        Me.ctlSpellCheckNotes_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ctlSpellCheckNotes_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlSpellCheckNotes_Fill_Panel.Location = New System.Drawing.Point(0, 71)
        Me.ctlSpellCheckNotes_Fill_Panel.Name = "ctlSpellCheckNotes_Fill_Panel"
        Me.ctlSpellCheckNotes_Fill_Panel.Size = New System.Drawing.Size(384, 157)
        Me.ctlSpellCheckNotes_Fill_Panel.TabIndex = 0
        '
        'tbNotes
        '
        Me.tbNotes.AcceptsReturn = True
        Me.tbNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbNotes.GetFocusOnContextMenu = False
        Me.tbNotes.Location = New System.Drawing.Point(0, 0)
        Me.tbNotes.Multiline = True
        Me.tbNotes.Name = "tbNotes"
        Me.tbNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbNotes.ShowCutCopyPasteContextMenu = True
        Me.tbNotes.ShowCutCopyPasteContextMenuStrip = True
        Me.tbNotes.Size = New System.Drawing.Size(384, 157)
        Me.tbNotes.TabIndex = 0
        Me.tbNotes.UnderlineYOffset = 0
        '
        '_ctlSpellCheckNotes_Toolbars_Dock_Area_Left
        '
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 71)
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Left.Name = "_ctlSpellCheckNotes_Toolbars_Dock_Area_Left"
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 157)
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tb
        '
        'tb
        '
        Me.tb.DesignerFlags = 1
        Me.tb.DockWithinContainer = Me
        Me.tb.LockToolbars = True
        Me.tb.ShowFullMenusDelay = 500
        Me.tb.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2010
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        LabelTool1.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {LabelTool1, ButtonTool1, ButtonTool3})
        UltraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "tbDispatchSelected"
        Me.tb.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance23.Image = CType(resources.GetObject("Appearance23.Image"), Object)
        ButtonTool2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance23
        ButtonTool2.SharedPropsInternal.Caption = "Spell Check"
        ButtonTool2.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance1.TextHAlignAsString = "Left"
        LabelTool2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance1
        LabelTool2.SharedPropsInternal.Caption = "Notes"
        Appearance22.Image = CType(resources.GetObject("Appearance22.Image"), Object)
        ButtonTool4.SharedPropsInternal.AppearancesSmall.Appearance = Appearance22
        ButtonTool4.SharedPropsInternal.Caption = "Da&te/Time Stamp"
        ButtonTool4.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.tb.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool2, LabelTool2, ButtonTool4})
        '
        '_ctlSpellCheckNotes_Toolbars_Dock_Area_Right
        '
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(384, 71)
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Right.Name = "_ctlSpellCheckNotes_Toolbars_Dock_Area_Right"
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 157)
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Right.ToolbarsManager = Me.tb
        '
        '_ctlSpellCheckNotes_Toolbars_Dock_Area_Top
        '
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Top.Name = "_ctlSpellCheckNotes_Toolbars_Dock_Area_Top"
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(384, 71)
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tb
        '
        '_ctlSpellCheckNotes_Toolbars_Dock_Area_Bottom
        '
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 228)
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Bottom.Name = "_ctlSpellCheckNotes_Toolbars_Dock_Area_Bottom"
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(384, 0)
        Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.tb
        '
        'SpellCheckNotes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ctlSpellCheckNotes_Fill_Panel)
        Me.Controls.Add(Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._ctlSpellCheckNotes_Toolbars_Dock_Area_Bottom)
        Me.Name = "SpellCheckNotes"
        Me.Size = New System.Drawing.Size(384, 228)
        Me.ctlSpellCheckNotes_Fill_Panel.ResumeLayout(False)
        Me.ctlSpellCheckNotes_Fill_Panel.PerformLayout()
        CType(Me.tb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tb As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents ctlSpellCheckNotes_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents tbNotes As Keyoti.RapidSpell.AYTTextBox

    Friend WithEvents _ctlSpellCheckNotes_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _ctlSpellCheckNotes_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _ctlSpellCheckNotes_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _ctlSpellCheckNotes_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
End Class
