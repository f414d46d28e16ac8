Imports C1.Win.C1FlexGrid
Imports SolveTia.Models

''' <summary>
''' The dispatch screen's missing members: what its host sets before showing it, opening a call (a
''' new one numbered for its customer, or a stored one), the address and location fields, the
''' technician schedule (a status or tech change goes through DispTechUpdate, as the board's do),
''' and writing the call through DispatchRecord.
''' </summary>
Partial Public Class frmDispatchEntry


    Private m_szDispatchLoad As String = ""
    Private m_bLoadingFields As Boolean

#Region " Host setters "

    Public Sub SetProperties(ByRef objProp As RENBEDORProperties)
        m_objProperties = objProp
        m_objDispatch.SetProperties(objProp)
        m_objDispatch.SetConnection(objProp.ConnectionObject)
        m_objUpdate.SetConnection(objProp.ConnectionObject)
    End Sub

    Public Sub SetQuickBooksObject(ByRef QBObject As QBInterface)
        m_objQB = QBObject
    End Sub

    Public Sub SetPeachtreeObject(ByRef PTObject As PeachtreeInt)
        m_objPT = PTObject
    End Sub

    Public Sub SetMapPointObject(ByVal MapObject As MapPointForm)
        m_objMapPoint = MapObject
    End Sub

    Public Property License() As LansaZo
        Get
            Return m_objLicense
        End Get
        Set(ByVal value As LansaZo)
            m_objLicense = value
        End Set
    End Property

    Public Property LogonName() As String
        Get
            Return m_szLogonName
        End Get
        Set(ByVal value As String)
            m_szLogonName = value
        End Set
    End Property

    Public Property LogonDate() As DateTime
        Get
            Return m_dtLogon
        End Get
        Set(ByVal value As DateTime)
            m_dtLogon = value
        End Set
    End Property

    Public Property CloseOnSave() As Boolean
        Get
            Return m_CloseOnSave
        End Get
        Set(ByVal value As Boolean)
            m_CloseOnSave = value
        End Set
    End Property

    ''' <summary>The customer a new call is entered for.</summary>
    Public Property CustomerLoad() As String
        Get
            Return m_szCustomerLoad
        End Get
        Set(ByVal value As String)
            m_szCustomerLoad = value
        End Set
    End Property

    Public Property LocationLoad() As String
        Get
            Return m_szLocationLoad
        End Get
        Set(ByVal value As String)
            m_szLocationLoad = value
        End Set
    End Property

    ''' <summary>The stored call shown when the screen opens.</summary>
    Public Property DispatchLoad() As String
        Get
            Return m_szDispatchLoad
        End Get
        Set(ByVal value As String)
            m_szDispatchLoad = value
        End Set
    End Property

    Public ReadOnly Property Mode() As eDispatchModeType
        Get
            Return m_eModeType
        End Get
    End Property

    Public ReadOnly Property CurrentDispatch() As String
        Get
            Return tbDispatch.Text.Trim
        End Get
    End Property

    Public ReadOnly Property CurrentCustomer() As String
        Get
            Return txtCustomer.Value
        End Get
    End Property

    Public ReadOnly Property CurrentLocation() As String
        Get
            Return cbLocation.Value
        End Get
    End Property

    Public ReadOnly Property LocName() As String
        Get
            Return m_szLocName
        End Get
    End Property

    Public ReadOnly Property LocAddr1() As String
        Get
            Return m_szLocAdd1
        End Get
    End Property

    Public ReadOnly Property LocAddr2() As String
        Get
            Return m_szLocAdd2
        End Get
    End Property

    Public ReadOnly Property LocCity() As String
        Get
            Return m_szLocCity
        End Get
    End Property

    Public ReadOnly Property LocState() As String
        Get
            Return m_szLocState
        End Get
    End Property

    Public ReadOnly Property LocZip() As String
        Get
            Return m_szLocZip
        End Get
    End Property

    Public ReadOnly Property ServiceRequest1() As String
        Get
            Return cbComplaint1.Value
        End Get
    End Property

    ''' <summary>The tech route assist chose; kept for the dispatch action report.</summary>
    Public Property OptimizedTech() As String
        Get
            Return m_szOptimizedTech
        End Get
        Set(ByVal value As String)
            m_szOptimizedTech = value
        End Set
    End Property

    Public Property OptimizedDate() As Date
        Get
            Return m_dtOptimizedDate
        End Get
        Set(ByVal value As Date)
            m_dtOptimizedDate = value
        End Set
    End Property

    ''' <summary>The main window's services (the map among them).</summary>
    Private ReadOnly Property MDIComm() As SolveTia.Interfaces.IMDICommTarget
        Get
            Return SolveTia.ESCStaticResources.MDIComm
        End Get
    End Property

#End Region

#Region " Opening "

    Private Sub frmDispatchEntry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objConn As SolveTia.DatabaseConnection = m_objProperties.ConnectionObject
        InitializeGrids()
        For Each cb As ctlADOFillCombo In New ctlADOFillCombo() {cbLocation, cbBillLocation, cbType, cbPriority, cbSalesSort, cbAgreement, cbComplaint1, cbComplaint2, cbComplaint3, cbComplaint4, m_cbStatusEditor, m_cbTechEditor, m_cbWarehouseEditor}
            cb.SetConnection(objConn)
        Next
        txtCustomer.SetProperties(m_objProperties)
        txtJob.SetConnection(objConn)
        txtJob.SetNameValue("Jobs", "Name", "JobID")
        txtNotes.SetProperties(m_objProperties)
        txtNotes2.SetProperties(m_objProperties)
        cbType.FillNameValue(ctlADOFillCombo.FillTypeEnum.DispatchType, "", "", False)
        cbPriority.FillNameValue(ctlADOFillCombo.FillTypeEnum.Priorities, "", "", False)
        LoadSalesSort()
        For Each cb As ctlADOFillCombo In New ctlADOFillCombo() {cbComplaint1, cbComplaint2, cbComplaint3, cbComplaint4}
            cb.FillNameValue(ctlADOFillCombo.FillTypeEnum.ServiceRequestCode, "", "", False)
        Next
        m_cbStatusEditor.FillNameValue(ctlADOFillCombo.FillTypeEnum.StatusCodes, "", "", False)
        m_cbTechEditor.FillNameValue(ctlADOFillCombo.FillTypeEnum.Tech, "", "", False)
        m_cbWarehouseEditor.FillNameValue(ctlADOFillCombo.FillTypeEnum.Warehouse, "", "", False)
        ctlBalances.LogonDate = m_dtLogon
        ctlBalances.SetQuickbooksObject(m_objQB)
        ctlBalances.SetPeachtreeObject(m_objPT)
        ctlBalances.SetProperties(m_objProperties)
        With ctlEquipmentGrid
            .SetProperties(m_objProperties)
            .LogonName = m_szLogonName
            .Initialize()
        End With
        m_objDispatch.LogonName = m_szLogonName
        m_objDispatch.LogonDate = m_dtLogon
        LoadDefaults()
        ClearFields()

        If m_szDispatchLoad.Length > 0 Then
            tbDispatch.Text = m_szDispatchLoad
            If FillFields(m_szDispatchLoad) Then
                FillAddress()
                FillLocation()
            End If
        ElseIf Not String.IsNullOrEmpty(m_szCustomerLoad) Then
            NewDispatch(m_szCustomerLoad, m_szLocationLoad)
        End If
        m_bChanged = False
        m_bIntialized = True
    End Sub

    ''' <summary>The schedule and parts grids' columns (their layout is not in the form's resources).</summary>
    Private Sub InitializeGrids()
        SetColumns(fgSchedule, {"Counter", "TechID", "Technician", "DatePromised", "TimePromised", "EstimatedHours", "Status", "DispatchDate", "DispatchTime", "Dispatcher", "DateOff", "TimeOff", "TimeOn", "Complete", "Unassign", "Mobile", "TimeCreated", "HoursPayed"},
                   {"", "", "Technician", "Promised", "Time", "Hours", "Status", "Dispatched", "Time", "Dispatcher", "Date off", "Time off", "Time on", "Complete", "", "Mobile", "Time entry", "Hours paid"})
        For Each szHidden As String In {"Counter", "TechID", "Unassign", "TimeCreated", "HoursPayed"}
            fgSchedule.Cols(szHidden).Visible = False
        Next
        fgSchedule.Cols("Mobile").DataType = GetType(Boolean)
        fgSchedule.Cols("Status").Editor = m_cbStatusEditor
        fgSchedule.Cols("Technician").Editor = m_cbTechEditor
        fgSchedule.AllowEditing = True
        SetColumns(fgParts, {"WarehouseID", "Warehouse", "ItemID", "Item", "Description", "Quantity", "Price", "Sub", "FRP", "Serial", "JobClass", "Flat Rate", "Accepted"},
                   {"", "Warehouse", "", "Item", "Description", "Qty", "Price", "Sub", "", "", "Job class", "Flat rate", "Accepted"})
        For Each szHidden As String In {"WarehouseID", "ItemID", "FRP", "Serial", "Sub", "Flat Rate"}
            fgParts.Cols(szHidden).Visible = False
        Next
        For Each szBool As String In {"Sub", "FRP", "Serial", "Accepted"}
            fgParts.Cols(szBool).DataType = GetType(Boolean)
        Next
        fgParts.Cols("Warehouse").Editor = m_cbWarehouseEditor
    End Sub

    Private Shared Sub SetColumns(ByVal fg As C1FlexGrid, ByVal aNames As String(), ByVal aCaptions As String())
        If fg.Cols.Count > aNames.Length Then Return
        fg.Cols.Count = aNames.Length + 1
        fg.Cols(0).Width = 8
        For i As Integer = 0 To aNames.Length - 1
            fg.Cols(i + 1).Name = aNames(i)
            fg(0, i + 1) = aCaptions(i)
        Next
    End Sub

    ''' <summary>Starts a call for the customer's location, numbered the way the company numbers calls.</summary>
    Public Sub NewDispatch(ByVal szCustomer As String, ByVal szLocation As String)
        ClearFields()
        txtCustomer.Value = szCustomer
        LoadLocationFields()
        If Not String.IsNullOrEmpty(szLocation) Then cbLocation.Value = szLocation
        m_objDispatch.Dispatch = ""
        tbDispatch.Text = m_objDispatch.BuildDispatchNumber(szCustomer, SolveTia.ESCBase.ESCBase.Properties.DispatchSeqBool)
        FillFields(tbDispatch.Text)
    End Sub

    ''' <summary>Empties the screen for another call.</summary>
    Private Sub ClearFields()
        m_bLoadingFields = True
        If m_eModeType = eDispatchModeType.Edit Then UnlockDispatchRecord()
        m_eModeType = eDispatchModeType.None
        m_szDispatch = ""
        m_szCurrentDispatch = ""
        tbDispatch.Text = ""
        tbDispatch.ReadOnly = False
        txtCustomer.Value = ""
        UnlockCustomerLocation()
        cbLocation.ClearNameValue()
        cbBillLocation.ClearNameValue()
        cbAgreement.ClearNameValue()
        For Each tb As Control In New Control() {txtZone, txtCalledInBy, txtPO, txtTimeReceived, txtReceivedBy, txtInvoice, txtSkill, txtEstHours, txtQuote, txtLocNotes, txtLocNotes2}
            tb.Text = ""
        Next
        txtNotes.Text = ""
        txtNotes2.Text = ""
        txtJob.Text = ""
        deDateReceived.Value = Nothing
        For Each cb As ctlADOFillCombo In New ctlADOFillCombo() {cbType, cbPriority, cbSalesSort, cbComplaint1, cbComplaint2, cbComplaint3, cbComplaint4}
            cb.Value = ""
        Next
        For Each lbl As Label In New Label() {lblCompTime1, lblCompTime2, lblCompTime3, lblCompTime4, lblLocAddr, lblBillAddr, lblTerms, lblCredit}
            lbl.Text = ""
        Next
        m_szLocName = "" : m_szLocAdd1 = "" : m_szLocAdd2 = "" : m_szLocCity = "" : m_szLocState = "" : m_szLocZip = ""
        ClearTechFields()
        fgParts.Rows.Count = 1
        fgContacts.Rows.Count = 1
        ctlEquipmentGrid.ClearGrid()
        m_dtDispComplete = Date.MinValue
        m_bChanged = False
        m_bLoadingFields = False
    End Sub

    ''' <summary>The customer's locations in the location and bill-to lists.</summary>
    Private Sub LoadLocationFields()
        Dim szCustomer As String = txtCustomer.Value
        cbLocation.FillNameValue(ctlADOFillCombo.FillTypeEnum.Location, szCustomer, "", False)
        cbBillLocation.FillNameValue(ctlADOFillCombo.FillTypeEnum.Location, szCustomer, "", False)
        If cbLocation.NameValueCount = 1 Then cbLocation.SelectedIndex = 0
        cbBillLocation.Value = BILLMASTER
        If String.IsNullOrEmpty(cbBillLocation.Value) Then cbBillLocation.Value = cbLocation.Value
    End Sub

    ''' <summary>The service location's address, notes and contacts, read through the dispatch record.</summary>
    Private Sub FillAddress()
        With m_objDispatch
            .Customer = txtCustomer.Value
            .Location = cbLocation.Value
            lblLocAddr.Text = AddressText(.Location, IAddressDisplay.AddressType.E_Addr_Location)
            If .Location.Length = 0 OrElse Not .FillLocation() Then Return
            m_szLocName = .Address.LocName
            m_szLocAdd1 = .Address.Add1
            m_szLocAdd2 = .Address.Add2
            m_szLocCity = .Address.City
            m_szLocState = .Address.State
            m_szLocZip = .Address.Zip
            txtLocNotes.Text = .Address.Notes
            txtLocNotes2.Text = .Address.Notes
            If m_eModeType <> eDispatchModeType.Edit Then txtZone.Text = Mid(.Address.Zone, 1, 7)
            fgContacts.Rows.Count = 1
            For i As Integer = 0 To .Address.Contacts.Count - 1
                Dim c As Contact = .Address.Contacts(i)
                If c.Name.Length > 0 OrElse c.Phone.Length > 0 Then fgContacts.AddItem(vbTab & c.Name & vbTab & c.Phone)
            Next
        End With
        LoadAgreements()
    End Sub

    ''' <summary>The bill-to location (its terms, price code and whether a PO is required).</summary>
    Private Sub FillLocation()
        With m_objDispatch
            .BillLocation = If(String.IsNullOrEmpty(cbBillLocation.Value), cbLocation.Value, cbBillLocation.Value)
            If .BillLocation.Length > 0 Then .FillBillLocation()
            m_bRequirePO = .RequirePO
            lblBillAddr.Text = AddressText(.BillLocation, If(.BillLocation = BILLMASTER, IAddressDisplay.AddressType.E_Addr_Billing, IAddressDisplay.AddressType.E_Addr_Location))
            lblTerms.Text = .CustomerTerms
        End With
        ' The customer's credit rating in its colour, and the customer's balances.
        Dim objCustomer As CustomerRecord = CustomerRecord.Load(m_objProperties, txtCustomer.Value)
        Dim objCredit As New CreditRating
        objCredit.SetProperties(m_objProperties)
        lblCredit.Text = If(objCustomer Is Nothing, "", objCustomer.CreditRate)
        lblCredit.BackColor = If(lblCredit.Text.Length > 0 AndAlso objCredit.Load(lblCredit.Text), ColorTranslator.FromWin32(objCredit.Color), SystemColors.ControlLight)
        lblCredit.ForeColor = If(Brightness(lblCredit.BackColor) < 130, Color.White, Color.Black)
        ctlBalances.Visible = Not String.IsNullOrEmpty(txtCustomer.Value)
        ctlBalances.SetCustomer(txtCustomer.Value)
        ctlBalances.FillBalances()
    End Sub

    ''' <summary>An address of the customer as AddressDisplay writes it.</summary>
    Private Function AddressText(ByVal szLocNo As String, ByVal eType As IAddressDisplay.AddressType) As String
        Dim objAddress As New AddressDisplay
        objAddress.SetProperties(m_objProperties)
        Return objAddress.AddressString(txtCustomer.Value, szLocNo, eType)
    End Function

    Private Sub LoadAgreements()
        cbAgreement.FillNameValue(ctlADOFillCombo.FillTypeEnum.Agreements, txtCustomer.Value, cbLocation.Value, False)
    End Sub

    Private Sub LoadSalesSort()
        cbSalesSort.FillNameValue(ctlADOFillCombo.FillTypeEnum.SalesSortCode, "", "", False)
    End Sub

    ''' <summary>The type label warns when the dispatch type is not billed.</summary>
    Private Sub SetTypeLabel()
        Dim objType As New DispatchType
        objType.SetConnection(m_objProperties.ConnectionObject)
        If cbType.Value.Length > 0 AndAlso objType.Load(cbType.Value) AndAlso Not objType.Billable Then
            lblType.Text = "Type (no charge)"
            lblType.ForeColor = Color.Red
        Else
            lblType.Text = "Type"
            lblType.ForeColor = SystemColors.ControlText
        End If
    End Sub

#End Region

#Region " Saving "

    ''' <summary>
    ''' Writes the screen into the dispatch record (header, technician lines, parts) and saves it
    ''' with its attached equipment and documents, then tells the technicians' devices what changed;
    ''' iAction 2 has the host print the ticket (its Dispatch report).
    ''' </summary>
    Private Function WriteFields(ByVal iAction As Integer, ByVal bSave As Boolean) As Boolean
        With m_objDispatch
            .Dispatch = tbDispatch.Text.Trim
            .Customer = txtCustomer.Value
            .Location = cbLocation.Value
            .BillLocation = If(String.IsNullOrEmpty(cbBillLocation.Value), cbLocation.Value, cbBillLocation.Value)
            .Zone = txtZone.Text
            .CalledInBy = txtCalledInBy.Text
            .Terms = cbType.Value
            .PurchaseOrder = txtPO.Text
            If deDateReceived.Value Is Nothing OrElse Not IsDate(deDateReceived.Value) Then .ReceivedDate = Nothing Else .ReceivedDate = CDate(deDateReceived.Value)
            .ReceivedTime = txtTimeReceived.Text
            .ReceivedBy = txtReceivedBy.Text
            .Priority = cbPriority.Value
            .Notes = If(m_bSeparateTabNotes, txtNotes2.Text, txtNotes.Text)
            .Invoice = txtInvoice.Text
            .Agreement = cbAgreement.Value
            .Skill = txtSkill.Text
            .TechTime = CInt(Val(txtEstHours.Text) * 60)
            .Sort = cbSalesSort.Value
            .Job = ObjectToString(txtJob.Value)
            .ServiceRequest1 = cbComplaint1.Value
            .ServiceRequest2 = cbComplaint2.Value
            .ServiceRequest3 = cbComplaint3.Value
            .ServiceRequest4 = cbComplaint4.Value
            .LogonName = m_szLogonName
            .LogonDate = m_dtLogon

            .Techs.Clear()
            .Techs.Dispatch = .Dispatch
            For r As Integer = 1 To fgSchedule.Rows.Count - 1
                Dim szTech As String = ObjectToString(fgSchedule(r, "TechID"))
                If szTech.Length = 0 Then Continue For
                Dim objTech As New DispatchTech
                objTech.Counter = ObjectToString(fgSchedule(r, "Counter"))
                objTech.Tech = szTech
                objTech.Status = ObjectToString(fgSchedule(r, "Status"))
                objTech.PromisedDate = ObjectToString(fgSchedule(r, "DatePromised"))
                If IsDate(objTech.PromisedDate) Then objTech.TruePromisedDate = CDate(objTech.PromisedDate)
                objTech.TruePromisedTime = FormatTime24(ObjectToString(fgSchedule(r, "TimePromised")))
                objTech.TechTime = CInt(Val(ObjectToString(fgSchedule(r, "EstimatedHours"))) * 60)
                If IsDate(fgSchedule(r, "DispatchDate")) Then objTech.DispatchDate = CDate(fgSchedule(r, "DispatchDate"))
                objTech.DispatchTime = FormatTime24(ObjectToString(fgSchedule(r, "DispatchTime")))
                objTech.TimeOn = FormatTime24(ObjectToString(fgSchedule(r, "TimeOn")))
                If IsDate(fgSchedule(r, "DateOff")) Then objTech.DateOff = CDate(fgSchedule(r, "DateOff"))
                objTech.TimeOff = FormatTime24(ObjectToString(fgSchedule(r, "TimeOff")))
                objTech.Dispatcher = ObjectToString(fgSchedule(r, "Dispatcher"))
                objTech.Complete = ObjectToString(fgSchedule(r, "Complete"))
                objTech.Unassign = ObjectToString(fgSchedule(r, "Unassign"))
                objTech.Mobile = ObjectToBoolean(fgSchedule(r, "Mobile"))
                .Techs.Add(objTech)
            Next

            .Parts.Clear()
            .Parts.Dispatch = .Dispatch
            Dim objJournal As New JournalRelationalNameValue
            objJournal.SetConnection(m_objProperties.ConnectionObject, "Dispatch Entry")
            For r As Integer = 1 To fgParts.Rows.Count - 1
                Dim szItemID As String = ObjectToString(fgParts(r, "ItemID"))
                If szItemID.Length = 0 Then Continue For
                Dim objPart As New DispatchPart
                objPart.Counter = Format(r - 1, "000")
                objPart.Product = objJournal.PartFromID(szItemID)
                objPart.Warehouse = ObjectToString(fgParts(r, "WarehouseID"))
                objPart.Description = ObjectToString(fgParts(r, "Description"))
                objPart.Quantity = ObjectToDouble(fgParts(r, "Quantity"))
                objPart.Price = ObjectToDouble(fgParts(r, "Price"))
                objPart.NoPrint = ObjectToBoolean(fgParts(r, "Sub"))
                objPart.JobClass = ObjectToString(fgParts(r, "JobClass"))
                objPart.Repair = ObjectToString(fgParts(r, "Flat Rate"))
                objPart.Accepted = ObjectToBoolean(fgParts(r, "Accepted"))
                .Parts.Add(objPart)
            Next
            objJournal.Close()
            objJournal.Dispose()

            If Not bSave Then Return True
            If Not .Save() Then
                ShowMessageBox(.ErrorDescription, MsgBoxStyle.Critical, "Error saving")
                Return False
            End If
        End With

        If ctlEquipmentGrid.Equipment.IsDirty Then ctlEquipmentGrid.Equipment.SaveAttached(tbDispatch.Text.Trim, "")
        ctlAttachedDocuments.Dispatch = tbDispatch.Text.Trim
        ctlAttachedDocuments.SaveDocuments()
        AddDispatchChangeMsgs()
        m_szCurrentDispatch = tbDispatch.Text.Trim
        m_eModeType = eDispatchModeType.Edit
        m_bChanged = False
        If iAction = 2 Then
            Dim bCancel As Boolean = False
            RaiseEvent BeforePrintCrystalDispatches(bCancel)
            If Not bCancel Then RaiseEvent PrintCrystalDispatch(m_szCurrentDispatch)
            RaiseEvent AfterPrintCrystalDispatches()
        End If
        Return True
    End Function

    ''' <summary>Offers to save a changed call (when asked to); False when the user cancels or the save fails.</summary>
    Private Function ChecktoSaveDispatch(ByVal bAsk As Boolean) As Boolean
        If Not m_bChanged Then Return True
        If bAsk Then
            Select Case ShowMessageBox("Save the changes to this dispatch?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, "Dispatch")
                Case MsgBoxResult.No : Return True
                Case MsgBoxResult.Cancel : Return False
            End Select
        End If
        Return Save(0)
    End Function

    ''' <summary>Deletes the call after asking; throws when the record refuses.</summary>
    Private Sub Delete()
        If m_eModeType <> eDispatchModeType.Edit Then Throw New Exception("The dispatch has not been saved.")
        If ShowMessageBox("Delete dispatch " & m_szCurrentDispatch & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Delete dispatch") <> MsgBoxResult.Yes Then Throw New Exception("Not deleted.")
        m_objDispatch.Dispatch = m_szCurrentDispatch
        If Not m_objDispatch.Delete() Then Throw New Exception(m_objDispatch.ErrorDescription)
        m_eModeType = eDispatchModeType.None
        m_bChanged = False
    End Sub

    Private Sub frmDispatchEntry_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If m_bClosed Then Return
        If DialogResult <> Windows.Forms.DialogResult.OK AndAlso Not ChecktoSaveDispatch(True) Then
            e.Cancel = True
            Return
        End If
        CloseAddTechs()
        CloseMapPoint()
        UnlockDispatchRecord()
        m_bClosed = True
    End Sub

#End Region

#Region " Technicians "

    ''' <summary>Adds a technician line for the tech, date and time (route assist's choice, or the add-tech list's).</summary>
    Private Sub LoadNewTech(ByVal Tech As String, ByVal DateSelected As String, ByVal TimeSelected As String)
        Dim TechTable(,) As String = Nothing
        ScheduleToArray(TechTable)
        Dim szStatus As String = m_objProperties.Value(ESCPropertiesBase.eProperties.propDefStatus)
        Dim szDate As String = If(IsDate(DateSelected), CDate(DateSelected).ToShortDateString, m_dtLogon.ToShortDateString)
        Dim szTime As String = FormatTime24(TimeSelected)
        If m_objUpdate.Update(TechTable, UBound(TechTable, 1), Tech, FormatPromisedDate(CDate(szDate)), szDate, szTime, szStatus, m_szDefaultDispatcher, tbDispatch.Text, m_dtLogon.ToShortDateString) < 0 Then
            ShowMessageBox(m_objUpdate.ErrorDescription, MsgBoxStyle.Exclamation, "Technician")
            Return
        End If
        ArrayToSchedule(TechArray:=TechTable)
        m_bChanged = True
    End Sub

    Private Sub AddTechToSchedule()
        If m_frmAddTech Is Nothing Then
            m_frmAddTech = New frmDispatchAddTech
            m_frmAddTech.License = m_objLicense
            m_frmAddTech.SetPropertiesObject(m_objProperties)
        End If
        m_frmAddTech.SetSkill(txtSkill.Text)
        m_frmAddTech.Show(Me)
    End Sub

    Private Sub m_frmAddTech_AddTech(ByVal szEmpName As String, ByVal szEmpNo As String, ByVal szLastName As String, ByVal szFirstName As String, ByVal szSkill As String, ByVal szType As String) Handles m_frmAddTech.AddTech
        LoadNewTech(szEmpNo, m_dtLogon.ToShortDateString, Now.ToShortTimeString)
    End Sub

    Private Sub m_frmAddTech_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles m_frmAddTech.FormClosed
        m_frmAddTech = Nothing
    End Sub

    Private Sub CloseAddTechs()
        If m_frmAddTech IsNot Nothing Then m_frmAddTech.Close()
        m_frmAddTech = Nothing
    End Sub

    ''' <summary>Removes the selected technician line; a completed line stays.</summary>
    Private Sub DeleteTechFromSchedule()
        Dim r As Integer = fgSchedule.Row
        If r < 1 Then Return
        If ObjectToString(fgSchedule(r, "Complete")) = "Y" Then
            ShowMessageBox("A completed technician can't be removed.", MsgBoxStyle.Exclamation, "Technician")
            Return
        End If
        fgSchedule.RemoveItem(r)
        m_bChanged = True
    End Sub

    ''' <summary>
    ''' A new status, technician or promised time on a line goes through DispTechUpdate, which sets
    ''' the line's dispatch, on and off times as the status code says.
    ''' </summary>
    Private Sub fgSchedule_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgSchedule.AfterEdit
        m_bEditMode = False
        Dim szCol As String = fgSchedule.Cols(e.Col).Name
        If szCol = "EstimatedHours" Then
            m_bChanged = True
            Return
        End If
        If szCol <> "Status" AndAlso szCol <> "Technician" AndAlso szCol <> "DatePromised" AndAlso szCol <> "TimePromised" Then Return
        Dim szNewValue As String = ObjectToString(fgSchedule(e.Row, e.Col))
        If szCol = "Technician" Then szNewValue = m_cbTechEditor.Value
        If szNewValue.Length = 0 OrElse szNewValue = m_szOldValue Then Return
        Dim TechTable(,) As String = Nothing
        If szCol = "Technician" Then fgSchedule(e.Row, "TechID") = m_szOldTechID
        If szCol = "Status" Then fgSchedule(e.Row, "Status") = m_szOldValue
        ScheduleToArray(TechTable)
        Dim szTech As String = If(szCol = "Technician", szNewValue, TechTable(e.Row - 1, 0))
        Dim szStatus As String = If(szCol = "Status", szNewValue, TechTable(e.Row - 1, 3))
        Dim szDate As String = ObjectToString(fgSchedule(e.Row, "DatePromised"))
        If Not IsDate(szDate) Then szDate = m_dtLogon.ToShortDateString
        Dim szTime As String = FormatTime24(ObjectToString(fgSchedule(e.Row, "TimePromised")))
        If m_objUpdate.Update(TechTable, e.Row - 1, szTech, FormatPromisedDate(CDate(szDate)), CDate(szDate).ToShortDateString, szTime, szStatus, m_szDefaultDispatcher, tbDispatch.Text, m_dtLogon.ToShortDateString) < 0 Then
            ShowMessageBox(m_objUpdate.ErrorDescription, MsgBoxStyle.Exclamation, "Technician")
            If szCol = "Technician" Then fgSchedule(e.Row, "Technician") = m_szOldValue
            Return
        End If
        ArrayToSchedule(TechTable)
        m_bChanged = True
    End Sub

    Private Sub fgSchedule_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgSchedule.BeforeEdit
        If e.Row < 1 Then Return
        m_szOldValue = ObjectToString(fgSchedule(e.Row, e.Col))
        m_szOldTechID = ObjectToString(fgSchedule(e.Row, "TechID"))
        m_bEditMode = True
    End Sub

    Private Sub fgSchedule_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgSchedule.Enter
        m_EditCtl = fgSchedule
    End Sub

    Private Sub fgSchedule_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgSchedule.RowColChange
        m_bEditMode = False
    End Sub

    Private Sub fgSchedule_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fgSchedule.KeyDown
        If e.KeyCode = Keys.Delete Then DeleteTechFromSchedule()
    End Sub

#End Region

#Region " Parts "

    ''' <summary>A part typed on a line brings its description and price; any change marks the call changed.</summary>
    Private Sub fgParts_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgParts.AfterEdit
        m_bEditMode = False
        m_bChanged = True
        Select Case fgParts.Cols(e.Col).Name
            Case "Item"
                Dim rs As New SolveTia.Recordset
                rs.Open("SELECT [ItemID], [Part], [Desc], [PriceA] FROM [Inven] WHERE [Part] = '" & SQLStr(ObjectToString(fgParts(e.Row, "Item"))) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                If Not rs.EOF Then
                    fgParts(e.Row, "ItemID") = ObjectToString(rs.Fields("ItemID").Value)
                    fgParts(e.Row, "Description") = ObjectToString(rs.Fields("Desc").Value)
                    fgParts(e.Row, "Price") = ObjectToDouble(rs.Fields("PriceA").Value)
                    If ObjectToDouble(fgParts(e.Row, "Quantity")) = 0 Then fgParts(e.Row, "Quantity") = 1
                    If ObjectToString(fgParts(e.Row, "WarehouseID")).Length = 0 Then
                        m_cbWarehouseEditor.Value = m_szDefaultWarehouse
                        fgParts(e.Row, "WarehouseID") = m_cbWarehouseEditor.Value
                        fgParts(e.Row, "Warehouse") = m_cbWarehouseEditor.Text
                    End If
                End If
                rs.Close()
            Case "Warehouse"
                fgParts(e.Row, "WarehouseID") = m_cbWarehouseEditor.Value
        End Select
    End Sub

    Private Sub fgParts_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgParts.BeforeEdit
        m_bEditMode = True
    End Sub

    Private Sub fgParts_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgParts.Enter
        m_EditCtl = fgParts
    End Sub

    Private Sub fgParts_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgParts.RowColChange
        m_bEditMode = False
    End Sub

    Private Sub fgParts_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fgParts.KeyDown
        If e.KeyCode = Keys.Delete AndAlso fgParts.Row > 0 AndAlso fgParts.Row < fgParts.Rows.Count - 1 Then
            fgParts.RemoveItem(fgParts.Row)
            m_bChanged = True
        End If
    End Sub

    Private Sub OrderParts(ByVal fg As C1FlexGrid, ByVal szDispatch As String, ByVal Job As Object, ByVal bEdit As Boolean)
        If bEdit AndAlso Not ChecktoSaveDispatch(False) Then Return
        RaisePurchaseOrderActivity(szDispatch, ObjectToString(Job))
    End Sub

    Private Sub CreatePurchaseOrder(ByVal szDispatch As String, ByVal Job As Object)
        RaisePurchaseOrderActivity(szDispatch, ObjectToString(Job))
    End Sub

    Private Sub RaisePurchaseOrderActivity(ByVal szDispatch As String, ByVal szJob As String)
        Dim reqPar As New ReportViewActivityModel With {.ActivityID = If(szJob.Length > 0, ReportViewActivityModel.ActivityIDEnum.NewPurchaseOrderForJob, ReportViewActivityModel.ActivityIDEnum.NewPurchaseOrder)}
        Dim reqParFields As New ReportViewActivityFieldsModel()
        reqParFields.Fields.Add(New ReportViewActivityFieldModel() With {.Value = szDispatch, .ParamType = ReportViewActivityFieldModel.ParamEnum.Dispatch})
        If szJob.Length > 0 Then reqParFields.Fields.Add(New ReportViewActivityFieldModel() With {.Value = szJob, .ParamType = ReportViewActivityFieldModel.ParamEnum.JobID})
        reqPar.LaunchValues.Add(reqParFields)
        SolveTia.EventRouting.Events.Handler.RaiseActivity(reqPar)
    End Sub

    Private Sub ViewOrderedParts(ByVal szDispatch As String)
        Dim reqPar As New ReportViewActivityModel With {.ActivityID = ReportViewActivityModel.ActivityIDEnum.PurchaseOrderList}
        Dim reqParFields As New ReportViewActivityFieldsModel()
        reqParFields.Fields.Add(New ReportViewActivityFieldModel() With {.Value = szDispatch, .ParamType = ReportViewActivityFieldModel.ParamEnum.Dispatch})
        reqPar.LaunchValues.Add(reqParFields)
        SolveTia.EventRouting.Events.Handler.RaiseActivity(reqPar)
    End Sub

    Private Sub ViewSubTasks(ByVal CustNo As Object, ByVal LocNo As Object, ByVal AgrmtNo As Object, ByVal Task As Object)
        Dim objView As New ObnoFen.ViewSubTasks
        With objView
            .SetProperties(m_objProperties)
            .CustNo = ObjectToString(CustNo)
            .LocNo = ObjectToString(LocNo)
            .AgrmtNo = ObjectToString(AgrmtNo)
            .MasterTask = ObjectToString(Task)
            .ShowForm()
            .Dispose()
        End With
    End Sub

#End Region

#Region " Customer and location "

    Private Sub txtCustomer_LoadCustomer(ByVal szCustomer As String, ByVal szLocation As String) Handles txtCustomer.LoadCustomer
        If m_bLoadingFields OrElse m_eModeType = eDispatchModeType.Edit Then Return
        LoadLocationFields()
        If Not String.IsNullOrEmpty(szLocation) Then cbLocation.Value = szLocation
        If tbDispatch.Text.Trim.Length = 0 Then
            m_objDispatch.Dispatch = ""
            tbDispatch.Text = m_objDispatch.BuildDispatchNumber(szCustomer, SolveTia.ESCBase.ESCBase.Properties.DispatchSeqBool)
        End If
        If m_eModeType = eDispatchModeType.None Then
            FillFields(tbDispatch.Text)
        Else
            FillAddress()
            FillLocation()
        End If
        m_bChanged = True
    End Sub

    Private Sub cbLocation_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbLocation.Validating
        If m_bLoadingFields OrElse cbLocation.Value = m_objDispatch.Location Then Return
        FillAddress()
        m_bChanged = True
    End Sub

    Private Sub cbBillLocation_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbBillLocation.Validating
        If Not m_bLoadingFields Then FillLocation()
    End Sub

    ''' <summary>A service request brings its time and, when none is set yet, the call's estimated hours.</summary>
    Private Sub Complaint_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbComplaint1.Validated, cbComplaint2.Validated, cbComplaint3.Validated, cbComplaint4.Validated
        Dim cb As ctlADOFillCombo = CType(sender, ctlADOFillCombo)
        Dim lbl As Label = If(cb Is cbComplaint1, lblCompTime1, If(cb Is cbComplaint2, lblCompTime2, If(cb Is cbComplaint3, lblCompTime3, lblCompTime4)))
        If cb.Value = m_szCurrentComplaint Then Return
        Dim objCode As New ServiceRequestCode
        objCode.SetProperties(m_objProperties)
        If cb.Value.Length > 0 AndAlso objCode.Load(cb.Value) Then
            lbl.Text = Format(objCode.Time, "####0")
            If Val(txtEstHours.Text) = 0 AndAlso objCode.Time > 0 Then txtEstHours.Text = Format(objCode.Time / 60, "##0.00")
        Else
            lbl.Text = ""
        End If
        m_bChanged = True
    End Sub

    Private Sub Complaint_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbComplaint1.Enter, cbComplaint2.Enter, cbComplaint3.Enter, cbComplaint4.Enter
        m_szCurrentComplaint = CType(sender, ctlADOFillCombo).Value
    End Sub

    Private Sub ProperCase_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCalledInBy.KeyPress, cbSalesSort.KeyPress
        Properstring(sender, e, False)
    End Sub

    Private Sub tb_BeforeDisplayCustomizeDialog(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.BeforeDisplayCustomizeDialogEventArgs) Handles tb.BeforeDisplayCustomizeDialog
        e.Cancel = True
        Activities.Configure()
    End Sub

#End Region

End Class
