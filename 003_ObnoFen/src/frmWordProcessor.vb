' Hosts a word-processor user control (ctlWP) inside a form with its own toolbar, and routes
' toolbar clicks and the control's events to open, save, print, preview, email and insert actions.
' Merge fields from a FillMergeCodes object build the control's insert menus and are replaced with
' values, usually in a throwaway copy of the document so the live text keeps its codes. A recently
' used list of up to four files is loaded from and saved to "MRU Documents.xml" under the
' application data path and drives four toolbar buttons. CheckForSave guards new, open and close,
' and DocumentType and PopupFilledMerge must be set before the form loads to take full effect.
Imports Infragistics.Win.UltraWinToolbars

Imports System.Drawing.Printing
Imports TXTextControl

Friend Class frmWordProcessor
    Inherits System.Windows.Forms.Form

    Private m_Properties As ESCProperties
    Private m_SysPath As String
    Private m_Conn As SolveTia.DatabaseConnection
    Private m_PremierVersion As Boolean = False
    Private m_szImageDate As String = ""
    Private m_iDateFilter As Integer
    Private m_iShowImported As Integer
    Private m_szNextImage As String = ""
    Private m_bImageInserted As Boolean

    ''' <summary>
    ''' Chooses between the normal editor and the popup editor; in the popup editor a successful
    ''' save also closes the form.
    ''' </summary>
    Private m_DocType As EnumDocumentType = EnumDocumentType.WordProcessor
    ''' <summary>
    ''' Set by SetAsChild; it makes the DisplayControlCodes command flip its toolbar button itself
    ''' instead of relying on the click to do it.
    ''' </summary>
    Private m_Child As Boolean = False
    ''' <summary>
    ''' Re-entrancy guard: while True, tb_ToolClick ignores further tool clicks.
    ''' </summary>
    Private m_Busy As Boolean = False
    ''' <summary>
    ''' Read in the Load handler: a popup editor opened with merged text starts marked as changed,
    ''' so closing it asks to save.
    ''' </summary>
    Private m_PopupFilledMerge As Boolean = False
    ''' <summary>
    ''' Source of merge fields; when Nothing, no insert menus are built from it and FillCodes does
    ''' nothing.
    ''' </summary>
    Private m_MergeCodes As FillMergeCodes

    Private m_EmailAddress As String = ""
    Private m_DisableSave As Boolean = False
    Private m_szUser As String = ""

    ''' <summary>
    ''' Recently used files, capped at four entries in the constructor to match the Prev1 to Prev4
    ''' buttons.
    ''' </summary>
    Private m_MRU As IRecentlyUsed

#Region "Events"

    Public Event FileSaved()
    ''' <summary>
    ''' Passed ByRef so a handler can fill in the report folder; an empty result is treated as no
    ''' inspection being open.
    ''' </summary>
    Public Event GetReportPath(ByRef Path As String)
    ''' <summary>
    ''' Raised after the recently used buttons are refreshed, so a host can mirror the list
    ''' elsewhere.
    ''' </summary>
    Public Event FillMRU(ByRef MRU As IRecentlyUsed)
    Public Event DocumentLoaded(ByVal File As String)
    Public Event DocumentSaved(ByVal File As String)
    Public Event DocumentCleared()

#End Region
    Public Property CurrentUser() As String
        Get
            Return m_szUser
        End Get
        Set(ByVal Value As String)
            m_szUser = Value
        End Set
    End Property

    ''' <summary>
    ''' Saves straight to the given path through the control, with no dialog, no recently used entry
    ''' and no FileSaved event, unlike the private parameterless SaveDocument.
    ''' </summary>
    Public Function SaveDocument(ByVal File As String) As Boolean
        Return ctlWP.SaveDocument(File)
    End Function

#Region "Sub Forms Make this read only"

    ''' <summary>
    ''' Sets the save-disabled flag and removes the file buttons from the embedded control's
    ''' toolbar.
    ''' </summary>
    Public Sub DisableSave()
        m_DisableSave = True
        ctlWP.RemoveFileButtons()
    End Sub

    Public Property EmailAddress() As String
        Get
            Return m_EmailAddress
        End Get
        Set(ByVal Value As String)
            m_EmailAddress = Value
        End Set
    End Property

#End Region
    Public Property PopupFilledMerge() As Boolean
        Get
            PopupFilledMerge = m_PopupFilledMerge
        End Get
        Set(ByVal Value As Boolean)
            m_PopupFilledMerge = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the document as plain text, without formatting.
    ''' </summary>
    Public ReadOnly Property BodyText() As String
        Get
            BodyText = ctlWP.TextControl.Text
        End Get
    End Property

    Public Sub SetAsChild()
        m_Child = True
    End Sub

    ''' <summary>
    ''' Writes the string into the current selection, replacing selected text or inserting at the
    ''' caret; any exception is discarded, so a failure leaves the document as it was without
    ''' telling the caller.
    ''' </summary>
    Public Sub ImportTextString(ByVal sz As String)

        Try
            ctlWP.TextControl.Selection.Text = sz
        Catch ex As Exception
        End Try

    End Sub

    Public Property DocumentType() As EnumDocumentType
        Get
            Return m_DocType
        End Get
        Set(ByVal Value As EnumDocumentType)
            ' Only the PopupEditor case changes the toolbars and window size; setting
            ' WordProcessor later does not undo those changes.
            m_DocType = Value
            Select Case m_DocType
                Case EnumDocumentType.PopupEditor
                    tb.Tools("Prev1").SharedProps.Visible = False
                    tb.Tools("Prev2").SharedProps.Visible = False
                    tb.Tools("Prev3").SharedProps.Visible = False
                    tb.Tools("Prev4").SharedProps.Visible = False
                    Dim btn As ButtonTool = tb.Tools.Item("Save")
                    btn.SharedProps.Caption = "&Save and Exit"
                    btn = ctlWP.TB.Tools.Item("Save")
                    btn.SharedProps.Caption = "&Save and Exit"
                    btn.SharedProps.DisplayStyle = ToolDisplayStyle.ImageAndText
                    Dim r As New Rectangle
                    r = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea

                    ' Leaves a 30 pixel margin on every side of the primary screen's working area,
                    ' e.g. a 1920 by 1040 working area gives a 1860 by 980 form at (30, 30).
                    Me.SetBounds(30, 30, r.Width - 60, r.Height - 60)
                Case EnumDocumentType.WordProcessor
            End Select
        End Set
    End Property

    Public Property PremierVersion() As Boolean
        Get
            Return m_PremierVersion
        End Get
        Set(ByVal Value As Boolean)
            m_PremierVersion = Value
        End Set
    End Property

    ''' <summary>
    ''' Needs MergeCodes to be set first; otherwise only the fixed header, footer, symbol, page and
    ''' date items are added.
    ''' </summary>
    Public Sub InitializeImportCodes()
        'This will set the import codes to the list of properties in the report table.
        Dim WP As ctlWordProcessor
        Dim sz As String
        Dim szTemp() As String
        Dim szArray As New ArrayList()
        Dim i As Integer

        WP = ctlWP

        If Not m_MergeCodes Is Nothing Then
            ' First pass builds one insert submenu per distinct prefix before the first dot, so
            ' "Client.Name" and "Client.Address" yield a single "Client" menu; a code with no dot
            ' uses the whole code as its menu.
            For i = 0 To m_MergeCodes.MergeFieldCount - 1
                Dim szMergeCode As String = ""
                Dim szName As String = ""
                Dim Img As System.Drawing.Image = Nothing
                Dim InsertFlag As Boolean = False
                m_MergeCodes.GetMergeField(i, szMergeCode, szName, Img, InsertFlag)
                szTemp = szMergeCode.Split(".")
                If Not szArray.Contains(szTemp(0)) Then
                    szArray.Add(szTemp(0))
                    WP.AddInsertMenu(szTemp(0), False)
                End If
            Next
            ' Second pass adds only fields whose insert flag is set, placing each under the
            ' submenu made for its prefix in the first pass.
            szArray.Clear()
            For i = 0 To m_MergeCodes.MergeFieldCount - 1
                Dim szMergeCode As String = ""
                Dim szName As String = ""
                Dim Img As System.Drawing.Image = Nothing
                Dim InsertFlag As Boolean = False
                m_MergeCodes.GetMergeField(i, szMergeCode, szName, Img, InsertFlag)
                If InsertFlag Then
                    szTemp = szMergeCode.Split(".")
                    ' Fields that come with an image insert an IMAGE token, all others a DB token,
                    ' e.g. "Client.Name" becomes "[DB:Client.Name]".
                    If Not Img Is Nothing Then
                        WP.AddInsertItem(szMergeCode, "[IMAGE:" & szMergeCode & ":2]", "", False, szTemp(0))
                    Else
                        WP.AddInsertItem(szMergeCode, "[DB:" & szMergeCode & "]", "", False, szTemp(0))
                    End If
                End If
            Next
        End If

        ' Items with an empty code carry no token; their captions match the "ID_" keys handled in
        ' ctlWP_ReturnImportCode, which does the work instead.
        WP.AddInsertItem("Header", "", "", True)
        WP.AddInsertItem("Footer", "", "", False)
        WP.AddInsertItem("First page header", "", "", False)
        WP.AddInsertItem("First page footer", "", "", False)
        WP.AddInsertItem("Symbol", "", "", True)
        WP.AddInsertItem("Page Break", "", "", False)

        ' These tokens are left in the document and replaced by the merge object when FillCodes
        ' runs.
        WP.AddInsertItem("Page Number", "[PGN]", "", False)
        WP.AddInsertItem("of Page ___ (total pages)", "[OFPAGE]", "", False)
        WP.AddInsertItem("Short Date", "[DATEShort Date]", "", False)
        WP.AddInsertItem("Long Date", "[DATELong Date]", "", False)
        WP.AddInsertItem("Time", "[TIMEShort Time]", "", False)
        WP = Nothing

    End Sub

    Public Sub SetConnection(ByRef Conn As Object)
        m_Conn = Conn
    End Sub

    Public Property SysPath() As String
        Get
            SysPath = m_SysPath
        End Get
        Set(ByVal Value As String)
            m_SysPath = Value
        End Set
    End Property

    ''' <summary>
    ''' Must be called before the email action, which reads m_Properties for its settings and
    ''' connection.
    ''' </summary>
    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Properties = Prop
        ctlWP.SetProperties(m_Properties)
    End Sub

    Public Sub ExecuteCommand(ByVal szCommand As String)

        ' Keys not listed here fall through to the control's own ExecuteCommand, so new control
        ' commands need no change in this method.
        Select Case szCommand
            Case "FormatParagraph"
                ctlWP.FormatParagraph()
            Case "BorderNone"
                ctlWP.BorderNone()
            Case "BorderSingle"
                ctlWP.BorderSingle()
            Case "BorderDouble"
                ctlWP.BorderDouble()
            Case "ViewNormal"
                ctlWP.TextControl.ViewMode = ViewMode.DraftView
            Case "ViewPrintLayout"
                ctlWP.TextControl.ViewMode = ViewMode.PageView
            Case "Cut"
                ctlWP.ClipboardCut()
            Case "Copy"
                ctlWP.ClipboardCopy()
            Case "Paste"
                ctlWP.ClipboardPaste()
            Case "FormatTable"
                ctlWP.TableFormat()
            Case "DisplayControlCodes"
                ' For a child form the button state is flipped here under m_Busy; otherwise the
                ' click has already toggled the state button and its current Checked value is
                ' applied as is.
                Dim btn As StateButtonTool = tb.Tools("DisplayControlCodes")
                If m_Child Then
                    m_Busy = True
                    If btn.Checked Then
                        btn.Checked = False
                    Else
                        btn.Checked = True
                    End If
                    m_Busy = False
                End If
                ctlWP.TextControl.ControlChars = btn.Checked
            Case "SpellCheckDocument"
                ctlWP.SpellCheck()
            Case "Preview"
                Preview()
            Case "Print"
                PrintDocument()
            Case "Save"

                ' The popup editor closes only when the save succeeded; a cancelled dialog or
                ' failed save keeps it open.
                If SaveDocument() Then If m_DocType = EnumDocumentType.PopupEditor Then Close()

            Case "PageSetup"
                ctlWP.PageSetup()
            Case "Close"
                Close()
            ' The four recent buttons map to positions 1 to 4 of the recently used list, the same
            ' 1-based positions MRUSetCaptions shows.
            Case "Prev1"
                OpenDocument(m_MRU.FullName(1))
            Case "Prev2"
                OpenDocument(m_MRU.FullName(2))
            Case "Prev3"
                OpenDocument(m_MRU.FullName(3))
            Case "Prev4"
                OpenDocument(m_MRU.FullName(4))
            Case "Help"
                modShowHelp.ShowHelp("Word Processor")
            Case "Bold", "Italic", "Underline"
                ctlWP.ExecuteFontChange(szCommand)
            Case Else
                ctlWP.ExecuteCommand(szCommand)
        End Select

    End Sub

    ''' <summary>
    ''' The guard drops clicks that arrive while a command is still running, such as one triggered
    ''' while a dialog from the first command is open.
    ''' </summary>
    Private Sub tb_ToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs) Handles tb.ToolClick
        If m_Busy Then Exit Sub
        m_Busy = True
        ExecuteCommand(e.Tool.Key)

        m_Busy = False

    End Sub

    ''' <summary>
    ''' Checks for an open inspection before showing the open dialog, and attaches only a document
    ''' that actually loaded.
    ''' </summary>
    Private Sub SelectAndAttachDocumentToInspection()

        Dim ReportPath As String = ""
        RaiseEvent GetReportPath(ReportPath)

        If ReportPath.Length > 0 Then
            If SelectAndOpenDocument() Then
                AttachDocumentToReport()
            End If
        Else
            ShowMessageBox("There must be an inspection open for this function.", MsgBoxStyle.Information, "OK")
        End If

    End Sub

    ''' <summary>
    ''' Saves the current document as a copy in the report folder named with the "RP$$DOC " prefix,
    ''' e.g. "C:\Docs\Letter.ESCWord" with report path "C:\Rep" becomes "C:\Rep\RP$$DOC
    ''' Letter.ESCWord".
    ''' </summary>
    Public Sub AttachDocumentToReport()

        Dim ReportPath As String = ""
        RaiseEvent GetReportPath(ReportPath)

        If ReportPath.Length > 0 Then
            Dim szFile As String = Dir(ctlWP.Filename)
            Dim szNewView As String = ReportPath & "\RP$$DOC " & szFile
            ' Declining the overwrite clears the editor through NewDocument, which may itself ask
            ' to save first.
            If Len(Dir(szNewView)) > 0 Then
                If ShowMessageBox("There is already a document by this name attached to your inspection." _
                        & vbCrLf & vbCrLf & "Do you wish to overwrite it?", MsgBoxStyle.YesNo, "Overwrite?") = MsgBoxResult.No Then
                    NewDocument()
                    Exit Sub
                End If
            End If

            ' Dir returns an empty name when the current file does not exist on disk or there is
            ' no file name, and then nothing is attached.
            If szFile.Length > 0 Then
                ' Merge values are written into the live document, with page codes excluded,
                ' before saving, so the attached copy holds filled values rather than codes.
                FillCodes(ctlWP.TextControl, True)
                ctlWP.Filename = szNewView
                SaveDocument()
            End If
        Else
            ShowMessageBox("There must be an inspection open for this function.", MsgBoxStyle.Information, "OK")
        End If

    End Sub

    Public Function Filename() As String
        Return ctlWP.Filename
    End Function

    ''' <summary>
    ''' Clearing the file name forces the save dialog; if the user cancels or the save fails, the
    ''' previous name is put back.
    ''' </summary>
    Private Function SaveDocumentAs() As Boolean
        Dim szSaveFile As String = ctlWP.Filename
        ctlWP.Filename = ""
        If Not SaveDocument() Then
            ctlWP.Filename = szSaveFile
        End If

    End Function

    ''' <summary>
    ''' A missing file is not an error: the name is only stored as the current file name and True is
    ''' returned, so a later save creates it.
    ''' </summary>
    Public Function OpenDocument(ByVal File As String) As Boolean
        If Len(Dir(File)) > 0 Then
            OpenDocument = ctlWP.LoadDocument(File)
            If OpenDocument Then
                MRUSavePrevious(File)
            End If
        Else
            ctlWP.Filename = File
            OpenDocument = True
        End If
    End Function

    ''' <summary>
    ''' Asks to save pending changes first, and returns False when the user cancels that prompt,
    ''' cancels the dialog or the load fails; the dialog starts in AlternatePath when given, else in
    ''' SysPath.
    ''' </summary>
    Private Function SelectAndOpenDocument(Optional ByVal AlternatePath As String = "") As Boolean
        If CheckForSave() Then
            Dim OpenFile As New FileDialogShowOpen
            With OpenFile
                If AlternatePath.Length = 0 Then
                    .InitDir = m_SysPath
                Else
                    .InitDir = AlternatePath
                End If
                .Filter = "ESC Documents (*.ESCWord)|*.ESCWord" & "|Rich Text (*.rtf)|*.rtf|" & _
                    "Word documents (*.doc)|*.doc|ASCII Text (*.txt)|*.txt"

                .Filename = ""
                If .ShowOpen Then
                    If Not ctlWP.LoadDocument(.Filename) Then
                        ShowMessageBox(ctlWP.ErrorDescription, MsgBoxStyle.Critical, "Error loading")
                        SelectAndOpenDocument = False
                    Else
                        MRUSavePrevious(.Filename)
                        SelectAndOpenDocument = True
                    End If
                Else
                    SelectAndOpenDocument = False
                End If
            End With
        Else
            SelectAndOpenDocument = False
        End If
    End Function

    ''' <summary>
    ''' With no current file name the user picks one in a save dialog; otherwise the document is
    ''' saved over its current file. Either way a successful save updates the recently used list and
    ''' raises FileSaved.
    ''' </summary>
    Private Function SaveDocument() As Boolean

        If ctlWP.Filename.Length = 0 Then
            Dim SaveFile As New FileDialogShowSave
            With SaveFile
                .InitDir = m_SysPath
                .Filter = "ESC Documents (*.ESCWord)|*.ESCWord" & "|Rich Text (*.rtf)|*.rtf|" & _
                    "Word documents (*.doc)|*.doc|ASCII Text (*.txt)|*.txt"
                .Filename = ctlWP.Filename
                If .ShowSave Then
                    If Not ctlWP.SaveDocument(.Filename) Then
                        ShowMessageBox(ctlWP.ErrorDescription, MsgBoxStyle.Critical, "Error saving")
                        SaveDocument = False
                    Else
                        MRUSavePrevious(ctlWP.Filename)
                        RaiseEvent FileSaved()
                        SaveDocument = True
                    End If
                Else
                    SaveDocument = False
                End If
            End With
        Else
            If Not ctlWP.SaveDocument(ctlWP.Filename) Then
                ShowMessageBox(ctlWP.ErrorDescription, MsgBoxStyle.Critical, "Error saving")
                SaveDocument = False
            Else
                MRUSavePrevious(ctlWP.Filename)
                RaiseEvent FileSaved()
                SaveDocument = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Clears the editor only after CheckForSave allows it, so a cancelled prompt keeps the current
    ''' document.
    ''' </summary>
    Public Sub NewDocument()
        If CheckForSave() Then
            ctlWP.ClearDocument(True)
        End If
    End Sub

    Private Sub ctlWP_DocumentCleared() Handles ctlWP.DocumentCleared
        Text = "Word Processor"
        RaiseEvent DocumentCleared()
    End Sub

    Private Sub ctlWP_DocumentLoaded(ByVal File As String) Handles ctlWP.DocumentLoaded
        ' Dir returns only the file name part when the file exists, so the caption shows
        ' "Letter.rtf" rather than the full path.
        Text = Dir(File)
        RaiseEvent DocumentLoaded(File)
    End Sub

    Private Sub ctlWP_DocumentSaved(ByVal File As String) Handles ctlWP.DocumentSaved
        Text = Dir(File)
        RaiseEvent DocumentSaved(File)
    End Sub

    Private Sub ctlWP_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ctlWP.DragOver

    End Sub

    ''' <summary>
    ''' Writes a snapshot of the current text to a fixed Temp.ESCWord file under the application
    ''' data path, overwritten on every call, and opens the email dialog with it addressed to
    ''' EmailAddress; merge codes are not filled first.
    ''' </summary>
    Private Sub ctlWP_Email() Handles ctlWP.Email

        Dim tmp As New W3DFile
        tmp.TextControl = ctlWP.TextControl

        If tmp.SaveDocument(ApplicationDataPath() & "\Temp.ESCWord") Then
            With New EmailSend
                .SetProperties(m_Properties)
                .SetConnection(m_Properties.ConnectionObject)
                .LogonName = m_szUser
                .SetSource("C")
                .LoadDocument(ApplicationDataPath() & "\Temp.ESCWord")
                .SetToAddress(m_EmailAddress)
                .ShowDialog()
            End With
        End If
    End Sub

    Private Sub ctlWP_InsertImage() Handles ctlWP.InsertImage
        Dim szCurDir As String = CurDir$()
        Dim szFile As String = ""
        Dim MyDlg As New OpenFileDialog
        With MyDlg
            .Filter = "Image files (*.bmp;*.emf;*.wmf;*.gif;*.jpg)|*.bmp;*.wmf;*.emf;*.gif;*.jpg"
            .FileName = ""
            If .ShowDialog = DialogResult.OK Then
                szFile = .FileName
            End If

            ' The current drive and folder are restored after the dialog, using the first
            ' character of the saved path as the drive letter.
            ChDrive(szCurDir.Substring(0, 1))
            ChDir(szCurDir)
            .Dispose()
        End With
        MyDlg = Nothing


        If szFile <> "" Then
            ' A width of 0 is passed for pictures inserted from this dialog.
            ctlWP.AddImageToDocument(szFile, 0)
        End If
    End Sub

    ''' <summary>
    ''' Only SizeType 1 passes PicWidth through; any other value passes 0, as the insert image
    ''' dialog does.
    ''' </summary>
    Public Sub ImportPicture(ByVal File As String, ByVal SizeType As Integer, ByVal PicWidth As Single)
        If SizeType = 1 Then
            ctlWP.AddImageToDocument(File, PicWidth)
        Else
            ctlWP.AddImageToDocument(File, 0)
        End If
    End Sub

    Private Sub ctlWP_NewDocument() Handles ctlWP.NewDocument
        NewDocument()
    End Sub

    Private Sub ctlWP_OpenDocument() Handles ctlWP.OpenDocument
        SelectAndOpenDocument()
    End Sub

    Private Sub ctlWP_PreviewDocument() Handles ctlWP.PreviewDocument
        Preview()
    End Sub

    ''' <summary>
    ''' Builds a hidden page-view copy of the document and fills merge codes in the copy, so the
    ''' live document keeps its codes while the preview shows values.
    ''' </summary>
    Public Sub Preview()
        Dim frm As New frmC1ReportPreviewNew
        Dim tmp As New W3DFile

        Dim TX As TXTextControl.TextControl = tmp.CreateControl
        TX.ViewMode = ViewMode.PageView

        tmp.CopyDocument(ctlWP.TextControl, TX)

        FillCodes(TX)

        frm.SetTXObject(TX)
        Dim szFile As String = Dir(Filename)

        If Not String.IsNullOrEmpty(szFile) Then

            If szFile.Length > 0 Then
                ' InStr is 1-based and finds the first dot, so "Report.v2.rtf" gives 7 and Mid
                ' keeps the first 6 characters, "Report".
                Dim tmpstr As Integer = InStr(szFile, ".")
                If tmpstr > 0 Then
                    szFile = Mid(szFile, 1, tmpstr - 1)
                End If
            End If

        End If


        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Replaces codes in the live document itself, leaving page codes in place so page numbers keep
    ''' working.
    ''' </summary>
    Public Sub FillImportCodes()
        FillCodes(ctlWP.TextControl, True)
    End Sub

    ''' <summary>
    ''' Prints a filled copy, like Preview; with no printer settings it prints to the default
    ''' printer under the job name "Document", otherwise through a PrintDocument using the given
    ''' settings. Errors are shown in a message box.
    ''' </summary>
    Public Sub PrintDocument(Optional ByRef PrSettings As PrinterSettings = Nothing)
        Try
            Dim tmp As New W3DFile
            Dim TX As TXTextControl.TextControl = tmp.CreateControl
            TX.ViewMode = ViewMode.PageView
            tmp.CopyDocument(ctlWP.TextControl, TX)
            FillCodes(TX)
            If PrSettings Is Nothing Then
                TX.Print("Document")
            Else
                Dim oDoc As New System.Drawing.Printing.PrintDocument()
                oDoc.PrinterSettings = PrSettings
                TX.Print(oDoc)
            End If
            TX.Dispose()
        Catch ex As System.Exception
            ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try

    End Sub

    Public Sub FillCodes()
        FillCodes(ctlWP.TextControl)
    End Sub

    ''' <summary>
    ''' Points the shared merge object at the given control and replaces its codes; ExcludePageCodes
    ''' is set on every call, so one call's choice never carries over to the next.
    ''' </summary>
    Private Sub FillCodes(ByRef TXControl As TXTextControl.TextControl, Optional ByVal ExcludePageCodes As Boolean = False)

        If Not m_MergeCodes Is Nothing Then
            With m_MergeCodes
                .SetTXObject(TXControl)
                Dim iChanged(100) As Short
                Dim x As Integer
                For x = 0 To 100
                    iChanged(x) = 1
                Next x
                .ExcludePageCodes = ExcludePageCodes
                .ReplaceTX()
            End With
        End If

    End Sub

    Private Sub ctlWP_PrintDocument() Handles ctlWP.PrintDocument
        PrintDocument()
    End Sub


    ''' <summary>
    ''' Called by the control when an insert item is chosen; Code is ByRef and is changed only for
    ''' the symbol item, so other keys leave whatever the caller put there. Any exception is
    ''' discarded.
    ''' </summary>
    Private Sub ctlWP_ReturnImportCode(ByVal Key As String, ByRef Code As String) Handles ctlWP.ReturnImportCode
        Dim dlg As ISymbolSelect
        Try

            If Key = "ID_Header" Then

                ' Header and footer get a temporary extra page before activation; the first-page
                ' variants below do not.
                ctlWP.AddTemporaryExtraPage()

                Dim HF As HeaderFooter
                ' An existing header is activated for editing; otherwise one is added and
                ' activated only if the add reports success.
                HF = ctlWP.TextControl.HeadersAndFooters.GetItem(HeaderFooterType.Header)
                If (Not HF Is Nothing) Then
                    HF.Activate()

                Else
                    If (ctlWP.TextControl.HeadersAndFooters.Add(HeaderFooterType.Header) = True) Then
                        HF = ctlWP.TextControl.HeadersAndFooters.GetItem(HeaderFooterType.Header)
                        HF.Activate()
                    End If
                End If

            ElseIf Key = "ID_Footer" Then

                ctlWP.AddTemporaryExtraPage()

                Dim HF As HeaderFooter
                HF = ctlWP.TextControl.HeadersAndFooters.GetItem(HeaderFooterType.Footer)
                If (Not HF Is Nothing) Then
                    HF.Activate()
                Else
                    If (ctlWP.TextControl.HeadersAndFooters.Add(HeaderFooterType.Footer) = True) Then
                        HF = ctlWP.TextControl.HeadersAndFooters.GetItem(HeaderFooterType.Footer)
                        HF.Activate()
                    End If
                End If

            ElseIf Key = "ID_First page header" Then
                Dim HF As HeaderFooter
                HF = ctlWP.TextControl.HeadersAndFooters.GetItem(HeaderFooterType.FirstPageHeader)
                If (Not HF Is Nothing) Then
                    HF.Activate()
                Else
                    If (ctlWP.TextControl.HeadersAndFooters.Add(HeaderFooterType.FirstPageHeader) = True) Then
                        HF = ctlWP.TextControl.HeadersAndFooters.GetItem(HeaderFooterType.FirstPageHeader)
                        HF.Activate()
                    End If
                End If

            ElseIf Key = "ID_First page footer" Then

                Dim HF As HeaderFooter
                HF = ctlWP.TextControl.HeadersAndFooters.GetItem(HeaderFooterType.FirstPageFooter)
                If (Not HF Is Nothing) Then
                    HF.Activate()
                Else
                    If (ctlWP.TextControl.HeadersAndFooters.Add(HeaderFooterType.FirstPageFooter) = True) Then
                        HF = ctlWP.TextControl.HeadersAndFooters.GetItem(HeaderFooterType.FirstPageFooter)
                        HF.Activate()
                    End If
                End If
            ElseIf Key = "ID_Symbol" Then
                ' Opens the symbol picker in the font and style of the current selection; a
                ' cancelled picker returns an empty code.
                dlg = New SymbolSelect
                With dlg
                    .SetFont(ctlWP.TextControl.Selection.FontName, ctlWP.TextControl.Selection.Bold, _
                    ctlWP.TextControl.Selection.Italic, ctlWP.TextControl.Selection.Underline)
                    .ShowDialog()
                    If Not .Cancelled Then
                        Code = .SelectedSymbol
                    Else
                        Code = ""
                    End If
                    .Dispose()
                End With
                dlg = Nothing
            ElseIf Key = "ID_Page Break" Then
                ' A page break is made by setting a break before the paragraph at the selection
                ' rather than by inserting a code.
                ctlWP.TextControl.Selection.ParagraphFormat.PageBreakBefore = True
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The control's save request takes the same path as the toolbar Save command, including
    ''' closing the popup editor after a successful save.
    ''' </summary>
    Private Sub ctlWP_WriteDocument() Handles ctlWP.WriteDocument
        If SaveDocument() Then If m_DocType = EnumDocumentType.PopupEditor Then Close()
    End Sub

    ''' <summary>
    ''' Returns False when the user cancels or when a requested save fails; answering No discards
    ''' the changes. When it returns True the recently used list is written to disk, even if nothing
    ''' had changed.
    ''' </summary>
    Public Function CheckForSave() As Boolean
        If ctlWP.DocumentChanged Then
            Dim result As DialogResult = ShowMessageBox("Do you wish to save your changes?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, "Close")
            If result = DialogResult.Cancel Then
                Return False
            End If
            If result = DialogResult.Yes Then
                If Not SaveDocument() Then Return False
            End If
        End If
        m_MRU.Save(ApplicationDataPath() & "\MRU Documents.xml")
        Return True
    End Function

#Region "Initialization"

    ''' <summary>
    ''' The recently used list drops entries whose files are missing and is loaded from disk only if
    ''' its file exists.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ctlWP.TextControl.CreateGraphics()

        'Add any initialization after the InitializeComponent() call

        m_MRU = New RecentlyUsed
        m_MRU.RemoveMissing = True
        m_MRU.MaximumRecords = 4
        If Len(Dir(ApplicationDataPath() & "\MRU Documents.xml")) > 0 Then
            m_MRU.Load(ApplicationDataPath() & "\MRU Documents.xml")
        End If

    End Sub
    ''' <summary>
    ''' The list's default indexer is 1-based; positions beyond Count get an empty caption, e.g.
    ''' with two entries Prev3 and Prev4 are blanked and then hidden by MRUDisplayPrevious.
    ''' </summary>
    Public Sub MRUSetCaptions()
        Dim b1 As ButtonTool = CType(tb.Tools("Prev1"), ButtonTool)
        Dim b2 As ButtonTool = CType(tb.Tools("Prev2"), ButtonTool)
        Dim b3 As ButtonTool = CType(tb.Tools("Prev3"), ButtonTool)
        Dim b4 As ButtonTool = CType(tb.Tools("Prev4"), ButtonTool)

        If m_MRU.Count > 0 Then
            b1.SharedProps.Caption = m_MRU(1)
        Else
            b1.SharedProps.Caption = ""
        End If
        If m_MRU.Count > 1 Then
            b2.SharedProps.Caption = m_MRU(2)
        Else
            b2.SharedProps.Caption = ""
        End If
        If m_MRU.Count > 2 Then
            b3.SharedProps.Caption = m_MRU(3)
        Else
            b3.SharedProps.Caption = ""
        End If
        If m_MRU.Count > 3 Then
            b4.SharedProps.Caption = m_MRU(4)
        Else
            b4.SharedProps.Caption = ""
        End If

        MRUDisplayPrevious()
        RaiseEvent FillMRU(m_MRU)
    End Sub
    ''' <summary>
    ''' A button is shown exactly when its caption is non-empty, so visibility always follows the
    ''' captions set by MRUSetCaptions.
    ''' </summary>
    Public Sub MRUDisplayPrevious()
        Dim b As ButtonTool
        b = CType(tb.Tools("Prev1"), ButtonTool)
        If Len(b.SharedProps.Caption) = 0 Then
            b.SharedProps.Visible = False
        Else
            b.SharedProps.Visible = True
        End If
        b = CType(tb.Tools("Prev2"), ButtonTool)
        If Len(b.SharedProps.Caption) = 0 Then
            b.SharedProps.Visible = False
        Else
            b.SharedProps.Visible = True
        End If
        b = CType(tb.Tools("Prev3"), ButtonTool)
        If Len(b.SharedProps.Caption) = 0 Then
            b.SharedProps.Visible = False
        Else
            b.SharedProps.Visible = True
        End If
        b = CType(tb.Tools("Prev4"), ButtonTool)
        If Len(b.SharedProps.Caption) = 0 Then
            b.SharedProps.Visible = False
        Else
            b.SharedProps.Visible = True
        End If
    End Sub
    Public Sub MRUSavePrevious(ByVal File As String)
        ' Paths containing "RP$$" in any letter case, such as documents attached to an inspection,
        ' are kept out of the recently used list.
        If InStr(UCase(File), "RP$$") = 0 Then
            ' The display name comes from Dir, which is empty when the file does not exist.
            m_MRU.Add(Dir(File), File)
            MRUSetCaptions()
        End If

    End Sub

#End Region
    Public Property MergeCodes() As FillMergeCodes
        Get
            MergeCodes = m_MergeCodes
        End Get
        Set(ByVal Value As FillMergeCodes)
            m_MergeCodes = Value
        End Set
    End Property

    ''' <summary>
    ''' Runs after FormClosing, whose CheckForSave has already written the list to disk, so
    ''' disposing it here loses nothing.
    ''' </summary>
    Private Sub frmWordProcessor_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        m_MRU.Dispose()
        m_MRU = Nothing

    End Sub

    Private Sub frmWordProcessor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancelling the save prompt or a failed save keeps the form open.
        If Not CheckForSave() Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' A normal editor and an unfilled popup start unchanged, so closing without edits does not
    ''' prompt; a popup opened with merged content starts changed.
    ''' </summary>
    Private Sub frmWordProcessor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If m_DocType = EnumDocumentType.WordProcessor Then
            ctlWP.DocumentChanged = False
        Else
            If m_PopupFilledMerge Then
                ctlWP.DocumentChanged = True
            Else
                ctlWP.DocumentChanged = False
            End If
        End If

        ' Refreshes the four recent buttons from the list loaded in the constructor.
        MRUSetCaptions()

    End Sub
    ''' <summary>
    ''' WordProcessor is the default set in m_DocType; PopupEditor changes the toolbar, window size,
    ''' save behaviour and initial changed state.
    ''' </summary>
    Enum EnumDocumentType
        WordProcessor = 0
        PopupEditor = 1
    End Enum
End Class
