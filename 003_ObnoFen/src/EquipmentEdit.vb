''' <summary>
''' Edits a single EquipmentItem through form controls. Setting EquipmentObject copies the record's
''' fields into the controls, and UpdateValues writes the control values back into that same
''' instance, so a record must be assigned before UpdateValues runs or the ID box is validated.
''' Dates use Date.MinValue to mean no date, and years before 1900 are shown as blank. The two
''' events use ByRef arguments so the host can answer whether an ID is taken and whether an
''' agreement has other equipment. The remaining properties read and write control text directly so
''' the host can prefill fields, fill lists and relabel the custom fields.
''' </summary>
Public Class EquipmentEdit
    ''' <summary>
    ''' Raised from txtID_Validating; a handler sets ReturnExists to True to reject the typed ID. If
    ''' no handler is attached, the value stays False and any ID passes.
    ''' </summary>
    Public Event CheckEquipmentIDExists(ByVal ID As String, ByRef ReturnExists As Boolean)
    ''' <summary>
    ''' Raised when the agreement selection changes; a handler sets ReturnValue. If it is left
    ''' False, including when no handler is attached, the Master box becomes checked.
    ''' </summary>
    Public Event CheckOtherEquipOnAgr(ByVal Agreement As String, ByRef ReturnValue As Boolean)
    ''' <summary>
    ''' The record being edited, shared by the setter, UpdateValues and ID validation; it is Nothing
    ''' until EquipmentObject is assigned.
    ''' </summary>
    Dim m_EquipObj As EquipmentItem = Nothing
    ''' <summary>
    ''' Cached so the getter returns the last value set rather than reading the controls'
    ''' visibility.
    ''' </summary>
    Dim m_AgreementVisible As Boolean = True

#Region "ClassControlProperties"
    Public Property EquipmentObject() As EquipmentItem
        Get
            Return m_EquipObj
        End Get
        Set(ByVal Value As EquipmentItem)
            ' Nothing is stored but leaves the controls holding whatever they showed before.
            m_EquipObj = Value
            If m_EquipObj Is Nothing Then Exit Property
            With Value
                txtCode.Text = .Code
                cbCustom1.Text = .Custom1
                cbCustom2.Text = .Custom2
                cbCustom3.Text = .Custom3
                cbCustom4.Text = .Custom4
                cbCustom5.Text = .Custom5
                cbCustom6.Text = .Custom6
                cbCustom7.Text = .Custom7
                cbCustom8.Text = .Custom8
                cbEqType.Text = .EqType
                cbEquipLoc.Text = .EquipLoc
                txtID.Text = .ID
                ' An ID that is already present locks the box so an existing record's key cannot
                ' be retyped. A blank ID leaves the box's enabled state as it was.
                If Len(.ID) > 0 Then txtID.Enabled = False
                ' Date.MinValue and any year before 1900 both clear the picker. For example,
                ' 3/5/1899 shows as empty, and a later UpdateValues writes Date.MinValue back in
                ' its place.
                If .Install = Date.MinValue Then
                    deInstallDate.Value = Nothing
                Else
                    If .Install.Year < 1900 Then
                        deInstallDate.Value = Nothing
                    Else
                        deInstallDate.Value = .Install
                    End If
                End If
                chkMaster.Checked = .Master
                cbMfg.Text = .Mfg
                txtModel.Text = .Model
                txtNotes.Text = .Notes
                cbAgreement.Text = .SerAgrNo
                txtSerialNo.Text = .Serial
                txtSortCode.Text = .SortCode
                If .Warranty = Date.MinValue Then
                    deWarrExpDate.Value = Nothing
                Else
                    If .Warranty.Year < 1900 Then
                        deWarrExpDate.Value = Nothing
                    Else
                        deWarrExpDate.Value = .Warranty
                    End If
                End If
            End With
        End Set
    End Property
    ''' <summary>
    ''' Overwrites every edited field on the instance held in m_EquipObj, so the host sees the
    ''' changes through its own reference without a copy being returned.
    ''' </summary>
    Public Sub UpdateValues()
        With m_EquipObj
            .Code = txtCode.Text
            .Custom1 = cbCustom1.Text
            .Custom2 = cbCustom2.Text
            .Custom3 = cbCustom3.Text
            .Custom4 = cbCustom4.Text
            .Custom5 = cbCustom5.Text
            .Custom6 = cbCustom6.Text
            .Custom7 = cbCustom7.Text
            .Custom8 = cbCustom8.Text
            .EqType = cbEqType.Text
            .EquipLoc = cbEquipLoc.Text
            .ID = txtID.Text
            ' An empty picker maps to Date.MinValue, the same value the setter treats as no date,
            ' so a blank date survives a load and save round trip.
            If deInstallDate.Value IsNot Nothing Then
                .Install = CDate(deInstallDate.Value)
            Else
                .Install = Date.MinValue
            End If
            .Master = chkMaster.Checked
            .Mfg = cbMfg.Text
            .Model = txtModel.Text
            .Notes = txtNotes.Text
            .SerAgrNo = cbAgreement.Text
            .Serial = txtSerialNo.Text
            .SortCode = txtSortCode.Text
            If deWarrExpDate.Value IsNot Nothing Then
                .Warranty = CDate(deWarrExpDate.Value)
            Else
                .Warranty = Date.MinValue
            End If
        End With
    End Sub
    Public Property AgreementVisible() As Boolean
        Get
            Return m_AgreementVisible
        End Get
        Set(ByVal Value As Boolean)
            m_AgreementVisible = Value
            ' The label and the combo are toggled together so a hidden agreement field leaves no
            ' orphan caption.
            lblAgreement.Visible = Value
            cbAgreement.Visible = Value
        End Set
    End Property
    ''' <summary>
    ''' These three combos are exposed so the host can fill or configure them directly.
    ''' </summary>
    Public ReadOnly Property ComboManufacturer() As ctlADOFillCombo
        Get
            Return cbMfg
        End Get
    End Property
    Public ReadOnly Property ComboEquipmentType() As ctlADOFillCombo
        Get
            Return cbEqType
        End Get
    End Property
    Public ReadOnly Property ComboEquipmentLocation() As ctlADOFillCombo
        Get
            Return cbEquipLoc
        End Get
    End Property
    Public Property MasterCheckBoxVisible() As Boolean
        Get
            Return chkMaster.Visible
        End Get
        Set(ByVal Value As Boolean)
            chkMaster.Visible = Value
        End Set
    End Property
    ''' <summary>
    ''' Default indexed property with zero-based indexes: 0 to 6 return cbCustom1 to cbCustom7, and
    ''' any other value returns cbCustom8. For example, 7, 12 and -1 all return cbCustom8.
    ''' </summary>
    Default Public ReadOnly Property CustomCombo(ByVal index As Integer) As ctlADOFillCombo
        Get
            Dim cboReturn As ctlADOFillCombo = Nothing
            Select Case index
                Case 0
                    cboReturn = cbCustom1
                Case 1
                    cboReturn = cbCustom2
                Case 2
                    cboReturn = cbCustom3
                Case 3
                    cboReturn = cbCustom4
                Case 4
                    cboReturn = cbCustom5
                Case 5
                    cboReturn = cbCustom6
                Case 6
                    cboReturn = cbCustom7
                Case Else
                    cboReturn = cbCustom8
            End Select
            Return cboReturn
        End Get
    End Property
    ''' <summary>
    ''' Uses the same index mapping as CustomCombo, so label and combo at one index belong to the
    ''' same custom field. Out-of-range indexes return lblCustom8.
    ''' </summary>
    Public ReadOnly Property CustomLabel(ByVal index As Integer) As Label
        Get
            Dim lblReturn As Label = Nothing
            Select Case index
                Case 0
                    lblReturn = lblCustom1
                Case 1
                    lblReturn = lblCustom2
                Case 2
                    lblReturn = lblCustom3
                Case 3
                    lblReturn = lblCustom4
                Case 4
                    lblReturn = lblCustom5
                Case 5
                    lblReturn = lblCustom6
                Case 6
                    lblReturn = lblCustom7
                Case Else
                    lblReturn = lblCustom8
            End Select
            Return lblReturn
        End Get
    End Property
    ''' <summary>
    ''' This and the following pass-through properties act only on the controls. m_EquipObj picks up
    ''' such changes only when UpdateValues is called.
    ''' </summary>
    Public Property Mfg() As String
        Get
            Return cbMfg.Text
        End Get
        Set(ByVal Value As String)
            cbMfg.Text = Value
        End Set
    End Property
    Public Property Model() As String
        Get
            Return txtModel.Text
        End Get
        Set(ByVal Value As String)
            txtModel.Text = Value
        End Set
    End Property
    Public Property Serial() As String
        Get
            Return txtSerialNo.Text
        End Get
        Set(ByVal Value As String)
            txtSerialNo.Text = Value
        End Set
    End Property
    Public Property AgrNo() As String
        Get
            Return cbAgreement.Text
        End Get
        Set(ByVal Value As String)
            cbAgreement.Text = Value
        End Set
    End Property
    Public Property EquipLoc() As String
        Get
            Return cbEquipLoc.Text
        End Get
        Set(ByVal Value As String)
            cbEquipLoc.Text = Value
        End Set
    End Property
    Public Property SortCode() As String
        Get
            Return txtSortCode.Text
        End Get
        Set(ByVal value As String)
            txtSortCode.Text = value
        End Set
    End Property
    Public Property Notes() As String
        Get
            Return txtNotes.Text
        End Get
        Set(ByVal Value As String)
            txtNotes.Text = Value
        End Set
    End Property
    Public Property MfgCode() As String
        Get
            Return txtCode.Text
        End Get
        Set(ByVal Value As String)
            txtCode.Text = Value
        End Set
    End Property
    Public Property EqType() As String
        Get
            Return cbEqType.Text
        End Get
        Set(ByVal Value As String)
            cbEqType.Text = Value
        End Set
    End Property
    Public Property Custom1() As String
        Get
            Return cbCustom1.Text
        End Get
        Set(ByVal Value As String)
            cbCustom1.Text = Value
        End Set
    End Property
    Public Property Custom2() As String
        Get
            Return cbCustom2.Text
        End Get
        Set(ByVal Value As String)
            cbCustom2.Text = Value
        End Set
    End Property
    Public Property Custom3() As String
        Get
            Return cbCustom3.Text
        End Get
        Set(ByVal Value As String)
            cbCustom3.Text = Value
        End Set
    End Property
    Public Property Custom4() As String
        Get
            Return cbCustom4.Text
        End Get
        Set(ByVal Value As String)
            cbCustom4.Text = Value
        End Set
    End Property
    Public Property Custom5() As String
        Get
            Return cbCustom5.Text
        End Get
        Set(ByVal Value As String)
            cbCustom5.Text = Value
        End Set
    End Property
    Public Property Custom6() As String
        Get
            Return cbCustom6.Text
        End Get
        Set(ByVal Value As String)
            cbCustom6.Text = Value
        End Set
    End Property
    Public Property Custom7() As String
        Get
            Return cbCustom7.Text
        End Get
        Set(ByVal Value As String)
            cbCustom7.Text = Value
        End Set
    End Property
    Public Property Custom8() As String
        Get
            Return cbCustom8.Text
        End Get
        Set(ByVal Value As String)
            cbCustom8.Text = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter returns Date.MinValue for an empty picker. The setter applies the same blanking
    ''' rules as the EquipmentObject setter, so a year such as 1850 reads back as Date.MinValue.
    ''' </summary>
    Public Property Install() As Date
        Get
            If deInstallDate.Value IsNot Nothing Then
                Return CDate(deInstallDate.Value)
            Else
                Return Date.MinValue
            End If
        End Get
        Set(ByVal Value As Date)
            If Value = Date.MinValue Then
                deInstallDate.Value = Nothing
            Else
                If Value.Year < 1900 Then
                    deInstallDate.Value = Nothing
                Else
                    deInstallDate.Value = Value
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Follows the same empty and pre-1900 rules as Install, applied to the warranty picker.
    ''' </summary>
    Public Property Warranty() As Date
        Get
            If deWarrExpDate.Value IsNot Nothing Then
                Return CDate(deWarrExpDate.Value)
            Else
                Return Date.MinValue
            End If
        End Get
        Set(ByVal Value As Date)
            If Value = Date.MinValue Then
                deWarrExpDate.Value = Nothing
            Else
                If Value.Year < 1900 Then
                    deWarrExpDate.Value = Nothing
                Else
                    deWarrExpDate.Value = Value
                End If
            End If
        End Set
    End Property
    Public Property ID() As String
        Get
            Return txtID.Text
        End Get
        Set(ByVal Value As String)
            txtID.Text = Value
        End Set
    End Property
    Public Property Master() As Boolean
        Get
            Return chkMaster.Checked
        End Get
        Set(ByVal Value As Boolean)
            chkMaster.Checked = Value
        End Set
    End Property
    ''' <summary>
    ''' The number is appended without a duplicate check, so adding it twice lists it twice.
    ''' </summary>
    Public Sub AddAgreement(ByVal AgrNo As String)
        cbAgreement.Items.Add(AgrNo)
    End Sub
#End Region
    ''' <summary>
    ''' One handler covers key presses for the ID box, the type and location combos and all eight
    ''' custom combos. Each press is passed to Properstring with False.
    ''' </summary>
    Private Sub Properstring_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbEqType.KeyPress, cbCustom1.KeyPress, cbCustom2.KeyPress, cbCustom3.KeyPress, cbCustom4.KeyPress, cbCustom5.KeyPress, cbCustom6.KeyPress, cbCustom7.KeyPress, cbCustom8.KeyPress, cbEquipLoc.KeyPress, txtID.KeyPress
        Properstring(sender, e, False)
    End Sub
    Public Sub New()
        InitializeComponent()
        ' Both pickers are cleared at construction so a control with no record assigned shows no
        ' dates.
        deInstallDate.Value = Nothing
        deWarrExpDate.Value = Nothing
    End Sub
    Private Sub txtID_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtID.Validating
        ' Only a changed ID is checked, so keeping the loaded ID does not count the record's own
        ' ID as a duplicate. This reads m_EquipObj, so a record must be assigned first.
        If txtID.Text <> m_EquipObj.ID Then
            Dim exists As Boolean = False
            RaiseEvent CheckEquipmentIDExists(txtID.Text, exists)
            If exists Then
                ShowMessageBox("The ID you specified is already in use.", MsgBoxStyle.Critical, "Entry Error")
                ' Cancelling holds focus in the box, and clearing the text makes the user enter a
                ' different ID rather than resubmit the rejected one.
                e.Cancel = True
                txtID.Text = ""
                txtID.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The manufacturer is the only required field here. On failure, szError receives the message
    ''' and focus moves to the manufacturer combo. On success, szError is left untouched.
    ''' </summary>
    Public Function ValidateRequiredFields(ByRef szError As String) As Boolean
        If Len(cbMfg.Text) = 0 Then
            szError = "You must specify a manufacturer"
            cbMfg.Focus()
            Return False
        End If
        Return True
    End Function
    Private Sub cbAgreement_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbAgreement.SelectedIndexChanged
        Dim bReturn As Boolean = False
        RaiseEvent CheckOtherEquipOnAgr(cbAgreement.Text, bReturn)
        ' A True answer leaves Master unchanged, so this handler can check the box but never
        ' unchecks it.
        If bReturn = False Then chkMaster.Checked = True
    End Sub
End Class
