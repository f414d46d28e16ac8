''' <summary>
''' Presents a form for browsing image thumbnails, previewing or combining the selected pictures,
''' and handing the chosen result back to the caller. InitializeInterface creates the image editor
''' (imgCurrent) and the thumbnail browser (objThumbs) and restores saved options. The first
''' Activated event attaches the browser to its picture box and applies the filters. LoadViewPic
''' loads the thumbnail selection into the editor. On OK or an import request, SaveImage copies or
''' writes the result to a temporary file in the application data folder, SetReturnProperties copies
''' control values into fields, and the form closes. The caller then reads Cancelled, Remove,
''' Selected and the other properties, whose getters return those captured fields.
''' </summary>
Friend Class frmImageSelect
	
    Inherits System.Windows.Forms.Form

	'COASTAL Image Browser Window
	Private Const SCROLL_STEP As Integer = 120
	Private m_Prop As ESCProperties
	
    Private imgCurrent As IImageControl
	''' <summary>
	''' Stores the argument in m_Prop; because the parameter is Object, the assignment is a run-time
	''' conversion and fails unless the object really is an ESCProperties.
	''' </summary>
	Public Sub SetProperties(ByRef Prop As Object)
		m_Prop = Prop
	End Sub
	
	
	Private m_SysPath As String = ""
	Public Property SysPath() As String
		Get
			SysPath = m_SysPath
		End Get
		Set(ByVal Value As String)
			m_SysPath = Value
		End Set
	End Property
	

	Private WithEvents objThumbs As ImageBrowse
	Private iThumbFirst As Short
	Private iThumbAcross As Short
	Private iThumbDown As Short
	''' <summary>
	''' Hit-test table for drawn thumbnails, searched by ReturnPicIndex; each entry holds a
	''' thumbnail reference and its on-screen rectangle.
	''' </summary>
	Private DisplayedThumbs() As DisplayedThumbsType
	
	Private Structure DisplayedThumbsType
		Dim ThumbRef As Short
		Dim x As Short
		Dim y As Short
		Dim Width_Renamed As Short
        Dim height_Renamed As Short
		Dim Displayed As Boolean
	End Structure

    ''' <summary>
    ''' Shape kinds for the editor's drawing tool; Type_Circle is the default DrawObjectType, and
    ''' the value is stored in settings as an integer.
    ''' </summary>
    Public Enum ObjectEnum
        Type_None = -1
        Type_ArrowUpLeft = 0
        Type_ArrowUpRight = 1
        Type_ArrowDownLeft = 2
        Type_ArrowDownRight = 3
        Type_FillRectangle = 4
        Type_FillCircle = 5
        Type_Rectangle = 6
        Type_Circle = 7
    End Enum
	Private bLoadedYet As Boolean
	Private iListIndex As Short
	''' <summary>
	''' True from InitializeInterface until InitOnActivate finishes, so filter check boxes and the
	''' date picker do not redraw thumbnails while the form is still being set up.
	''' </summary>
	Private bLoading As Boolean
	''' <summary>
	''' Full path of the image to return; after a successful SaveImage it points at the temporary
	''' copy in the application data folder, not at the source file.
	''' </summary>
	Private szCurrent As String
	''' <summary>
	''' Starts True and is cleared only on a successful OK or import, so closing any other way,
	''' including Remove, reports a cancel and makes Selected return "".
	''' </summary>
	Private bCancelled As Boolean
	Private bRemove As Boolean
	Private szEditImageDate As String
	Private iSizeType As Short
	Private sSize As Single = 0
	Private iPosition As Short
	Private szCaption As String
	Private iGridDensity As Short
    Private szImageDate As String
    Private iDateFilter As Short
	Private iShowImported As Short
	Private szNextImage As String
	''' <summary>
	''' Current combine layout, one of ImageBrowse.LayoutEnum; it decides slot order in LoadViewPic
	''' and which size setting SetImportSize reads, and it is saved on return.
	''' </summary>
	Private iLayoutMode As Short
	''' <summary>
	''' Set only when LoadViewPic loads from the thumbnail selection; SetReturnProperties works out
	''' NextImage only in that case.
	''' </summary>
	Private bSelectedLoad As Boolean
	Private bCanSetCombo As Boolean
    Private pTop As Integer
    Private pLeft As Integer
    Private pWidth As Single
    Private pHeight As Single
	Private pRatio As Single
	Private szInitImage As String
	Private bMarkOnExit As Boolean

    ''' <summary>
    ''' Each flag is cleared when its control gets focus and set on any edit, so leaving a field
    ''' without changing it does not push a value to the editor or the filter.
    ''' </summary>
    Private m_bCaptionDataChanged As Boolean = False
    Private m_bDateDataChanged As Boolean = False
    Private m_bGridDataChanged As Boolean = False

	''' <summary>
	''' Ignored while loading; otherwise syncs the browser's marked-file filter with the box and
	''' forces a full thumbnail redraw.
	''' </summary>
	Private Sub chkNoMarked_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNoMarked.CheckStateChanged
		On Error GoTo ErrHand
		If Not bLoading Then
			InitMarkedFilter()
			objThumbs.RedrawThumbnails(True)
		End If
        Exit Sub
ErrHand: 
        ShowMessageBox("Error during chkNoMarked_Click: " & Err.Description, MsgBoxStyle.Critical, "Error")
		Err.Clear()
	End Sub

	''' <summary>
	''' Writes DontShowMarkedFiles only when it differs from the check box, so an unchanged state
	''' leaves the browser untouched.
	''' </summary>
	Private Sub InitMarkedFilter()
        If Me.chkNoMarked.CheckState = CheckState.Unchecked Then
            If objThumbs.DontShowMarkedFiles Then
                objThumbs.DontShowMarkedFiles = False
            End If
        Else
            If Not objThumbs.DontShowMarkedFiles Then
                objThumbs.DontShowMarkedFiles = True
            End If
        End If
    End Sub
	
	Private Sub chkShowCurrent_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkShowCurrent.CheckStateChanged
		On Error GoTo ErrHand
		If Not bLoading Then
			InitDateFilter()
			objThumbs.RedrawThumbnails(True)
		End If
        Exit Sub
ErrHand: 
        ShowMessageBox("Error during chkShowCurrent_Click: " & Err.Description, MsgBoxStyle.Critical, "Error")
		Err.Clear()
	End Sub
	
    ''' <summary>
    ''' Applies the date filter from the check box: unchecked passes a fixed early date rather than
    ''' the picker value, checked passes the picker's date.
    ''' </summary>
    Public Sub InitDateFilter()
        If chkShowCurrent.CheckState = CheckState.Unchecked Then
            objThumbs.SetDateFilter("01/01/1960")
        Else
            objThumbs.SetDateFilter(CDate(Me.dtDate.Value))
        End If
    End Sub

    ''' <summary>
    ''' Stops the file watch timer before closing; bCancelled is still True, so the caller sees a
    ''' cancel.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        timerRedraw.Enabled = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Same OK sequence as timerDblClick_Tick. SetReturnProperties must run before Close because it
    ''' reads the controls, and the image must be saved first so Selected names an existing file.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        On Error GoTo ErrHand
        timerRedraw.Enabled = False
        ' On the browse tab the selection has not been loaded yet, so LoadViewPic runs first; a
        ' False result keeps the form open with its own message already shown.
        If Me.tabImage.SelectedTab Is Me.tpBrowse Then
            If LoadViewPic() = True Then
                If SaveImage(szCurrent) Then
                    If bMarkOnExit Then
                        objThumbs.MarkSelectedItems()
                    End If
                    bCancelled = False
                    SetReturnProperties()
                    SaveSettings()
                    Close()
                Else
                    ShowMessageBox(imgCurrent.ImageObject.ErrorMessage, MsgBoxStyle.Critical, "Error")
                End If
            End If
        Else
            ' On the view tab the editor already holds the image, possibly edited, so it is saved
            ' directly.
            If SaveImage(szCurrent) Then
                If bMarkOnExit Then
                    objThumbs.MarkSelectedItems()
                End If
                bCancelled = False
                SetReturnProperties()
                SaveSettings()
                Close()
            Else
                ShowMessageBox(imgCurrent.ImageObject.ErrorMessage, MsgBoxStyle.Critical, "Error")
            End If
        End If
        Exit Sub
ErrHand: 
        ShowMessageBox("Error during cmdOK: " & Err.Description, MsgBoxStyle.Critical, "Error")
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Puts the image to return into a file named $tmppic in the application data folder and
    ''' updates the caller's variable, passed ByRef, to that path. An edited image is written as
    ''' $tmppic.jpg by the image object. An unedited file is copied, keeping its last three
    ''' characters as the extension: C:\pics\a.png becomes ...\$tmppic.png. Returns False when the
    ''' copy raises an error or the image object's save fails.
    ''' </summary>
    Private Function SaveImage(ByRef szCurrent As String) As Boolean
        On Error GoTo ErrHand
        Dim bReturn As Boolean = False
        ' Any edit forces the .jpg target, so the save branch below is taken even when the source
        ' file was a different type.
        If imgCurrent.ImageEdited = True Then
            szCurrent = ApplicationDataPath() & "\$tmppic.jpg"
        End If
        ' A path already naming $tmppic.jpg comes from an edit or from a combined image built by
        ' LoadViewPic, and it is written by the image object rather than copied.
        If InStr(szCurrent, "$tmppic.jpg") = 0 Then
            On Error Resume Next
            ' Errors are caught inline so a failed copy just leaves bReturn False instead of
            ' reaching ErrHand.
            FileCopy(szCurrent, ApplicationDataPath() & "\$tmppic." & szCurrent.Substring(szCurrent.Length - 3))
            If Err.Number = 0 Then
                szCurrent = ApplicationDataPath() & "\$tmppic." & szCurrent.Substring(szCurrent.Length - 3)
                bReturn = True
            End If
        Else
            bReturn = imgCurrent.ImageObject.SaveImage(szCurrent)
        End If
        SaveImage = bReturn
        Exit Function
' The function result is never assigned on this path, so it returns False.
ErrHand: 
        ShowMessageBox("Error during SaveImage: " & Err.Description, MsgBoxStyle.Critical, "Error")
        Err.Clear()
        Exit Function
    End Function
    ''' <summary>
    ''' Asks the caller to remove the current image; bCancelled stays True, so Selected still
    ''' returns "".
    ''' </summary>
    Private Sub cmdRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemove.Click
        bRemove = True
        Me.Close()
    End Sub

    Private Sub frmImageBrowse_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        ' The Static flag makes InitOnActivate run only on the first activation, not each time the
        ' form regains focus.
        Static bAlreadyLoaded As Boolean
        On Error GoTo ErrHand
        If bAlreadyLoaded = False Then
            bAlreadyLoaded = True
            InitOnActivate()
            If Me.tabImage.SelectedTab Is Me.tpView Then
                Me.picEdit.Focus()
            Else
                Me.picThumbNails.Focus()
                objThumbs.SetFocus()
            End If
        End If
        Exit Sub
ErrHand: 
        ShowMessageBox("Error during Form_Activate: " & Err.Description, MsgBoxStyle.Critical, "Error")
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Builds the editor and the browser and restores saved options. It must run before Init and
    ''' before the form is first activated, because InitScreen and InitOnActivate both use
    ''' imgCurrent and objThumbs.
    ''' </summary>
    Private Sub InitializeInterface()
        Dim szDate As String = ""
        Dim iChangedValues(0) As Object
        Dim iObject(0) As Object
        bMarkOnExit = False
        bLoading = True
        ' The editor is created and parented to picEdit before the DrawBackColor and TRANSPARENT
        ' setters below, which forward straight to imgCurrent.
        imgCurrent = New ImageControl
        imgCurrent.SetParentWindow(CType(picEdit.Handle.ToInt32, IntPtr))
        imgCurrent.ShowForm()
        objThumbs = New ImageBrowse
        objThumbs.ThumbSize = CInt(GetSetting("COASTAL", "Options", "Thumbnail Size", CStr(70)))
        objThumbs.ThumbView = CBool(GetSetting("COASTAL", "Options", "Thumbview", CStr(True)))
        ' Resume Next lets MkDir fail when ThumbTemp already exists; the folder is then hidden and
        ' used as the browser's thumbnail cache.
        On Error Resume Next
        MkDir(ApplicationDataPath() & "\ThumbTemp")
        SetAttr(ApplicationDataPath() & "\ThumbTemp", vbHidden)
        objThumbs.TempPath = ApplicationDataPath() & "\ThumbTemp"
        bCanSetCombo = True
        dtDate.Value = Today
        szCurrent = ""
        bCancelled = True
        bRemove = False
        cmdRemove.Visible = False
        optSizeInches.Checked = True
        txtInches.Text = "2.00"
        bSelectedLoad = False
        Err.Clear()
        On Error Resume Next
        ' From here on, any unreadable or out-of-range saved value is skipped and that option
        ' keeps its current value.
        iLayoutMode = GetSetting("COASTAL", "Options", "Combine Image Setting", CStr(ImageBrowse.LayoutEnum.IMAGE_COMBINE_LEFT_RIGHT))
        SetLayoutIcons()
        DrawBackColor = CInt(GetSetting("COASTAL", "Options", "ImageDrawBackcolor", CStr(&HFFS)))
        TRANSPARENT = CShort(GetSetting("COASTAL", "Options", "ImageTransparent", CStr(4)))
        imgCurrent.DrawObjectType = CInt(GetSetting("COASTAL", "Options", "ImageType", CStr(ObjectEnum.Type_Circle)))
        ' A saved state equal to Maximized restores maximized; otherwise the saved width and
        ' height are applied, with defaults of 623 by 423, and the position is kept.
        If GetSetting("COASTAL", "Options", "Image Browse Window State", CStr(0)) = System.Windows.Forms.FormWindowState.Maximized Then
            Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Else
            Dim X As Short = CType(GetSetting("COASTAL", "Options", "Image Browse Window Width", "623"), Short)
            Dim Y As Short = CType(GetSetting("COASTAL", "Options", "Image Browse Window Height", "423"), Short)
            Me.SetBounds(Me.Left, Me.Top, X, Y)
        End If
        On Error GoTo 0
    End Sub
	
	''' <summary>
	''' A size set through SizeOfImage before the form loads overrides the default text, formatted
	''' to two decimals, for example 3 becomes 3.00.
	''' </summary>
	Private Sub frmImageBrowse_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		If sSize <> 0 Then
			txtInches.Text = Format(sSize, "#0.00")
		End If
		Me.Focus()
	End Sub
	
	''' <summary>
	''' Saves the window state and size on every close so InitializeInterface can restore them;
	''' errors are ignored and Cancel is written back unchanged.
	''' </summary>
	Private Sub frmImageBrowse_FormClosing(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        On Error Resume Next
        SaveSetting("COASTAL", "Options", "Image Browse Window State", CStr(Me.WindowState))
        SaveSetting("COASTAL", "Options", "Image Browse Window Width", CStr(Me.Width))
        SaveSetting("COASTAL", "Options", "Image Browse Window Height", CStr(Me.Height))
        eventArgs.Cancel = Cancel
    End Sub
	
	''' <summary>
	''' Lowers the size by 0.5 only while it is above 0.5, so 1.00 steps to 0.50 and then stays
	''' there, while 0.75 can still step to 0.25. It also picks the inches option and clears
	''' bCanSetCombo.
	''' </summary>
	Private Sub imgDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgDown.Click
		On Error Resume Next
		optSizeInches.Checked = True
		If Val(txtInches.Text) > 0.5 Then
			txtInches.Text = Format(Val(txtInches.Text) - 0.5, "#0.00")
		End If
		bCanSetCombo = False
	End Sub
	
	Private Sub imgGridDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgGridDown.Click
		On Error Resume Next
		' The grid buttons keep the density between 0 and 15 and push each step to the editor with
		' a redraw.
		If Val(txtGrid.Text) > 0 Then
			txtGrid.Text = CStr(Val(txtGrid.Text) - 1)
            'UPGRADE_WARNING: Couldn't resolve default property of object imgCurrent.Grid. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/upgrade6018.htm'
            imgCurrent.Grid = CInt(Val(txtGrid.Text))
            'UPGRADE_WARNING: Couldn't resolve default property of object imgCurrent.RedrawPanel. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/upgrade6018.htm'
            imgCurrent.RedrawPanel()
		End If
	End Sub
	
	Private Sub imgGridUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgGridUp.Click
		On Error Resume Next
		If Val(txtGrid.Text) < 15 Then
			txtGrid.Text = CStr(Val(txtGrid.Text) + 1)
            'UPGRADE_WARNING: Couldn't resolve default property of object imgCurrent.Grid. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/upgrade6018.htm'
            imgCurrent.Grid = CInt(Val(txtGrid.Text))
            'UPGRADE_WARNING: Couldn't resolve default property of object imgCurrent.RedrawPanel. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/upgrade6018.htm'
            imgCurrent.RedrawPanel()
		End If
	End Sub
	
	''' <summary>
	''' Raises the size by 0.5 with no upper limit and selects the inches option.
	''' </summary>
	Private Sub imgUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgUp.Click
		On Error Resume Next
		optSizeInches.Checked = True
		txtInches.Text = Format(Val(txtInches.Text) + 0.5, "#0.00")
		bCanSetCombo = False
	End Sub
	
	''' <summary>
	''' Shows the options dialog, then re-reads the thumbnail settings and reloads the browser.
	''' </summary>
	Private Sub ShowImageProperties()
		On Error GoTo ErrHand
		Dim objProps As IPicturesProperties = New PicturesProperties
		timerRedraw.Enabled = False
        objProps = New PicturesProperties
		objProps.SysPath = Me.SysPath
        objProps.ShowDialog()
		objProps = Nothing
		' When the saved thumbnail size has changed, loading is stopped and every file in the temp
		' folder is deleted before the new size is applied.
		If CDbl(GetSetting("COASTAL", "Options", "Thumbnail Size", CStr(70))) <> objThumbs.ThumbSize Then
			objThumbs.StopLoading()
			Kill(objThumbs.TempPath & "\*.*")
			objThumbs.ThumbSize = CInt(GetSetting("COASTAL", "Options", "Thumbnail Size", CStr(70)))
		End If
		objThumbs.ThumbView = CBool(GetSetting("COASTAL", "Options", "Thumbview", CStr(True)))
		' Reloads the file list and redraws the browser even when nothing in the dialog changed.
		objThumbs.LoadFiles()
		objThumbs.RedrawThumbnails(False)
        Exit Sub
ErrHand: 
        ShowMessageBox("Error during ShowImageProperties: " & Err.Description, MsgBoxStyle.Critical, "Error")
        Err.Clear()
    End Sub

    Public Sub mnuSetOptions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetOptions.Click
        ShowImageProperties()
    End Sub
	
	''' <summary>
	''' Mirrors the browser's marked-file flag back into the check box; the box's change handler
	''' then calls InitMarkedFilter, which finds the flag already equal and leaves it alone.
	''' </summary>
	Private Sub objThumbs_DontShowImportedChanged() Handles objThumbs.DontShowImportedChanged
		If objThumbs.DontShowMarkedFiles Then
			chkNoMarked.CheckState = System.Windows.Forms.CheckState.Checked
		Else
            chkNoMarked.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
	End Sub
	
	''' <summary>
	''' Does not import here; it enables timerDblClick so the import runs from the timer tick, after
	''' this handler has returned.
	''' </summary>
	Private Sub objThumbs_ImportImages() Handles objThumbs.ImportImages
        timerDblClick.Enabled = True
    End Sub

	''' <summary>
	''' Supplies the browser's starting folder from the first field of ImagePath.dat, which
	''' SetReturnProperties writes. A missing file, a read error or any other error falls back to
	''' the current directory.
	''' </summary>
	Private Sub objThumbs_RetrieveInitialPath(ByRef path As String) Handles objThumbs.RetrieveInitialPath
		Dim i As Short
		Dim szPath As String = ""
		' a series of bad events could cause this function to error when trying to read the
		' initial path file - make sure that path has something in it before returning so
		' that we don't get the ever annoying "Path not found" error
        On Error GoTo ErrHand
        ' Len of the Dir result is nonzero only when the file exists, and that count is used as
        ' the condition.
        If Len(Dir(ApplicationDataPath() & "\ImagePath.dat", FileAttribute.Normal)) Then
            i = CShort(FreeFile())
            FileOpen(i, ApplicationDataPath() & "\ImagePath.dat", OpenMode.Input, OpenAccess.Default, OpenShare.Shared, -1)
            ' Read errors are caught inline so the file is still closed before the error is
            ' checked.
            On Error Resume Next
            Err.Clear()
            Input(i, szPath)
            FileClose(i)
            If Err.Number <> 0 Then
                path = CurDir()
            Else
                path = szPath
            End If
            Err.Clear()
        Else
            path = CurDir()
        End If
        Exit Sub
ErrHand:
        path = CurDir()
    End Sub


    ''' <summary>
    ''' Keeps the layout buttons and, on the browse tab, the suggested size in step with the number
    ''' of selected thumbnails.
    ''' </summary>
    Private Sub objThumbs_SelectionChanged() Handles objThumbs.SelectionChanged
        SetLayoutIcons()
        If Me.tabImage.SelectedTab Is Me.tpBrowse Then
            SetImportSize()
        End If
    End Sub

    ''' <summary>
    ''' Picks the saved size for combined images when the selection will be combined, else the
    ''' single-image size. Left/right needs two or more selections and top/bottom needs three or
    ''' more, so two images in top/bottom mode get the single "Image Size" value.
    ''' </summary>
    Private Sub SetImportSize()
        If (iLayoutMode = ImageBrowse.LayoutEnum.IMAGE_COMBINE_LEFT_RIGHT And objThumbs.SelectedCount > 1) Or (iLayoutMode = ImageBrowse.LayoutEnum.IMAGE_COMBINE_TOP_BOTTOM And objThumbs.SelectedCount > 2) Then
            txtInches.Text = Format(Val(GetSetting("COASTAL", "Options", "Image Size Combo", CStr(2))), "0.00")
        Else
            txtInches.Text = Format(Val(GetSetting("COASTAL", "Options", "Image Size", CStr(2))), "0.00")
        End If
    End Sub

    Private Sub objThumbs_ShowImageProperties() Handles objThumbs.ShowImageProperties
        ShowImageProperties()
    End Sub
	
	Private Sub picEdit_GotFocus()
		imgCurrent.SetFocus()
	End Sub
	
	''' <summary>
	''' The guard covers resize events raised before InitializeInterface has created the editor.
	''' </summary>
	Private Sub picEdit_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles picEdit.Resize
		If imgCurrent Is Nothing = False Then
			imgCurrent.ReSize()
		End If
	End Sub
	
	Private Sub picLeftRight_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles picLeftRight.Click
		iLayoutMode = ImageBrowse.LayoutEnum.IMAGE_COMBINE_LEFT_RIGHT
		SetLayoutIcons()
		SetImportSize()
	End Sub
	
	''' <summary>
	''' Returns the ThumbRef of the first table entry whose rectangle holds the point, edges
	''' included, or -1 when none does. With x=10, y=20, width 70 and height 70, the point (80, 90)
	''' still matches.
	''' </summary>
	Private Function ReturnPicIndex(ByVal x As Short, ByVal y As Short) As Short
        On Error GoTo ErrHand
        Dim i As Short
        For i = 0 To UBound(DisplayedThumbs) - 1
            With DisplayedThumbs(i)
                If x >= .x And y >= .y And x <= .x + .Width_Renamed And y <= .y + .height_Renamed Then
                    ReturnPicIndex = .ThumbRef
                    Exit Function
                End If
            End With
        Next i
        ReturnPicIndex = -1
        Exit Function
ErrHand:
        ShowMessageBox("Error during ReturnPicIndex: " & Err.Description, MsgBoxStyle.Critical, "Error")
        Err.Clear()
    End Function
	
	Private Sub picTopDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles picTopDown.Click
		iLayoutMode = ImageBrowse.LayoutEnum.IMAGE_COMBINE_TOP_BOTTOM
		SetLayoutIcons()
		SetImportSize()
	End Sub
	
	''' <summary>
	''' Asks the editor to repaint at the new size.
	''' </summary>
	Private Sub picView_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        'UPGRADE_WARNING: Couldn't resolve default property of object imgCurrent.RedrawPanel. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/upgrade6018.htm'
        imgCurrent.RedrawPanel()
	End Sub
	
    ''' <summary>
    ''' Disables itself first so the import runs once per ImportImages event, then follows the same
    ''' load, save and close sequence as OK on the browse tab.
    ''' </summary>
    Private Sub timerDblClick_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles timerDblClick.Tick
        On Error GoTo ErrHand
        timerDblClick.Enabled = False
        If LoadViewPic() = True Then
            If SaveImage(szCurrent) Then
                If bMarkOnExit Then
                    objThumbs.MarkSelectedItems()
                End If
                bCancelled = False
                SetReturnProperties()
                SaveSettings()
                Me.Close()
            Else
                ShowMessageBox(imgCurrent.ImageObject.ErrorMessage, MsgBoxStyle.Critical, "Error")
            End If
        End If
        Exit Sub
ErrHand: 
        ShowMessageBox("Error during timerDblClick_Timer: " & Err.Description, MsgBoxStyle.Critical, "Error")
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Reloads and repaints the editor whenever the file's modification time differs from the one
    ''' last seen, so external changes to szCurrent show up; any error, such as a missing file, is
    ''' ignored.
    ''' </summary>
    Private Sub timerRedraw_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles timerRedraw.Tick
        On Error Resume Next
        If CDate(szEditImageDate) <> FileDateTime(szCurrent) Then
            szEditImageDate = CStr(FileDateTime(szCurrent))
            imgCurrent.ImageObject.LoadImage(szCurrent)
            imgCurrent.RedrawPanel()
        End If
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Selecting all text on entry lets typing replace the caption; the changed flag is reset so
    ''' only real edits are applied.
    ''' </summary>
    Private Sub txtCaption_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCaption.Enter
        Me.txtCaption.SelectionStart = 0
        Me.txtCaption.SelectionLength = Len(Me.txtCaption.Text)
        m_bCaptionDataChanged = False
    End Sub
    Private Sub txtCaption_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCaption.TextChanged
        m_bCaptionDataChanged = True
    End Sub
	Private Sub txtCaption_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtCaption.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim szText As String

        ' Only an edited caption is sent to the editor and redrawn, so tabbing through the field
        ' costs no redraw.
        If m_bCaptionDataChanged Then
            szText = txtCaption.Text
            If Len(szText) > 0 Then
                imgCurrent.ImageCaption = szText
            Else
                imgCurrent.ImageCaption = ""
            End If
            imgCurrent.RedrawPanel()
        End If
        eventArgs.Cancel = Cancel
    End Sub

	Private Sub txtGrid_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtGrid.Enter
		Me.txtGrid.SelectionStart = 0
		Me.txtGrid.SelectionLength = Len(Me.txtGrid.Text)
        m_bGridDataChanged = False
	End Sub
    Private Sub txtGrid_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGrid.TextChanged
        m_bGridDataChanged = True
    End Sub
	''' <summary>
	''' An edited grid value above 15 becomes 15; others are rounded by Format, for example 3.6
	''' becomes 4, then sent to the editor.
	''' </summary>
	Private Sub txtGrid_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtGrid.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		If m_bGridDataChanged Then
			If Val(txtGrid.Text) <= 15 Then
                txtGrid.Text = Format(Val(txtGrid.Text), "0")
            Else
                txtGrid.Text = "15"
            End If
            'UPGRADE_WARNING: Couldn't resolve default property of object imgCurrent.Grid. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/upgrade6018.htm'
            imgCurrent.Grid = CInt(Val(txtGrid.Text))
            'UPGRADE_WARNING: Couldn't resolve default property of object imgCurrent.RedrawPanel. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/upgrade6018.htm'
            imgCurrent.RedrawPanel()
        End If
        eventArgs.Cancel = Cancel
    End Sub
	
	''' <summary>
	''' Only typing by the user, while the box has focus, clears bCanSetCombo; changes made in code
	''' from elsewhere do not.
	''' </summary>
	Private Sub txtInches_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtInches.TextChanged
		If Me.ActiveControl Is txtInches Then
			bCanSetCombo = False
		End If
	End Sub
	
	Private Sub txtInches_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtInches.Enter
		Me.txtInches.SelectionStart = 0
		Me.txtInches.SelectionLength = Len(Me.txtInches.Text)
	End Sub
	
	''' <summary>
	''' Normalises the size text to two decimals through Val: "2.5" becomes 2.50 and non-numeric
	''' text becomes 0.00.
	''' </summary>
	Private Sub txtInches_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtInches.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        txtInches.Text = Format(Val(txtInches.Text), "#0.00")
        eventArgs.Cancel = Cancel
    End Sub
	
	
	''' <summary>
	''' Loads the current thumbnail selection into the editor and sets szCurrent. Returns True for
	''' one image or a successful combine, and False with a message when nothing is selected or
	''' combining fails. Brightness is reset after every non-error run.
	''' </summary>
	Private Function LoadViewPic() As Boolean
        On Error GoTo ErrHand
        Dim szTemp As String
        Dim iCount As Short
        Dim i As Short
        Dim szSources(3) As String
        LoadViewPic = False
        szCurrent = ""
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If objThumbs.SelectedCount = 1 Then
            ' The browser's default member with index 0 gives the first selected file name, which
            ' is joined to its folder.
            szTemp = objThumbs(0)
            If Len(szTemp) > 0 Then
                szCurrent = objThumbs.SelectedPath(0) & "\" & szTemp
                imgCurrent.ImageObject.LoadImage(objThumbs.SelectedPath(0) & "\" & szTemp)
                LoadViewPic = True
                bSelectedLoad = True
            End If
        ElseIf objThumbs.SelectedCount > 1 Then
            iCount = 0
            szSources(0) = ""
            szSources(1) = ""
            szSources(2) = ""
            szSources(3) = ""
            ' Builds up to four source paths. Left/right keeps selection order, while top/bottom
            ' swaps the second and third, so A, B, C give slots A, C, B with an empty fourth.
            For i = 0 To objThumbs.SelectedCount - 1
                szTemp = objThumbs.SelectedPath(CStr(i)) & "\" & objThumbs.SelectedImage(CStr(i))
                If iLayoutMode = ImageBrowse.LayoutEnum.IMAGE_COMBINE_LEFT_RIGHT Then
                    szSources(i) = szTemp
                Else
                    If iCount = 0 Then
                        szSources(0) = szTemp
                    ElseIf iCount = 1 Then
                        szSources(2) = szTemp
                    ElseIf iCount = 2 Then
                        szSources(1) = szTemp
                    ElseIf iCount = 3 Then
                        szSources(3) = szTemp
                    End If
                End If
                iCount = iCount + 1
            Next i
            ' A combined image lives only in the editor, so szCurrent is pointed at $tmppic.jpg,
            ' where SaveImage will write it.
            If imgCurrent.ImageObject.CreateCombinedImage(szSources(0), szSources(1), szSources(2), szSources(3)) Then
                szCurrent = ApplicationDataPath() & "\$tmppic.jpg"
                LoadViewPic = True
                bSelectedLoad = True
            Else
                ShowMessageBox(imgCurrent.ImageObject.ErrorMessage, MsgBoxStyle.Critical, "Error Combining Images")
            End If
        Else
            ShowMessageBox("There is no picture selected", MsgBoxStyle.Critical, "Error")
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        imgCurrent.ResetBrightness()
        Exit Function
ErrHand: 
        ShowMessageBox("An error occurred while loading the image: " & vbCrLf & vbCrLf & Err.Description, MsgBoxStyle.Critical, "Error")
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Err.Clear()
        Exit Function
    End Function

    ''' <summary>
    ''' Preloads a file into the editor, shows the view tab and offers the Remove button; an empty
    ''' name does nothing and any error is silently cleared.
    ''' </summary>
    Public Sub SetDefaultImage(ByVal Filename As String)
        On Error GoTo ErrHand
        If Len(Filename) > 0 Then
            imgCurrent.ImageObject.LoadImage(Filename)
            szCurrent = Filename
            Me.tabImage.SelectedTab = Me.tpView
            Me.cmdRemove.Visible = True
        End If
        Exit Sub
ErrHand:
        Err.Clear()

    End Sub

    Public ReadOnly Property Cancelled() As Boolean
        Get
            Cancelled = bCancelled
        End Get
    End Property

    Public ReadOnly Property Remove() As Boolean
        Get
            Remove = bRemove
        End Get
    End Property

    ''' <summary>
    ''' Returns the saved path only after a successful OK or import; otherwise it returns "".
    ''' </summary>
    Public ReadOnly Property Selected() As String
        Get
            If bCancelled = False Then
                Selected = szCurrent
            Else
                Selected = ""
            End If
        End Get
    End Property
    ''' <summary>
    ''' Resets the options panel from saved settings: size mode 0 selects full size, 1 selects
    ''' inches, and any other value leaves the radios as they are. Grid and caption are cleared, and
    ''' size controls are shown while caption and grid controls are hidden. Errors are ignored.
    ''' </summary>
    Private Sub InitScreen()
        Dim iImageType As Short
        Dim iSize As Short
        Try
            iImageType = CShort(GetSetting("COASTAL", "Options", "Image Position", CStr(2)))
            iSize = CShort(GetSetting("COASTAL", "Options", "Image Size Option", CStr(1)))
            txtInches.Text = Format(Val(GetSetting("COASTAL", "Options", "Image Size", CStr(2))), "0.00")
            Select Case iSize
                Case 0
                    optSizeFull.Checked = True
                Case 1
                    optSizeInches.Checked = True
            End Select
            txtGrid.Text = "0"
            txtCaption.Text = ""
            'UPGRADE_WARNING: Couldn't resolve default property of object imgCurrent.Grid. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/upgrade6018.htm'
            imgCurrent.Grid = 0
            'UPGRADE_WARNING: Couldn't resolve default property of object imgCurrent.ImageCaption. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/upgrade6018.htm'
            imgCurrent.ImageCaption = ""
            lblSize.Visible = True
            optSizeFull.Visible = True
            optSizeInches.Visible = True
            txtInches.Visible = True
            imgUp.Visible = True
            imgDown.Visible = True
            lblCaption.Visible = False
            txtCaption.Visible = False
            lblGrid.Visible = False
            txtGrid.Visible = False
            imgGridUp.Visible = False
            imgGridDown.Visible = False
        Catch Ex As Exception
            'Ignore Error
        End Try
    End Sub

    ''' <summary>
    ''' The getter returns the caption captured at the last SetReturnProperties; the setter writes
    ''' the text box and the editor at once.
    ''' </summary>
    Public Property CaptionText() As String
        Get
            CaptionText = szCaption
        End Get
        Set(ByVal value As String)
            Dim szTemp As String
            ' Assigning the text raises TextChanged, so the changed flag is left set.
            txtCaption.Text = value
            szTemp = txtCaption.Text
            If Len(szTemp) > 0 Then
                'UPGRADE_WARNING: Couldn't resolve default property of object imgCurrent.ImageCaption. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/upgrade6018.htm'
                imgCurrent.ImageCaption = szTemp
            Else
                'UPGRADE_WARNING: Couldn't resolve default property of object imgCurrent.ImageCaption. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/upgrade6018.htm'
                imgCurrent.ImageCaption = ""
            End If
        End Set
    End Property

    ''' <summary>
    ''' Setter writes the box and the editor without the 0 to 15 limit the buttons and validation
    ''' apply; the getter returns the captured value.
    ''' </summary>
    Public Property GridDensity() As Short
        Get
            GridDensity = iGridDensity
        End Get
        Set(ByVal value As Short)
            txtGrid.Text = CStr(value)
            'UPGRADE_WARNING: Couldn't resolve default property of object imgCurrent.Grid. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/upgrade6018.htm'
            imgCurrent.Grid = value
        End Set
    End Property

    ''' <summary>
    ''' Zero selects full size and any other value selects inches; the getter returns what was
    ''' captured on OK.
    ''' </summary>
    Public Property SizeType() As Short
        Get
            SizeType = iSizeType
        End Get
        Set(ByVal value As Short)
            On Error Resume Next
            If value = 0 Then
                optSizeFull.Checked = True
            Else
                optSizeInches.Checked = True
            End If
            Err.Clear()
        End Set
    End Property

    Public Property SizeOfImage() As Single
        Get
            SizeOfImage = sSize
        End Get
        Set(ByVal value As Single)
            sSize = value
        End Set
    End Property


    ''' <summary>
    ''' Setting an empty string clears the picker; otherwise the string is parsed as a date. The
    ''' getter returns the short date string captured on OK.
    ''' </summary>
    Public Property ImageDate() As String
        Get
            ImageDate = szImageDate
        End Get
        Set(ByVal Value As String)
            If Value.Length > 0 Then
                dtDate.Value = CDate(Value)
            Else
                dtDate.Value = System.DBNull.Value
            End If
        End Set
    End Property

    Public Property DateFilter() As Short
        Get
            DateFilter = iDateFilter
        End Get
        Set(ByVal value As Short)
            ' Nonzero values check the box and zero clears it, which runs the date filter handler
            ' once loading has finished.
            chkShowCurrent.Checked = (value)
        End Set
    End Property

    Public Property ShowImported() As Short
        Get
            ShowImported = iShowImported
        End Get
        Set(ByVal value As Short)
            ' Abs maps both -1 and 1 to Checked, so the -1 that SetReturnProperties stores for a
            ' true flag round-trips correctly.
            chkNoMarked.CheckState = Math.Abs(value)
        End Set
    End Property

    Public ReadOnly Property NextImage() As String
        Get
            NextImage = szNextImage
        End Get
    End Property

    ''' <summary>
    ''' Both this and TRANSPARENT pass straight through to the editor, so they need imgCurrent to
    ''' exist.
    ''' </summary>
    Public Property DrawBackColor() As Integer
        Get
            DrawBackColor = imgCurrent.ColorPick
        End Get
        Set(ByVal value As Integer)
            'UPGRADE_WARNING: Couldn't resolve default property of object imgCurrent.ColorPick. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/upgrade6018.htm'
            imgCurrent.ColorPick = value
        End Set
    End Property

    Public Property TRANSPARENT() As Short
        Get
            TRANSPARENT = CShort(imgCurrent.TransparencyLevel)
        End Get
        Set(ByVal value As Short)
            'UPGRADE_WARNING: Couldn't resolve default property of object imgCurrent.TransparencyLevel. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/upgrade6018.htm'
            imgCurrent.TransparencyLevel = value
        End Set
    End Property

    Public ReadOnly Property ThumbnailObject() As ImageBrowse
        Get
            ThumbnailObject = objThumbs
        End Get
    End Property

    Public Property MarkOnExit() As Boolean
        Get
            MarkOnExit = bMarkOnExit
        End Get
        Set(ByVal value As Boolean)
            bMarkOnExit = value
        End Set
    End Property

    ''' <summary>
    ''' Copies control values into the fields behind the public getters, works out NextImage, writes
    ''' the browser folder to ImagePath.dat for the next RetrieveInitialPath, and saves the layout
    ''' mode. Any error shows a message and skips the remaining steps.
    ''' </summary>
    Public Sub SetReturnProperties()
        On Error GoTo ErrHand
        Dim iFileNumber As Short
        szCaption = txtCaption.Text
        iGridDensity = CShort(Val(txtGrid.Text))
        If optSizeFull.Checked Then
            iSizeType = 0
        Else
            iSizeType = 1
        End If
        sSize = CSng(Val(txtInches.Text))
        If Me.dtDate.Value Is System.DBNull.Value Then
            szImageDate = ""
        Else
            szImageDate = (CDate(Me.dtDate.Value)).ToShortDateString
        End If
        ' CBool of a checked box converts to -1 as a Short, and Abs turns that into 1.
        iDateFilter = Math.Abs(CShort(CBool(chkShowCurrent.Checked)))
        ' No Abs here, so a true flag is stored as -1; the ShowImported setter accepts either
        ' sign.
        iShowImported = CShort(CBool(objThumbs.DontShowMarkedFiles))
        ' NextImage becomes the file after the current list position, or "" at the end of the
        ' list; without a thumbnail load it keeps its earlier value.
        If bSelectedLoad Then
            If objThumbs.ListIndex < objThumbs.ItemCount - 1 Then
                szNextImage = objThumbs.Filename(objThumbs.ListIndex + 1)
            Else
                szNextImage = ""
            End If
        End If
        iFileNumber = CShort(FreeFile())
        FileOpen(iFileNumber, ApplicationDataPath() & "\ImagePath.dat", OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
        PrintLine(iFileNumber, objThumbs.FilePath)
        FileClose(iFileNumber)
        SaveSetting("COASTAL", "Options", "Combine Image Setting", CStr(iLayoutMode))
        Exit Sub
ErrHand: 
        ShowMessageBox("An error occurred while setting return properties: " & vbCrLf & vbCrLf & Err.Description, MsgBoxStyle.Critical, "Error")
        Err.Clear()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Records the file to preselect on first activation and resets the options panel; imgCurrent
    ''' must already exist.
    ''' </summary>
    Public Sub Init(ByRef SelectImage As String)
        szInitImage = SelectImage
        InitScreen()
    End Sub
	
	''' <summary>
	''' Runs once on the first activation. It parents the browser to picThumbNails, applies the
	''' filters, shows the browser and preselects the initial file.
	''' </summary>
	Private Sub InitOnActivate()
        On Error GoTo ErrHand
        ' Refresh lets the form paint before the browser is attached to the picture box handle.
        Me.Refresh()
		objThumbs.SetParentWindow(CType(picThumbNails.Handle.ToInt32, IntPtr))
        InitDateFilter()
        InitMarkedFilter()
        objThumbs.ShowForm()
        picThumbNails.Visible = True
        ' Cleared only after the filters are applied, so from now on check box and date changes
        ' redraw the thumbnails.
        bLoading = False
        If Len(szInitImage) > 0 Then
            objThumbs.SelectFile(szInitImage)
            szNextImage = szInitImage
        End If
        Exit Sub
ErrHand: 
        ShowMessageBox("An error occurred during InitOnActivate: " & vbCrLf & vbCrLf & Err.Description, MsgBoxStyle.Critical, "Error")
        Err.Clear()

    End Sub

	
	''' <summary>
	''' Gives the active layout's button one back color and the other button a second color; both
	''' buttons appear only when more than one thumbnail is selected.
	''' </summary>
	Public Sub SetLayoutIcons()
		On Error Resume Next
        If iLayoutMode = ImageBrowse.LayoutEnum.IMAGE_COMBINE_LEFT_RIGHT Then
            picLeftRight.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFS)
            picTopDown.BackColor = System.Drawing.ColorTranslator.FromOle(&HF9F9FA)
        Else
            picTopDown.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFS)
            picLeftRight.BackColor = System.Drawing.ColorTranslator.FromOle(&HF9F9FA)
        End If
        If objThumbs.SelectedCount > 1 Then
            picLeftRight.Visible = True
            picTopDown.Visible = True
        Else
            picLeftRight.Visible = False
            picTopDown.Visible = False
        End If
        Err.Clear()
    End Sub
	
    ''' <summary>
    ''' Persists the editor's drawing color, transparency and shape type, which InitializeInterface
    ''' reads back next time.
    ''' </summary>
    Public Sub SaveSettings()
        'UPGRADE_WARNING: Couldn't resolve default property of object DrawBackColor. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/upgrade6018.htm'
        SaveSetting("COASTAL", "Options", "ImageDrawBackcolor", CStr(DrawBackColor))
        'UPGRADE_WARNING: Couldn't resolve default property of object TRANSPARENT. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/upgrade6018.htm'
        SaveSetting("COASTAL", "Options", "ImageTransparent", CStr(TRANSPARENT))
        'UPGRADE_WARNING: Couldn't resolve default property of object imgCurrent.DrawObjectType. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/upgrade6018.htm'
        SaveSetting("COASTAL", "Options", "ImageType", CStr(imgCurrent.DrawObjectType))
    End Sub

    Private Sub dtDate_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtDate.Enter
        m_bDateDataChanged = False
    End Sub
    ''' <summary>
    ''' When the date changed while focused, a cleared filter box is checked, and its handler
    ''' applies the filter; otherwise the filter is applied and redrawn here.
    ''' </summary>
    Private Sub dtDate_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtDate.Leave
        On Error Resume Next
        If m_bDateDataChanged Then
            If chkShowCurrent.CheckState = CheckState.Unchecked Then
                chkShowCurrent.CheckState = CheckState.Checked
            Else
                objThumbs.SetDateFilter(CDate(dtDate.Value))
                objThumbs.RedrawThumbnails(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ignored during loading, so the initial assignment of Today does not mark the date as changed
    ''' or trigger a redraw.
    ''' </summary>
    Private Sub dtDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtDate.ValueChanged
        If bLoading = False Then
            m_bDateDataChanged = True
            If chkShowCurrent.CheckState = CheckState.Unchecked Then
                chkShowCurrent.CheckState = CheckState.Checked
            Else
                objThumbs.SetDateFilter(CDate(dtDate.Value))
                objThumbs.RedrawThumbnails(True)
            End If
        End If
    End Sub
    Private Sub picThumbNails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picThumbNails.Click

    End Sub

    ''' <summary>
    ''' Resizes the browser to its parent, but redraws only once the box is visible, which
    ''' InitOnActivate sets.
    ''' </summary>
    Private Sub picThumbNails_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles picThumbNails.Resize
        If objThumbs IsNot Nothing Then
            objThumbs.SizeToParent()
            If sender.Visible = True Then
                objThumbs.RedrawThumbnails(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaving for the view tab loads the selection. If that fails, for example with nothing
    ''' selected, the browse tab is selected again, and the watch timer is stopped whenever the
    ''' browse tab is shown.
    ''' </summary>
    Private Sub tabImage_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabImage.SelectedIndexChanged
        If Me.tabImage.SelectedTab Is Me.tpBrowse Then
            Me.timerRedraw.Enabled = False
            Me.picThumbNails.Focus()
            Me.objThumbs.SetFocus()
        Else
            If LoadViewPic() Then
                If Me.txtCaption.Visible Then
                    Me.txtCaption.Focus()
                Else
                    Me.picEdit.Focus()
                End If
            Else
                Me.tabImage.SelectedTab = Me.tpBrowse
            End If
        End If
    End Sub

    Private Sub tpView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tpView.Click

    End Sub
End Class
