''' <summary>
''' The dispatch page of System Setup: the defaults of a new dispatch and dispatch notes on invoices.
''' </summary>
Public Class ctlSetupDispatch

    ''' <summary>
    ''' Store read by SetProperties and written by Save.
    ''' </summary>
    Private m_Prop As ESCProperties
    Public Property UpdateSystemProperties As Boolean = False

    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Prop = Prop
        With m_Prop
            ' The default codes are shown and stored as plain text. Nothing on this page checks
            ' them against any list.
            txtDefaultTechnician.Text = .Value(ESCPropertiesBase.eProperties.propDefTech)
            txtDefaultStatus.Text = .Value(ESCPropertiesBase.eProperties.propDefStatus)
            txtDefaultPriority.Text = .Value(ESCPropertiesBase.eProperties.propDefPriority)
            txtDefaultDispatchType.Text = .Value(ESCPropertiesBase.eProperties.propDefDispType)
            txtDefaultDepartment.Text = .Value(ESCPropertiesBase.eProperties.propDefNormalDept)
            ' The lead time is a Double property, converted with CStr for display.
            txtDefaultLeadTimeHours.Text = CStr(.ValueDbl(ESCPropertiesBase.eProperties.propDefLeadTimeDbl))
            chkCopyDispatchNotesToInvoice.Checked = .ValueBool(ESCPropertiesBase.eProperties.propDispNotesToInvBool)
            txtDispatchNotesItem.Text = .Value(ESCPropertiesBase.eProperties.propDispatchNotesItem)
        End With
    End Sub

    ''' <summary>Nothing is written unless UpdateSystemProperties is set.</summary>
    Public Sub Save()
        If UpdateSystemProperties Then
            With m_Prop
                .ValueStr(ESCPropertiesBase.eProperties.propDefTech) = txtDefaultTechnician.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propDefStatus) = txtDefaultStatus.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propDefPriority) = txtDefaultPriority.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propDefDispType) = txtDefaultDispatchType.Text.Trim
                .ValueStr(ESCPropertiesBase.eProperties.propDefNormalDept) = txtDefaultDepartment.Text.Trim
                ' Val reads leading numeric text, so "2.5 h" stores 2.5 and a blank box stores 0.
                .ValueDbl(ESCPropertiesBase.eProperties.propDefLeadTimeDbl) = Val(txtDefaultLeadTimeHours.Text)
                ' Whether dispatch notes are copied to the invoice, stored as a Boolean next to
                ' the item used for them.
                .ValueBool(ESCPropertiesBase.eProperties.propDispNotesToInvBool) = chkCopyDispatchNotesToInvoice.Checked
                .ValueStr(ESCPropertiesBase.eProperties.propDispatchNotesItem) = txtDispatchNotesItem.Text.Trim
            End With
        End If
    End Sub

End Class
