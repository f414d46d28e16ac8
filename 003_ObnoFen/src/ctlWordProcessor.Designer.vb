<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlWordProcessor
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Align")
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("File")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Edit")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Preview")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Email")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Spell")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Image")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cut")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Copy")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Paste")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Table")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Insert")
        Dim ComboBoxTool1 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("Zoom")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Font")
        Dim ComboBoxTool2 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("Font Name")
        Dim ComboBoxTool3 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("Font Size")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Bold", "")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Italic", "")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Underline", "")
        Dim PopupColorPickerTool1 As Infragistics.Win.UltraWinToolbars.PopupColorPickerTool = New Infragistics.Win.UltraWinToolbars.PopupColorPickerTool("Highlight Text")
        Dim PopupColorPickerTool2 As Infragistics.Win.UltraWinToolbars.PopupColorPickerTool = New Infragistics.Win.UltraWinToolbars.PopupColorPickerTool("Font Color")
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Paragraph Left", "Align")
        Dim StateButtonTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Paragraph Center", "Align")
        Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Paragraph Right", "Align")
        Dim StateButtonTool7 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Justify", "Align")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Format Tabs")
        Dim StateButtonTool8 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Bullets", "")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Decrease Indent")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Increase Indent")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FormatParagraph")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Insert Hyperlink")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlWordProcessor))
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Preview")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Spell")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cut")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Copy")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Paste")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Image")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ComboBoxTool4 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("Font Size")
        Dim ValueList1 As Infragistics.Win.ValueList = New Infragistics.Win.ValueList(0)
        Dim StateButtonTool9 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Bold", "")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool10 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Italic", "")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool11 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Underline", "")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool12 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Paragraph Left", "Align")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool13 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Paragraph Center", "Align")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool14 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Paragraph Right", "Align")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool15 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Justify", "Align")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool16 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Bullets", "")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Decrease Indent")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Increase Indent")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupColorPickerTool3 As Infragistics.Win.UltraWinToolbars.PopupColorPickerTool = New Infragistics.Win.UltraWinToolbars.PopupColorPickerTool("Highlight Text")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupColorPickerTool4 As Infragistics.Win.UltraWinToolbars.PopupColorPickerTool = New Infragistics.Win.UltraWinToolbars.PopupColorPickerTool("Font Color")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Table")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("TableInsert")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("TableFormat")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("TableSplit")
        Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("TableAdd")
        Dim PopupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("RemoveRowCol")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("TableInsert")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("TableFormat")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("TableSplit")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("TableRemove")
        Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Insert")
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FormatParagraph")
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ComboBoxTool5 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("Zoom")
        Dim ValueList2 As Infragistics.Win.ValueList = New Infragistics.Win.ValueList(0)
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ComboBoxTool6 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("Font Name")
        Dim ValueList3 As Infragistics.Win.ValueList = New Infragistics.Win.ValueList(0)
        Dim PopupMenuTool8 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Edit")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cut")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Copy")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Paste")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Format Tabs")
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool9 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("RemoveRowCol")
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("TableRemove")
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("TableRemoveCol")
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("TableRemoveCol")
        Dim PopupMenuTool10 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("TableAdd")
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("TableAddRow")
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("TableAddColumn")
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("TableAddRow")
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("TableAddColumn")
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Insert Hyperlink")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Email")
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.pnl = New System.Windows.Forms.Panel
        Me.txWrite = New TXTextControl.TextControl
        Me.txRuler = New TXTextControl.RulerBar
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._ctlWordProcessor_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._ctlWordProcessor_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._ctlWordProcessor_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._ctlWordProcessor_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.Spell = New Keyoti.RapidSpell.RapidSpellAsYouType(Me.components)
        Me.TXAdapt = New Keyoti.RapidSpell.TXTextControlAdapter
        Me.SpellDialog = New Keyoti.RapidSpell.RapidSpellDialog(Me.components)
        Me.SpellCoupler = New Keyoti.RapidSpell.RapidSpellAYTDialogCoupler
        Me.pnl.SuspendLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnl
        '
        Me.pnl.Controls.Add(Me.txWrite)
        Me.pnl.Controls.Add(Me.txRuler)
        Me.pnl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl.Location = New System.Drawing.Point(0, 52)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(871, 160)
        Me.pnl.TabIndex = 0
        '
        'txWrite
        '
        Me.txWrite.BorderStyle = TXTextControl.BorderStyle.None
        Me.txWrite.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txWrite.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txWrite.Location = New System.Drawing.Point(0, 25)
        Me.txWrite.Name = "txWrite"
        Me.txWrite.PageMargins.Bottom = 79
        Me.txWrite.PageMargins.Left = 79
        Me.txWrite.PageMargins.Right = 79
        Me.txWrite.PageMargins.Top = 79
        Me.txWrite.Size = New System.Drawing.Size(871, 135)
        Me.txWrite.TabIndex = 1
        Me.txWrite.ViewMode = TXTextControl.ViewMode.NormalWP
        '
        'txRuler
        '
        Me.txRuler.Dock = System.Windows.Forms.DockStyle.Top
        Me.txRuler.Location = New System.Drawing.Point(0, 0)
        Me.txRuler.Name = "txRuler"
        Me.txRuler.Size = New System.Drawing.Size(871, 25)
        Me.txRuler.TabIndex = 0
        Me.txRuler.TabStop = False
        '
        'TB
        '
        Me.TB.DesignerFlags = 1
        Me.TB.DockWithinContainer = Me
        OptionSet1.AllowAllUp = False
        Me.TB.OptionSets.Add(OptionSet1)
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Settings.GrabHandleStyle = Infragistics.Win.UltraWinToolbars.GrabHandleStyle.None
        UltraToolbar1.Text = "File"
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        ButtonTool7.InstanceProps.IsFirstInGroup = True
        ButtonTool8.InstanceProps.IsFirstInGroup = True
        ButtonTool9.InstanceProps.IsFirstInGroup = True
        PopupMenuTool2.InstanceProps.IsFirstInGroup = True
        PopupMenuTool3.InstanceProps.IsFirstInGroup = True
        ComboBoxTool1.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1, ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11, PopupMenuTool2, PopupMenuTool3, ComboBoxTool1})
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 1
        UltraToolbar2.FloatingSize = New System.Drawing.Size(407, 24)
        UltraToolbar2.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar2.Settings.GrabHandleStyle = Infragistics.Win.UltraWinToolbars.GrabHandleStyle.None
        UltraToolbar2.Text = "Font"
        StateButtonTool1.InstanceProps.IsFirstInGroup = True
        PopupColorPickerTool1.InstanceProps.IsFirstInGroup = True
        StateButtonTool4.InstanceProps.IsFirstInGroup = True
        StateButtonTool8.InstanceProps.IsFirstInGroup = True
        ButtonTool15.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ComboBoxTool2, ComboBoxTool3, StateButtonTool1, StateButtonTool2, StateButtonTool3, PopupColorPickerTool1, PopupColorPickerTool2, StateButtonTool4, StateButtonTool5, StateButtonTool6, StateButtonTool7, ButtonTool12, StateButtonTool8, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16})
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2})
        Me.TB.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[True]
        Me.TB.ToolbarSettings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.GrabHandleStyle = Infragistics.Win.UltraWinToolbars.GrabHandleStyle.Always
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        ButtonTool17.SharedProps.AppearancesSmall.Appearance = Appearance1
        ButtonTool17.SharedProps.Caption = "New"
        ButtonTool17.SharedProps.ToolTipText = "New document"
        ButtonTool17.SharedProps.Visible = False
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool18.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool18.SharedProps.Caption = "Open"
        ButtonTool18.SharedProps.ToolTipText = "Open document"
        ButtonTool18.SharedProps.Visible = False
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool19.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool19.SharedProps.Caption = "&Save and Exit"
        ButtonTool19.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool19.SharedProps.ToolTipText = "Save document"
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool20.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool20.SharedProps.Caption = "Print"
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool21.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool21.SharedProps.Caption = "Preview"
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool22.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool22.SharedProps.Caption = "Spell"
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool23.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool23.SharedProps.Caption = "Cut"
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool24.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool24.SharedProps.Caption = "Copy"
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool25.SharedProps.AppearancesSmall.Appearance = Appearance9
        ButtonTool25.SharedProps.Caption = "Paste"
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool26.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool26.SharedProps.Caption = "Image"
        ComboBoxTool4.SharedProps.Caption = "Font Size"
        ComboBoxTool4.SharedProps.Width = 55
        ComboBoxTool4.ValueList = ValueList1
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        StateButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance11
        StateButtonTool9.SharedProps.Caption = "Bold"
        StateButtonTool9.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlB
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        StateButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance12
        StateButtonTool10.SharedProps.Caption = "Italic"
        StateButtonTool10.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlR
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        StateButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance13
        StateButtonTool11.SharedProps.Caption = "Underline"
        StateButtonTool11.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlU
        StateButtonTool12.OptionSetKey = "Align"
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        StateButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance14
        StateButtonTool12.SharedProps.Caption = "Paragraph Left"
        StateButtonTool13.OptionSetKey = "Align"
        Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        StateButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance15
        StateButtonTool13.SharedProps.Caption = "Paragraph Center"
        StateButtonTool14.OptionSetKey = "Align"
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        StateButtonTool14.SharedProps.AppearancesSmall.Appearance = Appearance16
        StateButtonTool14.SharedProps.Caption = "Paragraph Right"
        StateButtonTool15.OptionSetKey = "Align"
        Appearance17.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        StateButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance17
        StateButtonTool15.SharedProps.Caption = "Justify"
        Appearance18.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        StateButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance18
        StateButtonTool16.SharedProps.Caption = "Bullets"
        Appearance19.Image = CType(resources.GetObject("Appearance19.Image"), Object)
        ButtonTool27.SharedProps.AppearancesSmall.Appearance = Appearance19
        ButtonTool27.SharedProps.Caption = "Decrease Indent"
        Appearance20.Image = CType(resources.GetObject("Appearance20.Image"), Object)
        ButtonTool28.SharedProps.AppearancesSmall.Appearance = Appearance20
        ButtonTool28.SharedProps.Caption = "Increase Indent"
        Appearance21.Image = CType(resources.GetObject("Appearance21.Image"), Object)
        PopupColorPickerTool3.SharedProps.AppearancesSmall.Appearance = Appearance21
        PopupColorPickerTool3.SharedProps.Caption = "Highlight Text"
        Appearance22.Image = CType(resources.GetObject("Appearance22.Image"), Object)
        PopupColorPickerTool4.SharedProps.AppearancesSmall.Appearance = Appearance22
        PopupColorPickerTool4.SharedProps.Caption = "Font Color"
        Appearance23.Image = CType(resources.GetObject("Appearance23.Image"), Object)
        PopupMenuTool4.SharedProps.AppearancesSmall.Appearance = Appearance23
        PopupMenuTool4.SharedProps.Caption = "Table"
        PopupMenuTool4.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        PopupMenuTool4.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool29, ButtonTool30, ButtonTool31, PopupMenuTool5, PopupMenuTool6})
        Appearance24.Image = CType(resources.GetObject("Appearance24.Image"), Object)
        ButtonTool32.SharedProps.AppearancesSmall.Appearance = Appearance24
        ButtonTool32.SharedProps.Caption = "Insert Table"
        Appearance25.Image = CType(resources.GetObject("Appearance25.Image"), Object)
        ButtonTool33.SharedProps.AppearancesSmall.Appearance = Appearance25
        ButtonTool33.SharedProps.Caption = "Format"
        Appearance26.Image = CType(resources.GetObject("Appearance26.Image"), Object)
        ButtonTool34.SharedProps.AppearancesSmall.Appearance = Appearance26
        ButtonTool34.SharedProps.Caption = "Split above current row"
        ButtonTool35.SharedProps.Caption = "Highlighted rows"
        Appearance27.Image = CType(resources.GetObject("Appearance27.Image"), Object)
        PopupMenuTool7.SharedProps.AppearancesSmall.Appearance = Appearance27
        PopupMenuTool7.SharedProps.Caption = "Insert"
        PopupMenuTool7.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance28.Image = CType(resources.GetObject("Appearance28.Image"), Object)
        ButtonTool36.SharedProps.AppearancesSmall.Appearance = Appearance28
        ButtonTool36.SharedProps.Caption = "Format Paragraph"
        ComboBoxTool5.SharedProps.Caption = "Zoom"
        ComboBoxTool5.SharedProps.Width = 60
        ComboBoxTool5.Text = "100%"
        ValueListItem1.DataValue = "75"
        ValueListItem1.DisplayText = "75%"
        ValueListItem2.DataValue = "100"
        ValueListItem2.DisplayText = "100%"
        ValueListItem3.DataValue = "125"
        ValueListItem3.DisplayText = "125%"
        ValueListItem4.DataValue = "150"
        ValueListItem4.DisplayText = "150%"
        ValueListItem5.DataValue = "200"
        ValueListItem5.DisplayText = "200%"
        ValueList2.ValueListItems.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3, ValueListItem4, ValueListItem5})
        ComboBoxTool5.ValueList = ValueList2
        ComboBoxTool6.SharedProps.Caption = "Font Name"
        ComboBoxTool6.ValueList = ValueList3
        PopupMenuTool8.SharedProps.Caption = "Edit"
        PopupMenuTool8.SharedProps.Visible = False
        PopupMenuTool8.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool37, ButtonTool38, ButtonTool39})
        Appearance29.Image = CType(resources.GetObject("Appearance29.Image"), Object)
        ButtonTool40.SharedProps.AppearancesSmall.Appearance = Appearance29
        ButtonTool40.SharedProps.Caption = "Format Tabs"
        Appearance30.Image = CType(resources.GetObject("Appearance30.Image"), Object)
        PopupMenuTool9.SharedProps.AppearancesSmall.Appearance = Appearance30
        PopupMenuTool9.SharedProps.Caption = "Remove"
        PopupMenuTool9.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool41, ButtonTool42})
        ButtonTool43.SharedProps.Caption = "Highlighted columns"
        PopupMenuTool10.SharedProps.Caption = "Add"
        PopupMenuTool10.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool44, ButtonTool45})
        ButtonTool46.SharedProps.Caption = "Row"
        ButtonTool47.SharedProps.Caption = "Column"
        Appearance31.Image = CType(resources.GetObject("Appearance31.Image"), Object)
        ButtonTool48.SharedProps.AppearancesSmall.Appearance = Appearance31
        ButtonTool48.SharedProps.Caption = "Insert Hyperlink"
        Appearance32.Image = CType(resources.GetObject("Appearance32.Image"), Object)
        ButtonTool49.SharedProps.AppearancesSmall.Appearance = Appearance32
        ButtonTool49.SharedProps.Caption = "Email"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26, ComboBoxTool4, StateButtonTool9, StateButtonTool10, StateButtonTool11, StateButtonTool12, StateButtonTool13, StateButtonTool14, StateButtonTool15, StateButtonTool16, ButtonTool27, ButtonTool28, PopupColorPickerTool3, PopupColorPickerTool4, PopupMenuTool4, ButtonTool32, ButtonTool33, ButtonTool34, ButtonTool35, PopupMenuTool7, ButtonTool36, ComboBoxTool5, ComboBoxTool6, PopupMenuTool8, ButtonTool40, PopupMenuTool9, ButtonTool43, PopupMenuTool10, ButtonTool46, ButtonTool47, ButtonTool48, ButtonTool49})
        '
        '_ctlWordProcessor_Toolbars_Dock_Area_Left
        '
        Me._ctlWordProcessor_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._ctlWordProcessor_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._ctlWordProcessor_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._ctlWordProcessor_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._ctlWordProcessor_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 52)
        Me._ctlWordProcessor_Toolbars_Dock_Area_Left.Name = "_ctlWordProcessor_Toolbars_Dock_Area_Left"
        Me._ctlWordProcessor_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 160)
        Me._ctlWordProcessor_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_ctlWordProcessor_Toolbars_Dock_Area_Right
        '
        Me._ctlWordProcessor_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._ctlWordProcessor_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._ctlWordProcessor_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._ctlWordProcessor_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._ctlWordProcessor_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(871, 52)
        Me._ctlWordProcessor_Toolbars_Dock_Area_Right.Name = "_ctlWordProcessor_Toolbars_Dock_Area_Right"
        Me._ctlWordProcessor_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 160)
        Me._ctlWordProcessor_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_ctlWordProcessor_Toolbars_Dock_Area_Top
        '
        Me._ctlWordProcessor_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._ctlWordProcessor_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._ctlWordProcessor_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._ctlWordProcessor_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._ctlWordProcessor_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._ctlWordProcessor_Toolbars_Dock_Area_Top.Name = "_ctlWordProcessor_Toolbars_Dock_Area_Top"
        Me._ctlWordProcessor_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(871, 52)
        Me._ctlWordProcessor_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_ctlWordProcessor_Toolbars_Dock_Area_Bottom
        '
        Me._ctlWordProcessor_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._ctlWordProcessor_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._ctlWordProcessor_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._ctlWordProcessor_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._ctlWordProcessor_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 212)
        Me._ctlWordProcessor_Toolbars_Dock_Area_Bottom.Name = "_ctlWordProcessor_Toolbars_Dock_Area_Bottom"
        Me._ctlWordProcessor_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(871, 0)
        Me._ctlWordProcessor_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'Spell
        '
        '
        'resx file missing for Dictionaries in the specified Language!
        '
        Me.Spell.AddMenuText = "Add"
        Me.Spell.AllowAnyCase = False
        Me.Spell.AllowMixedCase = False
        Me.Spell.CheckAsYouType = True
        Me.Spell.CheckCompoundWords = False
        Me.Spell.ConsiderationRange = 500
        Me.Spell.DictFilePath = Nothing
        Me.Spell.FindCapitalizedSuggestions = False
        Me.Spell.GUILanguage = Keyoti.RapidSpell.LanguageType.English
        Me.Spell.IgnoreAllMenuText = "Ignore All"
        Me.Spell.IgnoreCapitalizedWords = False
        Me.Spell.IgnoreURLsAndEmailAddresses = True
        Me.Spell.IgnoreWordsWithDigits = True
        Me.Spell.IgnoreXML = False
        Me.Spell.IncludeUserDictionaryInSuggestions = False
        Me.Spell.LanguageParser = Keyoti.RapidSpell.LanguageType.English
        Me.Spell.LookIntoHyphenatedText = True
        Me.Spell.SeparateHyphenWords = False
        Me.Spell.ShowAddMenuOption = True
        Me.Spell.ShowSuggestionsContextMenu = True
        Me.Spell.ShowSuggestionsWhenTextIsSelected = False
        Me.Spell.SuggestionsMethod = Keyoti.RapidSpell.SuggestionsMethodType.HashingSuggestions
        Me.Spell.SuggestSplitWords = True
        Me.Spell.TextComponent = Nothing
        Me.Spell.UnderlineColor = System.Drawing.Color.Red
        Me.Spell.UnderlineStyle = Keyoti.RapidSpell.UnderlineStyle.TripleDot
        Me.Spell.UpdateAllTextBoxes = True
        Me.Spell.UserDictionaryFile = Nothing
        Me.Spell.V2Parser = True
        '
        'TXAdapt
        '
        Me.TXAdapt.ContextMenuDefault = Nothing
        Me.TXAdapt.HeaderFooter = Nothing
        Me.TXAdapt.TextControl = Me.txWrite
        Me.TXAdapt.TextFrame = Nothing
        Me.TXAdapt.WorkWithCurrentlyActiveElementOnly = False
        '
        'SpellDialog
        '
        '
        'resx file missing for Dictionaries in the specified Language!
        '
        Me.SpellDialog.AllowAnyCase = False
        Me.SpellDialog.AllowMixedCase = False
        Me.SpellDialog.AlwaysShowDialog = False
        Me.SpellDialog.BackColor = System.Drawing.Color.Empty
        Me.SpellDialog.CheckCompoundWords = False
        Me.SpellDialog.ConsiderationRange = 500
        Me.SpellDialog.ControlBox = False
        Me.SpellDialog.DictFilePath = Nothing
        Me.SpellDialog.FindCapitalizedSuggestions = False
        Me.SpellDialog.ForeColor = System.Drawing.Color.Empty
        Me.SpellDialog.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.SpellDialog.GUILanguage = Keyoti.RapidSpell.LanguageType.English
        Me.SpellDialog.Icon = Nothing
        Me.SpellDialog.IgnoreCapitalizedWords = False
        Me.SpellDialog.IgnoreURLsAndEmailAddresses = True
        Me.SpellDialog.IgnoreWordsWithDigits = True
        Me.SpellDialog.IgnoreXML = False
        Me.SpellDialog.IncludeUserDictionaryInSuggestions = False
        Me.SpellDialog.LanguageParser = Keyoti.RapidSpell.LanguageType.English
        Me.SpellDialog.Location = New System.Drawing.Point(300, 200)
        Me.SpellDialog.LookIntoHyphenatedText = True
        Me.SpellDialog.MdiParent = Nothing
        Me.SpellDialog.MinimizeBox = True
        Me.SpellDialog.Modal = True
        Me.SpellDialog.ModalAutoDispose = True
        Me.SpellDialog.ModalOwner = Nothing
        Me.SpellDialog.QueryTextBoxMultiline = True
        Me.SpellDialog.SeparateHyphenWords = False
        Me.SpellDialog.ShowFinishedBoxAtEnd = False
        Me.SpellDialog.ShowInTaskbar = False
        Me.SpellDialog.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Auto
        Me.SpellDialog.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.SpellDialog.SuggestionsMethod = Keyoti.RapidSpell.SuggestionsMethodType.HashingSuggestions
        Me.SpellDialog.SuggestSplitWords = True
        Me.SpellDialog.TextBoxBaseToCheck = Nothing
        Me.SpellDialog.Texts.AddButtonText = "A&dd"
        Me.SpellDialog.Texts.CancelButtonText = "Canc&el"
        Me.SpellDialog.Texts.ChangeAllButtonText = "Chan&ge All"
        Me.SpellDialog.Texts.ChangeButtonText = "&Change"
        Me.SpellDialog.Texts.CheckCompletePopUpText = "The spelling check is complete."
        Me.SpellDialog.Texts.CheckCompletePopUpTitle = "Spelling"
        Me.SpellDialog.Texts.CheckingSpellingText = "Checking Document..."
        Me.SpellDialog.Texts.DialogTitleText = "Spelling"
        Me.SpellDialog.Texts.FindingSuggestionsLabelText = "Finding Suggestions..."
        Me.SpellDialog.Texts.FindSuggestionsLabelText = "Find Suggestions?"
        Me.SpellDialog.Texts.FinishedCheckingSelectionPopUpText = "Finished checking selection, would you like to check the rest of the text?"
        Me.SpellDialog.Texts.FinishedCheckingSelectionPopUpTitle = "Finished Checking Selection"
        Me.SpellDialog.Texts.IgnoreAllButtonText = "Ignore &All"
        Me.SpellDialog.Texts.IgnoreButtonText = "&Ignore"
        Me.SpellDialog.Texts.InDictionaryLabelText = "In Dictionary:"
        Me.SpellDialog.Texts.NoSuggestionsText = "No Suggestions."
        Me.SpellDialog.Texts.NotInDictionaryLabelText = "Not In Dictionary:"
        Me.SpellDialog.Texts.RemoveDuplicateWordText = "Remove duplicate word"
        Me.SpellDialog.Texts.ResumeButtonText = "&Resume"
        Me.SpellDialog.Texts.SuggestionsLabelText = "Suggestions:"
        Me.SpellDialog.ThirdPartyTextComponentToCheck = Me.TXAdapt
        Me.SpellDialog.TopLevel = True
        Me.SpellDialog.TopMost = False
        Me.SpellDialog.UserDictionaryFile = Nothing
        Me.SpellDialog.V2Parser = True
        Me.SpellDialog.WarnDuplicates = True
        '
        'SpellCoupler
        '
        Me.SpellCoupler.RapidSpellAsYouType = Me.Spell
        Me.SpellCoupler.RapidSpellDialog = Me.SpellDialog
        '
        'ctlWordProcessor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnl)
        Me.Controls.Add(Me._ctlWordProcessor_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._ctlWordProcessor_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._ctlWordProcessor_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._ctlWordProcessor_Toolbars_Dock_Area_Bottom)
        Me.Name = "ctlWordProcessor"
        Me.Size = New System.Drawing.Size(871, 212)
        Me.pnl.ResumeLayout(False)
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnl As System.Windows.Forms.Panel
    Friend WithEvents txWrite As TXTextControl.TextControl
    Friend WithEvents txRuler As TXTextControl.RulerBar
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _ctlWordProcessor_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _ctlWordProcessor_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _ctlWordProcessor_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _ctlWordProcessor_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Spell As Keyoti.RapidSpell.RapidSpellAsYouType
    Friend WithEvents TXAdapt As Keyoti.RapidSpell.TXTextControlAdapter
    Friend WithEvents SpellDialog As Keyoti.RapidSpell.RapidSpellDialog
    Friend WithEvents SpellCoupler As Keyoti.RapidSpell.RapidSpellAYTDialogCoupler
End Class
