' Handles the toolbar actions of the purchase order and vendor return form and its barcode
' features. ToolbarCommand maps each toolbar key to an action. Most actions that change data call
' Save first, and only when it returns True do they go on, then clear the form and close it with
' an OK result. ScanItems runs a loop of scan dialogs and feeds each scanned code to PartScanned,
' which either adds to the units on a matching fgJournal row or adds a new row, then refreshes the
' total label from Balance. PrintBarcodes reads the item rows of the grid and queues one label per
' unit.
Partial Public Class frmPurchaseOrder
    Inherits clsFormBase

#Region "Member Variables"

#End Region

    ''' <summary>
    ''' Keys are matched as exact strings, so a toolbar key with different text or case reaches no
    ''' branch and does nothing. A failed Save or DeleteEntry leaves the form open with its data
    ''' intact.
    ''' </summary>
    Public Sub ToolbarCommand(ByVal ToolKey As String)

        Select Case ToolKey
            Case "Help"
                ' m_Mode picks the help topic, so the same form serves both purchase orders and
                ' vendor returns.
                If m_Mode = IPurchaseOrder.TransType.ePurchaseOrder Then
                    ShowHelp("Enter Purchase Orders")
                Else
                    ShowHelp("Returning Parts to a Vendor")
                End If

            Case "Save"
                If Save() = True Then
                    Me.ClearTransaction()
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                End If

            Case "Clear"
                ClearTransaction()
                cbVendor.Focus()

            Case "Delete"
                If Me.DeleteEntry() = True Then
                    Me.ClearTransaction()

                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                End If

            ' The order is marked as placed before Save so that the saved record, and the printout
            ' built from m_objPO, show it as placed. Read-only forms skip the checkbox change but
            ' still save and print.
            Case "Print"
                If m_bReadOnly = False Then _
                       Me.cbOrderPlaced.Checked = True

                If Me.Save() = True Then
                    Dim poReport As New PurchaseOrderPrintEmail

                    poReport.SetProperties(m_Properties)
                    poReport.LogonName = m_szUser
                    poReport.PurchaseOrderObject = m_objPO
                    poReport.VendorObject = m_Vendor
                    poReport.PrintPO()

                    ' Unlike Save, printing closes the form only when m_CloseOnSave is set, so the
                    ' user can keep working on the order after printing.
                    If m_CloseOnSave = True Then
                        ClearTransaction()
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                End If

            ' Same sequence as Print, except that the report object emails the order instead of
            ' printing it.
            Case "Email"
                If m_bReadOnly = False Then _
                    Me.cbOrderPlaced.Checked = True

                If Me.Save() = True Then
                    Dim poReport As New PurchaseOrderPrintEmail

                    poReport.SetProperties(m_Properties)
                    poReport.LogonName = m_szUser
                    poReport.PurchaseOrderObject = m_objPO
                    poReport.VendorObject = m_Vendor
                    poReport.EmailPO()

                    If m_CloseOnSave = True Then
                        ClearTransaction()
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                End If

            Case "Save and Receive Items"
                ' The order must be saved before receiving so that EditTransaction can load it by
                ' the number in tbPO.
                If Me.Save() = True Then
                    Dim fReceive As New PurchaseOrderReceive
                    With fReceive
                        .SetConnection(m_Conn)
                        .SetProperties(m_Properties)
                        .SetProperties(m_Properties)
                        .CurrentUser = m_szUser
                        .LogonDate = m_LogonDate
                        ' The accounting package setting picks which link object goes along: a
                        ' value of 4 passes m_QB and 5 passes m_PT. Any other value passes
                        ' neither.
                        If m_Properties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 4 Then _
                            .SetQuickBooksObject(m_QB)
                        If m_Properties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 5 Then _
                            .SetPeachtreeObject(m_PT)


                        .EditTransaction(tbPO.Text)
                        .Dispose()
                    End With

                    Me.ClearTransaction()
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                End If

            Case "Save and Create Bill"
                ' If the order is not yet billed, answering No still creates the bill, only
                ' without ticking Billed. If it is already billed, the question defaults to No,
                ' and declining returns before anything is saved.
                If cbBilled.Checked = False Then
                    If ShowMessageBox("Do you wish to mark the purchase order as billed?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Mark as Billed?") = MsgBoxResult.Yes Then _
                        cbBilled.Checked = True
                Else
                    If ShowMessageBox("This purchase order has already been marked as 'Billed'." & vbCrLf & vbCrLf & "Are you sure you wish to create a bill?", _
                                MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Are you sure?") = MsgBoxResult.No Then _
                        Return
                End If

                ' Save the purchase order
                If Me.Save() = True Then
                    CreateBill()

                    Me.ClearTransaction()
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                End If

            Case "Print Barcodes"
                PrintBarcodes()

            Case "Scan Barcodes"
                ScanItems()

            Case "History"
                ' Passes the order number from tbPO as it stands, without saving first.
                SolveTia.ESCStaticResources.MDIComm.PurchaseOrderHistory(tbPO.Text)

            Case "Exit"
                Me.Close()
        End Select

    End Sub

    ''' <summary>
    ''' Shows scan dialogs one after another until one closes with anything but OK. m_Scanning stays
    ''' True for the whole session and is set back to False once the loop ends. New Boolean starts
    ''' as False, so at least one dialog is always shown.
    ''' </summary>
    Private Sub ScanItems()
        Dim bDone As New Boolean

        m_Scanning = True

        Do While bDone = False
            Dim f As New frmInventoryScan

            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                PartScanned(f.ScannedItem)
            Else
                bDone = True
            End If

            f.Dispose()
        Loop


        m_Scanning = False

    End Sub

    ''' <summary>
    ''' TranslateItem turns the scanned code into a part number, and an empty result means no match.
    ''' Assemblies are rejected with the same sound. Otherwise an existing row is reused where
    ''' allowed, or a new row is added.
    ''' </summary>
    Private Sub PartScanned(ByVal szPart As String)
        Dim eCostType As IJournalEntry.CostTypeEnum

        Dim oTranslate As New Inven : oTranslate.ConnectionObject = m_Properties.ConnectionObject
        szPart = oTranslate.TranslateItem(szPart)

        If szPart.Length = 0 Then
            SoundNotifications.Play(SoundNotifications.SoundEnum.ItemDoesntExist, True)
            Return
        End If

        Dim pInfo As New InventoryPart
        pInfo.SetProperties(m_Properties)
        pInfo.LoadByPart(szPart)

        If pInfo.PartType = ObnoFen.InventoryPartEnum.PartTypeEnum.Assembly Then
            SoundNotifications.Play(SoundNotifications.SoundEnum.ItemDoesntExist, True)
            Return
        End If

        Dim oRow As C1.Win.C1FlexGrid.Row

        ' Row 0 is the header. A stock part adds to the first row with the same Item. A serial
        ' part only reuses a row with zero Units, so each serial unit normally gets its own line
        ' with Units = 1.
        For Each oRow In fgJournal.Rows
            If oRow.Index > 0 Then
                If oRow("Item") = szPart And _
                    ((pInfo.PartType = ObnoFen.InventoryPartEnum.PartTypeEnum.Stock) _
                    Or (pInfo.PartType = ObnoFen.InventoryPartEnum.PartTypeEnum.Serial And oRow("Units") = 0)) Then

                    oRow("Units") += 1
                    ' Amount is rounded to cents away from zero. For example, Price 1.125 with
                    ' Units 3 gives 3.375, which becomes 3.38.
                    oRow("Amount") = System.Math.Round(oRow("Price") * oRow("Units"), 2, MidpointRounding.AwayFromZero)

                    lblTotal.Text = Format(Me.Balance, "######0.00")

                    Return
                End If
            End If
        Next

        SoundNotifications.Play(SoundNotifications.SoundEnum.AddingNewItem, True)

        oRow = fgJournal.Rows.Add
        fgJournal.Row = oRow.Index
        ' The new row is made current and scrolled into view before DuplicateLineItemInfo runs,
        ' and the item fields below are written after that call.
        fgJournal.ShowCell(oRow.Index, FlexGridFirstVisibleColumn(fgJournal))

        Me.DuplicateLineItemInfo()

        oRow("ItemID") = pInfo.ItemID
        oRow("Item") = pInfo.Part
        oRow("TypeID") = IPurchaseOrder.EntryType.eItem
        oRow("Type") = "Item"
        oRow("Memo") = pInfo.Description
        oRow("Units") = 1

        If pInfo.ItemType = ObnoFen.InventoryPartEnum.ItemTypeEnum.Inventory Then
            If m_Mode = IPurchaseOrder.TransType.ePurchaseOrder Then
                ' Price is kept to five decimals by scaling through CLng, which rounds half to
                ' even. For example, 12.3456789 becomes 1234567.89, then 1234568, then 12.34568.
                ' In return mode LastPrice is first divided by BuySellRatio, so 10 with a ratio of
                ' 4 gives 2.5. Items that are not inventory start at a price of 0.
                oRow("Price") = CLng(pInfo.LastPrice * 100000) / 100000
            Else
                oRow("Price") = CLng(pInfo.LastPrice / pInfo.BuySellRatio * 100000) / 100000
            End If
        Else
            oRow("Price") = 0
        End If

        oRow("Amount") = System.Math.Round(((oRow("Price") * oRow("Units"))), 2, MidpointRounding.AwayFromZero)

        eCostType = IJournalEntry.CostTypeEnum.eTypeNone

        ' Agreement, Discount and Other all map to Other, and Labor and Helper both map to Labor.
        ' Any sales type not listed keeps eTypeNone.
        Select Case pInfo.SalesType

            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.Agreement
                eCostType = IJournalEntry.CostTypeEnum.eTypeOther

            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.Contract
                eCostType = IJournalEntry.CostTypeEnum.eTypeSubcontractor

            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.Discount
                eCostType = IJournalEntry.CostTypeEnum.eTypeOther

            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.Equipment
                eCostType = IJournalEntry.CostTypeEnum.eTypeEquipment

            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.Labor, ObnoFen.InventoryPartEnum.SalesTypeEnum.Helper
                eCostType = IJournalEntry.CostTypeEnum.eTypeLabor

            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.Material
                eCostType = IJournalEntry.CostTypeEnum.eTypeMaterial

            Case ObnoFen.InventoryPartEnum.SalesTypeEnum.Other
                eCostType = IJournalEntry.CostTypeEnum.eTypeOther

        End Select

        ' CostTypeID holds the enum's number as text, and CostType holds its label. eTypeNone
        ' falls to Case Else and gets an empty label.
        oRow("CostTypeID") = CStr(eCostType)
        Select Case eCostType
            Case IJournalEntry.CostTypeEnum.eTypeLabor
                oRow("CostType") = "Labor"
            Case IJournalEntry.CostTypeEnum.eTypeMaterial
                oRow("CostType") = "Material"
            Case IJournalEntry.CostTypeEnum.eTypeEquipment
                oRow("CostType") = "Equipment"
            Case IJournalEntry.CostTypeEnum.eTypeSubcontractor
                oRow("CostType") = "Subcontract"
            Case IJournalEntry.CostTypeEnum.eTypePermits
                oRow("CostType") = "Permits"
            Case IJournalEntry.CostTypeEnum.eTypeOther
                oRow("CostType") = "Other"
            Case Else
                oRow("CostType") = ""
        End Select

        lblTotal.Text = Format(Me.Balance, "######0.00")

    End Sub

    ''' <summary>
    ''' Rows with no ItemID and entries that are not items are skipped. The row's Units value sets
    ''' how many labels are added, so zero or negative units add none.
    ''' </summary>
    Private Sub PrintBarcodes()
        Dim iCnt As Integer
        Dim szPart As String
        Dim szMemo As String
        Dim szAmt As String

        Dim fBarcodes As New PrintItemLabels
        fBarcodes.SetConnection(m_Conn)
        fBarcodes.SetProperties(m_Properties)

        ' Get info from the po entries

        For iCnt = 1 To (fgJournal.Rows.Count - 1)
            Dim oRow As C1.Win.C1FlexGrid.Row
            Dim eType As IPurchaseOrder.EntryType
            Dim rsInfo As SolveTia.Recordset

            oRow = fgJournal.Rows(iCnt)

            If oRow("ItemID") Is Nothing = True Then Continue For

            eType = oRow("TypeID")

            ' Only handle items
            If eType = IPurchaseOrder.EntryType.eItem Then
                Dim iQty As Integer
                Dim j As Integer

                rsInfo = New SolveTia.Recordset

                iQty = oRow("Units")

                ' Add a label for each quantity of the item
                For j = 1 To iQty
                    ' The lookup runs again and is closed for every label. ItemID is quoted with
                    ' its apostrophes doubled so that it stays a single SQL string literal.
                    rsInfo.Open("SELECT [Desc], AverageC, PriceA, PriceB, PriceC, RUnits FROM Inven WHERE ItemID = '" & Replace(oRow("ItemID").ToString(), "'", "''") & "'", _
                                m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

                    If rsInfo.EOF = False Then
                        szMemo = CStr(rsInfo.Fields("Desc").Value)
                        szPart = oRow("Item")
                        szAmt = ""

                        ' This setting picks the amount line: 1 uses average cost with up to five
                        ' decimals, and 2 to 4 use PriceA, PriceB or PriceC to two decimals, each
                        ' followed by RUnits. Any other value leaves the amount blank.
                        Select Case m_Properties.Value(ESCPropertiesBase.eProperties.propInvBarcodeAmtInt)
                            Case 1
                                szAmt = "Cost: $" & Format(rsInfo.Fields("AverageC").Value, "#####0.00###") & " " & rsInfo.Fields("RUnits").Value

                            Case 2
                                szAmt = "Price: $" & Format(rsInfo.Fields("PriceA").Value, "#####0.00") & " " & rsInfo.Fields("RUnits").Value

                            Case 3
                                szAmt = "Price: $" & Format(rsInfo.Fields("PriceB").Value, "#####0.00") & " " & rsInfo.Fields("RUnits").Value

                            Case 4
                                szAmt = "Price: $" & Format(rsInfo.Fields("PriceC").Value, "#####0.00") & " " & rsInfo.Fields("RUnits").Value

                        End Select

                        fBarcodes.AddItem(szPart, szMemo, szAmt)
                    End If
                    rsInfo.Close()
                Next
            End If
        Next

        ' Labels are printed in one batch only after every row has been queued.
        fBarcodes.PrintLabels()
        fBarcodes.Dispose()

    End Sub

End Class
