''' <summary>
''' A settings panel that loads default customer values and eight phone-list labels from a shared
''' properties object into its controls, then writes them back on request. SetProperties must run
''' before Save, because it stores the properties object that Save writes to. It also fills the
''' labor rate, tax code and terms combo boxes through that object's database connection before
''' loading any values. UpdateSystemProperties should be set before SetProperties, since it controls
''' both whether the system panel is shown and whether Save writes anything.
''' </summary>
Public Class ctlSetupCustomer
    ''' <summary>
    ''' Assigned only in SetProperties and read by Save, so Save depends on SetProperties having run
    ''' first.
    ''' </summary>
    Private m_Prop As RENBEDORProperties
    Private m_LogonName As String
    ''' <summary>
    ''' Defaults to False, which hides the system panel and makes Save write nothing.
    ''' </summary>
    Public Property UpdateSystemProperties As Boolean = False

#Region "Set/Get Properties"
    Public Property LogonName() As String
        Get
            Return m_LogonName
        End Get
        Set(ByVal value As String)
            m_LogonName = value
        End Set
    End Property
#End Region

#Region "Class Functions"
    Public Sub SetProperties(ByRef Prop As RENBEDORProperties)
        ' The flag is read only at this call, so changing UpdateSystemProperties later does not
        ' update the panel until SetProperties runs again.
        pnlSystem.Visible = UpdateSystemProperties
        m_Prop = Prop
        '
        '   Load combo boxes from database
        '
        cbLaborRate.SetConnection(m_Prop.ConnectionObject)
        cbLaborRate.FillNameValue(ctlADOFillCombo.FillTypeEnum.LaborRate, "", "", False)
        cbTaxCode.SetConnection(m_Prop.ConnectionObject)
        cbTaxCode.FillNameValue(ctlADOFillCombo.FillTypeEnum.TaxCodes, "", "", False)
        cbTerms.SetConnection(m_Prop.ConnectionObject)
        cbTerms.FillNameValue(ctlADOFillCombo.FillTypeEnum.Terms, "", "", False)
        With m_Prop
            ' CDbl raises an exception if the stored value cannot be converted to a number. A
            ' value of Nothing becomes 0.
            tbLateCharge.Value = CDbl(.Value(RENBEDORPropertiesBase.eProperties.propDefLateChargeDbl))
            cbTaxCode.Value = CStr(.Value(RENBEDORPropertiesBase.eProperties.propDefTaxCode))
            cbLaborRate.Value = CStr(.Value(RENBEDORPropertiesBase.eProperties.propDefLaborRate))
            ' Terms is read and saved through Text, while tax code and labor rate use Value. The
            ' stored default for terms therefore holds the displayed text.
            cbTerms.Text = CStr(.Value(RENBEDORPropertiesBase.eProperties.propDefTerms))
            tbTripCharge.Value = CDbl(.Value(RENBEDORPropertiesBase.eProperties.propDefTripChargeDbl))
            tbPhone1.Text = CStr(.Value(RENBEDORPropertiesBase.eProperties.propDefPhone1))
            tbPhone2.Text = CStr(.Value(RENBEDORPropertiesBase.eProperties.propDefPhone2))
            tbPhone3.Text = CStr(.Value(RENBEDORPropertiesBase.eProperties.propDefPhone3))
            tbPhone4.Text = CStr(.Value(RENBEDORPropertiesBase.eProperties.propDefPhone4))
            tbLabel1.Text = CStr(.Value(RENBEDORPropertiesBase.eProperties.propPhoneList1))
            tbLabel2.Text = CStr(.Value(RENBEDORPropertiesBase.eProperties.propPhoneList2))
            tbLabel3.Text = CStr(.Value(RENBEDORPropertiesBase.eProperties.propPhoneList3))
            tbLabel4.Text = CStr(.Value(RENBEDORPropertiesBase.eProperties.propPhoneList4))
            tbLabel5.Text = CStr(.Value(RENBEDORPropertiesBase.eProperties.propPhoneList5))
            tbLabel6.Text = CStr(.Value(RENBEDORPropertiesBase.eProperties.propPhoneList6))
            tbLabel7.Text = CStr(.Value(RENBEDORPropertiesBase.eProperties.propPhoneList7))
            tbLabel8.Text = CStr(.Value(RENBEDORPropertiesBase.eProperties.propPhoneList8))
        End With
    End Sub
    Public Sub Save()
        ' When the flag is False, edits made in the controls are discarded.
        If UpdateSystemProperties Then
            With m_Prop
                ' Numeric fields go through set_ValueDbl and text fields through set_ValueStr.
                ' Each field uses the same property key that SetProperties loaded it from, so
                ' every value is saved back where it came from.
                .set_ValueDbl(RENBEDORPropertiesBase.eProperties.propDefLateChargeDbl, tbLateCharge.Value)
                .set_ValueStr(RENBEDORPropertiesBase.eProperties.propDefTaxCode, cbTaxCode.Value)
                .set_ValueStr(RENBEDORPropertiesBase.eProperties.propDefLaborRate, cbLaborRate.Value)
                .set_ValueStr(RENBEDORPropertiesBase.eProperties.propDefTerms, cbTerms.Text)
                .set_ValueDbl(RENBEDORPropertiesBase.eProperties.propDefTripChargeDbl, tbTripCharge.Value)
                .set_ValueStr(RENBEDORPropertiesBase.eProperties.propDefPhone1, tbPhone1.Text)
                .set_ValueStr(RENBEDORPropertiesBase.eProperties.propDefPhone2, tbPhone2.Text)
                .set_ValueStr(RENBEDORPropertiesBase.eProperties.propDefPhone3, tbPhone3.Text)
                .set_ValueStr(RENBEDORPropertiesBase.eProperties.propDefPhone4, tbPhone4.Text)
                .set_ValueStr(RENBEDORPropertiesBase.eProperties.propPhoneList1, tbLabel1.Text)
                .set_ValueStr(RENBEDORPropertiesBase.eProperties.propPhoneList2, tbLabel2.Text)
                .set_ValueStr(RENBEDORPropertiesBase.eProperties.propPhoneList3, tbLabel3.Text)
                .set_ValueStr(RENBEDORPropertiesBase.eProperties.propPhoneList4, tbLabel4.Text)
                .set_ValueStr(RENBEDORPropertiesBase.eProperties.propPhoneList5, tbLabel5.Text)
                .set_ValueStr(RENBEDORPropertiesBase.eProperties.propPhoneList6, tbLabel6.Text)
                .set_ValueStr(RENBEDORPropertiesBase.eProperties.propPhoneList7, tbLabel7.Text)
                .set_ValueStr(RENBEDORPropertiesBase.eProperties.propPhoneList8, tbLabel8.Text)
            End With
        End If
    End Sub
#End Region

End Class
