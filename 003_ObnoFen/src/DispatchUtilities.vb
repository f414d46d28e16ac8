Public Class DispatchUtilities
    Implements IDispatchUtilities
    Private m_objTechs As Collection = Nothing
    Private m_Conn As SolveTia.DatabaseConnection
    Private m_objProperties As ESCProperties
    Private m_szErr As String
    ''' <summary>
    ''' True by default, so a save changes every matching status line and completes the other techs
    ''' unless the caller turns this off.
    ''' </summary>
    Private m_bChangeAll As Boolean = True
    ''' <summary>
    ''' Passed to each DispatchUpdate when ConnectSaveChanges runs. A change takes effect on the
    ''' next save.
    ''' </summary>
    Private m_bBatchProcess As Boolean = True

    Private WithEvents m_objDispUpdate As DispatchUpdate

    Private Structure TechListStructure
        Public ID As String
        Public Name As String
        Public Unassigned As Boolean
    End Structure

    Public Property BatchProcess() As Boolean
        Get
            Return m_bBatchProcess
        End Get
        Set(ByVal value As Boolean)
            m_bBatchProcess = value
        End Set
    End Property

    ''' <summary>Sets the database connection to be used.</summary>
    ''' <param name="ConnObj">Connection object to be used.</param>
    ''' <remarks></remarks>
    Public Sub SetConnection(ByRef ConnObj As SolveTia.DatabaseConnection) Implements IDispatchUtilities.SetConnection
        m_Conn = ConnObj
    End Sub

    ''' <summary>Set the object containing configuration properties.</summary>
    ''' <param name="PropObj">Object containing configuration properties.</param>
    ''' <remarks></remarks>
    Public Sub SetPropertiesObject(ByRef PropObj As ESCProperties) Implements IDispatchUtilities.SetPropertiesObject
        m_objProperties = PropObj
    End Sub

    ''' <summary>Called to free resources used by the object.</summary>
    ''' <remarks></remarks>
    Public Sub Dispose() Implements IDispatchUtilities.Dispose
        If Not m_objTechs Is Nothing Then
            ' Collection indexes start at 1, so repeatedly removing item 1 empties it.
            While m_objTechs.Count <> 0
                m_objTechs.Remove(1)
            End While
            m_objTechs = Nothing
        End If
    End Sub


    ''' <summary>Selects the list of dispatches based on the filter information.</summary>
    ''' <param name="FilterMode">Either Active or Completed.</param>
    ''' <param name="ZoneBegin">First zone to include in the filter, blank to ignore this filter for both begin and end.</param>
    ''' <param name="ZoneEnd">Last zone to include in the filter, blank to ignore this filter for both begin and end.</param>
    ''' <param name="PriorityBegin">First priority to include in the filter, blank to ignore this filter for both begin and end.</param>
    ''' <param name="PriorityEnd">Last priority to include in the filter, blank to ignore this filter for both begin and end.</param>
    ''' <param name="Terms">Terms to include in filter, blank to ignore this filter.</param>
    ''' <returns>Returns Recordset object the list.</returns>
    ''' <remarks>Returns Nothing on error.</remarks>
    Public Function SelectDispatches(ByVal FilterMode As String, ByVal ZoneBegin As String, ByVal ZoneEnd As String, ByVal PriorityBegin As String, ByVal PriorityEnd As String, ByVal Terms As String, ByVal BoardStyle As IDispatchUtilities.BOARDSTYLEENUM, ByVal CurrentDate As Date) As SolveTia.Recordset Implements IDispatchUtilities.SelectDispatches
        Dim objRS As New SolveTia.Recordset
        Dim szSQL As String
        Dim szOrderBy As String
        Dim szTechCriteria As String = ""
        Dim objTech As TechListStructure

        ' Cleared first so ErrorDescription reflects only this call.
        m_szErr = ""
        Try
            If FilterMode = "Active" Then
                szSQL = "WHERE DispTech.[Complete] = ''"
            Else
                ' Completed mode lists only calls dispatched on or after CurrentDate. Active mode
                ' has no date limit here.
                szSQL = "WHERE DispTech.[Complete] = 'Y' and DispTech.DispDate >= " & ConvertADODate(m_Conn, CurrentDate.ToShortDateString)
            End If


            ' With no techs added there is no Serviceman restriction, so calls for every tech are
            ' listed.
            If Not m_objTechs Is Nothing Then
                If m_objTechs.Count > 0 Then
                    For Each objTech In m_objTechs
                        If szTechCriteria.Length > 0 Then szTechCriteria = szTechCriteria & " or "
                        szTechCriteria = szTechCriteria & "Serviceman = '" & SQLStr(objTech.ID) & "'"
                    Next
                    szSQL = szSQL & " and (" & szTechCriteria & ")"
                End If
            End If

            ' Both bounds must be non-blank, otherwise zone is not filtered at all. The comparison
            ' is on strings, so "10" sorts before "9".
            If Len(ZoneBegin) > 0 And Len(ZoneEnd) > 0 Then
                szSQL = szSQL & " and DispTech.[Zone] >= '" & SQLStr(ZoneBegin) & "' and DispTech.[Zone] <= '" & SQLStr(ZoneEnd) & "'"
            End If

            ' Both bounds must be non-blank, as for zone, and priority is compared as text.
            If Len(PriorityBegin) <> 0 And Len(PriorityEnd) <> 0 Then
                szSQL = szSQL & " and DispTech.[Priority] >= '" & SQLStr(PriorityBegin) & "' and DispTech.[Priority] <= '" & SQLStr(PriorityEnd) & "'"
            End If

            If Len(Terms) <> 0 Then
                szSQL = szSQL & " and DispTech.[Terms] = '" & SQLStr(Terms) & "'"
            End If

            ' The dispatch board sorts by promised date and time. Other layouts sort by SortDate
            ' and SortTime.
            If BoardStyle = IDispatchUtilities.BOARDSTYLEENUM.BS_DISPATCH Then
                'Holds the order by clause
                szOrderBy = "TPromDate, TPromTime, Serviceman, DispTech.Priority, Dispatch.CustNo"
                'set the order by variable based on whether we are sorted by date started (modified
                ' to use an actual date field to maintain priority sorting)
            Else
                szOrderBy = "SortDate, SortTime, Serviceman, DispTech.Priority, Dispatch.CustNo"
            End If

            Dim objRecordset = objRS
            Dim SQL = "SELECT Dispatch.CustNo, Dispatch.LocNo, Dispatch.CalledInBy, DispTech.Terms, Customer.LastName, Customer.FirstName, " &
            "DispTech.Complete, DispTech.Dispatch, Serviceman, [Counter], [SortDate], [SortTime], DispTech.TechTime, " &
            "LocName, Location.Add1, Location.Add2, Location.City, Location.State, Location.Zip, [Status], PromDate, TPromDate, " &
            "TPromTime, Mobile, DispTech.[Zone], DispTech.[Priority], POReceived, DispDate, DispTime, DateOff, TimeOff, TimeOn, " &
            "MultiTech, Latitude, Longitude, Dispatch.Notes as DispNotes, Location.Notes AS LocNotes, Location.Phone1, " &
            "Location.Phone2, Location.Phone3, Location.Phone4, Location.Phone5, Location.Phone6, " &
            "Location.Contact, Location.Contact2, Location.Contact3, Location.Contact4, Location.Contact5, Location.Contact6, " &
            "Dispatch.Invoice, DispatchPriority.Color AS PriorityColor FROM " &
            "((DispTech INNER JOIN Dispatch WITH (INDEX(PrimaryKey)) ON DispTech.Dispatch = Dispatch.Dispatch) " &
            "INNER JOIN Location WITH (INDEX(PrimaryKey)) ON Dispatch.CustNo = Location.CustNo and Dispatch.LocNo = Location.LocNo) " &
            "INNER JOIN Customer WITH (INDEX(PrimaryKey)) ON Dispatch.CustNo = Customer.CustNo " &
            "LEFT JOIN DispatchPriority ON DispatchPriority.Name = Dispatch.Priority " & szSQL & " ORDER BY " & szOrderBy
            Try
                ' Forward-only, read-only cursor. Callers can read the rows once, in order, and
                ' cannot edit them.
                objRecordset.Open(SQL, m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Catch ex As Exception
                ' Only the SQL Server "rerun the transaction" abort gets one retry after a 500 ms
                ' pause. If the retry also fails, the outer Catch records the message and the
                ' function returns Nothing.
                If ex.Message.ToUpper.Contains("RERUN THE TRANSACTION") Then
                    ' dev-3855 we got the "Rerun The Transaction" error 
                    ' which means we were aborted by SQL Server, probably a deadlock
                    Threading.Thread.Sleep(500)
                    objRecordset.Open(SQL, m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                End If
            End Try
            ' objRecordset refers to the same object as objRS, so this only clears the local
            ' alias. objRS is still returned open.
            objRecordset = Nothing
            SelectDispatches = objRS
        Catch ex As Exception
            m_szErr = ex.Message
            SelectDispatches = Nothing
        End Try

    End Function

    Public ReadOnly Property ErrorDescription() As String Implements IDispatchUtilities.ErrorDescription
        Get
            Return m_szErr
        End Get
    End Property

    ''' <summary>Determines if a dispatch row should be added to the list of dispatches.</summary>
    ''' <returns>Returns True if the row should be added, False otherwise.</returns>
    ''' <remarks>On exception, just returns False.</remarks>
    Public Function CanAddDispatchToList(ByVal TechID As String, ByVal CurrentDate As DateTime, ByVal LogonDate As DateTime, ByVal DateStart As Date, ByVal BoardStyle As IDispatchUtilities.BOARDSTYLEENUM, ByVal DateMode As IDispatchUtilities.DATEMODEENUM, ByVal DispSortDate As DateTime) As Boolean Implements IDispatchUtilities.CanAddDispatchToList
        Dim objTech As TechListStructure
        Try
            ' Collection.Item throws if TechID was never added through AddTech, or if no tech was
            ' ever added. The Catch turns either case into False, so such rows are never shown.
            objTech = m_objTechs.Item(TechID)
            'Dispatch board style dispatch (we are looking at each status record for each tech)
            If (BoardStyle = IDispatchUtilities.BOARDSTYLEENUM.BS_DISPATCH) Or (objTech.Unassigned = True) Then
                ' When viewing the logon day in current/previous mode, today and earlier calls
                ' show and future-dated calls are hidden.
                If (DateMode = IDispatchUtilities.DATEMODEENUM.DM_CURRENTPREV) And (CurrentDate.Date = LogonDate.Date) Then
                    If DispSortDate.Date > CurrentDate.Date Then
                        Return False
                    End If
                Else
                    'Any other day...
                    If (DateMode = IDispatchUtilities.DATEMODEENUM.DM_CURRENTPREV) And (CurrentDate.Date <> LogonDate.Date) And (DispSortDate.Date <> CurrentDate.Date) Then
                        Return False
                    End If
                    'When Current is selected only show current day
                    If (DateMode = IDispatchUtilities.DATEMODEENUM.DM_CURRENTONLY) And (DispSortDate.Date <> CurrentDate.Date) Then
                        Return False
                    End If
                End If
            Else
                'Week board style dispatch
                If BoardStyle = IDispatchUtilities.BOARDSTYLEENUM.BS_WEEK Then
                    ' DateAdd("m", 1) is one calendar month, not a fixed day count. For example,
                    ' 15 Mar gives 15 Apr, and 31 Jan gives the last day of February.
                    ' Current/previous mode hides only starts beyond that limit, so past starts
                    ' stay visible.
                    If (DateMode = IDispatchUtilities.DATEMODEENUM.DM_CURRENTPREV) And (DateStart.Date > DateAdd("m", 1, CurrentDate).Date) Then
                        Return False
                        'Show dispatches for the current 30 days only if the current only modes is selected
                    ElseIf (DateMode = IDispatchUtilities.DATEMODEENUM.DM_CURRENTONLY) And ((DateStart.Date < CurrentDate.Date) Or (DateStart.Date > DateAdd("m", 1, CurrentDate).Date)) Then
                        Return False
                    End If
                Else
                    'Day board style dispatch
                    Return True
                End If
            End If
            ' Any date mode not tested above shows the row.
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Add a tech to the list of techs.</summary>
    ''' <param name="TechID">Tech ID of the tech.</param>
    ''' <remarks></remarks>
    Public Sub AddTech(ByVal TechID As String, ByVal Name As String, ByVal Unassigned As Boolean) Implements IDispatchUtilities.AddTech
        Try
            If m_objTechs Is Nothing Then
                m_objTechs = New Collection
            End If
            Dim objTech As TechListStructure
            objTech.ID = TechID
            objTech.Name = Name
            objTech.Unassigned = Unassigned
            ' The key is TechID, and VB Collection keys ignore case. A duplicate key throws, the
            ' error is swallowed, and the first entry added for that ID is kept.
            m_objTechs.Add(objTech, TechID)
        Catch ex As Exception
            'swallow error
        End Try
    End Sub


    ''' <summary>Returns the dispatch status information based on status code.</summary>
    ''' <param name="DispTime">Dispatched time code.</param>
    ''' <param name="TimeOn">Time on site code.</param>
    ''' <param name="TimeOff">Time off site code.</param>
    ''' <param name="Billable">On output, set to True if billable.</param>
    ''' <param name="eType">On output, set to the type of status.</param>
    ''' <param name="eIcon">On output, set to the icon code.</param>
    ''' <param name="eMobile">On output, set to the icon to display mobile indicator.</param>
    ''' <remarks>On error, swallows the error.</remarks>
    Public Sub StatusCodeProperties(ByVal DispTime As String, ByVal TimeOn As String, ByVal TimeOff As String, ByRef Billable As Boolean, ByRef eType As ESCDispatchBoard.IStatus.eStatusClass, ByRef eIcon As clsImages.eImage, ByRef eIconLate As clsImages.eImage, ByRef eMobile As clsImages.eImage) Implements IDispatchUtilities.StatusCodeProperties
        'Determine status icon by TimeOff (if complete show nothing)
        If (TimeOff = "S") Or (TimeOff = "E") Then
            eType = ESCDispatchBoard.IStatus.eStatusClass.eComplete
            eIcon = clsImages.eImage.eImageIconFolder   'Show complete icon
            eIconLate = clsImages.eImage.eImageIconFolder
            eMobile = clsImages.eImage.eImageIconFolder
            'If not complete, then see if we are in progress
        ElseIf (TimeOn = "S") Or (TimeOn = "E") Then
            eType = ESCDispatchBoard.IStatus.eStatusClass.eActive
            eIcon = clsImages.eImage.eImageIconWrench   'Show working icon
            eIconLate = clsImages.eImage.eImageIconWrench
            eMobile = clsImages.eImage.eImageIconWrench
            'If not complete or working show truck icon
        ElseIf (DispTime = "S") Or (DispTime = "E") Then
            eType = ESCDispatchBoard.IStatus.eStatusClass.eTravel
            eIcon = clsImages.eImage.eImageIconTruck  'Show travel icon
            eIconLate = clsImages.eImage.eImageIconTruck
            eMobile = clsImages.eImage.eImageIconTruck
        Else
            ' For a dispatched call with no site activity, the normal icon is blank. The late and
            ' mobile variants still show a clock and a mobile icon.
            eType = ESCDispatchBoard.IStatus.eStatusClass.eInactive
            eIcon = clsImages.eImage.eImageNone
            eIconLate = clsImages.eImage.eImageIconClock    'If dispatched but not face to face, change icon to clock
            eMobile = clsImages.eImage.eImageIconMobile
        End If
        ' Billable is set False for every status.
        Billable = False
    End Sub

    ''' <summary>Saves changes to the dispatch status.</summary>
    ''' <param name="DoMobileMessages">Set to True to generate any necessary mobile messages, False to not generate mobile messages.</param>
    ''' <param name="Dispatcher">Dispatcher initials.</param>
    ''' <param name="UserName">First and last name of the user.</param>
    ''' <param name="DispatchNo">Dispatch number being updated.</param>
    ''' <param name="TechID">Technician to update.</param>
    ''' <param name="LineID">Line ID for the status being updated.</param>
    ''' <param name="StatusName">Name of the status line.</param>
    ''' <param name="MobileFlag">True to update the last file with mobile name.</param>
    ''' <param name="NewTech">Set to a new tech ID to change the technician ID, blank to not change.</param>
    ''' <param name="NewStatusName">Set to a new status name to change the status name, blank to not change.</param>
    ''' <param name="NewDuration">Number of minutes to add to change the duration.</param>
    ''' <returns>A status code, see SAVE_?_ variables. Returns blank on error.</returns>
    ''' <remarks></remarks>
    Public Function ConnectSaveChanges(ByVal DoMobileMessages As Boolean, ByVal Dispatcher As String, ByVal UserName As String, ByVal DispatchNo As String, ByVal TechID As String, ByVal LineID As Integer, ByVal StatusName As String, ByVal MobileFlag As Boolean, ByVal NewTech As String, ByVal NewStatusName As String, ByVal NewDuration As Integer, ByVal Notes As String, Optional ByVal NewDateTime As DateTime = #1/1/1962#, Optional ByVal SetInvoiceNumTo As String = "", Optional ByVal DateTimeOverride As DateTime = #1/1/1962#) As String Implements IDispatchUtilities.ConnectSaveChanges
        Dim objRS As New SolveTia.Recordset
        Dim bUpdate As Boolean = False

        m_szErr = ""
        Try
            ' Notes are written only when they differ from the stored value. bUpdate tells
            ' SaveChanges whether the notes were changed.
            objRS.Open("SELECT Notes FROM Dispatch WHERE Dispatch = '" & SQLStr(DispatchNo) & "'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If objRS.EOF = False Then
                If Notes <> objRS.Fields("Notes").Value Then
                    objRS.Edit()
                    objRS.Fields("Notes").Value = Notes
                    objRS.Update()
                    bUpdate = True
                End If
            End If
            objRS.Close()

            ' A new instance is made for each save. Because the field is WithEvents, its
            ' ChangeAllWithStatus, CompleteAllTechsOnDispatch and UpdateDispOnMobile requests
            ' reach the handlers below during SaveChanges.
            m_objDispUpdate = New DispatchUpdate
            With m_objDispUpdate
                .Dispatcher = Dispatcher
                ' LogonDate is always today here, whatever date the board is showing.
                .LogonDate = Now.Date
                .SetConnection(m_Conn)
                .SetPropertiesObject(m_objProperties)
                .UserName = UserName
                .BatchProcess = m_bBatchProcess
                ConnectSaveChanges = .SaveChanges(DispatchNo, TechID, LineID, StatusName, MobileFlag, NewTech, NewStatusName, NewDuration, bUpdate, FormatDate(Now.ToShortDateString), NewDateTime, SetInvoiceNumTo, DateTimeOverride)
                ' An empty result signals failure, so the updater's error text is copied for
                ' ErrorDescription.
                If ConnectSaveChanges.Length = 0 Then m_szErr = .ErrorDescription
            End With
        Catch ex As Exception
            ConnectSaveChanges = ""
            m_szErr = "An error occurred while saving changes to the dispatch: " & ex.Message
        End Try
    End Function

    ''' <summary>Tells whether to change all matched status lines with the given name.</summary>
    ''' <param name="DispatchNo">Dispatch number.</param>
    ''' <param name="OldStatus">Old status name.</param>
    ''' <param name="NewStatus">New status name.</param>
    ''' <param name="Change">Set to True to change all matching status lines.</param>
    ''' <remarks></remarks>
    Private Sub m_objDispUpdate_ChangeAllWithStatus(ByVal DispatchNo As String, ByVal OldStatus As String, ByVal NewStatus As String, ByRef Change As Boolean) Handles m_objDispUpdate.ChangeAllWithStatus
        ' The ChangeAll flag answers this request and the complete-all-techs request alike. It
        ' defaults to True.
        Change = m_bChangeAll
    End Sub
    ''' <summary>Tells whether to complete all other techs on this dispatch.</summary>
    ''' <param name="DispatchNo">Dispatch number.</param>
    ''' <param name="Complete">Set to True to complete all other techs.</param>
    ''' <remarks></remarks>
    Private Sub m_objDispUpdate_CompleteAllTechsOnDispatch(ByVal DispatchNo As String, ByRef Complete As Boolean) Handles m_objDispUpdate.CompleteAllTechsOnDispatch
        Complete = m_bChangeAll
    End Sub
    Private Sub m_objDispUpdate_InvoiceNumber(ByRef InvoiceNum As String) Handles m_objDispUpdate.InvoiceNumber

    End Sub
    ''' <summary>Request to check if we should update the dispatch on the mobile device if updated on this end.</summary>
    ''' <param name="DispatchNo">Dispatch number to update.</param>
    ''' <param name="Update">Set to True to update the information.</param>
    ''' <remarks></remarks>
    Private Sub m_objDispUpdate_UpdateDispOnMobile(ByVal DispatchNo As String, ByRef Update As Boolean) Handles m_objDispUpdate.UpdateDispOnMobile
        ' Every dispatch changed here is marked for update on the mobile device.
        Update = True
    End Sub
    Public Property ChangeAll() As Boolean Implements IDispatchUtilities.ChangeAll
        Get
            Return m_bChangeAll
        End Get
        Set(ByVal Value As Boolean)
            m_bChangeAll = Value
        End Set
    End Property

End Class
