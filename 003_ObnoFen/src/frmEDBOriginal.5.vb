' Fills the dispatch board object objEDB from database tables: the status code list, the priority
' pick list, the jobs for the chosen date, and each board's technicians with their weekly hours.
' LoadTechs stores the board's schedule increment and time range in form fields, and LoadJobs
' copies those fields onto the board before every load. LoadJobs matches each job's status and
' priority text against the lists that FillStatusCodes and LoadPriorities build, so those lists
' should be filled first; unknown statuses otherwise fall back to ID 1. InitializeBoard applies
' local settings and calls SetBoardStyle, which keeps the toolbar state buttons in step with the
' board style.
Imports System.Data.SqlClient
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinToolbars
Imports SolveTia.ESCBase

Partial Public Class frmEDBOriginal
    Inherits clsFormBase

#Region "Methods for Filling Controls"

    Sub FillStatusCodes()
        Dim sXStatus As String
        Dim iCounter As Long
        Dim rsStat As New SolveTia.Recordset
        Dim objDUtil As IDispatchUtilities
        Dim iePastClass As ESCDispatchBoard.IStatus.eStatusClass
        Dim bPasts As Boolean
        Dim eImagePast As clsImages.eImage
        Dim eImageMobile As clsImages.eImage
        Dim eImageServ As clsImages.eImage
        ' The current selection is saved first so it can be restored after both lists are rebuilt.
        iCounter = 0
        sXStatus = Me.Status.Value
        ' The form's Status control and the board's status list are cleared together and refilled
        ' row by row in one loop, so both hold the codes in the same sort order.
        Me.Status.ClearNameValue()
        objEDB.Status.Clear()
        'Sort order allows for unit numbers in status name
        rsStat.Open("SELECT * FROM StatCode ORDER BY [Order], [Code]", m_Prop.ConnectionObject)
        ' For each code, DispatchUtilities turns the DispTime, TimeOn and TimeOff columns into the
        ' past flag, the past class and the three images that AddStatus receives for the same row.
        objDUtil = New DispatchUtilities
        Do While rsStat.EOF = False
            Me.Status.AddNameValue(rsStat.Fields("Code").Value, rsStat.Fields("Code").Value, False)
            ' The counter is raised before AddStatus, so IDs start at 1; three codes get IDs 1, 2
            ' and 3. LoadJobs falls back to ID 1, which is the first code in this sort order.
            iCounter = iCounter + 1
            objDUtil.StatusCodeProperties(rsStat.Fields("DispTime").Value, rsStat.Fields("TimeOn").Value, rsStat.Fields("TimeOff").Value, bPasts, _
             iePastClass, eImagePast, eImageMobile, eImageServ)

            Call objEDB.Status.AddStatus(iCounter, rsStat.Fields("Code").Value, iePastClass, bPasts, eImagePast, eImageMobile, eImageServ, rsStat.Fields("Code").Value)
            rsStat.MoveNext()
        Loop
        rsStat.Close()
        rsStat = Nothing
        ' The utilities object is disposed only after the loop, because every row's properties
        ' come from the same instance.
        objDUtil.Dispose()
        objDUtil = Nothing
        'OnError fixes a problem when a unit number is used in a status and
        'a Status is set to a deleted status code.
        On Error Resume Next
        ' Any error from assigning the saved value is ignored, so the control ends up without a
        ' selection and the method does not raise.
        Me.Status.Value = sXStatus
    End Sub

    ''' <summary>
    ''' Each entry's ID is also its list position. The blank entry takes 0 and database rows follow
    ''' from 1 in name order, so priorities "High" and "Low" get 1 and 2. LoadJobs looks up these
    ''' positions by tag.
    ''' </summary>
    Sub LoadPriorities()
        Dim priorityRecordset As New SolveTia.Recordset
        Dim index As Integer
        index = 0
        priorityRecordset.Open("SELECT * FROM DispatchPriority ORDER BY Name", m_Prop.ConnectionObject)

        With objEDB
            .Priority.Clear()

            'Note: In order to support having blank entries in the pick list, the routines that manage the
            '      the priority list must be modified....look for all references to Priority in this module
            '      all have to check for a blank entry.
            .Priority.AddWin32(index, "", index, &HE0FFFF&, "")
            ' Index moves past the blank entry so the first database row is added at 1.
            index = index + 1

            While priorityRecordset.EOF = False
                ' The Color column is converted to Integer and stored as the entry's Win32 color;
                ' the name is used both as display text and as the tag that LoadJobs matches.
                .Priority.AddWin32(index, priorityRecordset.Fields("Name").Value, index, CType(priorityRecordset.Fields("Color").Value, Integer), priorityRecordset.Fields("Name").Value)
                priorityRecordset.MoveNext()
                index = index + 1
                .Priority.IndexFromTag("Hello") 'Needed since Priority is property.
            End While

        End With
        ' The recordset is closed after the list is built; the board's Priority list stays filled.
        priorityRecordset.Close()

    End Sub

    ''' <summary>
    ''' Reloads the board's jobs for the date in CurrentDate. It offers to save pending edits first,
    ''' selects dispatches through DispatchUtilities, builds each job's display time, minute value,
    ''' text line, status and priority, filters rows by date rules, adds the rest to the shared jobs
    ''' collection and then redraws the boards.
    ''' </summary>
    Sub LoadJobs()

        Dim rsData As SolveTia.Recordset
        Dim sXStatus, sCity As String
        Dim lIndex As Long
        Dim iCounter As Long
        Dim sText1, sLocName, sAdd1, sAdd2, sState, sZip As String
        Dim dtCurrent As Date
        Dim iStatus As Long
        Dim iPriority As Long
        Dim bMobile As Boolean
        Dim sTime, sTime1, sTime3 As String
        Dim oDate, oDate1 As Date
        Dim DTime, DTime1, DTime2 As Date
        Dim bAddOK As Boolean
        Dim Latitude, Longitude, X1Temp As Long
        Dim objDUtil As IDispatchUtilities
        Dim sPhoneMessage As String
        Dim objStringFormat As StringFormatVB
        Dim sTechName As String
        Dim bPOReceived As Boolean
        Dim iTechIndex As Integer

        ' Without a board object there is nothing to fill, so the method returns silently.
        If objEDB Is Nothing Then Exit Sub
        Try
            ' A blank date stops the load before any data is touched, leaving the current jobs on
            ' the board.
            If Len(Me.CurrentDate.Text) = 0 Then
                ShowMessageBox("You must select a date for displaying dispatches.", MsgBoxStyle.Critical Or MsgBoxStyle.ApplicationModal, "Error")
                Exit Sub
            End If

            'Request a save if changes to dispatch data are pending
            'before loading jobs
            If m_bSaveFlag = True Then

                ' The flag is cleared before the prompt, so answering No discards the pending
                ' changes rather than asking again on the next load.
                SetSaveFlag(False)
                If ShowMessageBox("Do you wish to save the changes to your dispatch?", MsgBoxStyle.YesNo Or MsgBoxStyle.ApplicationModal Or MsgBoxStyle.Question, "Save?") = MsgBoxResult.Yes Then
                    WriteEDBData()
                End If
            End If
            'Ensure schedule increment and range are set on the board.  When changing board
            '    style, load techs, refresh, these properties will be reset.  Need to call here
            '    because load techs is not called during an F5 refresh.
            With objEDB
                .ScheduleIncrement = m_iSchedIncrement
                .ScheduleFromTime = m_szSchedFrom
                .ScheduleToTime = m_szSchedTo
                .IncrementSize = m_iIncrementSize
            End With

            If Len(Me.CurrentDate.Text) = 0 Then
                dtCurrent = Now.Date
            Else
                dtCurrent = Me.CurrentDate.Text
            End If

            ' The logon date is read once so every row is tested against the same value in
            ' CanAddDispatchToList.
            Dim dteLogon As Date = LogonDate
            objDUtil = New DispatchUtilities
            With objDUtil
                .SetConnection(m_Prop.ConnectionObject)
                .SetPropertiesObject(m_Prop)
                ' Needed to load an initial Status list in case status change occurred.
                For iTechIndex = 0 To objEDB.Techs.ListCount - 1
                    ' Each board tech is registered with its name and unassigned flag before
                    ' dispatches are selected.
                    .AddTech(objEDB.Techs(iTechIndex), objEDB.Techs.Name(iTechIndex), objEDB.Techs.Unassigned(iTechIndex))
                Next

                ' The selection is narrowed by filter mode, zone range, priority range, dispatch
                ' terms, board style and the chosen date.
                rsData = .SelectDispatches(FilterMode(), m_szZoneBegin, m_szZoneEnd, m_szPriorityBegin, _
                    m_szPriorityEnd, m_szDispTerms, CType(objEDB.BoardStyle, IDispatchUtilities.BOARDSTYLEENUM), CDate(Me.CurrentDate.Text))

                ' A Nothing result means the selection failed; the method exits before the jobs
                ' collection is cleared, so the board keeps its previous jobs.
                If rsData Is Nothing Then
                    ShowMessageBox("The following error occurred attempting to select dispatches: " & .ErrorDescription, MsgBoxStyle.Critical Or MsgBoxStyle.ApplicationModal, "Error")
                    objDUtil.Dispose()
                    Exit Sub
                End If
            End With

            'Clear all jobs from the jobs collection.  This is important because
            ' the collection is shared by all boards.
            objEDB.Jobs.ClearVB()

            objEDB.CurrentDate = dtCurrent
            ' The weekly end date is six days after the current date, giving a seven-day window
            ' that the Gantt check below relies on.
            objEDB.WeeklyEndDate = DateAdd("d", 6, dtCurrent)
            ' lIndex rises for every row, including rejected ones, so job indexes can have gaps.
            lIndex = 1
            With rsData
                While .EOF = False
                    bAddOK = True

                    sXStatus = CType(.Fields("Dispatch").Value, String)
                    iCounter = CType(.Fields("Counter").Value, Integer)
                    sLocName = CType(.Fields("LocName").Value, String)
                    ' Jobs flagged as multi-tech get an asterisk before the location name.
                    If .Fields("MultiTech").Value = "Y" Then
                        sLocName = "*" & sLocName
                    End If
                    sAdd1 = CType(.Fields("Add1").Value, String)
                    sAdd2 = CType(.Fields("Add2").Value, String)
                    sCity = CType(.Fields("City").Value, String)
                    sState = CType(.Fields("State").Value, String)
                    sZip = CType(.Fields("Zip").Value, String)
                    ' CLng rounds any fractional part of the stored coordinates to a whole number.
                    Latitude = CLng(.Fields("Latitude").Value)
                    Longitude = CLng(.Fields("Longitude").Value)


                    If FilterMode() = "Active" Then
                        ' In Active mode the minute value starts from the record's TechTime and is
                        ' replaced below only when a time off is present.
                        X1Temp = CLng(.Fields("TechTime").Value)

                        'Determine time for job to be displayed
                        If objEDB.BoardStyle = DispatchBoards.eSchType.eTypeDispath Then
                            ' The dispatch board style always places the job at its promised date
                            ' and time.
                            oDate = CDate(.Fields("TPromDate").Value)
                            sTime = CType(.Fields("TPromTime").Value, String)
                            DTime = objStringFormat.CombineDateTime(CDate(oDate), sTime)
                        Else
                            If .Fields("DispDate").Value IsNot DBNull.Value Then
                                ' For other styles with a dispatch date, the time comes from the
                                ' first filled field in this order: TimeOff, TimeOn, DispTime,
                                ' then TPromTime. With TimeOff, the job sits at the dispatch time
                                ' and the minute value is the gap between dispatch and time off;
                                ' dispatch at 9:00 and off at 10:30 gives 90.
                                If (Len(.Fields("TimeOff").Value) > 0) Then
                                    oDate = CDate(.Fields("DispDate").Value)
                                    sTime1 = CType(.Fields("DispTime").Value, String)
                                    DTime1 = objStringFormat.CombineDateTime(oDate, sTime1)
                                    oDate1 = CDate(.Fields("DateOff").Value)
                                    sTime3 = CType(.Fields("TimeOff").Value, String)
                                    DTime2 = objStringFormat.CombineDateTime(oDate1, sTime3)
                                    ' Set time on board to highlight leaver
                                    DTime = DTime1
                                    'Set Hylight leaver based upon time off and time on
                                    X1Temp = DateDiff("n", DTime1, DTime2)
                                ElseIf (Len(.Fields("TimeOn").Value) > 0) Then
                                    oDate = CDate(.Fields("DispDate").Value)
                                    sTime = CType(.Fields("TimeOn").Value, String)
                                    DTime = objStringFormat.CombineDateTime(CDate(oDate), sTime)
                                ElseIf (Len(.Fields("DispTime").Value) > 0) Then
                                    oDate = CDate(.Fields("DispDate").Value)
                                    sTime = CType(.Fields("DispTime").Value, String)
                                    DTime = objStringFormat.CombineDateTime(CDate(oDate), sTime)
                                Else
                                    ' For all other cases, time job is scheduled to appear on board
                                    oDate = CDate(.Fields("DispDate").Value)
                                    sTime = CType(.Fields("TPromTime").Value, String)
                                    DTime = objStringFormat.CombineDateTime(CDate(oDate), sTime)
                                End If
                            Else
                                ' For all other cases, time job is scheduled to appear on board
                                oDate = CDate(.Fields("TPromDate").Value)
                                sTime = CType(.Fields("TPromTime").Value, String)
                                DTime = objStringFormat.CombineDateTime(CDate(oDate), sTime)
                            End If
                        End If
                        ' A line written without a PO mark (NULL) has no parts received.
                        bPOReceived = Not IsDBNull(.Fields("POReceived").Value) AndAlso CBool(.Fields("POReceived").Value)
                    Else
                        'Past Jobs
                        Try
                            oDate = CDate(.Fields("DispDate").Value)
                            sTime1 = CType(.Fields("DispTime").Value, String)
                            DTime1 = objStringFormat.CombineDateTime(CDate(oDate), sTime1)
                            oDate1 = CDate(.Fields("DateOff").Value)
                            sTime3 = CType(.Fields("TimeOff").Value, String)
                            DTime2 = objStringFormat.CombineDateTime(CDate(oDate1), sTime3)
                            ' Set time on board to highlight leaver
                            DTime = DTime1
                            'Set Hylight leaver based upon time off and time on
                            X1Temp = DateDiff("n", DTime1, DTime2)
                        Catch e As Exception
                            bAddOK = False
                        End Try
                        ' Past jobs never show parts as received.
                        bPOReceived = False
                    End If

                    sTechName = CType(.Fields("ServiceMan").Value, String)

                    ' Only -1, the Visual Basic value of True, marks a job as mobile; any other
                    ' value is treated as not mobile.
                    If .Fields("Mobile").Value = -1 Then
                        bMobile = True
                    Else
                        bMobile = False
                    End If
                    sPhoneMessage = ""

                    ' m_iDispDisplay picks the job's text line. Cases 3 to 6 append the minute
                    ' value through Str, which adds a leading space to positive numbers, so
                    ' priority "High" with 90 minutes gives "High  90".
                    Select Case m_iDispDisplay
                        Case 0 'Show Zone/Priority
                            sText1 = .Fields("Zone").Value & "  " & .Fields("Priority").Value
                        Case 1
                            sText1 = .Fields("City").Value & "  " & .Fields("Priority").Value
                        Case 2  'Address Only
                            sText1 = .Fields("Add1").Value
                        Case 3  ' Priority/Time-Left
                            sText1 = .Fields("Priority").Value & " " & Str(X1Temp)
                        Case 4  'Display Time / TL
                            sText1 = objStringFormat.FormatTime12(.Fields("TPromTime").Value) & "  " & Str(X1Temp)
                        Case 5  'Display City / Priority / TL
                            sText1 = .Fields("City").Value & " " & .Fields("Priority").Value & " " & Str(X1Temp)
                        Case 6  'Display Time/TL/Zone
                            sText1 = objStringFormat.FormatTime12(.Fields("TPromTime").Value) & " " & Str(X1Temp) & " " & .Fields("Zone").Value
                        Case 7    'Disp City & State
                            sText1 = .Fields("City").Value & " " & .Fields("State").Value
                        Case Else
                            sText1 = ""
                    End Select

                    'get index for sStat
                    If objEDB.Status.SelectByTag(CType(.Fields("Status").Value, String)) = True Then
                        iStatus = objEDB.Status.ID
                    Else
                        iStatus = 1
                    End If

                    ' The priority index is the list position LoadPriorities assigned, where 0 is
                    ' the blank entry.
                    iPriority = objEDB.Priority.IndexFromTag(CType(.Fields("Priority").Value, String))
                    If bAddOK = True Then
                        ' CanAddDispatchToList is consulted only for rows not already rejected, so
                        ' a row with failed past-job times is never passed on.
                        bAddOK = objDUtil.CanAddDispatchToList(sTechName, dtCurrent, dteLogon, DTime, CType(objEDB.BoardStyle, IDispatchUtilities.BOARDSTYLEENUM), CType(m_iDateMode, IDispatchUtilities.DATEMODEENUM), .Fields("SortDate").Value)
                    End If

                    ' Since I do not know the start date I use the next day at zero hours
                    ' to do the comparison.  Assume the database selection did the date testing.

                    If bAddOK = True And objEDB.BoardStyle = DispatchBoards.eSchType.eTypeGhant Then
                        ' With current day D, the weekly end is D+6 and the cutoff is midnight
                        ' starting D+7, so a job at D+7 8:00 is dropped.
                        If DTime > DateAdd("d", 1, objEDB.WeeklyEndDate) Then
                            bAddOK = False
                        End If
                    End If

                    If bAddOK = True Then
                        ' The location name is passed twice, once as the job's location and once
                        ' in the later text slot.
                        Call objEDB.Jobs.Add(lIndex, sXStatus, iCounter, sLocName, sAdd1, sAdd2, sCity, sState, sZip, DTime, X1Temp, _
                            sTechName, iStatus, iPriority, bMobile, sLocName, sText1, bPOReceived, sPhoneMessage, Latitude, Longitude)
                    End If

                    lIndex = lIndex + 1
                    .MoveNext()
                End While
            End With

            ' The recordset is closed only after every row has been read, since the loop walks it
            ' with MoveNext.
            rsData.Close()

            Me.Cursor = Cursors.Default
            ' The boards are redrawn once, after all jobs have been added, rather than per job.
            objEDB.RefreshBoards()

            If objEDB.BoardStyle = DispatchBoards.eSchType.eTypeGhant Then
                ' The de flag makes the Gantt view scroll to the current date only on its first
                ' load, so later reloads keep the user's scroll position.
                If de = False Then
                    objEDB.ScrollToCurrentDate()
                    de = True
                End If
            End If
            objStringFormat = Nothing
            objDUtil.Dispose()
            objDUtil = Nothing
        Catch excep As Exception
            ' Any error inside the load is shown with its message and stack trace rather than
            ' passed to the caller.
            ShowMessageBox("The following error occurred while attempting to load jobs: " & vbNewLine & vbNewLine & excep.Message & " " & excep.StackTrace, MsgBoxStyle.Critical Or MsgBoxStyle.ApplicationModal, "Error")
        End Try
    End Sub
    ''' <summary>
    ''' An empty board name returns before anything is cleared. Otherwise the techs and jobs are
    ''' cleared and the named setup is loaded; if Load fails the board stays empty and the schedule
    ''' fields keep their old values.
    ''' </summary>
    Sub LoadTechs(ByRef board As DispatchBoards, ByRef BoardName As String)
        If Len(BoardName) = 0 Then Return
        board.Techs.Clear()
        board.Jobs.Clear()

        Dim boardList As DispatchBoardSetup
        boardList = New DispatchBoardSetup
        boardList.SetConnection(m_Prop.ConnectionObject)
        If boardList.Load(BoardName) = True Then
            ' These form fields are copied onto the board by LoadJobs, since this method is not
            ' run on every refresh.
            m_iSchedIncrement = CType(boardList.SchedIncrement, Integer)
            m_szSchedFrom = StringFormatVB.FormatTime12(boardList.SchedFrom)
            m_szSchedTo = StringFormatVB.FormatTime12(boardList.SchedTo)
            m_iIncrementSize = CType(boardList.IncrementSize, Integer)
            ' When the stored start or end time formats to an empty string, the range defaults to
            ' 8:00 AM to 6:00 PM.
            If Len(m_szSchedFrom) = 0 Then
                m_szSchedFrom = "08:00 AM"
            End If
            If Len(m_szSchedTo) = 0 Then
                m_szSchedTo = "06:00 PM"
            End If
            ' Left-side techs are added before right-side techs, with the pane flag telling the
            ' board where each belongs.
            AddTechs(board, boardList.LeftSideTechs, True)
            AddTechs(board, boardList.RightSideTechs, False)
        End If
    End Sub

    ''' <summary>
    ''' For each tech with an employee number, reads the weekly start and end times and builds a
    ''' TechSchedule XML text for the board. Techs without an Employee row are skipped.
    ''' </summary>
    Private Sub AddTechs(ByRef board As DispatchBoards, ByVal objTechs As DispatchBoardSetup.BoardTechCollection, ByVal bLeftPane As Boolean)

        Dim rsEmployee As SolveTia.Recordset
        Dim sText As String
        Dim sEmpNo As String
        Dim sName As String

        For Each objTech As DispatchBoardSetup.BoardTech In objTechs
            sEmpNo = objTech.EmpNo
            ' Blank employee numbers are skipped without a query.
            If Len(sEmpNo) = 0 Then Continue For
            rsEmployee = New SolveTia.Recordset
            ' Single quotes are doubled so the number stays inside the SQL string literal.
            rsEmployee.Open("SELECT MonStart, MonEnd, TueStart, TueEnd, WedStart, WedEnd, ThuStart, ThuEnd, FriStart, FriEnd, SatStart, SatEnd, SunStart, SunEnd FROM Employee WHERE EmpNo = '" & Replace(sEmpNo, "'", "''") & "'", m_Prop.ConnectionObject)
            If Not rsEmployee.EOF Then
                sName = objTech.EmpName
                ' Days run from 1 for Monday to 7 for Sunday, and a day is written only when both
                ' its start and end are filled; a tech working only Monday 8 to 5 gets a single
                ' DaySchedule with Day 1.
                sText = "<TechSchedule>" & vbNewLine
                If Len(rsEmployee.Fields("MonStart").Value) > 0 And Len(rsEmployee.Fields("MonEnd").Value) > 0 Then
                    sText = sText & "<DaySchedule><Day>1</Day><StartTime>" & StringFormatVB.FormatTime12(CType(rsEmployee.Fields("MonStart").Value, String)) & "</StartTime><EndTime>" & StringFormatVB.FormatTime12(CType(rsEmployee.Fields("MonEnd").Value, String)) & "</EndTime></DaySchedule>" & vbNewLine
                End If
                If Len(rsEmployee.Fields("TueStart").Value) > 0 And Len(rsEmployee.Fields("TueEnd").Value) > 0 Then
                    sText = sText & "<DaySchedule><Day>2</Day><StartTime>" & StringFormatVB.FormatTime12(CType(rsEmployee.Fields("TueStart").Value, String)) & "</StartTime><EndTime>" & StringFormatVB.FormatTime12(CType(rsEmployee.Fields("TueEnd").Value, String)) & "</EndTime></DaySchedule>" & vbNewLine
                End If
                If Len(rsEmployee.Fields("WedStart").Value) > 0 And Len(rsEmployee.Fields("WedEnd").Value) > 0 Then
                    sText = sText & "<DaySchedule><Day>3</Day><StartTime>" & StringFormatVB.FormatTime12(CType(rsEmployee.Fields("WedStart").Value, String)) & "</StartTime><EndTime>" & StringFormatVB.FormatTime12(CType(rsEmployee.Fields("WedEnd").Value, String)) & "</EndTime></DaySchedule>" & vbNewLine
                End If
                If Len(rsEmployee.Fields("ThuStart").Value) > 0 And Len(rsEmployee.Fields("ThuEnd").Value) > 0 Then
                    sText = sText & "<DaySchedule><Day>4</Day><StartTime>" & StringFormatVB.FormatTime12(CType(rsEmployee.Fields("ThuStart").Value, String)) & "</StartTime><EndTime>" & StringFormatVB.FormatTime12(CType(rsEmployee.Fields("ThuEnd").Value, String)) & "</EndTime></DaySchedule>" & vbNewLine
                End If
                If Len(rsEmployee.Fields("FriStart").Value) > 0 And Len(rsEmployee.Fields("FriEnd").Value) > 0 Then
                    sText = sText & "<DaySchedule><Day>5</Day><StartTime>" & StringFormatVB.FormatTime12(CType(rsEmployee.Fields("FriStart").Value, String)) & "</StartTime><EndTime>" & StringFormatVB.FormatTime12(CType(rsEmployee.Fields("FriEnd").Value, String)) & "</EndTime></DaySchedule>" & vbNewLine
                End If
                If Len(rsEmployee.Fields("SatStart").Value) > 0 And Len(rsEmployee.Fields("SatEnd").Value) > 0 Then
                    sText = sText & "<DaySchedule><Day>6</Day><StartTime>" & StringFormatVB.FormatTime12(CType(rsEmployee.Fields("SatStart").Value, String)) & "</StartTime><EndTime>" & StringFormatVB.FormatTime12(CType(rsEmployee.Fields("SatEnd").Value, String)) & "</EndTime></DaySchedule>" & vbNewLine
                End If
                If Len(rsEmployee.Fields("SunStart").Value) > 0 And Len(rsEmployee.Fields("SunEnd").Value) > 0 Then
                    sText = sText & "<DaySchedule><Day>7</Day><StartTime>" & StringFormatVB.FormatTime12(CType(rsEmployee.Fields("SunStart").Value, String)) & "</StartTime><EndTime>" & StringFormatVB.FormatTime12(CType(rsEmployee.Fields("SunEnd").Value, String)) & "</EndTime></DaySchedule>" & vbNewLine
                End If
                sText = sText & "</TechSchedule>"
                ' The employee number serves as both the key and the tag of the tech entry.
                board.Techs.Add(sEmpNo, sName, sText, bLeftPane, sEmpNo)
            End If
            ' Each tech opens its own recordset, which is closed before the next one.
            rsEmployee.Close()
        Next
    End Sub
    ''' <summary>
    ''' Set after the first scroll to the current date on the Gantt view; LoadJobs checks it so the
    ''' scroll happens once.
    ''' </summary>
    Private de As Boolean

    ''' <summary>
    ''' Applies the local auto-load and date display settings, sets the split only when a positive
    ''' value is stored so the board keeps its own otherwise, and then applies the saved board
    ''' style.
    ''' </summary>
    Sub InitializeBoard()
        With objEDB
            ' AutoLoadOnHighlight receives the result of comparing the local setting with True.
            .AutoLoadOnHighlight = ESCBase.LocalProperties.DispAutoLoadSelected = True
            .SetDateDisplayMode(ESCBase.LocalProperties.DispDisplayMode)
            If m_iHorizontalSplit > 0 Then
                .HorizontalSplit = m_iHorizontalSplit
            End If

            SetBoardStyle(CType(m_iBoardStyle, DispatchBoards.eSchType))
        End With
    End Sub

    ''' <summary>
    ''' Sets the style on the board and then checks the toolbar state button for that style; a style
    ''' outside these three leaves the buttons unchanged.
    ''' </summary>
    Sub SetBoardStyle(style As DispatchBoards.eSchType)
        objEDB.SetBoardStyle(style)
        Select Case style
            Case DispatchBoards.eSchType.eTypeDispath
                CType(tb.Tools("DISPATCHBOARD"), StateButtonTool).Checked = True
            Case DispatchBoards.eSchType.eTypeGhant
                CType(tb.Tools("WEEK"), StateButtonTool).Checked = True
            Case DispatchBoards.eSchType.eTypeMonth
                CType(tb.Tools("MONTH"), StateButtonTool).Checked = True
        End Select

    End Sub

#End Region


End Class
