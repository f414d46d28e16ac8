' Receives the open lines of a purchase order into stock, or records a return when the order is a
' vendor credit. Callers call SetConnection, then SetProperties, which fills the lists and the
' grid editors. If m_PO holds an order number when the form loads, OnLoad fills the grid through
' FillPurchaseOrder. Each row loaded from the order keeps its line index in ID. Save posts
' inventory parts through m_Inven and adds the quantity to that line's received count.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

''' <summary>
''' The rest of the receiving form: its set-up, the purchase order's open lines in the grid, and
''' Save, which takes what is received into stock and onto the order's lines.
''' </summary>
Partial Friend Class frmPurchaseOrderReceive
    Inherits ObnoFen.clsFormBase

    ''' <summary>What the next scan is: an item, or the serial number of the item just scanned.</summary>
    Friend Enum ScanModeEnum
        Item
        Serial
    End Enum

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        m_Inven = New InventoryControl
        m_NameValue = New JournalRelationalNameValue
        m_Mode = IPurchaseOrder.TransType.ePurchaseOrder
        m_PO = ""
        m_Type = New ctlAutoFillCombo
        m_Jobs = New ctlAutoFillText
        m_Dept = New ctlADOFillCombo
        m_JobClass = New ctlADOFillCombo
        m_CostType = New ctlAutoFillCombo
        m_Account = New ctlADOFillCombo
        m_ItemEditor = New ctlAutoFillText
        m_Warehouse = New ctlADOFillCombo
        m_Serial = New TextBox
    End Sub

    Public Property CloseOnSave() As Boolean
        Get
            Return m_CloseOnSave
        End Get
        Set(ByVal Value As Boolean)
            m_CloseOnSave = Value
        End Set
    End Property

    Public Property CurrentUser() As String
        Get
            Return m_szUser
        End Get
        Set(ByVal Value As String)
            m_szUser = Value
        End Set
    End Property

    Public Property TransMode() As IPurchaseOrder.TransType
        Get
            Return m_Mode
        End Get
        Set(ByVal Value As IPurchaseOrder.TransType)
            ' Only a real change acts: the caption, the quantity header and TransModeChanged.
            ' Setting the same mode does nothing.
            If Value <> m_Mode Then
                m_Mode = Value
                If m_Mode = IPurchaseOrder.TransType.eVendorCredit Then
                    Me.Text = "Enter Return Receipt"
                    fgJournal.Cols("Quantity").Caption = "Returned"
                Else
                    Me.Text = "Receive Items"
                    fgJournal.Cols("Quantity").Caption = "Quantity"
                End If
                RaiseEvent TransModeChanged(m_Mode)
            End If
        End Set
    End Property

    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
        m_Conn = Conn
    End Sub

    Public Sub SetPeachtreeObject(ByRef PTObject As Object)
        m_PT = PTObject
    End Sub

    Public Sub SetQuickbooksObject(ByRef QBObject As Object)
        m_QB = QBObject
    End Sub

    ''' <summary>SetConnection comes first: the lists and the grid editors are filled from the connection here.</summary>
    Public Sub SetProperties(ByRef Prop As ESCProperties)
        ' m_Conn is used throughout, so SetConnection must already have run.
        m_Properties = Prop
        m_Inven.SetProperties(Prop)
        m_NameValue.SetConnection(m_Conn, "Receive items")

        cbVendor.SetConnection(m_Conn)
        cbVendor.FillNameValue(ctlADOFillCombo.FillTypeEnum.Vendor, "", "", False)
        cbTerms.SetConnection(m_Conn)
        cbTerms.FillNameValue(ctlADOFillCombo.FillTypeEnum.Terms, "", "", False)
        cbRecBy.SetConnection(m_Conn)
        cbRecBy.FillNameValue(ctlADOFillCombo.FillTypeEnum.Employee, "", "", False)
        m_Warehouse.SetConnection(m_Conn)
        m_Warehouse.FillNameValue(ctlADOFillCombo.FillTypeEnum.Warehouse, "", "", False)

        ' The item and job editors are bound to the grid and look up parts and job names, keeping
        ' their IDs.
        m_ItemEditor.GridObject = fgJournal
        m_ItemEditor.SetConnection(m_Conn)
        m_ItemEditor.SetNameValue("Inven", "Part", "ItemID")
        m_Jobs.GridObject = fgJournal
        m_Jobs.SetConnection(m_Conn)
        m_Jobs.SetNameValue("Jobs", "Name", "JobID")
        ' The type values are the enum values as strings, matching the text comparison of TypeID
        ' elsewhere.
        m_Type.AddNameValue("Item", CStr(CInt(IPurchaseOrder.EntryType.eItem)), False)
        m_Type.AddNameValue("Account", CStr(CInt(IPurchaseOrder.EntryType.eAccount)), False)

        fgJournal.Cols("Type").Editor = m_Type
        fgJournal.Cols("Item").Editor = m_ItemEditor
        fgJournal.Cols("Warehouse").Editor = m_Warehouse
        fgJournal.Cols("Job").Editor = m_Jobs
        fgJournal.Cols("Dept").Editor = m_Dept
        fgJournal.Cols("JobClass").Editor = m_JobClass
        fgJournal.Cols("Serial").Editor = m_Serial

        ' Classes belong to the company's own ledger only (package 6).
        fgJournal.Cols("JobClass").Visible = (m_Properties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 6)
        fgJournal.Cols("CostType").Visible = (m_Properties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 6)
        If m_Properties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 0 Then TB.Tools("Save and Create Bill").SharedProps.Visible = False

        ' The receipt date starts at the logon date.
        dtpDate.Value = m_LogonDate
        ClearGridRows()
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
        ' With no order number, the form is a blank receipt whose lines are typed in.
        If Len(m_PO) > 0 Then FillPurchaseOrder()
    End Sub

    ''' <summary>The order m_PO: its vendor and terms, and one grid line per line still open.</summary>
    Private Sub FillPurchaseOrder()
        m_objPO = New PurchaseOrder
        m_objPO.SetConnection(m_Conn)
        m_objPO.SetProperties(m_Properties)
        ' If the order cannot be opened, the error is shown, m_PO is cleared and the grid stays
        ' empty.
        If Not m_objPO.EditTransaction(m_PO) Then
            ShowMessageBox(m_objPO.ErrorDescription, MsgBoxStyle.Critical, "Error")
            m_PO = ""
            Exit Sub
        End If
        ' The mode comes from the order, so a vendor credit switches the captions to returns
        ' before the lines are shown.
        TransMode = m_objPO.HeaderTransType
        cbVendor.Value = m_objPO.HeaderVendor
        cbTerms.Text = m_objPO.HeaderTerms
        ClearGridRows()
        fgJournal.AllowAddNew = False
        For i As Integer = 0 To m_objPO.LineCount - 1
            ' Open = ordered − received: 10 ordered and 4 received shows 6 under OnOrder. Fully
            ' received lines (0 open) are left out.
            Dim dOpen As Double = CDbl(m_objPO(IPurchaseOrder.POFieldsEnum.eQuan, i)) - CDbl(m_objPO(IPurchaseOrder.POFieldsEnum.eReceived, i))
            If dOpen = 0 Then Continue For
            Dim row As Row = fgJournal.Rows.Add()
            ' The index into the order's lines, which Save uses to add the received quantity to
            ' that line.
            row("ID") = i
            If m_objPO(IPurchaseOrder.POFieldsEnum.eEntryType, i) = IPurchaseOrder.EntryType.eAccount Then
                row("Type") = "Account"
                row("TypeID") = CInt(IPurchaseOrder.EntryType.eAccount)
                row("ItemID") = m_objPO(IPurchaseOrder.POFieldsEnum.eAccountID, i)
                row("Item") = m_objPO(IPurchaseOrder.POFieldsEnum.eNameOfAccount, i)
            Else
                row("Type") = "Item"
                row("TypeID") = CInt(IPurchaseOrder.EntryType.eItem)
                row("ItemID") = m_objPO(IPurchaseOrder.POFieldsEnum.eItemID, i)
                row("Item") = m_objPO(IPurchaseOrder.POFieldsEnum.eNameOfItem, i)
                row("ItemType") = m_objPO(IPurchaseOrder.POFieldsEnum.eItemType, i)
                row("PartType") = m_objPO(IPurchaseOrder.POFieldsEnum.ePartType, i)
                row("SalesType") = m_objPO(IPurchaseOrder.POFieldsEnum.eSalesType, i)
                ' Item lines start in the default warehouse, shown as its ID followed by its
                ' description.
                row("WarehouseID") = m_Properties.Value(ESCPropertiesBase.eProperties.propInvDefWH)
                row("Warehouse") = row("WarehouseID") & " " & m_NameValue.DescFromWarehouse(row("WarehouseID"))
            End If
            row("Memo") = m_objPO(IPurchaseOrder.POFieldsEnum.eDesc, i)
            row("OnOrder") = dOpen
            ' The quantity starts at 0, so Save passes over lines the user leaves untouched.
            row("Quantity") = 0
            row("Cost") = m_objPO(IPurchaseOrder.POFieldsEnum.ePrice, i)
            row("JobID") = m_objPO(IPurchaseOrder.POFieldsEnum.eJobID, i)
            row("Job") = m_objPO(IPurchaseOrder.POFieldsEnum.eNameOfJob, i)
            row("JobClassID") = m_objPO(IPurchaseOrder.POFieldsEnum.eJobClassID, i)
            row("JobClass") = m_objPO(IPurchaseOrder.POFieldsEnum.eNameOfJobClass, i)
            row("JobClassExt") = m_objPO(IPurchaseOrder.POFieldsEnum.eJobClassExt, i)
            row("DeptID") = m_objPO(IPurchaseOrder.POFieldsEnum.eDeptID, i)
            row("Dept") = m_objPO(IPurchaseOrder.POFieldsEnum.eNameOfDept, i)
            row("CostTypeID") = m_objPO(IPurchaseOrder.POFieldsEnum.eCostType, i)
            row("Dispatch") = m_objPO(IPurchaseOrder.POFieldsEnum.eDispatch, i)
            row("Serial") = ""
            row("Lot") = ""
            ' A single serial-part line shows the Serial and Lot columns for the whole grid.
            If row("PartType") = "Serial" Then
                fgJournal.Cols("Serial").Visible = True
                fgJournal.Cols("Lot").Visible = True
            End If
        Next
        ' New lines are allowed again. Lines the user adds have no ID, so Save posts them to stock
        ' but not to the order.
        fgJournal.AllowAddNew = True
        TB.Tools("Split").SharedProps.Visible = True
        CalculateAmountColumn()
    End Sub

    ''' <summary>Amount = quantity x cost on every line, and the total.</summary>
    Private Sub CalculateAmountColumn()
        For i As Integer = 1 To fgJournal.Rows.Count - 1
            With fgJournal.Rows(i)
                ' Rows lacking a cost or quantity are skipped, and Val reads blank text as 0. For
                ' example, cost 2.5 × quantity 4 = 10.00.
                If Not .Item("Cost") Is Nothing And Not .Item("Quantity") Is Nothing Then
                    .Item("Amount") = Math.Round(Val(CStr(.Item("Cost"))) * Val(CStr(.Item("Quantity"))), 2, MidpointRounding.AwayFromZero)
                End If
            End With
        Next
        lblTotal.Text = Format(Balance, "######0.00")
    End Sub

    ''' <summary>A new line takes the warehouse, job, class and department of the line above it.</summary>
    Private Sub DuplicateLineItemInfo()
        Dim r As Integer = fgJournal.Row
        ' Row 0 is the header, and row 1 has no line above it.
        If r < 2 Then Exit Sub
        For Each szCol As String In New String() {"WarehouseID", "Warehouse", "JobID", "Job", "JobClassID", "JobClass", "DeptID", "Dept"}
            fgJournal.Rows(r)(szCol) = fgJournal.Rows(r - 1)(szCol)
        Next
    End Sub

    ''' <summary>
    ''' Receives the lines: an inventory part goes into its warehouse (a vendor credit's comes out),
    ''' and the order's line counts what arrived. The caller holds the database transaction.
    ''' </summary>
    Private Function Save() As Boolean
        If Len(cbVendor.Value) = 0 Then
            ShowMessageBox("Please select a vendor.", MsgBoxStyle.Exclamation, "Error")
            Return False
        End If
        ' The date comes from the picker and the time from the clock, set once for all lines.
        m_Inven.TransactionDate = CDate(dtpDate.Value)
        m_Inven.TransactionTime = Format(Now, "HH:mm:ss")
        For i As Integer = 1 To fgJournal.Rows.Count - 1
            Dim row As Row = fgJournal.Rows(i)
            ' The quantity is rounded to cents. Lines with 0, or without an ItemID, are skipped.
            Dim dQty As Double = Math.Round(Val(CStr(row("Quantity"))), 2, MidpointRounding.AwayFromZero)
            If dQty = 0 Or Len(row("ItemID")) = 0 Then Continue For
            ' Only item lines of ItemType "I" whose PartType is Stock or Serial move stock. Other
            ' lines only add to the order's received count.
            If row("TypeID") = IPurchaseOrder.EntryType.eItem And row("ItemType") = "I" And (row("PartType") = "Stock" Or row("PartType") = "Serial") Then
                ' A missing warehouse stops the save at this line.
                If Len(row("WarehouseID")) = 0 Then
                    ShowMessageBox("Please enter a warehouse for " & row("Item") & ".", MsgBoxStyle.Exclamation, "Error")
                    Return False
                End If
                Dim iRet As Integer
                If m_Mode = IPurchaseOrder.TransType.ePurchaseOrder Then
                    ' The cost and purchase accounts come from the properties, and the order
                    ' number is passed as the reference.
                    iRet = m_Inven.Purchase(row("Item"), row("Memo"), row("WarehouseID"), dQty, Val(CStr(row("Cost"))), CStr(row("Serial")), CStr(row("Lot")), "P", m_PO, CStr(cbVendor.Value), m_PO, _
                                            "", m_Properties.Value(ESCPropertiesBase.eProperties.propInvCostDB), m_Properties.Value(ESCPropertiesBase.eProperties.propInvPurchCR), CStr(row("JobID")), CStr(cbRecBy.Value), "Received on " & m_PO, CStr(cbTerms.Value))
                Else
                    Dim dCost As Double = Val(CStr(row("Cost")))
                    ' For a vendor credit, Sell takes the quantity out of the warehouse at the
                    ' line's cost.
                    iRet = m_Inven.Sell(row("Item"), row("WarehouseID"), dQty, CStr(row("Serial")), "P", m_PO, dCost, CStr(row("JobID")), CStr(row("Lot")), True, "Returned on " & m_PO, "", False, "", 0, CStr(cbRecBy.Value), "", Double.MaxValue, "", "")
                End If
                ' Any nonzero return stops the save. Codes -300, -400 and -500 get their own
                ' messages, and other codes show m_Inven's ErrorDescription.
                If iRet <> 0 Then
                    Dim szReason As String = m_Inven.ErrorDescription
                    If iRet = -300 Then szReason = "A serialized part needs a serial number."
                    If iRet = -400 Then szReason = IIf(m_Mode = IPurchaseOrder.TransType.ePurchaseOrder, "A stock part has no serial number.", "That serial number is not in the warehouse.")
                    If iRet = -500 Then szReason = "Enter one line for each serial number."
                    ShowMessageBox("Could not receive " & row("Item") & ": " & szReason, MsgBoxStyle.Critical, "Error")
                    Return False
                End If
            End If
            ' Only rows loaded from the order carry an ID. For example, 4 received + 6 now = 10 on
            ' that line.
            If Not m_objPO Is Nothing And Len(row("ID")) > 0 Then
                Dim iLine As Integer = CInt(row("ID"))
                m_objPO(IPurchaseOrder.POFieldsEnum.eReceived, iLine) = CDbl(m_objPO(IPurchaseOrder.POFieldsEnum.eReceived, iLine)) + dQty
            End If
        Next
        ' TransferToJob runs only once every line has been received.
        TransferToJob()
        Return True
    End Function

    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        ToolbarCommand(e.Tool.Key)
    End Sub

    ''' <summary>A part typed in takes its details; quantity or cost work out the amount again.</summary>
    Private Sub fgJournal_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles fgJournal.AfterEdit
        Dim row As Row = fgJournal.Rows(e.Row)
        Select Case fgJournal.Cols(e.Col).Name
            Case "Item"
                ' A row loaded from the order keeps its item: the lookup is skipped, and only the
                ' amount is worked out again.
                If Len(row("ID")) > 0 Then Exit Select
                Dim objPart As New InventoryPart
                objPart.SetProperties(m_Properties)
                If objPart.LoadByPart(CStr(row("Item"))) Then
                    ' The line above is copied first, so a warehouse taken from it survives the
                    ' default below.
                    If e.Row > 1 Then DuplicateLineItemInfo()
                    row("Type") = "Item"
                    row("TypeID") = CInt(IPurchaseOrder.EntryType.eItem)
                    row("ItemID") = objPart.ItemID
                    row("Memo") = objPart.Description
                    row("ItemType") = m_NameValue.TypeFromPartID(objPart.ItemID)
                    row("PartType") = m_NameValue.PartTypeFromPartID(objPart.ItemID)
                    row("Cost") = objPart.LastPrice
                    ' The default warehouse is used only when the line has none yet.
                    If Len(row("WarehouseID")) = 0 Then
                        row("WarehouseID") = m_Properties.Value(ESCPropertiesBase.eProperties.propInvDefWH)
                        row("Warehouse") = row("WarehouseID") & " " & m_NameValue.DescFromWarehouse(row("WarehouseID"))
                    End If
                    ' The quantity defaults to 1 only when it is blank.
                    If Len(row("Quantity")) = 0 Then row("Quantity") = 1
                End If
            Case "Warehouse"
                ' The editor's value is the warehouse ID.
                row("WarehouseID") = m_Warehouse.Value
            Case "Job"
                row("JobID") = m_NameValue.IDFromJob(CStr(row("Job")))
        End Select
        ' Amounts and the total are worked out again after an edit to any column.
        CalculateAmountColumn()
    End Sub

End Class
