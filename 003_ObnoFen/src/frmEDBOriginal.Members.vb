' Drives the dispatch board's screen choice, details pane, call search, technician paging and map.
' LoadScreenNames reads the logged-on user's DispUser row to fill the screen list and layout
' values. LoadScreenOptions then reads the chosen screen's zone, priority, display and status
' filters from DispScrn, and ShowOptions lets the user change them before technicians and calls
' are reloaded. FillFields copies a board line and its dispatch record into the pane with m_Busy
' raised, so the change handlers do not set the save flag. Later edits set it, and WriteEDBData
' passes technician, status and time to SaveChanges, writes notes directly, reloads the board and
' finds the same line again through UpdateFields.
Imports ADODB

''' <summary>
''' The board's details pane and screen settings: the call picked on the board is shown in the
''' fields under it (FillFields), its technician, status and promised time can be changed there and
''' written back through DispatchUpdate (WriteEDBData, SaveChanges), the dispatcher's screens come
''' from DispUser/DispScrn, and the map shows the technicians' last positions (MobPosition).
''' </summary>
Partial Public Class frmEDBOriginal

    ''' <summary>
    ''' Passed as the promised time when the date field holds no date, and as the last argument of
    ''' the DispatchUpdate save call.
    ''' </summary>
    Private Const NO_DATE As Date = #1/1/1962#

#Region "Screens"

    ''' <summary>The dispatcher's screens (DispUser) in the screen list, the last one used selected; all screens when he has none.</summary>
    Public Sub LoadScreenNames()
        ' The list is rebuilt on each call and the selection is reset, so the fallbacks below can
        ' tell that nothing was chosen yet.
        Dim ECB As Infragistics.Win.UltraWinToolbars.ComboBoxTool = tb.Tools("EDBSCREENS")
        ECB.ValueList.ValueListItems.Clear()
        m_szSelectedScreen = ""
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = m_Prop.ConnectionObject.BaseConnection
        cmd.CommandText = "SELECT * FROM DispUser WHERE [User] = ?"
        ' The user's settings row is looked up by logon name as a parameter, not by building the
        ' text into the query.
        cmd.Parameters.Append(cmd.CreateParameter("User", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 100, LogonName))
        Dim rs As New SolveTia.Recordset
        rs.Open(cmd, cmd.ActiveConnection, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        ' With no DispUser row, the dispatcher name and the layout values keep whatever they held
        ' before.
        If Not rs.EOF Then
            m_szDispatcher = ObjectToString(rs.Fields("Dispatcher").Value)
            m_szSelectedScreen = ObjectToString(rs.Fields("Screen").Value)
            m_szOldSelectedScreen = m_szSelectedScreen
            ' Val reads a leading number and gives 0 for blank or non-numeric text, so an empty
            ' PosBoardSplit becomes 0.
            m_iHorizontalSplit = CInt(Val(ObjectToString(rs.Fields("PosBoardSplit").Value)))
            m_iBoardStyle = CInt(Val(ObjectToString(rs.Fields("BoardStyle").Value)))
            ' The map splitter is moved only for a positive stored value; 0 or blank keeps the
            ' current distance.
            If Val(ObjectToString(rs.Fields("PosMapSplit").Value)) > 0 Then splitEDBVert.SplitterDistance = CInt(Val(ObjectToString(rs.Fields("PosMapSplit").Value)))
            ' Up to four board slots, Board1 to Board4, are read and blank slots are skipped. When
            ' the row's Screen column is empty, the first filled slot becomes the selection:
            ' Board1 blank and Board2 'EAST' selects 'EAST'.
            For i As Integer = 1 To 4
                Dim szScreen As String = ObjectToString(rs.Fields("Board" & i).Value).Trim
                If szScreen.Length > 0 Then
                    ECB.ValueList.ValueListItems.Add(szScreen)
                    If m_szSelectedScreen.Length = 0 Then m_szSelectedScreen = szScreen
                End If
            Next
        End If
        rs.Close()

        ' With no personal screens (no row, or all four slots blank), every DispScrn screen is
        ' offered in name order.
        If ECB.ValueList.ValueListItems.Count = 0 Then
            Dim szMaster As String = ""
            rs.Open("SELECT [Screen], [Master] FROM DispScrn ORDER BY [Screen]", m_Prop.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            Do While Not rs.EOF
                Dim szScreen As String = ObjectToString(rs.Fields("Screen").Value)
                ECB.ValueList.ValueListItems.Add(szScreen)
                ' Only the first screen flagged Master, in name order, is remembered.
                If szMaster.Length = 0 AndAlso ObjectToBoolean(rs.Fields("Master").Value) Then szMaster = szScreen
                rs.MoveNext()
            Loop
            rs.Close()
            ' Fallback order is the Screen saved in DispUser, then the master screen, then the
            ' first listed screen. With no screens at all the selection stays empty and
            ' LoadScreenOptions returns at once.
            If m_szSelectedScreen.Length = 0 Then m_szSelectedScreen = szMaster
            If m_szSelectedScreen.Length = 0 AndAlso ECB.ValueList.ValueListItems.Count > 0 Then m_szSelectedScreen = CStr(ECB.ValueList.ValueListItems(0).DataValue)
        End If
        ' Text and Value are both set so the tool shows and holds the same screen; that screen's
        ' filters are read next.
        ECB.Text = m_szSelectedScreen
        ECB.Value = m_szSelectedScreen
        LoadScreenOptions()
    End Sub

    ''' <summary>The selected screen's filters (DispScrn): zones, priorities, display, date mode and the statuses shown.</summary>
    Public Sub LoadScreenOptions()
        ' With no screen chosen, the current filter fields are left as they are.
        If String.IsNullOrEmpty(m_szSelectedScreen) Then Return
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = m_Prop.ConnectionObject.BaseConnection
        cmd.CommandText = "SELECT * FROM DispScrn WHERE [Screen] = ?"
        cmd.Parameters.Append(cmd.CreateParameter("Screen", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 100, m_szSelectedScreen))
        Dim rs As New SolveTia.Recordset
        rs.Open(cmd, cmd.ActiveConnection, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        ' Blank Display or DateMode values become 0 through Val.
        If Not rs.EOF Then
            m_szZoneBegin = ObjectToString(rs.Fields("ZoneBegin").Value)
            m_szZoneEnd = ObjectToString(rs.Fields("ZoneEnd").Value)
            m_szPriorityBegin = ObjectToString(rs.Fields("PriorBegin").Value)
            m_szPriorityEnd = ObjectToString(rs.Fields("PriorEnd").Value)
            m_iDispDisplay = CInt(Val(ObjectToString(rs.Fields("Display").Value)))
            m_iDateMode = CInt(Val(ObjectToString(rs.Fields("DateMode").Value)))
            m_szDispTerms = ObjectToString(rs.Fields("Terms").Value)
        Else
            ' When the screen is missing, the previous filter values stay in force.
            ShowMessageBox("The dispatch board '" & m_szSelectedScreen & "' could not be located.", MsgBoxStyle.Critical, "Error")
        End If
        rs.Close()
    End Sub

    ''' <summary>The board options; the screen's filters, technicians and calls are loaded again after.</summary>
    Public Sub ShowOptions()
        ' The options form works on copies of the filter fields. Every value, including the
        ' selected screen, is read back after ShowForm returns, whether or not the user changed
        ' it.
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
        ' Auto-load on highlight and the date display mode come from the workstation's local
        ' properties, not from the screen row.
        With objEDB
            .AutoLoadOnHighlight = SolveTia.ESCBase.ESCBase.LocalProperties.DispAutoLoadSelected
            .SetDateDisplayMode(SolveTia.ESCBase.ESCBase.LocalProperties.DispDisplayMode)
        End With
        ' An exception from setting the tool's value is swallowed so the reload below still runs.
        Try
            CType(tb.Tools("EDBSCREENS"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).Value = m_szSelectedScreen
        Catch ex As Exception
        End Try
        ' The screen's filters must be read before technicians and calls are loaded for that
        ' screen.
        LoadScreenOptions()
        LoadTechs(objEDB, m_szSelectedScreen)
        LoadJobs()
        objEDB.Focus()
    End Sub

#End Region

#Region "Details pane"

    ''' <summary>Whether the details were changed; the Save tool follows it.</summary>
    Private Sub SetSaveFlag(ByVal bChanged As Boolean)
        ' SendDispatchAsEmail reads m_bSaveFlag to decide whether pending edits must be written
        ' first.
        m_bSaveFlag = bChanged
        Try
            ' A failure to reach the Save tool is ignored; the flag itself is already set.
            tb.Tools("SAVE").SharedProps.Enabled = bChanged
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ClearFields()
        ' m_Busy is raised while the fields are blanked so the change handlers do not mark the
        ' pane as edited. Its earlier value is restored rather than cleared, so a caller that
        ' already set it keeps it.
        Dim bWas As Boolean = m_Busy
        m_Busy = True
        DispatchNo.Text = ""
        Customer.Text = ""
        LocationNo.Text = ""
        Contact.Text = ""
        Priority.Text = ""
        DispatchType.Text = ""
        txtAddress.Text = ""
        Tech.Value = ""
        Status.Value = ""
        PromisedDate.Value = Nothing
        PromisedTime.Text = ""
        Notes.Text = ""
        For r As Integer = 0 To Complaints.Rows.Count - 1
            Complaints(r, 0) = ""
        Next
        ' Only the fixed header rows remain in the phone grid.
        gridPhone.Rows.Count = gridPhone.Rows.Fixed
        m_szTechCount = ""
        m_dPromDate = Date.MinValue
        m_bMultiTech = False
        m_NotesDataChanged = False
        m_Busy = bWas
        ' Called after m_Busy is restored; it clears the flag and disables Save.
        SetSaveFlag(False)
    End Sub

    ''' <summary>Shows the call at ArrayRef on the board (its dispatch and technician line) in the details pane.</summary>
    Public Sub FillFields(ByVal ArrayRef As Long)
        ' An index outside the board, such as -1, blanks the pane instead of showing a line.
        If ArrayRef < 0 OrElse ArrayRef >= objEDB.Jobs.Count Then
            ClearFields()
            Return
        End If
        Dim objDisp As New DispatchRecord
        objDisp.SetProperties(m_Prop)
        objDisp.SetConnection(m_Prop.ConnectionObject)
        ' The dispatch is loaded by the line's Name. If loading fails, the pane is blanked and the
        ' loader's error is shown under that dispatch number.
        If Not objDisp.Load(objEDB.Jobs.Name(ArrayRef)) Then
            ClearFields()
            ShowMessageBox(objDisp.ErrorDescription, MsgBoxStyle.Exclamation, "Dispatch " & objEDB.Jobs.Name(ArrayRef))
            Return
        End If
        objDisp.FillLocation()
        Dim bWas As Boolean = m_Busy
        m_Busy = True
        ' Makes this line the board's current record.
        objEDB.Jobs.CurrentRecord = CInt(ArrayRef)
        With objDisp
            DispatchNo.Text = .Dispatch
            Customer.Text = .Customer
            LocationNo.Text = .Location
            Contact.Text = .CalledInBy
            Priority.Text = .Priority
            DispatchType.Text = .Terms
            ' The address block is location name, first line, an optional second line, then 'City,
            ' State Zip'. An empty Add2 gives three lines.
            Dim szAddress As String = .Address.LocName & vbCrLf & .Address.Add1
            If Not String.IsNullOrEmpty(.Address.Add2) Then szAddress &= vbCrLf & .Address.Add2
            txtAddress.Text = szAddress & vbCrLf & .Address.City & ", " & .Address.State & " " & .Address.Zip
            Notes.Text = .Notes
            ' The four service request texts fill the complaint grid's first column row by row;
            ' any grid rows past the fourth are blanked.
            Dim aRequests As String() = {.ServiceRequest1, .ServiceRequest2, .ServiceRequest3, .ServiceRequest4}
            For r As Integer = 0 To Complaints.Rows.Count - 1
                Complaints(r, 0) = If(r < aRequests.Length, ObjectToString(aRequests(r)), "")
            Next
            gridPhone.Rows.Count = gridPhone.Rows.Fixed
            ' Six contact slots are checked. A slot is listed only when it exists and has a name
            ' or a phone, added as name and phone separated by a tab so each lands in its own
            ' column.
            For i As Integer = 0 To 5
                Dim c As Object = .Address.Contacts(i)
                If c IsNot Nothing AndAlso (ObjectToString(c.Name).Length > 0 OrElse ObjectToString(c.Phone).Length > 0) Then
                    gridPhone.AddItem(ObjectToString(c.Name) & vbTab & ObjectToString(c.Phone))
                End If
            Next
            ' More than one technician on the dispatch lets SendDispatchAsEmail offer to page them
            ' all.
            m_bMultiTech = .Techs.Count > 1
        End With
        ' The line ID is kept zero-padded to three digits, so 7 becomes '007'. UpdateFields and
        ' WriteEDBData find this line again by dispatch name plus this string.
        m_szTechCount = Format(objEDB.Jobs.LineID(ArrayRef), "000")
        Tech.Value = objEDB.Jobs.TechID(ArrayRef)
        ' An unknown status ID leaves the Status field as it was.
        If objEDB.Status.SelectByID(objEDB.Jobs.StatusID(ArrayRef)) Then Status.Value = objEDB.Status.Name
        ' Promised date and time both come from the line's start; a start of 3:05 PM shows that
        ' day and '3:05 PM'.
        m_dPromDate = objEDB.Jobs.DateStart(ArrayRef)
        PromisedDate.Value = m_dPromDate.Date
        PromisedTime.Text = Format(m_dPromDate, "h:mm tt")
        ' Values just loaded from the record count as unchanged.
        m_NotesDataChanged = False
        m_Busy = bWas
        SetSaveFlag(False)
    End Sub

    ''' <summary>Shows the current call again (after a change moved it to another line).</summary>
    Public Sub UpdateFields()
        ' Scans for the same dispatch and padded line ID. If no line matches after a reload,
        ' nothing is refilled and the pane keeps its last content.
        For i As Integer = 0 To objEDB.Jobs.Count - 1
            If objEDB.Jobs.Name(i) = DispatchNo.Text AndAlso Format(objEDB.Jobs.LineID(i), "000") = m_szTechCount Then
                FillFields(i)
                Return
            End If
        Next
    End Sub

    Private Sub Detail_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles PromisedTime.TextChanged, PromisedDate.ValueChanged
        ' Edits made while m_Busy is set, or with no call shown, do not mark the pane as changed.
        If Not m_Busy AndAlso DispatchNo.Text.Length > 0 Then SetSaveFlag(True)
    End Sub

    Private Sub Combo_CommittedValue(ByVal e As System.EventArgs) Handles Tech.CommittedValue, Status.CommittedValue
        ' Same rule as Detail_Changed, applied to committed technician and status picks.
        If Not m_Busy AndAlso DispatchNo.Text.Length > 0 Then SetSaveFlag(True)
    End Sub

    ''' <summary>Writes the details pane's technician, status, promised time and notes for the call shown, then reloads the board.</summary>
    Private Sub WriteEDBData()
        ' A call and a technician are required; without either the method only beeps.
        If DispatchNo.Text.Length = 0 OrElse String.IsNullOrEmpty(Tech.Value) Then
            Beep()
            Return
        End If
        If String.IsNullOrEmpty(Status.Value) Then
            ShowMessageBox("There is no status on the call you are trying to modify.  Before you can modify the call you will have to recall it into Dispatch Entry and set the status.", MsgBoxStyle.Exclamation, "No Status")
            Return
        End If
        ' Finds the board line being edited. Without a match nothing is saved, but the flags are
        ' still cleared and the board reloaded below.
        For i As Integer = 0 To objEDB.Jobs.Count - 1
            If objEDB.Jobs.Name(i) = DispatchNo.Text AndAlso Format(objEDB.Jobs.LineID(i), "000") = m_szTechCount Then
                ' The date part comes from PromisedDate and the time of day from PromisedTime, so
                ' a date plus '2:30 PM' gives that day at 14:30. An unparsable time keeps
                ' midnight, and no date sends NO_DATE.
                Dim dNew As Date = NO_DATE
                If IsDate(PromisedDate.Value) Then
                    dNew = CDate(PromisedDate.Value).Date
                    If IsDate(PromisedTime.Text) Then dNew = dNew.Add(CDate(PromisedTime.Text).TimeOfDay)
                End If
                ' The status text shown is turned back into its ID; an unknown text skips the
                ' save.
                If objEDB.Status.SelectByTag(Status.Value) Then
                    ' The line's current duration is passed unchanged.
                    Dim szLineID As String = SaveChanges(i, Tech.Value, objEDB.Status.ID, objEDB.Jobs.Duration(i), dNew)
                    ' A non-empty result is the saved line's ID, which may differ from before. It
                    ' replaces m_szTechCount so UpdateFields can find the moved line.
                    If szLineID.Length > 0 Then
                        m_szTechCount = szLineID
                        ' Notes are written straight to the Dispatch row, and only after the line
                        ' save succeeded. The parameter size is kept at least 1, so empty notes
                        ' still get a positive length.
                        If m_NotesDataChanged Then
                            Dim cmd As New ADODB.Command
                            cmd.ActiveConnection = m_Prop.ConnectionObject.BaseConnection
                            cmd.CommandText = "UPDATE Dispatch SET Notes = ? WHERE Dispatch = ?"
                            cmd.Parameters.Append(cmd.CreateParameter("Notes", DataTypeEnum.adLongVarChar, ParameterDirectionEnum.adParamInput, Math.Max(1, Notes.Text.Length), Notes.Text))
                            cmd.Parameters.Append(cmd.CreateParameter("Dispatch", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 100, DispatchNo.Text))
                            cmd.Execute()
                        End If
                    End If
                End If
                Exit For
            End If
        Next
        ' The flags are cleared whatever the outcome; then the board is reloaded and the pane
        ' refilled from the line that now holds the call.
        m_NotesDataChanged = False
        SetSaveFlag(False)
        LoadJobs()
        UpdateFields()
    End Sub

    ''' <summary>
    ''' A change of technician, status, duration or time of the call at ArrayRef, through
    ''' DispatchUpdate; returns the call's (new) technician line, "" after showing why not.
    ''' </summary>
    Private Function SaveChanges(ByVal ArrayRef As Integer, ByVal NewTech As String, ByVal NewStatus As Integer, ByVal NewDuration As Integer, ByVal NewDateTime As Date) As String
        ' DispatchUpdate takes status names, not IDs. Each SelectByID moves the board's status
        ' list, so each Name is read right after its own select.
        Dim szOldStatus, szNewStatus As String
        If Not objEDB.Status.SelectByID(objEDB.Jobs.StatusID(ArrayRef)) Then
            ShowMessageBox("Could not find the existing status code", MsgBoxStyle.Critical, "Error")
            Return ""
        End If
        szOldStatus = objEDB.Status.Name
        If Not objEDB.Status.SelectByID(NewStatus) Then
            ShowMessageBox("Could not find the new status code", MsgBoxStyle.Critical, "Error")
            Return ""
        End If
        szNewStatus = objEDB.Status.Name
        Dim szLineID As String
        ' The update object is set up again on each call with the dispatcher name read in
        ' LoadScreenNames, the logon data and the connection.
        With m_DispatchUpdate
            .Dispatcher = m_szDispatcher
            .LogonDate = LogonDate
            .SetConnection(m_Prop.ConnectionObject)
            .SetPropertiesObject(m_Prop)
            .UserName = LogonName
            ' The old values (dispatch, technician, line, status, mobile flag) come from the board
            ' line and the new ones from the arguments; the notes-changed flag is passed on as
            ' well.
            szLineID = .SaveChanges(objEDB.Jobs.Name(ArrayRef), objEDB.Jobs.TechID(ArrayRef), objEDB.Jobs.LineID(ArrayRef), szOldStatus, objEDB.Jobs.Mobile(ArrayRef),
                                    NewTech, szNewStatus, NewDuration, m_NotesDataChanged, LogonDate, NewDateTime, "", NO_DATE)
            If String.IsNullOrEmpty(szLineID) Then ShowMessageBox(.ErrorDescription, MsgBoxStyle.Critical, "Error")
        End With
        ' Callers treat an empty result as failure.
        Return ObjectToString(szLineID)
    End Function

    ''' <summary>
    ''' A call moved between an assigned and an unassigned technician: the statuses marked to be set
    ''' on assigning (or unassigning) are offered in order; the first accepted is returned.
    ''' </summary>
    Public Function AutoChangeStatus(ByVal SourceTech As String, ByVal DestTech As String, ByVal Status As Integer) As Integer
        ' The incoming status is the result unless the call moves between a technician with
        ' Unassign 'Y' and one without.
        AutoChangeStatus = Status
        If Not objEDB.Status.SelectByID(Status) Then Exit Function
        Dim szOldStatus As String = objEDB.Status.Name
        Dim szSource As String = UnassignOf(SourceTech)
        Dim szDest As String = UnassignOf(DestTech)
        Dim szField As String = ""
        ' Only such a crossing matters. Y to non-Y offers SetAssign statuses and non-Y to Y offers
        ' SetUnassgn ones; Y to Y or non-Y to non-Y returns Status unchanged.
        If szSource = "Y" AndAlso szDest <> "Y" Then szField = "SetAssign"
        If szSource <> "Y" AndAlso szDest = "Y" Then szField = "SetUnassgn"
        If szField.Length = 0 Then Exit Function
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = m_Prop.ConnectionObject.BaseConnection
        ' The column is one of the two fixed names chosen above. The current code is excluded, and
        ' candidates come in Order sequence.
        cmd.CommandText = "SELECT [Code] FROM StatCode WHERE [" & szField & "] = 'Y' AND [Code] <> ? ORDER BY [Order]"
        cmd.Parameters.Append(cmd.CreateParameter("Code", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 100, szOldStatus))
        Dim rs As New SolveTia.Recordset
        rs.Open(cmd, cmd.ActiveConnection, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        Do While Not rs.EOF
            ' Each candidate is offered in turn with No as the default button. The first Yes wins;
            ' answering No to all keeps the old status.
            If ShowMessageBox("Do You Wish to Set the Status to " & RTrim(ObjectToString(rs.Fields("Code").Value)) & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Set Status?") = MsgBoxResult.Yes Then
                objEDB.Status.SelectByTag(ObjectToString(rs.Fields("Code").Value))
                AutoChangeStatus = objEDB.Status.ID
                Exit Do
            End If
            rs.MoveNext()
        Loop
        rs.Close()
    End Function

    ''' <summary>Employee.Unassign of a technician ("N" when he is not found).</summary>
    Private Function UnassignOf(ByVal TechID As String) As String
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = m_Prop.ConnectionObject.BaseConnection
        cmd.CommandText = "SELECT Unassign FROM Employee WHERE EmpNo = ?"
        cmd.Parameters.Append(cmd.CreateParameter("EmpNo", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 100, TechID))
        Dim rs As New SolveTia.Recordset
        rs.Open(cmd, cmd.ActiveConnection, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        ' A technician missing from Employee counts as 'N', so never as 'Y'.
        UnassignOf = If(rs.EOF, "N", ObjectToString(rs.Fields("Unassign").Value))
        rs.Close()
    End Function

#End Region

#Region "Finding calls"

    ''' <summary>Another window asks for a dispatch: the board shows it (in the dispatch view when the month is shown).</summary>
    Private Sub ExtLoadDispatch(ByVal Dispatch As String)
        If objEDB.BoardStyle = DispatchBoards.eSchType.eTypeMonth Then SetBoardStyle(DispatchBoards.eSchType.eTypeDispath)
        LoadJobs()
        SelectJobIntoView(Dispatch)
        m_bLoadOnActivate = False
    End Sub

    ''' <summary>A dispatch was changed elsewhere: when it is the one shown, the board and the details are read again.</summary>
    Private Sub ExtRefreshDispatchEdit(ByVal Dispatch As String)
        ' Changes to any other dispatch are ignored. For the shown one, UpdateFields finds the
        ' same line again by dispatch and padded line ID.
        If Dispatch <> DispatchNo.Text Then Return
        LoadJobs()
        UpdateFields()
    End Sub

    ''' <summary>Highlights the dispatch's first line on the board and shows it.</summary>
    Public Sub SelectJobIntoView(ByVal Dispatch As String)
        For i As Integer = 0 To objEDB.Jobs.Count - 1
            ' Board names are right-trimmed before comparing, so trailing padding still matches;
            ' the first matching line wins.
            If RTrim(objEDB.Jobs.Name(i)) = Dispatch Then
                objEDB.SelectJobIntoView(objEDB.Jobs(i))
                FillFields(i)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>The next call (after the last found, wrapping round) whose name, captions or address holds the text.</summary>
    Public Sub Search(ByVal szSearch As String)
        ' Empty text or an empty board does nothing.
        If String.IsNullOrEmpty(szSearch) OrElse objEDB.Jobs.Count = 0 Then Return
        szSearch = szSearch.ToUpper()
        ' The search ignores case. A new text restarts from the first line; the same text
        ' continues after the last hit.
        If m_PrevSearch <> szSearch Then m_PrevSearchIndex = -1
        m_PrevSearch = szSearch
        For n As Integer = 1 To objEDB.Jobs.Count
            ' The index wraps with Mod, so each line is tried once per call. With 5 lines and the
            ' last hit at 3, the order is 4, 0, 1, 2, 3.
            m_PrevSearchIndex = (m_PrevSearchIndex + 1) Mod objEDB.Jobs.Count
            Dim i As Integer = m_PrevSearchIndex
            With objEDB.Jobs
                For Each szField As String In New String() {.CustName(i), .Name(i), .Caption1(i), .Caption2(i), .Addr(i), .Addr2(i), .City(i), .State(i), .Zip(i)}
                    If ObjectToString(szField).ToUpper.Contains(szSearch) Then
                        ' The hit is selected by its name, so SelectJobIntoView shows that
                        ' dispatch's first line, which need not be line i.
                        SelectJobIntoView(.Name(i))
                        Return
                    End If
                Next
            End With
        Next
    End Sub

#End Region

#Region "Paging a technician"

    ''' <summary>The call shown is e-mailed to its technician; for a call of several technicians, on request to each one not yet complete.</summary>
    Public Sub SendDispatchAsEmail()
        ' Pending edits are written first so the message is built from the saved state.
        If m_bSaveFlag Then WriteEDBData()
        If DispatchNo.Text.Length = 0 OrElse String.IsNullOrEmpty(Tech.Value) Then Return
        Dim objEmail As New EmailDispatch
        objEmail.SetPropertiesObject(m_Prop)
        Dim lstTechs As New List(Of String)
        ' The question is asked only for a call with several technicians. Answering No, or having
        ' a single technician, pages only the shown one.
        If m_bMultiTech AndAlso ShowMessageBox("Do You Wish to Page ALL Active Techs on the Dispatch?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Page") = MsgBoxResult.Yes Then
            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = m_Prop.ConnectionObject.BaseConnection
            ' Each serviceman is listed once, and only those whose line is not complete (Complete
            ' is null or not 'Y').
            cmd.CommandText = "SELECT DISTINCT Serviceman FROM DispTech WHERE Dispatch = ? AND (Complete IS NULL OR Complete <> 'Y')"
            cmd.Parameters.Append(cmd.CreateParameter("Dispatch", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 100, DispatchNo.Text))
            Dim rs As New SolveTia.Recordset
            rs.Open(cmd, cmd.ActiveConnection, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            Do While Not rs.EOF
                lstTechs.Add(ObjectToString(rs.Fields("Serviceman").Value))
                rs.MoveNext()
            Loop
            rs.Close()
        Else
            lstTechs.Add(Tech.Value)
        End If
        For Each szTech As String In lstTechs
            Dim szMessage As String = objEmail.BuildDispatch(DispatchNo.Text, szTech)
            ' An empty built message skips that technician.
            If szMessage.Length > 0 Then objEmail.Send(szTech, szMessage, "", "")
        Next
    End Sub

#End Region

#Region "Map"

    ''' <summary>The map pane is shown when the licence and the workstation allow it; Refresh plots the technicians again.</summary>
    Private Sub SetMap(ByVal Refresh As Boolean)
        ' The map needs a map object, a licence with mapping and the workstation setting; if any
        ' is missing, the map panel is collapsed.
        m_bMapEnabled = m_MapPointObject IsNot Nothing AndAlso m_Lic IsNot Nothing AndAlso m_Lic.FeatureMapping AndAlso SolveTia.ESCBase.ESCBase.LocalProperties.EnableMapBool
        Try
            If m_bMapEnabled Then
                splitEDBVert.Panel2Collapsed = False
                ' The map is parented into picMap and sized to it on every call.
                m_MapPointObject.SetParentControl(picMap.Handle)
                m_MapPointObject.Move(0, 0, picMap.Width, picMap.Height)
                m_MapPointObject.ShowForm()
                If Refresh Then ClearMapObjects()
            Else
                splitEDBVert.Panel2Collapsed = True
                If m_MapPointObject IsNot Nothing Then m_MapPointObject.Hide()
            End If
        Catch ex As Exception
            m_bMapEnabled = False
            splitEDBVert.Panel2Collapsed = True
        End Try
    End Sub

    ''' <summary>Every technician on the board at his last reported position.</summary>
    Private Sub MapPlotTechs()
        If Not m_bMapEnabled Then Return
        ' One position lookup per technician on the board, without zooming.
        For i As Integer = 0 To objEDB.Techs.ListCount - 1
            MapPlotTech(objEDB.Techs(i), objEDB.Techs.Name(i), CurrentDate.Text, False)
        Next
    End Sub

    ''' <summary>A technician's truck at his last reported position (MobPosition); recent when reported within the GPS interval.</summary>
    Private Sub MapPlotTech(ByVal TechID As String, ByVal TechName As String, ByVal ForDate As String, ByVal Zoom As Boolean)
        If Not m_bMapEnabled Then Return
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = m_Prop.ConnectionObject.BaseConnection
        cmd.CommandText = "SELECT Latitude, Longitude, CapturedDate, Course, Speed FROM MobPosition WHERE Tech = ?"
        cmd.Parameters.Append(cmd.CreateParameter("Tech", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, 100, TechID))
        Dim rs As New SolveTia.Recordset
        rs.Open(cmd, cmd.ActiveConnection, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        ' No MobPosition row, or a null latitude, plots nothing.
        If Not rs.EOF AndAlso Not IsDBNull(rs.Fields("Latitude").Value) Then
            Dim iLat As Integer = CInt(rs.Fields("Latitude").Value)
            Dim iLng As Integer = CInt(rs.Fields("Longitude").Value)
            Dim dCaptured As Date = If(IsDate(rs.Fields("CapturedDate").Value), CDate(rs.Fields("CapturedDate").Value), Date.MinValue)
            ' Recent means captured within five GPS intervals, with the interval taken as at least
            ' 1. With m_iGPSInterval = 3, a fix from 14 minutes ago is recent and one from 16
            ' minutes ago is not; an unreadable date is never recent.
            Dim bRecent As Boolean = dCaptured > Now.AddMinutes(-Math.Max(1, m_iGPSInterval) * 5)
            ' The pin label is the name plus the capture time in general format, or only the name
            ' when there is no date.
            Dim szNote As String = TechName & If(dCaptured = Date.MinValue, "", " " & Format(dCaptured, "g"))
            m_MapPointObject.AddTruck(TechID, iLat, iLng, bRecent, ObjectToDouble(rs.Fields("Course").Value), ObjectToDouble(rs.Fields("Speed").Value), szNote)
            ' The zoom key is the technician ID that AddTruck was given.
            If Zoom Then m_MapPointObject.ZoomToPushpinByKey(TechID)
        End If
        rs.Close()
    End Sub

#End Region

End Class
