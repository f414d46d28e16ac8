<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmServAgrInvFill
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
        Me.components = New System.ComponentModel.Container
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Transparent")
        Dim OptionSet2 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Draw Tool")
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Spell Check")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Insert")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Insert")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Agreement Number")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Location Address")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Period Beginning")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Period Ending")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Agreement Number")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Location Address")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Period Beginning")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Period Ending")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Spell Check")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmServAgrInvFill))
        Me.tb = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmServAgrInvFill_Fill_Panel = New System.Windows.Forms.Panel()
        Me.txtNotes = New Keyoti.RapidSpell.AYTTextBox()
        Me.cbInvSchedule = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.deBeginInv = New ObnoFen.ctlDateEditor()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.Spell = New Keyoti.RapidSpell.RapidSpellAsYouType(Me.components)
        Me.SpellDialog = New Keyoti.RapidSpell.RapidSpellDialog(Me.components)
        Me.RapidSpellAYTDialogCoupler1 = New Keyoti.RapidSpell.RapidSpellAYTDialogCoupler
        CType(Me.tb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmServAgrInvFill_Fill_Panel.SuspendLayout()
        CType(Me.deBeginInv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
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
        UltraToolbar1.FloatingSize = New System.Drawing.Size(150, 22)
        PopupMenuTool1.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, PopupMenuTool1})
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
        PopupMenuTool2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance1
        PopupMenuTool2.SharedPropsInternal.Caption = "Insert"
        PopupMenuTool2.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        PopupMenuTool2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool2, ButtonTool4, ButtonTool5, ButtonTool6})
        ButtonTool7.SharedPropsInternal.Caption = "Agreement Number"
        ButtonTool8.SharedPropsInternal.Caption = "Location Address"
        ButtonTool10.SharedPropsInternal.Caption = "Period Beginning"
        ButtonTool11.SharedPropsInternal.Caption = "Period Ending"
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool9.SharedPropsInternal.AppearancesSmall.Appearance = Appearance2
        ButtonTool9.SharedPropsInternal.Caption = "Spell Check"
        ButtonTool9.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.tb.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool2, ButtonTool7, ButtonTool8, ButtonTool10, ButtonTool11, ButtonTool9})
        '
        'frmServAgrInvFill_Fill_Panel
        '
        Me.frmServAgrInvFill_Fill_Panel.Controls.Add(Me.txtNotes)
        Me.frmServAgrInvFill_Fill_Panel.Controls.Add(Me.cbInvSchedule)
        Me.frmServAgrInvFill_Fill_Panel.Controls.Add(Me.Label2)
        Me.frmServAgrInvFill_Fill_Panel.Controls.Add(Me.deBeginInv)
        Me.frmServAgrInvFill_Fill_Panel.Controls.Add(Me.Label1)
        Me.frmServAgrInvFill_Fill_Panel.Controls.Add(Me.Panel1)
        Me.frmServAgrInvFill_Fill_Panel.Controls.Add(Me.Label3)
        Me.frmServAgrInvFill_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmServAgrInvFill_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmServAgrInvFill_Fill_Panel.Location = New System.Drawing.Point(0, 24)
        Me.frmServAgrInvFill_Fill_Panel.Name = "frmServAgrInvFill_Fill_Panel"
        Me.frmServAgrInvFill_Fill_Panel.Size = New System.Drawing.Size(406, 239)
        Me.frmServAgrInvFill_Fill_Panel.TabIndex = 0
        '
        'txtNotes
        '
        Me.txtNotes.AcceptsReturn = True
        Me.txtNotes.ContextMenuDefault = Nothing
        Me.txtNotes.ContextMenuStripDefault = Nothing
        Me.txtNotes.GetFocusOnContextMenu = False
        Me.txtNotes.Location = New System.Drawing.Point(6, 81)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ShowCutCopyPasteContextMenu = False
        Me.txtNotes.ShowCutCopyPasteContextMenuStrip = False
        Me.txtNotes.Size = New System.Drawing.Size(394, 127)
        Me.txtNotes.TabIndex = 3
        Me.txtNotes.Text = "Service Agreement"
        Me.txtNotes.UnderlineYOffset = 0
        '
        'cbInvSchedule
        '
        Me.cbInvSchedule.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbInvSchedule.FormattingEnabled = True
        Me.cbInvSchedule.Items.AddRange(New Object() {"Once a year", "Twice a year", "Every quarter", "Every month"})
        Me.cbInvSchedule.Location = New System.Drawing.Point(146, 35)
        Me.cbInvSchedule.Name = "cbInvSchedule"
        Me.cbInvSchedule.Size = New System.Drawing.Size(121, 21)
        Me.cbInvSchedule.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(137, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Type of Invoicing Schedule"
        '
        'deBeginInv
        '
        Me.deBeginInv.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
        Me.deBeginInv.GridObject = Nothing
        Me.deBeginInv.Location = New System.Drawing.Point(146, 8)
        Me.deBeginInv.MaskInput = ""
        Me.deBeginInv.Name = "deBeginInv"
        Me.deBeginInv.Size = New System.Drawing.Size(87, 21)
        Me.deBeginInv.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Begin Invoicing On"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.cmdOK)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 209)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(406, 30)
        Me.Panel1.TabIndex = 4
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(325, 5)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(244, 5)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(154, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Note on the face of the invoice"
        '
        '_frmServAgrInvFill_Toolbars_Dock_Area_Left
        '
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 24)
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Left.Name = "_frmServAgrInvFill_Toolbars_Dock_Area_Left"
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 239)
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tb
        '
        '_frmServAgrInvFill_Toolbars_Dock_Area_Right
        '
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(406, 24)
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Right.Name = "_frmServAgrInvFill_Toolbars_Dock_Area_Right"
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 239)
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Right.ToolbarsManager = Me.tb
        '
        '_frmServAgrInvFill_Toolbars_Dock_Area_Top
        '
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Top.Name = "_frmServAgrInvFill_Toolbars_Dock_Area_Top"
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(406, 24)
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tb
        '
        '_frmServAgrInvFill_Toolbars_Dock_Area_Bottom
        '
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 263)
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Bottom.Name = "_frmServAgrInvFill_Toolbars_Dock_Area_Bottom"
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(406, 0)
        Me._frmServAgrInvFill_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.tb
        '
        'Spell
        '
        Me.Spell.AddMenuText = "Add"
        Me.Spell.AllowAnyCase = False
        Me.Spell.AllowMixedCase = False
        Me.Spell.AutoCorrectEnabled = True
        Me.Spell.CheckAsYouType = True
        Me.Spell.CheckCompoundWords = False
        Me.Spell.CheckDisabledTextBoxes = False
        Me.Spell.CheckReadOnlyTextBoxes = False
        Me.Spell.ConsiderationRange = 500
        Me.Spell.ContextMenuStripEnabled = True
        Me.Spell.DictFilePath = Nothing
        Me.Spell.FindCapitalizedSuggestions = False
        Me.Spell.GUILanguage = Keyoti.RapidSpell.LanguageType.English
        Me.Spell.IgnoreAllMenuText = "Ignore All"
        Me.Spell.IgnoreCapitalizedWords = True
        Me.Spell.IgnoreURLsAndEmailAddresses = True
        Me.Spell.IgnoreWordsWithDigits = True
        Me.Spell.IgnoreXML = False
        Me.Spell.IncludeUserDictionaryInSuggestions = False
        Me.Spell.LanguageParser = Keyoti.RapidSpell.LanguageType.English
        Me.Spell.LookIntoHyphenatedText = True
        Me.Spell.OptionsEnabled = True
        Me.Spell.OptionsFileName = "RapidSpell_UserSettings.xml"
        Me.Spell.OptionsStorageLocation = Keyoti.RapidSpell.Options.UserOptions.StorageType.AppDir
        Me.Spell.RemoveDuplicateWordText = "Remove duplicate word"
        Me.Spell.SeparateHyphenWords = False
        Me.Spell.ShowAddMenuOption = True
        Me.Spell.ShowCutCopyPasteMenuOnTextBoxBase = True
        Me.Spell.ShowSuggestionsContextMenu = True
        Me.Spell.ShowSuggestionsWhenTextIsSelected = False
        Me.Spell.SuggestionsMethod = Keyoti.RapidSpell.SuggestionsMethodType.Hybrid
        Me.Spell.SuggestSplitWords = True
        Me.Spell.TextBoxBase = Nothing
        Me.Spell.TextComponent = Me.txtNotes
        Me.Spell.UnderlineColor = System.Drawing.Color.Red
        Me.Spell.UnderlineStyle = Keyoti.RapidSpell.UnderlineStyle.Squiggle
        Me.Spell.UpdateAllTextBoxes = True
        Me.Spell.UserDictionaryFile = Nothing
        Me.Spell.V2Parser = True
        Me.Spell.WarnDuplicates = True
        '
        'SpellDialog
        '
        Me.SpellDialog.AllOperationScope = Keyoti.RapidSpell.OperationScope.AllText
        Me.SpellDialog.AllowAnyCase = False
        Me.SpellDialog.AllowMixedCase = False
        Me.SpellDialog.AlwaysShowDialog = False
        Me.SpellDialog.BackColor = System.Drawing.Color.Empty
        Me.SpellDialog.CheckCompoundWords = False
        Me.SpellDialog.CheckDisabledTextBoxes = False
        Me.SpellDialog.CheckFromStartOfTextOnMultiples = True
        Me.SpellDialog.CheckReadOnlyTextBoxes = False
        Me.SpellDialog.ConsiderationRange = 500
        Me.SpellDialog.ControlBox = True
        Me.SpellDialog.DictFilePath = Nothing
        Me.SpellDialog.FindCapitalizedSuggestions = False
        Me.SpellDialog.ForeColor = System.Drawing.Color.Empty
        Me.SpellDialog.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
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
        Me.SpellDialog.OptionsEnabled = True
        Me.SpellDialog.OptionsFileName = "RapidSpell_UserSettings.xml"
        Me.SpellDialog.OptionsStorageLocation = Keyoti.RapidSpell.Options.UserOptions.StorageType.AppDir
        Me.SpellDialog.QueryTextBoxMultiline = True
        Me.SpellDialog.SeparateHyphenWords = False
        Me.SpellDialog.ShowContextSentence = True
        Me.SpellDialog.ShowFinishedBoxAtEnd = True
        Me.SpellDialog.ShowInTaskbar = False
        Me.SpellDialog.ShowOptionForCheckAsYouType = True
        Me.SpellDialog.ShowOptionsButton = True
        Me.SpellDialog.ShowUndoButton = True
        Me.SpellDialog.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Auto
        Me.SpellDialog.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.SpellDialog.SuggestionsMethod = Keyoti.RapidSpell.SuggestionsMethodType.Hybrid
        Me.SpellDialog.SuggestSplitWords = True
        Me.SpellDialog.TextBoxBaseToCheck = Me.txtNotes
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
        Me.SpellDialog.Texts.OptionsButtonText = "Options..."
        Me.SpellDialog.Texts.OptionsFormAdvancedSettingsText = "Advanced Settings"
        Me.SpellDialog.Texts.OptionsFormAlwaysSuggestCorrectionsText = "Always suggest corrections"
        Me.SpellDialog.Texts.OptionsFormBasicSettingsText = "Basic Settings"
        Me.SpellDialog.Texts.OptionsFormCancelText = "Cancel"
        Me.SpellDialog.Texts.OptionsFormCheckAsYouTypeText = "Check spelling as you type"
        Me.SpellDialog.Texts.OptionsFormIgnoreImproperCaseText = "Ignore improper case (eg. ""australia"", ""tABle"")"
        Me.SpellDialog.Texts.OptionsFormIgnoreInternetAddressesText = "Ignore internet addresses and emails"
        Me.SpellDialog.Texts.OptionsFormIgnoreWordsInUppercaseText = "Ignore words in UPPERCASE"
        Me.SpellDialog.Texts.OptionsFormIgnoreWordsWithNumbersText = "Ignore words with numbers"
        Me.SpellDialog.Texts.OptionsFormOKText = "OK"
        Me.SpellDialog.Texts.OptionsFormRecheckTextText = "Recheck Text"
        Me.SpellDialog.Texts.OptionsFormSuggestFromMainDictionaryOnlyText = "Suggest from main dictionary only"
        Me.SpellDialog.Texts.OptionsFormTitleText = "Spelling"
        Me.SpellDialog.Texts.OptionsFormUserDictionaryEditText = "User Dictionary..."
        Me.SpellDialog.Texts.RemoveDuplicateWordText = "Remove duplicate word"
        Me.SpellDialog.Texts.ResumeButtonText = "&Resume"
        Me.SpellDialog.Texts.SuggestionsLabelText = "Suggestions:"
        Me.SpellDialog.Texts.UndoButtonText = "Undo"
        Me.SpellDialog.Texts.UserDictionaryFormAddText = "Add"
        Me.SpellDialog.Texts.UserDictionaryFormCancelText = "Cancel"
        Me.SpellDialog.Texts.UserDictionaryFormContentsText = "User Dictionary Contents"
        Me.SpellDialog.Texts.UserDictionaryFormDeleteText = "Delete"
        Me.SpellDialog.Texts.UserDictionaryFormDictionaryLabelText = "Dictionary:"
        Me.SpellDialog.Texts.UserDictionaryFormOKText = "OK"
        Me.SpellDialog.Texts.UserDictionaryFormTitleText = "User Dictionary"
        Me.SpellDialog.Texts.UserDictionaryFormWordLabelText = "Word:"
        Me.SpellDialog.ThirdPartyTextComponentToCheck = Nothing
        Me.SpellDialog.TopLevel = True
        Me.SpellDialog.TopMost = False
        Me.SpellDialog.UserDictionaryFile = Nothing
        Me.SpellDialog.V2Parser = True
        Me.SpellDialog.WarnDuplicates = True
        '
        'RapidSpellAYTDialogCoupler1
        '
        Me.RapidSpellAYTDialogCoupler1.RapidSpellAsYouType = Me.Spell
        Me.RapidSpellAYTDialogCoupler1.RapidSpellDialog = Me.SpellDialog
        '
        'frmServAgrInvFill
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(406, 263)
        Me.Controls.Add(Me.frmServAgrInvFill_Fill_Panel)
        Me.Controls.Add(Me._frmServAgrInvFill_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmServAgrInvFill_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmServAgrInvFill_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmServAgrInvFill_Toolbars_Dock_Area_Bottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmServAgrInvFill"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Transfer Estimate to the Invoice"
        CType(Me.tb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmServAgrInvFill_Fill_Panel.ResumeLayout(False)
        Me.frmServAgrInvFill_Fill_Panel.PerformLayout()
        CType(Me.deBeginInv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tb As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmServAgrInvFill_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmServAgrInvFill_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmServAgrInvFill_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmServAgrInvFill_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmServAgrInvFill_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtNotes As Keyoti.RapidSpell.AYTTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbInvSchedule As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents deBeginInv As ObnoFen.ctlDateEditor
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Spell As Keyoti.RapidSpell.RapidSpellAsYouType
    Friend WithEvents SpellDialog As Keyoti.RapidSpell.RapidSpellDialog
    Friend WithEvents RapidSpellAYTDialogCoupler1 As Keyoti.RapidSpell.RapidSpellAYTDialogCoupler
End Class
