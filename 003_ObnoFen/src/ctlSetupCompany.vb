''' <summary>
''' The company page of System Setup: name, address, phone, fax and federal ID.
''' </summary>
Public Class ctlSetupCompany

    ''' <summary>
    ''' Store assigned by SetProperties. Save writes to the same object, so SetProperties must run
    ''' first.
    ''' </summary>
    Private m_Prop As ESCProperties
    Public Property UpdateSystemProperties As Boolean = False
    Public Property LogonName As String = ""

    ''' <summary>
    ''' Every field here is text, so each box is loaded with Value and needs no conversion.
    ''' </summary>
    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Prop = Prop
        With m_Prop
            txtCompanyName.Text = .Value(ESCPropertiesBase.eProperties.propCompanyName)
            txtAddress.Text = .Value(ESCPropertiesBase.eProperties.propCompanyAddr1)
            txtAddress2.Text = .Value(ESCPropertiesBase.eProperties.propCompanyAddr2)
            txtCity.Text = .Value(ESCPropertiesBase.eProperties.propCompanyCity)
            txtState.Text = .Value(ESCPropertiesBase.eProperties.propCompanyState)
            txtZip.Text = .Value(ESCPropertiesBase.eProperties.propCompanyZip)
            txtPhone.Text = .Value(ESCPropertiesBase.eProperties.propCompanyPhone)
            txtFax.Text = .Value(ESCPropertiesBase.eProperties.propCompanyFax)
            txtFederalIdNumber.Text = .Value(ESCPropertiesBase.eProperties.propCompanyFedIDNum)
        End With
    End Sub

    ''' <summary>Nothing is written unless UpdateSystemProperties is set.</summary>
    Public Sub Save()
        ' With the flag off, edits on this page are dropped when the page saves.
        If UpdateSystemProperties Then
            With m_Prop
                ' Each value is trimmed, so stray leading or trailing spaces are not stored, and a
                ' blank box is stored blank.
                .ValueStr(ESCPropertiesBase.eProperties.propCompanyName) = txtCompanyName.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propCompanyAddr1) = txtAddress.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propCompanyAddr2) = txtAddress2.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propCompanyCity) = txtCity.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propCompanyState) = txtState.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propCompanyZip) = txtZip.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propCompanyPhone) = txtPhone.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propCompanyFax) = txtFax.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propCompanyFedIDNum) = txtFederalIdNumber.Text.Trim
            End With
        End If
    End Sub

End Class
