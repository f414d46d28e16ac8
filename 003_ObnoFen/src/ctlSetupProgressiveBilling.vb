''' <summary>
''' The progressive billing page of System Setup: the items a job's draws and change orders are billed with.
''' </summary>
Public Class ctlSetupProgressiveBilling

    ''' <summary>
    ''' The properties object passed to SetProperties. Save writes back into this same instance.
    ''' </summary>
    Private m_Prop As ESCProperties
    Public Property UpdateSystemProperties As Boolean = False

    ''' <summary>
    ''' Must run before Save whenever UpdateSystemProperties is set, because Save's With block
    ''' dereferences m_Prop.
    ''' </summary>
    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Prop = Prop
        With m_Prop
            ' Item codes are read with Value and written back with ValueStr. The invoice-detail
            ' flag goes through ValueBool in both directions.
            txtContractDrawItem.Text = .Value(ESCPropertiesBase.eProperties.propContractDrawCode)
            txtLaborDrawItem.Text = .Value(ESCPropertiesBase.eProperties.propLabDrawCode)
            txtMaterialDrawItem.Text = .Value(ESCPropertiesBase.eProperties.propMatDrawCode)
            txtOtherDrawItem.Text = .Value(ESCPropertiesBase.eProperties.propOtherDrawCode)
            txtRetainageItem.Text = .Value(ESCPropertiesBase.eProperties.propRetainageDrawCode)
            txtChangeOrderLaborItem.Text = .Value(ESCPropertiesBase.eProperties.propChangeOrderLabCode)
            txtChangeOrderMaterialItem.Text = .Value(ESCPropertiesBase.eProperties.propChangeOrderMatCode)
            txtChangeOrderOtherItem.Text = .Value(ESCPropertiesBase.eProperties.propChangeOrderOtherCode)
            txtDrawDescription.Text = .Value(ESCPropertiesBase.eProperties.propDescDraw)
            chkDetailOnDrawInvoices.Checked = .ValueBool(ESCPropertiesBase.eProperties.propJobDrawInvDetail)
        End With
    End Sub

    ''' <summary>Nothing is written unless UpdateSystemProperties is set.</summary>
    Public Sub Save()
        ' This page never sets the flag; the caller decides.
        If UpdateSystemProperties Then
            With m_Prop
                ' Codes are trimmed but not upper-cased or checked against inventory, so whatever
                ' is typed is what gets stored.
                .ValueStr(ESCPropertiesBase.eProperties.propContractDrawCode) = txtContractDrawItem.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propLabDrawCode) = txtLaborDrawItem.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propMatDrawCode) = txtMaterialDrawItem.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propOtherDrawCode) = txtOtherDrawItem.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propRetainageDrawCode) = txtRetainageItem.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propChangeOrderLabCode) = txtChangeOrderLaborItem.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propChangeOrderMatCode) = txtChangeOrderMaterialItem.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propChangeOrderOtherCode) = txtChangeOrderOtherItem.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propDescDraw) = txtDrawDescription.Text.Trim
                .ValueBool(ESCPropertiesBase.eProperties.propJobDrawInvDetail) = chkDetailOnDrawInvoices.Checked
            End With
        End If
    End Sub

End Class
