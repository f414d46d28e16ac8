Imports ADODB
Imports ObnoFen.ESCDispatchBoard
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class frmEDBOriginal
Inherits clsFormBase
    ' ============================================================================
    '
    '   Enterprise Scheduling and Costing Project
    '
    '   PURPOSE -       Electronic Dispatch Board
    '   PRECONDITIONS - must be authorized to use this form
    '   POSTCONDITIONS - none
    '   COMMENTS - none
    '*******************************
    ' timer to keep from hitting mobile package over and over
    ' set a flag to update since the user should have moved their mouse
    ' then reset flag after timer lapses

#Region "Initialize Form"
#End Region
    '********************************
    ' handle invoice numbers

    Private Sub objDispatchUpdate_InvoiceNumber(ByRef InvoiceNum As String) Handles m_DispatchUpdate.InvoiceNumber
        ' NOTE:  We use Recordset here instead of ADORecordset because conflicts with Access object model
        Dim rs As New SolveTia.Recordset
        Dim dispType As New DispatchType
        Dim Duplicate As Boolean

        With dispType
            .SetConnection(m_Prop.ConnectionObject)
            If .Load(Me.DispatchType.Text) Then
                ' For a non-billable dispatch type no prompt is shown and InvoiceNum is returned
                ' as passed in.
                If .Billable = False Then Exit Sub
            End If
        End With
        ' This repeats until the number is not a duplicate. An empty entry ends the loop and
        ' returns an empty InvoiceNum.
        Do
            Duplicate = False
            Dim frm As IInputForm
            frm = New InputForm
            frm.Setup("Invoice Number", "")
            frm.Show()
            InvoiceNum = frm.Text
            frm = Nothing
            'Invoice is the result of the inputbox
            'If it is a window that has no window buttons and cannot be closed do not do the following
            If Len(InvoiceNum) > 0 And IsNumeric(InvoiceNum) Then
                ' Numeric input is left-padded to ten digits, so "42" becomes "0000000042" and
                ' matches stored invoices. Non-numeric text is checked as typed.
                InvoiceNum = Format(Val(InvoiceNum), "0000000000")
            End If
            If Len(InvoiceNum) > 0 Then
                'check if the invoice is used in any sales
                With rs
                    .Open("SELECT Invoice, Dispatch FROM Sales WHERE Invoice = '" & SQLStr(InvoiceNum) & "'", m_Prop.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
                    If .EOF = False Then
                        ' if there is a record with the same invoice check if it is associated with a different dispatch number.
                        If .Fields("Dispatch").Value <> DispatchNo.Text Then
                            Duplicate = True
                            ShowMessageBox("That invoice number has already been used in sales.  Please select another invoice number.", MsgBoxStyle.Critical, "Error")
                        End If
                    End If
                    .Close()
                    ' only check if the invoice is a duplicate if there is not already an error message displayed
                    If Not Duplicate Then
                        'must do two checks
                        'one to see if any other dispatches have the invoice number
                        .Open("SELECT Invoice, Dispatch FROM Dispatch WHERE Invoice = '" & SQLStr(InvoiceNum) & "'", m_Prop.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
                        If .EOF = False Then
                            'if dispatch with same invoice is a different one
                            If .Fields("Dispatch").Value <> DispatchNo.Text Then
                                Duplicate = True
                                ShowMessageBox("That invoice number has already been used in another dispatch.  Please select another invoice number.", MsgBoxStyle.Critical, "Error")
                            End If
                        End If
                        .Close()
                    End If
                End With
            End If
        Loop While Duplicate
    End Sub

    Private Sub objDispatchUpdate_UpdateDispOnMobile(ByVal DispatchNo As String, ByRef Update As Boolean) Handles m_DispatchUpdate.UpdateDispOnMobile
        ' DefaultButton2 makes Cancel the default, so pressing Enter does not confirm the edit.
        If ShowMessageBox("The dispatch you are modifying has already been downloaded to a mobile device." & vbNewLine &
                          vbNewLine & "Are you sure you wish to modify it?",
                          MsgBoxStyle.OkCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Dispatch downloaded") = MsgBoxResult.Cancel Then
            Update = False
        Else
            Update = True
        End If
    End Sub

    Private Sub objEDB_CheckDisallowBalloonDisplay(ByRef RetVal As Boolean) Handles objEDB.CheckDisallowBalloonDisplay
        RetVal = True
    End Sub

    Private Sub objEDB_CheckToSave(ByRef RetVal As Boolean) Handles objEDB.CheckToSave
        Dim JobId As Long
        Dim lineid As Long

        If m_bSaveFlag Then
            ' The flag is cleared before the prompt, so a CheckToSave raised while the box is open
            ' does not ask again.
            SetSaveFlag(False)
            If ShowMessageBox("Do you wish to save the changes to your dispatch?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Save?") = MsgBoxResult.Yes Then
                ' A CurrentRecord equal to Count means no row is selected. The -1 ids never match
                ' below, so no record is reselected.
                If objEDB.Jobs.CurrentRecord < objEDB.Jobs.Count Then
                    JobId = objEDB.Jobs(objEDB.Jobs.CurrentRecord)
                    lineid = objEDB.Jobs.LineID(objEDB.Jobs.CurrentRecord)
                Else
                    JobId = -1
                    lineid = -1
                End If

                WriteEDBData()

                'Try to set record pointer back to where record was
                Dim ii As Integer
                ' The row is found again by job id and line id after the write, not by its old
                ' index.
                For ii = 0 To objEDB.Jobs.Count - 1
                    If objEDB.Jobs(ii) = JobId And objEDB.Jobs.LineID(ii) = lineid Then
                        objEDB.Jobs.CurrentRecord = ii
                        Exit For
                    End If
                Next
            Else
                SetSaveFlag(False)
            End If
            objEDB.Focus()
        End If
        ' The result is True whether or not the user saved, so declining never blocks the caller.
        RetVal = True
    End Sub
    Private Sub objEDB_DoubleClicked() Handles objEDB.DoubleClicked
        RecallDispatch()
    End Sub
    Private Sub objEDB_Enter(sender As Object, e As EventArgs) Handles objEDB.Enter
        'This does not matter here because enter comes first
        'The issue is if the form is active and another control has focus before, this control (objEDB) does not regain focus 
        m_HasFocus = True
        ' The mobile update flag is set again whenever the board is entered or gets focus.
        m_bToUpdateMobile = True
        If ActiveControl IsNot objEDB Then
            ' Focus is forced back to the board when another control still holds it after Enter.
            objEDB.Focus()
        End If
    End Sub
    Private Sub objEDB_GotFocus() Handles objEDB.GotFocus
        m_bToUpdateMobile = True
        If m_bSaveFlag Then
            'Reload data from database if save flag is on
            LoadJobs()
        ElseIf m_bDisplayDateChanged Then
            LoadJobs()
            ' Scrolling to the current date applies only to the Gantt board style.
            If objEDB.BoardStyle = DispatchBoards.eSchType.eTypeGhant Then objEDB.ScrollToCurrentDate()
        End If
        objEDB.SetFocus()
        ' The date-changed flag is cleared after every focus, whether or not a reload happened.
        m_bDisplayDateChanged = False
    End Sub
    Private Sub objEDB_IsActiveForm(ByRef RetVal As Boolean) Handles objEDB.IsActiveForm
        RetVal = True
    End Sub
    Private Sub objEDB_Leave(sender As Object, e As EventArgs) Handles objEDB.Leave
        m_HasFocus = False
    End Sub
    Private Sub objEDB_LoadDispatch(JobId As Integer, LineId As Integer) Handles objEDB.LoadDispatch
        Dim ArrayRef As Integer

        For ArrayRef = 0 To objEDB.Jobs.Count - 1
            With objEDB.Jobs
                If .JobId(ArrayRef) = JobId And .LineID(ArrayRef) = LineId Then
                    FillFields(ArrayRef)
                    Exit For
                End If
            End With
        Next
        ' ArrayRef equals Count only when the loop ran out without a match, including an empty
        ' list where it stays 0. The fields are cleared then.
        If ArrayRef = objEDB.Jobs.Count Then
            ClearFields()
        End If
    End Sub
    Private Sub objEDB_LostFocus(sender As Object, e As EventArgs) Handles objEDB.LostFocus
    End Sub
    Private Sub objEDB_MappingLoaded(ByRef RetVal As Boolean) Handles objEDB.MappingLoaded
        RetVal = m_bMapEnabled
    End Sub
    Private Sub objEDB_ModifyDuration(ArrayRef As Integer, Duration As Integer) Handles objEDB.ModifyDuration
        If FilterMode() = "History" Then
            ShowMessageBox("History can't be modified from the dispatch board.  You may recall the dispatch to make changes.", MsgBoxStyle.Information, "OK")
        Else

            ' Duration changes keep the row's tech and status and pass the same fixed date as the
            ' other handlers.
            SaveChanges(ArrayRef, objEDB.Jobs.TechID(ArrayRef), objEDB.Jobs.StatusID(ArrayRef), Duration, #1/1/1962#)
            LoadJobs()
        End If
    End Sub
    Private Sub objEDB_ModifyStatus(ArrayRef As Integer, StatusID As Integer, ByRef RetVal As Integer) Handles objEDB.ModifyStatus
        ' move this dispatch to a new column on the board
        ' set retVal to a negative number is the dispatch will disaper off the selected
        ' screen date.  IE any status chage to not of a true inactive state
        ' will getrid of the COMPLETE status change
        If FilterMode() = "History" Then
            ShowMessageBox("History can't be modified from the dispatch board.  You may recall the dispatch to make changes.", MsgBoxStyle.Information, "OK")
        Else

            ' Get current dispatch number
            Dim szActiveJob As String = objEDB.Jobs.Name(ArrayRef)
            Dim szActiveLine As String = Format(objEDB.Jobs.LineID(ArrayRef), "000")
            Dim szLineID As String = SaveChanges(ArrayRef, objEDB.Jobs.TechID(ArrayRef), StatusID, objEDB.Jobs.Duration(ArrayRef), #1/1/1962#)
            LoadJobs()

            'Reset the array reference
            RetVal = -1
            For ArrayRef = 0 To objEDB.Jobs.Count - 1
                ' Val compares numerically, so a returned "002" matches LineID 2. RetVal stays -1
                ' when the dispatch is no longer on the reloaded board.
                If objEDB.Jobs.Name(ArrayRef) = szActiveJob And objEDB.Jobs.LineID(ArrayRef) = Val(szLineID) Then
                    'This is it, so go to it
                    RetVal = ArrayRef
                    Exit For
                End If
            Next
            'This is the active dispatch so simply update the number of techs assigned to this dispatch
            If szActiveJob = DispatchNo.Text And szActiveLine = m_szTechCount Then
                m_szTechCount = szLineID
                UpdateFields()
            End If
        End If
    End Sub

    ' determine if there is a filter active for history so you know not to allow modifications to it.
    Private Function FilterMode() As String
        'If the filter mode is set to "History" we need to know
        Dim mnuView As ComboBoxTool = CType(tb.Tools("EDBFILTERMODE"), ComboBoxTool)
        ' With no selection this returns an empty string, so edits are allowed.
        If Not mnuView.Value Is Nothing Then Return mnuView.Value.ToString
        Return ""
    End Function

    Private Function EDBScreen() As String
        Dim mnuView As ComboBoxTool = CType(tb.Tools("EDBSCREENS"), ComboBoxTool)
        If Not mnuView.Value Is Nothing Then Return mnuView.Value.ToString
        Return ""
    End Function

    Private Sub objEDB_ModifyTechAndStartDate(ArrayRef As Integer, TechID As String, NewDate As Date) Handles objEDB.ModifyTechAndStartDate
        If FilterMode() = "History" Then
            ShowMessageBox("History can't be modified from the dispatch board.  You may recall the dispatch to make changes.", MsgBoxStyle.Information, "OK")
        Else

            ' Get current dispatch number
            Dim szActiveJob As String = objEDB.Jobs.Name(ArrayRef)
            Dim szActiveLine As String = Format(objEDB.Jobs.LineID(ArrayRef), "000")
            Dim szLineID As String
            Dim iStatus As Integer = objEDB.Jobs.StatusID(ArrayRef)
            ' If the current status id can't be selected, nothing is saved.
            If Not objEDB.Status.SelectByID(iStatus) Then Exit Sub
            iStatus = AutoChangeStatus(objEDB.Jobs.TechID(ArrayRef), TechID, iStatus)

            ' Inactive or off-job statuses are saved with the dropped NewDate. Every other status
            ' passes the same fixed date the other handlers use.
            If objEDB.Status.StatusClass = ESCDispatchBoard.IStatus.eStatusClass.eInactive _
                Or objEDB.Status.StatusClass = ESCDispatchBoard.IStatus.eStatusClass.eOffJob Then
                'Remove from board no matter the date
                szLineID = SaveChanges(ArrayRef, TechID, iStatus, objEDB.Jobs.Duration(ArrayRef), NewDate)
            Else
                ' note; saveChanges will change the job id (which turns into a new record in the database
                szLineID = SaveChanges(ArrayRef, TechID, iStatus, objEDB.Jobs.Duration(ArrayRef), #1/1/1962#)
            End If
            LoadJobs()
            'This is the active dispatch so simply update the number of techs assigned to this dispatch
            If szActiveJob = DispatchNo.Text And szActiveLine = m_szTechCount Then
                m_szTechCount = szLineID
                UpdateFields()
            End If
        End If
    End Sub


#Region "Flag to know when to update the board on the Mobile screen -- when they move the mouse off the board"

    Private Sub objEDB_MouseMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles objEDB.MouseMoved
        ' if they moved the mouse more than 5 pixles - then by default it is a true MouseMove and not a mouse drift
        ' then they tend to leave the screen after this so make the tecnicians available again
        If m_bToUpdateMobile = True Then
            ' The last position is static and shared by every call. It changes only when a move
            ' passes the threshold.
            Static m_x As Integer = 0
            Static m_y As Integer = 0

            ' A move counts only if it exceeds 5 pixels on either axis. From (100,100), (106,100)
            ' counts and (105,100) doesn't.
            If e.X < m_x - 5 Or e.X > m_x + 5 Or e.Y < m_y - 5 Or e.Y > m_y + 5 Then
                ' set the flag to false so that the board only gets updated once per 5 seconds
                m_bToUpdateMobile = False
                ' Stopping first restarts the full 5000 ms countdown.
                m_TimerResetUpdateBoardFlag.Stop()
                m_TimerResetUpdateBoardFlag.Interval = 5000
                m_TimerResetUpdateBoardFlag.Start()
                m_x = e.X
                m_y = e.Y
            End If
        End If
    End Sub
#End Region


#Region "Mapping object - Map Point"

    ' map object in the dispatch board and EDB
    Private Sub objEDB_PlotDispatchOnMap(ByVal ArrayRef As Integer) Handles objEDB.PlotDispatchOnMap
        PlotDispatchOnMap(ArrayRef)
    End Sub

    Private Sub PlotDispatchOnMap(ByVal ArrayRef As Long)
        Dim szName As String
        Dim Lat, [Long] As Integer
        Dim lType As Integer
        If m_bMapEnabled Then
            With objEDB.Jobs
                ' if map location then plot it - otherwise find the address - but then return the
                ' latitude and longitude so that it can be written to the dispatch record
                szName = .Name(ArrayRef) & " " & .TechID(ArrayRef)
                Lat = .Latitude(ArrayRef)
                [Long] = .Longitude(ArrayRef)
                ' A latitude of 0 is treated as no stored location, and the address is geocoded
                ' instead.
                If .Latitude(ArrayRef) <> 0 Then
                    m_MapPointObject.GotoLatLong(szName, Lat, [Long])
                Else
                    Dim szAddress As String
                    Dim szCity As String
                    Dim szState As String
                    Dim szZip As String
                    szAddress = modUtils.GetAddressLine(.Addr(ArrayRef), .Addr2(ArrayRef))
                    szCity = .City(ArrayRef)
                    szState = .State(ArrayRef)
                    szZip = .Zip(ArrayRef)
                    If m_MapPointObject.GotoAddress(szName, szAddress, szCity, szState, szZip, lType) = True Then
                    Else
                        ' Only result types 1 (no match) and 2 (no exact match) show a message.
                        ' Any other failure returns silently.
                        Select Case lType
                            Case 1
                                szZip = "No matches were found for the address.  You may right click on the dispatch board and use 'Find location on map' to manually locate the address."
                                DisplayError(szZip)

                            Case 2
                                szZip = "An exact match for the address could not be found.  You may right click on the dispatch board and use 'Find location on map' to manually locate the address."
                                DisplayError(szZip)
                        End Select
                        Exit Sub
                    End If

                End If
            End With
        End If
    End Sub

    Private Sub objEDB_PlotTechRoute(ByVal TechID As String, ByVal ForDate As Date) Handles objEDB.PlotTechRoute
        Dim X As Integer
        Dim dtForDate As Date
        Dim szTechName As String
        If m_bMapEnabled Then
            If m_Lic.FeatureMapping Then
                ' Only the date part is used for the route, so the time of day passed in is
                ' ignored.
                dtForDate = ForDate.Date
                szTechName = ""
                For X = 0 To objEDB.Techs.ListCount - 1
                    ' With duplicate ids the last match's name wins. With no match the name stays
                    ' empty.
                    If objEDB.Techs(X) = TechID Then szTechName = objEDB.Techs.Name(X)
                Next

                MapPlotTech(TechID, szTechName, CurrentDate.Text, True)

                'Jul2011 Enhancement:  Include starting symbol, and getting colors by loaded tech
                MapPlotSingleRoute(TechID, dtForDate, Me(m_MapDrawColor), MapLineColor(m_MapDrawColor), True, MapStartingSymbol(m_MapDrawColor))

                ' The color index cycles 0 to 15, so each plotted route gets the next of 16
                ' colors.
                m_MapDrawColor += 1
                If m_MapDrawColor = 16 Then m_MapDrawColor = 0
            End If
        End If
    End Sub

    Private Sub objEDB_RetrieveCurrentDispatch(ByRef DispatchID As Integer, ByRef LineID As Integer, ByRef HasBeenModified As Boolean) Handles objEDB.RetrieveCurrentDispatch
        ' When no row matches, both ids stay -1 and HasBeenModified is left as passed in.
        DispatchID = -1
        LineID = -1
        For X As Integer = 0 To objEDB.Jobs.Count - 1
            If objEDB.Jobs.Name(X) = DispatchNo.Text And objEDB.Jobs.LineID(X) = Val(m_szTechCount) Then
                DispatchID = objEDB.Jobs(X)
                LineID = objEDB.Jobs.LineID(X)
                HasBeenModified = m_bSaveFlag
                Exit For
            End If
        Next
    End Sub

    Private Sub objEDB_TransferToTech(ArrayRef As Integer, TechID As String) Handles objEDB.TransferToTech
        If FilterMode() = "History" Then
            ShowMessageBox("History can't be modified from the dispatch board.  You may recall the dispatch to make changes.", MsgBoxStyle.Information, "OK")
        Else

            ' Get current dispatch number
            Dim szActiveJob As String = objEDB.Jobs.Name(ArrayRef)
            Dim szActiveLine As String = Format(objEDB.Jobs.LineID(ArrayRef), "000")
            Dim szLineID As String
            Dim iStatus As Integer = objEDB.Jobs.StatusID(ArrayRef)
            iStatus = AutoChangeStatus(objEDB.Jobs.TechID(ArrayRef), TechID, iStatus)
            szLineID = SaveChanges(ArrayRef, TechID, iStatus, objEDB.Jobs.Duration(ArrayRef), #1/1/1962#)
            LoadJobs()

            'This is the active dispatch so simply update the number of techs assigned to this dispatch
            If szActiveJob = DispatchNo.Text And szActiveLine = m_szTechCount Then
                m_szTechCount = szLineID
                UpdateFields()
            End If
        End If
    End Sub
    Private Sub objEDB_ZoomToDispatch(ByVal ArrayRef As Integer) Handles objEDB.ZoomToDispatch

        If m_bMapEnabled Then

            ' Map errors in the plot and zoom are ignored, and Err is cleared so they don't reach
            ' later error checks.
            On Error Resume Next
            ' An ArrayRef of -1 plots and zooms nothing.
            If ArrayRef <> -1 Then
                PlotDispatchOnMap(ArrayRef)
                ' This key must stay identical to the pushpin name built in PlotDispatchOnMap,
                ' Name & " " & TechID, or the zoom finds no pin.
                m_MapPointObject.ZoomToPushpinByKey(objEDB.Jobs.Name(ArrayRef) & " " & objEDB.Jobs.TechID(ArrayRef))
            End If
            Err.Number = 0
        End If
    End Sub

#End Region

End Class
