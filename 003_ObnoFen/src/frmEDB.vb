' Shows dispatch jobs on a board laid out by technician, with a details pane bound to
' EDBDetailsViewModel and a map driven through that view model. InitializeForm reads the user's
' saved screen from DispUser and loads that screen's options, techs, priorities and status codes;
' the first Activated event then calls LoadJobs, which fills objEDB.Jobs from the recordset
' returned by DispatchUtilities.SelectDispatches. Drags, status picks and duration edits on the
' board arrive as objEDB events, go through SaveChanges to the shared m_DispatchUpdate object, and
' are followed by a reload and, when the edited line is the one in the details pane, a reload of
' that pane. An ArrayRef is a position in objEDB.Jobs and goes stale at every LoadJobs, so
' handlers read what they need from it before reloading. Outgoing actions are raised through
' Handler.RaiseActivity; incoming ones come through the ActivityEvent subscription or
' HandleMessage.
Imports ADODB
Imports System.Globalization
Imports Infragistics.Win.UltraWinSchedule
Imports Infragistics.Shared
Imports Infragistics.Win.UltraWinDock
Imports SolveTia
Imports System.ComponentModel
Imports SolveTia.Models
Imports SolveTia.ViewModels
Imports SolveTia.EventRouting.Events
Imports System.Timers
Imports SolveTia.ESCBase.ESCBase

''' <summary>
''' State that spans calls lives in the fields below: the selected screen and its filter options
''' (set by LoadScreenNames, LoadScreenOptions and ShowOptions), the schedule window from LoadTechs,
''' and flags that decide when the board may reload.
''' </summary>
Public Class frmEDB
    Inherits ObnoFen.clsFormBase
    Const MAXCOL = 20
    ''' <summary>
    ''' Colors reported by the map through SetTechColor. After a LoadJobs that does not reinitialize
    ''' the map, each stored color is applied again to the fresh jobs. InitializeMap and
    ''' ClearTechColors empty the list.
    ''' </summary>
    Private m_techColors As New List(Of TechColorModel)

    ''' <summary>
    ''' Forwarded as the notes flag to DispatchUpdate.SaveChanges on every save made through
    ''' SaveChanges.
    ''' </summary>
    Private m_NotesDataChanged As Boolean = False
    Private m_dCurrentDate As Date = Now.Date                     ' We no longer keep the current date in the title bar
    Private m_LogonName As String = ""
    Private m_LogonDate As Date
    Private m_Prop As ESCProperties = Nothing
    Private m_Lic As LansaZo
    Private m_Active As Boolean = True
    ''' <summary>
    ''' True while InitializeForm fills tb, so tb_ToolClick and tb_ToolValueChanged ignore the tool
    ''' events raised by that setup, such as setting the filter combo's value to "Active".
    ''' </summary>
    Private m_Busy As Boolean = False
    Private m_PT As PeachtreeInt = Nothing
    Private m_QB As QBInterface = Nothing
    ''' <summary>
    ''' Created once in InitializeForm and reused by every SaveChanges call. Its events put
    ''' questions to the user through the handlers below, which answer through ByRef arguments.
    ''' </summary>
    Private WithEvents m_DispatchUpdate As DispatchUpdate
    ''' <summary>
    ''' Read from the Dispatcher column of the user's DispUser row and passed to DispatchUpdate on
    ''' each save.
    ''' </summary>
    Private m_szDispatcher As String
    ''' <summary>
    ''' Name of the board screen whose techs and filter options are loaded; ShutDown stores it in
    ''' the DispUser row and LoadScreenNames restores it.
    ''' </summary>
    Private m_szSelectedScreen As String
    Private m_szOldSelectedScreen As String
    ''' <summary>
    ''' Zone, priority and terms filters come from the selected screen's DispScrn row and are handed
    ''' to SelectDispatches on every LoadJobs.
    ''' </summary>
    Private m_szZoneBegin As String
    Private m_szZoneEnd As String
    Private m_szPriorityBegin As String
    Private m_szPriorityEnd As String
    ''' <summary>
    ''' Chooses the caption format for each job in LoadJobs; values 0 to 7 have a format and
    ''' anything else gives an empty caption.
    ''' </summary>
    Private m_iDispDisplay As Integer
    ''' <summary>
    ''' Passed to CanAddDispatchToList, which decides per row whether a job belongs on the board for
    ''' the displayed date.
    ''' </summary>
    Private m_iDateMode As Integer
    Private m_szDispTerms As String
    ''' <summary>
    ''' False until InitializeForm sets it, and cleared by ExtLoadDispatch so the next Activated
    ''' event does not reload over the dispatch just selected; Activated sets it back to True after
    ''' each check.
    ''' </summary>
    Private m_bLoadOnActivate As Boolean
    ''' <summary>
    ''' Schedule window read by LoadTechs from the screen setup and pushed onto objEDB at every
    ''' LoadJobs and in InitializeForm.
    ''' </summary>
    Private m_iSchedIncrement As Integer
    Private m_szSchedFrom As String
    Private m_szSchedTo As String
    Private m_iIncrementSize As Integer
    ''' <summary>
    ''' Board split and board style read from DispUser by LoadScreenNames and applied by
    ''' InitializeBoard; a saved split of zero or less is not applied.
    ''' </summary>
    Private m_iHorizontalSplit As Integer
    Private m_iBoardStyle As Integer
    ''' <summary>
    ''' Gate for RefreshBoard. MouseMoved clears it when the mouse moves over the board, and
    ''' m_TimerResetUpdateBoardFlag sets it again 5 seconds later; focus entering the board and the
    ''' REFRESH tool reopen it at once.
    ''' </summary>
    Private m_bToUpdateMobile As Boolean = True
    ''' <summary>
    ''' Set by the date editor handlers when the displayed date changes; objEDB_GotFocus performs
    ''' the reload and clears it.
    ''' </summary>
    Private m_bDisplayDateChanged As Boolean
    Private m_bIncomingMessage As Boolean
    Private m_bIncomingDispatch As Boolean
    ''' <summary>
    ''' Search cursor: the index of the last hit in objEDB.Jobs and the text it was found for, so a
    ''' repeated search continues after the last hit.
    ''' </summary>
    Private m_PrevSearchIndex As Integer
    Private m_PrevSearch As String
    Private m_dPromDate As Date = Nothing
    Public DetailsViewModel As EDBDetailsViewModel
    ''' <summary>
    ''' Replaced by a new instance on every LoadTechs call that has a board name.
    ''' </summary>
    Private CurrentDispatchBoardSetupObject As DispatchBoardSetup = New DispatchBoardSetup
    ''' <summary>
    ''' Stays Nothing until LoadTechs first loads a screen setup; InitializeMap does nothing while
    ''' it is Nothing.
    ''' </summary>
    Private MapTechs As List(Of String) = Nothing
    ''' <summary>
    ''' Checked by AutoRefreshBoard before it calls RefreshBoard; RefreshBoard sets it to True on
    ''' every call.
    ''' </summary>
    Private m_AllowAutoRefresh As Boolean = True
    Private m_HasFocus As Boolean = False

    ''' <summary>
    ''' Pairs with the AddHandler in frmEDB_Load; without this removal Handler would keep delivering
    ''' ActivityEvent to the closed form.
    ''' </summary>
    Private Sub frmEDB_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        RemoveHandler Handler.ActivityEvent, AddressOf Events_ActivityEvent
    End Sub

    Private Sub frmEDB_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        AddHandler Handler.ActivityEvent, AddressOf Events_ActivityEvent
    End Sub

    ''' <summary>
    ''' Brings the dispatch named in a board or board-select activity onto the board, except when
    ''' the details pane has unsaved edits, when that dispatch is already the one in the pane, or
    ''' when the board is in month style.
    ''' </summary>
    Private Sub Events_ActivityEvent(sender As Object, e As ReportViewActivityModel)

        Select Case e.ActivityID

            Case ReportViewActivityModel.ActivityIDEnum.DispatchBoard, ReportViewActivityModel.ActivityIDEnum.DispatchBoardSelect

                If DetailsViewModel.Modified Then Return

                ' The activity carries the dispatch number as its Dispatch parameter.
                Dim szDispatch = e.Value(ReportViewActivityFieldModel.ParamEnum.Dispatch)

                If DetailsViewModel.CurrentDispatch IsNot Nothing AndAlso DetailsViewModel.CurrentDispatch.DispatchNo.Equals(szDispatch) Then
                    Return
                End If

                If objEDB.BoardStyle <> DispatchBoards.eSchType.eTypeMonth Then
                    ExtLoadDispatch(szDispatch)
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Entry point for activities delivered straight to this form. DispatchBoardLoad always selects
    ''' the dispatch, with ExtLoadDispatch leaving month style first, while DispatchRefresh reloads
    ''' the details pane only when it already shows that dispatch. Unlike Events_ActivityEvent, no
    ''' check for unsaved details is made here.
    ''' </summary>
    Public Sub HandleMessage(e As ReportViewActivityModel)
        Select Case e.ActivityID
            Case ReportViewActivityModel.ActivityIDEnum.DispatchBoardLoad
                Dim szDispatch As String = e.Value(ReportViewActivityFieldModel.ParamEnum.Dispatch)
                Me.ExtLoadDispatch(szDispatch)
            Case ReportViewActivityModel.ActivityIDEnum.DispatchRefresh
                Dim szDispatch As String = e.Value(ReportViewActivityFieldModel.ParamEnum.Dispatch)
                Me.ExtRefreshDispatchEdit(szDispatch)
        End Select
    End Sub

    Public Property IsActiveForm() As Boolean
        Get
            Return m_Active
        End Get
        Set(Val As Boolean)
            m_Active = Val
        End Set
    End Property

    Public Property LicenseObject() As LansaZo
        Get
            Return m_Lic
        End Get
        Set(ByVal Value As LansaZo)
            Me.m_Lic = Value
        End Set
    End Property

    Public Property LogonName() As String
        Get
            Return m_LogonName
        End Get
        Set(Val As String)
            m_LogonName = Val
        End Set
    End Property

    Public Property LogonDate() As Date
        Get
            Return m_LogonDate
        End Get
        Set(Val As Date)
            m_LogonDate = Val
        End Set
    End Property

    ''' <summary>
    ''' m_Prop must be set before InitializeForm or any database method runs, because the queries in
    ''' this form take their connection from m_Prop.ConnectionObject.
    ''' </summary>
    Public Sub SetProperties(ByRef prop As ESCProperties)
        m_Prop = prop
    End Sub

    Public Sub SetPeachtreeObject(ByRef PTObject As PeachtreeInt)
        m_PT = PTObject
    End Sub

    Public Sub SetQuickbooksObject(ByRef QBObject As QBInterface)
        m_QB = QBObject
    End Sub


    ''' <summary>
    ''' Builds the details view model before the board is initialized and binds it to EDBDetails
    ''' through a ValvaRio.WindowsDispatcher wrapper. Map support in the pane follows the user's
    ''' "Enable Maps" privilege, checked once here.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Outside legacy mode the QUALIFICATION tool is removed from tb.
        If SolveTia.ESCBase.ESCBase.Properties.LegacyMode = False Then
            tb.Tools.Remove(tb.Tools("QUALIFICATION"))
        End If

        DetailsViewModel = New EDBDetailsViewModel()
        Dim PageDispatcher = New ValvaRio.WindowsDispatcher(EDBDetails)
        DetailsViewModel.Dispatcher = PageDispatcher
        DetailsViewModel.EnableMaps = modSecurity.CheckPrivilege(SQLControllers.SQLControllerBase.Conn, SolveTia.ESCBase.ESCBase.LogonName, "Enable Maps", True)

        ' EDBDetails binds to the same instance this form reads and writes, so Modified,
        ' CurrentDispatch and CurrentDispatchTask reflect what the user sees in the pane.
        EDBDetails.ViewModel = Me.DetailsViewModel

        ' Add any initialization after the InitializeComponent() call.
        Me.Activities.InitializeToolbar()

        Me.CurrentDate.ButtonsRight.Add(New Infragistics.Win.UltraWinEditors.SpinEditorButton)

        ' The board starts in dispatch style here; InitializeBoard later applies the style saved
        ' for the user.
        With objEDB
            'All handling of double clicks is done in the double click subroutine
            .DoubleClickBehavior = DispatchBoards.eDoubleClickBehavior.eRecall
            .CurrentDate = m_dCurrentDate
            .Initialize()

            'Default to dispatch screen
            .SetBoardStyle(DispatchBoards.eSchType.eTypeDispath)
        End With
    End Sub

    ''' <summary>
    ''' Runs the action for a tool key. Any exception thrown inside an action is caught here and
    ''' shown in one critical message box, so it does not reach the tb event that called this
    ''' method.
    ''' </summary>
    Public Sub ToolbarCommand(ByVal Tool As String)

        Dim Key As String

        Key = ""

        Try
            Select Case Tool
                ' File Menu
                Case ("Add")
                    Dim eventArgs As New ReportViewActivityModel()
                    eventArgs.ActivityID = ReportViewActivityModel.ActivityIDEnum.DispatchBoardAdd

                    Handler.RaiseActivity(eventArgs)
                ' Each style switch reloads jobs without reinitializing the map (HandleMap False),
                ' so the stored tech colors are applied again instead.
                Case ("DISPATCHBOARD")
                    SetBoardStyle(DispatchBoards.eSchType.eTypeDispath)
                    LoadJobs(False)
                Case ("WEEK")
                    SetBoardStyle(DispatchBoards.eSchType.eTypeGhant)
                    LoadJobs(False)
                    ' Scrolls to the current date only while the right pane is at the top, so a
                    ' scroll position the user already chose in week view is kept.
                    If objEDB.VerticalScrollPositionRight = 0 Then
                        objEDB.ScrollToCurrentDate()
                    End If
                Case ("MONTH")
                    SetBoardStyle(DispatchBoards.eSchType.eTypeMonth)
                    LoadJobs(False)
                Case ("REFRESH")
                    ' Opening the mobile gate first keeps RefreshBoard from returning early after
                    ' recent mouse movement over the board.
                    m_bToUpdateMobile = True
                    RefreshBoard(True)
                Case ("OPTIONS")
                    ShowOptions()
                Case ("PRINT")
                    ' Unsaved pane edits are written before printing, so the printed form shows
                    ' the saved state.
                    If DetailsViewModel.CurrentDispatchTask IsNot Nothing Then
                        If DetailsViewModel.Modified Then WriteEDBData(DetailsViewModel.CurrentDispatchTask)
                        PrintDispatch(DetailsViewModel.CurrentDispatchTask.Dispatch)
                    End If
                Case ("EMAIL")
                    SendDispatchAsEmail()
                Case ("QUALIFICATION")
                    Qualification()
                Case ("CUSTOMER")
                    RecallCustomer()
                Case ("EXIT")
                    Me.Close()
                Case ("HELP")
                    modShowHelp.ShowHelp("Electronic Dispatch Board")
                Case "MAGNIFY"
                    ' The search text comes from the SEARCHTEXT tool; repeated clicks with the
                    ' same text step to the next match.
                    Dim searchTool As Infragistics.Win.UltraWinToolbars.TextBoxTool = tb.Tools("SEARCHTEXT")
                    Me.Search(searchTool.Text)
                Case ("Configure Activities Toolbar")
                    Me.Activities.Configure()
            End Select
        Catch ex As Exception
            modUtilsBase.ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try

    End Sub

    ''' <summary>
    ''' Loads the "Dispatch" form layout, then the dispatch with its location, billing location,
    ''' agreement subtasks, history and tools, plus the equipment for its customer and location, and
    ''' hands all of it to PrintDispatchForm with the company header taken from m_Prop. An empty
    ''' dispatch number does nothing. If the layout fails to load, its error is shown and nothing is
    ''' printed.
    ''' </summary>
    Private Sub PrintDispatch(ByVal szDispatch As String)
        'Print the selected dispatch
        If Len(szDispatch) > 0 Then

            If Len(szDispatch) > 0 Then
                Dim objForm As New DesignForm
                With objForm
                    .SetConnection(m_Prop.ConnectionObject)
                    .WorkingFolder = modUtilsBase.ApplicationDataPath
                    .FormName = "Dispatch"
                    If Not .Load Then
                        modUtilsBase.ShowMessageBox(.ErrorDescription, MsgBoxStyle.Critical, "Error loading Dispatch Form")
                        Exit Sub
                    End If
                End With

                Dim objDispatch As New DispatchRecord
                With objDispatch
                    .SetProperties(m_Prop)
                    .SetConnection(m_Prop.ConnectionObject)
                    If .Load(szDispatch) Then
                        .FillLocation()
                        .FillBillLocation()
                        .FillAgreementSubtasks()
                        .FillHistory(8)
                        .FillTools()
                    End If
                End With

                Dim objEquip As New Equipment
                With objEquip
                    .SetProperties(m_Prop)
                    .Load(objDispatch.Customer, objDispatch.Location)
                    .LoadAttached(szDispatch, "")
                End With

                ' The printer dialog opens with the locally configured dispatch printer
                ' preselected; one copy is printed and no PDF file name is set.
                Dim objPrint As New PrintDispatchForm
                With objPrint
                    .FormObject = objForm
                    .Dispatch = objDispatch
                    .Equipment = objEquip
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
                    .ShowPrinterSelectDialog = True
                    .DeviceName = LocalProperties.DispatchPrinter

                    Dim b As Boolean

                    ' The customer balance is queried only when the layout shows balances; the
                    ' Receivables object is set up with the same connection, properties and
                    ' accounting objects as this form and is disposed afterwards.
                    If .BalancesVisible Then
                        Dim objRec As New Receivables
                        With objRec
                            .SetConnection(m_Prop.ConnectionObject)
                            .SetProperties(m_Prop)
                            .SetPeachtreeObject(m_PT)
                            .SetQuickBooksObject(m_QB)
                            .LogonDate = LogonDate
                        End With

                        Dim r1, r2, r3, r4 As Double
                        Dim b1 As Double
                        Dim i1 As Double

                        r1 = objRec.RecCustomerBalance(objDispatch.Customer, 0,
                            b1, r2, r3, r4, 0, i1, True)

                        .SetBalances(r1, r2, r3, r4)

                        objRec.Dispose()
                    End If

                    b = .PrintForm()

                    ' PrintForm reports failure through its return value and ErrorDescription
                    ' rather than by throwing.
                    If Not b Then
                        modUtilsBase.ShowMessageBox(.ErrorDescription, MsgBoxStyle.Critical, "Error printing dispatch")
                    End If
                End With

                ' Focus goes back to the board after the printer dialog has closed.
                Me.Focus()
                objEDB.Focus()
            Else
                Me.Focus()
                objEDB.Focus()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Opens the board's current job elsewhere by raising DispatchBoardView with its dispatch
    ''' number. When the board has no current record (-1), DispatchBoardAdd is raised instead, so a
    ''' double click with no selection starts a new dispatch.
    ''' </summary>
    Public Sub RecallDispatch()

        'Recall the selected dispatch into dispatch entry screen
        Dim n As Integer
        Dim szDispatch As String

        n = objEDB.Jobs.CurrentRecord
        If n <> -1 Then
            szDispatch = objEDB.Jobs.Name(n)
            'If this dispatch is currently loaded into the other screen then have to update it first
            If DetailsViewModel.Modified AndAlso DetailsViewModel.CurrentDispatchTask.Dispatch = szDispatch Then
                WriteEDBData(DetailsViewModel.CurrentDispatchTask)
            End If

            ' A current record with an empty name raises nothing.
            If Not String.IsNullOrEmpty(szDispatch) Then
                Dim eventArgs As New ReportViewActivityModel()
                eventArgs.ActivityID = ReportViewActivityModel.ActivityIDEnum.DispatchBoardView

                Dim l As New ReportViewActivityFieldsModel
                l.Fields.Add(New ReportViewActivityFieldModel With {.Value = szDispatch, .ParamType = ReportViewActivityFieldModel.ParamEnum.Dispatch})
                eventArgs.LaunchValues.Add(l)

                Handler.RaiseActivity(eventArgs)
            End If
        Else
            Dim eventArgs As New ReportViewActivityModel()
            eventArgs.ActivityID = ReportViewActivityModel.ActivityIDEnum.DispatchBoardAdd

            Handler.RaiseActivity(eventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Saves pending pane edits, then raises a Customer activity carrying the customer and location
    ''' numbers of the pane's dispatch. An empty customer number shows a message instead.
    ''' </summary>
    Public Sub RecallCustomer()
        'Recall the selected dispatch into dispatch entry screen
        If DetailsViewModel.Modified Then WriteEDBData(DetailsViewModel.CurrentDispatchTask)
        If Not String.IsNullOrEmpty(DetailsViewModel.CurrentDispatch.CustNo) Then
            Dim eventArgs As New ReportViewActivityModel()
            eventArgs.ActivityID = ReportViewActivityModel.ActivityIDEnum.Customer

            Dim l As New ReportViewActivityFieldsModel
            l.Fields.Add(New ReportViewActivityFieldModel With {.Value = DetailsViewModel.CurrentDispatch.CustNo,
                .ParamType = ReportViewActivityFieldModel.ParamEnum.Cust})
            l.Fields.Add(New ReportViewActivityFieldModel With {.Value = DetailsViewModel.CurrentDispatch.LocNo,
                .ParamType = ReportViewActivityFieldModel.ParamEnum.Loc})
            eventArgs.LaunchValues.Add(l)

            Handler.RaiseActivity(eventArgs)
        Else
            modUtilsBase.ShowMessageBox("There is no customer selected.", MsgBoxStyle.Information, "OK")
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as RecallCustomer for the Qualify activity. Both the dispatch number and the
    ''' customer number must be present; if either is empty nothing is raised and no message is
    ''' shown.
    ''' </summary>
    Public Sub Qualification()

        'Recall the selected dispatch into dispatch entry screen
        If DetailsViewModel.Modified Then WriteEDBData(DetailsViewModel.CurrentDispatchTask)
        If Not String.IsNullOrEmpty(DetailsViewModel.CurrentDispatch.DispatchNo) And
          Not String.IsNullOrEmpty(DetailsViewModel.CurrentDispatch.CustNo) Then
            Dim eventArgs As New ReportViewActivityModel()
            eventArgs.ActivityID = ReportViewActivityModel.ActivityIDEnum.Qualify

            Dim l As New ReportViewActivityFieldsModel
            l.Fields.Add(New ReportViewActivityFieldModel With {.Value = DetailsViewModel.CurrentDispatch.CustNo,
                .ParamType = ReportViewActivityFieldModel.ParamEnum.Cust})
            l.Fields.Add(New ReportViewActivityFieldModel With {.Value = DetailsViewModel.CurrentDispatch.LocNo,
                .ParamType = ReportViewActivityFieldModel.ParamEnum.Loc})
            eventArgs.LaunchValues.Add(l)

            Handler.RaiseActivity(eventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Entry for timed refreshes; skipped while m_AllowAutoRefresh is False.
    ''' </summary>
    Public Sub AutoRefreshBoard(HandleMobileEvents As Boolean)
        If Me.m_AllowAutoRefresh Then
            Me.RefreshBoard(HandleMobileEvents)
        End If
    End Sub

    ''' <summary>
    ''' Reloads techs and jobs for the selected screen only when a reload will not disturb the user:
    ''' the mobile gate must be open, splitEDBVert must be this form's active control, and the
    ''' application's active window must be none, frmMapPoint, or frmMDI with this form as its
    ''' active MDI child. In every other case it returns without reloading.
    ''' </summary>
    Public Sub RefreshBoard(HandleMobile As Boolean)
        ' Set before the checks, so even a refresh that returns early re-enables AutoRefreshBoard.
        m_AllowAutoRefresh = True

        If m_bToUpdateMobile = False Then Return
        If Me.ActiveControl IsNot Me.splitEDBVert Then Return
        Dim activeForm As System.Windows.Forms.Form = System.Windows.Forms.Form.ActiveForm
        If activeForm IsNot Nothing Then
            If activeForm.Name <> "frmMDI" And activeForm.Name <> "frmMapPoint" Then Return
            If activeForm.Name = "frmMDI" AndAlso Not activeForm.ActiveMdiChild Is Me Then Return
        End If
        ' Resets the search cursor because the reload changes the job indexes it points at.
        Me.m_PrevSearchIndex = -1
        ' LoadTechs takes the board ByRef, so a local copy is passed in and then assigned back to
        ' objEDB.
        Dim objTemp As DispatchBoards = Me.objEDB
        Me.LoadTechs(objTemp, m_szSelectedScreen)
        Me.objEDB = objTemp
        Me.LoadJobs(HandleMobile)
    End Sub

    ''' <summary>
    ''' Every activation re-checks the "Electronic Dispatch Board" privilege and closes the form
    ''' when it is denied. It then reloads jobs with the map, except while the details pane has
    ''' unsaved edits or while m_bLoadOnActivate is False, which is the case before InitializeForm
    ''' has run and right after ExtLoadDispatch.
    ''' </summary>
    Private Sub frmEDB_Activated(sender As System.Object, e As System.EventArgs) Handles Me.Activated
        If Not modSecurity.CheckPrivilege(m_Prop.ConnectionObject, m_LogonName, "Electronic Dispatch Board", False) Then
            Me.Close()
            Exit Sub
        End If

        If Not Me.SelectedDispatchModified And m_bLoadOnActivate Then
            Debug.Print("frmEDB_Activated")
            LoadJobs(True)
        End If

        m_bLoadOnActivate = True
    End Sub

    ''' <summary>
    ''' Returns False when there is no details view model, so it can be checked from event handlers
    ''' that may fire before the constructor has finished.
    ''' </summary>
    Private ReadOnly Property SelectedDispatchModified() As Boolean
        Get
            Dim bReturn As Boolean = False
            If Not DetailsViewModel Is Nothing Then
                bReturn = DetailsViewModel.Modified
            End If
            Return bReturn
        End Get
    End Property

    ''' <summary>
    ''' The board's status list popup is hidden whenever the form loses activation.
    ''' </summary>
    Private Sub frmEDB_Deactivate(sender As System.Object, e As System.EventArgs) Handles Me.Deactivate
        If Me.objEDB Is Nothing = False Then
            Me.objEDB.HideStatusListPopup()
        End If
    End Sub

    ''' <summary>
    ''' Saves the selected screen, the board split, the map split and the board style into the
    ''' user's DispUser row, creating the row when it is missing, then disposes objEDB and sets it
    ''' to Nothing. LoadScreenNames reads these same columns back. Any exception ends the method
    ''' silently, and one raised during the save also skips the disposal. After shutdown LoadJobs
    ''' returns at once because objEDB is Nothing.
    ''' </summary>
    Public Sub ShutDown()
        'Save the screen settings

        Try

            With New SolveTia.Recordset
                .Open("SELECT * FROM DispUser WHERE [User] = '" & SQLStr(Me.LogonName) & "'", m_Prop.ConnectionObject, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1)

                If .EOF Then
                    'If no settings record then create one
                    .AddNew()
                    .Fields("User").Value = Me.LogonName
                Else
                    'Edit the existing user record
                    .Edit()
                End If

                'Save dispatcher record

                .Fields("Screen").Value = m_szSelectedScreen

                'Save splitter positions
                .Fields("PosBoardSplit").Value = Me.objEDB.HorizontalSplit
                .Fields("PosMapSplit").Value = Me.splitEDBVert.SplitterDistance
                .Fields("BoardStyle").Value = Me.objEDB.BoardStyle

                .Update()
                .Close()
            End With

            m_szOldSelectedScreen = m_szSelectedScreen
            objEDB.Dispose()
            objEDB = Nothing
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Must run after SetProperties and the logon properties are set. Order matters:
    ''' LoadScreenNames chooses the screen and loads its options, LoadTechs reads the schedule
    ''' window for the screen now shown in EDBSCREENS, then priorities and status codes fill the
    ''' board's lists before InitializeBoard applies the saved style. No jobs are loaded here; the
    ''' first Activated event loads them because m_bLoadOnActivate is set to True below.
    ''' </summary>
    Public Sub InitializeForm()

        m_Busy = True

        ' Set splitter width (coded has squishy sizing behavior)
        splitEDBVert.SplitterWidth = 8

        ' Add static valuelists
        With CType(tb.Tools("EDBFILTERMODE"), Infragistics.Win.UltraWinToolbars.ComboBoxTool)
            ' "Active" and "History" are the exact strings FilterMode returns and LoadJobs and the
            ' modify handlers compare against.
            .ValueList.ValueListItems.Add("Active")
            .ValueList.ValueListItems.Add("History")
            .Value = "Active"
        End With

        'Initialize the Dispatch Board control
        objEDB.SetInitialized()
        ' The displayed date starts at the logon date, not at today's date.
        CurrentDate.Value = m_LogonDate
        m_DispatchUpdate = New DispatchUpdate

        LoadScreenNames()

        ' EDBScreen reads the combo value that LoadScreenNames has just set.
        LoadTechs(objEDB, EDBScreen())
        LoadPriorities()
        FillStatusCodes()

        'Initialize the board
        InitializeBoard()

        m_bLoadOnActivate = True

        'Initialize the dispatch board
        With objEDB
            .ScheduleIncrement = m_iSchedIncrement
            .ScheduleFromTime = m_szSchedFrom
            .ScheduleToTime = m_szSchedTo
            .IncrementSize = m_iIncrementSize
            ' The schedule window from LoadTechs must reach the board before the first redraw, or
            ' the time scale would be drawn with the defaults set in the constructor.
            .RedrawBoard()
            .RefreshBoards()
        End With

        m_Busy = False

    End Sub

    ''' <summary>
    ''' Answers DispatchUpdate's question through the ByRef flag, with No as the default button. The
    ''' trim keeps the wording clean: OldStatus "open" gives "Set all OPEN Techs", while an empty
    ''' OldStatus gives "Set all Techs".
    ''' </summary>
    Private Sub objDispatchUpdate_ChangeAllWithStatus(ByVal DispatchNo As String, ByVal OldStatus As String, ByVal NewStatus As String, ByRef Change As Boolean) Handles m_DispatchUpdate.ChangeAllWithStatus
        If modUtilsBase.ShowMessageBox("Do You Wish to Set all" & RTrim(" " & UCase(OldStatus)) & " Techs on Dispatch to " & UCase(NewStatus) & "?",
            MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Status Change") = MsgBoxResult.Yes Then
            Change = True
        Else
            Change = False
        End If
    End Sub

    ''' <summary>
    ''' Answers through the ByRef flag whether every tech on the dispatch should be completed; No is
    ''' the default button.
    ''' </summary>
    Private Sub objDispatchUpdate_CompleteAllTechsOnDispatch(ByVal DispatchNo As String, ByRef Complete As Boolean) Handles m_DispatchUpdate.CompleteAllTechsOnDispatch
        If modUtilsBase.ShowMessageBox("Do you wish to complete all techs on the dispatch?",
            MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Complete all techs") = MsgBoxResult.Yes Then
            Complete = True
        Else
            Complete = False
        End If
    End Sub

    ''' <summary>
    ''' Supplies an invoice number through the ByRef argument. For a dispatch whose type loads and
    ''' is not billable it returns without prompting and leaves InvoiceNum as it was passed in.
    ''' Otherwise it keeps prompting until the entry is empty or is not already used by a different
    ''' dispatch in Sales or in Dispatch. A type that fails to load is treated as billable.
    ''' </summary>
    Private Sub objDispatchUpdate_InvoiceNumber(ByRef InvoiceNum As String) Handles m_DispatchUpdate.InvoiceNumber

        Dim bBadInvoiceNumber As Boolean
        Dim brsInvoice As SolveTia.Recordset = New SolveTia.Recordset
        Dim DispatchModel = SQLControllers.DispatchController.Load(m_DispatchUpdate.DispatchNumber)

        Dim objDispTypes As DispatchType = New DispatchType
        objDispTypes.SetConnection(m_Prop.ConnectionObject)
        If objDispTypes.Load(DispatchModel.DispatchTypeCode) Then
            If Not objDispTypes.Billable Then
                Exit Sub
            End If
        End If

        Do
            bBadInvoiceNumber = False

            Dim objInput As IInputForm = New InputForm
            objInput.Setup("Invoice Number", "")
            objInput.Show()
            InvoiceNum = objInput.Text
            ' Numeric entries are zero-padded to ten digits, so "1234" becomes "0000001234" and
            ' matches the stored invoice format; text that is not numeric is kept as typed.
            If Len(InvoiceNum) > 0 And IsNumeric(InvoiceNum) Then
                InvoiceNum = Format(Val(InvoiceNum), "0000000000")
            End If

            ' An empty entry skips both checks and ends the loop with an empty number.
            If Len(InvoiceNum) > 0 Then
                With brsInvoice
                    .Open("SELECT Invoice, Dispatch FROM Sales WHERE Invoice = '" & SQLStr(InvoiceNum) & "'", m_Prop.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
                    If .EOF = False Then
                        ' An invoice already tied to the dispatch shown in the details pane is
                        ' accepted, so its own number can be entered again.
                        If .Fields("Dispatch").Value <> DetailsViewModel.CurrentDispatch.DispatchNo Then
                            'If this invoice is used for another dispatch complain
                            bBadInvoiceNumber = True
                            modUtilsBase.ShowMessageBox("That invoice number has already been used in sales.  Please select another invoice number.", MsgBoxStyle.Critical, "Error")
                        End If
                    End If
                    .Close()

                    ' The Dispatch table is only checked once the number has passed the Sales
                    ' check.
                    If bBadInvoiceNumber = False Then
                        'Check all dispatches
                        .Open("SELECT Invoice, Dispatch FROM Dispatch WHERE Invoice = '" & SQLStr(InvoiceNum) & "'", m_Prop.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
                        If .EOF = False Then
                            If .Fields("Dispatch").Value <> DetailsViewModel.CurrentDispatch.DispatchNo Then
                                'If this invoice is used for another dispatch complain
                                bBadInvoiceNumber = True
                                modUtilsBase.ShowMessageBox("That invoice number has already been used in another dispatch.  Please select another invoice number.", MsgBoxStyle.Critical, "Error")
                            End If
                        End If
                        .Close()
                    End If
                End With
            End If
        Loop While bBadInvoiceNumber
    End Sub

    ''' <summary>
    ''' Cancel is the default button and sets Update to False; OK allows the change to a dispatch
    ''' already sent to a mobile device.
    ''' </summary>
    Private Sub objDispatchUpdate_UpdateDispOnMobile(ByVal DispatchNo As String, ByRef Update As Boolean) Handles m_DispatchUpdate.UpdateDispOnMobile
        If modUtilsBase.ShowMessageBox("The dispatch you are modifying has already been downloaded to a mobile device." & vbCrLf & vbCrLf & "Are you sure you wish to modify it?",
            MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Dispatch downloaded") = MsgBoxResult.Cancel Then
            Update = False
        Else
            Update = True
        End If
    End Sub

    ''' <summary>
    ''' The board's balloon, save and active-form queries below are each answered with True.
    ''' </summary>
    Private Sub objEDB_CheckDisallowBalloonDisplay(ByRef RetVal As Boolean) Handles objEDB.CheckDisallowBalloonDisplay
        RetVal = True
    End Sub

    Private Sub objEDB_CheckToSave(ByRef RetVal As Boolean) Handles objEDB.CheckToSave
        RetVal = True
    End Sub

    Private Sub objEDB_DoubleClicked() Handles objEDB.DoubleClicked
        Me.RecallDispatch()
    End Sub

    ''' <summary>
    ''' Entering the board reopens the mobile gate and moves focus onto objEDB itself when another
    ''' control is still the form's active control.
    ''' </summary>
    Private Sub objEDB_Enter(sender As Object, e As System.EventArgs) Handles objEDB.Enter
        m_HasFocus = True
        m_bToUpdateMobile = True

        If Me.ActiveControl IsNot objEDB Then
            objEDB.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Deferred reload point for date changes: the date editor handlers only set
    ''' m_bDisplayDateChanged and move focus here. The reload with map runs unless the details pane
    ''' has unsaved edits; the flag is cleared either way, so a date change made while edits were
    ''' pending is not reloaded later.
    ''' </summary>
    Private Sub objEDB_GotFocus() Handles objEDB.GotFocus
        m_bToUpdateMobile = True

        If SelectedDispatchModified Then
            Debug.Print("objEDB_GotFocus")
        ElseIf Me.m_bDisplayDateChanged Then
            Me.LoadJobs(True)
            If Me.objEDB.BoardStyle = DispatchBoards.eSchType.eTypeGhant Then Me.objEDB.ScrollToCurrentDate()
        End If

        objEDB.SetFocus()
        m_bDisplayDateChanged = False
    End Sub

    Private Sub objEDB_IsActiveForm(ByRef RetVal As Boolean) Handles objEDB.IsActiveForm
        RetVal = True
    End Sub

    Private Sub objEDB_Leave(sender As Object, e As System.EventArgs) Handles objEDB.Leave
        m_HasFocus = False
    End Sub

    ''' <summary>
    ''' Finds the job with the given id and line and fills the details pane from it; when no job
    ''' matches, nothing happens. objEDB.Jobs(i) yields the job id at index i.
    ''' </summary>
    Private Sub objEDB_LoadDispatch(ByVal JobId As Integer, ByVal LineId As Integer) Handles objEDB.LoadDispatch
        Dim i As Integer

        For i = 0 To objEDB.Jobs.Count() - 1
            With objEDB.Jobs
                If objEDB.Jobs(i) = JobId And .LineID(i) = LineId Then
                    Me.FillFields(i)
                    Exit For
                End If
            End With
        Next i
    End Sub

    Private Sub objEDB_LostFocus(sender As Object, e As System.EventArgs) Handles objEDB.LostFocus
    End Sub

    ''' <summary>
    ''' History rows are read-only here. The new duration is saved with the job's current tech and
    ''' status, then jobs reload with the map.
    ''' </summary>
    Private Sub objEDB_ModifyDuration(ByVal ArrayRef As Integer, ByVal Duration As Integer) Handles objEDB.ModifyDuration
        If FilterMode() = "History" Then
            modUtilsBase.ShowMessageBox("History can't be modified from the dispatch board.  You may recall the dispatch to make changes.",
                                        MsgBoxStyle.Information, "OK")
            Exit Sub
        End If
        SaveChanges(ArrayRef, objEDB.Jobs.TechID(ArrayRef), objEDB.Jobs.StatusID(ArrayRef), Duration)
        LoadJobs(True)
    End Sub

    ''' <summary>
    ''' Saves the new status, reloads without the map, and reports through RetVal the new index of
    ''' the edited line so the board can reselect it, or -1 when it is no longer shown. In History
    ''' mode RetVal is left as the caller passed it.
    ''' </summary>
    Private Sub objEDB_ModifyStatus(ByVal ArrayRef As Integer, ByVal StatusID As Integer, ByRef RetVal As Integer) Handles objEDB.ModifyStatus
        If FilterMode() = "History" Then
            modUtilsBase.ShowMessageBox("History can't be modified from the dispatch board.  You may recall the dispatch to make changes.",
                                        MsgBoxStyle.Information, "OK")
            Exit Sub
        End If
        Dim szDispatch As String = objEDB.Jobs.Name(ArrayRef)
        Dim szLineID As String = Format(objEDB.Jobs.LineID(ArrayRef), "000")
        ' SaveChanges can return a different line id than the one saved, so the search after the
        ' reload uses the returned id.
        Dim szNewLineID As String = SaveChanges(ArrayRef, objEDB.Jobs.TechID(ArrayRef), StatusID, objEDB.Jobs.Duration(ArrayRef))

        'Reload and get the ordinal
        LoadJobs(False)

        RetVal = -1
        Dim i As Integer

        For i = 0 To objEDB.Jobs.Count() - 1
            ' Val turns "007" back into 7 for the numeric compare; an empty id from a failed save
            ' gives 0.
            If objEDB.Jobs.Name(i) = szDispatch And objEDB.Jobs.LineID(i) = Val(szNewLineID) Then
                RetVal = i
                Exit For
            End If
        Next

        'If we just modified the selected dispatch then reload selected
        If Not DetailsViewModel.CurrentDispatchTask Is Nothing Then
            If szDispatch = DetailsViewModel.CurrentDispatchTask.Dispatch And szLineID = DetailsViewModel.CurrentDispatchTask.EntryID Then
                DetailsViewModel.CurrentDispatchTask.EntryID = szNewLineID
                Me.UpdateFields()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the filter combo's value, "Active" or "History", or an empty string when nothing is
    ''' selected.
    ''' </summary>
    Private Function FilterMode() As String

        Dim modes As Infragistics.Win.UltraWinToolbars.ComboBoxTool

        modes = tb.Tools("EDBFILTERMODE")
        If modes.Value IsNot Nothing Then Return modes.Value.ToString
        Return ""
    End Function

    ''' <summary>
    ''' Returns the screen combo's value, or an empty string when nothing is selected, which makes
    ''' LoadTechs return without changes.
    ''' </summary>
    Private Function EDBScreen() As String
        Dim screens As Infragistics.Win.UltraWinToolbars.ComboBoxTool
        screens = tb.Tools("EDBSCREENS")
        If screens.Value IsNot Nothing Then Return screens.Value.ToString
        Return ""
    End Function

    ''' <summary>
    ''' Handles a job dragged to another tech and start time. AutoChangeStatus may change the status
    ''' when the move is between assigned and unassigned techs. The new date is saved only when the
    ''' resulting status is of the inactive or off-job class; for other statuses only the tech
    ''' changes and NewDate is not used.
    ''' </summary>
    Private Sub objEDB_ModifyTechAndStartDate(ByVal ArrayRef As Integer, ByVal TechID As String, ByVal NewDate As Date) Handles objEDB.ModifyTechAndStartDate
        If FilterMode() = "History" Then
            modUtilsBase.ShowMessageBox("History can't be modified from the dispatch board.  You may recall the dispatch to make changes.", MsgBoxStyle.Information, "OK")

            Exit Sub
        End If

        Dim szDispatch As String = objEDB.Jobs.Name(ArrayRef)
        Dim szLineID As String = Format(objEDB.Jobs.LineID(ArrayRef), "000")
        Dim szNewLineID As String
        Dim eStatusID As Integer = objEDB.Jobs.StatusID(ArrayRef)
        ' A status id the board does not know ends the move without a message.
        If Not objEDB.Status.SelectByID(eStatusID) Then
            Exit Sub
        End If
        eStatusID = AutoChangeStatus(objEDB.Jobs.TechID(ArrayRef), TechID, eStatusID)
        ' objEDB.Status is a shared cursor: AutoChangeStatus leaves it on the status it returns,
        ' so this class test applies to the status after the automatic change, not the original
        ' one.
        Dim bInactivationStatus As Boolean = objEDB.Status.StatusClass = ESCDispatchBoard.IStatus.eStatusClass.eInactive Or objEDB.Status.StatusClass = ESCDispatchBoard.IStatus.eStatusClass.eOffJob
        If bInactivationStatus Then
            szNewLineID = SaveChanges(ArrayRef, TechID, eStatusID, objEDB.Jobs.Duration(ArrayRef), NewDate)
        Else
            szNewLineID = Me.SaveChanges(ArrayRef, TechID, eStatusID, objEDB.Jobs.Duration(ArrayRef))
        End If


        'Reload and get the ordinal
        LoadJobs(True)

        'If we just modified the selected dispatch then reload selected
        If Not DetailsViewModel.CurrentDispatchTask Is Nothing Then
            If szDispatch = DetailsViewModel.CurrentDispatchTask.Dispatch And szLineID = DetailsViewModel.CurrentDispatchTask.EntryID Then
                DetailsViewModel.CurrentDispatchTask.EntryID = szNewLineID
                UpdateFields()
            End If
        End If
    End Sub

    ''' <summary>
    ''' No SynchronizingObject is set, so Elapsed is raised on a thread-pool thread; its handler
    ''' only sets m_bToUpdateMobile.
    ''' </summary>
    Private WithEvents m_TimerResetUpdateBoardFlag As New System.Timers.Timer

    ''' <summary>
    ''' A move more than 5 pixels from the last recorded point, on either axis, closes the mobile
    ''' gate, starts the 5-second timer and records the new point. With the last point at (100,100),
    ''' a move to (104,103) does nothing and a move to (106,100) closes the gate. While the gate is
    ''' closed this block is skipped, so later moves do not restart the timer and the gate reopens 5
    ''' seconds after the move that closed it.
    ''' </summary>
    Private Sub objEDB_MouseMoved(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles objEDB.MouseMoved

        If m_bToUpdateMobile Then
            'Stop updating the mobile device until the mouse stops moving.
            Static x As Integer = 0
            Static y As Integer = 0

            'Purpose is to freeze the board for mobile devices while the mouse moving
            'on the board.  We want movement to stop before updating the device.

            'For a mobile device the problem is that it queries the database every
            '5 seconds or so.  When that happens the static array is reloaded and
            'that can make the screen jump around.
            If e.X >= x - 5 And e.X <= x + 5 And e.Y >= y - 5 And e.Y <= y + 5 Then
            Else
                m_bToUpdateMobile = False
                m_TimerResetUpdateBoardFlag.Stop()
                m_TimerResetUpdateBoardFlag.Interval = 5000
                m_TimerResetUpdateBoardFlag.Start()
                x = e.X
                y = e.Y
            End If
        End If
    End Sub

    Private Sub objEDB_PlotTechRoute(ByVal TechID As String, ByVal ForDate As Date) Handles objEDB.PlotTechRoute

    End Sub

    ''' <summary>
    ''' Tells the board which job the details pane holds. Both ids are -1 when the pane has no task
    ''' or its line is not among the board's jobs; HasBeenModified is only written when a job
    ''' matches.
    ''' </summary>
    Private Sub objEDB_RetrieveCurrentDispatch(ByRef DispatchID As Integer,
        ByRef LineID As Integer,
        ByRef HasBeenModified As Boolean) Handles objEDB.RetrieveCurrentDispatch

        Dim i As Integer

        DispatchID = -1
        LineID = -1

        If DetailsViewModel.CurrentDispatchTask Is Nothing Then
            Return
        End If

        For i = 0 To objEDB.Jobs.Count() - 1
            With objEDB.Jobs
                If .Name(i) = DetailsViewModel.CurrentDispatchTask.Dispatch And .LineID(i) = Val(DetailsViewModel.CurrentDispatchTask.EntryID) Then
                    DispatchID = objEDB.Jobs(i)
                    LineID = objEDB.Jobs.LineID(i)
                    HasBeenModified = SelectedDispatchModified
                    Exit For
                End If
            End With
        Next i
    End Sub

    ''' <summary>
    ''' Moves a job to another tech without changing its time. The status may change through
    ''' AutoChangeStatus first, then the job's duration is kept and jobs reload with the map.
    ''' </summary>
    Private Sub objEDB_TransferToTech(ByVal ArrayRef As Integer, ByVal TechID As String) Handles objEDB.TransferToTech
        If FilterMode() = "History" Then
            modUtilsBase.ShowMessageBox("History can't be modified from the dispatch board.  You may recall the dispatch to make changes.",
                                        MsgBoxStyle.Information, "OK")
            Exit Sub
        End If

        Dim szDispatch As String = objEDB.Jobs.Name(ArrayRef)
        Dim szLineID As String = Format(objEDB.Jobs.LineID(ArrayRef), "000")
        Dim szNewLineID As String

        'Check for auto change status
        Dim nKey As Integer = objEDB.Jobs.StatusID(ArrayRef)
        nKey = AutoChangeStatus(objEDB.Jobs.TechID(ArrayRef), TechID, nKey)

        szNewLineID = Me.SaveChanges(ArrayRef, TechID, nKey, objEDB.Jobs.Duration(ArrayRef))

        'Reload and get the ordinal
        LoadJobs(True)

        'If we just modified the selected dispatch then reload selected
        If Not DetailsViewModel.CurrentDispatchTask Is Nothing Then
            If szDispatch = DetailsViewModel.CurrentDispatchTask.Dispatch And szLineID = DetailsViewModel.CurrentDispatchTask.EntryID Then
                DetailsViewModel.CurrentDispatchTask.EntryID = szNewLineID
                Me.UpdateFields()
            End If
        End If
    End Sub

    Private Sub objEDB_ZoomToDispatch(ByVal ArrayRef As Integer) Handles objEDB.ZoomToDispatch
    End Sub

    ''' <summary>
    ''' Rebuilds objEDB.Jobs from scratch. It registers the board's techs with a DispatchUtilities
    ''' instance, gets the dispatch recordset filtered by mode, zone, priority, terms, board style
    ''' and displayed date, and turns each row into a job with a start time, duration, caption,
    ''' status id and priority index. Any Jobs index a caller held before the call is stale
    ''' afterwards. Errors are shown with their stack trace instead of being thrown.
    ''' </summary>
    Public Sub LoadJobs(ByVal HandleMap As Boolean)
        'Load jobs into the dispatch board
        If objEDB Is Nothing Then Exit Sub

        ' Static, so the automatic scroll to the current date in week style happens only on the
        ' first week-style load for this form instance.
        Static bScrolledToDate As Boolean

        Dim objDispatchUtil As IDispatchUtilities
        Dim brsDisp As SolveTia.Recordset

        Dim lCounter As Long
        Dim szDispatch As String
        Dim lLineID As Long
        Dim szLocName As String
        Dim szAdd1, szAdd2 As String
        Dim szCity, szState As String
        Dim szZip As String
        Dim szServiceMan As String
        Dim dPromDate As Date
        Dim lDuration As Long
        Dim szCaption1 As String
        Dim nStatus As Long
        Dim nPriority As Long
        Dim bMobile As Boolean
        Dim szNotes As String
        Dim bPO As Boolean
        Dim nLatitude As Long
        Dim nLongitude As Long

        Try

            If Len(CurrentDate.Text) = 0 Then
                modUtilsBase.ShowMessageBox("You must select a date for displaying dispatches.", MsgBoxStyle.Critical, "Error")

                Exit Sub
            End If

            ' The schedule window is pushed again on every load because LoadTechs may have changed
            ' it since the last one.
            With objEDB
                .ScheduleIncrement = m_iSchedIncrement
                .ScheduleFromTime = m_szSchedFrom
                .ScheduleToTime = m_szSchedTo
                .IncrementSize = m_iIncrementSize
            End With

            Dim dCurDate As Date
            Dim dLogDate As Date

            If Len(CurrentDate.Text) = 0 Then
                dCurDate = Now.Date
            Else
                dCurDate = CDate(CurrentDate.Text)
            End If
            dLogDate = LogonDate

            'Set the techs on the Calendar Control
            'This selects dispatches for the techs on the board
            objDispatchUtil = New DispatchUtilities
            With objDispatchUtil
                .SetConnection(m_Prop.ConnectionObject)
                .SetPropertiesObject(m_Prop)
                Dim i As Integer
                ' Only dispatches for the techs registered here are selected, so jobs for techs
                ' not on the current screen do not appear.
                For i = 0 To objEDB.Techs.ListCount - 1
                    .AddTech(objEDB.Techs(i), objEDB.Techs.Name(i), objEDB.Techs.Unassigned(i))
                Next

                'Get the base recordset

                brsDisp = .SelectDispatches(Me.FilterMode(), m_szZoneBegin, m_szZoneEnd, m_szPriorityBegin, m_szPriorityEnd, m_szDispTerms, objEDB.BoardStyle, CDate(CurrentDate.Text))

                If brsDisp Is Nothing Then
                    modUtilsBase.ShowMessageBox("The following error occurred attempting to select dispatches: " & .ErrorDescription, MsgBoxStyle.Critical, "Error")
                    objDispatchUtil.Dispose()

                    Exit Sub
                End If
            End With

            objEDB.Jobs.ClearVB()
            objEDB.CurrentDate = dCurDate
            ' The week ends six days after the displayed date: a board date on day 1 of a month
            ' gives day 7.
            objEDB.WeeklyEndDate = DateAdd("d", 6, dCurDate)

            ' Running row number from 1, used as the job's first value; it also advances for rows
            ' that are skipped, so the numbers of added jobs can have gaps.
            lCounter = 1


            With brsDisp
                Dim bAdd As Boolean

                Do While Not .EOF

                    bAdd = True

                    szDispatch = .Fields("Dispatch").Value
                    lLineID = CInt(.Fields("Counter").Value)
                    szLocName = .Fields("LocName").Value
                    ' Multi-tech dispatches are marked by a leading "*": "Shop" becomes "*Shop".
                    If .Fields("MultiTech").Value = "Y" Then
                        szLocName = "*" & szLocName
                    End If
                    szAdd1 = .Fields("Add1").Value
                    szAdd2 = .Fields("Add2").Value
                    szCity = .Fields("City").Value
                    szState = .Fields("State").Value
                    szZip = .Fields("Zip").Value
                    nLatitude = .Fields("Latitude").Value
                    nLongitude = .Fields("Longitude").Value

                    'Don't subtract the tech time from the promised date as it puts the
                    'dispatch in the wrong part of the hour when plotting it on the board
                    If Me.FilterMode() = "Active" Then

                        lDuration = .Fields("TechTime").Value

                        If objEDB.BoardStyle = DispatchBoards.eSchType.eTypeDispath Then

                            dPromDate = CombineDateTime(.Fields("TPromDate").Value, .Fields("TPromTime").Value)

                        Else
                            'Set the display date/time to either the time in or the prom time
                            If .Fields("DispDate").Value IsNot DBNull.Value Then
                                If Len(.Fields("TimeOff").Value) > 0 Then
                                    'Get the through in and off time
                                    Dim dIn As Date
                                    Dim szTimeIn As String

                                    dIn = .Fields("DispDate").Value
                                    szTimeIn = .Fields("DispTime").Value
                                    Dim dtmIn As New DateTime
                                    dtmIn = CombineDateTime(dIn, szTimeIn)
                                    Dim dOff As Date
                                    Dim szTimeOff As String

                                    dOff = .Fields("DateOff").Value
                                    szTimeOff = .Fields("TimeOff").Value
                                    Dim dtmOff As DateTime
                                    dtmOff = CombineDateTime(dOff, szTimeOff)

                                    'Set the indicated time to the time in and the
                                    'tech time to the difference between time in and time off
                                    dPromDate = dtmIn
                                    ' Duration in minutes: time in 09:15 and time off 11:00 on the
                                    ' same day give 105.
                                    lDuration = DateDiff("n", dtmIn, dtmOff)

                                ElseIf Len(.Fields("TimeOn").Value) > 0 Then
                                    dPromDate = CombineDateTime(.Fields("DispDate").Value, .Fields("TimeOn").Value)
                                ElseIf Len(.Fields("DispTime").Value) > 0 Then
                                    dPromDate = CombineDateTime(.Fields("DispDate").Value, .Fields("DispTime").Value)
                                Else
                                    dPromDate = CombineDateTime(.Fields("DispDate").Value, .Fields("TPromTime").Value)
                                End If
                            Else
                                dPromDate = CombineDateTime(.Fields("TPromDate").Value, .Fields("TPromTime").Value)
                            End If
                        End If

                        ' The PO-received flag is only read in Active mode; History jobs always
                        ' get False below.
                        bPO = .Fields("POReceived").Value

                    Else

                        'If the history filter is selected then add a job based on
                        'the time in and time out field values
                        Try
                            Dim dIn As Date
                            Dim szTimeIn As String

                            dIn = .Fields("DispDate").Value
                            szTimeIn = .Fields("DispTime").Value
                            Dim dtmIn As New DateTime()
                            dtmIn = CombineDateTime(dIn, szTimeIn)
                            Dim dOff As Date
                            Dim szTimeOff As String
                            dOff = .Fields("DateOff").Value
                            szTimeOff = .Fields("TimeOff").Value
                            Dim dtmOff As DateTime
                            dtmOff = CombineDateTime(dOff, szTimeOff)

                            'Set the indicated time to the time in and the
                            'tech time to the difference between time in and time off
                            dPromDate = dtmIn
                            lDuration = DateDiff("n", dtmIn, dtmOff)
                        Catch ex As Exception
                            bAdd = False

                        End Try

                        bPO = False

                    End If

                    szServiceMan = .Fields("ServiceMan").Value
                    ' Only a stored -1 counts as mobile; any other value gives False.
                    If .Fields("Mobile").Value = -1 Then
                        bMobile = True
                    Else
                        bMobile = False
                    End If
                    szNotes = ""

                    'Depending on the Display, load various caption info.
                    Select Case m_iDispDisplay
                        Case 0
                            szCaption1 = .Fields("Zone").Value & "  " & .Fields("Priority").Value
                        Case 1
                            'Changed from zip to city, so the city can be seen on the column page while remaining in the zone.
                            szCaption1 = .Fields("City").Value & "  " & .Fields("Priority").Value
                        Case 2
                            szCaption1 = .Fields("Add1").Value
                        Case 3
                            szCaption1 = .Fields("Priority").Value & " " & Str(lDuration)
                        Case 4
                            szCaption1 = FormatTime12(.Fields("TPromTime").Value) & "  " & Str(lDuration)
                        Case 5
                            szCaption1 = .Fields("City").Value & " " & .Fields("Priority").Value & " " & Str(lDuration)
                        Case 6
                            'Promised time and zone
                            szCaption1 = FormatTime12(.Fields("TPromTime").Value) & " " & Str(lDuration) & " " & .Fields("Zone").Value
                        Case 7
                            szCaption1 = .Fields("City").Value & " " & .Fields("State").Value
                        Case Else
                            szCaption1 = ""
                    End Select        'CAPTION TO DISPLAY

                    ' A status code missing from the board's list falls back to id 1, which
                    ' FillStatusCodes gives to the first code in StatCode order.
                    If objEDB.Status.SelectByTag(.Fields("Status").Value) Then
                        nStatus = objEDB.Status.ID
                    Else
                        nStatus = 1
                    End If

                    ' Priority index from LoadPriorities, matched by the priority name used as its
                    ' tag.
                    nPriority = objEDB.Priority.IndexFromTag(.Fields("Priority").Value)

                    With objDispatchUtil
                        If bAdd Then
                            ' Rows already rejected for unreadable history times are not passed to
                            ' CanAddDispatchToList.
                            bAdd = .CanAddDispatchToList(szServiceMan, dCurDate, dLogDate, dPromDate, objEDB.BoardStyle, m_iDateMode, brsDisp.Fields("SortDate").Value)
                        End If
                        ' In week style a job is dropped if it starts after midnight at the start
                        ' of the day following WeeklyEndDate: with the week ending on day 7, a job
                        ' at day 8 00:00 stays and one at day 8 08:00 is dropped.
                        If bAdd And objEDB.BoardStyle = DispatchBoards.eSchType.eTypeGhant Then
                            If dPromDate > DateAdd("d", 1, objEDB.WeeklyEndDate) Then
                                bAdd = False
                            End If
                        End If

                        If bAdd Then
                            objEDB.Jobs.Add(lCounter, szDispatch, lLineID, szLocName, szAdd1, szAdd2, szCity, szState, szZip, dPromDate, lDuration, szServiceMan, nStatus, nPriority, bMobile, szLocName, szCaption1, bPO, szNotes, nLatitude, nLongitude)


                        End If
                    End With

                    lCounter += 1
                    .MoveNext()
                Loop
            End With

            brsDisp.Close()

            Me.Cursor = Cursors.Default
            ' The board is redrawn once after all rows are added rather than after each job.
            objEDB.RefreshBoards()

            If Me.objEDB.BoardStyle = DispatchBoards.eSchType.eTypeGhant Then
                If bScrolledToDate = False Then
                    objEDB.ScrollToCurrentDate()
                    bScrolledToDate = True
                End If
            End If

            objDispatchUtil.Dispose()
            objDispatchUtil = Nothing

            ' With HandleMap the map reloads and refills the colors through SetTechColor; without
            ' it the stored colors are applied again to the fresh jobs, followed by one redraw.
            If HandleMap Then
                Me.InitializeMap()
            Else
                If m_techColors.Count > 0 Then
                    For Each techColor As TechColorModel In m_techColors
                        objEDB.SetMarkedEx(techColor)
                    Next
                    objEDB.RedrawBoard()
                End If
            End If

        Catch Ex As Exception
            modUtilsBase.ShowMessageBox("The following error occurred while attempting to load jobs: " + vbCrLf + vbCrLf + Ex.Message + " " + Ex.StackTrace, MsgBoxStyle.Critical, "Error")
        End Try

    End Sub

    ''' <summary>
    ''' An empty board name leaves the board untouched. Otherwise techs and jobs are cleared first,
    ''' so if the setup then fails to load the board is left empty. On success the schedule window
    ''' is read with defaults of 08:00 AM to 06:00 PM for blank times, MapTechs is rebuilt, and
    ''' left-side techs are added before right-side ones.
    ''' </summary>
    Public Sub LoadTechs(ByRef board As DispatchBoards, ByRef BoardName As String)

        If Len(BoardName) = 0 Then Exit Sub

        board.Techs.Clear()


        board.Jobs.Clear()

        Me.CurrentDispatchBoardSetupObject = New DispatchBoardSetup
        With Me.CurrentDispatchBoardSetupObject
            .SetConnection(m_Prop.ConnectionObject)
            If .Load(BoardName) Then
                m_iSchedIncrement = .SchedIncrement
                m_szSchedFrom = FormatTime12(.SchedFrom)
                m_szSchedTo = FormatTime12(.SchedTo)
                m_iIncrementSize = .IncrementSize
                If Len(m_szSchedFrom) = 0 Then
                    m_szSchedFrom = "08:00 AM"
                End If
                If Len(m_szSchedTo) = 0 Then
                    m_szSchedTo = "06:00 PM"
                End If
                ' MapTechs is rebuilt only when the setup loads, so a failed load keeps the
                ' previous list.
                Me.MapTechs = New List(Of String)

                Me.AddTechs(board, .LeftSideTechs, True)
                Me.AddTechs(board, .RightSideTechs, False)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Adds each tech that has an employee number and a matching Employee row, with an XML weekly
    ''' schedule; techs missing from Employee are skipped. Techs whose Unassign value is not "Y" are
    ''' also collected in MapTechs for the map.
    ''' </summary>
    Private Sub AddTechs(ByRef board As DispatchBoards, ByVal objTechs As DispatchBoardSetup.BoardTechCollection, ByVal bLeftPane As Boolean)
        Dim objTech As DispatchBoardSetup.BoardTech
        For Each objTech In objTechs
            Dim szTech As String = objTech.EmpNo
            ' Len is used as a Boolean here: any non-zero length counts as true.
            If Len(szTech) Then
                Dim RS As New SolveTia.Recordset
                With RS
                    .Open("SELECT MonStart, MonEnd, TueStart, TueEnd, WedStart, WedEnd, ThuStart, ThuEnd, FriStart, FriEnd, SatStart, SatEnd, SunStart, SunEnd, Unassign FROM Employee WHERE EmpNo = '" & SQLStr(szTech) & "'", m_Prop.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
                    If Not .EOF Then

                        If .Fields("Unassign").Value <> "Y" Then Me.MapTechs.Add(szTech)

                        Dim Name As String = objTech.EmpName
                        ' Days run from 1 for Monday to 7 for Sunday, and a day with either its
                        ' start or its end blank is left out. A tech with hours only on Monday
                        ' gets a TechSchedule with a single DaySchedule whose Day is 1, with both
                        ' times passed through FormatTime12.
                        Dim Xml As String = "<TechSchedule>" & vbCrLf

                        If Len(.Fields("MonStart").Value) > 0 And Len(.Fields("MonEnd").Value) > 0 Then
                            Xml &= "<DaySchedule><Day>1</Day><StartTime>" & FormatTime12(.Fields("MonStart").Value) & "</StartTime><EndTime>" & FormatTime12(.Fields("MonEnd").Value) & "</EndTime></DaySchedule>" & vbCrLf
                        End If

                        If Len(.Fields("TueStart").Value) > 0 And Len(.Fields("TueEnd").Value) > 0 Then
                            Xml &= "<DaySchedule><Day>2</Day><StartTime>" & FormatTime12(.Fields("TueStart").Value) & "</StartTime><EndTime>" & FormatTime12(.Fields("TueEnd").Value) & "</EndTime></DaySchedule>" & vbCrLf
                        End If

                        If Len(.Fields("WedStart").Value) > 0 And Len(.Fields("WedEnd").Value) > 0 Then
                            Xml &= "<DaySchedule><Day>3</Day><StartTime>" & FormatTime12(.Fields("WedStart").Value) & "</StartTime><EndTime>" & FormatTime12(.Fields("WedEnd").Value) & "</EndTime></DaySchedule>" & vbCrLf
                        End If

                        If Len(.Fields("ThuStart").Value) > 0 And Len(.Fields("ThuEnd").Value) > 0 Then
                            Xml &= "<DaySchedule><Day>4</Day><StartTime>" & FormatTime12(.Fields("ThuStart").Value) & "</StartTime><EndTime>" & FormatTime12(.Fields("ThuEnd").Value) & "</EndTime></DaySchedule>" & vbCrLf
                        End If

                        If Len(.Fields("FriStart").Value) > 0 And Len(.Fields("FriEnd").Value) > 0 Then
                            Xml &= "<DaySchedule><Day>5</Day><StartTime>" & FormatTime12(.Fields("FriStart").Value) & "</StartTime><EndTime>" & FormatTime12(.Fields("FriEnd").Value) & "</EndTime></DaySchedule>" & vbCrLf
                        End If

                        If Len(.Fields("SatStart").Value) > 0 And Len(.Fields("SatEnd").Value) > 0 Then
                            Xml &= "<DaySchedule><Day>6</Day><StartTime>" & FormatTime12(.Fields("SatStart").Value) & "</StartTime><EndTime>" & FormatTime12(.Fields("SatEnd").Value) & "</EndTime></DaySchedule>" & vbCrLf
                        End If

                        If Len(.Fields("SunStart").Value) > 0 And Len(.Fields("SunEnd").Value) > 0 Then
                            Xml &= "<DaySchedule><Day>7</Day><StartTime>" & FormatTime12(.Fields("SunStart").Value) & "</StartTime><EndTime>" & FormatTime12(.Fields("SunEnd").Value) & "</EndTime></DaySchedule>" & vbCrLf
                        End If

                        Xml &= "</TechSchedule>"

                        ' The employee number is passed both as the tech id and as its tag.
                        board.Techs.Add(szTech, Name, Xml, bLeftPane, szTech)
                    End If
                    .Close()
                End With
            End If
        Next objTech
    End Sub

    ''' <summary>
    ''' Index 0 is a blank priority with a fixed color, which a job with an empty Priority field
    ''' matches. Named priorities follow alphabetically from index 1, each tagged with its name,
    ''' which is how IndexFromTag in LoadJobs finds them.
    ''' </summary>
    Public Sub LoadPriorities()
        Dim rs As New SolveTia.Recordset
        Dim idx As Integer = 0

        rs.Open("SELECT * FROM DispatchPriority ORDER BY Name", m_Prop.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)

        With objEDB
            .Priority.Clear()
            .Priority.AddWin32(idx, "", idx, 14745599, "")
            idx += 1
            Do While Not rs.EOF
                .Priority.AddWin32(idx, rs.Fields("Name").Value, idx, rs.Fields("Color").Value, rs.Fields("Name").Value)
                rs.MoveNext()
                idx += 1
                .Priority.IndexFromTag("Hello")
            Loop
        End With
        rs.Close()
    End Sub

    ''' <summary>
    ''' Status ids are given out as 1, 2, 3 and so on in StatCode [Order],[Code] order, so they are
    ''' positions, not stored keys, and they shift when the table changes. SaveChanges and
    ''' AutoChangeStatus turn ids back into codes through objEDB.Status. The class, current flag and
    ''' images for each code come from StatusCodeProperties, based on the code's DispTime, TimeOn
    ''' and TimeOff columns.
    ''' </summary>
    Public Sub FillStatusCodes()
        Dim idx As Long = 0
        objEDB.Status.Clear()

        Dim lClass As ESCDispatchBoard.IStatus.eStatusClass
        Dim bCurrent As Boolean
        Dim nImageOff As clsImages.eImage
        Dim nImageOn As clsImages.eImage
        Dim nImageOnOff As clsImages.eImage
        Dim rs As New SolveTia.Recordset
        Dim objDispatchUtil As IDispatchUtilities = New DispatchUtilities

        With rs
            .Open("SELECT * FROM StatCode ORDER BY [Order], [Code]", m_Prop.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
            Do While Not .EOF
                idx += 1

                objDispatchUtil.StatusCodeProperties(.Fields("DispTime").Value, .Fields("TimeOn").Value, .Fields("TimeOff").Value, bCurrent, lClass, nImageOff, nImageOn, nImageOnOff)

                objEDB.Status.AddStatus(idx, .Fields("Code").Value, lClass, bCurrent, nImageOff, nImageOn, nImageOnOff, .Fields("Code").Value)
                .MoveNext()
            Loop
            .Close()
        End With

        objDispatchUtil.Dispose()
        objDispatchUtil = Nothing

    End Sub

    ''' <summary>
    ''' Applies the local auto-load and date display settings, the saved horizontal split when it is
    ''' greater than zero, and the saved board style.
    ''' </summary>
    Public Sub InitializeBoard()
        With objEDB

            .AutoLoadOnHighlight = LocalProperties.DispAutoLoadSelected
            .SetDateDisplayMode(LocalProperties.DispDisplayMode)

            If m_iHorizontalSplit > 0 Then
                .HorizontalSplit = m_iHorizontalSplit
            End If

            Me.SetBoardStyle(m_iBoardStyle)
        End With
    End Sub

    ''' <summary>
    ''' Keeps tb's state buttons in step with the board style. It does not reload jobs, so callers
    ''' follow it with LoadJobs.
    ''' </summary>
    Public Sub SetBoardStyle(ByVal style As DispatchBoards.eSchType)
        objEDB.SetBoardStyle(style)

        Select Case style
            Case DispatchBoards.eSchType.eTypeDispath
                CType(tb.Tools("DISPATCHBOARD"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True
            Case DispatchBoards.eSchType.eTypeGhant
                CType(tb.Tools("WEEK"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True
            Case DispatchBoards.eSchType.eTypeMonth
                CType(tb.Tools("MONTH"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Fills the EDBSCREENS list from the user's DispUser row, Board1 to Board4 with blanks
    ''' skipped, and restores the saved layout values; when there is no row or no named boards,
    ''' every DispScrn screen is listed. The selected screen is the saved Screen, else the first
    ''' named board, else the master screen, else the first DispScrn screen. It ends by loading the
    ''' options of the chosen screen.
    ''' </summary>
    Public Sub LoadScreenNames()
        Dim RS As New SolveTia.Recordset
        Dim tmp As New SolveTia.Recordset
        Dim i As Integer
        Dim Screen As String
        Dim ECB As Infragistics.Win.UltraWinToolbars.ComboBoxTool

        ECB = tb.Tools("EDBSCREENS")
        ECB.ValueList.ValueListItems.Clear()

        With RS
            .Open("SELECT * FROM DispUser WHERE [User] = '" & SQLStr(LogonName) & "'", m_Prop.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)

            If Not .EOF Then
                m_szDispatcher = .Fields("Dispatcher").Value

                'Get the last screen used
                m_szSelectedScreen = .Fields("Screen").Value
                m_szOldSelectedScreen = m_szSelectedScreen

                'Get the saved position values
                m_iHorizontalSplit = .Fields("PosBoardSplit").Value
                m_iBoardStyle = .Fields("BoardStyle").Value

                ' A saved map split of zero or less keeps the designer's splitter position.
                If .Fields("PosMapSplit").Value > 0 Then
                    splitEDBVert.SplitterDistance = .Fields("PosMapSplit").Value
                End If

                ' Str(i + 1) has a leading space, which LTrim removes, so the columns read are
                ' Board1 to Board4.
                For i = 0 To 3
                    Screen = .Fields("Board" & LTrim$(Str(i + 1))).Value
                    If Len(RTrim(Screen)) Then
                        ECB.ValueList.ValueListItems.Add(Screen)
                        If Len(m_szSelectedScreen) = 0 Then
                            m_szSelectedScreen = Screen
                        End If
                    End If
                Next
            End If

            .Close()
        End With

        'If no screens have been saved for the dispatcher then add all screens
        If ECB.ValueList.ValueListItems.Count = 0 Then
            With tmp
                .Open("SELECT [Screen] FROM DispScrn ORDER BY [Screen]", m_Prop.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)

                Do While Not .EOF
                    ECB.ValueList.ValueListItems.Add(.Fields("Screen").Value)
                    .MoveNext()
                Loop

                .Close()
            End With
        End If

        ECB.Text = m_szSelectedScreen

        ' When the saved name matches no listed item, the first item is selected.
        If ECB.ValueList.SelectedItem Is Nothing Then
            ECB.ValueList.SelectedIndex = 0
        End If

        If Len(m_szSelectedScreen) = 0 Then
            With tmp
                .Open("SELECT Screen, Master FROM DispScrn ORDER BY Screen", m_Prop.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)

                Do While Not .EOF

                    ' The first screen flagged as master, in name order, wins.
                    If .Fields("master").Value = True Then

                        m_szSelectedScreen = .Fields("Screen").Value

                        Exit Do
                    End If

                    .MoveNext()
                Loop

                'If no master screen then get the first screen on the list
                If Len(m_szSelectedScreen) = 0 Then
                    ' Reached only when no screen is flagged as master, after the loop has read to
                    ' the end.
                    .MoveFirst()
                    If Not .EOF Then
                        m_szSelectedScreen = .Fields("Screen").Value
                    End If
                End If

                .Close()
            End With

            ECB.Text = m_szSelectedScreen
        End If

        Me.LoadScreenOptions()

    End Sub

    ''' <summary>
    ''' Compares with the date stored in Tag on Enter. A different date sets the flag and moves
    ''' focus to the board, whose GotFocus handler does the reload.
    ''' </summary>
    Private Sub CurrentDate_AfterCloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurrentDate.AfterCloseUp
        If CurrentDate.Value <> CurrentDate.Tag Then
            Me.m_bDisplayDateChanged = True
            objEDB.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Each click moves the date one day and restarts an 800 ms timer, so several quick clicks lead
    ''' to a single reload when the timer ticks instead of one reload per click.
    ''' </summary>
    Private Sub CurrentDate_EditorSpinButtonClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinEditors.SpinButtonClickEventArgs) Handles CurrentDate.EditorSpinButtonClick
        ' This is a workaround for potential double firing of the spin button event

        Static sbBusy As Boolean = False

        If sbBusy Then
            Return
        End If

        sbBusy = True

        Try
            m_SpinButtonTimer.Stop()

            Select Case e.ButtonType
                Case CType(1, Infragistics.Win.UltraWinEditors.SpinButtonItem)
                    'Move the cursor up one day
                    CurrentDate.Value = CDate(CurrentDate.Value).AddDays(1)

                Case CType(0, Infragistics.Win.UltraWinEditors.SpinButtonItem)
                    'Move the cursor back one day
                    CurrentDate.Value = CDate(CurrentDate.Value).AddDays(-1)
            End Select

            m_SpinButtonTimer.Interval = 800
            m_SpinButtonTimer.Start()

        Catch ex As Exception

        End Try

        sbBusy = False
    End Sub

    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so the handler can touch the date editor
    ''' and the board directly.
    ''' </summary>
    Public WithEvents m_SpinButtonTimer As New System.Windows.Forms.Timer

    ''' <summary>
    ''' Unlike the other date handlers it also copies the new date into Tag, so a later Validated
    ''' with the same value does not flag a second reload.
    ''' </summary>
    Private Sub m_SpinButtonTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_SpinButtonTimer.Tick
        m_SpinButtonTimer.Stop()
        If CurrentDate.Value <> CurrentDate.Tag Then
            CurrentDate.Tag = CurrentDate.Value
            Me.m_bDisplayDateChanged = True
            objEDB.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Tag holds the date from when the editor was entered; the change checks compare the current
    ''' value with it.
    ''' </summary>
    Private Sub CurrentDate_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurrentDate.Enter
        'Save what it was when we entered the cal
        CurrentDate.Tag = CurrentDate.Value
    End Sub

    ''' <summary>
    ''' Catches dates typed in by hand once the editor validates.
    ''' </summary>
    Private Sub CurrentDate_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurrentDate.Validated
        If CurrentDate.Value <> CurrentDate.Tag Then
            Me.m_bDisplayDateChanged = True
            objEDB.Focus()
        End If
    End Sub

    Private Sub CurrentDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurrentDate.ValueChanged

    End Sub

    Private Sub PromisedDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Reads the selected screen's filter and display options from DispScrn. With On Error Resume
    ''' Next, a missing column or a value that cannot be assigned skips only that one assignment and
    ''' keeps the field's earlier value. A screen that is not found shows a message and keeps all
    ''' previous options.
    ''' </summary>
    Public Sub LoadScreenOptions()

        If Len(m_szSelectedScreen) = 0 Then Exit Sub

        With New SolveTia.Recordset
            .Open("SELECT * FROM DispScrn WHERE [Screen] = '" & SQLStr(m_szSelectedScreen) & "'", m_Prop.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)

            If Not .EOF Then
                On Error Resume Next
                m_szZoneBegin = .Fields("ZoneBegin").Value
                m_szZoneEnd = .Fields("ZoneEnd").Value
                m_szPriorityBegin = .Fields("PriorBegin").Value
                m_szPriorityEnd = .Fields("PriorEnd").Value
                m_iDispDisplay = .Fields("Display").Value
                m_iDateMode = .Fields("DateMode").Value
                m_szDispTerms = .Fields("Terms").Value
                On Error GoTo 0
            Else
                modUtilsBase.ShowMessageBox("The dispatch board '" & m_szSelectedScreen & "' could not be located.", MsgBoxStyle.Critical, "Error")
            End If

            .Close()
        End With
    End Sub

    ''' <summary>
    ''' Callback handed to DetailsViewModel.Load for the pane's save action. Focus moves to the
    ''' board first, then the pane's current task is written and the modified flag is cleared.
    ''' </summary>
    Sub SaveClicked(Task As DispatchTaskModel)
        If DetailsViewModel.CurrentDispatchTask Is Nothing = False Then

            objEDB.Focus()

            WriteEDBData(DetailsViewModel.CurrentDispatchTask)

            DetailsViewModel.Modified = False

        End If
    End Sub

    ''' <summary>
    ''' Highlights the job at ArrayRef and loads it into the details pane. When the pane holds
    ''' unsaved edits to a different dispatch, the user chooses between saving and discarding them;
    ''' edits to the same dispatch are kept and the pane is not reloaded. An index at or beyond the
    ''' job count does nothing.
    ''' </summary>
    Public Sub FillFields(ByVal ArrayRef As Long)

        Debug.Print("FillFields Enter")

        If ArrayRef < objEDB.Jobs.Count Then
            objEDB.HighlightJob(ArrayRef)

            'If a dispatch is loaded into the other screen and it has been modified
            If SelectedDispatchModified Then
                Debug.Print("FillFields - selected dispatch modified")
                If objEDB.Jobs.Name(ArrayRef) <> DetailsViewModel.CurrentDispatch.DispatchNo Then
                    If modUtilsBase.ShowMessageBox("Do you wish to save the changes to your dispatch?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Save?") = MsgBoxResult.Yes Then
                        'Saves the current Dispatch
                        WriteEDBData(DetailsViewModel.CurrentDispatchTask)
                    Else
                        'Ignore last set of changes
                        DetailsViewModel.Modified = False
                    End If
                End If
            End If

            ' Checked again because the save or discard above clears the modified flag and lets
            ' the load go ahead.
            If Not SelectedDispatchModified Then

                With objEDB.Jobs

                    ' The line id is formatted to three digits to match EntryID; SaveClicked and
                    ' InitializeMap are passed to Load as callbacks.
                    DetailsViewModel.Load(.Name(ArrayRef), Format(.LineID(ArrayRef), "000"),
                                          New Action(Of DispatchTaskModel)(AddressOf SaveClicked), New Action(AddressOf InitializeMap))

                End With

            End If
        End If

        Debug.Print("FillFields Exit")

    End Sub

    ''' <summary>
    ''' Reloads the pane for the task it already shows, passing no map callback. Callers check that
    ''' CurrentDispatchTask is set before calling.
    ''' </summary>
    Public Sub UpdateFields()

        Dim szDispatch As String = DetailsViewModel.CurrentDispatchTask.Dispatch
        Dim szLineID As String = DetailsViewModel.CurrentDispatchTask.EntryID
        DetailsViewModel.Load(szDispatch, szLineID, New Action(Of DispatchTaskModel)(AddressOf SaveClicked), Nothing)
    End Sub

    ''' <summary>
    ''' Writes the pane's task to the matching board job. A missing task or tech beeps and returns,
    ''' and a missing status explains why and returns. The job is found by dispatch and numeric line
    ''' id, its status code becomes a board status id, and SaveChanges stores the tech, status,
    ''' current duration and scheduled time; after a successful save the dispatch notes are written
    ''' as well. Once past the checks, the modified flag is cleared and jobs reload with the map
    ''' whether or not a job matched.
    ''' </summary>
    Private Sub WriteEDBData(Task As DispatchTaskModel)
        Dim szLineID As String
        Dim lCount As Integer
        Dim dNewDateTime As Date

        If Task Is Nothing Then

            Beep()
            Exit Sub

        ElseIf String.IsNullOrEmpty(Task.Tech) Then

            Beep()
            Exit Sub
        End If

        If String.IsNullOrEmpty(Task.Status) Then
            modUtilsBase.ShowMessageBox("There is no status on the call you are trying to modify.  Before you can modify the call you will have to recall it into Dispatch Entry and set the status.",
                                        MsgBoxStyle.Exclamation, "No Status")

            Exit Sub
        End If

        For lCount = 0 To objEDB.Jobs.Count() - 1
            With objEDB.Jobs
                If .Name(lCount) = Task.Dispatch And .LineID(lCount) = Val(Task.EntryID) Then

                    dNewDateTime = Task.Scheduled

                    'Get status ID
                    If objEDB.Status.SelectByTag(Task.Status) Then
                        szLineID = SaveChanges(lCount, Task.Tech, objEDB.Status.ID, .Duration(lCount), dNewDateTime)
                        If Len(szLineID) > 0 Then
                            ' The task takes the returned line id, which may differ from the old
                            ' one, so later lookups by EntryID still find the line.
                            Task.EntryID = szLineID

                            m_Prop.ConnectionObject.Execute("UPDATE Dispatch SET Notes = '" & SQLStr(DetailsViewModel.CurrentDispatch.Notes) & "' WHERE Dispatch = '" & SQLStr(Task.Dispatch) & "'")
                        End If
                    End If

                    Exit For
                End If
            End With
        Next

        DetailsViewModel.Modified = False

        Me.LoadJobs(True)

    End Sub

    ''' <summary>
    ''' Turns the board job at ArrayRef and the new status id into status codes and hands the save
    ''' to m_DispatchUpdate, which may raise the question events handled above. Returns the line id
    ''' from DispatchUpdate, possibly different from the old one, or an empty string after showing
    ''' an error. ArrayRef must be read before any LoadJobs. objEDB.Status is left on the new
    ''' status.
    ''' </summary>
    Private Function SaveChanges(ByVal ArrayRef As Integer, ByVal NewTech As String, ByVal NewStatus As Integer, ByVal NewDuration As Integer,
            Optional ByRef NewDateTime As Date = #1/1/1962#) As String

        Dim szDispatch As String
        Dim szTech As String
        Dim lLineID As Long
        Dim bMobile As Boolean
        Dim bNotes As Boolean
        Dim szOldStatus As String
        Dim szNewStatus As String

        With m_DispatchUpdate
            .Dispatcher = Me.m_szDispatcher
            .LogonDate = LogonDate
            .SetConnection(m_Prop.ConnectionObject)
            .SetPropertiesObject(m_Prop)

            .UserName = LogonName

            szDispatch = objEDB.Jobs.Name(ArrayRef)
            szTech = objEDB.Jobs.TechID(ArrayRef)
            lLineID = objEDB.Jobs.LineID(ArrayRef)
            bMobile = objEDB.Jobs.Mobile(ArrayRef)
            bNotes = Me.m_NotesDataChanged

            'Get old status
            If Not objEDB.Status.SelectByID(objEDB.Jobs.StatusID(ArrayRef)) Then
                modUtilsBase.ShowMessageBox("Could not find the existing status code", MsgBoxStyle.Critical, "Error")
                Return ""
            End If
            szOldStatus = objEDB.Status.Name


            'Get new status
            If Not objEDB.Status.SelectByID(NewStatus) Then
                modUtilsBase.ShowMessageBox("Could not find the new status code", MsgBoxStyle.Critical, "Error")
                Return ""
            End If
            szNewStatus = objEDB.Status.Name
            ' Assigning to the function name sets the return value; the same value is tested just
            ' below.
            SaveChanges = .SaveChanges(szDispatch, szTech, lLineID, szOldStatus, bMobile, NewTech, szNewStatus, NewDuration, bNotes, LogonDate, NewDateTime, "", #1/1/1962#)

            If String.IsNullOrEmpty(SaveChanges) Then
                modUtilsBase.ShowMessageBox(m_DispatchUpdate.ErrorDescription, MsgBoxStyle.Critical, "Error")
            End If
        End With

    End Function

    ''' <summary>
    ''' Copies the current option fields into EDBOptionsForm, shows it, and copies every value back
    ''' after ShowForm returns, including the selected screen. LoadScreenOptions then reads the
    ''' screen's DispScrn row again, so values from the database replace the copied ones whenever
    ''' the row is found. Techs and jobs are reloaded for the screen that was chosen.
    ''' </summary>
    Public Sub ShowOptions()

        Dim objOptions As IEDBOptionsForm = New EDBOptionsForm

        With objOptions
            .SetConnection(m_Prop.ConnectionObject)
            .SetProperties(m_Prop)
            .SelectedScreen = m_szSelectedScreen
            .PriorityBegin = m_szPriorityBegin
            .PriorityEnd = m_szPriorityEnd
            .ZoneBegin = m_szZoneBegin
            .ZoneEnd = m_szZoneEnd
            .DispDisplay = m_iDispDisplay
            .DateMode = m_iDateMode
            .DispTerms = m_szDispTerms
            .LogonName = LogonName

            .ShowForm()

            m_szPriorityBegin = .PriorityBegin
            m_szPriorityEnd = .PriorityEnd
            m_szZoneBegin = .ZoneBegin
            m_szZoneEnd = .ZoneEnd
            m_iDispDisplay = .DispDisplay
            m_iDateMode = .DateMode
            m_szDispTerms = .DispTerms
            m_szSelectedScreen = .SelectedScreen
        End With

        'Reset when options change
        With objEDB
            .AutoLoadOnHighlight = LocalProperties.DispAutoLoadSelected
            .SetDateDisplayMode(LocalProperties.DispDisplayMode)
        End With

        Try
            ' Setting the combo's value can throw; the exception is ignored and the reload below
            ' uses m_szSelectedScreen either way.
            CType(tb.Tools("EDBSCREENS"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).Value = m_szSelectedScreen
        Catch Ex As Exception

        End Try

        Me.LoadScreenOptions()


        Dim objTemp As DispatchBoards = Me.objEDB
        Me.LoadTechs(objTemp, m_szSelectedScreen)
        Me.objEDB = objTemp
        Me.LoadJobs(True)

        Me.objEDB.Focus()


    End Sub

    ''' <summary>
    ''' Reloads the pane only when it shows the given dispatch and its line is still on the board.
    ''' Int32.Parse needs a numeric EntryID such as "007".
    ''' </summary>
    Private Sub ExtRefreshDispatchEdit(ByVal Dispatch As String)
        Dim i As Integer
        If Not Me.DetailsViewModel.CurrentDispatchTask Is Nothing Then
            If Dispatch = Me.DetailsViewModel.CurrentDispatchTask.Dispatch Then
                For i = 0 To objEDB.Jobs.Count - 1
                    With objEDB.Jobs
                        If .Name(i) = Me.DetailsViewModel.CurrentDispatchTask.Dispatch And .LineID(i) = Int32.Parse(Me.DetailsViewModel.CurrentDispatchTask.EntryID) Then
                            Me.DetailsViewModel.Load(Me.DetailsViewModel.CurrentDispatchTask.Dispatch, Me.DetailsViewModel.CurrentDispatchTask.EntryID, New Action(Of DispatchTaskModel)(AddressOf SaveClicked), AddressOf InitializeMap)
                            Exit For
                        End If
                    End With
                Next i
            End If
        End If
    End Sub

    ''' <summary>
    ''' Month style is switched to dispatch style before the dispatch is selected. Clearing
    ''' m_bLoadOnActivate keeps the Activated event that follows from reloading over the selection.
    ''' </summary>
    Private Sub ExtLoadDispatch(ByVal Dispatch As String)
        If objEDB.BoardStyle = DispatchBoards.eSchType.eTypeMonth Then
            Me.SetBoardStyle(DispatchBoards.eSchType.eTypeDispath)
        End If
        Me.LoadJobs(False)
        Me.SelectJobIntoView(Dispatch)

        m_bLoadOnActivate = False
    End Sub

    ''' <summary>
    ''' Selects the first job whose trimmed name equals Dispatch, so for a dispatch with several
    ''' lines the first one on the board is chosen and loaded into the pane.
    ''' </summary>
    Public Sub SelectJobIntoView(ByVal Dispatch As String)
        Dim i As Integer

        For i = 0 To objEDB.Jobs.Count() - 1
            If RTrim(objEDB.Jobs.Name(i)) = Dispatch Then
                objEDB.SelectJobIntoView(objEDB.Jobs(i))
                FillFields(i)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Upper-cases the text and looks for the next job whose customer name, dispatch number,
    ''' captions, address lines, city, state or zip contain it. A new text starts from the first
    ''' job; repeating the same text resumes after the last hit, so pressing the magnifier again
    ''' steps through the matches. The loop stops at a hit or once it is back at its starting index.
    ''' An empty text does nothing.
    ''' </summary>
    Public Sub Search(szSearch As String)
        Dim intI As Integer

        If Len(szSearch) = 0 Then
        Else
            szSearch = szSearch.ToUpper()

            If m_PrevSearch <> szSearch Then
                'init
                m_PrevSearchIndex = -1
            End If
            m_PrevSearchIndex = m_PrevSearchIndex + 1

            If m_PrevSearchIndex >= objEDB.Jobs.Count Then
                m_PrevSearchIndex = -1
            End If

            intI = m_PrevSearchIndex
            Do
                ' Customer Number, Customer Name, Dispatch Number, Invoice Number, Contact,
                ' Location Name, Address, Address 2, City, State, Zip, Agreement Number, Telephone
                If InStr(UCase(objEDB.Jobs.CustName(m_PrevSearchIndex)), szSearch) > 0 _
                    Or InStr(UCase(objEDB.Jobs.Name(m_PrevSearchIndex)), szSearch) > 0 _
                    Or InStr(UCase(objEDB.Jobs.Caption1(m_PrevSearchIndex)), szSearch) > 0 _
                    Or InStr(UCase(objEDB.Jobs.Caption2(m_PrevSearchIndex)), szSearch) > 0 _
                    Or InStr(UCase(objEDB.Jobs.Addr(m_PrevSearchIndex)), szSearch) > 0 _
                    Or InStr(UCase(objEDB.Jobs.Addr2(m_PrevSearchIndex)), szSearch) > 0 _
                    Or InStr(UCase(objEDB.Jobs.City(m_PrevSearchIndex)), szSearch) > 0 _
                    Or InStr(UCase(objEDB.Jobs.State(m_PrevSearchIndex)), szSearch) > 0 _
                    Or InStr(UCase(objEDB.Jobs.Zip(m_PrevSearchIndex)), szSearch) > 0 Then
                    SelectJobIntoView(objEDB.Jobs.Name(m_PrevSearchIndex))
                    Exit Do
                End If

                m_PrevSearchIndex = m_PrevSearchIndex + 1

                If m_PrevSearchIndex >= objEDB.Jobs.Count Then
                    m_PrevSearchIndex = -1
                End If

            Loop While intI <> m_PrevSearchIndex

            m_PrevSearch = szSearch

        End If
    End Sub

    ''' <summary>
    ''' Saves pending edits, then builds the dispatch text and sends it to the pane's tech. For a
    ''' multi-tech dispatch the user may instead send to every tech on DispTech whose line is not
    ''' complete, each getting a message built for that tech; answering No sends only to the pane's
    ''' tech.
    ''' </summary>
    Public Sub SendDispatchAsEmail()

        If Me.SelectedDispatchModified Then
            Debug.Print("SendDispatchAsEmail")
            WriteEDBData(DetailsViewModel.CurrentDispatchTask)

        End If

        If (Me.DetailsViewModel IsNot Nothing) AndAlso (Me.DetailsViewModel.CurrentDispatchTask IsNot Nothing) Then
            Dim objEmail As New EmailDispatch
            Dim szMessage As String
            Dim szTech As String

            With objEmail
                .SetPropertiesObject(m_Prop)

                szTech = Me.DetailsViewModel.CurrentDispatchTask.Tech

                If Me.DetailsViewModel.CurrentDispatch.MultiTech = False Then
                    szMessage = .BuildDispatch(Me.DetailsViewModel.CurrentDispatchTask.Dispatch, szTech)
                    .Send(szTech, szMessage, "", "")
                Else
                    If modUtilsBase.ShowMessageBox("Do You Wish to Page ALL Active Techs on the Dispatch?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, Nothing) = MsgBoxResult.Yes Then
                        Dim rs As New SolveTia.Recordset
                        Dim Tech As String
                        With rs
                            .Open("SELECT DISTINCT Serviceman FROM DispTech WHERE Dispatch = '" & SQLStr(Me.DetailsViewModel.CurrentDispatchTask.Dispatch) & "' and Complete <> 'Y'", m_Prop.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
                            'Step through the list of active techs
                            Do While Not .EOF

                                Tech = .Fields("ServiceMan").Value
                                szMessage = objEmail.BuildDispatch(Me.DetailsViewModel.CurrentDispatchTask.Dispatch, Tech)

                                objEmail.Send(Tech, szMessage, "", "")

                                .MoveNext()
                            Loop
                            .Close()
                        End With
                    Else
                        szMessage = .BuildDispatch(Me.DetailsViewModel.CurrentDispatchTask.Dispatch, szTech)
                        .Send(szTech, szMessage, "", "")
                    End If
                End If

            End With
        End If

    End Sub

    ''' <summary>
    ''' Offers a status change when a job moves between an unassigned tech (Unassign "Y") and an
    ''' assigned one. Leaving unassigned offers the StatCode rows flagged SetAssign, entering
    ''' unassigned those flagged SetUnassgn, in [Order] and skipping the current code; the first Yes
    ''' wins. It returns the chosen status id, or the input id when no such move happens, nothing is
    ''' accepted, or the id is unknown. A tech missing from Employee counts as assigned.
    ''' </summary>
    Public Function AutoChangeStatus(ByVal SourceTech As String, ByVal DestTech As String, ByVal Status As Integer) As Integer

        Dim szOldStatus As String
        Dim SourceAssign As String
        Dim DestAssign As String
        Dim FieldName As String
        Dim rs As New SolveTia.Recordset
        Dim bAllYet As Boolean

        AutoChangeStatus = Status
        If Not objEDB.Status.SelectByID(Status) Then
            Exit Function
        End If
        szOldStatus = objEDB.Status.Name

        'Get Assigned Field from the techs
        With rs
            .Open("SELECT Unassign FROM Employee WHERE EmpNo = '" & SQLStr(SourceTech) & "'", m_Prop.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
            If Not .EOF Then
                SourceAssign = .Fields("Unassign").Value
            Else
                SourceAssign = "N"
            End If
            .Close()

            .Open("SELECT Unassign FROM Employee WHERE EmpNo = '" & SQLStr(DestTech) & "'", m_Prop.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
            If Not .EOF Then
                DestAssign = .Fields("Unassign").Value
            Else
                DestAssign = "N"
            End If
            .Close()
        End With

        'Determine if there is a status change and which field to compare against
        FieldName = ""
        ' Example: a source of "Y" and a destination of "N" gives SetAssign; two techs of the same
        ' kind leave FieldName empty and the status unchanged.
        If SourceAssign = "Y" And DestAssign <> "Y" Then
            FieldName = "SetAssign"
        End If
        If SourceAssign <> "Y" And DestAssign = "Y" Then
            FieldName = "SetUnassgn"
        End If

        'Check if there are display codes
        If Len(FieldName) Then
            With New SolveTia.Recordset
                ' FieldName is always one of the two fixed column names set above.
                .Open("SELECT [Code], [" & FieldName & "] FROM StatCode WHERE [" & FieldName & "] = 'Y' and [Code] <> '" & SQLStr(szOldStatus) & "' ORDER BY [Order]", m_Prop.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
                bAllYet = False
                Do While Not .EOF And Not bAllYet
                    If modUtilsBase.ShowMessageBox("Do You Wish to Set the Status to " & RTrim(.Fields("Code").Value) & "?",
                            MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Set Status?") = MsgBoxResult.Yes Then
                        ' Selecting the accepted code moves the shared objEDB.Status cursor, which
                        ' objEDB_ModifyTechAndStartDate reads afterwards for the status class.
                        objEDB.Status.SelectByTag(.Fields("Code").Value)
                        AutoChangeStatus = objEDB.Status.ID
                        bAllYet = True
                    End If
                    If Not bAllYet Then .MoveNext()
                Loop
                .Close()
            End With
        End If
    End Function

    ''' <summary>
    ''' The toolbar's own customize dialog is cancelled and replaced by the Activities
    ''' configuration.
    ''' </summary>
    Private Sub tb_BeforeDisplayCustomizeDialog(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.BeforeDisplayCustomizeDialogEventArgs) Handles tb.BeforeDisplayCustomizeDialog
        e.Cancel = True
        ' During the BeforeDisplayCustomizeDialog event, set the Cancel property to True 
        ' in order to cancel the display of a dialog or wizard.
        Me.Activities.Configure()
    End Sub

    ''' <summary>
    ''' Tool clicks are ignored while InitializeForm is still filling tb.
    ''' </summary>
    Private Sub tb_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tb.ToolClick
        If m_Busy Then
        Else
            Me.ToolbarCommand(e.Tool.Key)
        End If
    End Sub

    ''' <summary>
    ''' A filter change writes pending edits, and WriteEDBData reloads the jobs itself, or else
    ''' reloads directly. A screen change loads the new screen's options and techs, resets the
    ''' scroll positions and reloads. Week style then scrolls to the current date in both cases.
    ''' </summary>
    Private Sub tb_ToolValueChanged(sender As System.Object, e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles tb.ToolValueChanged
        If m_Busy Then Exit Sub

        Select Case e.Tool.Key
            Case "EDBFILTERMODE"
                If Me.SelectedDispatchModified Then
                    Debug.Print("tb_ToolValueChanged")
                    WriteEDBData(DetailsViewModel.CurrentDispatchTask)
                Else
                    LoadJobs(True)
                End If

                If Me.objEDB.BoardStyle = DispatchBoards.eSchType.eTypeGhant Then
                    Me.objEDB.ScrollToCurrentDate()
                End If
            Case "EDBSCREENS"
                'Switching screen

                m_szSelectedScreen = EDBScreen()
                LoadScreenOptions()

                Dim objTemp As DispatchBoards = Me.objEDB
                LoadTechs(objTemp, m_szSelectedScreen)
                Me.objEDB = objTemp

                objEDB.ResetScrollPositions()

                LoadJobs(True)

                If Me.objEDB.BoardStyle = DispatchBoards.eSchType.eTypeGhant Then
                    Me.objEDB.ScrollToCurrentDate()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Reopens the mobile gate once the delay started by objEDB_MouseMoved has passed.
    ''' </summary>
    Private Sub m_TimerResetUpdateBoardFlag_Elapsed(sender As Object, e As Timers.ElapsedEventArgs) Handles m_TimerResetUpdateBoardFlag.Elapsed
        m_TimerResetUpdateBoardFlag.Stop()
        m_bToUpdateMobile = True
    End Sub

    ''' <summary>
    ''' By default Print, Email, Qualification and Customer are shown on the main bar as icons only.
    ''' </summary>
    Private Sub Activities_CreateDefaults() Handles Activities.CreateDefaults
        For Each item As ActivitiesToolbar.ActivityItem In Me.Activities.Items
            If item.Tool.Key = "PRINT" Or
                item.Tool.Key = "EMAIL" Or
                item.Tool.Key = "QUALIFICATION" Or
                item.Tool.Key = "CUSTOMER" Then
                item.DisplayOnMain = True
                item.DisplayIconOnly = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' The colors list is cleared first so that SetTechColor calls from the map refill it. Work is
    ''' done only after LoadTechs has built MapTechs and when maps are enabled: SetTechColor is
    ''' registered as the color callback, an open tech map view is left, and the map loads data for
    ''' the displayed date and the assigned techs.
    ''' </summary>
    Public Sub InitializeMap()
        m_techColors.Clear()

        Debug.Print("Initialize Map " & Date.Now.ToString)

        If MapTechs IsNot Nothing And DetailsViewModel.EnableMaps Then
            DetailsViewModel.Map.SetTechColor = New Action(Of TechColorModel)(AddressOf SetTechColor)

            If DetailsViewModel.Map.IsTechMapVisible Then DetailsViewModel.Map.GoBackCommand.Execute(Nothing)

            DetailsViewModel.Map.DispatchScheduleDate = CurrentDate.Value
            DetailsViewModel.Map.TechIDs = MapTechs

            DetailsViewModel.Map.LoadMapDataCommand.Execute(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Clears the stored colors and the board's marks, so the next LoadJobs without the map has
    ''' nothing to apply again.
    ''' </summary>
    Public Sub ClearTechColors()
        m_techColors.Clear()
        objEDB.ClearMarked()
    End Sub

    ''' <summary>
    ''' Stores the color so LoadJobs can apply it again after a reload, then marks the board and
    ''' redraws it at once.
    ''' </summary>
    Public Sub SetTechColor(model As TechColorModel)
        m_techColors.Add(model)
        objEDB.SetMarkedEx(model)
        objEDB.RedrawBoard()
    End Sub

End Class
