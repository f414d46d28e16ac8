''' <summary>
''' The inventory page of System Setup: defaults, barcodes and the flat-rate pricing settings.
''' </summary>
Public Class ctlSetupInventory

    ''' <summary>
    ''' Store read by SetProperties and written by Save.
    ''' </summary>
    Private m_Prop As ESCProperties
    Public Property UpdateSystemProperties As Boolean = False

    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Prop = Prop
        ' Properties here come in four kinds: text through Value, Integer through ValueInt, Double
        ' through ValueDbl and Boolean through ValueBool. The numeric ones are shown with CStr and
        ' parsed back with Val in Save.
        With m_Prop
            txtDefaultWarehouse.Text = .Value(ESCPropertiesBase.eProperties.propInvDefWH)
            txtDefaultVendor.Text = .Value(ESCPropertiesBase.eProperties.propInvDefVendor)
            ' The account type is stored as an Integer but edited as free text.
            txtAccountType.Text = CStr(.ValueInt(ESCPropertiesBase.eProperties.propInvAcctTypeInt))
            txtBarcodeLabelsPerItem.Text = CStr(.ValueInt(ESCPropertiesBase.eProperties.propInvBarcodeAmtInt))
            chkTransferPartsToJobsAutomatically.Checked = .ValueBool(ESCPropertiesBase.eProperties.propInvAutoJobTrans)
            chkExtendedPriceDecimals.Checked = .ValueBool(ESCPropertiesBase.eProperties.propInvExtPriceDecBool)
            chkPrintEquipmentOnInvoices.Checked = .ValueBool(ESCPropertiesBase.eProperties.propInvPrintEquipBool)
            ' The flat-rate group holds the labour rate, material adder and trip charge as
            ' Doubles, so fractions are kept.
            txtFlatRateLaborRate.Text = CStr(.ValueDbl(ESCPropertiesBase.eProperties.propInvFRLaborDbl))
            txtFlatRateMaterialAdder.Text = CStr(.ValueDbl(ESCPropertiesBase.eProperties.propInvFRMatAdderDbl))
            txtFlatRateTripCharge.Text = CStr(.ValueDbl(ESCPropertiesBase.eProperties.propInvFRTripChgDbl))
            chkAdditionalTripCharges.Checked = .ValueBool(ESCPropertiesBase.eProperties.propInvFRAddlTripBool)
            ' The repair discount is a Double, shown as text and parsed back with Val.
            txtRepairDiscount.Text = CStr(.ValueDbl(ESCPropertiesBase.eProperties.propInvFRRepDiscDbl))
            chkDiscountMaterial.Checked = .ValueBool(ESCPropertiesBase.eProperties.propInvFRMatDiscBool)
            chkRoundFlatRatePrices.Checked = .ValueBool(ESCPropertiesBase.eProperties.propInvFRRoundBool)
            ' The agreement discount percent is a Double, while its type and where it applies are
            ' text.
            txtAgreementDiscountPercent.Text = CStr(.ValueDbl(ESCPropertiesBase.eProperties.propInvFRSADiscPercDbl))
            txtAgreementDiscountType.Text = .Value(ESCPropertiesBase.eProperties.propInvFRSADiscType)
            txtApplyDiscountTo.Text = .Value(ESCPropertiesBase.eProperties.propInvFRDiscApply)
        End With
    End Sub

    ''' <summary>Nothing is written unless UpdateSystemProperties is set.</summary>
    Public Sub Save()
        If UpdateSystemProperties Then
            With m_Prop
                .ValueStr(ESCPropertiesBase.eProperties.propInvDefWH) = txtDefaultWarehouse.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propInvDefVendor) = txtDefaultVendor.Text.Trim
                ' CInt after Val uses banker's rounding: "2.5" stores 2, "3.5" stores 4, and a
                ' blank box stores 0.
                .ValueInt(ESCPropertiesBase.eProperties.propInvAcctTypeInt) = CInt(Val(txtAccountType.Text))
                .ValueInt(ESCPropertiesBase.eProperties.propInvBarcodeAmtInt) = CInt(Val(txtBarcodeLabelsPerItem.Text))
                .ValueBool(ESCPropertiesBase.eProperties.propInvAutoJobTrans) = chkTransferPartsToJobsAutomatically.Checked
                .ValueBool(ESCPropertiesBase.eProperties.propInvExtPriceDecBool) = chkExtendedPriceDecimals.Checked
                .ValueBool(ESCPropertiesBase.eProperties.propInvPrintEquipBool) = chkPrintEquipmentOnInvoices.Checked
                ' Double fields keep fractions, so "12.75" stores 12.75. Val stops at a comma, so
                ' "1,200" stores 1.
                .ValueDbl(ESCPropertiesBase.eProperties.propInvFRLaborDbl) = Val(txtFlatRateLaborRate.Text)
                .ValueDbl(ESCPropertiesBase.eProperties.propInvFRMatAdderDbl) = Val(txtFlatRateMaterialAdder.Text)
                .ValueDbl(ESCPropertiesBase.eProperties.propInvFRTripChgDbl) = Val(txtFlatRateTripCharge.Text)
                .ValueBool(ESCPropertiesBase.eProperties.propInvFRAddlTripBool) = chkAdditionalTripCharges.Checked
                .ValueDbl(ESCPropertiesBase.eProperties.propInvFRRepDiscDbl) = Val(txtRepairDiscount.Text)
                ' The three flat-rate flags are saved next to the values they govern.
                .ValueBool(ESCPropertiesBase.eProperties.propInvFRMatDiscBool) = chkDiscountMaterial.Checked
                .ValueBool(ESCPropertiesBase.eProperties.propInvFRRoundBool) = chkRoundFlatRatePrices.Checked
                ' The agreement discount percent is stored as a Double, so "7.5" keeps its
                ' fraction.
                .ValueDbl(ESCPropertiesBase.eProperties.propInvFRSADiscPercDbl) = Val(txtAgreementDiscountPercent.Text)
                ' The discount type and apply-to values are stored as typed text. Nothing on this
                ' page checks them against a list.
                .ValueStr(ESCPropertiesBase.eProperties.propInvFRSADiscType) = txtAgreementDiscountType.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propInvFRDiscApply) = txtApplyDiscountTo.Text.Trim
            End With
        End If
    End Sub

End Class
