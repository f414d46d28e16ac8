' Wraps a rich-text editing control, its ruler, a spell checker and a command toolbar into one
' user control that the host form drives through public methods and events. Toolbar clicks and
' value changes arrive in TB_ToolClick and TB_ToolValueChanged. ExecuteCommand then routes them by
' tool key to formatting, table, clipboard and insert operations on the text control, while file,
' print, image and email commands are raised as events for the host to handle. After caret moves
' and formatting changes, SetToolbarState copies the selection's attributes back into the toolbar,
' and m_bBusy makes the tool handlers ignore events raised while it runs. Documents load and save
' by file extension, either directly through the text control or through a W3DFile bound to the
' same control, and m_Err keeps the last failure message for the methods that return False.
Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinToolbars
Imports TXTextControl

Friend Class ctlWordProcessor
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Path of the last successful load or save; ClearDocument resets it to an empty string.
    ''' </summary>
    Private m_Filename As String = ""
    ''' <summary>
    ''' Guard flag: SetToolbarState sets it while it writes tool states, and the tool click and
    ''' value handlers return at once while it is True. ExecuteCommand clears it when it ends, and
    ''' the Busy property exposes it to the host.
    ''' </summary>
    Private m_bBusy As Boolean = False
    ''' <summary>
    ''' True until the constructor finishes InitializeComponent. While set, SetToolbarState does
    ''' nothing and the RTF and SelectedRTF accessors neither read nor write the control.
    ''' </summary>
    Private m_bInit As Boolean = True
    ''' <summary>
    ''' Maps each insert tool key ("ID_" plus the caption) to its InsertItemsClass. A VB Collection
    ''' throws on a duplicate key, so adding the same item name twice fails before any toolbar
    ''' change.
    ''' </summary>
    Private m_InsertItems As Collection = New Collection
    Private m_W3D As New W3DFile
    Private m_Err As String = ""
    Private m_DocChanged As Boolean = False
    ''' <summary>
    ''' The header or footer currently being edited, or Nothing for the main text. The table,
    ''' insert-code and image paths use it to act on that area instead of the body.
    ''' </summary>
    Private m_HeaderFooterActive As TXTextControl.HeaderFooter = Nothing
    ''' <summary>
    ''' Set by AddTemporaryExtraPage so that RemoveTemporaryExtraPage removes only a break paragraph
    ''' this control added itself.
    ''' </summary>
    Private m_TempAdded As Boolean = False
    Public Event InsertImage()
    Public Event PrintDocument()
    Public Event PreviewDocument()
    Public Event OpenDocument()
    Public Event WriteDocument()
    ''' <summary>
    ''' Raised by InsertCode before text is inserted. Code is passed ByRef, so a handler can replace
    ''' the stored code, and an empty result cancels the insert.
    ''' </summary>
    Public Event ReturnImportCode(ByVal Key As String, ByRef Code As String)
    Public Event NewDocument()
    Public Event DocumentLoaded(ByVal File As String)
    Public Event DocumentSaved(ByVal File As String)
    Public Event DocumentCleared()
    Public Event Email()
    Private m_Properties As ESCProperties
    Private m_tt As ToolTipShow
    Private m_ManualTooltips As Boolean = False
    ''' <summary>
    ''' Set when the spell checker asks for its own context menu, so the right-button MouseUp
    ''' handler does not also open the Edit popup.
    ''' </summary>
    Private m_SpellMenuRequest As Boolean = False
    Private m_SpellCancelled As Boolean = False

    ''' <summary>
    ''' Value holder for one insert item: the prefixed tool key, the text to insert, and an optional
    ''' font name applied to the inserted text.
    ''' </summary>
    Private Class InsertItemsClass
        Private m_Name As String = ""
        Private m_Code As String = ""
        Private m_FontName As String = ""

        Sub New()
            m_Name = ""
            m_Code = ""
            m_FontName = ""
        End Sub
        Public Sub SetValues(ByVal Name As String, ByVal Code As String, ByVal FontName As String)
            m_Name = Name
            m_Code = Code
            m_FontName = FontName
        End Sub
        Public ReadOnly Property Name() As String
            Get
                Name = m_Name
            End Get
        End Property
        Public ReadOnly Property Code() As String
            Get
                Code = m_Code
            End Get
        End Property
        Public ReadOnly Property FontName() As String
            Get
                FontName = m_FontName
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Switches from the toolbar's built-in tooltips to the ToolTipShow window drawn by the
    ''' MouseEnterElement and MouseLeaveElement handlers.
    ''' </summary>
    Public Sub SetManualToolTips()
        m_ManualTooltips = True
        TB.ShowToolTips = False
    End Sub

    Public Property DocumentChanged() As Boolean
        Get
            DocumentChanged = m_DocChanged
        End Get
        Set(ByVal newValue As Boolean)
            m_DocChanged = newValue
        End Set
    End Property

    ''' <summary>
    ''' Any dialog result other than Cancel marks the document as changed, even if nothing was
    ''' edited.
    ''' </summary>
    Public Sub PageSetup()
        Dim Dlg As New frmWPPageSetup
        With Dlg
            .SetTXControl(txWrite)
            If .ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                m_DocChanged = True
            End If
        End With
        Dlg = Nothing
    End Sub

    Public Property Filename() As String
        Get
            Filename = m_Filename
        End Get
        Set(ByVal newValue As String)
            m_Filename = newValue
        End Set
    End Property

    ''' <summary>
    ''' m_Err is only written on failure, so after a later success this still returns the previous
    ''' failure's message.
    ''' </summary>
    Public ReadOnly Property ErrorDescription() As String
        Get
            ErrorDescription = m_Err
        End Get
    End Property

    ''' <summary>
    ''' The format is chosen from the last three characters, compared in lower case. For example,
    ''' "Letter.RTF" gives "rtf" and is saved as RTF, while any other ending goes to the W3D writer.
    ''' Mid throws for a start below 1, so a name shorter than three characters ends in the Catch
    ''' and returns False. On success the filename is recorded, the changed flag is cleared and
    ''' DocumentSaved is raised.
    ''' </summary>
    Public Function SaveDocument(ByVal File As String) As Boolean
        Try
            Dim Ext As String = LCase(Mid(File, Len(File) - 2))

            Select Case Ext
                Case "rtf"
                    txWrite.Save(File, TXTextControl.StreamType.RichTextFormat)
                Case "doc"
                    txWrite.Save(File, TXTextControl.StreamType.MSWord)
                Case "txt"
                    txWrite.Save(File, TXTextControl.StreamType.PlainText)
                Case Else 'W3D
                    m_W3D.SaveDocument(File)
            End Select

            m_Filename = File
            m_DocChanged = False
            RaiseEvent DocumentSaved(m_Filename)

            SaveDocument = True

        Catch e As Exception
            m_Err = e.Message
            SaveDocument = False
        End Try
    End Function

    ''' <summary>
    ''' Uses the same extension rule as SaveDocument. A W3D load that returns False copies the
    ''' W3DFile error text and exits before the filename, changed flag or DocumentLoaded event are
    ''' touched, so the previous state remains.
    ''' </summary>
    Public Function LoadDocument(ByVal File As String) As Boolean
        Try
            Dim Ext As String = LCase(Mid(File, Len(File) - 2))

            Select Case Ext
                Case "rtf"
                    txWrite.Load(File, TXTextControl.StreamType.RichTextFormat)
                Case "doc"
                    txWrite.Load(File, TXTextControl.StreamType.MSWord)
                Case "txt"
                    txWrite.Load(File, TXTextControl.StreamType.PlainText)
                Case Else 'W3D
                    If Not m_W3D.LoadDocument(File, False) Then
                        m_Err = m_W3D.ErrorDescription
                        LoadDocument = False
                        Exit Function
                    End If
            End Select
            m_Filename = File
            m_DocChanged = False
            RaiseEvent DocumentLoaded(m_Filename)
            LoadDocument = True

        Catch e As Exception
            m_Err = e.Message
            LoadDocument = False
        End Try
    End Function

    ''' <summary>
    ''' The dialog runs modally, and m_SpellCancelled is read after Check returns;
    ''' SpellDialog_SpellCheckFinished writes that flag.
    ''' </summary>
    Public Sub SpellCheck()
        SpellDialog.Modal = True
        SpellDialog.Check()
        If m_SpellCancelled Then
            ShowMessageBox("Spell check cancelled", MsgBoxStyle.Exclamation, "OK")
        End If
    End Sub

    ''' <summary>
    ''' Storing the properties also reapplies the spell-check preferences to both spell components.
    ''' </summary>
    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Properties = Prop
        SetSpellPreferencesRS()
    End Sub

    ''' <summary>
    ''' Removes only the tool instances from the "File" toolbar; the tools stay defined in the
    ''' shared tools collection.
    ''' </summary>
    Public Sub RemoveFileButtons()
        Dim NewB As ButtonTool
        Dim OpenB As ButtonTool
        Dim SaveB As ButtonTool

        NewB = CType(TB.Tools("New"), ButtonTool)
        OpenB = CType(TB.Tools("Open"), ButtonTool)
        SaveB = CType(TB.Tools("Save"), ButtonTool)

        TB.Toolbars.Item("File").Tools.Remove(NewB)
        TB.Toolbars.Item("File").Tools.Remove(OpenB)
        TB.Toolbars.Item("File").Tools.Remove(SaveB)
    End Sub

    Public Sub RemovePrintPreviewButtons()
        Dim PrintB As ButtonTool
        Dim PreviewB As ButtonTool
        Dim EmailB As ButtonTool

        PrintB = CType(TB.Tools("Print"), ButtonTool)
        PreviewB = CType(TB.Tools("Preview"), ButtonTool)
        EmailB = CType(TB.Tools("Email"), ButtonTool)

        TB.Toolbars.Item("File").Tools.Remove(PrintB)
        TB.Toolbars.Item("File").Tools.Remove(PreviewB)
        TB.Toolbars.Item("File").Tools.Remove(EmailB)
    End Sub

    ''' <summary>
    ''' Defines a popup tool under the given key and places an instance of it in the Insert menu. It
    ''' must be called before AddInsertItem names this popup as its PopupMenuName. The group
    ''' separator is set on the instance inside the Insert menu, not on the shared definition.
    ''' </summary>
    Public Sub AddInsertMenu(ByVal Name As String, Optional ByVal StartNewGroup As Boolean = False)
        Dim InsertMenu As PopupMenuTool
        Dim NewMenu As PopupMenuTool
        InsertMenu = TB.Tools("Insert")
        NewMenu = New PopupMenuTool(Name)
        NewMenu.SharedProps.Caption = Name
        TB.Tools.Add(NewMenu)
        InsertMenu.Tools.AddTool(Name)
        If StartNewGroup Then
            NewMenu = InsertMenu.Tools(Name)
            NewMenu.InstanceProps.IsFirstInGroup = True
        End If
    End Sub

    ''' <summary>
    ''' Registers an insert item and a matching button, both keyed "ID_" plus Name. A click on that
    ''' button reaches the Case Else branch of ExecuteCommand, which passes the key to InsertCode.
    ''' </summary>
    Public Sub AddInsertItem(ByVal Name As String, ByVal Code As String, ByVal FontName As String, Optional ByVal StartNewGroup As Boolean = False, Optional ByVal PopupMenuName As String = "")
        Dim NewItem As InsertItemsClass = New InsertItemsClass
        Dim InsertMenu As PopupMenuTool
        Dim NewButton As ButtonTool

        NewItem.SetValues("ID_" & Name, Code, FontName)

        m_InsertItems.Add(NewItem, "ID_" & Name)

        ' Uses the Insert menu by default, or the named popup when one is given; that popup must
        ' already exist in the tools collection.
        InsertMenu = TB.Tools("Insert")
        If PopupMenuName.Length > 0 Then
            InsertMenu = TB.Tools(PopupMenuName)
        End If

        NewButton = New ButtonTool("ID_" & Name)
        NewButton.SharedProps.Caption = Name
        TB.Tools.Add(NewButton)
        InsertMenu.Tools.AddTool("ID_" & Name)
        If StartNewGroup Then
            NewButton = InsertMenu.Tools("ID_" & Name)
            NewButton.InstanceProps.IsFirstInGroup = True
        End If
        ' The constructor hides the Insert menu, so adding the first item makes the receiving menu
        ' visible.
        If Not InsertMenu.SharedProps.Visible Then
            InsertMenu.SharedProps.Visible = True
        End If
    End Sub

    Public ReadOnly Property TextControl() As TXTextControl.TextControl
        Get
            TextControl = txWrite
        End Get
    End Property

    Public Sub New()
        MyBase.New()

        ' m_bInit stays True until the designer setup and the W3DFile and ruler wiring are done,
        ' so events raised during InitializeComponent cannot reach SetToolbarState or the RTF
        ' accessors.
        m_bInit = True
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        m_W3D.TextControl = txWrite
        txWrite.RulerBar = txRuler

        m_bInit = False

        txWrite.HideSelection = False
        ' The size list holds point values as strings; FontSizeFromString turns them into the
        ' control's units (points times 20) when one is chosen.
        Dim SizeCombo As ComboBoxTool = CType(TB.Tools("Font Size"), Infragistics.Win.UltraWinToolbars.ComboBoxTool)
        SizeCombo.ValueList.ValueListItems.Add("2")
        SizeCombo.ValueList.ValueListItems.Add("4")
        SizeCombo.ValueList.ValueListItems.Add("6")
        SizeCombo.ValueList.ValueListItems.Add("8.25")
        SizeCombo.ValueList.ValueListItems.Add("9")
        SizeCombo.ValueList.ValueListItems.Add("10")
        SizeCombo.ValueList.ValueListItems.Add("11")
        SizeCombo.ValueList.ValueListItems.Add("12")
        SizeCombo.ValueList.ValueListItems.Add("14")
        SizeCombo.ValueList.ValueListItems.Add("16")
        SizeCombo.ValueList.ValueListItems.Add("18")
        SizeCombo.ValueList.ValueListItems.Add("20")
        SizeCombo.ValueList.ValueListItems.Add("22")
        SizeCombo.ValueList.ValueListItems.Add("24")
        SizeCombo.ValueList.ValueListItems.Add("26")
        SizeCombo.ValueList.ValueListItems.Add("28")
        SizeCombo.ValueList.ValueListItems.Add("36")
        SizeCombo.ValueList.ValueListItems.Add("48")
        SizeCombo.ValueList.ValueListItems.Add("72")
        ' The same local is reused for the font-name combo, which is filled with every installed
        ' font family.
        SizeCombo = CType(TB.Tools("Font Name"), Infragistics.Win.UltraWinToolbars.ComboBoxTool)
        Dim FontList(0) As String
        GetFontList(FontList)
        Dim i As Integer
        For i = 0 To FontList.Length - 1
            SizeCombo.ValueList.ValueListItems.Add(FontList(i))
        Next
        Dim SelectedFont As Font = New Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Point)
        txWrite.Font = SelectedFont
        ' Stays hidden until AddInsertItem adds something to show.
        TB.Tools("Insert").SharedProps.Visible = False
    End Sub

    ''' <summary>
    ''' The spell checker is attached only while the text control has focus; txWrite_Leave turns
    ''' check-as-you-type off and detaches it again.
    ''' </summary>
    Private Sub txWrite_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txWrite.Enter
        Spell.TextComponent = TXAdapt
        SpellDialog.ThirdPartyTextComponentToCheck = TXAdapt
        Spell.CheckAsYouType = True
    End Sub

    Private Sub txWrite_HeaderFooterActivated(ByVal sender As Object, ByVal e As TXTextControl.HeaderFooterEventArgs) Handles txWrite.HeaderFooterActivated
        m_HeaderFooterActive = e.HeaderFooter
    End Sub

    ''' <summary>
    ''' On leaving a header or footer, a separate W3DFile bound to the same control adjusts the top
    ''' and bottom margins to their new sizes. Any temporary page added for header editing is then
    ''' removed.
    ''' </summary>
    Private Sub txWrite_HeaderFooterDeactivated(ByVal sender As Object, ByVal e As TXTextControl.HeaderFooterEventArgs) Handles txWrite.HeaderFooterDeactivated
        m_HeaderFooterActive = Nothing
        Dim WP As New W3DFile
        WP.TextControl = txWrite
        WP.AdjustTopMarginToHeader()
        WP.AdjustBottomMarginToFooter()
        RemoveTemporaryExtraPage()
    End Sub

    Private Sub txWrite_InputPositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txWrite.InputPositionChanged
        SetToolbarState()
    End Sub
    ''' <summary>
    ''' Reads the current selection's attributes and copies each one into its toolbar tool, writing
    ''' only when the value differs. The m_bBusy flag blocks re-entry, and it makes the click and
    ''' value handlers ignore any events these writes raise. The outer Try swallows all failures, so
    ''' m_bBusy is always cleared at the end.
    ''' </summary>
    Private Sub SetToolbarState()
        If m_bInit Then Exit Sub
        If Me.m_bBusy Then Exit Sub

        m_bBusy = True

        Try
            With txWrite
                Dim NewFontColor As PopupColorPickerTool = CType(TB.Tools("Font Color"), PopupColorPickerTool)
                ' Color assignments sit in their own Try, so a selection color the picker rejects
                ' does not stop the remaining tools from updating.
                If NewFontColor.SelectedColor <> .Selection.ForeColor Then
                    Try
                        NewFontColor.SelectedColor = .Selection.ForeColor
                    Catch ex As Exception
                    End Try
                End If
                NewFontColor = CType(TB.Tools("Highlight Text"), PopupColorPickerTool)
                If NewFontColor.SelectedColor <> .Selection.TextBackColor Then
                    Try
                        NewFontColor.SelectedColor = .Selection.TextBackColor
                    Catch ex As Exception
                    End Try
                End If

                Dim NewButton As StateButtonTool = CType(TB.Tools("Bold"), StateButtonTool)
                If .Selection.Bold And Not NewButton.Checked Then
                    NewButton.Checked = True
                ElseIf Not .Selection.Bold And NewButton.Checked Then
                    NewButton.Checked = False
                End If
                NewButton = CType(TB.Tools("Italic"), StateButtonTool)
                If .Selection.Italic And Not NewButton.Checked Then
                    NewButton.Checked = True
                ElseIf Not .Selection.Italic And NewButton.Checked Then
                    NewButton.Checked = False
                End If
                NewButton = CType(TB.Tools("Underline"), StateButtonTool)
                ' Only Single and None change the button; any other underline style leaves its
                ' current state as it is.
                If .Selection.Underline = FontUnderlineStyle.Single And Not NewButton.Checked Then
                    NewButton.Checked = True
                ElseIf .Selection.Underline = FontUnderlineStyle.None And NewButton.Checked Then
                    NewButton.Checked = False
                End If

                NewButton = CType(TB.Tools("Bullets"), StateButtonTool)
                ' A numbered list matches neither case, so the Bullets button keeps whatever state
                ' it had.
                If .Selection.ListFormat.Type = ListType.Bulleted And Not NewButton.Checked Then
                    NewButton.Checked = True
                ElseIf .Selection.ListFormat.Type = ListType.None And NewButton.Checked Then
                    NewButton.Checked = False
                End If

                Dim FontNameCombo As ComboBoxTool = CType(TB.Tools("Font Name"), ComboBoxTool)
                If .Selection.FontName <> FontNameCombo.Value Then
                    Dim s As String = ""
                    s = .Selection.FontName
                    FontNameCombo.Value = s
                End If
                Dim FontSizeCombo As ComboBoxTool = CType(TB.Tools("Font Size"), ComboBoxTool)
                ' Sizes are compared in the control's units. For example, a combo value of "8.25"
                ' gives 165, and a selection of 165 is written back as "8.25".
                If .Selection.FontSize <> FontSizeFromString(FontSizeCombo.Value) Then
                    Try
                        FontSizeCombo.Value = StringFromFontSize(.Selection.FontSize)
                    Catch ex As Exception
                    End Try
                End If
                Dim NewState As StateButtonTool = Nothing
                ' Only the button for the current alignment is set to checked here; nothing in
                ' this method clears the others.
                Select Case .Selection.ParagraphFormat.Alignment
                    Case HorizontalAlignment.Center
                        NewState = TB.Tools("Paragraph Center")
                    Case HorizontalAlignment.Justify
                        NewState = TB.Tools("Justify")
                    Case HorizontalAlignment.Left
                        NewState = TB.Tools("Paragraph Left")
                    Case HorizontalAlignment.Right
                        NewState = TB.Tools("Paragraph Right")
                End Select
                If Not NewState Is Nothing Then
                    If Not NewState.Checked Then
                        NewState.Checked = True
                    End If
                End If

            End With
        Catch e As Exception

        End Try
        m_bBusy = False

    End Sub

    ''' <summary>
    ''' Val ignores trailing text, so "12" and "12pt" both give 12 * 20 = 240. A blank value gives
    ''' 0.
    ''' </summary>
    Private Function FontSizeFromString(ByVal szFontSize As String) As Integer
        FontSizeFromString = CType(Val(szFontSize) * 20, Integer)
    End Function

    Private Function StringFromFontSize(ByVal iFontSize As Integer) As String
        StringFromFontSize = CType(iFontSize / 20, String)
    End Function

    ''' <summary>
    ''' Runs only after SetManualToolTips. The tool is found from the screen mouse position, and its
    ''' caption is used when it has no tooltip text.
    ''' </summary>
    Private Sub TB_MouseEnterElement(ByVal sender As Object, ByVal e As Infragistics.Win.UIElementEventArgs) Handles TB.MouseEnterElement
        If m_ManualTooltips = False Then Exit Sub
        If Not TypeOf e.Element Is ButtonToolUIElement Then Exit Sub
        Dim Pnt As Point = MousePosition
        Dim ThisTool As ToolBase = TB.ToolFromPoint(Pnt)
        If ThisTool Is Nothing Then Exit Sub
        If m_tt Is Nothing Then
            m_tt = New ToolTipShow
        End If
        Dim ToolTipText As String = ThisTool.SharedProps.ToolTipText
        If ToolTipText.Length = 0 Then
            ToolTipText = ThisTool.SharedProps.Caption
        End If
        m_tt.Show(Me, ToolTipText, Pnt.X, Pnt.Y)
    End Sub

    ''' <summary>
    ''' Disposes the tooltip window each time the mouse leaves a toolbar element, so the next hover
    ''' creates a new one.
    ''' </summary>
    Private Sub TB_MouseLeaveElement(ByVal sender As Object, ByVal e As Infragistics.Win.UIElementEventArgs) Handles TB.MouseLeaveElement
        If Not m_tt Is Nothing Then
            m_tt.Dispose()
            m_tt = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Flips the checked state of the named state button without applying any formatting to the
    ''' text.
    ''' </summary>
    Public Sub ExecuteFontChange(ByVal szCommand As String)
        Dim State As StateButtonTool = CType(TB.Tools(szCommand), StateButtonTool)
        If State.Checked Then
            State = CType(TB.Tools(szCommand), StateButtonTool)
            State.Checked = False
        Else
            State = CType(TB.Tools(szCommand), StateButtonTool)
            State.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Central dispatcher keyed by tool key. State buttons are read after the click has toggled
    ''' them, so Checked already holds the wanted state and is copied to the selection. Commands
    ''' that need the host are raised as events. Any key starting "ID_" that matches no other case
    ''' is treated as an insert item.
    ''' </summary>
    Public Sub ExecuteCommand(ByVal szCommand As String)

        Select Case szCommand
            Case "Bold"
                If CType(TB.Tools("Bold"), StateButtonTool).Checked Then
                    txWrite.Selection.Bold = True
                    SetToolbarState()
                Else
                    txWrite.Selection.Bold = False
                    SetToolbarState()
                End If
            Case "Italic"
                If CType(TB.Tools("Italic"), StateButtonTool).Checked Then
                    txWrite.Selection.Italic = True
                    SetToolbarState()
                Else
                    txWrite.Selection.Italic = False
                    SetToolbarState()
                End If
            Case "Underline"
                If CType(TB.Tools("Underline"), StateButtonTool).Checked Then
                    txWrite.Selection.Underline = FontUnderlineStyle.Single
                    SetToolbarState()
                Else
                    txWrite.Selection.Underline = FontUnderlineStyle.None
                    SetToolbarState()
                End If
            Case "Font Color"
                Dim FcPalette As PopupColorPickerTool = CType(TB.Tools("Font Color"), PopupColorPickerTool)
                txWrite.Selection.ForeColor = FcPalette.SelectedColor
            Case "Highlight Text"
                Dim FcPalette As PopupColorPickerTool = CType(TB.Tools("Highlight Text"), PopupColorPickerTool)
                txWrite.Selection.TextBackColor = FcPalette.SelectedColor
            Case "Paragraph Left"
                txWrite.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
                SetToolbarState()
            Case "Paragraph Center"
                txWrite.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                SetToolbarState()
            Case "Paragraph Right"
                txWrite.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right
                SetToolbarState()
            Case "Justify"
                txWrite.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Justify
                SetToolbarState()
            Case "FormatParagraph"
                FormatParagraph()
            Case "Bullets"
                If CType(TB.Tools("Bullets"), StateButtonTool).Checked Then
                    txWrite.Selection.ListFormat.Type = ListType.Bulleted
                    SetToolbarState()
                Else
                    txWrite.Selection.ListFormat.Type = ListType.None
                    SetToolbarState()
                End If
            Case "Increase Indent"
                ' Indent moves in steps of 720 and may not pass 5000. From 0 the steps are 720,
                ' 1440, 2160, 2880, 3600 and 4320; the next would be 5040 and is refused.
                Dim i As Integer = txWrite.Selection.ParagraphFormat.LeftIndent
                i += 720
                If i <= 5000 Then
                    txWrite.Selection.ParagraphFormat.LeftIndent = i
                End If
            Case "Decrease Indent"
                ' A step that would go below zero is refused rather than clamped. For example, an
                ' indent of 500 stays at 500 because 500 - 720 = -220.
                Dim i As Integer = txWrite.Selection.ParagraphFormat.LeftIndent
                i -= 720
                If i >= 0 Then
                    txWrite.Selection.ParagraphFormat.LeftIndent = i
                End If

            Case "Image"

                RaiseEvent InsertImage()

            Case "Print"
                RaiseEvent PrintDocument()
            Case "Preview"
                RaiseEvent PreviewDocument()
            Case "TableInsert"
                ' The caret position is taken from the body or the active header/footer before the
                ' dialog opens, and restored afterwards. Tables.GetItem then returns the table at
                ' that position, and every row of it gets top and bottom cell text distances of
                ' 14.
                Dim Pos As Integer = 0
                Dim TableDialog As ITableDlg = New TableDlg
                TableDialog.CurrentEditor = Me
                If m_HeaderFooterActive Is Nothing Then
                    Pos = txWrite.Selection.Start
                Else
                    Pos = m_HeaderFooterActive.Selection.Start
                End If
                If TableDialog.ShowDialog Then
                    Dim T As TXTextControl.Table = Nothing
                    If m_HeaderFooterActive Is Nothing Then
                        txWrite.Selection.Start = Pos
                        T = txWrite.Tables.GetItem
                    Else
                        m_HeaderFooterActive.Selection.Start = Pos
                        T = m_HeaderFooterActive.Tables.GetItem
                    End If
                    If Not T Is Nothing Then
                        Dim TR As TXTextControl.TableRow
                        For Each TR In T.Rows
                            TR.CellFormat.TopTextDistance = 14
                            TR.CellFormat.BottomTextDistance = 14
                        Next
                    End If
                End If
                txWrite.Focus()

            Case "TableFormat"
                TableFormat()

            Case "TableSplit"
                TableSplit()

            Case "TableAddRow"
                TableAddRow()

            Case "TableAddColumn"
                TableAddColumn()

            Case "TableRemove"
                TableRemoveLines()

            Case "TableRemoveCol"
                TableRemoveCols()

            Case "Cut"
                ClipboardCut()

            Case "Copy"
                ClipboardCopy()

            Case "Paste"
                ClipboardPaste()

            Case "Spell"
                SpellCheck()

            Case "Open"
                RaiseEvent OpenDocument()

            Case "Save"

                RaiseEvent WriteDocument()


            Case "New"
                RaiseEvent NewDocument()

            Case "Format Tabs"
                txWrite.TabDialog()

            Case "Insert Hyperlink"
                Dim Dlg As New frmWPHyperlink
                With Dlg
                    .TextControl = txWrite
                    .ShowDialog()
                End With
                Dlg = Nothing

            Case "Email"
                RaiseEvent Email()

            Case Else
                If Mid(szCommand, 1, 3) = "ID_" Then
                    InsertCode(szCommand)
                End If

        End Select
        ' Clears the busy flag after every command, including one that the caller set through the
        ' Busy property.
        m_bBusy = False
    End Sub

    ''' <summary>
    ''' Clicks that arrive while SetToolbarState is updating tools are ignored.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        If m_bBusy Then Exit Sub
        ExecuteCommand(e.Tool.Key)
    End Sub

    ''' <summary>
    ''' The confirmation is asked only when Ask is True and the document has unsaved changes. Cancel
    ''' leaves everything as it was; otherwise the text, filename and changed flag are reset and
    ''' DocumentCleared is raised.
    ''' </summary>
    Public Sub ClearDocument(Optional ByVal Ask As Boolean = True)
        If Ask And DocumentChanged Then
            If ShowMessageBox("Are you sure?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "Clear") = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        End If

        Me.txWrite.Text = ""
        Filename = ""
        m_DocChanged = False

        RaiseEvent DocumentCleared()
    End Sub

    Public Sub ClipboardCut()
        txWrite.Cut()
    End Sub

    Public Sub ClipboardCopy()
        txWrite.Copy()
    End Sub

    Public Sub ClipboardPaste()
        txWrite.Paste()
    End Sub

    ''' <summary>
    ''' Unknown keys are ignored. The stored code goes through ReturnImportCode, so the host can
    ''' supply or change the text. It is inserted at the caret of the body or of the active
    ''' header/footer, and when the item has a font name the inserted span is reselected and given
    ''' that font.
    ''' </summary>
    Private Sub InsertCode(ByVal Key As String)
        If Not m_InsertItems.Contains(Key) Then
            Exit Sub
        End If
        Dim Item As InsertItemsClass = CType(Me.m_InsertItems.Item(Key), InsertItemsClass)
        Dim Code As String = Item.Code
        RaiseEvent ReturnImportCode(Key, Code)
        If Code.Length = 0 Then
            Exit Sub
        End If

        ' Held as Object so the same late-bound Selection calls work for either the text control
        ' or a header/footer; this depends on Option Strict Off.
        Dim TX As Object = txWrite
        If Not m_HeaderFooterActive Is Nothing Then
            TX = m_HeaderFooterActive
        End If

        Dim Start As Integer = TX.Selection.Start
        TX.Selection.Text = Code
        If Item.FontName.Length > 0 Then
            TX.Selection.Start = Start
            TX.Selection.Length = Item.Code.Length
            TX.Selection.FontName = Item.FontName
        End If
    End Sub

    ''' <summary>
    ''' Like the other table methods, this acts on the table under the body caret. With no table
    ''' there, it shows a message and leaves the changed flag alone.
    ''' </summary>
    Public Sub TableRemoveCols()
        Dim T As TXTextControl.Table
        T = txWrite.Tables.GetItem
        If Not T Is Nothing Then
            T.Columns.Remove()
            m_DocChanged = True
        Else
            ShowMessageBox("You must first position the cursor in a table.", MsgBoxStyle.Exclamation, "OK")
        End If
    End Sub

    Public Sub TableRemoveLines()
        Dim T As TXTextControl.Table
        T = txWrite.Tables.GetItem
        If Not T Is Nothing Then
            T.Rows.Remove()
            m_DocChanged = True
        Else
            ShowMessageBox("You must first position the cursor in a table.", MsgBoxStyle.Exclamation, "OK")
        End If
    End Sub

    ''' <summary>
    ''' An ID of -1 adds the table without an identifier; any other value is passed on as the
    ''' table's ID.
    ''' </summary>
    Public Sub TableInsert(ByVal rows As Integer, ByVal cols As Integer, ByVal ID As Integer)
        If ID = -1 Then
            txWrite.Tables.Add(rows, cols)
        Else
            txWrite.Tables.Add(rows, cols, ID)
        End If
        m_DocChanged = True
    End Sub

    Public Sub TableFormat()
        Dim T As TXTextControl.Table
        T = txWrite.Tables.GetItem
        If Not T Is Nothing Then
            txWrite.TableFormatDialog()
            m_DocChanged = True
        Else
            ShowMessageBox("You must first position the cursor in a table.", MsgBoxStyle.Exclamation, "OK")
        End If
    End Sub

    Public Sub TableSplit()
        Dim T As TXTextControl.Table
        T = txWrite.Tables.GetItem
        If Not T Is Nothing Then
            T.Split(TXTextControl.TableAddPosition.Before)
            m_DocChanged = True
        Else
            ShowMessageBox("You must first position the cursor in a table.", MsgBoxStyle.Exclamation, "OK")
        End If
    End Sub

    ''' <summary>
    ''' A failed add is swallowed, so the changed flag is set only when the row was actually added.
    ''' </summary>
    Public Sub TableAddRow()
        Dim T As TXTextControl.Table
        T = txWrite.Tables.GetItem
        If Not T Is Nothing Then
            Try
                T.Rows.Add(TXTextControl.TableAddPosition.After, 1)
                m_DocChanged = True
            Catch ex As Exception

            End Try
        Else
            ShowMessageBox("You must first position the cursor in a table.", MsgBoxStyle.Exclamation, "OK")
        End If
    End Sub

    Public Sub TableAddColumn()
        Dim T As TXTextControl.Table
        T = txWrite.Tables.GetItem
        If Not T Is Nothing Then
            Try
                T.Columns.Add(TXTextControl.TableAddPosition.After)
                m_DocChanged = True
            Catch ex As Exception
            End Try
        Else
            ShowMessageBox("You must first position the cursor in a table.", MsgBoxStyle.Exclamation, "OK")
        End If
    End Sub

    ''' <summary>
    ''' Applies toolbar value changes to the selection, ignoring those made by SetToolbarState
    ''' itself. Font name and size are read back through SetToolbarState, and focus returns to the
    ''' text so typing can go on.
    ''' </summary>
    Private Sub TB_ToolValueChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles TB.ToolValueChanged
        If m_bBusy Then Exit Sub
        Select Case e.Tool.Key
            Case "Font Color"
                Dim NewPalette As PopupColorPickerTool = CType(e.Tool, PopupColorPickerTool)
                txWrite.Selection.ForeColor = NewPalette.SelectedColor

            Case "Highlight Text"
                Dim NewPalette As PopupColorPickerTool = CType(e.Tool, PopupColorPickerTool)
                txWrite.Selection.TextBackColor = NewPalette.SelectedColor

            Case "Font Name"
                Dim NewCombo As ComboBoxTool = CType(e.Tool, ComboBoxTool)
                Try
                    txWrite.Selection.FontName = CType(NewCombo.Value, String)
                    SetToolbarState()
                Catch ex As Exception
                    Debug.Print("Error occurred setting font name:" & ex.Message)
                End Try
                txWrite.Focus()

            Case "Font Size"
                Dim NewCombo As ComboBoxTool = CType(e.Tool, ComboBoxTool)
                txWrite.Selection.FontSize = FontSizeFromString(CType(NewCombo.Value, String))
                SetToolbarState()
                txWrite.Focus()

            Case "Zoom"
                Dim NewCombo As ComboBoxTool = CType(e.Tool, ComboBoxTool)
                ' Val reads the leading number, so "150" or "150%" both give a zoom factor of 150.
                If txWrite.ZoomFactor <> Val(NewCombo.Value) Then
                    txWrite.ZoomFactor = CInt(Val(NewCombo.Value))
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Every time a child control is added, the zoom combo is reset to "100".
    ''' </summary>
    Private Sub ctlWordProcessor_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles MyBase.ControlAdded
        Dim ComboZoom As ComboBoxTool = CType(TB.Tools("Zoom"), ComboBoxTool)
        ComboZoom.Value = "100"
    End Sub

    Private Sub ctlWordProcessor_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter
        SetToolbarState()
    End Sub

    ''' <summary>
    ''' The getter returns the whole document as an RTF string, or an empty string during
    ''' construction or if the save throws. The setter replaces the document only after the
    ''' control's window handle exists, and silently ignores failures.
    ''' </summary>
    Public Property RTF() As String
        Get
            Dim Text As String = ""
            If Not m_bInit Then
                Try
                    txWrite.Save(Text, TXTextControl.StringStreamType.RichTextFormat)
                Catch e As Exception
                End Try
            End If
            RTF = Text
        End Get
        Set(ByVal Value As String)
            If Not m_bInit Then
                Try
                    If Not txWrite Is Nothing Then
                        If txWrite.IsHandleCreated Then
                            txWrite.Load(Value, TXTextControl.StringStreamType.RichTextFormat)
                        End If
                    End If
                Catch e As Exception
                End Try
            End If
        End Set
    End Property

    ''' <summary>
    ''' Works like RTF but on the current selection; a set replaces the selected text with the
    ''' loaded content.
    ''' </summary>
    Public Property SelectedRTF() As String
        Get
            Dim Text As String = ""
            If Not m_bInit Then
                Try
                    txWrite.Selection.Save(Text, TXTextControl.StringStreamType.RichTextFormat)
                Catch e As Exception
                End Try
            End If
            SelectedRTF = Text
        End Get
        Set(ByVal Value As String)
            If Not m_bInit Then
                Try
                    If txWrite.IsHandleCreated Then
                        If Not txWrite.Selection Is Nothing Then
                            txWrite.Selection.Load(Value, TXTextControl.StringStreamType.RichTextFormat)
                        End If
                    End If
                Catch e As Exception
                End Try
            End If
        End Set
    End Property

    ''' <summary>
    ''' Adds a text frame of the given size with a border width of 1 and marks the document changed.
    ''' </summary>
    Public Sub AddFrame(ByVal Width As Integer, ByVal Height As Integer)
        Dim Frame As New TXTextControl.TextFrame(New System.Drawing.Size(Width, Height))
        Frame.BorderWidth = 1
        txWrite.TextFrames.Add(Frame, 0)
        m_DocChanged = True
    End Sub

    ''' <summary>
    ''' Opens the frame attributes dialog only when Frame.GetItem finds a frame at the current
    ''' position.
    ''' </summary>
    Public Sub FormatFrame()
        If Not txWrite.TextFrames.GetItem Is Nothing Then
            txWrite.TextFrameAttributesDialog()
            m_DocChanged = True
        End If
    End Sub

    Public Sub FormatParagraph()
        txWrite.ParagraphFormatDialog()
        m_DocChanged = True
    End Sub

    ''' <summary>
    ''' Removes the paragraph frame and resets the line style to single, so a later BorderSingle
    ''' starts from a known style. Errors are ignored.
    ''' </summary>
    Public Sub BorderNone()
        If Not txWrite.Selection Is Nothing Then
            Try
                txWrite.Selection.ParagraphFormat.Frame = TXTextControl.Frame.None
                txWrite.Selection.ParagraphFormat.FrameStyle = TXTextControl.FrameStyle.SingleLine
            Catch e As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' A box frame is added only when the paragraph has none, so existing frame sides are kept and
    ''' only their line style changes.
    ''' </summary>
    Public Sub BorderSingle()
        If Not txWrite.Selection Is Nothing Then
            Try
                If txWrite.Selection.ParagraphFormat.Frame = TXTextControl.Frame.None Then
                    txWrite.Selection.ParagraphFormat.Frame = TXTextControl.Frame.BoxFrame
                End If
                txWrite.Selection.ParagraphFormat.FrameStyle = TXTextControl.FrameStyle.SingleLine
            Catch e As Exception
            End Try
        End If
    End Sub

    Public Sub BorderDouble()
        If Not txWrite.Selection Is Nothing Then
            Try
                If txWrite.Selection.ParagraphFormat.Frame = TXTextControl.Frame.None Then
                    txWrite.Selection.ParagraphFormat.Frame = TXTextControl.Frame.BoxFrame
                End If
                txWrite.Selection.ParagraphFormat.FrameStyle = TXTextControl.FrameStyle.DoubleLine
            Catch e As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Writes straight through the text control; unlike SaveDocument it does not update the
    ''' filename, the changed flag or raise DocumentSaved.
    ''' </summary>
    Public Shadows Sub Save(ByVal File As String, ByVal streamType As TXTextControl.StreamType)
        txWrite.Save(File, streamType)
    End Sub

    Public Property Busy() As Boolean
        Get
            Busy = m_bBusy
        End Get
        Set(ByVal newValue As Boolean)
            m_bBusy = newValue
        End Set
    End Property

    ''' <summary>
    ''' Typed characters mark the document as changed.
    ''' </summary>
    Private Sub txWrite_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txWrite.KeyPress
        m_DocChanged = True
    End Sub

    ''' <summary>
    ''' The image is linked by file reference, and the same path is used as its export name. It is
    ''' added at the body caret position, then TXScaleImage resizes it using the Size argument.
    ''' </summary>
    Public Sub AddImageToDocument(ByVal File As String, Optional ByVal Size As Single = 0)
        Dim mImage As TXTextControl.Image = New TXTextControl.Image
        mImage.FileName = File
        mImage.ExportFileName = File
        mImage.SaveMode = ImageSaveMode.SaveAsFileReference
        mImage.HorizontalScaling = 2
        mImage.VerticalScaling = 2
        If m_HeaderFooterActive Is Nothing Then
            txWrite.Images.Add(mImage, txWrite.Selection.Start)
        Else
            m_HeaderFooterActive.Images.Add(mImage, txWrite.Selection.Start)
        End If
        TXScaleImage(txWrite, mImage, Size)
        m_DocChanged = True
    End Sub

    ''' <summary>
    ''' A SystemPreferences instance applies the stored preferences to both the dialog and the
    ''' as-you-type checker.
    ''' </summary>
    Public Sub SetSpellPreferencesRS()
        Dim X As New SystemPreferences
        X.SetSpellPreferencesRS(SpellDialog, Spell)
        X = Nothing
    End Sub

    Private Sub txWrite_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txWrite.Leave
        Spell.CheckAsYouType = False
        Spell.TextComponent = Nothing
    End Sub

    ''' <summary>
    ''' MouseDown clears the flag and the spell checker's context-menu event sets it, so at MouseUp
    ''' the flag says whether the spell checker's menu was requested during this click.
    ''' </summary>
    Private Sub txWrite_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txWrite.MouseDown
        m_SpellMenuRequest = False
    End Sub

    Private Sub txWrite_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txWrite.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right And Not m_SpellMenuRequest Then
            TB.ShowPopup("Edit")
        End If
    End Sub

    Private Sub Spell_SpellContextMenuRequest(ByVal sender As Object, ByVal e As Keyoti.RapidSpell.Event.SpellContextMenuEventArgs) Handles Spell.SpellContextMenuRequest
        m_SpellMenuRequest = True
    End Sub

    ''' <summary>
    ''' Only when the document has one page, a paragraph break is appended and the new last
    ''' paragraph gets a page break before it, which forces a second page. The position count treats
    ''' each CRLF as one character to match selection positions: "Hi", CRLF, "there" counts as 8,
    ''' the break goes in at 8 and the new paragraph is selected at 9.
    ''' </summary>
    Public Sub AddTemporaryExtraPage()
        If txWrite.Pages = 1 Then
            Dim Pos As Integer = Len(txWrite.Text.Replace(vbCrLf, vbLf))
            txWrite.Selection.Start = Pos
            txWrite.Selection.Length = 0
            txWrite.Selection.Text = vbCrLf
            txWrite.Selection.Start = Pos + 1
            txWrite.Selection.Length = 1
            txWrite.Selection.ParagraphFormat.PageBreakBefore = True
            m_TempAdded = True
        End If
    End Sub

    ''' <summary>
    ''' Reverses AddTemporaryExtraPage by selecting the final character, clearing its page break and
    ''' deleting it, then clears the flag so it runs once per addition.
    ''' </summary>
    Private Sub RemoveTemporaryExtraPage()
        If m_TempAdded Then
            Dim Pos As Integer = Len(txWrite.Text.Replace(vbCrLf, vbLf))
            txWrite.Selection.Start = Pos - 1
            txWrite.Selection.Length = 1
            txWrite.Selection.ParagraphFormat.PageBreakBefore = False
            txWrite.Selection.Text = ""
            m_TempAdded = False
        End If
    End Sub

    ''' <summary>
    ''' Resizes the caller's array to one slot per installed font family and fills it with their
    ''' names in the order FontFamily.Families returns them.
    ''' </summary>
    Private Sub GetFontList(ByRef List() As String)
        Dim MyFont As FontFamily
        Dim NumFonts As Integer
        Dim fonts As FontFamily() = FontFamily.Families
        NumFonts = 0
        ReDim List(fonts.Length - 1)
        For Each MyFont In fonts
            List(NumFonts) = MyFont.Name
            NumFonts = NumFonts + 1
        Next
    End Sub

    Private Sub SpellDialog_SpellCheckFinished(ByVal sender As Object, ByVal e As Keyoti.RapidSpell.Event.SpellCheckEventArgs) Handles SpellDialog.SpellCheckFinished
        m_SpellCancelled = e.Cancelled
    End Sub

    Public Property DocumentPackagedAsResource As ESCResources = Nothing

    ''' <summary>
    ''' Exports the document as HTML and collects the output into a new ESCResources in
    ''' DocumentPackagedAsResource. Images get export names under an HTMLImages folder, the HTML is
    ''' saved, and the image files are added to the package. The HTML is then read back, its line
    ''' endings normalized, tag case and the optional attachment note adjusted, checked for bare LF,
    ''' rewritten, and added to the package last. Any failure stores its message in m_Err and
    ''' returns False.
    ''' </summary>
    Public Function SaveHTML(ByVal szFilename As String, ByVal szSource As String, ByVal bInvAttach As Boolean, Optional szImageNamePrefix As String = "") As Boolean
        SaveHTML = False

        Try
            DocumentPackagedAsResource = New ESCResources

            ' A file already at the target path is deleted before the export.
            If Len(Dir(szFilename)) > 0 Then Kill(szFilename)

            Dim sobj As New TXTextControl.SaveSettings
            sobj.DocumentBasePath = modUtilsBase.ApplicationDataPath

            sobj.ImageSavePath = modUtilsBase.ApplicationDataPath

            Dim i As Integer = 0

            ' Export names use a running 1-based counter, so the second image becomes prefix &
            ' "Image2". An image whose source name contains GENERICFACE.PNG in any case is always
            ' named prefix & "EmployeePhoto.png".
            For Each FigImg As TXTextControl.Image In TextControl.Images
                i += 1
                If FigImg.FileName.ToUpper.Contains("GENERICFACE.PNG") Then
                    FigImg.ExportFileName = modUtilsBase.ApplicationDataPath & "\HTMLImages\" & szImageNamePrefix.Trim & "EmployeePhoto.png"
                Else
                    FigImg.ExportFileName = modUtilsBase.ApplicationDataPath & "\HTMLImages\" & szImageNamePrefix.Trim & "Image" & i.ToString & ".jpg"
                End If

            Next

            TextControl.Save(szFilename, TXTextControl.StreamType.HTMLFormat, sobj)


            i = 0
            ' The second pass repeats the counter from 1, so each image maps to the same number it
            ' had in the first pass when its file is added to the package.
            For Each FigImg As TXTextControl.Image In TextControl.Images
                i += 1
                If FigImg.FileName.ToUpper.Contains("GENERICFACE.PNG") Then
                    DocumentPackagedAsResource.AddItemFromFile(sobj.ImageSavePath & "\" & szImageNamePrefix.Trim & "EmployeePhoto.png")
                Else
                    DocumentPackagedAsResource.AddItemFromFile(sobj.ImageSavePath & "\" & szImageNamePrefix.Trim & "Image" & i.ToString & ".png")
                End If
            Next

            Dim sr As New System.IO.StreamReader(szFilename)
            Dim HTMLCode As String = sr.ReadToEnd
            sr.Close()
            sr.Dispose()
            sr = Nothing

            'Fix the best place to add the inverted attachment note

            'First - find last \r\n or single \r or \n
            ' OS Bugs can sneak these in...
            Dim LL As Integer = Len(HTMLCode)
            ' Scans from the end towards the start, adding a CR before each LF that lacks one.
            ' Scanning backwards means an insertion only shifts text already checked. For example,
            ' "a" LF "b" becomes "a" CR LF "b" when LL reaches 2.
            Do While LL <> 1
                If Mid(HTMLCode, LL, 1) = vbLf Then
                    If LL = 1 Then
                        HTMLCode = vbCr & Mid(HTMLCode, LL)
                    Else
                        If Mid(HTMLCode, LL - 1, 1) <> vbCr Then
                            HTMLCode = Strings.Left(HTMLCode, LL - 1) & vbCr & Mid(HTMLCode, LL)
                        End If
                    End If
                End If   'CHR 13 check
                LL = LL - 1
            Loop
            ' Lowers every "IMG SRC" to "img src". Both are 7 characters, so each replacement
            ' leaves the length unchanged, and the search restarts from the beginning until none
            ' remain.
            LL = InStr(HTMLCode, "IMG SRC")

            Do While LL <> 0
                HTMLCode = Strings.Left(HTMLCode, LL - 1) & "img src" & Mid(HTMLCode, LL + 7)
                LL = InStr(HTMLCode, "IMG SRC")
            Loop

            If bInvAttach Then
                ' InStr compares case-sensitively here, so the note goes in only before a
                ' lowercase "</body>". If none is found the HTML is left unchanged.
                LL = InStr(HTMLCode, "</body>")
                If LL > 0 Then
                    HTMLCode = Strings.Left(HTMLCode, LL - 1) & vbCrLf & _
                        "<p style=""margin-top: 0pt;margin-bottom: 0pt;"">&nbsp; </p>" & vbCrLf & _
                        "<table class=MsoNormalTable border=0 cellspacing=0 cellpadding=0 width=""100%"" bgcolor=""#EFE8CF"" style='width:100.0%;background:#EFE8CF'> " & vbCrLf & _
            "<tr> " & vbCrLf & _
            "<td style='padding:7.5pt 7.5pt 7.5pt 7.5pt'> " & vbCrLf & _
            "<p class=MsoNormal><b><nobr><font size=2 face=Verdana><span style='font-size:10.0pt;font-family:Verdana;font-weight:bold'>To view your " & szSource & "</span></font></nobr></b><font size=2 face=Verdana><span style='font-size:10.0pt;font-family:Verdana'> <br> " & vbCrLf & _
            "Open the attached PDF file. You must have <a href=""http://www.adobe.com/products/acrobat/readstep2.html"">Acrobat<font size=1><span style='font-size:7.5pt'>&reg;</span></font> Reader<font size=1><span style='font-size:7.5pt'>&reg;</span></font></a> installed to view the attachment. " & vbCrLf & _
            "</span></font><o:p></o:p></p> " & vbCrLf & _
            "</td>" & vbCrLf & _
            "</tr>" & vbCrLf & _
            "</table>" & vbCrLf & Mid(HTMLCode, LL)
                End If
            End If

            ' Any LF not preceded by CR throws here, so the method returns False and the file on
            ' disk keeps the unmodified export.
            Dim tLen As Integer = Len(HTMLCode)
            For i = 1 To tLen
                If Mid(HTMLCode, i, 1) = vbLf Then
                    If i = 1 Then
                        Throw New ApplicationException("There is a bare LF in the message")
                    Else
                        If Mid(HTMLCode, i - 1, 1) <> vbCr Then
                            Throw New ApplicationException("There is a bare LF in the message")
                        End If
                    End If
                End If
            Next

            Dim OrigTX As String = Me.TextControl.Text
            OrigTX = OrigTX.Replace(vbLf, vbCrLf)
            tLen = Len(OrigTX)

            For i = 1 To tLen
                If Mid(OrigTX, i, 1) = vbLf Then
                    If i = 1 Then
                        Throw New ApplicationException("There is a bare LF in the message")
                    Else
                        If Mid(OrigTX, i - 1, 1) <> vbCr Then
                            Throw New ApplicationException("There is a bare LF in the message")
                        End If
                    End If
                End If
            Next

            ' The adjusted HTML overwrites the exported file, and that file is added to the
            ' package after the images.
            Dim sw As New System.IO.StreamWriter(szFilename)
            sw.Write(HTMLCode)
            sw.Flush()
            sw.Close()
            sw.Dispose()
            sw = Nothing
            DocumentPackagedAsResource.AddItemFromFile(szFilename)
            SaveHTML = True
        Catch ex As Exception
            m_Err = ex.Message
        End Try

    End Function
End Class
