''' <summary>
''' The direct deposit page of System Setup: the bank and file settings of the payroll deposit file.
''' </summary>
Public Class ctlSetupDirectDeposit

    ''' <summary>
    ''' Store read by SetProperties and written by Save. Save dereferences it when
    ''' UpdateSystemProperties is set, so SetProperties has to run first.
    ''' </summary>
    Private m_Prop As ESCProperties
    Public Property UpdateSystemProperties As Boolean = False

    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Prop = Prop
        ' Most fields are text properties shown as they are stored. Only the two check boxes go
        ' through ValueBool.
        With m_Prop
            txtNameOfBank.Text = .Value(ESCPropertiesBase.eProperties.propPRDDNameOfBank)
            txtBankRoutingNumber.Text = .Value(ESCPropertiesBase.eProperties.propPRDDBankRoutingNo)
            txtTransitRoutingNumber.Text = .Value(ESCPropertiesBase.eProperties.propPRDDTransitRoutingNo)
            txtOriginBankName.Text = .Value(ESCPropertiesBase.eProperties.propPRDDOriginBankName)
            txtReceivingDfiId.Text = .Value(ESCPropertiesBase.eProperties.propPRDDReceivingDFIID)
            txtCompanyTaxId.Text = .Value(ESCPropertiesBase.eProperties.propPRDDCompanyTaxID)
            txtFedIdLeadingCharacter.Text = .Value(ESCPropertiesBase.eProperties.propPRDDFedIDLeadingChar)
            txtCompanyEntryDescription.Text = .Value(ESCPropertiesBase.eProperties.propPRDDCompEntryDesc)
            txtServiceClass.Text = .Value(ESCPropertiesBase.eProperties.propPRDDServiceClass)
            ' The effective-date offset is shown and saved as text, not parsed as a number.
            txtEffectiveDateOffset.Text = .Value(ESCPropertiesBase.eProperties.propPRDDEffectiveDateOffs)
            txtOffsetBankAccount.Text = .Value(ESCPropertiesBase.eProperties.propPRDDOffsetBankAccount)
            ' Whether the file carries an offsetting debit entry, stored as a Boolean.
            chkIncludeOffsetDebit.Checked = .ValueBool(ESCPropertiesBase.eProperties.propPRDDIncludeOffsetDebit)
            txtOffsetTrace.Text = .Value(ESCPropertiesBase.eProperties.propPRDDOffsetTrace)
            txtTraceNumber.Text = .Value(ESCPropertiesBase.eProperties.propPRDDTraceNumber)
            txtDelimiter.Text = .Value(ESCPropertiesBase.eProperties.propPRDDDelimiter)
            txtInitialRecord.Text = .Value(ESCPropertiesBase.eProperties.propPRDDInitialRecord)
            chkExcludeSocialSecurityNo.Checked = .ValueBool(ESCPropertiesBase.eProperties.propPRDDExcludeSocSecNum)
        End With
    End Sub

    ''' <summary>Nothing is written unless UpdateSystemProperties is set.</summary>
    Public Sub Save()
        ' The store is left untouched when the flag is off.
        If UpdateSystemProperties Then
            With m_Prop
                ' Routing and ID numbers are kept as trimmed text, so leading zeros survive the
                ' round trip.
                .ValueStr(ESCPropertiesBase.eProperties.propPRDDNameOfBank) = txtNameOfBank.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propPRDDBankRoutingNo) = txtBankRoutingNumber.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propPRDDTransitRoutingNo) = txtTransitRoutingNumber.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propPRDDOriginBankName) = txtOriginBankName.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propPRDDReceivingDFIID) = txtReceivingDfiId.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propPRDDCompanyTaxID) = txtCompanyTaxId.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propPRDDFedIDLeadingChar) = txtFedIdLeadingCharacter.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propPRDDCompEntryDesc) = txtCompanyEntryDescription.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propPRDDServiceClass) = txtServiceClass.Text.Trim
                ' The offset is stored exactly as typed, after trimming, with no numeric check on
                ' this page.
                .ValueStr(ESCPropertiesBase.eProperties.propPRDDEffectiveDateOffs) = txtEffectiveDateOffset.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propPRDDOffsetBankAccount) = txtOffsetBankAccount.Text.Trim
                ' Both check boxes are written back through ValueBool, in the same places as in
                ' SetProperties.
                .ValueBool(ESCPropertiesBase.eProperties.propPRDDIncludeOffsetDebit) = chkIncludeOffsetDebit.Checked
                .ValueStr(ESCPropertiesBase.eProperties.propPRDDOffsetTrace) = txtOffsetTrace.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propPRDDTraceNumber) = txtTraceNumber.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propPRDDDelimiter) = txtDelimiter.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propPRDDInitialRecord) = txtInitialRecord.Text.Trim
                ' Whether social security numbers are left out of the deposit file, stored as a
                ' Boolean.
                .ValueBool(ESCPropertiesBase.eProperties.propPRDDExcludeSocSecNum) = chkExcludeSocialSecurityNo.Checked
            End With
        End If
    End Sub

End Class
