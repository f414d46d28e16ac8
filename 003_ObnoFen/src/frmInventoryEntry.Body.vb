' Loads an InventoryPart into the form's controls and grids, and writes them back and saves them
' again. ShowPart fills the form from the item, and SavePart copies the form into the item and
' calls SaveSafe before saving the alternate parts. SetProperties must come first: it sets the
' connection, the name-value lookup and the price format, fills every list and wires the handlers,
' all of which AddNew, Modify and ShowPart depend on. Recalc and CalculateFlatRates use Inven to
' fill costs, prices A to C and the six flat-rate rows from what is on the form. The Saved
' property tells the caller whether anything was saved or deleted.
Option Strict Off
Option Explicit On

''' <summary>
''' The body of the inventory entry form: an inventory item (Inven, through InventoryPart) with its
''' warehouses and reorder levels, assembly, flat-rate breakdown, vendors and stock on hand.
''' SetProperties first, then AddNew or Modify(part), then Show or ShowDialog. The account combos
''' hold account IDs; the item stores account numbers.
''' </summary>
Partial Public Class frmInventoryEntry

    Private m_bSaved As Boolean
    Private m_dblLaborHours As Double

    ''' <summary>The flat-rate labour hours typed on the flat-rate toolbar, else the item's.</summary>
    Private Function LaborHours() As Double
        ' The toolbar text is joined with "" so an empty tool reads as "". When it is blank, the
        ' hours loaded by ShowPart are used; otherwise Val reads the text, so "2.5" gives 2.5.
        Dim s As String = CType(tbFlatRate.Tools("LaborHours"), Infragistics.Win.UltraWinToolbars.TextBoxTool).Text & ""
        Return If(s.Trim = "", m_dblLaborHours, Val(s))
    End Function

    ''' <summary>Runs once the part is on the form (the part-type and spiff handlers of frmInventoryEntry.2).</summary>
    Partial Private Sub PartShown()
    End Sub

    ''' <summary>Joins frmInventoryEntry.2's handlers that have no Handles clause to their controls.</summary>
    Partial Private Sub WireHandlers()
    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_objProperties = Prop
        m_objJournalRelationalNameValue = New JournalRelationalNameValue
        m_objJournalRelationalNameValue.SetConnection(Prop.ConnectionObject, "Inventory entry")
        ' Every cost and price box is formatted through Money with this format: five decimals when
        ' the extended-price property is on, otherwise two.
        m_szPriceFormat = If(Prop.Value(ESCPropertiesBase.eProperties.propInvExtPriceDecBool) = True, "0.00000", "0.00")
        txtNotes.SetProperties(Prop)
        ctlAltParts.SetProperties(Prop)
        ' The lists are filled before the handlers are wired, and both happen before any part is
        ' shown.
        FillLists()
        WireHandlers()
    End Sub

    Public Property LogonName() As String
        Get
            Return m_szLogonName
        End Get
        Set(ByVal Value As String)
            m_szLogonName = Value
            ' The alternate-parts control gets the same logon name.
            ctlAltParts.LogonName = Value
        End Set
    End Property

    Public Sub SetQuickBooksObject(ByRef QBObj As QBInterface)
        m_objQB = QBObj
        ctlAltParts.SetQuickBooksInterface(QBObj)
    End Sub

    Public Sub SetPeachtreeObject(ByRef PTObj As PeachtreeInt)
        m_objPT = PTObj
        ctlAltParts.SetPeachtreeInterface(PTObj)
    End Sub

    ''' <summary>True once an item was saved on the form.</summary>
    Public ReadOnly Property Saved() As Boolean
        Get
            Return m_bSaved
        End Get
    End Property

    ''' <summary>The part number of the item on the form.</summary>
    Public ReadOnly Property Part() As String
        Get
            Return If(m_objInventoryPart Is Nothing, "", m_objInventoryPart.Part)
        End Get
    End Property

    ''' <summary>A new stock item with the company's inventory accounts.</summary>
    Public Sub AddNew()
        ' The defaults are one-to-one units in EA, the "All" price book, and commission on. The
        ' cost accounts come from the company properties as account numbers, and ShowPart turns
        ' them into combo IDs.
        m_objInventoryPart = New InventoryPart
        m_objInventoryPart.SetProperties(m_objProperties)
        With m_objInventoryPart
            .ItemType = InventoryPartEnum.ItemTypeEnum.Inventory
            .PartType = InventoryPartEnum.PartTypeEnum.Stock
            .SalesType = InventoryPartEnum.SalesTypeEnum.Material
            .CostUnits = "EA"
            .ResaleUnits = "EA"
            .BuySellRatio = 1
            .PriceBook = "All"
            .CalculatesCommission = True
            .CostDebit = m_objProperties.Value(ESCPropertiesBase.eProperties.propInvCostDB) & ""
            .CostCredit = m_objProperties.Value(ESCPropertiesBase.eProperties.propInvCostCR) & ""
        End With
        ShowPart()
    End Sub

    ''' <summary>Shows an existing item; False (and a message) when it can't be loaded.</summary>
    Public Function Modify(ByVal Part As String) As Boolean
        Dim p As New InventoryPart
        p.SetProperties(m_objProperties)
        ' When the load fails, m_objInventoryPart is not replaced, so the part already on the form
        ' stays.
        If Not p.LoadByPart(Part) Then
            ShowMessageBox(p.ErrorDescription, MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End If
        m_objInventoryPart = p
        ShowPart()
        Return True
    End Function

    ''' <summary>
    ''' Also called by FillLists. Calling it again refills the markup codes from the database.
    ''' </summary>
    Public Sub LoadMarkupCodes()
        cbMarkupCode.SetConnection(m_objProperties.ConnectionObject)
        cbMarkupCode.FillNameValue(ctlADOFillCombo.FillTypeEnum.InvMarkupCode)
    End Sub

    Private Sub FillLists()
        Dim conn As SolveTia.DatabaseConnection = m_objProperties.ConnectionObject
        ' Every combo backed by the database gets the connection before it is filled.
        ' cbSpiffMethod is not in this list because it is filled by hand below.
        For Each cb As ctlADOFillCombo In New ctlADOFillCombo() {cbCategory, cbSubCategory, cbHistoryCode, cbIncomeAccount, cbInventoryAccount, cbCostAccount, cbPriceBook, cbManufacturer, cbType}
            cb.SetConnection(conn)
        Next
        cbCategory.FillNameValue(ctlADOFillCombo.FillTypeEnum.InventoryCategory)
        cbSubCategory.FillNameValue(ctlADOFillCombo.FillTypeEnum.InventorySubCategory)
        LoadMarkupCodes()
        cbHistoryCode.FillNameValue(ctlADOFillCombo.FillTypeEnum.HistoryCode)
        cbIncomeAccount.FillNameValue(ctlADOFillCombo.FillTypeEnum.Account)
        cbInventoryAccount.FillNameValue(ctlADOFillCombo.FillTypeEnum.Account)
        cbCostAccount.FillNameValue(ctlADOFillCombo.FillTypeEnum.Account)
        cbPriceBook.FillNameValue(ctlADOFillCombo.FillTypeEnum.InvPriceBook)
        cbManufacturer.FillNameValue(ctlADOFillCombo.FillTypeEnum.Manufacturers)
        cbType.FillNameValue(ctlADOFillCombo.FillTypeEnum.EquipmentType)
        cbSpiffMethod.ClearNameValue()
        ' Each spiff entry's value is the enum's integer as text. ShowPart selects it with
        ' CInt(...).ToString, and SavePart reads it back with CInt(Val(...)).
        cbSpiffMethod.AddNameValue("None", CInt(InventoryPartEnum.SpiffMethodEnum.None).ToString, False)
        cbSpiffMethod.AddNameValue("Flat Amount", CInt(InventoryPartEnum.SpiffMethodEnum.FlatAmount).ToString, False)
        cbSpiffMethod.AddNameValue("Percent of Price", CInt(InventoryPartEnum.SpiffMethodEnum.PercentOfPrice).ToString, False)
        ' The warehouse combo is the editor of fgQuanLoc's Warehouse column, so warehouses are
        ' picked from this list.
        m_cbWarehouseEditor = New ctlADOFillCombo
        m_cbWarehouseEditor.SetConnection(conn)
        m_cbWarehouseEditor.FillNameValue(ctlADOFillCombo.FillTypeEnum.Warehouse)
        fgQuanLoc.Cols("Warehouse").Editor = m_cbWarehouseEditor
    End Sub

    Private Function Money(ByVal d As Double) As String
        Return Format(d, m_szPriceFormat)
    End Function

    ''' <summary>
    ''' A blank account number gives "" without a lookup. Otherwise the item's account number is
    ''' turned into the ID the account combos hold.
    ''' </summary>
    Private Function IDOf(ByVal Account As String) As String
        If String.IsNullOrEmpty(Account) Then Return ""
        Return m_objJournalRelationalNameValue.IDFromAccount(Account)
    End Function

    ''' <summary>
    ''' The reverse of IDOf: the combo's account ID becomes the account number stored on the item,
    ''' and an empty combo gives "".
    ''' </summary>
    Private Function AccountOf(ByVal cb As ctlADOFillCombo) As String
        If String.IsNullOrEmpty(cb.Value) Then Return ""
        Return m_objJournalRelationalNameValue.AccountFromID(cb.Value)
    End Function

    Private Sub ShowPart()
        ' Kept True while the controls are filled from the part. It is cleared before the part
        ' type is selected.
        m_bInitializing = True
        With m_objInventoryPart
            tbPartNumber.Text = .Part
            txtDescription.Text = .Description
            chkInactive.Checked = .Inactive
            cbCategory.Value = .Category
            cbSubCategory.Value = .SubCategory
            txtCostUnits.Text = .CostUnits
            txtResaleUnits.Text = .ResaleUnits
            cbMarkupCode.Value = .MarkupCode
            ' Index 1 stands for True and index 0 for False. SavePart reads them back by comparing
            ' with 1.
            cbPostToEquip.SelectedIndex = If(.PostToEquipment, 1, 0)
            cbPostToHistory.SelectedIndex = If(.PostToHistory, 1, 0)
            txtLastPurchase.Text = Money(.LastPrice)
            txtAverageCost.Text = Money(.AverageCost)
            txtBasePrice.Text = Money(.BasePrice)
            txtPriceA.Text = Money(.PriceA)
            txtPriceB.Text = Money(.PriceB)
            txtPriceC.Text = Money(.PriceC)
            txtBuySellRatio.Text = .BuySellRatio.ToString
            ' The history code is stored as a part number, while the combo holds that part's ID.
            cbHistoryCode.Value = If(.HistoryCode = "", "", m_objJournalRelationalNameValue.IDFromPart(.HistoryCode))
            cbIncomeAccount.Value = IDOf(.SalesCredit)
            cbCostAccount.Value = IDOf(.CostDebit)
            cbInventoryAccount.Value = IDOf(.CostCredit)
            cbPriceBook.Value = .PriceBook
            chkCaculateCommissions.Checked = .CalculatesCommission
            cbSpiffMethod.Value = CInt(.SpiffMethod).ToString
            tbSpiffValue.Value = .SpiffValue
            cbManufacturer.Value = .Mfg
            txtModel.Text = .Model
            cbType.Value = .EquipmentType
            txtWarranty.Text = .WarrantyMonths.ToString
            txtNotes.Text = .Notes

            ' Each grid is cut back to its header row before it is refilled, so showing another
            ' part does not add to the previous part's rows.
            fgQuanLoc.Rows.Count = 1
            For Each q As InventoryQuantities.InventoryQuantity In .Quantities.GetList
                Dim r As C1.Win.C1FlexGrid.Row = fgQuanLoc.Rows.Add()
                r("Warehouse") = q.Warehouse : r("Aisle") = q.Aisle : r("Bin") = q.Bin
                r("Minimum") = q.MinimumQuantity : r("Reorder") = q.ReorderQuantity
            Next
            fgAssembly.Rows.Count = 1
            For i As Integer = 0 To .Assembly.Count - 1
                Dim r As C1.Win.C1FlexGrid.Row = fgAssembly.Rows.Add()
                r("SubPart") = .Assembly.Item(i).SubPart
                r("Description") = .Assembly.Item(i).Description
                r("Quantity") = .Assembly.Item(i).Quantity
            Next
            fgFlatRate.Rows.Count = 1
            For Each f As InventoryFlatRateBreakdown In CType(.FlatRate, InventoryFlatRateBreakdowns)
                Dim r As C1.Win.C1FlexGrid.Row = fgFlatRate.Rows.Add()
                ' The Material column shows material plus the material adder. Total is the sum of
                ' all five amounts: for example, 40 + 5 + 60 + 3 + 25 gives 133.
                r("RepairType") = f.RepairType : r("Material") = f.Material + f.MaterialAdder : r("Labor") = f.Labor
                r("Tax") = f.Tax : r("Trip") = f.Trip : r("Total") = f.Material + f.MaterialAdder + f.Labor + f.Tax + f.Trip
            Next
            ' Kept so LaborHours can fall back on it when the toolbar box is blank.
            m_dblLaborHours = .FlatRateLaborHours
        End With
        ShowStock()
        ctlAltParts.SetInventoryPart(m_objInventoryPart)
        m_bInitializing = False
        ' Serial becomes index 1, Assembly index 2, and any other type index 0, the same mapping
        ' SavePart reads back with Choose.
        Select Case m_objInventoryPart.PartType
            Case InventoryPartEnum.PartTypeEnum.Serial : cbPartType.SelectedIndex = 1
            Case InventoryPartEnum.PartTypeEnum.Assembly : cbPartType.SelectedIndex = 2
            Case Else : cbPartType.SelectedIndex = 0
        End Select
        ' Runs last, after the part type has been selected.
        PartShown()
    End Sub

    ''' <summary>Stock on hand of the item per warehouse (InvenAct).</summary>
    Private Sub ShowStock()
        fgQuantityInStock.Rows.Count = 1
        ' A part without a number, such as a new one, leaves the stock grid empty and runs no
        ' query.
        If String.IsNullOrEmpty(m_objInventoryPart.Part) Then Exit Sub
        ' Only activity rows of type 'I' are counted. On hand is the sum of Quan minus QuanOut in
        ' each warehouse, and the LEFT JOIN keeps warehouses that are missing from Warehous, with
        ' a blank description.
        Dim rs As SolveTia.Recordset = OpenParams(m_objProperties.ConnectionObject, "SELECT InvenAct.WH, Warehous.[Desc], SUM(InvenAct.Quan - InvenAct.QuanOut) AS OnHand FROM InvenAct LEFT JOIN Warehous ON Warehous.WH = InvenAct.WH WHERE InvenAct.Part = ? AND InvenAct.Type = 'I' GROUP BY InvenAct.WH, Warehous.[Desc] ORDER BY InvenAct.WH", m_objInventoryPart.Part)
        Do Until rs.EOF
            Dim r As C1.Win.C1FlexGrid.Row = fgQuantityInStock.Rows.Add()
            r("Warehouse") = rs.Fields("WH").Value & ""
            r("Description") = rs.Fields("Desc").Value & ""
            r("OnHand") = ObjectToDouble(rs.Fields("OnHand").Value)
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    ''' <summary>
    ''' An empty or DBNull cell gives "". Values are trimmed, so a cell holding only spaces counts
    ''' as empty in the row checks below.
    ''' </summary>
    Private Shared Function Cell(ByVal r As C1.Win.C1FlexGrid.Row, ByVal Col As String) As String
        If r(Col) Is Nothing OrElse IsDBNull(r(Col)) Then Return ""
        Return CStr(r(Col)).Trim
    End Function

    ''' <summary>The form into the item, then the item saved (with its lists and vendors).</summary>
    Friend Function SavePart() As Boolean
        fgQuanLoc.FinishEditing() : fgAssembly.FinishEditing() : fgFlatRate.FinishEditing()
        With m_objInventoryPart
            ' The number the item was loaded under is kept for SaveSafe. For a new item it is "".
            Dim oldPart As String = If(.IsEditMode, .Part, "")
            ' Part numbers are stored trimmed and upper-cased, so " ab-1" is saved as "AB-1".
            .Part = tbPartNumber.Text.Trim.ToUpper
            .Description = txtDescription.Text.Trim
            .Inactive = chkInactive.Checked
            ' Choose counts from 1, so index 0 gives Stock, 1 gives Serial and 2 gives Assembly.
            ' With no selection (-1), Choose returns Nothing, so the next line sets Stock.
            .PartType = Choose(cbPartType.SelectedIndex + 1, InventoryPartEnum.PartTypeEnum.Stock, InventoryPartEnum.PartTypeEnum.Serial, InventoryPartEnum.PartTypeEnum.Assembly)
            If cbPartType.SelectedIndex < 0 Then .PartType = InventoryPartEnum.PartTypeEnum.Stock
            .Category = cbCategory.Value & ""
            .SubCategory = cbSubCategory.Value & ""
            .CostUnits = txtCostUnits.Text.Trim
            .ResaleUnits = txtResaleUnits.Text.Trim
            .MarkupCode = cbMarkupCode.Value & ""
            .PostToEquipment = cbPostToEquip.SelectedIndex = 1
            .PostToHistory = cbPostToHistory.SelectedIndex = 1
            .LastPrice = Val(txtLastPurchase.Text)
            .AverageCost = Val(txtAverageCost.Text)
            .BasePrice = Val(txtBasePrice.Text)
            .PriceA = Val(txtPriceA.Text)
            .PriceB = Val(txtPriceB.Text)
            .PriceC = Val(txtPriceC.Text)
            ' A ratio that is blank or 0 is saved as 1. "12" is saved as 12.
            .BuySellRatio = If(Val(txtBuySellRatio.Text) = 0, 1, Val(txtBuySellRatio.Text))
            .HistoryCode = If(String.IsNullOrEmpty(cbHistoryCode.Value), "", m_objJournalRelationalNameValue.PartFromID(cbHistoryCode.Value))
            .SalesCredit = AccountOf(cbIncomeAccount)
            .CostDebit = AccountOf(cbCostAccount)
            .CostCredit = AccountOf(cbInventoryAccount)
            .PriceBook = cbPriceBook.Value & ""
            .CalculatesCommission = chkCaculateCommissions.Checked
            ' The combo's text value becomes the spiff enum. A blank value gives 0.
            .SpiffMethod = CType(CInt(Val(cbSpiffMethod.Value & "")), InventoryPartEnum.SpiffMethodEnum)
            .SpiffValue = tbSpiffValue.Value
            .Mfg = cbManufacturer.Value & ""
            .Model = txtModel.Text.Trim
            .EquipmentType = cbType.Value & ""
            .WarrantyMonths = Val(txtWarranty.Text)
            .Notes = txtNotes.Text
            .FlatRateLaborHours = LaborHours()

            Dim q As List(Of InventoryQuantities.InventoryQuantity) = .Quantities.GetList
            q.Clear()
            For i As Integer = 1 To fgQuanLoc.Rows.Count - 1
                Dim r As C1.Win.C1FlexGrid.Row = fgQuanLoc.Rows(i)
                ' Location rows with no warehouse are left out.
                If Cell(r, "Warehouse") = "" Then Continue For
                q.Add(New InventoryQuantities.InventoryQuantity With {.Warehouse = Cell(r, "Warehouse"), .Aisle = Cell(r, "Aisle"), .Bin = Cell(r, "Bin"), .MinimumQuantity = Val(Cell(r, "Minimum")), .ReorderQuantity = Val(Cell(r, "Reorder"))})
            Next
            .Assembly.Clear()
            For i As Integer = 1 To fgAssembly.Rows.Count - 1
                Dim r As C1.Win.C1FlexGrid.Row = fgAssembly.Rows(i)
                If Cell(r, "SubPart") = "" Then Continue For
                ' Sub-part numbers are upper-cased, and each is stored with its ID looked up from
                ' the part number. Rows with no sub-part are skipped.
                .Assembly.Add(Cell(r, "SubPart").ToUpper, Val(Cell(r, "Quantity")), Cell(r, "Description"), m_objJournalRelationalNameValue.IDFromPart(Cell(r, "SubPart")))
            Next
            Dim fr As InventoryFlatRateBreakdowns = .FlatRate
            fr.Clear()
            For i As Integer = 1 To fgFlatRate.Rows.Count - 1
                Dim r As C1.Win.C1FlexGrid.Row = fgFlatRate.Rows(i)
                ' Flat-rate rows with no repair type are left out.
                If Cell(r, "RepairType") = "" Then Continue For
                fr.Add(New InventoryFlatRateBreakdown With {.RepairType = Cell(r, "RepairType"), .Material = Val(Cell(r, "Material")), .Labor = Val(Cell(r, "Labor")), .Tax = Val(Cell(r, "Tax")), .Trip = Val(Cell(r, "Trip"))})
            Next

            ' When the save fails, the message is shown and False is returned. The alternate parts
            ' are not saved and Saved does not change, so the form stays open as the user left it.
            If Not .SaveSafe(oldPart, True) Then
                ShowMessageBox(.ErrorDescription, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If
        End With
        ' The alternate parts are saved only after the item itself is saved, and they are given
        ' the item again so they use the number it was just saved under.
        ctlAltParts.SetInventoryPart(m_objInventoryPart)
        ctlAltParts.Save()
        m_bSaved = True
        Return True
    End Function

    ''' <summary>The assembly's cost from its parts, then prices A to C from the markup code.</summary>
    Private Sub Recalc()
        Dim inv As New Inven
        inv.ConnectionObject = m_objProperties.ConnectionObject
        inv.PropertiesObject = m_objProperties
        ' Index 2 is Assembly under the mapping in ShowPart and SavePart.
        If cbPartType.SelectedIndex = 2 Then
            fgAssembly.FinishEditing()
            Dim parts As New List(Of String), quan As New List(Of Double)
            For i As Integer = 1 To fgAssembly.Rows.Count - 1
                If Cell(fgAssembly.Rows(i), "SubPart") = "" Then Continue For
                parts.Add(Cell(fgAssembly.Rows(i), "SubPart"))
                quan.Add(Val(Cell(fgAssembly.Rows(i), "Quantity")))
            Next
            ' With at least one sub-part, the cost and base price boxes show the avg and bprice
            ' values after CalcAssemblyCost. With none, the boxes keep what they held.
            If parts.Count > 0 Then
                Dim p() As String = parts.ToArray, qa() As Double = quan.ToArray
                Dim avg, bprice As Double
                inv.CalcAssemblyCost(p, qa, avg, bprice)
                txtAverageCost.Text = Money(avg)
                txtBasePrice.Text = Money(bprice)
            End If
        End If
        Dim code As String = cbMarkupCode.Value & ""
        If code <> "" Then
            ' Uses the same rule as SavePart: a ratio that is blank or 0 counts as 1.
            Dim ratio As Double = If(Val(txtBuySellRatio.Text) = 0, 1, Val(txtBuySellRatio.Text))
            ' Each price is worked out from the markup code, the price letter and the base price
            ' box, which may have just been set from the assembly above.
            txtPriceA.Text = Money(inv.CalcMarkup(code, "A", Val(txtBasePrice.Text), ratio))
            txtPriceB.Text = Money(inv.CalcMarkup(code, "B", Val(txtBasePrice.Text), ratio))
            txtPriceC.Text = Money(inv.CalcMarkup(code, "C", Val(txtBasePrice.Text), ratio))
        End If
        inv.Dispose()
    End Sub

    ''' <summary>The six flat rates of Inven.CalcFlatRatePrice from price A and the labour hours.</summary>
    Private Sub CalculateFlatRates()
        Dim inv As New Inven
        inv.ConnectionObject = m_objProperties.ConnectionObject
        inv.PropertiesObject = m_objProperties
        Dim tax As New TaxCode
        tax.SetProperties(m_objProperties)
        ' When the default tax code can't be loaded, its SalesTax is turned off before it is
        ' passed to the flat-rate calculation.
        If Not tax.Load(m_objProperties.Value(ESCPropertiesBase.eProperties.propDefTaxCode) & "") Then tax.SalesTax = False
        Dim hours As Double = LaborHours()
        ' names(tp) labels the flat rate that CalcFlatRatePrice computes for tp, from 0 to 5. The
        ' grid is rebuilt, so rows typed before are discarded.
        Dim names() As String = {"Standard", "Additional", "After Hours", "After Hrs Addl", "Agreement", "Agreement Addl"}
        fgFlatRate.Rows.Count = 1
        For tp As Short = 0 To 5
            Dim trip, labor, matl, taxAmt As Double
            ' Each flat rate is worked out from the price A box and the labour hours. The trip,
            ' labour, material and tax amounts are read back from the variables passed in.
            Dim total As Double = inv.CalcFlatRatePrice(Val(txtPriceA.Text), hours, trip, labor, matl, tp, taxAmt, tax)
            Dim r As C1.Win.C1FlexGrid.Row = fgFlatRate.Rows.Add()
            r("RepairType") = names(tp) : r("Material") = matl : r("Labor") = labor
            r("Tax") = taxAmt : r("Trip") = trip : r("Total") = total
        Next
        inv.Dispose()
    End Sub

    Private Sub DeletePart()
        ' An item that has not been saved can't be deleted, so this returns without asking.
        If Not m_objInventoryPart.IsEditMode Then Exit Sub
        If ShowMessageBox("Delete part " & m_objInventoryPart.Part & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) <> MsgBoxResult.Yes Then Exit Sub
        If Not m_objInventoryPart.DeleteByPart(m_objInventoryPart.Part) Then
            ShowMessageBox(m_objInventoryPart.ErrorDescription, MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        ' Saved also reports True after a delete.
        m_bSaved = True
        Me.Close()
    End Sub

    Private Sub tb_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tb.ToolClick
        Select Case e.Tool.Key
            Case "Save"
                ' When the save fails, the form stays open. "Save and Add New" starts a blank
                ' stock item on the same form.
                If SavePart() Then Me.Close()
            Case "Save and Add New"
                If SavePart() Then AddNew()
            Case "Delete"
                DeletePart()
            Case "Recalc"
                Recalc()
        End Select
    End Sub

    Private Sub tbQuanLoc_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tbQuanLoc.ToolClick
        Select Case e.Tool.Key
            Case "Clear"
                fgQuanLoc.Rows.Count = 1
            Case "Delete"
                ' Row 0 is the header, so only rows 1 to Count - 1 can be removed.
                If fgQuanLoc.Row > 0 AndAlso fgQuanLoc.Row < fgQuanLoc.Rows.Count Then fgQuanLoc.Rows.Remove(fgQuanLoc.Row)
        End Select
    End Sub

    Private Sub tbFlatRate_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tbFlatRate.ToolClick
        If e.Tool.Key = "Calculate Flat Rate Prices" Then CalculateFlatRates()
    End Sub

    Private Sub fgAssembly_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgAssembly.AfterEdit
        ' Only edits to the SubPart column look up a description.
        If fgAssembly.Cols(e.Col).Name <> "SubPart" Then Exit Sub
        Dim part As String = Cell(fgAssembly.Rows(e.Row), "SubPart")
        fgAssembly.Rows(e.Row)("Description") = CStr(ScalarParams(m_objProperties.ConnectionObject, "", "SELECT [Desc] FROM Inven WHERE Part = ?", part))
    End Sub

End Class
