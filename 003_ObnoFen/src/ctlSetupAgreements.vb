''' <summary>
''' Setup panel for agreement defaults. SetProperties loads them from a shared ESCProperties object
''' and the "Agreement" counter into the form's combos, checkboxes and text boxes. Save writes the
''' edited values back into that same object and counter. SetProperties must run first, because it
''' stores the properties object that Save reads. Department and part codes are stored as codes but
''' shown in the combos by ID, so each direction converts through a JournalRelationalNameValue.
''' </summary>
Public Class ctlSetupAgreements
    Public Property UpdateSystemProperties() As Boolean = False
    Private m_Prop As ESCProperties
    Private m_LogonName As String
    Public Property LogonName() As String
        Get
            Return m_LogonName
        End Get
        Set(ByVal Value As String)
            m_LogonName = Value
        End Set
    End Property
    ''' <summary>
    ''' Fills the controls from Prop and keeps Prop for Save. The tab control is shown only when
    ''' UpdateSystemProperties is True.
    ''' </summary>
    Public Sub SetProperties(ByRef Prop As ESCProperties)
        tc.Visible = UpdateSystemProperties
        m_Prop = Prop
        Dim counter As New Counters
        Dim jn As JournalRelationalNameValue
        With m_Prop
            counter.SetConnection(m_Prop.ConnectionObject)
            ' Reads the current agreement number and at once writes the same value back to the
            ' counter. This happens on load, whether or not Save is called later.
            Me.tbCounter.Text = counter.GetCurrentNumber("Agreement", 7)
            counter.SetCurrentNumber("Agreement", Me.tbCounter.Text)
            jn = New JournalRelationalNameValue
            jn.SetConnection(m_Prop.ConnectionObject, "Setup Agreements")
            ' Each combo gets its connection and is filled before its Value is set further down,
            ' so the assigned ID can match a loaded item.
            Me.cbDefaultDept.SetConnection(m_Prop.ConnectionObject)
            Me.cbDefaultDept.FillNameValue(ctlADOFillCombo.FillTypeEnum.Dept, "", "", False)
            Me.cbDefaultTech.SetConnection(m_Prop.ConnectionObject)
            Me.cbDefaultTech.FillNameValue(ctlADOFillCombo.FillTypeEnum.Tech, "", "", False)
            Me.cbUsage1Code.SetConnection(m_Prop.ConnectionObject)
            Me.cbUsage1Code.FillNameValue(ctlADOFillCombo.FillTypeEnum.HistoryCode, "", "", False)
            Me.cbUsage2Code.SetConnection(m_Prop.ConnectionObject)
            Me.cbUsage2Code.FillNameValue(ctlADOFillCombo.FillTypeEnum.HistoryCode, "", "", False)
            Me.cbMCBillOverage.SetConnection(m_Prop.ConnectionObject)
            Me.cbMCBillOverage.FillNameValue(ctlADOFillCombo.FillTypeEnum.BillingCode, "", "", False)
            Me.cbPriority.SetConnection(m_Prop.ConnectionObject)
            Me.cbPriority.FillNameValue(ctlADOFillCombo.FillTypeEnum.Priorities, "", "", False)
            ' The department is stored as a code and converted to the combo's ID here. The
            ' technician is assigned as stored, with no conversion.
            Me.cbDefaultDept.Value = jn.IDFromDept(CStr(.Value(ESCPropertiesBase.eProperties.propDefServAgrDept)))
            Me.cbDefaultTech.Value = CStr(.Value(ESCPropertiesBase.eProperties.propDefServAgrTech))


            ' A False flag selects the first numbering method and True selects the second. Save
            ' maps the index back the same way.
            If .Value(ESCPropertiesBase.eProperties.propServAgrSeqBool) = False Then
                Me.cbNumberMethod.SelectedIndex = 0
            Else
                Me.cbNumberMethod.SelectedIndex = 1
            End If

            Me.chkSAAutoUpd.Checked = CBool(.Value(ESCPropertiesBase.eProperties.propServAgrAutoUpdateBool))
            Me.chkSAPostHold.Checked = CBool(.Value(ESCPropertiesBase.eProperties.propServAgrPostHoldBool))
            Me.chkUsageOn.Checked = CBool(.Value(ESCPropertiesBase.eProperties.propServAgrUsageOnBool))
            Me.chkMeterRead.Checked = CBool(.Value(ESCPropertiesBase.eProperties.propServAgrMeterReadBool))
            Me.tbDefUsageLb.Text = CStr(.Value(ESCPropertiesBase.eProperties.propServAgrUsageLabel))
            Me.tbDefUsageLb2.Text = CStr(.Value(ESCPropertiesBase.eProperties.propServAgrUsageLab2))
            ' Billing and usage codes are stored as part codes, so jn converts each one to the ID
            ' its combo uses.
            Me.cbMCBillOverage.Value = jn.IDFromPart(CStr(.Value(ESCPropertiesBase.eProperties.propMeterBillCode)))
            Me.cbUsage1Code.Value = jn.IDFromPart(CStr(.Value(ESCPropertiesBase.eProperties.propUsage1Code)))
            Me.cbUsage2Code.Value = jn.IDFromPart(CStr(.Value(ESCPropertiesBase.eProperties.propUsage2Code)))
            ' The stored integer is used directly as the list index, so it must be a valid index
            ' for cbEstimateCost.
            Me.cbEstimateCost.SelectedIndex = CInt(.Value(ESCPropertiesBase.eProperties.propServAgrEstCostInt))
            Me.tbSAEstMarkup.Value = CDbl(.Value(ESCPropertiesBase.eProperties.propServAgrEstMarkupInt))

            cbPriority.Value = CStr(m_Prop.Value(ESCPropertiesBase.eProperties.propSADefPriority))
            chkInvoiceAmountPerTask.Checked = CBool(m_Prop.Value(ESCPropertiesBase.eProperties.propSAInvoiceAmountPerTask))

        End With
        ' jn is needed only for the ID lookups above and is disposed once they are done.
        jn.Dispose()

    End Sub

    ''' <summary>
    ''' Does nothing unless UpdateSystemProperties is True. It relies on m_Prop having been set by
    ''' SetProperties.
    ''' </summary>
    Public Sub Save()
        If UpdateSystemProperties = True Then
            Dim ctr As New Counters
            ctr.SetConnection(m_Prop.ConnectionObject)
            ' Saves the counter text as typed. The Leave handler will already have padded it if
            ' the box lost focus.
            ctr.SetCurrentNumber("Agreement", tbCounter.Text)

            Dim jn As New JournalRelationalNameValue
            jn.SetConnection(m_Prop.ConnectionObject, "Setup Agreements")
            With m_Prop
                ' Reverses the load-time conversion, turning the selected department ID back into
                ' its stored code.
                .ValueStr(ESCPropertiesBase.eProperties.propDefServAgrDept) = jn.DeptFromID(Me.cbDefaultDept.Value)
                .ValueStr(ESCPropertiesBase.eProperties.propDefServAgrTech) = CStr(cbDefaultTech.Value)


                If Me.cbNumberMethod.SelectedIndex = 0 Then
                    .ValueBool(ESCPropertiesBase.eProperties.propServAgrSeqBool) = False
                Else
                    .ValueBool(ESCPropertiesBase.eProperties.propServAgrSeqBool) = True
                End If

                .ValueBool(ESCPropertiesBase.eProperties.propServAgrAutoUpdateBool) = Me.chkSAAutoUpd.Checked
                .ValueBool(ESCPropertiesBase.eProperties.propServAgrPostHoldBool) = Me.chkSAPostHold.Checked
                .ValueBool(ESCPropertiesBase.eProperties.propServAgrUsageOnBool) = Me.chkUsageOn.Checked
                .ValueBool(ESCPropertiesBase.eProperties.propServAgrMeterReadBool) = Me.chkMeterRead.Checked
                .ValueStr(ESCPropertiesBase.eProperties.propServAgrUsageLabel) = Me.tbDefUsageLb.Text
                .ValueStr(ESCPropertiesBase.eProperties.propServAgrUsageLab2) = Me.tbDefUsageLb2.Text
                .ValueStr(ESCPropertiesBase.eProperties.propMeterBillCode) = jn.PartFromID(Me.cbMCBillOverage.Value)
                .ValueStr(ESCPropertiesBase.eProperties.propUsage1Code) = jn.PartFromID(Me.cbUsage1Code.Value)
                .ValueStr(ESCPropertiesBase.eProperties.propUsage2Code) = jn.PartFromID(Me.cbUsage2Code.Value)
                ' Any index other than 0 is saved as 1, so the stored value is always 0 or 1.
                If Me.cbEstimateCost.SelectedIndex = 0 Then
                    .ValueInt(ESCPropertiesBase.eProperties.propServAgrEstCostInt) = 0
                Else
                    .ValueInt(ESCPropertiesBase.eProperties.propServAgrEstCostInt) = 1
                End If
                ' The markup is loaded as a Double but saved as an Integer, so any fraction is
                ' lost by rounding, for example 12.6 becomes 13.
                .ValueInt(ESCPropertiesBase.eProperties.propServAgrEstMarkupInt) = CInt(Me.tbSAEstMarkup.Value)

                .ValueStr(ESCPropertiesBase.eProperties.propSADefPriority) = cbPriority.Value
                .ValueBool(ESCPropertiesBase.eProperties.propSAInvoiceAmountPerTask) = chkInvoiceAmountPerTask.Checked


            End With
            jn.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' The usage panel follows the checkbox. This also runs when SetProperties changes the checkbox
    ''' state during load.
    ''' </summary>
    Private Sub chkUsageOn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUsageOn.CheckedChanged
        Me.pnlUsage.Visible = Me.chkUsageOn.Checked

    End Sub

    Private Sub tbCounter_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbCounter.Leave
        ' Val reads the leading number and gives 0 when there is none. The result is then
        ' zero-padded to seven digits, so "42" becomes "0000042", "12abc" becomes "0000012" and
        ' "abc" becomes "0000000".
        Me.tbCounter.Text = Format(Val(Me.tbCounter.Text), "0000000")
    End Sub
End Class
