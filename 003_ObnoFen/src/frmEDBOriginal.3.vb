' Handles the dispatch board form's toolbar commands, map pinning and plotting, dispatch printing,
' navigation to related screens, refresh and activation, startup and shutdown. m_bSaveFlag marks
' unsaved board edits, and WriteEDBData is called to flush them before printing, navigating or
' reloading. m_bMapEnabled gates the map commands. PlotAllTechs clears m_AllowAutoRefresh so timed
' refreshes leave plotted routes alone, and RefreshBoard sets it again. InitializeForm must run
' before the board is used, and ShutDown disposes objEDB and sets it to Nothing, so later handlers
' check it for Nothing.
Imports System.Math
Imports SolveTia
Imports SolveTia.Controllers
Imports SolveTia.Models
Imports ValvaRio
Imports MivaRo

Partial Public Class frmEDBOriginal
    Inherits ObnoFen.clsFormBase

#Region "Member Variables"
    'Control positions for the screen.
    'Board properties.
#End Region

    ''' <summary>
    ''' Flips the pin state, and when pinning sizes the map object to fill picMap from the origin.
    ''' It then redraws the map through SetMap(False) and persists the new state. The local
    ''' properties are reloaded from the company's file just before MapPinned is set and saved, so
    ''' the file gets the stored settings plus the new pin value.
    ''' </summary>
    Public Sub TogglePin()
        If m_bMapPinned Then
            m_bMapPinned = False
        Else
            m_bMapPinned = True
            MapPointObject.Move(0, 0, picMap.Width, picMap.Height)
        End If
        SetMap(False)
        ESCBase.ESCBase.LocalProperties = PropertiesLocalController.Load(PropertiesLocalController.Filename(ESCBase.ESCBase.Properties.CompanyName))
        ESCBase.ESCBase.LocalProperties.MapPinned = m_bMapPinned
        PropertiesLocalController.Save(PropertiesLocalController.Filename(ESCBase.ESCBase.Properties.CompanyName), ESCBase.ESCBase.LocalProperties)
    End Sub

    ''' <summary>
    ''' Keeps the map object the same size as picMap, so it must be called after picMap changes
    ''' size.
    ''' </summary>
    Public Sub MapResized()
        'Resize the map.
        MapPointObject.Move(0, 0, picMap.Width, picMap.Height)
    End Sub

    ''' <summary>
    ''' Maps a toolbar key to an action, and keys with no matching case do nothing. An exception
    ''' from any branch is caught and shown as a critical message box instead of propagating to the
    ''' toolbar.
    ''' </summary>
    Public Sub ToolbarCommand(ByVal Tool As String)
        Dim szMsg As String
        szMsg = ""
        Try
            Select Case Tool
                Case "SAVE"
                    ' The save flag is cleared before the write is attempted, and the board
                    ' receives focus first.
                    SetSaveFlag(False)
                    objEDB.Focus()
                    WriteEDBData()
                Case "DISPATCHBOARD"
                    SetBoardStyle(DispatchBoards.eSchType.eTypeDispath)
                    LoadJobs()
                Case "WEEK"
                    SetBoardStyle(DispatchBoards.eSchType.eTypeGhant)
                    LoadJobs()
                    ' Scrolls to today only when the right vertical scroll position is 0, so a
                    ' position the user has already scrolled to is kept.
                    If objEDB.VerticalScrollPositionRight() = 0 Then objEDB.ScrollToCurrentDate()
                Case "MONTH"
                    SetBoardStyle(DispatchBoards.eSchType.eTypeMonth)
                    LoadJobs()
                Case "REFRESH"
                    ' Sets m_bToUpdateMobile so that the first gate in RefreshBoard lets the
                    ' reload through.
                    m_bToUpdateMobile = True
                    RefreshBoard(True)
                Case "OPTIONS"
                    ShowOptions()

                Case "PRINT"
                    ' Pending edits are written first so the printed dispatch reflects them.
                    If m_bSaveFlag Then WriteEDBData()
                    PrintDispatch(DispatchNo.Text)

                Case "EMAIL"
                    SendDispatchAsEmail()

                Case "DISPATCHENTRY"
                    RecallDispatch()
                Case "QUALIFICATION"
                    Qualification()
                Case "CUSTOMER"
                    RecallCustomer()
                Case "MAPDISABLE"
                    ' Toggles EnableMapBool using the same reload-modify-save pattern on the
                    ' company's local properties file, then lets SetMap(True) apply the new
                    ' setting.
                    ESCBase.ESCBase.LocalProperties = PropertiesLocalController.Load(PropertiesLocalController.Filename(ESCBase.ESCBase.Properties.CompanyName))

                    If ESCBase.ESCBase.LocalProperties.EnableMapBool Then
                        ESCBase.ESCBase.LocalProperties.EnableMapBool = False
                    Else
                        ESCBase.ESCBase.LocalProperties.EnableMapBool = True
                    End If

                    PropertiesLocalController.Save(PropertiesLocalController.Filename(ESCBase.ESCBase.Properties.CompanyName), ESCBase.ESCBase.LocalProperties)


                    SetMap(True)
                Case "MAPSETCURRENTVIEW"
                    ' This and the other map commands are ignored while the map is not enabled.
                    If m_bMapEnabled Then m_MapPointObject.SetViewToDefault()
                Case "MAPZOOMTOVIEW"
                    If m_bMapEnabled Then m_MapPointObject.GotoView()
                Case "MAPCLEAR"
                    If m_bMapEnabled Then
                        ' Map objects and board marks are cleared together, then the board is
                        ' redrawn so that neither shows a route or mark the other has lost.
                        ClearMapObjects()
                        objEDB.ClearMarked()
                        objEDB.RedrawBoard()
                    End If
                Case "MAPFINDLOCATION"
                    If m_bMapEnabled Then m_MapPointObject.FindPlace()
                Case "MAPPRINT"
                    If m_bMapEnabled Then m_MapPointObject.PrintMap()
                Case "MAPUPDATELOCATION"
                    UpdateLocationPosition()
                Case "OPTIMIZEROUTE"
                    ' The same routine serves both keys: True for route optimisation and False for
                    ' directions only.
                    OptimizeRoute(True)
                Case "CALCULATEDIRECTIONS"
                    OptimizeRoute(False)
                Case "PLOTALLTECHS"
                    PlotAllTechs()

                Case "EXIT"
                    Me.Close()
                Case "HELP"
                    ShowHelp("Electronic Dispatch Board")
                Case "MAGNIFY"
                    Dim tTextBox As Infragistics.Win.UltraWinToolbars.TextBoxTool
                    ' The search text comes from the SEARCHTEXT text box on the same toolbar.
                    tTextBox = tb.Tools("SEARCHTEXT")
                    Search(tTextBox.Text)
                Case "Configure Activities Toolbar"
                    Activities.Configure()

            End Select

        Catch ex As Exception
            ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the tech-selection dialog in simple mode, listing every tech on the board for the date
    ''' in CurrentDate. If the dialog returns Optimize, it clears the map and board marks and plots
    ''' each selected tech's route. It then marks that tech on the board with the matching colour
    ''' and symbol, zooms the map to fit, and turns off auto refresh so the plots stay until
    ''' RefreshBoard runs.
    ''' </summary>
    Private Sub PlotAllTechs()
        Dim lTech_IDX As Integer
        Dim [frm] As IRouteOptimizeTechSelect
        Dim lStartColor As Long
        Dim i As Integer

        If Not m_bMapEnabled Then
            Exit Sub
        End If

        [frm] = New RouteOptimizeTechSelect()
        [frm].OptimizeDate = CDate(CurrentDate.Text)
        [frm].SetSimpleSelectMode()

        For i = 0 To objEDB.Techs.ListCount - 1
            [frm].AddTech(objEDB.Techs.Name(i), objEDB.Techs(i))
        Next i
        [frm].ShowForm()
        lStartColor = 0
        If [frm].FormResult = IRouteOptimizeTechSelect.DialogResults.Optimize Then
            Me.m_MapPointObject.ClearAll()
            Me.objEDB.ClearMarked()
            Dim asTechs As String() = [frm].SelectedTechs()
            For i = 0 To UBound(asTechs) - 1
                lTech_IDX = objEDB.Techs.IndexFromTag(asTechs(i))
                ' A selected tag with no matching tech (index -1) is skipped and does not use up a
                ' colour slot.
                If lTech_IDX <> -1 Then
                    Dim eSymbol As clsImages.eImage = Me(CInt(lStartColor))
                    MapPlotSingleRoute(objEDB.Techs(lTech_IDX), [frm].OptimizeDate, eSymbol, Me.MapLineColor(CInt(lStartColor)), False, Me.MapStartingSymbol(CInt(lStartColor)))
                    objEDB.SetMarked(objEDB.Techs(lTech_IDX), MapMarkColor(CInt(lStartColor)), eSymbol)
                    lStartColor = lStartColor + 1
                    ' Colour and symbol slots cycle through 16 entries. For example, the
                    ' seventeenth tech plotted gets slot 0 again and matches the first.
                    If lStartColor = 16 Then lStartColor = 0
                End If
            Next
            objEDB.RedrawBoard()

            Me.m_MapPointObject.GotoView()
            ' Stops AutoRefreshBoard from reloading the board over the plotted routes.
            ' RefreshBoard sets this back to True.
            Me.m_AllowAutoRefresh = False

        End If
    End Sub

    ''' <summary>
    ''' Prints one dispatch. An empty number prints nothing. The "Dispatch" design form is loaded
    ''' from the application data folder. The dispatch record is filled with location, billing
    ''' location, agreement subtasks, history and tools. Equipment for its customer and location,
    ''' plus equipment attached to the dispatch, is loaded too. All of this goes to
    ''' PrintDispatchForm together with the company details from m_Prop.
    ''' </summary>
    Private Sub PrintDispatch(ByVal szDispatch As String)
        If Not (Len(szDispatch) > 0) Then GoTo ExitHere

        If Len(szDispatch) > 0 Then
            Dim Form As DesignForm = New DesignForm()
            Form.SetConnection(m_Prop.ConnectionObject)
            Form.WorkingFolder = ApplicationDataPath()
            Form.FormName = "Dispatch"

            ' If the design form cannot be loaded, its error is shown and nothing is printed.
            If Not Form.Load() Then
                ShowMessageBox(Form.ErrorDescription, MsgBoxStyle.Critical, "Error loading Dispatch Form")
                GoTo ExitHere
            End If

            Dim Disp As New DispatchRecord
            With Disp
                .SetProperties(m_Prop)
                .SetConnection(m_Prop.ConnectionObject)
                ' If the dispatch fails to load, the Fill steps are skipped, but the record is
                ' still passed on to the equipment load and the print.
                If .Load(szDispatch) Then
                    .FillLocation()
                    .FillBillLocation()
                    .FillAgreementSubtasks()
                    .FillHistory(8)
                    .FillTools()
                End If
            End With

            Dim Equip As New Equipment
            With Equip
                .SetProperties(m_Prop)
                .Load(Disp.Customer, Disp.Location)
                .LoadAttached(szDispatch, "")
            End With

            With New PrintDispatchForm()
                'Print the form.
                .FormObject = Form
                .Dispatch = Disp
                .Equipment = Equip
                .CompanyName = m_Prop.Value(ESCPropertiesBase.eProperties.propCompanyName)
                .CompanyAddress1 = m_Prop.Value(ESCPropertiesBase.eProperties.propCompanyAddr1)
                .CompanyAddress2 = m_Prop.Value(ESCPropertiesBase.eProperties.propCompanyAddr2)
                .CompanyCity = m_Prop.Value(ESCPropertiesBase.eProperties.propCompanyCity)
                .CompanyState = m_Prop.Value(ESCPropertiesBase.eProperties.propCompanyState)
                .CompanyZip = m_Prop.Value(ESCPropertiesBase.eProperties.propCompanyZip)
                .CompanyPhone = m_Prop.Value(ESCPropertiesBase.eProperties.propCompanyPhone)
                .CompanyFax = m_Prop.Value(ESCPropertiesBase.eProperties.propCompanyFax)
                .ExtendedPrice = m_Prop.Value(ESCPropertiesBase.eProperties.propInvExtPriceDecBool)
                .PDFFilename = ""
                .Copies = 1
                ' One copy is printed, and the printer-select dialog opens with the dispatch
                ' printer stored in the local properties as its device.
                .ShowPrinterSelectDialog = True
                .DeviceName = ESCBase.ESCBase.LocalProperties.DispatchPrinter
                ' The customer balance is computed only when the form shows balances. Receivables
                ' is given the connection, properties, both accounting objects and the logon date.
                ' The balance it returns, along with the CV, ACV and UnappliedVal variables passed
                ' to it, goes to SetBalances before Receivables is disposed.
                If .BalancesVisible() Then
                    Dim Rec As New Receivables
                    Dim CV, ACV, UnappliedVal As Double
                    Dim dBalance As Double
                    With Rec
                        .SetConnection(m_Prop.ConnectionObject)
                        .SetProperties(m_Prop)
                        .SetPeachtreeObject(m_PT)
                        .SetQuickBooksObject(m_QB)
                        .LogonDate = LogonDate
                        dBalance = .RecCustomerBalance(Disp.Customer, 0, 0, CV, ACV, UnappliedVal, 0, 0, True)
                    End With
                    .SetBalances(dBalance, CV, ACV, UnappliedVal)
                    Rec.Dispose()
                End If


                If Not .PrintForm() Then
                    ShowMessageBox(.ErrorDescription, MsgBoxStyle.Critical, "Error printing dispatch")
                End If

            End With
            ' Focus is returned to the form and then the board after printing, whatever the
            ' outcome.
            Me.Focus()
            objEDB.Focus()
        Else
            Me.Focus()
            objEDB.Focus()
        End If

ExitHere:
    End Sub

    ''' <summary>
    ''' Writes pending edits, then raises a DispatchReview activity with the current dispatch number
    ''' as its launch value. When no dispatch is selected, it raises OpenDispatch with no launch
    ''' values instead.
    ''' </summary>
    Public Sub RecallDispatch()
        If m_bSaveFlag Then WriteEDBData()
        Dim NotifyParentEventArgs As New ReportViewActivityModel()
        NotifyParentEventArgs.ActivityID = ReportViewActivityModel.ActivityIDEnum.DispatchReview
        Dim LaunchValueModel As New ReportViewActivityFieldsModel()

        If Not String.IsNullOrEmpty(DispatchNo.Text) Then
            LaunchValueModel.Fields.Add(New ReportViewActivityFieldModel() With {
            .Value = DispatchNo.Text,
            .ParamType = ReportViewActivityFieldModel.ParamEnum.Dispatch
})

            NotifyParentEventArgs.LaunchValues.Add(LaunchValueModel)
        Else
            NotifyParentEventArgs.ActivityID = ReportViewActivityModel.ActivityIDEnum.OpenDispatch
        End If

        EventRouting.Events.Handler.RaiseActivity(NotifyParentEventArgs)
    End Sub

    ''' <summary>
    ''' Writes pending edits, then raises a CustomerLink activity carrying the customer and the
    ''' location. The location is sent even when its text is empty. Without a customer, a message is
    ''' shown instead.
    ''' </summary>
    Public Sub RecallCustomer()

        If m_bSaveFlag Then WriteEDBData()

        If Len(Customer.Text) > 0 Then
            Dim NotifyParentEventArgs As New ReportViewActivityModel()
            NotifyParentEventArgs.ActivityID = ReportViewActivityModel.ActivityIDEnum.CustomerLink
            Dim LaunchValueModel As New ReportViewActivityFieldsModel()
            LaunchValueModel.Fields.Add(New ReportViewActivityFieldModel() With {
            .Value = Customer.Text,
            .ParamType = ReportViewActivityFieldModel.ParamEnum.Customer
                })

            LaunchValueModel.Fields.Add(New ReportViewActivityFieldModel() With {
                .Value = LocationNo.Text,
                .ParamType = ReportViewActivityFieldModel.ParamEnum.Location
                })

            NotifyParentEventArgs.LaunchValues.Add(LaunchValueModel)
            EventRouting.Events.Handler.RaiseActivity(NotifyParentEventArgs)
        Else
            ShowMessageBox("There is no customer selected.", MsgBoxStyle.Information, "OK")
        End If
    End Sub

    ''' <summary>
    ''' Pending edits are written even when nothing is launched. The activity is raised only when
    ''' both a dispatch and a customer are present, yet only the customer and location are sent.
    ''' Otherwise it returns with no message.
    ''' </summary>
    Public Sub Qualification()
        If m_bSaveFlag Then WriteEDBData()
        If Len(DispatchNo.Text) > 0 And Len(Customer.Text) > 0 Then
            Dim NotifyParentEventArgs As New ReportViewActivityModel()
            NotifyParentEventArgs.ActivityID = ReportViewActivityModel.ActivityIDEnum.QualificationHostSide
            Dim LaunchValueModel As New ReportViewActivityFieldsModel()
            LaunchValueModel.Fields.Add(New ReportViewActivityFieldModel() With {
            .Value = Customer.Text,
            .ParamType = ReportViewActivityFieldModel.ParamEnum.Customer
                })
            LaunchValueModel.Fields.Add(New ReportViewActivityFieldModel() With {
                .Value = LocationNo.Text,
                .ParamType = ReportViewActivityFieldModel.ParamEnum.Location
                })

            NotifyParentEventArgs.LaunchValues.Add(LaunchValueModel)
            EventRouting.Events.Handler.RaiseActivity(NotifyParentEventArgs)
        End If
    End Sub


    ''' <summary>
    ''' Entry point for timed refreshes. It is skipped while m_AllowAutoRefresh is False, which
    ''' PlotAllTechs sets.
    ''' </summary>
    Public Sub AutoRefreshBoard(ByVal HandleMobileEvents As Boolean)
        If m_AllowAutoRefresh Then RefreshBoard(HandleMobileEvents)
    End Sub


    ''' <summary>
    ''' Re-enables auto refresh on every call, even when a gate below exits early. It reloads only
    ''' when m_bToUpdateMobile is set and focus is on the board area, meaning splitEDBHorz is active
    ''' with splitEDBVert as its active control. It also requires the active form to be frmMapPoint
    ''' or frmMDI with this form as the active child; no active form at all also passes. It then
    ''' writes pending edits, reloads techs for the selected screen and the jobs, and replots techs
    ''' when asked.
    ''' </summary>
    Public Sub RefreshBoard(ByVal HandleMobile As Boolean)
        'First, check if the active object is the board.
        m_AllowAutoRefresh = True
        If Not m_bToUpdateMobile Then Exit Sub
        If Not (Me.ActiveControl Is Me.splitEDBHorz And Me.splitEDBHorz.ActiveControl Is Me.splitEDBVert) Then Exit Sub
        Dim frmTemp As Form = Form.ActiveForm
        If Not frmTemp Is Nothing Then
            If frmTemp.Name <> "frmMDI" And frmTemp.Name <> "frmMapPoint" Then Exit Sub
            If frmTemp.Name = "frmMDI" Then
                If frmTemp.ActiveMdiChild IsNot Me Then Exit Sub
            End If
        End If

        ' The previous search position is discarded because the board's jobs are reloaded below.
        m_PrevSearchIndex = -1
        If m_bSaveFlag Then
            WriteEDBData()
        End If
        LoadTechs(Me.objEDB, m_szSelectedScreen)
        LoadJobs()
        If HandleMobile Then MapPlotTechs()
    End Sub

    Private Sub frmEDB_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        ' The privilege is rechecked on every activation, and the form closes if the user lacks
        ' it.
        If Not CheckPrivilege([m_Prop].ConnectionObject, m_LogonName, "Electronic Dispatch Board", False) Then
            Me.Close()
        Else
            ' Jobs are reloaded on activation only when there are no unsaved edits and
            ' m_bLoadOnActivate is set, so pending changes are not replaced by a reload. The flag
            ' is then set so later activations reload.
            If Not m_bSaveFlag And m_bLoadOnActivate Then
                LoadJobs()
            End If
            m_bLoadOnActivate = True
        End If
    End Sub

    Private Sub frmEDB_Deactivate(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Deactivate
        ' The Nothing check is needed because ShutDown sets objEDB to Nothing.
        If Not objEDB Is Nothing Then
            Me.objEDB.HideStatusListPopup()
        End If
    End Sub

    ''' <summary>
    ''' Stores the user's layout in their DispUser row, adding the row if none exists. The layout
    ''' covers the selected screen, the board and bottom splitter positions, and the board style.
    ''' The map splitter position is written only while the map is visible; otherwise the stored
    ''' value is left as it was. The board is then disposed, and the map is hidden and detached when
    ''' mapping is licensed, enabled locally and active. An exception at any step skips the
    ''' remaining steps without a message.
    ''' </summary>
    Public Sub ShutDown()
        Try
            'Update the screen information before unloading.
            Dim Rec As Recordset
            Rec = New Recordset
            With Rec
                ' Single quotes in the logon name are doubled for the SQL string literal, so x'y
                ' becomes x''y.
                .Open("SELECT * FROM DispUser WHERE [User] = '" & Replace(LogonName, "'", "''") & "'", m_Prop.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
                If .EOF Then
                    .AddNew()
                    .Fields("User").Value = LogonName
                Else
                    .Edit()
                End If
                .Fields("Screen").Value = m_szSelectedScreen
                .Fields("PosBoardSplit").Value = objEDB.HorizontalSplit
                .Fields("PosBottomSplit").Value = splitEDBHorz.SplitterDistance
                If picMap.Visible Then .Fields("PosMapSplit").Value = splitEDBVert.SplitterDistance
                .Fields("BoardStyle").Value = objEDB.BoardStyle
                .Update()
                .Close()
            End With
            Rec = Nothing
            m_szOldSelectedScreen = m_szSelectedScreen

            'Destroy the board.
            objEDB.Dispose()
            objEDB = Nothing

            If m_Lic.FeatureMapping() Then
                If ESCBase.ESCBase.LocalProperties.EnableMapBool() Then
                    If m_bMapEnabled Then
                        m_MapPointObject.Hide()
                        m_MapPointObject.ClearParentControl()
                    End If
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Runs with m_Busy set. It fills the filter combo, prepares the board and the map flags, and
    ''' sets the date. It then loads screens, techs, priorities and status codes, sets the splitter,
    ''' and initializes and clears the board. Finally it applies the schedule settings, enables the
    ''' map and plots techs. The order matters because the techs for EDBScreen() are loaded after
    ''' the screen names are loaded.
    ''' </summary>
    Public Sub InitializeForm()
        m_Busy = True

        'Set the spacing between the panes.
        splitEDBHorz.SplitterWidth = 8
        splitEDBVert.SplitterWidth = 8

        'Add dispatch/history option to combo.
        Dim tEDBFilter As Infragistics.Win.UltraWinToolbars.ComboBoxTool
        tEDBFilter = tb.Tools("EDBFILTERMODE")
        tEDBFilter.ValueList.ValueListItems.Add("Active")
        tEDBFilter.ValueList.ValueListItems.Add("History")
        tEDBFilter.Value = "Active"

        'Initialize the board.  This reads the data for the board from the database.    

        objEDB.SetInitialized()
        ' The map counts as disabled until SetMap(True) below decides.
        m_bMapEnabled = False
        m_bMapPinned = ESCBase.ESCBase.LocalProperties.MapPinned



        CurrentDate.Value = m_LogonDate
        ' Creating the DispatchUpdate object connects the ChangeAllWithStatus and
        ' CompleteAllTechsOnDispatch handlers declared with Handles below.
        m_DispatchUpdate = New DispatchUpdate()

        'Load the screen names, but select the screen that the user was on the last time.
        LoadScreenNames()

        'Load the technicians.
        LoadTechs(Me.objEDB, EDBScreen())

        'Load the priorities.
        LoadPriorities()


        'Initialize the status codes.
        FillStatusCodes()

        'Set the splitter distance.
        If m_SplitterDistance = 0 Then
            ' With no stored distance, the value comes from the form height, and the second
            ' assignment is the one kept. For example, a height of 900 gives 650.
            m_SplitterDistance = Me.Height - 165
            m_SplitterDistance = Me.Height - 250
        End If
        splitEDBHorz.SplitterDistance = m_SplitterDistance

        'Initialize the board.
        InitializeBoard()

        'Clear the fields.
        ClearFields()

        'Set the save flag to false.
        SetSaveFlag(False)

        'Set the load on activate flag to true.
        m_bLoadOnActivate = True

        'Set the initial board settings.
        With objEDB
            ' The schedule settings are applied before the first redraw so that the redraw uses
            ' them.
            .ScheduleIncrement = m_iSchedIncrement
            .ScheduleFromTime = m_szSchedFrom
            .ScheduleToTime = m_szSchedTo
            .IncrementSize = m_iIncrementSize
            .RedrawBoard()
            .RefreshBoards()
        End With

        m_iGPSInterval = 2

        'Enable/disable the map.
        SetMap(True)
        MapPlotTechs()

        m_Busy = False
    End Sub

    Private Sub Notes_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles Notes.Enter
        ' Resets the notes-changed marker each time the notes box is entered.
        m_NotesDataChanged = False
    End Sub

    Private Sub Notes_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Notes.TextChanged
        ' Only typing in Notes while it has focus inside splitEDBHorz marks the board as unsaved.
        ' Text set from code while focus is elsewhere does not.
        If Me.ActiveControl Is Me.splitEDBHorz AndAlso Me.splitEDBHorz.ActiveControl Is Me.Notes Then
            SetSaveFlag(True)
        End If
    End Sub

    Private Sub objDispatchUpdate_ChangeAllWithStatus(ByVal DispatchNo As String, ByVal OldStatus As String, ByVal NewStatus As String, ByRef Change As Boolean) Handles m_DispatchUpdate.ChangeAllWithStatus
        ' Answers through the ByRef Change argument, with No as the default button. An empty
        ' OldStatus trims away to "Set all Techs". An OldStatus of hold gives "Set all HOLD Techs
        ' on Dispatch to ...".
        If ShowMessageBox("Do You Wish to Set all" & RTrim(" " & UCase(OldStatus)) & " Techs on Dispatch to " & UCase(NewStatus) & "?", vbQuestion + vbYesNo + vbDefaultButton2, "Status Change") = vbYes Then
            Change = True
        Else
            Change = False
        End If
    End Sub

    Private Sub objDispatchUpdate_CompleteAllTechsOnDispatch(ByVal DispatchNo As String, ByRef Complete As Boolean) Handles m_DispatchUpdate.CompleteAllTechsOnDispatch
        ' Answers through the ByRef Complete argument, with No as the default button.
        If ShowMessageBox("Do you wish to complete all techs on the dispatch?", vbQuestion + vbYesNo + vbDefaultButton2, "Complete all techs") = vbYes Then
            Complete = True
        Else
            Complete = False
        End If
    End Sub

End Class
