' Edits a billing-code inventory part. The caller first passes in properties, then calls AddNew
' for a blank entry or Modify/ExtLoad with a code; both paths fill the account and spiff combos
' before use. Modify loads the part into the one InventoryPart instance the form keeps, and
' btnOK_Click writes every field back into that same instance before saving it. Account combos are
' translated between combo IDs and account numbers through a JournalRelationalNameValue created
' for each load or save. After a successful save an inventory activity is raised and the dialog
' closes with OK.
Imports SolveTia

Friend Class frmBillingCodes
    ''' <summary>
    ''' Holds the shared properties and connection; it must be set through SetProperties before
    ''' AddNew or Modify, because InitializeScreen reads its connection.
    ''' </summary>
    Private m_objProperties As ESCProperties = Nothing
    ''' <summary>
    ''' One part object used for both loading and saving, so the record filled in by FillFields is
    ''' the one btnOK_Click saves.
    ''' </summary>
    Private m_objPart As New InventoryPart

    Public Sub SetProperties(ByRef obj As ESCProperties)
        m_objProperties = obj
        m_objPart.SetProperties(obj)
    End Sub

    ''' <summary>
    ''' Prepares a blank entry with spiff method None, commissions checked and the code active.
    ''' </summary>
    Public Sub AddNew()
        InitializeScreen()

        ' default spiff method to none
        cbSpiffMethod.Value = CStr(0)
        tbSpiffValue.Value = 0

        chkCaculateCommissions.Checked = True
        ' Runs after the method is set so the spiff value box is enabled or disabled to match it.
        SetSpiffEnabled()

        chkActive.Checked = True
    End Sub

    Public Sub Modify(ByVal szCode As String)
        InitializeScreen()
        FillFields(szCode)
    End Sub

    ''' <summary>
    ''' Entry point for outside callers; it behaves exactly as Modify.
    ''' </summary>
    Public Sub ExtLoad(ByVal szBillingCode As String)


        Modify(szBillingCode)
    End Sub


    Private Sub frmBillingCodes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub

    ''' <summary>
    ''' Binds the three account combos to the shared connection and fills them with accounts, sets
    ''' the rate precision, and adds the three spiff choices whose values are the strings 0, 100 and
    ''' 200.
    ''' </summary>
    Private Sub InitializeScreen()

        ' initialize combos
        cbIncomeAccount.SetConnection(m_objProperties.ConnectionObject)
        cbIncomeAccount.FillNameValue(ctlADOFillCombo.FillTypeEnum.Account, "", "", False)

        cbCostDebitAccount.SetConnection(m_objProperties.ConnectionObject)
        cbCostDebitAccount.FillNameValue(ctlADOFillCombo.FillTypeEnum.Account, "", "", False)

        cbCostCreditAccount.SetConnection(m_objProperties.ConnectionObject)
        cbCostCreditAccount.FillNameValue(ctlADOFillCombo.FillTypeEnum.Account, "", "", False)

        ' Rate shows 2 decimals unless the extended-price-decimals property is on, in which case
        ' it shows 5.
        If m_objProperties.Value(ESCPropertiesBase.eProperties.propInvExtPriceDecBool) = False Then
            txtRate.Digits = 2
        Else
            txtRate.Digits = 5
        End If

        cbSpiffMethod.AddNameValue("None", CStr(0), False)
        cbSpiffMethod.AddNameValue("Flat Amount", CStr(100), False)
        cbSpiffMethod.AddNameValue("Percent of Price", CStr(200), False)

    End Sub

    ''' <summary>
    ''' Validates the code, copies every field into the shared part and saves it; on success it
    ''' records an activity and closes with OK, and on any failure the form stays open.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim ipInv As InventoryPart
        Dim szCode As String
        Dim bAddnew As Boolean

        szCode = txtCode.Text.Trim

        ' The code is trimmed first, so a code made only of spaces is rejected here.
        If szCode = "" Then
            ShowMessageBox("You must enter a Code", MsgBoxStyle.Critical, "Entry Error")
            txtCode.Focus()
            Exit Sub
        End If

        Dim rnvAccounts As New JournalRelationalNameValue()

        rnvAccounts.SetConnection(m_objProperties.ConnectionObject, "")

        ipInv = m_objPart
        ipInv.ProcessMode = InventoryPart.ProcessModeEnum.ProcessModePartOnly
        ipInv.Part = szCode
        ipInv.Description = txtDescription.Text.Trim
        ipInv.ItemType = InventoryPartEnum.ItemTypeEnum.Billing
        ' Inactive is stored as the inverse of the Active check box.
        ipInv.Inactive = IIf(chkActive.Checked = True, False, True)

        ' Account text containing XX is kept as typed, uppercased, rather than looked up;
        ' otherwise the combo's selected ID is turned into an account number. The debit and income
        ' combos below follow the same rule.
        If InStr(cbCostCreditAccount.Text.ToUpper, "XX") > 0 Then
            ipInv.CostCredit = cbCostCreditAccount.Text.ToUpper
        Else
            ipInv.CostCredit = rnvAccounts.AccountFromID(cbCostCreditAccount.Value)
        End If

        If InStr(cbCostDebitAccount.Text.ToUpper, "XX") > 0 Then
            ipInv.CostDebit = cbCostDebitAccount.Text.ToUpper
        Else
            ipInv.CostDebit = rnvAccounts.AccountFromID(cbCostDebitAccount.Value)
        End If

        If InStr(cbIncomeAccount.Text.ToUpper, "XX") > 0 Then
            ipInv.SalesCredit = cbIncomeAccount.Text.ToUpper
        Else
            ipInv.SalesCredit = rnvAccounts.AccountFromID(cbIncomeAccount.Value)
        End If

        ' Sales type comes from the first letter of the type text, e.g. Mat Markup gives M and so
        ' Material; text starting with any other letter leaves SalesType unchanged.
        Select Case Mid(cbBType.Text, 1, 1)
            Case "A"
                ipInv.SalesType = InventoryPartEnum.SalesTypeEnum.Agreement
            Case "C"
                ipInv.SalesType = InventoryPartEnum.SalesTypeEnum.Contract
            Case "D"
                ipInv.SalesType = InventoryPartEnum.SalesTypeEnum.Discount
            Case "E"
                ipInv.SalesType = InventoryPartEnum.SalesTypeEnum.Equipment
            Case "H"
                ipInv.SalesType = InventoryPartEnum.SalesTypeEnum.Helper
            Case "L"
                ipInv.SalesType = InventoryPartEnum.SalesTypeEnum.Labor
            Case "M"
                ipInv.SalesType = InventoryPartEnum.SalesTypeEnum.Material
            Case "O"
                ipInv.SalesType = InventoryPartEnum.SalesTypeEnum.Other
        End Select
        ipInv.BillingRate = txtRate.Value
        ipInv.PostToHistory = chkPostToHistory.Checked
        ipInv.Taxable = IIf(chkNonTaxable.Checked = True, False, True)
        ipInv.BaseCost = txtBCost.Value
        ipInv.OverheadPercent = txtOverhead.Value
        ipInv.BasePrice = txtBPrice.Value
        ' The markup flag is set when the type text ends in Markup, so Mat Markup saves as
        ' Material with IsMarkupCode True.
        If Microsoft.VisualBasic.Right(cbBType.Text, 6) = "Markup" Then
            ipInv.IsMarkupCode = True
        Else
            ipInv.IsMarkupCode = False
        End If

        ' Val turns the combo's string value, such as 100, into a number; an empty value gives 0.
        ipInv.SpiffMethod = Microsoft.VisualBasic.Val(cbSpiffMethod.Value)
        ipInv.SpiffValue = tbSpiffValue.Value
        ipInv.CalculatesCommission = chkCaculateCommissions.Checked

        ' Read before Save, so it reflects the part's state prior to this save; it chooses between
        ' the updated and added activity IDs below.
        bAddnew = ipInv.IsEditMode

        ' On failure the part's error text is shown, the lookup object is disposed, and the dialog
        ' stays open.
        If ipInv.Save = False Then
            ShowMessageBox(ipInv.ErrorDescription, MsgBoxStyle.Critical, "Error")
            rnvAccounts.Dispose()
            Exit Sub
        End If

        'activity entry for insert/update
        Dim RV As New SolveTia.Models.ReportViewActivityModel
        ' Declared as Object, so Fields is reached by late binding.
        Dim RVF As Object = New SolveTia.Models.ReportViewActivityFieldsModel

        If bAddnew = False Then
            RV.ActivityID = SolveTia.Models.ReportViewActivityModel.ActivityIDEnum.InventoryUpdated
        Else
            RV.ActivityID = SolveTia.Models.ReportViewActivityModel.ActivityIDEnum.InventoryAdded
        End If
        ' The activity carries one field, the saved part's item ID.
        Dim FieldItem As New SolveTia.Models.ReportViewActivityFieldModel
        FieldItem.Value = ipInv.ItemID
        FieldItem.ParamType = SolveTia.Models.ReportViewActivityFieldModel.ParamEnum.intItemID
        RVF.Fields.Add(FieldItem)
        RV.LaunchValues.Add(RVF)
        SolveTia.EventRouting.Events.Handler.RaiseActivity(RV)

        ipInv = Nothing

        rnvAccounts.Dispose()

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Loads the part by code into the shared instance and fills the controls; a blank code or a
    ''' failed load leaves the controls as InitializeScreen left them.
    ''' </summary>
    Private Sub FillFields(ByVal szCode As String)
        Dim ipInv As InventoryPart
        Dim rnvAccounts As JournalRelationalNameValue

        ' Returns before the lookup object exists, so the cleanup at ExitSub is not reached for
        ' blank codes.
        If Len(RTrim(szCode)) = 0 Then
            Exit Sub
        End If

        rnvAccounts = New JournalRelationalNameValue()

        rnvAccounts.SetConnection(m_objProperties.ConnectionObject, "")

        ipInv = m_objPart
        ipInv.ProcessMode = InventoryPart.ProcessModeEnum.ProcessModePartOnly

        If ipInv.LoadByPart(szCode) = False Then
            ' Jumps to the cleanup so the lookup object is still disposed.
            GoTo ExitSub
        End If

        txtCode.Text = ipInv.Part
        txtDescription.Text = ipInv.Description

        ' Reverse of the save mapping: the markup flag picks the Markup text for Material,
        ' Equipment, Contract and Other, so the text's first letter and suffix give the same sales
        ' type and flag when saved again.
        Select Case ipInv.SalesType
            Case InventoryPartEnum.SalesTypeEnum.Labor
                cbBType.Text = "Labor"

            Case InventoryPartEnum.SalesTypeEnum.Material
                If ipInv.IsMarkupCode = False Then
                    cbBType.Text = "Material"
                Else
                    cbBType.Text = "Mat Markup"
                End If
            Case InventoryPartEnum.SalesTypeEnum.Equipment
                If ipInv.IsMarkupCode = False Then
                    cbBType.Text = "Equipment"
                Else
                    cbBType.Text = "Equip Markup"
                End If
            Case InventoryPartEnum.SalesTypeEnum.Contract
                If ipInv.IsMarkupCode = False Then
                    cbBType.Text = "Contract"
                Else
                    cbBType.Text = "Contr Markup"
                End If
            Case InventoryPartEnum.SalesTypeEnum.Discount
                cbBType.Text = "Discount"
            Case InventoryPartEnum.SalesTypeEnum.Helper
                cbBType.Text = "Helper"
            Case InventoryPartEnum.SalesTypeEnum.Other
                If ipInv.IsMarkupCode = False Then
                    cbBType.Text = "Other"
                Else
                    cbBType.Text = "Other Markup"
                End If
            Case InventoryPartEnum.SalesTypeEnum.Agreement
                cbBType.Text = "Agreement"
        End Select
        ' Mirrors the save rule: an XX account is shown as text, and any other account is
        ' converted back to the combo's ID.
        If InStr(ipInv.CostCredit, "XX") > 0 Then
            cbCostCreditAccount.Text = ipInv.CostCredit
        Else
            cbCostCreditAccount.Value = rnvAccounts.IDFromAccount(ipInv.CostCredit)
        End If

        If InStr(ipInv.CostDebit, "XX") > 0 Then
            cbCostDebitAccount.Text = ipInv.CostDebit
        Else
            cbCostDebitAccount.Value = rnvAccounts.IDFromAccount(ipInv.CostDebit)
        End If

        If InStr(ipInv.SalesCredit, "XX") > 0 Then
            cbIncomeAccount.Text = ipInv.SalesCredit
        Else
            cbIncomeAccount.Value = rnvAccounts.IDFromAccount(ipInv.SalesCredit)
        End If

        chkPostToHistory.Checked = ipInv.PostToHistory
        ' The Non-taxable box is the inverse of Taxable, matching how btnOK_Click saves it.
        chkNonTaxable.Checked = IIf(ipInv.Taxable = True, False, True)
        txtRate.Value = ipInv.BillingRate
        txtBCost.Value = ipInv.BaseCost
        txtOverhead.Value = ipInv.OverheadPercent
        txtBPrice.Value = ipInv.BasePrice
        chkActive.Checked = IIf(ipInv.Inactive = True, False, True)

        'Spiffs
        cbSpiffMethod.Value = ipInv.SpiffMethod
        tbSpiffValue.Value = ipInv.SpiffValue
        ' Called after the method is loaded so the spiff value box matches it.
        SetSpiffEnabled()

        chkCaculateCommissions.Checked = ipInv.CalculatesCommission

ExitSub:
        ipInv = Nothing
        rnvAccounts.Dispose()
        rnvAccounts = Nothing
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp((Me.Text))
    End Sub

    ''' <summary>
    ''' Labor and Helper codes show the labor note and lock the cost credit account, which
    ''' cbCostDebitAccount_TextChanged then keeps equal to the debit account.
    ''' </summary>
    Private Sub cbBType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbBType.SelectedIndexChanged
        Select Case cbBType.Text.Trim.ToUpper
            Case "LABOR", "HELPER"
                lblLaborNote.Visible = True
                cbCostCreditAccount.Enabled = False
            Case Else
                lblLaborNote.Visible = False
                cbCostCreditAccount.Enabled = True
        End Select
    End Sub

    Private Sub cbCostDebitAccount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbCostDebitAccount.TextChanged

        If cbBType.Text.Trim.ToUpper = "LABOR" Or cbBType.Text.Trim.ToUpper = "HELPER" Then

            ' Copies the selected ID when there is one, otherwise the typed text, such as an XX
            ' account.
            If Len(cbCostDebitAccount.Value) > 0 Then
                cbCostCreditAccount.Value = cbCostDebitAccount.Value
            Else

                cbCostCreditAccount.Text = cbCostDebitAccount.Text
            End If
        End If
    End Sub

    Private Sub txtDescription_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDescription.KeyPress
        Properstring(sender, e, True)
    End Sub

    ''' <summary>
    ''' Price is cost plus the overhead percent of cost, e.g. cost 50 and overhead 10 give 50 + 50 *
    ''' 10 / 100 = 55; Val reads non-numeric text as 0, and any exception sets the price to 0.
    ''' </summary>
    Private Sub CalcCost()

        Try
            txtBPrice.Value = CDbl(Val(txtBCost.Text) + (CDbl(Val(txtBCost.Text)) * (Val(txtOverhead.Text) / 100)))

        Catch ex As Exception
            txtBPrice.Value = 0
        End Try

    End Sub

    ''' <summary>
    ''' Each change to cost or overhead recomputes the price; FillFields sets the price after both
    ''' of these, so its loaded value is written last.
    ''' </summary>
    Private Sub txtBCost_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBCost.TextChanged

        Call CalcCost()

    End Sub

    Private Sub txtOverhead_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOverhead.TextChanged

        Call CalcCost()

    End Sub

    ''' <summary>
    ''' Enables the spiff value only for Flat Amount and Percent of Price; an empty method text is
    ''' first reset to None's value 0 so CInt has a number to convert.
    ''' </summary>
    Public Sub SetSpiffEnabled()
        If cbSpiffMethod.Text.Length = 0 Then cbSpiffMethod.Value = CStr(0)

        Select Case CInt(cbSpiffMethod.Value)
            Case InventoryPartEnum.SpiffMethodEnum.None
                tbSpiffValue.Enabled = False
            Case InventoryPartEnum.SpiffMethodEnum.FlatAmount
                tbSpiffValue.Enabled = True
            Case InventoryPartEnum.SpiffMethodEnum.PercentOfPrice
                tbSpiffValue.Enabled = True
        End Select


    End Sub

    ''' <summary>
    ''' Re-checks the spiff value box whenever the user commits a new method.
    ''' </summary>
    Private Sub cbSpiffMethod_CommittedValue(ByVal e As System.EventArgs) Handles cbSpiffMethod.CommittedValue
        SetSpiffEnabled()
    End Sub

End Class
