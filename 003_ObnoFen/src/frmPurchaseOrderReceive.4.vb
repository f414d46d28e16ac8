' Handles the receiving screen's toolbar commands, barcode scanning into the journal grid, barcode
' label printing, line splitting and saving a receipt against a purchase order. ToolbarCommand
' dispatches every command. Both save commands open a transaction on m_Conn, call Save and then
' UpdatePO, and commit only if both succeed; otherwise they roll back and the form is left as it
' is. Scanning loops over a scan dialog, and m_ScanMode decides whether each scan is an item
' (PartScanned) or a serial number for the row held in m_ScanRow (SerialScanned). Row 0 of
' fgJournal is the header, so grid loops start at 1, and lblTotal is refreshed from Balance after
' each change.
Imports C1.Win.C1FlexGrid
Imports System.Math
Imports ADODB

Partial Friend Class frmPurchaseOrderReceive
    Inherits clsFormBase

#Region "Scanning"

#End Region

    ''' <summary>
    ''' Fills the three ByRef outputs from the terms chosen in cbTerms. When those terms load and
    ''' Calculate succeeds, the due date, discount date and discount amount come from the
    ''' calculation for this invoice date and total. Otherwise both dates fall back to LogonDate and
    ''' the discount is zero.
    ''' </summary>
    Private Sub CalcTerms(ByVal InvoiceDate As Date, ByVal AmountTotal As Double, ByRef dtDueDate As Date, ByRef dtDiscDate As Date, ByRef dDiscAmount As Double)
        Dim objTerms As TermsCalculate = CType(TermsCalculate.CreateByID(m_Conn, cbTerms.Value), TermsCalculate)
        Dim objCalc As TermsCalculate

        If Not objTerms Is Nothing Then
            objCalc = objTerms
            objCalc.TransactionDate = InvoiceDate
            objCalc.TransactionAmount = AmountTotal

            If objCalc.Calculate Then
                dtDueDate = objCalc.DueDate
                dtDiscDate = objCalc.DiscountDate
                dDiscAmount = objCalc.DiscountAmount
            Else
                dtDueDate = LogonDate
                dtDiscDate = LogonDate
                dDiscAmount = 0
            End If

            objCalc = Nothing
        Else
            dtDueDate = LogonDate
            dtDiscDate = LogonDate
            dDiscAmount = 0
        End If
    End Sub

    ''' <summary>
    ''' Runs the command named by ToolKey, and an unrecognised key does nothing. The save paths keep
    ''' the order Save, then UpdatePO, then CommitTrans, so a failure in either step rolls back
    ''' everything written since BeginTrans.
    ''' </summary>
    Sub ToolbarCommand(ByVal ToolKey As String)
        Select Case ToolKey
            Case "Receive All"
                ' Copies OnOrder into Quantity on each line. Lines with nothing on order keep
                ' whatever quantity was typed, and the amounts are recomputed afterward.
                For i As Integer = 1 To fgJournal.Rows.Count - 1
                    With fgJournal.Rows(i)
                        If .Item("OnOrder") <> 0 Then .Item("Quantity") = .Item("OnOrder")
                    End With
                Next
                CalculateAmountColumn()
            Case "Save"
                ' The transaction starts before Save, so the receipt rows and the purchase order
                ' update succeed or fail together.
                m_Conn.BeginTrans("", -1)

                If Save() Then
                    If UpdatePO() Then
                        m_Conn.CommitTrans()

                        ' The form is cleared only after a commit, so after a rollback the user's
                        ' entries stay in the grid to be corrected.
                        ClearTransaction()

                        If m_CloseOnSave Then
                            Me.Close()
                        Else
                            cbVendor.Focus()
                        End If
                    Else
                        ' Roll back the changes
                        m_Conn.RollbackTrans()
                    End If
                Else
                    ' Roll back the changes
                    m_Conn.RollbackTrans()
                End If
            Case "Save and Create Bill"
                ' bPO stays True only when every line has a zero quantity; the first nonzero
                ' quantity ends the check.
                Dim bPO As Boolean = True

                For i As Integer = 1 To fgJournal.Rows.Count - 1
                    With fgJournal.Rows(i)
                        If .Item("Quantity") <> 0 Then
                            bPO = False
                            Exit For
                        End If
                    End With
                Next

                If bPO Then
                    ShowMessageBox("You have not specified any quantities to receive.  You may only create a bill when items are being received.  If you wish to " & _
                                    "create a bill from the entire purchase order, you may choose to 'Save and Create Bill' from the purchase order screen.", MsgBoxStyle.Exclamation, "Warning")
                Else
                    If Not m_objPO Is Nothing Then
                        ' The billed flag is set on m_objPO before Save and UpdatePO run, so it is
                        ' already in place when UpdatePO calls UpdateTransaction.
                        If Not m_objPO.HeaderBilled Then
                            If ShowMessageBox("Do you wish to mark the purchase order as billed?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Mark as Billed?") = MsgBoxResult.Yes Then
                                m_objPO.HeaderBilled = True
                            End If
                        End If
                    End If

                    m_Conn.BeginTrans("", -1)

                    If Save() Then
                        If UpdatePO() Then
                            m_Conn.CommitTrans()

                            ' Create the bill
                            CreateBill()
                            ClearTransaction()

                            If m_CloseOnSave Then
                                Me.Close()
                            Else
                                cbVendor.Focus()
                            End If
                        Else
                            ' roll back the changes
                            m_Conn.RollbackTrans()
                        End If
                    Else
                        ' Roll back the changes
                        m_Conn.RollbackTrans()
                    End If
                End If

            Case "Clear"
                ClearTransaction()
                cbVendor.Focus()
            Case "Receive From PO"
                ' A zero-length result from the search dialog leaves the current PO untouched. Any
                ' other result replaces m_PO and reloads the grid through FillPurchaseOrder.
                Dim objSearch As IPurchaseOrderSearch = New PurchaseOrderSearch

                ' Set the properties object
                objSearch.SetProperties(m_Properties)
                objSearch.TransMode = m_Mode

                Dim PurchaseOrder As String = objSearch.ShowDialog

                If PurchaseOrder.Length > 0 Then
                    m_PO = PurchaseOrder
                    FillPurchaseOrder()
                End If

                objSearch = Nothing
            Case "Split"
                SplitLine()

            Case "Print Barcodes"
                PrintBarcodes()
            Case "Scan"
                ScanItems()
            Case "Help"
                ' The help topic depends on m_Mode, which tells a purchase order receipt apart
                ' from a return receipt.
                If m_Mode = IPurchaseOrder.TransType.ePurchaseOrder Then
                    ShowHelp("Receive Inventory")
                Else
                    ShowHelp("Enter Return Receipt")
                End If
        End Select
    End Sub

#Region "Scanning"
    ''' <summary>
    ''' Shows a fresh frmInventoryScan until one closes with anything other than OK. m_Scanning is
    ''' True for the whole loop. Each scan is treated as an item unless the previous scan was a
    ''' serial part, in which case it is treated as that row's serial number.
    ''' </summary>
    Private Sub ScanItems()
        Dim scan As frmInventoryScan
        Dim scanResult As DialogResult
        Dim done As Boolean

        done = False
        m_Scanning = True

        m_ScanMode = ScanModeEnum.Item

        Do Until done
            scan = New frmInventoryScan

            If m_ScanMode = ScanModeEnum.Serial Then scan.ScanType = frmInventoryScan.eScanType.SerialNumber

            scanResult = scan.ShowDialog

            If scanResult = DialogResult.OK Then
                Select Case m_ScanMode
                    Case ScanModeEnum.Item
                        PartScanned(scan.ScannedItem)
                    Case ScanModeEnum.Serial
                        SerialScanned(scan.ScannedItem)
                End Select
            Else
                done = True
            End If

            ' Each dialog is disposed before the next one is created.
            scan.Dispose()
        Loop

        m_Scanning = False
    End Sub

    ''' <summary>
    ''' Stores the scanned text as the Serial of the row that PartScanned remembered, then returns
    ''' to item mode. For serial parts the scans therefore alternate between item and serial number.
    ''' </summary>
    Private Sub SerialScanned(ByVal szSerial As String)
        m_ScanRow.Item("Serial") = szSerial
        m_ScanMode = ScanModeEnum.Item
    End Sub

    ''' <summary>
    ''' Adds one unit of the scanned item to the grid. The text is first translated through
    ''' Inven.TranslateItem, and an empty result plays the not-found sound and stops. An existing
    ''' matching line is incremented when possible; otherwise a new line is added and filled from
    ''' the loaded part.
    ''' </summary>
    Private Sub PartScanned(ByVal szPart As String)
        Dim objInven As Inven = New Inven
        objInven.ConnectionObject = m_Properties.ConnectionObject
        szPart = objInven.TranslateItem(szPart)

        If szPart.Length = 0 Then
            SoundNotifications.Play(SoundNotifications.SoundEnum.ItemDoesntExist, True)
            Return
        End If

        ' Get the item
        Dim objPart As InventoryPart = New InventoryPart
        objPart.SetProperties(m_Properties)
        objPart.LoadByPart(szPart)

        For Each objRow As Row In fgJournal.Rows
            If objRow.Index > 0 Then
                ' A stock part matches any line with the same item. A serial part matches only
                ' such a line whose quantity is still zero, because each serial line holds one
                ' unit. For example, scanning a serial part twice sets its zero-quantity line to 1
                ' on the first scan, and on the second scan no line qualifies, so a new row is
                ' added.
                If objRow.Item("Item") = szPart And (objPart.PartType = ObnoFen.InventoryPartEnum.PartTypeEnum.Stock Or (objPart.PartType = ObnoFen.InventoryPartEnum.PartTypeEnum.Serial And objRow.Item("Quantity") = 0)) Then
                    With objRow
                        .Item("Quantity") += 1
                        ' Amount is rounded to two places away from zero; for example, a cost of
                        ' 0.0625 times 2 gives 0.125, which becomes 0.13.
                        .Item("Amount") = Math.Round(.Item("Cost") * .Item("Quantity"), 2, MidpointRounding.AwayFromZero)
                    End With
                    lblTotal.Text = Format(Balance, "######0.00")
                    If objPart.PartType = ObnoFen.InventoryPartEnum.PartTypeEnum.Serial Then
                        m_ScanMode = ScanModeEnum.Serial
                        m_ScanRow = objRow
                        fgJournal.Cols("Serial").Visible = True
                        fgJournal.Cols("Lot").Visible = True
                    End If
                    ' Returning here means only the first matching line is updated.
                    Return
                End If
            End If
        Next

        SoundNotifications.Play(SoundNotifications.SoundEnum.AddingNewItem, True)

        Dim objNewRow As Row = fgJournal.Rows.Add

        ' The new row becomes the current row and is scrolled into view before
        ' DuplicateLineItemInfo is called.
        fgJournal.Row = objNewRow.Index

        ' See if we need to duplicate the row
        fgJournal.ShowCell(objNewRow.Index, modFlexGridUtils.FlexGridFirstVisibleColumn(fgJournal))

        DuplicateLineItemInfo()

        objNewRow("ItemID") = objPart.ItemID
        objNewRow("Item") = objPart.Part
        objNewRow("TypeID") = IPurchaseOrder.EntryType.eItem
        objNewRow("Type") = "Item"


        Select Case objPart.ItemType
            Case ObnoFen.InventoryPartEnum.ItemTypeEnum.Inventory
                objNewRow("ItemType") = "I"
            Case ObnoFen.InventoryPartEnum.ItemTypeEnum.History
                objNewRow("ItemType") = "P"
            Case ObnoFen.InventoryPartEnum.ItemTypeEnum.Billing
                objNewRow("ItemType") = "B"
        End Select

        Select Case objPart.PartType
            Case ObnoFen.InventoryPartEnum.PartTypeEnum.Stock
                objNewRow("PartType") = "Stock"
            Case ObnoFen.InventoryPartEnum.PartTypeEnum.Serial
                objNewRow("PartType") = "Serial"
            Case ObnoFen.InventoryPartEnum.PartTypeEnum.Assembly
                ' Added support for assembly parts to purchase orders and receipts.
                objNewRow("PartType") = "Assembly"
            Case Else
                objNewRow("PartType") = ""
        End Select

        Select Case objPart.SalesType
            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.Material
                objNewRow("SalesType") = "M"
            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.Labor
                objNewRow("SalesType") = "L"
            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.Helper
                objNewRow("SalesType") = "H"
            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.Other
                objNewRow("SalesType") = "O"
            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.Contract
                objNewRow("SalesType") = "C"
            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.Discount
                objNewRow("SalesType") = "D"
            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.Equipment
                objNewRow("SalesType") = "E"
            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.Agreement
                objNewRow("SalesType") = "A"
            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.None
                objNewRow("SalesType") = ""
        End Select

        ' The default warehouse is applied only when the row has none yet, so a warehouse already
        ' set after DuplicateLineItemInfo is kept.
        If String.IsNullOrEmpty(objNewRow("WarehouseID")) Then
            objNewRow("WarehouseID") = m_Properties.Value(DorteRioBase.eProperties.propInvDefWH)
            objNewRow("Warehouse") = m_Properties.Value(DorteRioBase.eProperties.propInvDefWH) & " " & m_NameValue.DescFromWarehouse(m_Properties.Value(DorteRioBase.eProperties.propInvDefWH))
        End If

        objNewRow("Memo") = objPart.Description
        objNewRow("Quantity") = 1

        ' Only inventory items carry a cost, and non-inventory items get zero. In return mode
        ' LastPrice is first divided by BuySellRatio.
        If objPart.ItemType = ObnoFen.InventoryPartEnum.ItemTypeEnum.Inventory Then
            If m_Mode = IPurchaseOrder.TransType.ePurchaseOrder Then
                ' Scaling by 100000 and converting with CLng rounds the cost to five decimals; for
                ' example, 2.123456 becomes 212345.6, then 212346, then 2.12346.
                Dim lCost As Long = CLng(objPart.LastPrice * 100000)
                objNewRow("Cost") = lCost / 100000
            Else
                Dim lCost As Long = CLng((objPart.LastPrice / objPart.BuySellRatio) * 100000)
                objNewRow("Cost") = lCost / 100000
            End If
        Else
            objNewRow("Cost") = 0
        End If

        objNewRow("Amount") = Math.Round(objNewRow("Cost") * objNewRow("Quantity"), 2, MidpointRounding.AwayFromZero)
        objNewRow("Serial") = ""
        objNewRow("Lot") = ""

        ' The cost type is derived from the sales type. Labor and Helper both map to Labor, while
        ' Agreement, Discount and Other map to Other. None and any unlisted sales type stay
        ' eTypeNone, which gives a blank CostType below.
        Dim enType As IJournalEntry.CostTypeEnum

        enType = IJournalEntry.CostTypeEnum.eTypeNone

        Select Case objPart.SalesType
            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.Agreement
                enType = IJournalEntry.CostTypeEnum.eTypeOther
            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.Contract
                enType = IJournalEntry.CostTypeEnum.eTypeSubcontractor
            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.Discount
                enType = IJournalEntry.CostTypeEnum.eTypeOther
            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.Equipment
                enType = IJournalEntry.CostTypeEnum.eTypeEquipment
            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.Labor, ObnoFen.InventoryPartEnum.SalesTypeEnum.Helper
                enType = IJournalEntry.CostTypeEnum.eTypeLabor
            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.Material
                enType = IJournalEntry.CostTypeEnum.eTypeMaterial
            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.Other
                enType = IJournalEntry.CostTypeEnum.eTypeOther
        End Select

        ' CostTypeID holds the enum's numeric value as text, and CostType holds its display name.
        objNewRow("CostTypeID") = CStr(enType)

        Select Case enType
            Case IJournalEntry.CostTypeEnum.eTypeLabor
                objNewRow("CostType") = "Labor"
            Case IJournalEntry.CostTypeEnum.eTypeMaterial
                objNewRow("CostType") = "Material"
            Case IJournalEntry.CostTypeEnum.eTypeEquipment
                objNewRow("CostType") = "Equipment"
            Case IJournalEntry.CostTypeEnum.eTypeSubcontractor
                objNewRow("CostType") = "Subcontract"
            Case IJournalEntry.CostTypeEnum.eTypePermits
                objNewRow("CostType") = "Permits"
            Case IJournalEntry.CostTypeEnum.eTypeOther
                objNewRow("CostType") = "Other"
            Case Else
                objNewRow("CostType") = ""
        End Select

        objNewRow("Dispatch") = ""

        ' For a serial part, the next scan fills this row's serial number, and the Serial and Lot
        ' columns are made visible.
        If objPart.PartType = ObnoFen.InventoryPartEnum.PartTypeEnum.Serial Then
            m_ScanMode = ScanModeEnum.Serial
            m_ScanRow = objNewRow
            fgJournal.Cols("Serial").Visible = True
            fgJournal.Cols("Lot").Visible = True
        End If

        lblTotal.Text = Format(Balance, "######0.00")
    End Sub
#End Region

    ''' <summary>
    ''' Queues one label per unit on every line with an ItemID whose TypeID is eItem; for example, a
    ''' quantity of 3 gives three labels and a quantity of 0 gives none. The item's description and
    ''' figures are read again for every unit. The labels print once, after the loop.
    ''' </summary>
    Private Sub PrintBarcodes()
        Dim objLabels As New ObnoFen.PrintItemLabels
        Dim szDesc As String, szItem As String, szDesc2 As String
        Dim objRS As SolveTia.Recordset

        objLabels.SetConnection(m_Conn)
        objLabels.SetProperties(m_Properties)

        For intCount As Integer = 1 To fgJournal.Rows.Count - 1
            With fgJournal.Rows(intCount)
                If Not .Item("ItemID") Is Nothing Then
                    Select Case CType(.Item("TypeID"), IPurchaseOrder.EntryType)
                        Case IPurchaseOrder.EntryType.eItem
                            Dim j As Integer

                            objRS = New SolveTia.Recordset

                            For j = 1 To .Item("Quantity")
                                objRS.Open("SELECT [Desc], AverageC, PriceA, PriceB, PriceC, RUnits FROM Inven WHERE ItemID = '" & SQLStr(CStr(.Item("ItemID"))) & "'", m_Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)

                                If Not objRS.EOF Then
                                    szDesc = objRS.Fields("Desc").Value
                                    szItem = .Item("Item")

                                    szDesc2 = ""

                                    ' propInvBarcodeAmtInt picks the second label line: 1 gives
                                    ' average cost with five decimals, 2 to 4 give prices A to C,
                                    ' and any other value leaves it blank.
                                    Select Case m_Properties.Value(DorteRioBase.eProperties.propInvBarcodeAmtInt)
                                        Case 1
                                            szDesc2 = "Cost: $" & Format(objRS.Fields("AverageC").Value, "#####0.00###") & " " & objRS.Fields("RUnits").Value
                                        Case 2
                                            szDesc2 = "Price: $" & Format(objRS.Fields("PriceA").Value, "#####0.00") & " " & objRS.Fields("RUnits").Value
                                        Case 3
                                            szDesc2 = "Price: $" & Format(objRS.Fields("PriceB").Value, "#####0.00") & " " & objRS.Fields("RUnits").Value
                                        Case 4
                                            szDesc2 = "Price: $" & Format(objRS.Fields("PriceC").Value, "#####0.00") & " " & objRS.Fields("RUnits").Value
                                    End Select

                                    objLabels.AddItem(szItem, szDesc, szDesc2)
                                End If

                                objRS.Close()
                            Next j
                    End Select
                End If
            End With
        Next

        objLabels.PrintLabels()
        objLabels.Dispose()
    End Sub

    ''' <summary>
    ''' Splits the current purchase order line in two. Serial parts and lines without an ID are
    ''' refused. The dialog receives OnOrder and returns SplitAmount; a copy inserted below gets
    ''' SplitAmount as both OnOrder and Quantity, and the original keeps the remainder as both. For
    ''' example, OnOrder 10 split by 4 gives a new line of 4/4 and leaves the original at 6/6.
    ''' </summary>
    Private Sub SplitLine()
        Dim objSplit As New frmPurchaseOrderSplit
        Dim objRow As Row = fgJournal.Rows(fgJournal.Row)

        If objRow.Item("PartType") = "Serial" Then
            ShowMessageBox("You cannot split a serialized part.", MsgBoxStyle.Critical, "Error")
        ElseIf Len(objRow.Item("ID")) = 0 Then
            ShowMessageBox("You can only split a line belonging to a purchase order.", MsgBoxStyle.Critical, "Error")
        Else
            With objSplit
                .OnOrder = CDbl(objRow.Item("OnOrder"))

                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim objNewRow As Row = fgJournal.Rows.Insert(fgJournal.Row + 1)

                    ' Every column is copied by index, so the new line carries the same ID and
                    ' other fields as the original.
                    For col As Integer = 0 To fgJournal.Cols.Count - 1
                        objNewRow.Item(col) = objRow.Item(col)
                    Next

                    objNewRow.Item("OnOrder") = objSplit.SplitAmount
                    objNewRow.Item("Quantity") = objSplit.SplitAmount

                    objRow.Item("OnOrder") = objRow.Item("OnOrder") - objSplit.SplitAmount
                    objRow.Item("Quantity") = objRow.Item("OnOrder")
                End If
            End With

            ' Amounts are recalculated whether or not the split was confirmed.
            CalculateAmountColumn()
        End If
    End Sub

    ''' <summary>
    ''' Returns True without doing anything when no purchase order is loaded. Otherwise it saves
    ''' m_objPO inside the caller's transaction, and on failure it shows ErrorDescription and
    ''' returns False so the caller rolls back.
    ''' </summary>
    Private Function UpdatePO() As Boolean
        If m_PO.Length > 0 Then
            If Not m_objPO.UpdateTransaction() Then
                ShowMessageBox("The following error occurred updating the purchase order: " & m_objPO.ErrorDescription, MsgBoxStyle.Critical, "Error")
                Return False
            Else
                ' A header status of "C" after the update triggers the dispatch update. Each line
                ' with a dispatch sets POReceived on matching DispTech rows that are not marked
                ' complete and have a DateOff.
                If m_objPO.HeaderStatus = "C" Then
                    Dim objRS As New SolveTia.Recordset
                    Dim i As Integer

                    ' We are done with the purchase order... all items have been received

                    ' Update the dispatches
                    For i = 0 To m_objPO.LineCount - 1
                        If Len(m_objPO(IPurchaseOrder.POFieldsEnum.eDispatch, i)) > 0 Then
                            m_Conn.Execute("UPDATE DispTech SET POReceived = -1 WHERE [Dispatch] = '" & SQLStr(m_objPO(IPurchaseOrder.POFieldsEnum.eDispatch, i)) & "' and [Complete] <> 'Y' and DateOff IS NOT NULL")
                        End If
                    Next i
                End If

                Return True
            End If
        Else
            Return True
        End If
    End Function


    ''' <summary>
    ''' Resets the form for a new receipt. Serial and Lot are hidden again because only scanning a
    ''' serial part shows them. Balance is taken after the grid is cleared, so the total shows 0.00.
    ''' </summary>
    Private Sub ClearTransaction()
        fgJournal.Cols("Serial").Visible = False
        fgJournal.Cols("Lot").Visible = False

        ClearGridRows()

        cbVendor.Text = ""
        m_PO = ""
        dtpDate.Value = Now.Date
        cbRecBy.Text = ""
        cbTerms.Text = ""
        cbTerms.Text = ""
        lblTotal.Text = Format(Balance, "######0.00")
    End Sub


    ''' <summary>
    ''' Hides the Split tool. AllowAddNew is turned off while the row count is cut back to the
    ''' header, then turned on again before the cursor moves to row 1 in the Type column.
    ''' </summary>
    Private Sub ClearGridRows()
        TB.Tools("Split").SharedProps.Visible = False

        With fgJournal
            ' Clear the grid
            .AllowAddNew = False
            .Rows.Count = 1
            .AllowAddNew = True
            .Row = 1
            .Col = .Cols("Type").Index
        End With
    End Sub

    ''' <summary>
    ''' Sums each line's Amount rounded to two places, skipping rows whose Amount is Nothing. The
    ''' function's return variable starts at zero, so an empty grid gives 0. For example, 0.125 and
    ''' 1.004 add up to 0.13 + 1.00 = 1.13.
    ''' </summary>
    Private Function Balance() As Double
        For i As Integer = 1 To fgJournal.Rows.Count - 1
            If Not fgJournal.Rows(i).Item("Amount") Is Nothing Then
                Balance += Math.Round(fgJournal.Rows(i).Item("Amount"), 2, MidpointRounding.AwayFromZero)
            End If
        Next
    End Function

    ''' <summary>
    ''' Only stores the ID in m_PO; no data is loaded in this method.
    ''' </summary>
    Public Sub EditTransaction(ByVal TransID As String)
        m_PO = TransID
    End Sub

    ''' <summary>
    ''' Entering the combo sets edit mode and fills the list on first entry only. Later entries
    ''' reuse the items because the count is no longer zero, and the department and job class
    ''' handlers below work the same way.
    ''' </summary>
    Private Sub m_Account_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        m_bEditMode = True
        If m_Account.Items.Count = 0 Then
            m_Account.SetConnection(m_Conn)
            m_Account.FillNameValue(ctlADOFillCombo.FillTypeEnum.Account, "", "", False)
        End If
    End Sub

    Private Sub m_Dept_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        m_bEditMode = True
        If m_Dept.Items.Count = 0 Then
            m_Dept.SetConnection(m_Conn)
            m_Dept.FillNameValue(ctlADOFillCombo.FillTypeEnum.Dept, "", "", False)
        End If
    End Sub

    Private Sub m_JobClass_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        m_bEditMode = True
        If m_JobClass.Items.Count = 0 Then
            m_JobClass.SetConnection(m_Conn)
            m_JobClass.FillNameValue(ctlADOFillCombo.FillTypeEnum.JobClass, "", "", False)
        End If
    End Sub
End Class
