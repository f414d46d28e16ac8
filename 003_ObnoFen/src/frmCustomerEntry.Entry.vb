' Edits one customer and its locations on a tabbed screen, holding them in a CustomerRecord
' (m_Customer) whose Locations collection has a current record shown in the location fields. The
' Fill routines copy the record into the controls while m_bLoading is set, so the change handlers
' do not flag those updates as edits. The Get routines copy the controls back before SaveCustomer
' calls the record's Save. GetLocationFields must run before the current location moves, or that
' location's edits are lost. SetProperties must run before the form loads, because it creates the
' record, and Load also reads CurrentUser, CustomerLoad and LocationLoad.
Imports SolveTia.Models

''' <summary>
''' The customer screen's body: what its host sets before showing it, loading a customer (or
''' starting a new one) into the fields, moving between its locations, and saving the customer with
''' all its locations through CustomerRecord. A new customer gets its number from the Customer
''' counter when it is first saved.
''' </summary>
Partial Public Class frmCustomerEntry

    ''' <summary>
    ''' The contact grid has six contact rows under its header. Row r is tied to the location's
    ''' Contacts(r - 1), that is, indexes 0..5.
    ''' </summary>
    Private Const CONTACT_ROWS As Integer = 6
    ''' <summary>
    ''' Set while the screen is being filled from the record, so the change handlers do not mark the
    ''' customer or location as changed. Each filler saves and restores the old value, so nested
    ''' calls leave the outer caller's state intact.
    ''' </summary>
    Private m_bLoading As Boolean
    ''' <summary>
    ''' The sixteen custom field combos. Element i shows the location property Custom(i+1) and sits
    ''' beside the label lblCustom(i+1).
    ''' </summary>
    Private m_colCustomCombos As ctlADOFillCombo()

#Region " Host setters "

    ''' <summary>
    ''' SetProperties creates m_Customer, so it must run before anything touches the record. It
    ''' hands over accounting objects set earlier, and those setters pass them on themselves once
    ''' the record exists, so either order of setters works.
    ''' </summary>
    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Prop = Prop
        m_Customer = CustomerRecord.Create(Prop)
        m_Customer.SetQuickBooksObject(m_objQB)
        m_Customer.SetPeachtreeObject(m_objPT)
    End Sub

    Public Sub SetQuickBooksObject(ByRef QBObject As QBInterface)
        m_objQB = QBObject
        If m_Customer IsNot Nothing Then m_Customer.SetQuickBooksObject(QBObject)
    End Sub

    Public Sub SetPeachtreeObject(ByRef PTObject As PeachtreeInt)
        m_objPT = PTObject
        If m_Customer IsNot Nothing Then m_Customer.SetPeachtreeObject(PTObject)
    End Sub

    Public Sub SetLicense(ByRef Lic As SolveTia.Interfaces.ILansaZo)
        m_Lic = Lic
    End Sub

    ''' <summary>The logon name; privileges are checked for it.</summary>
    Public Property CurrentUser() As String
        Get
            Return m_CurrentUser
        End Get
        Set(ByVal value As String)
            m_CurrentUser = value
        End Set
    End Property

    ''' <summary>Close the screen after a successful save (when it was opened for one customer).</summary>
    Public Property CloseOnSave() As Boolean
        Get
            Return m_CloseOnSave
        End Get
        Set(ByVal value As Boolean)
            m_CloseOnSave = value
        End Set
    End Property

    Public Property EnableMaps() As Boolean
        Get
            Return m_EnableMaps
        End Get
        Set(ByVal value As Boolean)
            m_EnableMaps = value
        End Set
    End Property

    ''' <summary>The customer shown when the screen opens; empty opens a new customer.</summary>
    Public Property CustomerLoad() As String
        Get
            Return m_CustomerLoad
        End Get
        Set(ByVal value As String)
            m_CustomerLoad = value
        End Set
    End Property

    ''' <summary>The location of CustomerLoad shown first.</summary>
    Public Property LocationLoad() As String
        Get
            Return m_LocationLoad
        End Get
        Set(ByVal value As String)
            m_LocationLoad = value
        End Set
    End Property

    ''' <summary>The number of the customer on the screen ("" until a new one is saved).</summary>
    Public ReadOnly Property CustomerNumber() As String
        Get
            ' Reads the record's Customer number, so it needs SetProperties to have run.
            Return m_Customer.Customer
        End Get
    End Property

    Public ReadOnly Property LocationNumber() As String
        Get
            Return m_szCurrentLocation
        End Get
    End Property

#End Region

#Region " Screen set-up "

    Private Sub frmCustomerEntry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Held for the whole of Load so that filling the screen for the first time is not counted
        ' as an edit.
        m_bLoading = True
        If m_CurrentUser Is Nothing Then m_CurrentUser = ""
        m_Password = ""
        m_Security = ""
        InitializeControls()
        ' The screen falls back to a new customer both when no customer was requested and when the
        ' requested one cannot be loaded.
        If String.IsNullOrEmpty(m_CustomerLoad) OrElse Not LoadCustomer(m_CustomerLoad, m_LocationLoad) Then NewCustomer()
        m_bLoading = False
    End Sub

    Private Sub InitializeControls()
        Dim objConn As SolveTia.DatabaseConnection = m_Prop.ConnectionObject
        ' The order matters: index 0 must be cbCustom1, because LoadCustomFields and the fill and
        ' read routines pair index i with field i + 1.
        m_colCustomCombos = New ctlADOFillCombo() {cbCustom1, cbCustom2, cbCustom3, cbCustom4, cbCustom5, cbCustom6, cbCustom7, cbCustom8, cbCustom9, cbCustom10, cbCustom11, cbCustom12, cbCustom13, cbCustom14, cbCustom15, cbCustom16}
        ' Only these combos get the connection, which their FillNameValue lists need. The custom
        ' combos are filled from the field definitions instead.
        For Each cb As ctlADOFillCombo In New ctlADOFillCombo() {cbTerms, cbSalesSort, cbTaxCode, cbLaborRate, cbSalesperson, cbPriority, cbCreditRating, cbLocation}
            cb.SetConnection(objConn)
        Next
        For Each ctl As CityZipTextBox In New CityZipTextBox() {tbCity, tbZip, tbLocCity, tbLocZip}
            ctl.SetConnection(objConn)
        Next
        ' City, state and zip boxes are linked both ways so entering one can fill the others. The
        ' customer address and the location address each have their own set.
        tbCity.StateControl = tbState : tbCity.ZipControl = tbZip : tbZip.CityControl = tbCity : tbZip.StateControl = tbState
        tbLocCity.StateControl = tbLocState : tbLocCity.ZipControl = tbLocZip : tbLocZip.CityControl = tbLocCity : tbLocZip.StateControl = tbLocState
        tbNotes.SetProperties(m_Prop)
        tbLocNotes.SetProperties(m_Prop)

        FillTerms()
        FillSalesSort()
        FillSalesperson()
        FillTaxCodes()
        FillLaborRates()
        FillPriorities()
        cbCreditRating.FillNameValue(ctlADOFillCombo.FillTypeEnum.CreditRating, "", "", False)
        cbPriceCode.Items.Clear()
        cbPriceCode.Items.AddRange(New Object() {"A", "B", "C"})
        For Each cb As ctlAutoFillCombo In New ctlAutoFillCombo() {cbPhone1Label, cbPhone2Label, cbPhone3Label, cbPhone4Label}
            cb.Items.Clear()
            cb.Items.AddRange(New Object() {"Home", "Work", "Cell", "Fax", "Pager", "Other"})
        Next
        ' The sort code grid edits its codes in this list.
        m_SortCodes = New ctlAutoFillCombo With {.RequireListEntry = True, .Visible = False}
        ' m_SortCodes must exist before it is filled, which is why it is created on the line
        ' above.
        FillSortCodeList()
        LoadCustomFields()

        With gridContacts
            ' Column 0 is the narrow row header. Columns 1..8 get the names below, and every cell
            ' access addresses them by those names.
            .Cols.Count = 9
            ' One header row plus CONTACT_ROWS contact rows; the count never changes afterwards.
            .Rows.Count = CONTACT_ROWS + 1
            .Cols(0).Width = 8
            Dim aNames As String() = {"Contact", "Phone", "Extension", "Email", "Salutation", "JobTitle", "Primary", "Document"}
            Dim aCaptions As String() = {"Contact", "Phone", "Ext", "Email", "Salutation", "Job title", "Primary", ""}
            For i As Integer = 0 To aNames.Length - 1
                .Cols(i + 1).Name = aNames(i)
                .Item(0, i + 1) = aCaptions(i)
            Next
            ' Primary shows as a check box. Document only shows the fixed text "Letter" and cannot
            ' be edited.
            .Cols("Primary").DataType = GetType(Boolean)
            .Cols("Document").AllowEditing = False
        End With
        With fgSort
            .Cols.Count = 3
            .Cols(0).Width = 8
            .Cols(1).Name = "Sort"
            .Cols(2).Name = "Desc"
            .Item(0, 1) = "Sort code"
            .Item(0, 2) = "Description"
            ' Sort cells are edited through the hidden combo, which requires a list entry, so only
            ' SortMast codes can be chosen. Desc is read-only and is filled by fgSort_AfterEdit.
            .Cols("Sort").Editor = m_SortCodes
            .Cols("Desc").AllowEditing = False
        End With

        With ctlDocs
            .PropertiesObject = m_Prop
            .User = m_CurrentUser
            .Source = ctlAttachedDocuments.AttachedSource.Location
            ' The document rights come from the current user's privileges. They are checked once,
            ' when the screen opens.
            .CanAddDocuments = CheckPrivilege(objConn, m_CurrentUser, "Attach Documents", True)
            .CanEditDocuments = CheckPrivilege(objConn, m_CurrentUser, "Edit Attached Documents", True)
            .CanDeleteDocuments = CheckPrivilege(objConn, m_CurrentUser, "Delete Attached Documents", True)
            .AddCustomDocumentType("Create Word Processor Document", "RENBEDORWord")
        End With
        With ctlEquipmentGrid
            .SetProperties(m_Prop)
            .LogonName = m_CurrentUser
            .IncludeSelect = False
            .Initialize()
        End With
        ctlHistory.Initialize(m_Prop, m_CurrentUser)
        Activities.Toolbar = tb
        Activities.InitializeToolbar()
    End Sub

    Private Sub FillTerms()
        cbTerms.FillNameValue(ctlADOFillCombo.FillTypeEnum.Terms, "", "", False)
    End Sub

    Private Sub FillSalesSort()
        cbSalesSort.FillNameValue(ctlADOFillCombo.FillTypeEnum.SalesSortCode, "", "", False)
    End Sub

    Private Sub FillSalesperson()
        cbSalesperson.FillNameValue(ctlADOFillCombo.FillTypeEnum.Employee, "", "", False)
    End Sub

    Private Sub FillTaxCodes()
        cbTaxCode.FillNameValue(ctlADOFillCombo.FillTypeEnum.TaxCodes, "", "", False)
    End Sub

    Private Sub FillLaborRates()
        cbLaborRate.FillNameValue(ctlADOFillCombo.FillTypeEnum.LaborRate, "", "", False)
    End Sub

    Private Sub FillPriorities()
        cbPriority.FillNameValue(ctlADOFillCombo.FillTypeEnum.Priorities, "", "", False)
    End Sub

    ''' <summary>The sort codes offered in the sort code grid (SortMast).</summary>
    Private Sub FillSortCodeList()
        Dim rs As New SolveTia.Recordset
        m_SortCodes.ClearNameValue()
        ' Read once in a single forward, read-only pass; the codes come out in code order.
        rs.Open("SELECT [Code], [Desc] FROM [SortMast] ORDER BY [Code]", m_Prop.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Do While Not rs.EOF
            ' ObjectToString keeps a Null code or description from failing the add.
            m_SortCodes.AddNameValue(ObjectToString(rs.Fields("Code").Value), ObjectToString(rs.Fields("Desc").Value), False)
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    ''' <summary>Labels the sixteen location custom fields as the company defined them; undefined ones are hidden.</summary>
    Private Sub LoadCustomFields()
        ' Loads the custom field definitions for locations.
        Dim objFields As New CustomFields("Location")
        objFields.SetConnection(m_Prop.ConnectionObject)
        objFields.Load()
        For i As Integer = 0 To m_colCustomCombos.Length - 1
            Dim objLabel As Control = tabAdditional.Controls.Find("lblCustom" & (i + 1), True).FirstOrDefault()
            Dim objField As CustomField = Nothing
            ' There is no Exit For, so if two definitions share an index, the last one found is
            ' used.
            For Each f As CustomField In objFields
                If f.Index = i + 1 Then objField = f
            Next
            ' A field shows only when a definition exists and its label is not empty. The combo
            ' and its label are hidden or shown together.
            Dim bShow As Boolean = objField IsNot Nothing AndAlso Not String.IsNullOrEmpty(objField.Label)
            m_colCustomCombos(i).Visible = bShow
            If objLabel IsNot Nothing Then objLabel.Visible = bShow
            If bShow Then
                objLabel.Text = objField.Label
                m_colCustomCombos(i).Items.Clear()
                m_colCustomCombos(i).Items.AddRange(objField.CustomFieldComboFormattedListArray)
            End If
        Next
    End Sub

#End Region

#Region " Loading "

    ''' <summary>Shows the customer (and the given location, else its first); False when it is not found.</summary>
    Public Function LoadCustomer(ByVal CustNo As String, Optional ByVal LocNo As String = "") As Boolean
        ' The caller's loading state is kept and restored, so this works both during Load and when
        ' called later.
        Dim bWasLoading As Boolean = m_bLoading
        m_bLoading = True
        m_Customer.Locations.LocNo = ""
        ' When the customer cannot be loaded, the function returns False without refilling any
        ' field on the screen.
        If Not m_Customer.Load(CustNo) Then
            m_bLoading = bWasLoading
            Return False
        End If
        m_szCustomer = CustNo
        m_bCustomerLoaded = True
        FillCustomerFields()
        ' Shows the requested location when it is found. An empty LocNo, or one that is not found,
        ' makes record 1 the current location.
        If String.IsNullOrEmpty(LocNo) OrElse Not m_Customer.Locations.FindLocation(LocNo) Then m_Customer.Locations.Move(1)
        FillLocationList()
        FillLocationFields()
        ' The fills cannot set these flags while m_bLoading is on; clearing them makes the loaded
        ' customer start out unchanged.
        m_bCustomerChanged = False
        m_bLocationChanged = False
        m_bLoading = bWasLoading
        Return True
    End Function

    ''' <summary>An empty customer with one location, its defaults from the company settings.</summary>
    Public Sub NewCustomer()
        Dim bWasLoading As Boolean = m_bLoading
        m_bLoading = True
        m_Customer.Clear()
        m_szCustomer = ""
        m_bCustomerLoaded = False
        With m_Customer
            ' A new customer starts with price code A, terms and priority from the company
            ' settings, and the tax code and labor rate defaults on its current location.
            .PriceCode = "A"
            .Terms = m_Prop.ValueStr(RENBEDORPropertiesBase.eProperties.propDefTerms)
            .DefPriority = m_Prop.ValueStr(RENBEDORPropertiesBase.eProperties.propDefPriority)
            DefaultLocation(CType(.Location, Location))
        End With
        FillCustomerFields()
        FillLocationList()
        FillLocationFields()
        m_bCustomerChanged = False
        m_bLocationChanged = False
        m_bLoading = bWasLoading
        ' A new customer always opens on the General tab.
        tcCustomer.SelectedTab = tabGeneral
    End Sub

    Private Sub DefaultLocation(ByVal objLoc As Location)
        objLoc.TaxCode = m_Prop.ValueStr(RENBEDORPropertiesBase.eProperties.propDefTaxCode)
        objLoc.LaborID = m_Prop.ValueStr(RENBEDORPropertiesBase.eProperties.propDefLaborRate)
    End Sub

    Private Sub FillCustomerFields()
        With m_Customer
            lblCustNo.Text = .Customer
            tbLastName.Text = .LastName
            tbFirstName.Text = .FirstName
            tbAdd1.Text = .Add1
            tbAdd2.Text = .Add2
            tbCity.Text = .City
            tbState.Text = .State
            tbZip.Text = .Zip
            tbPhone1.Text = .Phone1
            tbPhone2.Text = .Phone2
            tbPhone3.Text = .Phone3
            tbPhone4.Text = .Phone4
            cbPhone1Label.Text = .lblPhone1
            cbPhone2Label.Text = .lblPhone2
            cbPhone3Label.Text = .lblPhone3
            cbPhone4Label.Text = .lblPhone4
            cbTerms.Text = .Terms
            cbPriceCode.Text = .PriceCode
            cbSalesSort.Value = .Sort
            cbSalesperson.Value = .Salesperson
            cbPriority.Value = .DefPriority
            cbCreditRating.Value = .CreditRate
            tbDiscountPercent.Value = .Discount
            tbLateCharge.Value = .LateCharge
            chkRequirePO.Checked = .RequirePO <> 0
            chkActive.Checked = Not .Inactive
            tbAcctKey.Text = .AcctKey
        End With
        ' An empty number means the customer is not yet saved, so the caption reads "New
        ' Customer".
        Text = If(m_Customer.Customer.Length = 0, "New Customer", "Customer " & m_Customer.Customer & " " & m_Customer.LastName)
    End Sub

    ''' <summary>The customer's locations in the location list, the current one selected.</summary>
    Private Sub FillLocationList()
        Dim bWasLoading As Boolean = m_bLoading
        m_bLoading = True
        Dim iCurrent As Integer = 1
        With m_Customer.Locations
            ' The loop below moves the current record, so the shown location's number is kept and
            ' made current again afterwards. For example, with three locations and 00002 shown,
            ' the loop ends on record 3 and Move(2) restores it. If the number is not found,
            ' record 1 becomes current.
            Dim szCurrent As String = .Record.LocNo
            cbLocation.ClearNameValue()
            For i As Integer = 1 To .Records
                .Move(i)
                ' Inactive locations are still listed; their flag is passed to the combo.
                cbLocation.AddNameValue(.Record.LocNo & " " & .Record.LocName, .Record.LocNo, .Record.Inactive)
                If .Record.LocNo = szCurrent Then iCurrent = i
            Next
            .Move(iCurrent)
            ' Setting the value while m_bLoading is on keeps cbLocation_SelectedIndexChanged from
            ' switching locations.
            cbLocation.Value = .Record.LocNo
        End With
        m_bLoading = bWasLoading
    End Sub

    Private Sub FillLocationFields()
        Dim bWasLoading As Boolean = m_bLoading
        m_bLoading = True
        Dim objLoc As Location = CType(m_Customer.Location, Location)
        With objLoc
            ' Records which location the fields show. The location combo handler compares against
            ' it, and LocationNumber returns it.
            m_szCurrentLocation = .LocNo
            tbLocNo.Text = .LocNo
            ' A committed location keeps its number. Only an uncommitted location's number can be
            ' typed.
            tbLocNo.ReadOnly = .Committed
            tbLocName.Text = .LocName
            tbLocAdd1.Text = .Add1
            tbLocAdd2.Text = .Add2
            tbLocCity.Text = .City
            tbLocState.Text = .State
            tbLocZip.Text = .Zip
            cbTaxCode.Value = .TaxCode
            cbLaborRate.Value = .LaborID
            tbZone.Text = .Zone
            tbBranch.Text = .Branch
            tbSalesRef.Text = .SalesRef
            tbTripCharge.Value = .TripCharge
            chkDisableEmail.Checked = .DisableEmails
            chkReceivesNotifications.Checked = .ReceivesNotifications
            chkLocActive.Checked = Not .Inactive
            tbLocNotes.Text = .Notes
            ' Both notes boxes show the same location notes.
            tbNotes.Text = .Notes
            ' A Null password or security value becomes "".
            m_Password = If(.Password, "")
            m_Security = If(.Security, "")
            For i As Integer = 0 To m_colCustomCombos.Length - 1
                ' CallByName reads the property named Custom1 to Custom16, so combo i shows
                ' Custom(i+1).
                m_colCustomCombos(i).Text = CStr(CallByName(objLoc, "Custom" & (i + 1), CallType.Get))
            Next
            For r As Integer = 1 To CONTACT_ROWS
                Dim c As Contact = .Contacts(r - 1)
                gridContacts(r, "Contact") = c.Name
                gridContacts(r, "Phone") = c.Phone
                gridContacts(r, "Extension") = c.Extension
                gridContacts(r, "Email") = c.Email
                gridContacts(r, "Salutation") = c.Salutation
                gridContacts(r, "JobTitle") = c.JobTitle
                gridContacts(r, "Primary") = c.Primary
                gridContacts(r, "Document") = "Letter"
            Next
            ' The grid is reset to its header, one row is added per sort code, and a blank row is
            ' added at the end for typing a new code.
            fgSort.Rows.Count = 1
            For Each cs As CustomerSortCode In .SortCodes
                fgSort.AddItem(vbTab & cs.Sort & vbTab & cs.Desc)
            Next
            fgSort.Rows.Count = fgSort.Rows.Count + 1
            ' The location number and name are repeated on six labels across the tabs.
            For Each lbl As Label In New Label() {lblLocationName1, lblLocationName2, lblLocationName3, lblLocationName4, lblLocationName5, lblLocationName6}
                lbl.Text = .LocNo & " " & .LocName
            Next
        End With

        Dim szCust As String = m_Customer.Customer
        With ctlDocs
            .CustNo = szCust
            .LocNo = m_szCurrentLocation
            .SourceText = "Location: " & szCust & " " & m_szCurrentLocation
            ' Documents are keyed by customer number, so a new customer shows none.
            If szCust.Length > 0 Then .LoadDocuments() Else .ClearDocuments()
        End With
        ' Equipment and history are loaded only for a committed location of a numbered customer.
        ' Otherwise both are cleared.
        If szCust.Length > 0 AndAlso objLoc.Committed Then
            ctlEquipmentGrid.LoadCustomer(szCust, m_szCurrentLocation)
            ctlHistory.Fill(szCust, m_szCurrentLocation)
        Else
            ctlEquipmentGrid.ClearGrid()
            ctlHistory.Clear()
        End If
        m_bLoading = bWasLoading
    End Sub

#End Region

#Region " Saving "

    Private Sub GetCustomerFields()
        With m_Customer
            ' Names are trimmed, while address and phone fields are kept exactly as typed.
            .LastName = tbLastName.Text.Trim
            .FirstName = tbFirstName.Text.Trim
            .Add1 = tbAdd1.Text
            .Add2 = tbAdd2.Text
            .City = tbCity.Text
            .State = tbState.Text
            .Zip = tbZip.Text
            .Phone1 = tbPhone1.Text
            .Phone2 = tbPhone2.Text
            .Phone3 = tbPhone3.Text
            .Phone4 = tbPhone4.Text
            .lblPhone1 = cbPhone1Label.Text
            .lblPhone2 = cbPhone2Label.Text
            .lblPhone3 = cbPhone3Label.Text
            .lblPhone4 = cbPhone4Label.Text
            .Terms = cbTerms.Text
            .PriceCode = cbPriceCode.Text
            .Sort = cbSalesSort.Value
            .Salesperson = cbSalesperson.Value
            .DefPriority = cbPriority.Value
            .CreditRate = cbCreditRating.Value
            .Discount = tbDiscountPercent.Value
            .LateCharge = tbLateCharge.Value
            ' RequirePO is stored as -1 for checked and 0 otherwise. FillCustomerFields treats any
            ' nonzero value as checked.
            .RequirePO = If(chkRequirePO.Checked, -1, 0)
            .Inactive = Not chkActive.Checked
        End With
    End Sub

    ''' <summary>Writes the location fields on the screen into the current location of the record.</summary>
    Private Sub GetLocationFields()
        Dim objLoc As Location = CType(m_Customer.Location, Location)
        With objLoc
            ' The number is taken only for an uncommitted location with a non-blank entry, and it
            ' is normalized to five digits. For example, "12" becomes "00012", and text with no
            ' leading digits gives Val 0 and so "00000".
            If Not .Committed AndAlso tbLocNo.Text.Trim.Length > 0 Then .LocNo = Format(Val(tbLocNo.Text), "00000")
            .LocName = tbLocName.Text.Trim
            .Add1 = tbLocAdd1.Text
            .Add2 = tbLocAdd2.Text
            .City = tbLocCity.Text
            .State = tbLocState.Text
            .Zip = tbLocZip.Text
            .TaxCode = cbTaxCode.Value
            .LaborID = cbLaborRate.Value
            .Zone = tbZone.Text
            .Branch = tbBranch.Text
            .SalesRef = tbSalesRef.Text
            .TripCharge = tbTripCharge.Value
            .DisableEmails = chkDisableEmail.Checked
            .ReceivesNotifications = chkReceivesNotifications.Checked
            .Inactive = Not chkLocActive.Checked
            .Notes = tbLocNotes.Text
            For i As Integer = 0 To m_colCustomCombos.Length - 1
                ' Writes combo i back to property Custom(i+1) by name.
                CallByName(objLoc, "Custom" & (i + 1), CallType.Let, m_colCustomCombos(i).Text)
            Next
            For r As Integer = 1 To CONTACT_ROWS
                With .Contacts(r - 1)
                    .Name = ObjectToString(gridContacts(r, "Contact"))
                    .Phone = ObjectToString(gridContacts(r, "Phone"))
                    .Extension = ObjectToString(gridContacts(r, "Extension"))
                    .Email = ObjectToString(gridContacts(r, "Email"))
                    .Salutation = ObjectToString(gridContacts(r, "Salutation"))
                    .JobTitle = ObjectToString(gridContacts(r, "JobTitle"))
                    .Primary = ObjectToBoolean(gridContacts(r, "Primary"))
                End With
            Next
            ' The sort codes are rebuilt from the grid each time. Rows with a blank code,
            ' including the trailing blank row, are skipped.
            .SortCodes.Clear()
            For r As Integer = 1 To fgSort.Rows.Count - 1
                Dim szSort As String = ObjectToString(fgSort(r, "Sort")).Trim
                If szSort.Length > 0 Then .SortCodeAdd(New CustomerSortCode With {.Sort = szSort, .Desc = ObjectToString(fgSort(r, "Desc"))})
            Next
            ' Set on every call, whatever was edited, so each call marks the location as changed
            ' in the record.
            .Changed = True
        End With
    End Sub

    ''' <summary>
    ''' Writes the screen into the record and saves the customer with all its locations; a new
    ''' customer is numbered from the Customer counter first. The code's message is shown when the
    ''' record refuses the save.
    ''' </summary>
    Public Function SaveCustomer() As Boolean
        GetCustomerFields()
        GetLocationFields()
        With m_Customer
            ' A number is drawn only for a record being added that has no number yet and has a
            ' last name. A new customer without a last name reaches Save with no number.
            If .EditMode = CustomerRecord.CustomerRecordStateEnum.ModeAdd AndAlso .Customer.Length = 0 AndAlso .LastName.Length > 0 Then
                ' A possible duplicate only warns; answering Yes continues with the save.
                If Not .VerifyDuplicate() Then
                    If ShowMessageBox(.ErrorDescription & vbCrLf & "Save this customer anyway?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Duplicate customer") <> MsgBoxResult.Yes Then Return False
                End If
                Dim objCounter As ICounters = New Counters
                objCounter.SetConnection(m_Prop.ConnectionObject)
                ' The number is drawn before Save. If Save then fails, the record keeps this
                ' number, so the next attempt skips this block and reuses it.
                .Customer = objCounter.GetNextNumber("Customer", "Customer", "CustNo")
            End If
            If Not .Save() Then
                ShowMessageBox(.ErrorDescription, MsgBoxStyle.Exclamation, "Customer")
                Return False
            End If
        End With
        ' Documents are saved after the customer so they carry its number, which is new for a new
        ' customer.
        ctlDocs.CustNo = m_Customer.Customer
        ctlDocs.SaveDocuments()
        m_szCustomer = m_Customer.Customer
        m_bCustomerLoaded = True
        m_bCustomerChanged = False
        m_bLocationChanged = False
        Dim bWasLoading As Boolean = m_bLoading
        m_bLoading = True
        FillCustomerFields()
        FillLocationList()
        ' FillLocationFields is not rerun here, so the number box is locked directly, as the shown
        ' location has now been saved.
        tbLocNo.ReadOnly = True
        m_bLoading = bWasLoading
        Return True
    End Function

    ''' <summary>Saves the location with its customer, as the equipment and documents need a stored location.</summary>
    Private Function SaveLocation() As SaveLocationReturnModel
        Dim objRet As New SaveLocationReturnModel
        ' Saves when anything is flagged as changed or when the customer has no number yet.
        ' Otherwise it reports success without saving.
        If m_bLocationChanged OrElse m_bCustomerChanged OrElse m_Customer.Customer.Length = 0 Then
            objRet.Succeeded = SaveCustomer()
        Else
            objRet.Succeeded = True
        End If
        ' A nonzero latitude on the current location counts as geocoded.
        objRet.GeoCoded = m_Customer.Location.Latitude <> 0
        Return objRet
    End Function

    ''' <summary>Offers to save unsaved changes; False when the user cancels or the save fails.</summary>
    Private Function CheckToSave() As Boolean
        ' With nothing flagged as unsaved, there is nothing to ask.
        If Not (m_bCustomerChanged OrElse m_bLocationChanged) Then Return True
        Select Case ShowMessageBox("Save the changes to this customer?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, "Customer")
            Case MsgBoxResult.Yes
                Return SaveCustomer()
            Case MsgBoxResult.No
                Return True
            ' Cancel returns False, so a closing screen stays open and an activity is not
            ' launched.
            Case Else
                Return False
        End Select
    End Function

#End Region

#Region " Locations "

    ''' <summary>Adds a location numbered after the highest one and shows it, blank but for the defaults.</summary>
    Private Sub AddLocation()
        ' The shown location's edits are written to the record first, because the loop below moves
        ' the current record.
        GetLocationFields()
        Dim iMax As Integer = 0
        With m_Customer.Locations
            For i As Integer = 1 To .Records
                .Move(i)
                ' The highest number is taken by value. For example, locations 00001 and 00003
                ' give iMax 3, and the new location is 00004. A number with no leading digits
                ' counts as 0.
                iMax = Math.Max(iMax, CInt(Val(.Record.LocNo)))
            Next
        End With
        Dim objLoc As New Location
        objLoc.LocNo = Format(iMax + 1, "00000")
        DefaultLocation(objLoc)
        m_Customer.Locations.Add(objLoc)
        ' Makes the new location current so the fills below show it.
        m_Customer.Locations.FindLocation(objLoc.LocNo)
        FillLocationList()
        FillLocationFields()
        ' Set after the fills, which cannot set it themselves while loading. The new location
        ' exists only in memory until the customer is saved.
        m_bLocationChanged = True
        tcCustomer.SelectedTab = tabLocations
        tbLocName.Focus()
    End Sub

    ''' <summary>
    ''' Removes the current location: a stored one only when nothing open is left on it (the
    ''' checks that making it inactive makes), and the customer keeps at least one location.
    ''' </summary>
    Private Sub DeleteLocation()
        ' With fewer than two locations, the delete would leave the customer with none.
        If m_Customer.Locations.Records < 2 Then
            ShowMessageBox("A customer must have at least one location.", MsgBoxStyle.Exclamation, "Delete location")
            Return
        End If
        Dim objLoc As Location = CType(m_Customer.Location, Location)
        If objLoc.Committed Then
            ' The same check used before making a location inactive. Its message is shown when it
            ' refuses.
            If Not m_Customer.AllowInactive() Then
                ShowMessageBox(m_Customer.ErrorDescription, MsgBoxStyle.Exclamation, "Delete location")
                Return
            End If
            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = m_Prop.ConnectionObject
            cmd.CommandText = "DELETE FROM [Location] WHERE [CustNo] = ? AND [LocNo] = ?"
            ' The parameters are sized 7 for CustNo and 5 for LocNo. Both are reused unchanged by
            ' the CustSort delete below.
            cmd.Parameters.Append(cmd.CreateParameter("CustNo", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 7, m_Customer.Customer))
            cmd.Parameters.Append(cmd.CreateParameter("LocNo", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 5, objLoc.LocNo))
            cmd.Execute()
            cmd.CommandText = "DELETE FROM [CustSort] WHERE [CustNo] = ? AND [LocNo] = ?"
            cmd.Execute()
            ' Reloads the customer from the database, so the record no longer holds the deleted
            ' location.
            m_Customer.Load(m_Customer.Customer)
        Else
            ' An uncommitted location exists only in memory, so the collection is rebuilt from
            ' every other location.
            Dim szLocNo As String = objLoc.LocNo
            Dim lstKeep As New List(Of ILocation)
            With m_Customer.Locations
                For i As Integer = 1 To .Records
                    .Move(i)
                    If .Record.LocNo <> szLocNo Then lstKeep.Add(.Record)
                Next
                .Clear()
                For Each l As ILocation In lstKeep
                    .Add(l)
                Next
            End With
        End If
        ' After either kind of delete, the first location is shown.
        m_Customer.Locations.Move(1)
        FillLocationList()
        FillLocationFields()
    End Sub

    Private Sub cbLocation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbLocation.SelectedIndexChanged
        ' Ignores selection changes made by the fill routines, and any made before the record
        ' exists.
        If m_bLoading OrElse m_Customer Is Nothing Then Return
        Dim szLocNo As String = cbLocation.Value
        ' Reselecting the location already shown does nothing.
        If szLocNo.Length = 0 OrElse szLocNo = m_szCurrentLocation Then Return
        ' The shown location's edits are written to its record before the current record moves. If
        ' FindLocation fails, the fields are left as they were.
        GetLocationFields()
        If m_Customer.Locations.FindLocation(szLocNo) Then FillLocationFields()
    End Sub

    Private Sub btnAddLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddLocation.Click
        AddLocation()
    End Sub

#End Region

#Region " Commands "

    Private Sub tb_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tb.ToolClick
        ' bToolbarBusy blocks a second command while one is running, for example a click made
        ' while a message box is open. Finally clears the flag even if the command throws.
        If bToolbarBusy Then Return
        bToolbarBusy = True
        Try
            ToolbarCommand(e.Tool.Key)
        Finally
            bToolbarBusy = False
        End Try
    End Sub

    ''' <summary>Runs a toolbar command: save, delete, exit, help, or an activity for this customer.</summary>
    Public Sub ToolbarCommand(ByVal Command As String)
        Select Case Command
            Case "Save"
                ' The screen closes only when CloseOnSave is set and the save succeeded.
                If SaveCustomer() AndAlso m_CloseOnSave Then Close()
            Case "Delete"
                ' A customer that has not been saved has nothing to delete.
                If m_Customer.Customer.Length = 0 Then Return
                ' A refusal from AllowDelete shows its message. Otherwise the user must confirm;
                ' after a successful delete the screen starts a new customer.
                If Not m_Customer.AllowDelete() Then
                    ShowMessageBox(m_Customer.ErrorDescription, MsgBoxStyle.Exclamation, "Delete customer")
                ElseIf ShowMessageBox("Delete customer " & m_Customer.Customer & " and all its locations?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Delete customer") = MsgBoxResult.Yes Then
                    If m_Customer.Delete() Then
                        NewCustomer()
                    Else
                        ShowMessageBox(m_Customer.ErrorDescription, MsgBoxStyle.Critical, "Delete customer")
                    End If
                End If
            Case "Exit"
                Close()
            Case "Help"
                ShowHelp("Enter Customers")
            Case "Manage Caller ID Alt Phone Numbers"
                ' Only available once the customer has a number.
                If m_Customer.Customer.Length > 0 Then Call New CallerIDAltPhone().Show(m_Customer.Customer, m_szCurrentLocation, m_Prop, m_Prop.ConnectionObject)
            Case Else
                LaunchActivity(Command)
        End Select
    End Sub

    ''' <summary>The activities the toolbar offers for the customer and location on the screen, saved first.</summary>
    Private Sub LaunchActivity(ByVal Command As String)
        Dim eActivity As ReportViewActivityModel.ActivityIDEnum
        Select Case Command
            Case "Dispatch", "ID_DISPATCHENTRY" : eActivity = ReportViewActivityModel.ActivityIDEnum.AddDispatch
            Case "Qualify", "ID_QUALIFICATION" : eActivity = ReportViewActivityModel.ActivityIDEnum.CustomerQualification
            Case "ID_INVOICE" : eActivity = ReportViewActivityModel.ActivityIDEnum.AddInvoice
            Case "ID_QUOTE" : eActivity = ReportViewActivityModel.ActivityIDEnum.AddQuote
            Case "ID_AGREEMENTS" : eActivity = ReportViewActivityModel.ActivityIDEnum.AddAgreement
            Case "ID_PAYMENTS" : eActivity = ReportViewActivityModel.ActivityIDEnum.ReceivablesPayments
            Case "ID_STATEMENT" : eActivity = ReportViewActivityModel.ActivityIDEnum.Statement
            Case "Create a job" : eActivity = ReportViewActivityModel.ActivityIDEnum.AddJob
            Case "Collect" : eActivity = ReportViewActivityModel.ActivityIDEnum.frmCollectionManager
            ' Unknown commands return here, before any save prompt.
            Case Else : Return
        End Select
        ' The user is first offered a save. Answering No still launches with the stored data, but
        ' a customer with no number never launches.
        If Not CheckToSave() OrElse m_Customer.Customer.Length = 0 Then Return
        Dim reqPar As New ReportViewActivityModel With {.ActivityID = eActivity}
        Dim reqParFields As New ReportViewActivityFieldsModel()
        reqParFields.Fields.Add(New ReportViewActivityFieldModel() With {.Value = m_Customer.Customer, .ParamType = ReportViewActivityFieldModel.ParamEnum.CustomerNo})
        reqParFields.Fields.Add(New ReportViewActivityFieldModel() With {.Value = m_szCurrentLocation, .ParamType = ReportViewActivityFieldModel.ParamEnum.LocNo})
        reqPar.LaunchValues.Add(reqParFields)
        ' The activity receives the customer number and the current location number.
        SolveTia.EventRouting.Events.Handler.RaiseActivity(reqPar)
    End Sub

    Private Sub frmCustomerEntry_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' m_bClosed makes the save prompt and SaveState run once, even if FormClosing is raised
        ' again.
        If m_bClosed Then Return
        ' Cancelling or failing the save keeps the screen open.
        If Not CheckToSave() Then
            e.Cancel = True
            Return
        End If
        m_bClosed = True
        ctlEquipmentGrid.SaveState()
    End Sub

    ''' <summary>The merge fields of a letter to this customer: customer, location and the chosen contact.</summary>
    Private Sub AddMergeFields(ByVal Search As FillMergeCodes, ByVal ContactIndex As Integer)
        Dim ov30, ov60, ov90, dblAged As Double
        Dim objLoc As Location = CType(m_Customer.Location, Location)
        ' A ContactIndex of 0 or more picks that contact (0..5); a negative index picks the
        ' primary contact.
        Dim c As Contact = If(ContactIndex >= 0, objLoc.Contacts(ContactIndex), objLoc.PrimaryContact())
        With m_Customer
            Dim dblBalance As Double = RecCustomerBalance(.Customer, 0, dblAged, ov30, ov60, ov90)
            Search.AddMergeField("Customer.Number", .Customer)
            ' LTrim drops the leading space when there is no first name, so " Smith" becomes
            ' "Smith".
            Search.AddMergeField("Customer.Address Block", LTrim(.FirstName & " " & .LastName) & vbCrLf & .Add1 & vbCrLf & .Add2 & vbCrLf & .City & " " & .State & " " & .Zip)
            Search.AddMergeField("Customer.First Name", .FirstName)
            Search.AddMergeField("Customer.Last Name", .LastName)
            Search.AddMergeField("Customer.Address 1", .Add1)
            Search.AddMergeField("Customer.Address 2", .Add2)
            Search.AddMergeField("Customer.City", .City)
            Search.AddMergeField("Customer.State", .State)
            Search.AddMergeField("Customer.Zip", .Zip)
            Search.AddMergeField("Customer.Phone 1", .Phone1)
            Search.AddMergeField("Customer.Phone 2", .Phone2)
            Search.AddMergeField("Customer.Phone 3", .Phone3)
            Search.AddMergeField("Customer.Phone 4", .Phone4)
            ' Amounts are formatted with two decimals; for example, 1234.5 becomes "1234.50".
            Search.AddMergeField("Customer.Current Balance", Format(dblBalance, "0.00"))
            Search.AddMergeField("Customer.Aged Balance", Format(dblAged, "0.00"))
            Search.AddMergeField("Customer.Over 30", Format(ov30, "0.00"))
            Search.AddMergeField("Customer.Over 60", Format(ov60, "0.00"))
            Search.AddMergeField("Customer.Over 90", Format(ov90, "0.00"))
        End With
        With objLoc
            Search.AddMergeField("Location.Number", .LocNo)
            Search.AddMergeField("Location.Address Block", .ToString())
            Search.AddMergeField("Location.Location Name", .LocName)
            Search.AddMergeField("Location.Address 1", .Add1)
            Search.AddMergeField("Location.Address 2", .Add2)
            Search.AddMergeField("Location.City", .City)
            Search.AddMergeField("Location.State", .State)
            Search.AddMergeField("Location.Zip", .Zip)
        End With
        Search.AddMergeField("Location.Contact", c.Name)
        Search.AddMergeField("Location.Phone", c.Phone)
        Search.AddMergeField("Location.Extension", c.Extension)
        Search.AddMergeField("Location.Salutation", c.Salutation)
        Search.AddMergeField("Location.Email", c.Email)
        Search.AddMergeField("Location.JobTitle", c.JobTitle)
    End Sub

#End Region

#Region " Change tracking "

    Private Sub CustomerField_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbLastName.TextChanged, tbFirstName.TextChanged, tbAdd1.TextChanged, tbAdd2.TextChanged, tbCity.TextChanged, tbState.TextChanged, tbZip.TextChanged, tbPhone1.TextChanged, tbPhone2.TextChanged, tbPhone3.TextChanged, tbPhone4.TextChanged, cbPhone1Label.TextChanged, cbPhone2Label.TextChanged, cbPhone3Label.TextChanged, cbPhone4Label.TextChanged, cbTerms.TextChanged, cbPriceCode.TextChanged, cbSalesSort.TextChanged, cbSalesperson.TextChanged, tbDiscountPercent.TextChanged, tbLateCharge.TextChanged, chkActive.CheckedChanged, chkRequirePO.CheckedChanged
        ' Edits to customer-level fields count only when the screen is not being filled.
        If Not m_bLoading Then m_bCustomerChanged = True
    End Sub

    Private Sub LocationField_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbLocName.TextChanged, tbLocAdd1.TextChanged, tbLocAdd2.TextChanged, tbLocCity.TextChanged, tbLocState.TextChanged, tbLocZip.TextChanged, cbTaxCode.TextChanged, cbLaborRate.TextChanged, tbZone.TextChanged, tbBranch.TextChanged, tbSalesRef.TextChanged, tbTripCharge.TextChanged, chkDisableEmail.CheckedChanged, chkReceivesNotifications.CheckedChanged, chkLocActive.CheckedChanged, tbLocNotes.TextChanged, tbNotes.TextChanged, cbCustom1.TextChanged, cbCustom2.TextChanged, cbCustom3.TextChanged, cbCustom4.TextChanged, cbCustom5.TextChanged, cbCustom6.TextChanged, cbCustom7.TextChanged, cbCustom8.TextChanged, cbCustom9.TextChanged, cbCustom10.TextChanged, cbCustom11.TextChanged, cbCustom12.TextChanged, cbCustom13.TextChanged, cbCustom14.TextChanged, cbCustom15.TextChanged, cbCustom16.TextChanged
        If m_bLoading Then Return
        m_bLocationChanged = True
        ' The notes show on the location tab and on the notes tab; each follows the other.
        If sender Is tbNotes AndAlso tbLocNotes.Text <> tbNotes.Text Then tbLocNotes.Text = tbNotes.Text
        ' The copy happens only when the two texts differ. Copying raises TextChanged on the other
        ' box, which then finds them equal and stops.
        If sender Is tbLocNotes AndAlso tbNotes.Text <> tbLocNotes.Text Then tbNotes.Text = tbLocNotes.Text
    End Sub

    ''' <summary>Names and addresses are typed in proper case.</summary>
    Private Sub ProperCase_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbLastName.KeyPress, tbFirstName.KeyPress, tbAdd1.KeyPress, tbAdd2.KeyPress, tbCity.KeyPress, tbLocName.KeyPress, tbLocAdd1.KeyPress, tbLocAdd2.KeyPress, tbLocCity.KeyPress, tbBranch.KeyPress, tbSalesRef.KeyPress, cbCustom1.KeyPress, cbCustom2.KeyPress, cbCustom3.KeyPress, cbCustom4.KeyPress, cbCustom5.KeyPress, cbCustom6.KeyPress, cbCustom7.KeyPress, cbCustom8.KeyPress, cbCustom9.KeyPress, cbCustom10.KeyPress, cbCustom11.KeyPress, cbCustom12.KeyPress, cbCustom13.KeyPress, cbCustom14.KeyPress, cbCustom15.KeyPress, cbCustom16.KeyPress
        Properstring(sender, e, False)
    End Sub

    Private Sub fgSort_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgSort.AfterEdit
        m_EditMode = False
        ' Any edit in the sort grid marks the location as changed. The description is then looked
        ' up in SortMast, and an unknown code gets a blank description.
        m_bLocationChanged = True
        Dim szSort As String = ObjectToString(fgSort(e.Row, "Sort"))
        Dim rs As New SolveTia.Recordset
        rs.Open("SELECT [Desc] FROM [SortMast] WHERE [Code] = '" & SQLStr(szSort) & "'", m_Prop.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        fgSort(e.Row, "Desc") = If(rs.EOF, "", ObjectToString(rs.Fields("Desc").Value))
        rs.Close()
        ' Filling the last row adds a new blank row, so there is always one row to type a new code
        ' into.
        If e.Row = fgSort.Rows.Count - 1 AndAlso szSort.Length > 0 Then fgSort.Rows.Count += 1
    End Sub

    Private Sub fgSort_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgSort.Enter, m_SortCodes.Enter
        ' Records that the sort grid has focus and is being edited. Leaving, changing cell and
        ' finishing an edit each clear m_EditMode.
        m_EditCtl = fgSort
        m_EditMode = True
    End Sub

    Private Sub fgSort_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgSort.Leave
        m_EditMode = False
    End Sub

    Private Sub fgSort_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgSort.RowColChange
        m_EditMode = False
    End Sub

    ''' <summary>Delete removes the sort code of the current row.</summary>
    Private Sub fgSort_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fgSort.KeyDown
        ' The header row and the trailing blank row cannot be deleted; only rows holding a code
        ' can.
        If e.KeyCode = Keys.Delete AndAlso fgSort.Row > 0 AndAlso fgSort.Row < fgSort.Rows.Count - 1 Then
            fgSort.RemoveItem(fgSort.Row)
            m_bLocationChanged = True
        End If
    End Sub

    Private Sub cbLocation_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbLocation.Enter
        ' Entering the location combo writes back the shown location's fields first, so switching
        ' locations does not lose edits.
        GetLocationFields()
    End Sub

    ''' <summary>The notes tab shows the notes of the location chosen on the locations tab.</summary>
    Private Sub tcCustomer_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcCustomer.SelectedIndexChanged
        ' Opening the notes tab copies in the location tab's notes.
        If tcCustomer.SelectedTab Is tabNotes Then tbNotes.Text = tbLocNotes.Text
    End Sub

    Private Sub tb_BeforeDisplayCustomizeDialog(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.BeforeDisplayCustomizeDialogEventArgs) Handles tb.BeforeDisplayCustomizeDialog
        ' The toolbar's built-in customize dialog is cancelled, and Activities.Configure opens
        ' instead.
        e.Cancel = True
        Activities.Configure()
    End Sub

#End Region

End Class
