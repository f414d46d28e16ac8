Option Explicit On

Imports ADODB
Imports SolveTia
Imports ObnoFen.DispatchUpdateEvents

''' <summary>
''' Applies one change to a single tech line of a dispatch and saves the whole dispatch. The
''' nested DispTechUpdate does the line logic and its events are passed on to the caller. Call
''' SetConnection, SetPropertiesObject, UserName, Dispatcher and LogonDate before SaveChanges,
''' because it reads all of them.
''' </summary>
Public Class DispatchUpdate
    Public Event InvoiceNumber As DispatchUpdateEvents.InvoiceNumber
    Public Event UpdateDispOnMobile As DispatchUpdateEvents.UpdateDispOnMobile
    Public Event CompleteAllTechsOnDispatch As DispTechUpdateEvents.CompleteAllTechsOnDispatch
    Public Event ChangeAllWithStatus As DispTechUpdateEvents.ChangeAllWithStatus

    Private m_Conn As DatabaseConnection
    Private m_objProperties As ESCProperties
    Private m_szUser As String = ""         'Current user in use for LogEvent
    Private m_szDispatcher As String = ""
    Private m_dLogonDate As Date
    Private m_szErr As String = ""
    ''' <summary>
    ''' True makes SaveChanges call SaveBatch instead of Save on the dispatch record.
    ''' </summary>
    Private m_bBatchProcess As Boolean = True
    WithEvents objUpdate As DispTechUpdate

    Public Property BatchProcess As Boolean
        Get
            Return m_bBatchProcess
        End Get
        Set(value As Boolean)
            Me.m_bBatchProcess = value
        End Set
    End Property

    Public Property DispatchNumber As String

    ''' <summary>
    ''' Returns the Counter (line id) of the row the update settled on, or "" on any failure,
    ''' with the reason in ErrorDescription. A date in the year 1962 in NewPromisedDateTime
    ''' means the promised time is left unchanged. StatusDateTimeOverride is passed straight to
    ''' DispTechUpdate.Update.
    ''' </summary>
    Public Function SaveChanges(ByVal DispatchNo As String,
         ByVal TechID As String,
         ByVal LineID As Integer,
         ByVal StatusName As String,
         ByVal MobileFlag As Boolean,
         ByVal NewTech As String,
         ByVal NewStatusName As String,
         ByVal NewDuration As Integer,
         ByVal ForceMobileChanged As Boolean,
         ByVal LogonDate As String,
         Optional ByVal NewPromisedDateTime As Date = #1/1/1962#,
         Optional ByVal SetInvoiceNumTo As String = "",
         Optional ByVal StatusDateTimeOverride As DateTime = #1/1/1962#) As String
        'split out of frmESCMain_DISPPICK_Unassign() and frmEscMain.Cell_AfterCellUpdateHdlr
        'tech can be changed,
        'status can be changed (but done in a strange way
        'promisedTime can be changed,
        'duration can be changed 
        'make changes TO both DISPPICK AND AUTODISPATCH GRID
        'ranges come from the AutoDispatch grid
        'and DispPick grid
        'returns String
        'NewTech will always be different than tech being changed, so its a swap
        'Business rules, if working on line 1, and tech is added on line2 as same
        'tech, new line will be added, and status will change to match line2 if line
        'is lower case "x".   

        'This sub will be called from several places,
        'Move,
        'Swap 
        'CheckOut,
        'UnAssign
        'Complete
        'ChangeStatus
        'ChangeDuration

        'Sub to do many updates on a dispatch/tech, 
        'Update dispatch tech info where Line=lineid, DispatchDate,
        'DispatchTime, TimeOn, DateOff, TimeOff, TechID, Status, PromisedDate
        'StatusName is the upfront changed status
        'get the linenumber, tech, and status where lineid,
        'check if we are working on the orig line or not
        'check config settings to see what StatusName should become

        DispatchNumber = DispatchNo
        Dim DispNotes As Boolean
        Dim TechExists As Integer
        Dim strInvNum As String = ""
        Dim tempSalesEmp As New SalesEmp
        Dim szMsg As MobileMessage.eMsgType
        Dim objDispatch As DispatchRecord = Nothing
        Dim x As Integer
        ' objUpdate is declared WithEvents, so this assignment hooks its ChangeAllWithStatus
        ' and CompleteAllTechsOnDispatch handlers. Every exit path sets it back to Nothing,
        ' which unhooks them.
        objUpdate = New DispTechUpdate

        Try
            ' Set first so that every early Exit Function returns "".
            SaveChanges = ""
            m_szErr = ""

            Dim Dispatches(,) As String
            Dim iTechCount As Integer
            Dim iLineNumb As Integer
            Dim testDispOn As Date
            Dim ThisTech As DispatchTech

            Dim sName As String = ""
            Dim sDispDate As String
            Dim sDispTime As String
            Dim sTimeOn As String
            Dim sDateOff As String
            Dim sTimeOff As String
            Dim sComplete As String
            Dim sNewPromisedDate As String
            Dim sNewPromiseTime As String
            Dim sTrueNewPromisedTime As String

            Dim ChangeStatusOfSameTechLine As Boolean

            If MobileFlag = True Then
                'send in T/F if we should save the disp. on mobile
                Dim mobflg As Boolean = False
                ' mobflg starts False, so the save goes ahead only if a handler sets it True.
                ' With no handler attached, a mobile dispatch is always refused. Nothing is
                ' loaded or locked yet, so this exit has nothing to release.
                RaiseEvent UpdateDispOnMobile(DispatchNo, mobflg)
                If mobflg = False Then
                    m_szErr = "The dispatch you are modifying has already been downloaded to a mobile device."
                    objUpdate = Nothing
                    Exit Function
                End If
            End If


            '****************************************************************
            '* 4/3/13 **************************************
            'added disp load and lock, means must reload the dispatch
            'to update it
            objDispatch = New DispatchRecord(m_Conn, m_szUser, m_dLogonDate)
            objDispatch.SetProperties(m_objProperties)
            ' If Load or LockDispatch fails, no lock is held, so the record is only disposed
            ' and not unlocked.
            If Not objDispatch.Load(DispatchNo) Then
                objDispatch.Dispose()
                m_szErr = objDispatch.ErrorDescription
                Exit Function
            End If
            If Not objDispatch.LockDispatch Then
                objDispatch.Dispose()
                m_szErr = objDispatch.ErrorDescription
                Exit Function
            End If
            iTechCount = 0
            ' Work array with one row per tech. Columns: 0 tech, 1 counter, 2 blank, 3 status,
            ' 4 dispatch date, 5 dispatch time, 6 time on, 7 date off, 8 time off, 9
            ' dispatcher, 10 complete, 11 unassign, 12 true promised date, 13 true promised
            ' time, 14 promised date, 15 tech time, 16 mobile, 17 time entry created, 18 hours
            ' paid. Each pass grows the array by one row, so it always ends with an empty
            ' trailing row. That is why every loop below stops at UBound - 1. For example, 3
            ' techs give rows 0..3 and the loops run 0..2.
            ReDim Dispatches(0, 18)
            With objDispatch
                For iTech As Integer = 0 To .Techs.Count - 1
                    ThisTech = .Techs(iTech)
                    Dispatches(iTechCount, 0) = ThisTech.Tech
                    Dispatches(iTechCount, 1) = ThisTech.Counter
                    Dispatches(iTechCount, 3) = ThisTech.Status

                    ' An unset Date equals Nothing (Date.MinValue) and is stored as "". The
                    ' rebuild loop below turns "" back into Date.MinValue.
                    If Not ThisTech.DispatchDate = Nothing Then
                        Dispatches(iTechCount, 4) = ThisTech.DispatchDate
                    Else
                        Dispatches(iTechCount, 4) = ""
                    End If

                    Dispatches(iTechCount, 5) = FormatTime24(ThisTech.DispatchTime)
                    Dispatches(iTechCount, 6) = FormatTime24(ThisTech.TimeOn)

                    If Not ThisTech.DateOff = Nothing Then
                        Dispatches(iTechCount, 7) = ThisTech.DateOff
                    Else
                        Dispatches(iTechCount, 7) = ""
                    End If

                    Dispatches(iTechCount, 8) = FormatTime24(ThisTech.TimeOff)
                    Dispatches(iTechCount, 9) = ThisTech.Dispatcher
                    Dispatches(iTechCount, 10) = ThisTech.Complete
                    'this is being populated off of the WorkOrderRead screen
                    '(ESCMAIN12)   from the controls but its empty here
                    If Not ThisTech.TruePromisedDate = Nothing Then
                        Dispatches(iTechCount, 12) = FormatDate(ThisTech.TruePromisedDate)
                    Else
                        Dispatches(iTechCount, 12) = ""
                    End If

                    Dispatches(iTechCount, 13) = FormatTime24(ThisTech.TruePromisedTime)
                    Dispatches(iTechCount, 14) = FormatDate(ThisTech.PromisedDate)
                    Dispatches(iTechCount, 2) = ""
                    Dispatches(iTechCount, 11) = ThisTech.Unassign
                    Dispatches(iTechCount, 15) = Format$(ThisTech.TechTime, "####0")
                    Dispatches(iTechCount, 16) = CInt(ThisTech.Mobile)
                    Dispatches(iTechCount, 15) = ThisTech.TechTime
                    Dispatches(iTechCount, 17) = CInt(ThisTech.TimeEntryCreated)
                    Dispatches(iTechCount, 18) = ThisTech.HoursPayed.ToString

                    iTechCount += 1
                    RedimStringArray(Dispatches, iTechCount, 18)
                    ThisTech = Nothing
                Next

            End With

            Dim bLineFound As Boolean = False
            'swapped, moved, status update, times updated, doesn't add mobile disp here
            For iTechCount = 0 To UBound(Dispatches, 1) - 1
                ' Concurrency check. The caller's tech and status for this line must still
                ' match the reloaded record. If either differs, another user changed the line,
                ' so release the lock and stop.
                If LineID = Val(Dispatches(iTechCount, 1)) Then
                    If TechID <> Dispatches(iTechCount, 0) Or StatusName <> Dispatches(iTechCount, 3) Then
                        m_szErr = "Dispatch has been changed by another user.  Can not modify dispatch."
                        objDispatch.UnlockDispatch()
                        objDispatch.Dispose()
                        objUpdate = Nothing
                        Exit Function
                    End If
                    'we found it
                    bLineFound = True
                End If
            Next
            ' The line id no longer exists on the reloaded dispatch, so it is treated as a
            ' change by another user.
            If Not bLineFound Then
                m_szErr = "Dispatch has been changed by another user.  Can not modify dispatch."
                objDispatch.UnlockDispatch()
                objDispatch.Dispose()
                objUpdate = Nothing
                Exit Function
            End If
            'get x value for using in update statement
            For iTechCount = 0 To UBound(Dispatches, 1) - 1
                If LineID = Val(Dispatches(iTechCount, 1)) Then
                    x = iTechCount
                End If
            Next

            ' The new value is compared with the current true promised date and time (columns
            ' 12 and 13). When it is the sentinel year or unchanged, the existing promised
            ' date (column 14) and time (column 13) are carried through.
            If Not NewPromisedDateTime.Year = 1962 Then
                testDispOn = CombineDateTime(Dispatches(x, 12), Dispatches(x, 13))
                If Not testDispOn = NewPromisedDateTime Then
                    sNewPromisedDate = FormatDate(NewPromisedDateTime)
                    sNewPromiseTime = Format(NewPromisedDateTime, "HH:mm:ss")
                Else
                    sNewPromisedDate = Dispatches(x, 14)
                    sNewPromiseTime = Dispatches(x, 13)
                End If
            Else
                sNewPromisedDate = Dispatches(x, 14)
                sNewPromiseTime = Dispatches(x, 13)
            End If

            sTrueNewPromisedTime = GetTruePromiseDate(sNewPromisedDate, Dispatches(x, 12), LogonDate)

            'update the values in the dispatches array
            objUpdate.SetConnection(m_Conn)
            ' Update writes its changes into the Dispatches rows in place, since an array is
            ' passed as a reference. It returns -1 on error, otherwise the index of the row
            ' that now holds the change.
            iLineNumb = objUpdate.Update(Dispatches, x, NewTech, sNewPromisedDate, sTrueNewPromisedTime, sNewPromiseTime, NewStatusName, m_szDispatcher,
                          RTrim(DispatchNo), LogonDate, StatusDateTimeOverride)
            Select Case iLineNumb

                Case -1
                    objDispatch.UnlockDispatch()
                    objDispatch.Dispose()
                    m_szErr = "An error occurred during update routine:" & objUpdate.ErrorDescription
                    objUpdate = Nothing
                    Exit Function
                Case Else
                    'the update routine should have updated array for all values except lineid
                    'and that which has been set equal to null,
                    'Val(Dispatches(Case, 1)) has been passed back to ESCMain2 for some cell updates
                    SaveChanges = Dispatches(iLineNumb, 1)


            End Select

            'fix the multiple techs
            TechExists = objUpdate.QueryTechStatus(Dispatches, "", "", "")
            If TechExists = -1 Then
                objDispatch.MultiTech = "Y"
            Else
                objDispatch.MultiTech = ""
            End If


            'check for completing all techs on dispatch,
            'set dispatch complete if any tech completes

            'what should happen if any line on the dispatch goes t, the entire dispatch
            'goes mobile?
            'in dispatch_tech table , mobile is a val column, invoicing uses this
            'one will be on the dispatch record, comes from the tech table,
            'use this on the save
            'this is not called in most cases if its coming from main form,
            'is called from invoicing, runs penddisp report

            'there is an issue here in that this sub was taking an invoice number, 
            'but 
            ' if a complete occurs, need to get an invoice number, it comes from 
            'invoicenumber event, and is placed here but it's not available for 
            'caller of routine, no way to get at it, need to put it into invoice 
            'for caller to get at it if needed
            'how should this complete work, if an invoice number is passed in,
            'then should it just be used, if not passed it, then should it be
            'looked up? if it is passed in then do we still complete techs?

            ChangeStatusOfSameTechLine = False
            ' Invoice number precedence: the caller's SetInvoiceNumTo, then the invoice
            ' already on the dispatch, then the InvoiceNumber event. If all three are empty
            ' the dispatch is still completed, but the invoice work after the save is skipped.
            If TechExists = -5 Then
                'complete
                'if user passes in one, use it (invoicing),
                'else get new one, we are creating a new invoice
                'during a complete if these
                'conditions are met
                'maybe not that way, maybe
                'use one from dispatch if it exists,
                'or get one from event if it doesn't

                If SetInvoiceNumTo.Length > 0 Then
                    strInvNum = SetInvoiceNumTo
                Else
                    strInvNum = objDispatch.Invoice
                    If Len(strInvNum) = 0 Then
                        RaiseEvent InvoiceNumber(strInvNum)
                    End If
                End If
                If Len(strInvNum) > 0 Then
                    ChangeStatusOfSameTechLine = True
                End If


                With objDispatch
                    If Len(strInvNum) > 0 Then
                        ' Only the first 10 characters are stored on the dispatch.
                        .Invoice = Mid(strInvNum, 1, 10)
                    End If
                    .Complete = objUpdate.GetCompleteDate(Dispatches)

                    'puts the complete date on the servagr record
                    If Len(.Agreement) > 0 Then
                        Dim tblServAgr As New SolveTia.Recordset
                        tblServAgr.Open("SELECT LastSrvc FROM ServAgr WHERE CustNo = '" & SQLStr(.Customer) &
                                        "' and LocNo = '" & SQLStr(.Location) &
                                        "' and AgrmtNo = '" & SQLStr(.Agreement) & "'", m_Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1)
                        If Not tblServAgr.EOF Then
                            If tblServAgr.Fields("LastSrvc").Value Is DBNull.Value Then
                                tblServAgr.Edit()
                                tblServAgr.Fields("LastSrvc").Value = m_dLogonDate
                                tblServAgr.Update()
                            Else
                                ' yyyyMMdd strings sort in calendar order. A later day
                                ' therefore compares greater, and the time of day is ignored.
                                If Format$(m_dLogonDate, "yyyyMMdd") > Format(tblServAgr.Fields("LastSrvc").Value, "yyyyMMdd") Then
                                    tblServAgr.Edit()
                                    tblServAgr.Fields("LastSrvc").Value = m_dLogonDate
                                    tblServAgr.Update()
                                End If
                            End If
                        End If
                        tblServAgr.Close()
                    End If

                End With

            Else
                ' put empty complete date on dispatch
                objDispatch.Complete = Nothing
                If Len(SetInvoiceNumTo) > 0 Then
                    objDispatch.Invoice = Mid(SetInvoiceNumTo, 1, 10)
                End If

            End If
            ' The tech list is rebuilt entirely from the array, so the array is the only
            ' source of what gets saved.
            objDispatch.Techs.Clear()
            For iTechCount = 0 To UBound(Dispatches, 1) - 1
                Dim newDispatchTech As IDispatchTech = New DispatchTech
                With newDispatchTech
                    If Not CType(Dispatches(iTechCount, 4), Object) Is DBNull.Value Then
                        sDispDate = Dispatches(iTechCount, 4)
                    Else
                        sDispDate = ""
                    End If

                    sDispTime = Dispatches(iTechCount, 5)
                    sTimeOn = Dispatches(iTechCount, 6)

                    If Not CType(Dispatches(iTechCount, 7), Object) Is DBNull.Value Then
                        sDateOff = Dispatches(iTechCount, 7)
                    Else
                        sDateOff = ""
                    End If

                    sTimeOff = Dispatches(iTechCount, 8)
                    sName = Dispatches(iTechCount, 9)
                    sComplete = Dispatches(iTechCount, 10)

                    .Tech = Dispatches(iTechCount, 0)
                    .Counter = Dispatches(iTechCount, 1)

                    .Status = Dispatches(iTechCount, 3)

                    If Len(sDispDate) > 0 Then
                        .DispatchDate = sDispDate
                    Else
                        .DispatchDate = Date.MinValue
                    End If
                    .DispatchTime = sDispTime
                    .TimeOn = sTimeOn
                    If Len(sDateOff) > 0 Then
                        .DateOff = sDateOff

                    Else
                        .DateOff = Date.MinValue
                    End If
                    .TimeOff = sTimeOff
                    If Len(sName) > 0 Then
                        ' The dispatcher is stored as at most 7 characters. An empty name
                        ' leaves the property at its default.
                        .Dispatcher = Mid(sName, 1, 7)
                    End If
                    .Complete = sComplete

                    .TruePromisedDate = Dispatches(iTechCount, 12)
                    .TruePromisedTime = Dispatches(iTechCount, 13)
                    .PromisedDate = Dispatches(iTechCount, 14)
                    .Mobile = Val(Dispatches(iTechCount, 16))
                    .TimeEntryCreated = Val(Dispatches(iTechCount, 17))
                    .HoursPayed = Val(Dispatches(iTechCount, 18))

                    'This loop just sets everything to its proper values.
                    'See code above for updating the values
                    If LineID = Val(.Counter) Then
                        .TechTime = NewDuration
                    Else
                        .TechTime = Int(Dispatches(iTechCount, 15))
                    End If

                End With
                objDispatch.Techs.Add(newDispatchTech)
            Next


            ' On a save failure the lock is released and "" is returned, so no invoice or
            ' mobile work happens.
            If m_bBatchProcess Then
                If Not objDispatch.SaveBatch Then
                    objDispatch.UnlockDispatch()
                    objDispatch.Dispose()
                    m_szErr = "An error occurred during update routine:" & objDispatch.ErrorDescription
                    objUpdate = Nothing
                    Return ""
                End If
            Else
                If Not objDispatch.Save Then
                    objDispatch.UnlockDispatch()
                    objDispatch.Dispose()
                    m_szErr = "An error occurred during update routine:" & objDispatch.ErrorDescription
                    objUpdate = Nothing
                    Return ""
                End If
            End If
            ' The lock is released here. The invoice updates and mobile messages below run
            ' after the dispatch is committed and unlocked.
            objDispatch.UnlockDispatch()
            objDispatch.Dispose()


            ' Runs only when completion produced a non-empty invoice number.
            If ChangeStatusOfSameTechLine = True Then
                'create new line, create a sales tempsalesEmp 
                'object, determine it exists first, if it exists
                'then load it

                Dim ecn, tblSales As SolveTia.Recordset

                ecn = New SolveTia.Recordset

                ecn.Open("SELECT Dispatch, DispNotes FROM Sales WHERE Invoice = '" & SQLStr(strInvNum) & "'", m_Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1)
                tblSales = ecn
                If Not tblSales.EOF Then
                    'go look for templines for the sales emp object
                    With tempSalesEmp

                        .SetProperties(m_objProperties)

                        'Check for a passed in Invoice number
                        .Load(strInvNum)

                        'Now load the employees for the Sales record object
                        'Check first for dispatch hours to add from dispatch
                        If .TotalCost = 0 Then
                            If Not .ImportDispatchHours(DispatchNo, Date.MinValue) Then
                                m_szErr = .ErrDescription
                            End If
                            .TotalCost()
                            .Save(strInvNum, DispatchNo)
                        End If
                    End With
                    'get the dispatch number, used if dispatch was created
                    'from invoice, this tells which dispatch created this invoice.
                    'depends on DispNotesToInv off of dispatch toolbar(button)
                    'only if disp notes checkbox is not checked
                    'and m_bDispNoteToInv is true
                    DispNotes = tblSales.Fields("DispNotes").Value
                    'Is it OK to add Dispatch Notes to Invoice
                    If m_objProperties.Value(ESCPropertiesBase.eProperties.propDispNotesToInvBool) = True And DispNotes = False Then
                        Dim objSal As New SalesRecord()
                        Dim tenderPayments As New TenderPayments
                        Dim objPayments As TenderPayments = tenderPayments
                        Dim tblTax As New TaxCode
                        Dim objTax As TaxCode = tblTax
                        Dim objEquipment As New Equipment
                        Dim objJCList As New JobClassList
                        With objTax
                            .SetConnection(m_objProperties.ConnectionObject)
                            .SetProperties(m_objProperties)
                        End With

                        With objPayments
                            .SetConnectionObject(m_objProperties.ConnectionObject())
                            .SetPropertiesObject(m_objProperties)
                            .SetLogonDate(LogonDate)
                            .Init()
                        End With

                        With objEquipment
                            .SetProperties(m_objProperties)
                        End With

                        With objSal
                            .CurrentUser = m_szUser
                            .LogonDate = LogonDate
                            .EquipmentObject = objEquipment
                            .PaymentsObject = objPayments
                            .Tax = objTax
                            .SetPropertiesObject(m_objProperties)
                            .SetSalesEmpObject(tempSalesEmp)

                            .FillJobClassList()
                            'does sales have an invoice
                            .Invoice = strInvNum
                            'did it load?
                            Dim szNotification As String = ""
                            Dim bLoaded As Boolean = .Load
                            If bLoaded Then
                                szNotification = .Notification
                                ' load sales record with data found for notes
                                ' note: ISSUES!
                                ' These notes should not be able to be "undone" and have the original ones still
                                ' available after being read in, the original save and form reload should disallow this.
                                .Dispatch = DispatchNo
                                ' FillDispatchNotes is called with False, and Dispatch is set
                                ' just before it so the notes come from this dispatch.
                                .FillDispatchNotes(False)
                                If Not .Save() Then
                                    ShowMessageBox("Error saving invoice attached to dispatch: " & .ErrorDescription & " Notification:" & szNotification, MsgBoxStyle.Critical, "Error")
                                End If
                            Else
                                ShowMessageBox("Error loading invoice: " & .ErrorDescription, MsgBoxStyle.Critical, "Error")
                            End If
                        End With
                    Else
                        'dispatch num to invoice, send a quick sql, to update the the invoice record,
                        tempSalesEmp.Save(strInvNum, DispatchNo)
                        'this the disp.no in the sales rec was not being updated if the disp notes
                        'to invoice option was false. need an update here to the dispatch field in the 
                        m_objProperties.ConnectionObject.Execute("UPDATE Sales SET " _
                                                           & "Dispatch = '" & SQLStr(DispatchNo) & "', " _
                                                           & "Modified = '" & Now() & "' " _
                                                           & "WHERE Invoice = '" & SQLStr(strInvNum) & "'")
                    End If
                End If

                ecn.Close()
                ecn = Nothing

            End If

            'mobile code
            Dim sTechID2 As String = ""   'Tech being changed (not new tech)
            Dim sLineNumb2 As String = ""

            'when order is completed, only one tech is changed ever
            If objUpdate.MobMsgCount > 0 Then
                For iTechCount = 0 To objUpdate.MobMsgCount - 1
                    objUpdate.MobMsg(iTechCount, sTechID2, szMsg, sLineNumb2)
                    MobileMessage.SendMobileMsg(m_Conn, sTechID2, szMsg, RTrim(sLineNumb2), Date.MinValue)
                Next
            End If

            'clean up
            '*****************************************************
            objUpdate = Nothing


        Catch ex As Exception
            ' Any exception releases the lock and returns "", with the message available in
            ' ErrorDescription.
            m_szErr = "An error occurred while writing the Dispatch: " & vbNewLine &
            ex.Message
            If objDispatch IsNot Nothing Then
                objDispatch.UnlockDispatch()
                objDispatch.Dispose()
            End If
            objUpdate = Nothing
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Closes both recordsets and cancels any pending edit on them. If the lock recordset is
    ''' already closed, it is reopened and the DispLock row for this dispatch is deleted. An
    ''' open lock recordset is only cancelled and closed, and its row is not deleted.
    ''' </summary>
    Private Sub SaveChangesExit(ByVal DispatchNo As String, ByRef tblDispatch As SolveTia.Recordset, ByRef tblDispTech As SolveTia.Recordset, ByRef tblDispLock As SolveTia.Recordset)

        If Not tblDispatch.State = ObjectStateEnum.adStateClosed Then
            If Not tblDispatch.EditMode = EditModeEnum.adEditNone Then
                tblDispatch.CancelUpdate()
            End If
            tblDispatch.Close()
        End If
        If Not tblDispTech.State = ObjectStateEnum.adStateClosed Then
            If Not tblDispTech.EditMode = EditModeEnum.adEditNone Then
                tblDispTech.CancelUpdate()
            End If
            tblDispTech.Close()
        End If
        If tblDispLock.State = ObjectStateEnum.adStateClosed Then
            With tblDispLock
                .Open("SELECT Dispatch, [User] FROM DispLock " _
                    & "WHERE Dispatch = '" & SQLStr(DispatchNo) & "';", m_Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1)
                If Not tblDispLock.EOF Then .Delete()
                .Close()
            End With
        Else
            tblDispLock.CancelUpdate()
            tblDispLock.Close()
        End If
    End Sub


    Public Sub SetConnection(ByRef ConnObj As DatabaseConnection)
        m_Conn = ConnObj
    End Sub

    Public Sub SetPropertiesObject(ByRef PropObj As ESCProperties)
        m_objProperties = PropObj
    End Sub

    Public Property UserName() As String
        Get
            Return m_szUser
        End Get

        Set(ByVal Value As String)
            m_szUser = Value
        End Set
    End Property

    Public Property Dispatcher() As String
        Get
            Return m_szDispatcher
        End Get

        Set(ByVal Value As String)
            m_szDispatcher = Value
        End Set
    End Property

    Public Property LogonDate() As Date
        Get
            Return m_dLogonDate
        End Get
        Set(ByVal Value As Date)
            m_dLogonDate = Value
        End Set
    End Property

    Public ReadOnly Property ErrorDescription() As String
        Get
            Return m_szErr
        End Get
    End Property

    ''' <summary>
    ''' Passes the event on to this class's caller. Change is ByRef, so the caller's answer
    ''' flows back to DispTechUpdate.
    ''' </summary>
    Private Sub objUpdate_ChangeAllWithStatus(ByVal DispatchNo As String, ByVal OldStatus As String, ByVal NewStatus As String, ByRef Change As Boolean) Handles objUpdate.ChangeAllWithStatus
        RaiseEvent ChangeAllWithStatus(DispatchNo, OldStatus, NewStatus, Change)
    End Sub

    ''' <summary>
    ''' Passes the event on to this class's caller. Complete is ByRef, so the caller's answer
    ''' flows back to DispTechUpdate.
    ''' </summary>
    Private Sub objUpdate_CompleteAllTechsOnDispatch(ByVal DispatchNo As String, ByRef Complete As Boolean) Handles objUpdate.CompleteAllTechsOnDispatch
        RaiseEvent CompleteAllTechsOnDispatch(DispatchNo, Complete)
    End Sub

End Class
