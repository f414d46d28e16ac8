' Loads system account settings from an ESCProperties object into account drop-downs and writes
' the user's choices back into the same object. SetProperties must run first: it stores the
' properties object, fills every combo with the account list and selects each saved setting. Save
' reads that stored object and writes only when UpdateSystemProperties is True. Some settings are
' stored as account strings and go through IDFromAccount and AccountFromID, while others are
' stored as the combo value itself. Settings whose text contains "XX" skip the lookup and are kept
' as typed text.
Imports SolveTia
Public Class ctlSetupSystemAccounts
  Inherits System.Windows.Forms.UserControl
  ''' <summary>
  ''' Set only by SetProperties. Save writes into this object, so calling Save before SetProperties
  ''' leaves it Nothing.
  ''' </summary>
  Private m_Prop As ESCProperties
  ''' <summary>
  ''' Defaults to False, so Save does nothing unless a caller sets this first.
  ''' </summary>
  Public Property UpdateSystemProperties As Boolean = False

  ''' <summary>
  ''' Each combo is given the connection and filled with accounts before its value is set. The value
  ''' is set only after the list is filled.
  ''' </summary>
  Public Sub SetProperties(ByRef Prop As ESCProperties)
    m_Prop = Prop
    ' Opened against "System Accounts" and used here only to turn stored account strings into
    ' combo IDs. It is disposed at the end of the method.
    Dim rst As New JournalRelationalNameValue
    rst.SetConnection(m_Prop.ConnectionObject, "System Accounts")
      cbDefRecAccount.SetConnection(m_Prop.ConnectionObject)
      cbDefRecAccount.FillNameValue(ctlADOFillCombo.FillTypeEnum.Account, , , False)
      ' A stored value containing "XX" is shown as raw text and not looked up. For example,
      ' "12XX-00" gives InStr 3, which is greater than 0, so it goes straight into Text. Only this
      ' setting and the two cost settings below have this case.
      If InStr(m_Prop.Value(ESCPropertiesBase.eProperties.propDefRecAccount), "XX") > 0 Then
        cbDefRecAccount.Text = m_Prop.Value(ESCPropertiesBase.eProperties.propDefRecAccount)
      Else
        ' Without "XX", the stored account string is converted to the combo's ID.
        cbDefRecAccount.Value = rst.IDFromAccount(m_Prop.Value(ESCPropertiesBase.eProperties.propDefRecAccount))
      End If
      cbDiscountsTaken.SetConnection(m_Prop.ConnectionObject)
      cbDiscountsTaken.FillNameValue(ctlADOFillCombo.FillTypeEnum.Account, , , False)
      ' This setting is stored in the combo's own value form and is assigned with no conversion.
      ' Net profit, retained earnings and the payroll, allocation, agreement and warranty settings
      ' below work the same way.
      cbDiscountsTaken.Value = m_Prop.Value(ESCPropertiesBase.eProperties.propDiscountsTaken)
      cbInvCostCR.SetConnection(m_Prop.ConnectionObject)
      cbInvCostCR.FillNameValue(ctlADOFillCombo.FillTypeEnum.Account, , , False)
      If InStr(m_Prop.Value(ESCPropertiesBase.eProperties.propInvCostCR), "XX") > 0 Then
        cbInvCostCR.Text = m_Prop.Value(ESCPropertiesBase.eProperties.propInvCostCR)
      Else
        cbInvCostCR.Value = rst.IDFromAccount(m_Prop.Value(ESCPropertiesBase.eProperties.propInvCostCR))
      End If
      cbInvCostDB.SetConnection(m_Prop.ConnectionObject)
      cbInvCostDB.FillNameValue(ctlADOFillCombo.FillTypeEnum.Account, , , False)
      If InStr(m_Prop.Value(ESCPropertiesBase.eProperties.propInvCostDB), "XX") > 0 Then
        cbInvCostDB.Text = m_Prop.Value(ESCPropertiesBase.eProperties.propInvCostDB)
      Else
        cbInvCostDB.Value = rst.IDFromAccount(m_Prop.Value(ESCPropertiesBase.eProperties.propInvCostDB))
      End If
      cbInvPurchCR.SetConnection(m_Prop.ConnectionObject)
      cbInvPurchCR.FillNameValue(ctlADOFillCombo.FillTypeEnum.Account, , , False)
      ' Purchase credit, late debit, trade receivable and undeposited funds are stored as account
      ' strings and always converted. Unlike the cost settings, they have no "XX" text case.
      cbInvPurchCR.Value = rst.IDFromAccount(m_Prop.Value(ESCPropertiesBase.eProperties.propInvPurchCR))
      cbNetProfitAccount.SetConnection(m_Prop.ConnectionObject)
      cbNetProfitAccount.FillNameValue(ctlADOFillCombo.FillTypeEnum.Account, , , False)
      cbNetProfitAccount.Value = m_Prop.Value(ESCPropertiesBase.eProperties.propNetProfitAccount)
      cbRecLateDebit.SetConnection(m_Prop.ConnectionObject)
      cbRecLateDebit.FillNameValue(ctlADOFillCombo.FillTypeEnum.Account, , , False)
      cbRecLateDebit.Value = rst.IDFromAccount(m_Prop.Value(ESCPropertiesBase.eProperties.propRecLateDebit))
      cbRecTrade.SetConnection(m_Prop.ConnectionObject)
      cbRecTrade.FillNameValue(ctlADOFillCombo.FillTypeEnum.Account, , , False)
      cbRecTrade.Value = rst.IDFromAccount(m_Prop.Value(ESCPropertiesBase.eProperties.propRecTrade))
      cbRetainedEarnings.SetConnection(m_Prop.ConnectionObject)
      cbRetainedEarnings.FillNameValue(ctlADOFillCombo.FillTypeEnum.Account, , , False)
      cbRetainedEarnings.Value = m_Prop.Value(ESCPropertiesBase.eProperties.propRetainedEarnings)
      cbUndepositedFunds.SetConnection(m_Prop.ConnectionObject)
      cbUndepositedFunds.FillNameValue(ctlADOFillCombo.FillTypeEnum.Account, , , False)
      cbUndepositedFunds.Value = rst.IDFromAccount(m_Prop.Value(ESCPropertiesBase.eProperties.propUndepositedFunds))
      cbPayrollChecking.SetConnection(m_Prop.ConnectionObject)
      cbPayrollChecking.FillNameValue(ctlADOFillCombo.FillTypeEnum.Account, , , False)
      cbPayrollChecking.Value = m_Prop.Value(ESCPropertiesBase.eProperties.propPayrollCheckingAcct)
      cbDDAllocAcount.SetConnection(m_Prop.ConnectionObject)
      cbDDAllocAcount.FillNameValue(ctlADOFillCombo.FillTypeEnum.Account, , , False)
      cbDDAllocAcount.Value = m_Prop.Value(ESCPropertiesBase.eProperties.propDDAllocAccount)
      cbAgreementReserve.SetConnection(m_Prop.ConnectionObject)
      cbAgreementReserve.FillNameValue(ctlADOFillCombo.FillTypeEnum.Account, , , False)
      cbAgreementReserve.Value = m_Prop.Value(ESCPropertiesBase.eProperties.propAgreementReserveAcct)
      cbAgreementReserveIncome.SetConnection(m_Prop.ConnectionObject)
      cbAgreementReserveIncome.FillNameValue(ctlADOFillCombo.FillTypeEnum.Account, , , False)
      cbAgreementReserveIncome.Value = m_Prop.Value(ESCPropertiesBase.eProperties.propAgreementReserveIncome)
      cbWarrantyHolding.SetConnection(m_Prop.ConnectionObject)
      cbWarrantyHolding.FillNameValue(ctlADOFillCombo.FillTypeEnum.Account, , , False)
      cbWarrantyHolding.Value = m_Prop.Value(ESCPropertiesBase.eProperties.propWarrantyReserveHolding)
      cbWarrantyReserve.SetConnection(m_Prop.ConnectionObject)
      cbWarrantyReserve.FillNameValue(ctlADOFillCombo.FillTypeEnum.Account, , , False)
      cbWarrantyReserve.Value = m_Prop.Value(ESCPropertiesBase.eProperties.propWarrantyReserveAcct)
    ' Disposed after the last lookup. The combos keep their filled lists.
    rst.Dispose()
  End Sub
  ''' <summary>
  ''' Mirrors SetProperties setting by setting, so a value loaded through IDFromAccount is saved
  ''' through AccountFromID. Values assigned directly are saved directly.
  ''' </summary>
  Public Sub Save()
    ' When the flag is False, the properties stay exactly as they were loaded, whatever the combos
    ' show.
    If UpdateSystemProperties Then
    Dim rst As New JournalRelationalNameValue
    rst.SetConnection(m_Prop.ConnectionObject, "System Accounts")
      ' The text is upper-cased before the test, so a typed "xx" also counts. It is then stored in
      ' upper case, for example "12xx-00" becomes "12XX-00".
      If InStr(cbDefRecAccount.Text.ToUpper, "XX") > 0 Then
        m_Prop.ValueStr(ESCPropertiesBase.eProperties.propDefRecAccount) = cbDefRecAccount.Text.ToUpper
      Else
        ' Turns the selected ID back into the account string form that SetProperties reads with
        ' IDFromAccount.
        m_Prop.ValueStr(ESCPropertiesBase.eProperties.propDefRecAccount) = rst.AccountFromID(cbDefRecAccount.Value)
      End If
      ' Stored as the raw combo value, matching how SetProperties assigned it.
      m_Prop.ValueStr(ESCPropertiesBase.eProperties.propDiscountsTaken) = cbDiscountsTaken.Value
      If InStr(cbInvCostCR.Text.ToUpper, "XX") > 0 Then
        m_Prop.ValueStr(ESCPropertiesBase.eProperties.propInvCostCR) = cbInvCostCR.Text.ToUpper
      Else
        m_Prop.ValueStr(ESCPropertiesBase.eProperties.propInvCostCR) = rst.AccountFromID(cbInvCostCR.Value)
      End If

      If InStr(cbInvCostDB.Text.ToUpper, "XX") > 0 Then
        m_Prop.ValueStr(ESCPropertiesBase.eProperties.propInvCostDB) = cbInvCostDB.Text.ToUpper
      Else
        m_Prop.ValueStr(ESCPropertiesBase.eProperties.propInvCostDB) = rst.AccountFromID(cbInvCostDB.Value)
      End If
      ' Unlike the cost settings, whatever text is typed here is ignored. Only the selected value
      ' is converted.
      m_Prop.ValueStr(ESCPropertiesBase.eProperties.propInvPurchCR) = rst.AccountFromID(cbInvPurchCR.Value)
      m_Prop.ValueStr(ESCPropertiesBase.eProperties.propNetProfitAccount) = cbNetProfitAccount.Value
      m_Prop.ValueStr(ESCPropertiesBase.eProperties.propRecLateDebit) = rst.AccountFromID(cbRecLateDebit.Value)
      m_Prop.ValueStr(ESCPropertiesBase.eProperties.propRecTrade) = rst.AccountFromID(cbRecTrade.Value)
      m_Prop.ValueStr(ESCPropertiesBase.eProperties.propRetainedEarnings) = cbRetainedEarnings.Value
      'undeposited funds
      m_Prop.ValueStr(ESCPropertiesBase.eProperties.propUndepositedFunds) = rst.AccountFromID(cbUndepositedFunds.Value)
      'payroll checking
      m_Prop.ValueStr(ESCPropertiesBase.eProperties.propPayrollCheckingAcct) = cbPayrollChecking.Value
      'direct deposit allocation account
      m_Prop.ValueStr(ESCPropertiesBase.eProperties.propDDAllocAccount) = cbDDAllocAcount.Value
      'agreement reserve account
      m_Prop.ValueStr(ESCPropertiesBase.eProperties.propAgreementReserveAcct) = cbAgreementReserve.Value
      'agreement reserve income account
      m_Prop.ValueStr(ESCPropertiesBase.eProperties.propAgreementReserveIncome) = cbAgreementReserveIncome.Value
      'warranty reserve holding account
      m_Prop.ValueStr(ESCPropertiesBase.eProperties.propWarrantyReserveHolding) = cbWarrantyHolding.Value
      'warranty reserve account
      m_Prop.ValueStr(ESCPropertiesBase.eProperties.propWarrantyReserveAcct) = cbWarrantyReserve.Value
      ' Disposed only on the path that created it, inside the flag check.
      rst.Dispose()
    End If
  End Sub
End Class
