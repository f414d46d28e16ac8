' Loads one dispatch into the entry form, sets up defaults for a new one, validates and saves, and
' converts the technician schedule grid to and from a string array. FillFields runs when a
' dispatch number is entered. It loads and locks the record through m_objDispatch, copies header
' values, techs and parts into the controls and grids, and switches the form to Edit mode. An
' unknown number switches the form to Add mode and calls SetDefaults instead. Save checks the
' required fields, commits pending grid edits, then calls WriteFields. ScheduleToArray and
' ArrayToSchedule share one slot layout, so a change to one must be matched in the other.
Imports System.Text
Imports ADODB
Imports C1.Win.C1FlexGrid
Partial Public Class frmDispatchEntry
    Inherits clsFormBase

#Region " Private Variables "

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Returns True when a dispatch was loaded and locked, and also when the number was not found
    ''' and the form was switched to Add mode. Returns False for an empty number, a failed lock, a
    ''' changed number while editing, or any other load error.
    ''' </summary>
    Private Function FillFields(ByVal szDispatch As String) As Boolean
        'Returns whether the fields were filled
        'Description - Sets the fields on the form according to the
        '              Service database.
        'Parameters/Uses - szDispatch - Dispatch number to find

        Dim i As Integer
        'Optimized Tech stuff added for dispatch action report
        m_szOptimizedTech = ""
        ' An empty number returns False without touching the form, apart from the optimized tech
        ' value cleared just above.
        If Not String.IsNullOrEmpty(szDispatch) Then
            With m_objDispatch
                If .Load(szDispatch) Then
                    ' Fields are filled only after the lock succeeds, so a dispatch held elsewhere
                    ' is never shown as editable.
                    If .LockDispatch() Then
                        txtCustomer.Value = .Customer
                        ' The location list is reloaded for the customer just set, so the location
                        ' values assigned next can be found in it.
                        LoadLocationFields()
                        cbLocation.Value = .Location
                        cbBillLocation.Value = .BillLocation
                        txtZone.Text = .Zone
                        tbDispatch.Text = .Dispatch
                        tbDispatch.Tag = .Dispatch
                        txtCalledInBy.Text = .CalledInBy
                        cbType.Value = .Terms
                        SetTypeLabel()
                        txtPO.Text = .PurchaseOrder
                        deDateReceived.Value = .ReceivedDate
                        txtTimeReceived.Text = FormatTime12(.ReceivedTime)
                        txtReceivedBy.Text = .ReceivedBy
                        cbPriority.Value = .Priority
                        txtNotes.Text = .Notes
                        txtNotes2.Text = .Notes
                        txtInvoice.Text = .Invoice
                        m_dtDispComplete = .Complete
                        LoadAgreements()
                        If .Agreement.Length > 0 Then
                            cbAgreement.Value = .Agreement
                        Else
                            cbAgreement.Text = ""
                        End If
                        txtSkill.Text = .Skill
                        ' TechTime is kept in minutes and shown as hours, so 90 becomes "1.50".
                        txtEstHours.Text = Format(.TechTime / 60, "##0.00")
                        txtQuote.Text = .QuoteSource
                        If txtQuote.TextLength > 0 Then
                            lblQuote.Visible = True
                            txtQuote.Visible = True
                        Else
                            lblQuote.Visible = False
                            txtQuote.Visible = False
                        End If
                        ' If the stored sort code is not in the list, the combo text stays empty
                        ' and the raw code is written as text, so the value is still shown.
                        If Not String.IsNullOrEmpty(.Sort) Then
                            cbSalesSort.Value = .Sort
                            If String.IsNullOrEmpty(cbSalesSort.Text) Then
                                cbSalesSort.Text = .Sort
                            End If
                        End If
                        txtJob.Text = .Job
                        cbComplaint1.Value = .ServiceRequest1
                        cbComplaint2.Value = .ServiceRequest2
                        cbComplaint3.Value = .ServiceRequest3
                        cbComplaint4.Value = .ServiceRequest4
                        lblCompTime1.Text = Format(.ServiceRequestTime1, "####0")
                        lblCompTime2.Text = Format(.ServiceRequestTime2, "####0")
                        lblCompTime3.Text = Format(.ServiceRequestTime3, "####0")
                        lblCompTime4.Text = Format(.ServiceRequestTime4, "####0")

                        ' The schedule grid is cleared first so rows from an earlier dispatch are
                        ' not mixed with the new ones.
                        ClearTechFields()
                        With .Techs
                            For i = 1 To .Count()
                                Dim objTech As DispatchTech = .Item(i - 1)
                                With fgSchedule.Rows.Add()
                                    .Item("Counter") = objTech.Counter
                                    .Item("TechID") = objTech.Tech
                                    ' The Technician cell holds the name, a space and the tech ID.
                                    ' ScheduleToArray relies on this format when it removes the ID
                                    ' after the last space.
                                    .Item("Technician") = objTech.TechName & " " & objTech.Tech
                                    .Item("DatePromised") = objTech.TruePromisedDate 'Will be 1/1/1900 if not set
                                    .Item("TimePromised") = objTech.TruePromisedTime
                                    .Item("EstimatedHours") = Format(objTech.TechTime / 60, "##0.00")
                                    .Item("Status") = objTech.Status
                                    'Only fill in dispatch date if greater than 1930.  This will be 1/1/1900 if not set
                                    If objTech.DispatchDate.Year > 1930 Then .Item("DispatchDate") = FormatDate(CStr(objTech.DispatchDate))
                                    .Item("DispatchTime") = objTech.DispatchTime
                                    .Item("Dispatcher") = objTech.Dispatcher
                                    'Only fill in date off if greater than 1930.  This will be 1/1/1900 if not set
                                    If objTech.DateOff.Year > 1930 Then .Item("DateOff") = FormatDate(CStr(objTech.DateOff))
                                    .Item("TimeOff") = objTech.TimeOff
                                    .Item("TimeOn") = objTech.TimeOn
                                    .Item("Complete") = objTech.Complete
                                    .Item("Unassign") = objTech.Unassign
                                    .Item("Mobile") = objTech.Mobile
                                    .Item("TimeCreated") = objTech.TimeEntryCreated
                                    .Item("HoursPayed") = objTech.HoursPayed

                                    ' This check runs on every row and overwrites the column
                                    ' visibility each time, so the last tech row decides whether
                                    ' HoursPayed and TimeCreated are shown.
                                    If objTech.TimeEntryCreated = True Then
                                        fgSchedule.Cols("HoursPayed").Visible = True
                                        fgSchedule.Cols("TimeCreated").Visible = True
                                    Else
                                        fgSchedule.Cols("HoursPayed").Visible = False
                                        fgSchedule.Cols("TimeCreated").Visible = False
                                    End If
                                End With
                            Next
                        End With
                        ' The journal object is opened only to turn part numbers into item IDs for
                        ' the parts grid. It is closed and disposed once the loop ends.
                        Dim objJournal As New JournalRelationalNameValue
                        With objJournal
                            .SetConnection(m_objProperties.ConnectionObject, "Dispatch Entry")
                        End With

                        ' Flat Rate starts hidden and is shown as soon as any part has repair
                        ' text. The Sub column is only ever shown here, never hidden.
                        fgParts.Cols("Flat Rate").Visible = False
                        ' A row count of 1 keeps only the header row, which removes the parts of
                        ' the previous dispatch.
                        fgParts.Rows.Count = 1
                        For i = 1 To .Parts.Count
                            Dim objPart As DispatchPart = .Parts(i - 1)
                            With fgParts.Rows.Add()
                                ' The warehouse editor combo translates the stored warehouse value
                                ' into its display text, so the grid gets both the ID and the
                                ' name.
                                m_cbWarehouseEditor.Value = objPart.Warehouse
                                .Item("WarehouseID") = m_cbWarehouseEditor.Value
                                .Item("Warehouse") = m_cbWarehouseEditor.Text
                                'Get the ID value of the item based on the part number
                                m_txtItemEditor.Value = objJournal.IDFromPart(objPart.Product)
                                .Item("ItemID") = m_txtItemEditor.Value
                                .Item("Item") = m_txtItemEditor.Text
                                .Item("Description") = objPart.Description
                                .Item("Quantity") = objPart.Quantity
                                .Item("Price") = objPart.Price
                                .Item("Sub") = objPart.NoPrint
                                .Item("FRP") = IsFRP(objPart.Product)
                                .Item("Serial") = IsSerial(objPart.Product)
                                .Item("JobClass") = objPart.JobClass
                                .Item("Flat Rate") = objPart.Repair
                                .Item("Accepted") = objPart.Accepted
                                If objPart.Repair.Length > 0 Then fgParts.Cols("Flat Rate").Visible = True
                                If objPart.NoPrint And Not fgParts.Cols("Sub").Visible Then
                                    fgParts.Cols("Sub").Visible = True
                                End If
                            End With
                        Next
                        objJournal.Close()
                        objJournal.Dispose()
                        ' These steps run only after every control is filled. m_bChanged is reset
                        ' so the loaded values count as unchanged, and the customer, location and
                        ' dispatch number are locked against edits.
                        m_eModeType = eDispatchModeType.Edit
                        m_bChanged = False
                        LoadEquipmentGrid()
                        LockCustomerLocation()
                        m_szCurrentDispatch = szDispatch
                        SizeDescription()
                        tbDispatch.ReadOnly = True
                    Else
                        ' The lock error text comes from the dispatch object. The form is cleared
                        ' so no data from the unlocked dispatch stays on screen.
                        ShowMessageBox(.ErrorDescription, MsgBoxStyle.Critical, "Lock Error")
                        ClearFields()
                        Return False
                    End If
                ' This compares the exact error text produced by Load, so any change to that
                ' message would send not-found numbers to the generic error branch.
                ElseIf .ErrorDescription = "Dispatch number could not be found" Then
                    ' In Edit mode a number that does not exist means the user typed over the
                    ' loaded number. The number is put back and the mode is left unchanged.
                    If m_eModeType = eDispatchModeType.Edit Then
                        ShowMessageBox("You cannot change the dispatch number of a existing dispatch", MsgBoxStyle.Exclamation, "Dispatch Number Error")
                        tbDispatch.Text = m_szCurrentDispatch
                        Return False
                    Else
                        ' A new number starts Add mode. Address and location are filled before
                        ' SetDefaults, because SetDefaults reads cbLocation and the dispatch
                        ' address zone.
                        m_eModeType = eDispatchModeType.Add
                        FillAddress()
                        FillLocation()
                        SetDefaults()
                    End If
                Else
                    ShowMessageBox("Error while loading the dispatch: " & .ErrorDescription, MsgBoxStyle.Critical, "Error")
                    Return False
                End If

                ' This is reached on both successful paths, so m_szDispatch holds either the
                ' loaded number or the new number being added.
                m_szDispatch = tbDispatch.Text
            End With
        Else
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Called once a dispatch is loaded, so an existing dispatch cannot be moved to another
    ''' customer or location.
    ''' </summary>
    Private Sub LockCustomerLocation()

        txtCustomer.ReadOnly = True
        cbLocation.Enabled = False

    End Sub

    Private Sub UnlockCustomerLocation()

        txtCustomer.ReadOnly = False
        cbLocation.Enabled = True

    End Sub

    ''' <summary>
    ''' Fills a new dispatch with the default terms, the logon date, the current time and user, and
    ''' one schedule row for the default technician and status. A priority the user has already
    ''' chosen is kept.
    ''' </summary>
    Private Sub SetDefaults()

        cbType.Value = m_szDefaultTerms
        SetTypeLabel()
        deDateReceived.Value = m_dtLogon
        txtTimeReceived.Text = Now.ToShortTimeString
        txtReceivedBy.Text = m_szLogonName
        ' Only the first seven characters of the address zone are copied.
        If Not String.IsNullOrEmpty(cbLocation.Value) Then txtZone.Text = Mid(m_objDispatch.Address.Zone, 1, 7)

        If String.IsNullOrEmpty(cbPriority.Value) Then cbPriority.Value = m_szDefaultPriority

        ClearTechFields()
        With fgSchedule.Rows.Add()
            ' A new schedule row gets counter "000".
            .Item("Counter") = "000"
            .Item("TechID") = m_objProperties.Value(DorteRioBase.eProperties.propDefTech)
            .Item("DatePromised") = m_dtLogon.ToShortDateString()
            ' The promised time is now plus the lead time in minutes ("n" is the minute interval),
            ' so 2:10 PM with a lead time of 30 gives 2:40 PM.
            .Item("TimePromised") = FormatTime12(CStr(DateAdd("n", m_dblLeadTime, Now)))
            .Item("Status") = m_objProperties.Value(DorteRioBase.eProperties.propDefStatus)
            If Len(.Item("TechID")) > 0 Then
                Dim rsTech As New SolveTia.Recordset
                ' Single quotes in the tech ID are doubled so the value stays within one SQL
                ' string literal.
                rsTech.Open("SELECT EmpNo, EmpName, Unassign FROM Employee WHERE EmpNo = '" & Replace(CStr(.Item("TechID")), "'", "''") & "'", m_objProperties.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
                If Not rsTech.EOF Then
                    .Item("Technician") = rsTech.Fields("EmpName").Value & " " & rsTech.Fields("EmpNo").Value
                    .Item("Unassign") = rsTech.Fields("Unassign").Value
                Else
                    ShowMessageBox("The default dispatch technician is not a valid employee.  You can set up a default technician using 'System Setup' under 'Dispatch'.", MsgBoxStyle.Critical, "Error")
                End If
                rsTech.Close()
                rsTech = Nothing
            Else
                ShowMessageBox("No default technician is set up.  You can set up a default technician using 'System Setup' under 'Dispatch'.", MsgBoxStyle.Information, "No Default Tech")
            End If
            ' A missing default status only produces a message. The row is still added with an
            ' empty status.
            If Len(.Item("Status")) = 0 Then ShowMessageBox("No default status code is set up.  You can set up a default status using 'Enter Status Codes'.", MsgBoxStyle.Information, "No Default Status")
        End With
        ' Puts the grid cursor on the Technician cell of the new row. Any error from positioning
        ' the cursor is ignored.
        Try
            fgSchedule.Col = fgSchedule.Cols.Item("Technician").Index
            fgSchedule.Row = 1
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' iAction is passed through unchanged to WriteFields.
    ''' </summary>
    Public Function Save(ByVal iAction As Integer) As Boolean
        'Description - Main click event to save.  Just calls helper subroutine
        '              WriteFields to do the actual save.
        '
        Try
            ' Focus is moved off the current control before the checks run, and any error this
            ' raises is ignored.
            tbDispatch.Focus()
        Catch ex As Exception
            'No action if throws error
        End Try
        ' Checks run in the order customer, location, dispatch number. The first missing value
        ' stops the save and gets focus.
        If String.IsNullOrEmpty(txtCustomer.Value) Then
            ShowMessageBox("Cannot Save - There is no customer selected", MsgBoxStyle.Critical, "Customer Error")
            txtCustomer.Focus()
            Return False
        End If
        If String.IsNullOrEmpty(cbLocation.Value) Then
            ShowMessageBox("Cannot Save - There is no location selected", MsgBoxStyle.Critical, "Location Error")
            cbLocation.Focus()
            Return False
        End If
        If String.IsNullOrEmpty(tbDispatch.Text) Then
            ShowMessageBox("Cannot Save - There is no dispatch number", MsgBoxStyle.Critical, "Dispatch Number Error")
            tbDispatch.Focus()
            Return False
        End If
        ' Pending cell edits in both grids are committed so WriteFields reads the edited values.
        ' Errors from finishing edits are ignored.
        Try
            fgParts.FinishEditing()
        Catch ex As Exception

        End Try
        Try
            fgSchedule.FinishEditing()
        Catch ex As Exception

        End Try

        If WriteFields(iAction, True) = False Then Return False

        txtCustomer.Focus()
        Return True

    End Function

    ''' <summary>
    ''' Copies each schedule data row into one array row. Row 0 of the grid is the header, so grid
    ''' row i goes to array row i - 1. The array is sized to the grid row count, which leaves one
    ''' unused last slot. With 3 data rows, Rows.Count is 4, so the array is sized (3, 18) and rows
    ''' 0 to 2 are filled.
    ''' </summary>
    Public Sub ScheduleToArray(ByRef TechArray(,) As String)

        ReDim TechArray(fgSchedule.Rows.Count - 1, 18)
        For i As Integer = 1 To fgSchedule.Rows.Count - 1
            Dim objRow As Row = fgSchedule.Rows(i)
            TechArray(i - 1, 0) = CStr(objRow("TechID"))
            TechArray(i - 1, 1) = CStr(objRow("Counter"))
            Dim szTechName As String = CStr(objRow("Technician"))
            ' Removes the tech ID that was appended after the last space, leaving only the name.
            szTechName = szTechName.Substring(0, szTechName.LastIndexOf(" "))
            TechArray(i - 1, 2) = szTechName
            TechArray(i - 1, 3) = CStr(objRow("Status"))
            TechArray(i - 1, 4) = CStr(objRow("DispatchDate"))
            ' Times are stored in 24-hour form here. ArrayToSchedule turns them back into 12-hour
            ' form.
            TechArray(i - 1, 5) = FormatTime24(CStr(objRow("DispatchTime")))
            TechArray(i - 1, 6) = FormatTime24(CStr(objRow("TimeOn")))
            TechArray(i - 1, 7) = CStr(objRow("DateOff"))
            TechArray(i - 1, 8) = FormatTime24(CStr(objRow("TimeOff")))
            TechArray(i - 1, 9) = CStr(objRow("Dispatcher"))
            TechArray(i - 1, 10) = CStr(objRow("Complete"))
            TechArray(i - 1, 11) = CStr(objRow("Unassign"))
            TechArray(i - 1, 12) = CStr(objRow("DatePromised"))
            ' The promised date is written to both slot 12 and slot 14. ArrayToSchedule reads only
            ' slot 14.
            TechArray(i - 1, 14) = CStr(objRow("DatePromised"))
            TechArray(i - 1, 13) = FormatTime24(CStr(objRow("TimePromised")))
            ' Mobile is stored as "Y" or an empty string.
            TechArray(i - 1, 16) = CStr(IIf(objRow("Mobile") = True, "Y", ""))
            TechArray(i - 1, 15) = CStr(objRow("EstimatedHours"))
            TechArray(i - 1, 17) = CStr(objRow("TimeCreated"))
            TechArray(i - 1, 18) = CStr(objRow("HoursPayed"))
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds the schedule grid from an array in the ScheduleToArray layout. The loop runs to the
    ''' upper bound of the first dimension and reads index i - 1, so it skips the unused last slot.
    ''' A nonzero dblEstTime, in minutes, replaces every row's estimated hours.
    ''' </summary>
    Public Sub ArrayToSchedule(ByRef TechArray(,) As String, Optional ByVal dblEstTime As Double = 0)

        fgSchedule.Rows.Count = 1
        For i As Integer = 1 To UBound(TechArray, 1)
            With fgSchedule.Rows.Add()
                .Item("TechID") = TechArray(i - 1, 0)
                .Item("Technician") = TechArray(i - 1, 2) & " " & TechArray(i - 1, 0)
                .Item("Counter") = TechArray(i - 1, 1)
                .Item("Status") = TechArray(i - 1, 3)
                ' A date string that cannot be converted leaves the cell empty. Dates in 1930 or
                ' earlier are treated as unset and are also left out.
                Try
                    Dim dtDispatchDate As Date = CDate(TechArray(i - 1, 4))
                    If dtDispatchDate.Year > 1930 Then .Item("DispatchDate") = FormatDate(CStr(dtDispatchDate))
                Catch ex As Exception
                End Try
                .Item("DispatchTime") = FormatTime12(TechArray(i - 1, 5))
                .Item("TimeOn") = FormatTime12(TechArray(i - 1, 6))
                Try
                    Dim dtDateOff As Date = CDate(TechArray(i - 1, 7))
                    If dtDateOff.Year > 1930 Then .Item("DateOff") = FormatDate(CStr(dtDateOff))
                Catch ex As Exception
                End Try
                .Item("TimeOff") = FormatTime12(TechArray(i - 1, 8))
                .Item("Dispatcher") = TechArray(i - 1, 9)
                .Item("Complete") = TechArray(i - 1, 10)
                .Item("Unassign") = TechArray(i - 1, 11)
                .Item("DatePromised") = TechArray(i - 1, 14)
                .Item("TimePromised") = FormatTime12(TechArray(i - 1, 13))
                .Item("Mobile") = IIf(TechArray(i - 1, 16) = "Y", True, False)
                .Item("TimeCreated") = TechArray(i - 1, 17)
                .Item("HoursPayed") = TechArray(i - 1, 18)
                If dblEstTime <> 0 Then
                    ' The estimated time is given in minutes, so 45 becomes "0.75" for every row.
                    .Item("EstimatedHours") = Format(dblEstTime / 60, "##0.00")
                Else
                    .Item("EstimatedHours") = TechArray(i - 1, 15)
                End If
            End With
        Next

    End Sub

    ''' <summary>
    ''' Builds a zero-padded month/day/year string. Month 3 and day 5 give "03/05/" followed by the
    ''' four-digit year.
    ''' </summary>
    Private Function FormatPromisedDate(ByVal dtDate As Date) As String

        Dim sbDate As New StringBuilder
        sbDate.Append(Format(dtDate.Month, "00"))
        sbDate.Append("/")
        sbDate.Append(Format(dtDate.Day, "00"))
        sbDate.Append("/")
        sbDate.Append(dtDate.Year.ToString())
        Return sbDate.ToString()

    End Function

#End Region

End Class
