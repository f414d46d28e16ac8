' Keeps a purchase order on screen in step with an IPurchaseOrder object. FillTransaction copies
' the header boxes into the object, along with each grid row that has an ItemID. CheckToSave and
' Save both build on FillTransaction, and toolbar clicks are passed on to ToolbarCommand.
' ClearTransaction starts a fresh order and calls BackupJournal last, as Save does after a good
' write, and CheckToSave asks HasTransactionChanged before offering to save. Grid edits turn names
' into IDs through m_objRelations and InventoryPart, then work out each line's amount and the
' total again. m_bEditing separates a new order from a saved one, which governs the
' duplicate-number check, deleting and vendor defaults.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

''' <summary>
''' The rest of the purchase order form: creating, clearing, loading into and saving from the
''' IPurchaseOrder object, the vendor fields, and the handlers of the toolbar and the line grid.
''' </summary>
Partial Public Class frmPurchaseOrder
    Inherits clsFormBase

    ''' <summary>
    ''' Each form starts in purchase-order mode with its own vendor record, inventory control and
    ''' name-to-ID lookups. m_objPO is not created here, yet ClearTransaction and FillTransaction
    ''' use it directly, so it must be set before either runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        m_Vendor = New VendorRecord
        m_Inven = New InventoryControl
        m_objRelations = New JournalRelationalNameValue
        m_Mode = IPurchaseOrder.TransType.ePurchaseOrder
    End Sub

    Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
        ' The flag is raised before the base handler runs.
        m_bClosed = True
        MyBase.OnFormClosed(e)
    End Sub

    ''' <summary>Total of the lines' amounts, to the cent.</summary>
    Private Function Balance() As Double
        ' Row 0 is the grid's header, so the count starts at 1. Blank or non-numeric amounts are
        ' skipped.
        Dim dTotal As Double = 0
        For i As Integer = 1 To fgJournal.Rows.Count - 1
            If Not fgJournal.Rows(i)("Amount") Is Nothing AndAlso IsNumeric(fgJournal.Rows(i)("Amount")) Then
                ' Each amount is rounded to cents before it is added, with midpoints going away
                ' from zero: amounts 1.125 and 2 give 1.13 + 2 = 3.13.
                dTotal += Math.Round(CDbl(fgJournal.Rows(i)("Amount")), 2, MidpointRounding.AwayFromZero)
            End If
        Next
        Return dTotal
    End Function

    ''' <summary>Due date, discount date and discount of a bill of the form's terms.</summary>
    Private Sub CalcTerms(ByVal InvoiceDate As Date, ByVal AmountTotal As Double, ByRef dtDueDate As Date, ByRef dtDiscDate As Date, ByRef dDiscAmount As Double)
        Dim objCalc As TermsCalculate = CType(TermsCalculate.CreateByID(m_Conn, cbTerms.Value), TermsCalculate)
        ' The dates stay at the invoice date and the discount at 0 when the terms value gives no
        ' calculator or Calculate returns False.
        dtDueDate = InvoiceDate
        dtDiscDate = InvoiceDate
        dDiscAmount = 0
        If Not objCalc Is Nothing Then
            objCalc.TransactionDate = InvoiceDate
            objCalc.TransactionAmount = AmountTotal
            If objCalc.Calculate Then
                dtDueDate = objCalc.DueDate
                dtDiscDate = objCalc.DiscountDate
                dDiscAmount = objCalc.DiscountAmount
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks whether a changed order is to be saved first. False when the user cancels (or the save
    ''' fails), so the caller keeps the order on screen.
    ''' </summary>
    Public Function CheckToSave() As Boolean
        ' A read-only form, or one with no order object yet, has nothing to lose, so the caller
        ' may go on.
        If m_bReadOnly Or m_objPO Is Nothing Then Return True
        ' The screen is copied into the object first, so the change test sees what is shown now.
        FillTransaction()
        If Not m_objPO.HasTransactionChanged() Then Return True
        ' Yes returns Save's own result, so a failed save also keeps the order open. Cancel, or
        ' closing the box, falls through to False.
        Select Case ShowMessageBox("Do you wish to save the changes to this " & LCase(Me.Text) & "?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, "Save Changes?")
            Case MsgBoxResult.Yes
                Return Save()
            Case MsgBoxResult.No
                Return True
        End Select
        Return False
    End Function

    ''' <summary>A new, empty order of the current mode.</summary>
    Private Sub ClearTransaction()
        ' AddTransaction is given m_Mode, so the blank order keeps the form's mode.
        m_objPO.AddTransaction(m_Mode)
        ' Clearing m_bEditing and m_szVendor marks the order as new. Save then checks a typed
        ' number for duplicates, DeleteEntry refuses, and each vendor pick refills the vendor
        ' fields.
        m_bEditing = False
        m_szEditTrans = ""
        tbPO.Text = ""
        ' The number box opens for typing; if it is left empty, Save draws the next number from
        ' the counter.
        tbPO.ReadOnly = False
        cbVendor.Enabled = Not m_bReadOnly
        cbVendor.Text = ""
        cbVendorLoc.Items.Clear()
        cbVendorLoc.Text = ""
        ctlAddress.Clear()
        txtCustNo.Text = ""
        txtLocNo.Text = ""
        txtMemo.Text = ""
        txtConfirm.Text = ""
        cbBuyer.Text = ""
        cbTerms.Text = ""
        cbShipVia.Text = ""
        cbBilled.Checked = False
        cbOrderPlaced.Checked = False
        ' Both dates start at the logon date, not at the machine's date.
        dtpDate.Value = m_LogonDate
        dtpRequested.Value = m_LogonDate
        m_szVendor = ""
        ' The ship-to goes back to the company's own address.
        FillCompany()
        ClearGridRows()
        lblTotal.Text = Format(Balance(), "######0.00")
        ' BackupJournal runs last, once every box and the grid have been reset, just as Save calls
        ' it after a write.
        m_objPO.BackupJournal()
    End Sub

    ''' <summary>Deletes the order on screen after the user agrees.</summary>
    Private Function DeleteEntry() As Boolean
        ' Only an order that has been loaded or saved, and that has a number, can be deleted. A
        ' new order returns False at once.
        If tbPO.Text.Length = 0 Or Not m_bEditing Then Return False
        ' The default button is No, so Enter does not delete. Any answer but Yes returns False
        ' with nothing done.
        If ShowMessageBox("Are you sure you wish to delete " & LCase(Me.Text) & " " & tbPO.Text & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Delete?") <> MsgBoxResult.Yes Then Return False
        ' On failure the object's ErrorDescription is shown and False is returned; True tells the
        ' caller the order is gone.
        If Not m_objPO.Delete() Then
            ShowMessageBox(m_objPO.ErrorDescription, MsgBoxStyle.Critical, "Error")
            Return False
        End If
        Return True
    End Function

    ''' <summary>A new line takes the job, department, class and dispatch of the line above it.</summary>
    Private Sub DuplicateLineItemInfo()
        ' Works on the grid's current row rather than an event's row argument, so callers run it
        ' while the cursor sits on the new line.
        Dim r As Integer = fgJournal.Row
        ' Row 0 is the header, and row 1 has no line above it to copy.
        If r < 2 Then Exit Sub
        ' Each ID is copied together with its shown name, so the text a user sees matches the IDs
        ' that FillTransaction later reads.
        For Each szCol As String In New String() {"JobID", "Job", "DeptID", "Dept", "JobClassID", "JobClass", "Dispatch", "JobClassExt"}
            fgJournal.Rows(r)(szCol) = fgJournal.Rows(r - 1)(szCol)
        Next
    End Sub

    ''' <summary>
    ''' A new order from outside, for a job (and a location number of its customer); either may be
    ''' empty. The ship-to becomes the job's location and the first line carries the job.
    ''' </summary>
    Private Sub ExtCreate(ByVal JobID As String, ByVal LocationID As String)
        ' If the user cancels in CheckToSave, the current order is left as it is and nothing is
        ' created.
        If Not CheckToSave() Then Exit Sub
        ClearTransaction()
        If JobID.Length > 0 Then
            ' If no job row matches, the customer and location stay empty and the ship-to stays at
            ' the company, but row 1 still gets the job below.
            Dim rs As SolveTia.Recordset = OpenParams(m_Conn, "SELECT [CustNo], [Location] FROM [Jobs] WHERE [JobID] = ?", JobID)
            If Not rs.EOF Then
                txtCustNo.Text = rs.Fields("CustNo").Value
                ' A LocationID that is passed in wins over the job's own location: LocationID "3"
                ' with the job at location "1" ships to location 3.
                txtLocNo.Text = IIf(LocationID.Length > 0, LocationID, rs.Fields("Location").Value)
                FillShipToLocation()
            End If
            rs.Close()
            fgJournal.Rows(1)("JobID") = JobID
            fgJournal.Rows(1)("Job") = m_objRelations.JobFromID(JobID)
        End If
        ' Focus goes next to the vendor box, which Save requires.
        DefaultControl = cbVendor
    End Sub

    ''' <summary>Ship to the company itself.</summary>
    Private Sub FillCompany()
        ' Without a properties object, the ship-to boxes keep whatever they held.
        If m_Properties Is Nothing Then Exit Sub
        txtShipName.Text = m_Properties.Value(ESCPropertiesBase.eProperties.propCompanyName)
        txtShipAddr1.Text = m_Properties.Value(ESCPropertiesBase.eProperties.propCompanyAddr1)
        txtShipAddr2.Text = m_Properties.Value(ESCPropertiesBase.eProperties.propCompanyAddr2)
        ' City, state and zip form one line, "City, ST  Zip", with two spaces before the zip. Trim
        ' drops only the outer spaces.
        txtShipAddr3.Text = Trim(m_Properties.Value(ESCPropertiesBase.eProperties.propCompanyCity) & ", " & m_Properties.Value(ESCPropertiesBase.eProperties.propCompanyState) & "  " & m_Properties.Value(ESCPropertiesBase.eProperties.propCompanyZip))
    End Sub

    ''' <summary>Ship to the customer's location named in the customer and location boxes.</summary>
    Private Sub FillShipToLocation()
        ' Both boxes are passed as parameters. If the pair is not found, the ship-to boxes are
        ' left as they were.
        Dim rs As SolveTia.Recordset = OpenParams(m_Conn, "SELECT [LocName], [Add1], [Add2], [City], [State], [Zip] FROM [Location] WHERE [CustNo] = ? AND [LocNo] = ?", txtCustNo.Text, txtLocNo.Text)
        If Not rs.EOF Then
            txtShipName.Text = rs.Fields("LocName").Value
            txtShipAddr1.Text = rs.Fields("Add1").Value
            txtShipAddr2.Text = rs.Fields("Add2").Value
            ' Uses the same "City, ST  Zip" layout as FillCompany, but without Trim.
            txtShipAddr3.Text = rs.Fields("City").Value & ", " & rs.Fields("State").Value & "  " & rs.Fields("Zip").Value
        End If
        rs.Close()
    End Sub

    ''' <summary>The chosen vendor's address, locations and (on a new order) terms.</summary>
    Private Sub FillVendorFields()
        ' An empty vendor clears only the address block; the locations and terms stay.
        If Len(cbVendor.Value) = 0 Then
            ctlAddress.Clear()
            Exit Sub
        End If
        ' The record is reloaded, and the location list rebuilt, only when a different vendor is
        ' chosen. Picking the same vendor again costs no query and keeps the chosen location.
        If m_Vendor.Vendor <> cbVendor.Value Then
            m_Vendor.Load(cbVendor.Value)
            FillVendorLocationList(m_Vendor.Locations)
        End If
        ctlAddress.Fill(m_Vendor.FirstName, m_Vendor.Company, m_Vendor.Add1, m_Vendor.Add2, m_Vendor.City, m_Vendor.State, m_Vendor.Zip)
        ' Terms default to the vendor's only on a new order whose terms are still blank. A loaded
        ' order, or terms already entered, keep theirs.
        If Not m_bEditing And cbTerms.Text.Length = 0 Then cbTerms.Value = m_Vendor.Terms
    End Sub

    Private Sub FillVendorLocationList(ByVal Locations As VendorLocations)
        cbVendorLoc.Items.Clear()
        ' A vendor without locations leaves the list empty.
        If Locations Is Nothing Then Exit Sub
        For i As Integer = 0 To Locations.Count - 1
            ' Each entry shows the location's name and carries its ListID as value, which
            ' FillTransaction stores as HeaderVendorLoc.
            cbVendorLoc.AddNameValue(Locations(i).Name, Locations(i).ListID, False)
        Next
    End Sub

    ''' <summary>The screen into the order object: header fields and one line per filled grid row.</summary>
    Private Sub FillTransaction()
        With m_objPO
            .HeaderTransType = m_Mode
            .HeaderPO = tbPO.Text
            .HeaderVendor = CStr(cbVendor.Value)
            .HeaderVendorLoc = CStr(cbVendorLoc.Value)
            .HeaderCustNo = txtCustNo.Text
            .HeaderLocNo = txtLocNo.Text
            .HeaderShipName = txtShipName.Text
            .HeaderShipAddr1 = txtShipAddr1.Text
            .HeaderShipAddr2 = txtShipAddr2.Text
            .HeaderShipAddr3 = txtShipAddr3.Text
            .HeaderMemo = txtMemo.Text
            ' A picker without a date leaves the object's earlier date in place.
            If IsDate(dtpDate.Value) Then .HeaderDate = CDate(dtpDate.Value)
            If IsDate(dtpRequested.Value) Then .HeaderDateReq = CDate(dtpRequested.Value)
            .HeaderBuyer = CStr(cbBuyer.Value)
            ' Terms and ship-via are stored as the combo text, while vendor, location and buyer
            ' are stored as the combo values.
            .HeaderTerms = cbTerms.Text
            .HeaderShipVia = cbShipVia.Text
            .HeaderConfirmTo = txtConfirm.Text
            .HeaderBilled = cbBilled.Checked
            .HeaderOrderPlaced = cbOrderPlaced.Checked
            ' Lines are rebuilt from scratch on each call, so filling twice (CheckToSave, then
            ' Save) does not double them.
            .ClearLines()
            For i As Integer = 1 To fgJournal.Rows.Count - 1
                Dim row As Row = fgJournal.Rows(i)
                ' A row counts only if its ItemID is filled. An item that AfterEdit could not find
                ' has its ItemID cleared, so that row is dropped here.
                If Len(CellText(row, "ItemID")) = 0 Then Continue For
                ' TypeID is compared as text with the account value. Any other value, blank
                ' included, counts as an item.
                Dim eType As IPurchaseOrder.EntryType = IIf(CellText(row, "TypeID") = CStr(CInt(IPurchaseOrder.EntryType.eAccount)), IPurchaseOrder.EntryType.eAccount, IPurchaseOrder.EntryType.eItem)
                Dim szItemID As String = ""
                Dim szAccountID As String = ""
                ' One ItemID column serves both kinds of line. By type it goes to the item ID or
                ' to the account ID, and the other is left empty.
                If eType = IPurchaseOrder.EntryType.eItem Then szItemID = CellText(row, "ItemID") Else szAccountID = CellText(row, "ItemID")
                Dim eCost As IJournalEntry.CostTypeEnum = IJournalEntry.CostTypeEnum.eTypeNone
                ' A cost type that is not a number stays eTypeNone.
                If IsNumeric(CellText(row, "CostTypeID")) Then eCost = CInt(CellText(row, "CostTypeID"))
                ' Item lines pass the item's name, and account lines pass an empty name. Val turns
                ' blanks and text into 0, so an empty quantity, price or amount is saved as 0.
                .AddLine(IIf(eType = IPurchaseOrder.EntryType.eItem, CellText(row, "Item"), ""), CellText(row, "Memo"), Val(CellText(row, "Units")), Val(CellText(row, "Price")), Val(CellText(row, "Amount")), _
                         Val(CellText(row, "Received")), CellText(row, "JobID"), CellText(row, "DeptID"), CellText(row, "JobClassID"), szItemID, eCost, szAccountID, eType, _
                         CellText(row, "Dispatch"), CellText(row, "JobClassExt"), CellText(row, "InvoiceTransID"))
            Next
        End With
    End Sub

    Private Shared Function CellText(ByVal row As Row, ByVal Col As String) As String
        ' Nothing and DBNull both read as "", so callers can test Len and pass strings without
        ' checking for null.
        If row(Col) Is Nothing OrElse IsDBNull(row(Col)) Then Return ""
        Return CStr(row(Col))
    End Function

    ''' <summary>
    ''' Writes the order: a new one gets the next PO number. The order must have a vendor and at
    ''' least one line.
    ''' </summary>
    Private Function Save() As Boolean
        ' A read-only form refuses to save, with no message.
        If m_bReadOnly Then Return False
        ' The checks run in order: vendor, then lines, then number. An order that would be refused
        ' is never numbered or written.
        If Len(cbVendor.Value) = 0 Then
            ShowMessageBox("Please select a vendor.", MsgBoxStyle.Exclamation, "Error")
            cbVendor.Focus()
            Return False
        End If
        FillTransaction()
        ' LineCount is read after FillTransaction, so it counts only grid rows that have an
        ' ItemID.
        If m_objPO.LineCount = 0 Then
            ShowMessageBox("Please enter at least one line.", MsgBoxStyle.Exclamation, "Error")
            Return False
        End If
        ' An empty number takes the next one from the "PO" counter. An empty reply stops the save
        ' here with no message.
        If tbPO.Text.Length = 0 Then
            Dim objCounter As New Counters
            objCounter.SetConnection(m_Conn)
            ' tbPO keeps the counter's number even if UpdateTransaction then fails. A second try
            ' draws no new number and goes through the duplicate check instead.
            tbPO.Text = objCounter.GetNextNumber("PO", "PO", "PO")
            If tbPO.Text.Length = 0 Then Return False
            m_objPO.HeaderPO = tbPO.Text
        ElseIf Not m_bEditing AndAlso CInt(ScalarParams(m_Conn, 0, "SELECT COUNT(*) FROM [PO] WHERE [PO] = ?", tbPO.Text)) > 0 Then
            ShowMessageBox(Me.Text & " " & tbPO.Text & " already exists.", MsgBoxStyle.Exclamation, "Error")
            Return False
        End If
        If Not m_objPO.UpdateTransaction() Then
            ShowMessageBox("The following error occurred saving the " & LCase(Me.Text) & ": " & m_objPO.ErrorDescription, MsgBoxStyle.Critical, "Error")
            Return False
        End If
        ' After a good write the form switches to editing the saved order, which allows
        ' DeleteEntry and ends the duplicate check. m_szLastSavedTransaction keeps the saved
        ' order's number.
        m_objPO.BackupJournal()
        m_bEditing = True
        m_bSaved = True
        m_szLastSavedTransaction = tbPO.Text
        Return True
    End Function

    ''' <summary>Only looking: nothing can be changed, saved or deleted.</summary>
    Private Sub SetReadOnly()
        fgJournal.AllowEditing = False
        fgJournal.AllowAddNew = False
        ' The header controls are disabled, so none of them takes input.
        For Each c As Control In New Control() {cbVendor, cbVendorLoc, txtCustNo, txtLocNo, txtShipName, txtShipAddr1, txtShipAddr2, txtShipAddr3, txtMemo, cbBuyer, cbTerms, cbShipVia, txtConfirm, cbBilled, cbOrderPlaced, dtpDate, dtpRequested}
            c.Enabled = False
        Next
        ' The four tools that could change the order are disabled. CheckToSave also returns at
        ' once for a read-only form.
        For Each szTool As String In New String() {"Save", "Delete", "Save and Receive Items", "Save and Create Bill"}
            TB.Tools(szTool).SharedProps.Enabled = False
        Next
    End Sub

    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        ' Each tool's key goes straight to ToolbarCommand.
        ToolbarCommand(e.Tool.Key)
    End Sub

    Private Sub cbVendor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbVendor.SelectedIndexChanged
        ' On a new order every vendor pick refills the vendor fields. On an order being edited,
        ' the fields are refilled only when the pick differs from m_szVendor.
        If Not m_bEditing Or cbVendor.Value <> m_szVendor Then FillVendorFields()
    End Sub

    Private Sub txtLocNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtLocNo.Validating
        ' The lookup needs both the customer and the location. If either is blank, the ship-to is
        ' left alone.
        If txtCustNo.Text.Length > 0 And txtLocNo.Text.Length > 0 Then FillShipToLocation()
    End Sub

    ''' <summary>
    ''' A line edited: an item fills its ID, description, cost type and last price; an account its
    ''' ID; units or price work out the amount again.
    ''' </summary>
    Private Sub fgJournal_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles fgJournal.AfterEdit
        Dim row As Row = fgJournal.Rows(e.Row)
        ' The work done depends on the name of the edited column.
        Select Case fgJournal.Cols(e.Col).Name
            Case "Type"
                ' The shown text decides TypeID: "Account" makes an account line, and any other
                ' text makes an item line.
                row("TypeID") = IIf(CellText(row, "Type") = "Account", CInt(IPurchaseOrder.EntryType.eAccount), CInt(IPurchaseOrder.EntryType.eItem))
                ' A line whose type is set before any item takes the job details of the line
                ' above. A line that already has an item keeps its own.
                If e.Row > 1 And Len(CellText(row, "ItemID")) = 0 Then DuplicateLineItemInfo()
            Case "Item"
                ' Typing an item on a line with no type makes it an item line and copies the job
                ' details of the line above.
                If Len(CellText(row, "Type")) = 0 Then
                    row("Type") = "Item"
                    row("TypeID") = CInt(IPurchaseOrder.EntryType.eItem)
                    If e.Row > 1 Then DuplicateLineItemInfo()
                End If
                If CellText(row, "TypeID") = CStr(CInt(IPurchaseOrder.EntryType.eAccount)) Then
                    ' On an account line the text is an account name, which is turned into its ID.
                    row("ItemID") = m_objRelations.IDFromAccount(CellText(row, "Item"))
                Else
                    Dim objPart As New InventoryPart
                    objPart.SetProperties(m_Properties)
                    ' A match fills the ID, description and price. No match clears ItemID, so
                    ' FillTransaction drops the line.
                    If objPart.LoadByPart(CellText(row, "Item")) Then
                        row("ItemID") = objPart.ItemID
                        row("Memo") = objPart.Description
                        ' In purchase-order mode the price is the part's last price. In the other
                        ' mode it is divided by BuySellRatio, e.g. 12.00 / 4 = 3.00, unless the
                        ' ratio is 0.
                        If m_Mode = IPurchaseOrder.TransType.ePurchaseOrder Or objPart.BuySellRatio = 0 Then
                            row("Price") = objPart.LastPrice
                        Else
                            row("Price") = objPart.LastPrice / objPart.BuySellRatio
                        End If
                        ' Units default to 1 only when they are blank.
                        If Len(CellText(row, "Units")) = 0 Then row("Units") = 1
                    Else
                        row("ItemID") = Nothing
                    End If
                End If
            Case "Job"
                row("JobID") = m_objRelations.IDFromJob(CellText(row, "Job"))
            Case "Dept"
                row("DeptID") = m_objRelations.IDFromDept(CellText(row, "Dept"))
            Case "JobClass"
                row("JobClassID") = m_objRelations.IDFromJobClass(CellText(row, "JobClass"))
            Case "CostType"
                ' The cell takes the value of cbCostType, not the text shown in the cell.
                row("CostTypeID") = cbCostType.Value
        End Select
        ' Runs after an edit to any column: amount = price × units, to cents, with midpoints going
        ' away from zero. For example, 2.5 × 3 = 7.50, and a blank price or blank units give 0.
        row("Amount") = Math.Round(Val(CellText(row, "Price")) * Val(CellText(row, "Units")), 2, MidpointRounding.AwayFromZero)
        lblTotal.Text = Format(Balance(), "######0.00")
    End Sub

End Class
