''' <summary>
''' Copies receivables settings from a shared properties object into the controls and writes them
''' back. These cover late-charge minimums, the delinquency day count, the finance charge label, the
''' show-paid and manual-balance flags, and the auto-apply payment method. SetProperties keeps the
''' object that Save later writes into, and Save changes it only when UpdateSystemProperties is
''' true.
''' </summary>
Public Class ctlSetupReceivables
    Dim m_Prop As RENBEDORProperties
    ''' <summary>
    ''' Defaults to False, so Save leaves the properties untouched unless the caller turns this on.
    ''' </summary>
    Public Property UpdateSystemProperties As Boolean = False
    Public Sub SetProperties(ByRef Prop As RENBEDORProperties)
        m_Prop = Prop
        ' The combo gets its connection and list first, so the stored payment method is assigned
        ' after its choices exist.
        cbPayMethod.SetConnection(Prop.ConnectionObject)
        cbPayMethod.FillNameValue(ctlADOFillCombo.FillTypeEnum.CreditPaymentMethod, "", "", False)
        With m_Prop
            tbLateChgMin.Value = .Value(RENBEDORPropertiesBase.eProperties.propMinLateChargeDbl)
            tbLateChgBal.Value = .Value(RENBEDORPropertiesBase.eProperties.propMinLateBalanceDbl)
            cbDaysDelinquent.Text = .Value(RENBEDORPropertiesBase.eProperties.propRecDelinquentInt)
            tbFinChgLabel.Text = .Value(RENBEDORPropertiesBase.eProperties.propFinChgLabel)
            chkShowPaid.Checked = .Value(RENBEDORPropertiesBase.eProperties.propRecShowPaidBool)
            chkBalanceManual.Checked = .Value(RENBEDORPropertiesBase.eProperties.propRecBalManual)
            cbPayMethod.Value = .Value(RENBEDORPropertiesBase.eProperties.propAutoApplyPayMethod)
        End With
    End Sub

    Public Sub Save()
        If UpdateSystemProperties Then
            With m_Prop
                .ValueDbl(RENBEDORPropertiesBase.eProperties.propMinLateChargeDbl) = tbLateChgMin.Value
                .ValueDbl(RENBEDORPropertiesBase.eProperties.propMinLateBalanceDbl) = tbLateChgBal.Value
                ' The combo's text is handed straight to the integer setting, so it is expected to
                ' hold a number.
                .ValueInt(RENBEDORPropertiesBase.eProperties.propRecDelinquentInt) = cbDaysDelinquent.Text
                .ValueBool(RENBEDORPropertiesBase.eProperties.propRecShowPaidBool) = chkShowPaid.Checked
                .ValueBool(RENBEDORPropertiesBase.eProperties.propRecBalManual) = chkBalanceManual.Checked
                .ValueStr(RENBEDORPropertiesBase.eProperties.propFinChgLabel) = tbFinChgLabel.Text
                .ValueStr(RENBEDORPropertiesBase.eProperties.propAutoApplyPayMethod) = cbPayMethod.Value
            End With
        End If
    End Sub
End Class
