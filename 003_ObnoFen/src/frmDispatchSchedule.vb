' Implements a dispatch schedule and search screen that filters, lists, prints and reports on
' dispatches through the embedded ctlDispatchList control. The host sets the properties object,
' accounting objects and mode before showing the form, and Initialize then fills the filter combos
' and restores the list's saved state. Every display, print or report action first copies the
' filter controls into ctlDispatchList through SetScheduleProperties and then asks that control
' for its data. Selecting a dispatch either raises a ViewDispatch activity or, in search mode,
' closes the form with OK so the caller can read SelectedDispatch and SelectedCounter.
Imports System.Collections.Generic
Imports System.Collections.Specialized

''' <summary>
''' Both modes share one form, and the value of Mode decides what happens when a row is picked.
''' </summary>
Friend Class frmDispatchSchedule
    ''' <summary>
    ''' DispatchSearch hides the Print tool and makes a selection close the form rather than open
    ''' the dispatch.
    ''' </summary>
    Public Enum eScreenMode
        DispatchSchedule
        DispatchSearch
    End Enum

    ''' <summary>
    ''' Initialize reads ConnectionObject from this object, so SetPropertiesObject has to be called
    ''' before the form loads.
    ''' </summary>
    Private m_objProperties As RENBEDORProperties = Nothing
    Private m_objPT As PeachtreeInt = Nothing
    Private m_objQB As QBInterface = Nothing
    Private m_objMapObject As Object = Nothing
    ''' <summary>
    ''' Defaults to the moment the form is constructed, unless LogonDate is set. It is passed to the
    ''' schedule reports.
    ''' </summary>
    Private m_dtLogon As Date = Now
    Private m_szLogonName As String = ""
    ''' <summary>
    ''' Read once in Initialize and again on each selection, so changing it after load only affects
    ''' selection behaviour.
    ''' </summary>
    Private m_eMode As eScreenMode = eScreenMode.DispatchSchedule
    ''' <summary>
    ''' Stays empty until a dispatch is picked. The caller reads it after a search-mode dialog
    ''' returns OK.
    ''' </summary>
    Private m_szSelectedDispatch As String = ""
    Private m_szSelectedCounter As String = ""
    ''' <summary>
    ''' Both values of this flag currently raise the same ViewDispatch activity on selection.
    ''' </summary>
    Private m_bIsModal As Boolean = False
    ''' <summary>
    ''' Applied after Clear in Initialize, so these values survive the reset that every load
    ''' performs.
    ''' </summary>
    Private m_szInitialCustomer As String = ""
    Private m_szInitialLocation As String = ""

    Private m_szDeviceName As String = ""
    Private m_iCopies As Integer = 1

#Region "Properties"

    Public Property IsModal() As Boolean
        Get
            Return m_bIsModal
        End Get
        Set(ByVal bModal As Boolean)
            m_bIsModal = bModal
        End Set
    End Property

    ''' <summary>
    ''' Returns the dispatch recorded by the last DispatchSelected event, or an empty string if no
    ''' row has been picked.
    ''' </summary>
    ReadOnly Property SelectedDispatch() As String
        Get
            Return m_szSelectedDispatch
        End Get
    End Property

    ReadOnly Property SelectedCounter() As String
        Get
            Return m_szSelectedCounter
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Stored by reference and handed on to the list control, the customer box, the ticket printer
    ''' and the reports.
    ''' </summary>
    Public Sub SetPropertiesObject(ByVal objProperties As RENBEDORProperties)
        m_objProperties = objProperties

    End Sub

    Public Sub SetQuickBooksObject(ByRef QB As QBInterface)
        m_objQB = QB
    End Sub

    Public Sub SetPeachtreeObject(ByRef PT As PeachtreeInt)
        m_objPT = PT
    End Sub

    Public Sub SetMapPointObject(ByVal objMapPoint As Object)
        m_objMapObject = objMapPoint
    End Sub

    Public Property LogonDate() As DateTime
        Get
            Return m_dtLogon
        End Get
        Set(ByVal value As DateTime)
            m_dtLogon = Value
        End Set
    End Property

    Public Property LogonName() As String
        Get
            Return m_szLogonName
        End Get
        Set(ByVal value As String)
            m_szLogonName = Value
        End Set
    End Property

    Public Property Mode() As eScreenMode
        Get
            Return m_eMode
        End Get
        Set(ByVal value As eScreenMode)
            m_eMode = Value
        End Set
    End Property

    Public Property InitialCustomer() As String
        Get
            Return m_szInitialCustomer
        End Get
        Set(ByVal szInitialCustomer As String)
            m_szInitialCustomer = szInitialCustomer
        End Set
    End Property

    Public Property InitialLocation() As String
        Get
            Return m_szInitialLocation
        End Get
        Set(ByVal szInitialLocation As String)
            m_szInitialLocation = szInitialLocation
        End Set
    End Property

    ''' <summary>
    ''' Declared WithEvents so that each new PrintDispatchTickets instance has its events relayed
    ''' through this form's own events.
    ''' </summary>
    Private WithEvents m_PrintDispatches As PrintDispatchTickets

    Public Event PrintCrystalDispatch(ByVal Dispatch As String)
    ''' <summary>
    ''' Cancel is ByRef so a handler on this form's event can veto the print, and the change flows
    ''' back to the printer.
    ''' </summary>
    Public Event BeforePrintCrystalDispatches(ByRef Cancel As Boolean)
    Public Event AfterPrintCrystalDispatches()

    ''' <summary>
    ''' Holds the enum's default value unless SetDefaultDisplayMode is called before load. Only
    ''' Completed changes the start-up filters.
    ''' </summary>
    Private m_DisplayMode As DispatchScheduleForm.DefaultDisplayModeEnum
    Public Sub SetDefaultDisplayMode(ByVal mode As DispatchScheduleForm.DefaultDisplayModeEnum)
        m_DisplayMode = mode
    End Sub

    ''' <summary>
    ''' Saves the list's state before disposing it, so LoadState in the next Initialize can restore
    ''' it.
    ''' </summary>
    Private Sub frmDispatchSchedule_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ctlDispatchList.SaveState()
        ctlDispatchList.Dispose()
    End Sub

    Private Sub frmDispatchSchedule_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Initialize()
    End Sub

    ''' <summary>
    ''' Order matters here: connections are set before the combos are filled, Clear resets every
    ''' filter, and only then are the initial values and display-mode defaults applied.
    ''' </summary>
    Private Sub Initialize()

        ' In search mode the Print tool is hidden, so printing is only offered on the schedule
        ' screen.
        If m_eMode = eScreenMode.DispatchSearch Then
            tb.Tools("Print").SharedProps.Visible = False
        End If

        ' The location combo gets its connection now but is filled only once a customer is known,
        ' in LoadLocationFields.
        cbLocation.SetConnection(m_objProperties.ConnectionObject)

        ' Set Properties
        'UPGRADE_WARNING: Couldn't resolve default property of object m_objProperties. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        txtCustomer.SetProperties(m_objProperties)

        'UPGRADE_WARNING: Couldn't resolve default property of object m_objProperties. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        cbType.SetConnection(m_objProperties.ConnectionObject)
        cbType.FillNameValue(ctlADOFillCombo.FillTypeEnum.DispatchType, "", "", False)

        'Fill dispatch priority combo
        cbPriority.SetConnection(m_objProperties.ConnectionObject)
        cbPriority.FillNameValue(ctlADOFillCombo.FillTypeEnum.Priorities, "", "", False)

        ' Fill Status Combo
        FillStatusCodes()

        ' Fill Tech Combo
        'UPGRADE_WARNING: Couldn't resolve default property of object m_objProperties. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        objTechEditor.SetConnection(m_objProperties.ConnectionObject)
        ' Clearing first stops repeated loads from piling duplicate technician entries into the
        ' combo.
        objTechEditor.ClearNameValue()
        objTechEditor.FillNameValue(ctlADOFillCombo.FillTypeEnum.Tech, "", "", False)

        ctlDispatchList.SetPropertiesObject(m_objProperties)
        ' Called after SetPropertiesObject so the list has its properties object when it restores
        ' its saved state.
        ctlDispatchList.LoadState()

        ' Clear also sets the status back to the built-in Active Dispatches entry and empties the
        ' date ranges.
        Call Clear()

        ' Initialize controls with default screen values
        If Not String.IsNullOrEmpty(m_szInitialCustomer) Then
            ' The location list depends on the customer, so it is filled before the initial
            ' location is assigned below.
            txtCustomer.Value = m_szInitialCustomer
            LoadLocationFields()
        End If
        If Not String.IsNullOrEmpty(m_szInitialLocation) Then
            cbLocation.Value = m_szInitialLocation
        End If

        ' Process screen's display mode
        Select Case m_DisplayMode
            ' Active leaves the Clear defaults in place and does not load the list until the user
            ' asks for a display.
            Case DispatchScheduleForm.DefaultDisplayModeEnum.Active
            Case DispatchScheduleForm.DefaultDisplayModeEnum.Completed
                Me.cbStatus.Text = "Completed Dispatches"
                ' Completed mode covers the 30 days up to today, with both bounds truncated to
                ' midnight by .Date, and then loads the list at once.
                Me.deCompletedFrom.Value = Now.AddDays(-30).Date
                Me.deCompletedTo.Value = Now.Date
                UpdateDisplay()
        End Select

    End Sub

    ''' <summary>
    ''' Rebuilds the status combo: seven fixed entries first, then each code from StatCode in Code
    ''' order.
    ''' </summary>
    Private Sub FillStatusCodes()
        Dim objCodes As SolveTia.Recordset
        Dim iIndex As Integer

        cbStatus.Items.Clear()
        cbStatus.Items.Add("")
        cbStatus.Items.Add("All Dispatches")
        ' Items.Add returns the new position, so iIndex is 2 here because the blank entry sits at
        ' 0 and All Dispatches at 1.
        iIndex = cbStatus.Items.Add("Active Dispatches")
        cbStatus.Items.Add("Completed Dispatches")
        cbStatus.Items.Add("Invoiced Dispatches")
        cbStatus.Items.Add("UnInvoiced Dispatches")
        cbStatus.Items.Add("PO Received on Active Dispatch")

        ' Add any status codes that user has created
        objCodes = New SolveTia.Recordset
        ' The recordset is forward-only and read-only, since it is read once from start to end and
        ' then closed.
        With objCodes
            'UPGRADE_WARNING: Couldn't resolve default property of object m_objProperties.ConnectionObject. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            .Open("SELECT Code FROM StatCode ORDER BY Code;", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            Do While Not .EOF
                cbStatus.Items.Add(objCodes.Fields("Code").Value)
                .MoveNext()
            Loop
            .Close()
        End With
        objCodes = Nothing

        ' Default to Active Dispatches
        cbStatus.SelectedIndex = iIndex
    End Sub

    ''' <summary>
    ''' Resets every filter to its default and empties the list. It does not reload dispatches.
    ''' </summary>
    Private Sub Clear()

        ' Clear out fields and list
        ctlDispatchList.Clear()
        txtCustomer.Value = ""
        cbType.Text = ""
        txtZone.Text = ""
        tbNotes.Text = ""
        tbPO.Text = ""
        cbPriority.Text = ""
        cbLocation.Value = ""
        cbOrderBy.SelectedIndex = 1
        ' Index 2 is Active Dispatches, the same default that FillStatusCodes picks.
        cbStatus.SelectedIndex = 2
        objTechEditor.Text = ""
        ' Assigning Nothing leaves each date range open, so that bound is not used as a filter.
        deDispatchedFrom.Value = Nothing
        deDispatchedTo.Value = Nothing
        dePromisedFrom.Value = Nothing
        dePromisedTo.Value = Nothing
        deCompletedFrom.Value = Nothing
        deCompletedTo.Value = Nothing
    End Sub

    ''' <summary>
    ''' Dispatches on the tool's Key, so a renamed key in the toolbar would silently do nothing
    ''' here.
    ''' </summary>
    Private Sub tb_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tb.ToolClick
        Dim sKey As String = e.Tool.Key
        Select Case sKey
            Case "Help"
                ShowHelp(Me.Text)
            Case "Clear"
                Clear()
                txtCustomer.Focus()
            Case "Exit"
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            Case "Display"
                UpdateDisplay()
            Case "Dispatch Tickets"
                ' The list is refreshed first so the tickets match the filters as they are shown
                ' now, not an older load.
                UpdateDisplay()
                Dim listOfDispatches As StringCollection = ctlDispatchList.Dispatches()
                ' An empty list stops here with a message, and no printer object is created.
                If listOfDispatches.Count = 0 Then
                    ShowMessageBox("No dispatches to print", MsgBoxStyle.Exclamation, "Print Dispatch Error")
                    Exit Sub
                End If

                ' A new instance is made for each print run; assigning it to the WithEvents field
                ' rewires the relayed events.
                m_PrintDispatches = New PrintDispatchTickets
                With m_PrintDispatches
                    'UPGRADE_WARNING: Couldn't resolve default property of object m_objProperties. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    .SetProperties(m_objProperties)
                    .SetQuickBooksObject(m_objQB)
                    .SetPeachtreeObject(m_objPT)

                    .DispatchList = listOfDispatches

                    .PrintDispatches()
                End With

            Case "Schedule"

                ' Copies the current filters into the list, including the user's own choice of
                ' order from cbOrderBy.
                SetScheduleProperties()

                Dim objEnumOrderBy As ctlDispatchList.DispatchListOrderBy
                ' The user's order is saved so it can be put back after the report, which needs
                ' the rows grouped by technician.
                objEnumOrderBy = ctlDispatchList.OrderBy

                ' Make sure that it's ordered by Tech for this report
                ctlDispatchList.OrderBy = ctlDispatchList.DispatchListOrderBy.Tech

                Dim objRS As SolveTia.Recordset
                Dim objReport As ReportInterface

                ' An error from the query or the report shows a message. The order reset after End
                ' Try still runs, but objRS is not closed on that path.
                Try
                    ' Return Recordset for Query
                    objRS = ctlDispatchList.ReturnRecordset("EmpName, Employee.LastName, Employee.FirstName, Dispatch.Dispatch, DispTech.Serviceman, DispTech.TPromDate, DispTech.TPromTime, " & "Location.LocName, Location.Add1, Location.Add2, Location.City, Location.State, Location.Zip, " & "Location.Contact, Location.Contact2, Location.Contact3, Location.Contact4, " & "Location.Contact5, Location.Contact6, " & "Location.Phone1, Location.Phone2, Location.Phone3, Location.Phone4, Location.Phone5, Location.Phone6")

                    objReport = New ReportInterface
                    With objReport
                        .LogonName = LogonName
                        .LogonDate = m_dtLogon
                        'UPGRADE_WARNING: Couldn't resolve default property of object m_objProperties. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        .SetProperties(m_objProperties)
                        .Recordset = objRS
                        ' Uses the same column list as the plain schedule and a report layout
                        ' without notes.
                        .Report = "rptDispatchScheduleByTech.xml"
                        .Title = "Dispatch Schedule"

                        .PrintReport(True)
                    End With

                    objRS.Close()

                Catch ex As Exception
                    Call ShowMessageBox("Error returning recordset: " & ex.Message, vbOKOnly + vbCritical, "Error")
                End Try

                ' Reset order by
                ctlDispatchList.OrderBy = objEnumOrderBy

            ' Works like Schedule, but adds the dispatch and location notes under the aliases
            ' DispatchNotes and LocationNotes and uses a layout that shows them.
            Case "Schedule With Notes"

                SetScheduleProperties()

                Dim objEnumOrderBy As ctlDispatchList.DispatchListOrderBy

                objEnumOrderBy = ctlDispatchList.OrderBy

                ' Make sure that it's ordered by Tech for this report
                ctlDispatchList.OrderBy = ctlDispatchList.DispatchListOrderBy.Tech

                Try
                    ' Return Recordset for Query
                    Dim objRS As SolveTia.Recordset

                    objRS = ctlDispatchList.ReturnRecordset("EmpName, Employee.LastName, Employee.FirstName, Dispatch.Dispatch, DispTech.Serviceman, DispTech.TPromDate, DispTech.TPromTime, " & "Location.LocName, Location.Add1, Location.Add2, Location.City, Location.State, Location.Zip, " & "Location.Contact, Location.Contact2, Location.Contact3, Location.Contact4, " & "Location.Contact5, Location.Contact6, " & "Location.Phone1, Location.Phone2, Location.Phone3, Location.Phone4, Location.Phone5, Location.Phone6, " & "Dispatch.Notes AS DispatchNotes, Location.Notes AS LocationNotes")

                    Dim objReport As New ReportInterface

                    With objReport
                        .LogonName = LogonName
                        .LogonDate = m_dtLogon
                        'UPGRADE_WARNING: Couldn't resolve default property of object m_objProperties. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        .SetProperties(m_objProperties)
                        .Recordset = objRS
                        .Report = "rptDispatchScheduleByTechWithNotes.xml"
                        .Title = "Dispatch Schedule"

                        .PrintReport(True)
                    End With

                    objRS.Close()

                Catch ex As Exception
                    Call ShowMessageBox("Error returning recordset: " & ex.Message, vbOKOnly + vbCritical, "Error")
                End Try

                ' Reset order by
                ctlDispatchList.OrderBy = objEnumOrderBy

        End Select
    End Sub

    ''' <summary>
    ''' This is the single place that moves the filter controls into ctlDispatchList; display,
    ''' tickets and both reports all go through it.
    ''' </summary>
    Private Sub SetScheduleProperties()
        'UPGRADE_WARNING: Couldn't resolve default property of object m_objProperties. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        ctlDispatchList.SetPropertiesObject(m_objProperties)

        With ctlDispatchList
            .CustNo = txtCustomer.Value
            .LocNo = cbLocation.Value
            .Priority = cbPriority.Value
            .Zone = txtZone.Text
            .NotesFilter = tbNotes.Text
            .PO = tbPO.Text
            .TechID = objTechEditor.Value
            .PromiseDateStart = dePromisedFrom.Value
            .PromiseDateEnd = dePromisedTo.Value
            .DispatchDateStart = deDispatchedFrom.Value
            .DispatchDateEnd = deDispatchedTo.Value
            .CompleteDateStart = deCompletedFrom.Value
            .CompleteDateEnd = deCompletedTo.Value
            ' Status receives the selected text, which is either a built-in entry such as
            ' Completed Dispatches or a user StatCode.
            .Status = cbStatus.SelectedItem
            .Type = cbType.Value

            ' If the selected text matches none of these three names, OrderBy keeps whatever value
            ' the list already had.
            Select Case cbOrderBy.SelectedItem
                Case "Dispatch"
                    .OrderBy = ctlDispatchList.DispatchListOrderBy.Dispatch
                Case "Date Promised"
                    .OrderBy = ctlDispatchList.DispatchListOrderBy.PromDate
                Case "Tech"
                    .OrderBy = ctlDispatchList.DispatchListOrderBy.Tech
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Reloads the list from the current filter controls.
    ''' </summary>
    Private Sub UpdateDisplay()
        SetScheduleProperties()
        With ctlDispatchList
            .LoadDispatches()
        End With
    End Sub

    ''' <summary>
    ''' Triggered by the customer box. The location combo is refilled for the new customer before
    ''' the location is set, so the value can be found in its list.
    ''' </summary>
    Private Sub txtCustomer_LoadCustomer(ByVal szCustomer As String, ByVal szLocation As String) Handles txtCustomer.LoadCustomer
        txtCustomer.Value = szCustomer
        LoadLocationFields()
        cbLocation.Value = szLocation
    End Sub

    ''' <summary>
    ''' Fills the location combo with the locations of the customer now in txtCustomer, with no
    ''' other filter.
    ''' </summary>
    Private Sub LoadLocationFields()
        Dim objCombo As ctlADOFillCombo

        objCombo = cbLocation
        objCombo.FillNameValue(ctlADOFillCombo.FillTypeEnum.Location, txtCustomer.Value, "", False)
    End Sub

    ''' <summary>
    ''' The dispatch and counter are stored before branching, so in search mode they are already set
    ''' when the dialog returns.
    ''' </summary>
    Private Sub ctlDispatchList_DispatchSelected(ByVal szDispatch As String, ByVal szCounter As String) Handles ctlDispatchList.DispatchSelected
        m_szSelectedDispatch = szDispatch
        m_szSelectedCounter = szCounter

        If m_eMode = eScreenMode.DispatchSchedule Then
            If IsModal Then
                ' Builds a ViewDispatch activity with one field set that holds the dispatch as its
                ' Dispatch parameter, and routes it through the shared event handler.
                Dim model = New SolveTia.Models.ReportViewActivityModel With {.ActivityID = SolveTia.Models.ReportViewActivityModel.ActivityIDEnum.ViewDispatch}
                Dim fields = New SolveTia.Models.ReportViewActivityFieldsModel
                fields.Fields.Add(New SolveTia.Models.ReportViewActivityFieldModel With {.Value = szDispatch, .ParamType = SolveTia.Models.ReportViewActivityFieldModel.ParamEnum.Dispatch})
                model.LaunchValues.Add(fields)
                SolveTia.EventRouting.Events.Handler.RaiseActivity(model)
            Else
                Dim activity = New SolveTia.Models.ReportViewActivityModel With {.ActivityID = SolveTia.Models.ReportViewActivityModel.ActivityIDEnum.ViewDispatch}
                Dim launchFields = New SolveTia.Models.ReportViewActivityFieldsModel
                launchFields.Fields.Add(New SolveTia.Models.ReportViewActivityFieldModel With {.Value = szDispatch, .ParamType = SolveTia.Models.ReportViewActivityFieldModel.ParamEnum.Dispatch})
                activity.LaunchValues.Add(launchFields)
                SolveTia.EventRouting.Events.Handler.RaiseActivity(activity)
            End If
        Else
            ' Returning OK tells the caller that SelectedDispatch and SelectedCounter hold a real
            ' choice. Exit returns Cancel instead.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub cbStatus_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbStatus.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Relays the printer's events to this form's own listeners, so the host never needs a
    ''' reference to the PrintDispatchTickets instance.
    ''' </summary>
    Private Sub m_PrintDispatches_AfterPrintCrystalDispatches() Handles m_PrintDispatches.AfterPrintCrystalDispatches
        RaiseEvent AfterPrintCrystalDispatches()
    End Sub


    ''' <summary>
    ''' Passing the ByRef Cancel on lets a listener's veto flow back to the printer.
    ''' </summary>
    Private Sub m_PrintDispatches_BeforePrintCrystalDispatches(ByRef Cancel As Boolean) Handles m_PrintDispatches.BeforePrintCrystalDispatches
        RaiseEvent BeforePrintCrystalDispatches(Cancel)
    End Sub

    ''' <summary>
    ''' Raised once for each dispatch the printer reports, with its dispatch number.
    ''' </summary>
    Private Sub m_PrintDispatches_PrintCrystalDispatch(ByVal Dispatch As String) Handles m_PrintDispatches.PrintCrystalDispatch
        RaiseEvent PrintCrystalDispatch(Dispatch)
    End Sub
End Class
