Option Strict Off
Option Explicit On

''' <summary>
''' The inventory entry form's field handlers: lists opened from their links, subcategories of the
''' category chosen, prices recalculated from the markup code and base price, money fields shown in
''' the price format, and typing helps for the description and units.
''' </summary>
Partial Public Class frmInventoryEntry

    ''' <summary>
    ''' The subcategory list holds the subcategories of the category chosen (all of them with none);
    ''' the subcategory shown stays.
    ''' </summary>
    Private Sub cbCategory_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbCategory.SelectedValueChanged
        Dim szSubCategory As String = cbSubCategory.Value
        cbSubCategory.FillNameValue(ctlADOFillCombo.FillTypeEnum.InventorySubCategory, IIf(Len(cbCategory.Value) > 0, "[Cat] = '" & SQLStr(cbCategory.Value) & "'", ""))
        cbSubCategory.Value = szSubCategory
    End Sub

    ''' <summary>
    ''' Opens the list behind a link (categories, history codes, price books) and fills its combo
    ''' again, keeping the value chosen.
    ''' </summary>
    Private Sub linkList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles linkCategory.Click, linkHistoryCode.Click, linkPriceBook.Click
        Dim eList As FormSetupLists.ListTypeEnum = FormSetupLists.ListTypeEnum.Categories
        Dim cb As ctlADOFillCombo = cbCategory
        Dim eFill As ctlADOFillCombo.FillTypeEnum = ctlADOFillCombo.FillTypeEnum.InventoryCategory
        If sender Is linkHistoryCode Then
            eList = FormSetupLists.ListTypeEnum.HistoryCodes : cb = cbHistoryCode : eFill = ctlADOFillCombo.FillTypeEnum.HistoryCode
        ElseIf sender Is linkPriceBook Then
            eList = FormSetupLists.ListTypeEnum.PriceBooks : cb = cbPriceBook : eFill = ctlADOFillCombo.FillTypeEnum.InvPriceBook
        End If
        Dim frm As New FormSetupLists
        frm.Show(m_objProperties.ConnectionObject, m_objProperties, eList)
        Dim szValue As String = cb.Value
        cb.FillNameValue(eFill)
        cb.Value = szValue
    End Sub

    ''' <summary>
    ''' Prices A to C follow the markup code chosen, the base price and the buy/sell ratio.
    ''' </summary>
    Private Sub cbMarkupCode_CommittedValue(ByVal e As EventArgs) Handles cbMarkupCode.CommittedValue
        If Not m_bInitializing Then Recalc()
    End Sub

    Private Sub PriceBasis_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbMarkupCode.Validating
        If Not m_bInitializing Then Recalc()
    End Sub

    Private Sub txtBasePrice_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtBasePrice.Leave, txtBuySellRatio.Leave
        If sender Is txtBasePrice Then txtBasePrice.Text = Money(Val(txtBasePrice.Text))
        If Not m_bInitializing Then Recalc()
    End Sub

    ''' <summary>
    ''' Costs and prices are shown in the company's price format once typed.
    ''' </summary>
    Private Sub Money_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtAverageCost.Leave, txtLastPurchase.Leave, txtPriceA.Leave, txtPriceB.Leave, txtPriceC.Leave
        Dim tb As TextBox = CType(sender, TextBox)
        tb.Text = Money(Val(tb.Text))
    End Sub

    Private Sub txtPriceA_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtPriceA.Enter
        txtPriceA.SelectAll()
    End Sub

    Private Sub txtDescription_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtDescription.KeyPress
        Properstring(sender, e, True)
    End Sub

    ''' <summary>
    ''' Units (EA, FT, BOX …) are typed in upper case.
    ''' </summary>
    Private Sub txtCostUnits_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtCostUnits.KeyPress
        e.KeyChar = Char.ToUpper(e.KeyChar)
    End Sub

    ''' <summary>A subcategory chosen without a category brings its category with it.</summary>
    Private Sub cbSubCategory_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbSubCategory.SelectedIndexChanged
        If m_bInitializing OrElse Len(cbSubCategory.Value) = 0 OrElse Len(cbCategory.Value) > 0 Then Exit Sub
        Dim szCat As Object = ScalarParams(m_objProperties.ConnectionObject, "", "SELECT [Cat] FROM [InvSCat] WHERE [SubCat] = ?", cbSubCategory.Value)
        If Len(szCat & "") > 0 Then cbCategory.Value = szCat & ""
    End Sub

    ''' <summary>A history code, income account or price book typed must be one of the list.</summary>
    Private Sub List_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbHistoryCode.Validating, cbIncomeAccount.Validating, cbPriceBook.Validating
        Dim cb As ctlADOFillCombo = sender
        If cb.Text.Trim.Length > 0 AndAlso Len(cb.Value) = 0 Then
            ShowMessageBox("'" & cb.Text & "' is not in the list.", MsgBoxStyle.Exclamation, "Inventory")
            e.Cancel = True
        End If
    End Sub

End Class
