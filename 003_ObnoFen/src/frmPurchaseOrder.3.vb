' Routes report-view activity messages into creating or loading a purchase order or vendor credit,
' and exposes setters that callers use to pass in the connection, properties, accounting-package
' objects and an optional transaction object. SetProperties then builds the journal grid editors,
' combos and column layout, and creates a PurchaseOrder unless one was passed in. Call order
' matters: SetConnection must come before SetProperties, because SetProperties hands m_Conn to the
' relations, the autofill controls, several combos and the new PurchaseOrder. For the phase list
' to be built, SetPeachtreeObject and LogonDate must also be set before SetProperties. ExtLoad and
' SetProperties share LoadTransaction, which reads the m_bEditing and m_szEditTrans state that
' ExtLoad sets and fills the header controls and grid from m_objPO.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Public Class frmPurchaseOrder
    Inherits clsFormBase

    ''' <summary>
    ''' Maps each activity ID to an action; the purchase-order and vendor-credit variants of a
    ''' request take the same path, so this method never chooses the mode.
    ''' </summary>
    Public Sub HandleMessage(e As SolveTia.Models.ReportViewActivityModel)
        Select Case e.ActivityID
            Case SolveTia.Models.ReportViewActivityModel.ActivityIDEnum.NewPurchaseOrder, SolveTia.Models.ReportViewActivityModel.ActivityIDEnum.NewVendorCredit
                ExtCreate("", "")
            Case SolveTia.Models.ReportViewActivityModel.ActivityIDEnum.NewPurchaseOrderForJob, SolveTia.Models.ReportViewActivityModel.ActivityIDEnum.NewVendorCreditForJob
                Dim szFirstValue As String = ""
                Dim szSecondValue As String = ""
                ' Job and location are read only when the message carries values; otherwise
                ' ExtCreate gets two empty strings, the same as a plain new request.
                If e.ValueCount > 0 Then
                    szFirstValue = e.Value(SolveTia.Models.ReportViewActivityFieldModel.ParamEnum.JobID)
                    szSecondValue = e.Value(SolveTia.Models.ReportViewActivityFieldModel.ParamEnum.LocationID)
                End If
                ExtCreate(szFirstValue, szSecondValue)
            Case SolveTia.Models.ReportViewActivityModel.ActivityIDEnum.EditPurchaseOrder
                ' The two edit activities differ only in which parameter holds the transaction ID.
                Dim szPO As String = e.Value(SolveTia.Models.ReportViewActivityFieldModel.ParamEnum.TransactionID)
                ExtLoad(szPO)
            Case SolveTia.Models.ReportViewActivityModel.ActivityIDEnum.PurchaseOrder_EditTransaction
                ExtLoad(e.Value(SolveTia.Models.ReportViewActivityFieldModel.ParamEnum.PurchaseOrder_EditTransactionID))
            ' This activity is matched but does nothing, so such messages are ignored.
            Case SolveTia.Models.ReportViewActivityModel.ActivityIDEnum.PurchaseOrderList
        End Select
    End Sub

    'Lets other calling forms disable the toolbar on this form
    Sub HideToolbar()
        ' Hides the toolbar rather than disabling it, so none of its tools, including the save
        ' commands, can be reached.
        TB.Visible = False
    End Sub

    ''' <summary>
    ''' Only stored here; LoadTransaction checks it and calls SetReadOnly, so a change has effect
    ''' only at the next load.
    ''' </summary>
    Public Property ReadOnlyPO() As Boolean
        Get
            Return m_bReadOnly
        End Get
        Set(ByVal Value As Boolean)
            m_bReadOnly = Value
        End Set
    End Property

    ''' <summary>
    ''' Exposes m_bClosed, which nothing in this code sets.
    ''' </summary>
    Public ReadOnly Property IsClosed() As Boolean
        Get
            Return m_bClosed
        End Get
    End Property

    ''' <summary>
    ''' The setter acts only when the value changes: it retitles the form, icon, toolbar caption and
    ''' Received column, and shows or hides the customer and location fields. Assigning the current
    ''' value does nothing and raises no event.
    ''' </summary>
    Public Property TransMode() As IPurchaseOrder.TransType
        Get
            Return m_Mode
        End Get
        Set(ByVal Value As IPurchaseOrder.TransType)
            If Value <> m_Mode Then
                m_Mode = Value
                Select Case m_Mode
                    Case IPurchaseOrder.TransType.ePurchaseOrder
                        Me.Text = "Purchase Order"
                        Me.Icon = modUtils.GetEmbeddedIcon("XP Purchase Order.ico")
                        TB.Tools("Save and Receive Items").SharedProps.Caption = "Save and Receive"
                        ' The same grid column holds received quantities for purchase orders and
                        ' returned quantities for vendor credits; only its caption changes.
                        fgJournal.Cols("Received").Caption = "Received"
                        lblPO.Text = "Purchase order"
                        Label10.Visible = True
                        txtCustNo.Visible = True
                        txtLocNo.Visible = True
                    Case IPurchaseOrder.TransType.eVendorCredit
                        Me.Text = "Vendor Credit"
                        Me.Icon = modUtils.GetEmbeddedIcon("XP Vendor Credit.ico")
                        TB.Tools("Save and Receive Items").SharedProps.Caption = "Save/Enter Return Receipt"
                        fgJournal.Cols("Received").Caption = "Returned"
                        lblPO.Text = "Vendor credit"
                        ' Vendor credits hide the customer and location number fields that
                        ' purchase orders show.
                        Label10.Visible = False
                        txtCustNo.Visible = False
                        txtLocNo.Visible = False
                End Select
                ' Raised after the controls are updated, and only when the mode actually changed.
                RaiseEvent TransModeChanged(m_Mode)
            End If
        End Set
    End Property

    ' Membervariable to control whether the form closes
    ' when the transaction is saved
    Public Property CloseOnSave() As Boolean
        Get
            Return m_CloseOnSave
        End Get
        Set(ByVal Value As Boolean)
            m_CloseOnSave = Value
        End Set
    End Property

    'Sets the peachtree object for the form
    Sub SetPeachtreeObject(ByRef PTObject As PeachtreeInt)
        ' Must be set before SetProperties, which builds the phase list from it when the
        ' accounting package value is 5.
        m_PT = PTObject
    End Sub

    'Sets the quickbooks object
    Sub SetQuickbooksObject(ByRef QBObject As QBInterface)
        m_QB = QBObject
    End Sub

    ''' <summary>
    ''' Returns without changing anything when CheckToSave reports that the pending transaction
    ''' should not be abandoned.
    ''' </summary>
    Private Sub ExtLoad(PO As String)


        'See if any outstanding transaction should be saved before creating a new one

        If Not CheckToSave() Then
            Exit Sub
        End If
        m_bEditing = True
        m_szEditTrans = PO
        ' LoadTransaction also returns True when the transaction is not found, so the PO box
        ' becomes the default control in that case too.
        If LoadTransaction() Then
            DefaultControl = tbPO
        End If
    End Sub

    'Sets and returns the logon date
    Public Property LogonDate() As Date
        Get
            ' SetProperties copies this into both date pickers, so it must be set before
            ' SetProperties.
            Return m_LogonDate
        End Get
        Set(ByVal Value As Date)
            m_LogonDate = Value
        End Set
    End Property

    'Sets the trasaction object
    Sub SetTransObject(ByRef Obj As IPurchaseOrder)
        ' The flag makes SetProperties keep this object instead of creating a new PurchaseOrder,
        ' and makes it load the object once setup ends.
        m_bTransPassed = True
        m_objPO = Obj
    End Sub

    'Sets the internal connection to the passed value
    Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
        ' SetProperties relies on m_Conn, so this must be called first.
        m_Conn = Conn
        m_Vendor.SetConnection(m_Conn)
    End Sub

    'Sets the properties object
    Sub SetProperties(ByRef Prop As ESCProperties)
        ' Does the main one-time setup of the form: autofill editors, the Peachtree phase list,
        ' grid columns and editors, combo contents, a fresh PurchaseOrder when none was passed,
        ' default dates, column visibility per accounting package, and finally the load of a
        ' passed transaction.
        m_Properties = Prop

        m_Inven.SetProperties(Prop)

        m_objRelations.SetConnection(m_Conn, "Purchase order")

        FillCompany()

        txtItemEditor.GridObject = fgJournal
        txtItemEditor.SetConnection(m_Conn)
        txtItemEditor.SetNameValue("Inven", "Part", "ItemID")
        txtItemEditor.AutoFillFilter = "Inactive = 0"
        txtItemEditor.AutoFillFilterField = "Inactive"

        ' The dispatch autofill is created here and later bound as the Dispatch column editor.
        m_Dispatch = New ctlAutoFillText
        m_Dispatch.GridObject = fgJournal
        m_Dispatch.SetConnection(m_Conn)
        m_Dispatch.SetNameValue("Dispatch", "Dispatch", "Dispatch")

        'create the job autofill control
        m_Jobs = New ctlAutoFillText
        m_Jobs.GridObject = fgJournal
        m_Jobs.SetConnection(m_Conn)
        m_Jobs.SetNameValue("Jobs", "Name", "JobID")
        m_Jobs.AutoFillFilter = "Inactive = 0"
        m_Jobs.AutoFillFilterField = "Inactive"

        ' The job class extension list is built only for package value 5 with a Peachtree object
        ' present.
        If m_Properties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 5 Then
            If m_PT IsNot Nothing Then
                Dim aszCostCodeList(0) As String    ' array to hold cost codes
                Dim i, j As Integer
                m_JobClassExt = New ctlAutoFillCombo
                'populate the cost codes array
                Dim CostCodesExist As Boolean = False
                ' Cost codes are copied into the array before PhaseList runs, because ResultCount
                ' and ResultValueByName then refer to the phase results. If CostCodeList fails,
                ' CostCodesExist stays False and the inner loop is skipped.
                If m_PT.CostCodeList Then
                    ' Results are 1-based and the array 0-based; with 3 cost codes the array is
                    ' resized to indexes 0 to 2 and filled from results 1 to 3.
                    ReDim aszCostCodeList(m_PT.ResultCount - 1)
                    For i = 1 To m_PT.ResultCount
                        aszCostCodeList(i - 1) = m_PT.ResultValueByName(i, "Cost Code ID")
                    Next i
                    CostCodesExist = True
                End If
                'populate job class ext list
                If m_PT.PhaseList Then
                    For i = 1 To m_PT.ResultCount
                        ' Each phase is added with the same text as name and value.
                        m_JobClassExt.AddNameValue(m_PT.ResultValueByName(i, "Phase ID"), m_PT.ResultValueByName(i, "Phase ID"), False)
                        ' Only phases whose Cost Codes value is exactly "TRUE" get combined
                        ' entries; phase A with codes X and Y yields A, then "A,X" and "A,Y".
                        If CostCodesExist And m_PT.ResultValueByName(i, "Cost Codes") = "TRUE" Then
                            For j = 0 To UBound(aszCostCodeList)
                                m_JobClassExt.AddNameValue(m_PT.ResultValueByName(i, "Phase ID") & "," & aszCostCodeList(j), m_PT.ResultValueByName(i, "Phase ID") & "," & aszCostCodeList(j), False)
                            Next j
                        End If
                    Next i
                End If
            End If
        End If

        ' These hidden columns hold the IDs behind the visible name columns that LoadTransaction
        ' fills.
        fgJournal.Cols("ID").Visible = False
        fgJournal.Cols("ItemID").Visible = False
        fgJournal.Cols("DeptID").Visible = False
        fgJournal.Cols("JobID").Visible = False
        fgJournal.Cols("JobClassID").Visible = False
        fgJournal.Cols("CostTypeID").Visible = False
        fgJournal.Cols("TypeID").Visible = False
        fgJournal.Cols("InvoiceTransID").Visible = False

        ' Binds the combo editors that the grid shows when these cells are edited.
        fgJournal.Cols("Type").Editor = cbType
        fgJournal.Cols("JobClass").Editor = cbJobClass
        fgJournal.Cols("CostType").Editor = cbCostType
        fgJournal.Cols("Dept").Editor = cbDept
        fgJournal.Cols("Dispatch").Editor = m_Dispatch
        fgJournal.Rows.DefaultSize = 21
        fgJournal.Col = fgJournal.Cols("Type").Index

        ' Str puts a leading space before positive numbers, so Trim leaves each value as the plain
        ' enum number in text.
        cbCostType.Items.Add(New clsListItem("Material", Str(IJournalEntry.CostTypeEnum.eTypeMaterial).Trim()))
        cbCostType.Items.Add(New clsListItem("Equipment", Str(IJournalEntry.CostTypeEnum.eTypeEquipment).Trim()))
        cbCostType.Items.Add(New clsListItem("Labor", Str(IJournalEntry.CostTypeEnum.eTypeLabor).Trim()))
        cbCostType.Items.Add(New clsListItem("Subcontract", Str(IJournalEntry.CostTypeEnum.eTypeSubcontractor).Trim()))
        cbCostType.Items.Add(New clsListItem("Permits", Str(IJournalEntry.CostTypeEnum.eTypePermits).Trim()))
        cbCostType.Items.Add(New clsListItem("Other", Str(IJournalEntry.CostTypeEnum.eTypeOther).Trim()))

        ' Ship Via uses the properties object's connection, not m_Conn.
        cbShipVia.SetConnection(m_Properties.ConnectionObject)
        cbShipVia.FillNameValue(ctlADOFillCombo.FillTypeEnum.ShipVia, "", "", False)

        cbType.Items.Add(New clsListItem("Item", 0))
        cbType.Items.Add(New clsListItem("Account", 1))

        cbVendor.SetConnection(m_Conn)
        cbVendor.FillNameValue(ctlADOFillCombo.FillTypeEnum.Vendor, "", "", False)
        cbTerms.SetConnection(m_Conn)
        cbTerms.FillNameValue(ctlADOFillCombo.FillTypeEnum.Terms, "", "", False)
        cbBuyer.SetConnection(m_Conn)
        cbBuyer.FillNameValue(ctlADOFillCombo.FillTypeEnum.Employee, "", "", False)

        ' Leaves only the header row and hides the Received column before any transaction is
        ' loaded.
        ClearGridRows()

        ' A new PurchaseOrder is created only when SetTransObject was not called first.
        If Not m_bTransPassed Then
            m_objPO = New PurchaseOrder
            m_objPO.SetConnection(m_Conn)
            m_objPO.SetProperties(m_Properties)
        End If

        ' Both dates default to the logon date; LoadTransaction overwrites them when a transaction
        ' loads.
        dtpDate.Value = m_LogonDate
        dtpRequested.Value = m_LogonDate

        ' Package 4 hides all job class and cost type columns; 5 shows only the extension column
        ' with the Peachtree editor; 6 shows job class and cost type; any other value hides job
        ' class and the extension but leaves CostType as designed.
        If m_Properties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 4 Then

            fgJournal.Cols("JobClass").Visible = False
            fgJournal.Cols("CostType").Visible = False
            fgJournal.Cols("JobClassExt").Visible = False

        ElseIf m_Properties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 5 Then

            fgJournal.Cols("JobClass").Visible = False
            fgJournal.Cols("CostType").Visible = False
            fgJournal.Cols("JobClassExt").Visible = True
            fgJournal.Cols("JobClassExt").Editor = m_JobClassExt

        ElseIf m_Properties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 6 Then

            fgJournal.Cols("JobClass").Visible = True
            fgJournal.Cols("CostType").Visible = True
            fgJournal.Cols("JobClassExt").Visible = False

        Else

            fgJournal.Cols("JobClass").Visible = False
            fgJournal.Cols("JobClassExt").Visible = False

        End If

        ' With package value 0 the toolbar tool for saving and creating a bill is hidden.
        If m_Properties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 0 Then
            TB.Tools("Save and Create Bill").SharedProps.Visible = False
        End If

        ' The passed transaction loads last, once the grid, editors and combos are ready.
        If m_bTransPassed Then
            LoadTransaction()
        End If
    End Sub

    'Loads transaction into form
    Private Function LoadTransaction() As Boolean
        ' In edit mode the transaction is fetched by m_szEditTrans; otherwise m_objPO is used as
        ' passed in, and edit mode is inferred from whether its PO number is empty. Returns True
        ' on success or when the transaction is not found (treated as a new entry), and False
        ' after showing any other error.
        Dim bResult As Boolean
        Dim lIndex As Integer

        If m_bEditing Then
            bResult = m_objPO.EditTransaction(m_szEditTrans)

        Else
            ' The PO number box is locked when showing an object that was passed in.
            tbPO.ReadOnly = True
            If m_objPO.HeaderPO.Length = 0 Then
                m_bEditing = False
            Else
                m_bEditing = True
            End If
            bResult = True
        End If

        ' Read-only mode is applied before the fill, even when the fetch failed.
        If m_bReadOnly Then
            SetReadOnly()
        End If

        If bResult Then
            ' The mode is set first so the captions match the transaction type before the fields
            ' fill.
            TransMode = m_objPO.HeaderTransType
            cbVendor.Value = m_objPO.HeaderVendor
            ' The vendor is loaded to build the location list before the stored vendor location is
            ' selected.
            m_Vendor.Load(m_objPO.HeaderVendor)
            FillVendorLocationList(m_Vendor.Locations)
            cbVendorLoc.Value = m_objPO.HeaderVendorLoc
            txtCustNo.Text = m_objPO.HeaderCustNo
            txtLocNo.Text = m_objPO.HeaderLocNo
            txtShipName.Text = m_objPO.HeaderShipName
            txtShipAddr1.Text = m_objPO.HeaderShipAddr1
            txtShipAddr2.Text = m_objPO.HeaderShipAddr2
            txtShipAddr3.Text = m_objPO.HeaderShipAddr3
            tbPO.Text = m_objPO.HeaderPO
            dtpDate.Value = m_objPO.HeaderDate

            ' A Date compared with Nothing tests for DateTime.MinValue; an unset requested date
            ' falls back to the order date.
            If m_objPO.HeaderDateReq = Nothing Then

                dtpRequested.Value = dtpDate.Value

            Else

                dtpRequested.Value = m_objPO.HeaderDateReq

            End If

            txtMemo.Text = m_objPO.HeaderMemo
            cbBuyer.Value = m_objPO.HeaderBuyer
            cbTerms.Text = m_objPO.HeaderTerms
            cbShipVia.Text = m_objPO.HeaderShipVia
            txtConfirm.Text = m_objPO.HeaderConfirmTo
            cbBilled.Checked = m_objPO.HeaderBilled
            cbOrderPlaced.Checked = m_objPO.HeaderOrderPlaced

            ' Adding new rows is turned off while lines are inserted; Rows.Count = 1 keeps only
            ' the header row.
            fgJournal.AllowAddNew = False
            fgJournal.Rows.Count = 1

            For lIndex = 0 To m_objPO.LineCount - 1

                Dim row As C1.Win.C1FlexGrid.Row = fgJournal.AddItem("")

                ' ID holds the line's 0-based index in m_objPO, so the first data row gets 0.
                row("ID") = lIndex

                ' Account lines show account name plus description; item lines show only the item
                ' name.
                If (m_objPO.Fields(IPurchaseOrder.POFieldsEnum.eEntryType, lIndex) = IPurchaseOrder.EntryType.eAccount) Then

                    row("ItemID") = m_objPO.Fields(IPurchaseOrder.POFieldsEnum.eAccountID, lIndex)
                    row("Item") = m_objPO.Fields(IPurchaseOrder.POFieldsEnum.eNameOfAccount, lIndex) & " " & m_objPO.Fields(IPurchaseOrder.POFieldsEnum.eDescOfAccount, lIndex)
                    row("TypeID") = IPurchaseOrder.EntryType.eAccount
                    row("Type") = "Account"

                Else

                    row("ItemID") = m_objPO.Fields(IPurchaseOrder.POFieldsEnum.eItemID, lIndex)
                    row("Item") = m_objPO.Fields(IPurchaseOrder.POFieldsEnum.eNameOfItem, lIndex)
                    row("TypeID") = IPurchaseOrder.EntryType.eItem
                    row("Type") = "Item"

                End If

                row("Memo") = m_objPO.Fields(IPurchaseOrder.POFieldsEnum.eDesc, lIndex)
                row("Units") = m_objPO.Fields(IPurchaseOrder.POFieldsEnum.eQuan, lIndex)
                row("Received") = m_objPO.Fields(IPurchaseOrder.POFieldsEnum.eReceived, lIndex)
                row("Price") = m_objPO.Fields(IPurchaseOrder.POFieldsEnum.ePrice, lIndex)
                row("Amount") = m_objPO.Fields(IPurchaseOrder.POFieldsEnum.eAmount, lIndex)
                row("InvoiceTransID") = m_objPO.Fields(IPurchaseOrder.POFieldsEnum.eInvoiceTransID, lIndex)

                ' The Received column, hidden by ClearGridRows, is shown at the first line whose
                ' received value is not equal to False, and the vendor combo is then locked.
                If Not fgJournal.Cols("Received").Visible And row("Received") <> False Then

                    fgJournal.Cols("Received").Visible = True
                    cbVendor.Enabled = False

                End If

                row("JobID") = m_objPO.Fields(IPurchaseOrder.POFieldsEnum.eJobID, lIndex)
                row("Job") = m_objPO.Fields(IPurchaseOrder.POFieldsEnum.eNameOfJob, lIndex)
                row("JobClassID") = m_objPO.Fields(IPurchaseOrder.POFieldsEnum.eJobClassID, lIndex)
                row("JobClass") = m_objPO.Fields(IPurchaseOrder.POFieldsEnum.eNameOfJobClass, lIndex)
                row("DeptID") = m_objPO.Fields(IPurchaseOrder.POFieldsEnum.eDeptID, lIndex)
                row("Dept") = m_objPO.Fields(IPurchaseOrder.POFieldsEnum.eNameOfDept, lIndex) & " " & m_objPO.Fields(IPurchaseOrder.POFieldsEnum.eDescOfDept, lIndex)
                row("Dispatch") = m_objPO.Fields(IPurchaseOrder.POFieldsEnum.eDispatch, lIndex)
                row("JobClassExt") = m_objPO.Fields(IPurchaseOrder.POFieldsEnum.eJobClassExt, lIndex)

                ' Unknown cost types leave both the ID and label cells blank.
                Select Case CType(m_objPO.Fields(IPurchaseOrder.POFieldsEnum.eCostType, lIndex), IJournalEntry.CostTypeEnum)

                    Case IJournalEntry.CostTypeEnum.eTypeLabor
                        row("CostTypeID") = IJournalEntry.CostTypeEnum.eTypeLabor
                        row("CostType") = "Labor"

                    Case IJournalEntry.CostTypeEnum.eTypeMaterial
                        row("CostTypeID") = IJournalEntry.CostTypeEnum.eTypeMaterial
                        row("CostType") = "Material"

                    Case IJournalEntry.CostTypeEnum.eTypeEquipment
                        row("CostTypeID") = IJournalEntry.CostTypeEnum.eTypeEquipment
                        row("CostType") = "Equipment"

                    Case IJournalEntry.CostTypeEnum.eTypeSubcontractor
                        row("CostTypeID") = IJournalEntry.CostTypeEnum.eTypeSubcontractor
                        row("CostType") = "Subcontract"

                    Case IJournalEntry.CostTypeEnum.eTypePermits
                        row("CostTypeID") = IJournalEntry.CostTypeEnum.eTypePermits
                        row("CostType") = "Permits"

                    Case IJournalEntry.CostTypeEnum.eTypeOther
                        row("CostTypeID") = IJournalEntry.CostTypeEnum.eTypeOther
                        row("CostType") = "Other"

                    Case Else
                        row("CostTypeID") = ""
                        row("CostType") = ""

                End Select

            Next lIndex

            ' The total is formatted with two decimals and no grouping; a balance of 1234.5 shows
            ' as 1234.50 and zero as 0.00.
            fgJournal.AllowAddNew = True
            lblTotal.Text = Format(Balance(), "######0.00")
            ' The loaded vendor is kept in m_szVendor before FillVendorFields runs.
            m_szVendor = cbVendor.Value
            FillVendorFields()
            tbPO.ReadOnly = True
            Return True
        Else
            ' A not-found fetch is detected by a case-insensitive search of the error text and is
            ' treated as adding a new transaction.
            If m_objPO.ErrorDescription.ToUpper.Contains("COULD NOT BE FOUND") Then
                'The requested trans doesn't exist so assume
                'the user is doing an add
                m_bEditing = False
                Return True
            Else
                ' Any other error is shown, edit mode is cleared, and False is returned so ExtLoad
                ' leaves the focus unchanged.
                ShowMessageBox(m_objPO.ErrorDescription, MsgBoxStyle.Critical, "Error")
                m_bEditing = False
                Return False
            End If
        End If

    End Function

    'Set the current user
    Public Property CurrentUser() As String
        Get
            Return m_szUser
        End Get
        Set(ByVal Value As String)
            m_szUser = Value
        End Set
    End Property

    'Returns the last transaction saved
    Public ReadOnly Property LastSavedTransaction() As String
        Get
            Return m_szLastSavedTransaction
        End Get
    End Property

    ''' <summary>
    ''' Leaves only the header row, turns adding rows back on so the blank new row becomes row 1,
    ''' selects the Type cell there and hides the Received column until a loaded line needs it.
    ''' </summary>
    Private Sub ClearGridRows()

        fgJournal.AllowAddNew = False
        fgJournal.Rows.Count = 1
        fgJournal.AllowAddNew = True
        fgJournal.Row = 1
        fgJournal.Col = fgJournal.Cols("Type").Index
        fgJournal.Cols("Received").Visible = False

    End Sub
End Class
