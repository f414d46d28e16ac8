''' <summary>
''' Enters or edits a memorized (recurring) credit card charge: the customer and invoice it pays, the
''' card, the amount and how often it is charged, and when it stops. On OK the screen is copied into
''' MemorizedTransaction; the caller saves it.
''' </summary>
Public Class frmMemorizedChargeTransaction
    Private m_Prop As ESCProperties
    Private m_objQB As QBInterface
    Private m_objPT As PeachtreeInt
    Private m_Lic As SolveTia.Interfaces.ILansaZo
    ''' <summary>
    ''' This is the object passed in through MemorizedTransaction. btnOK_Click writes the screen
    ''' back into it, and the caller reads it afterwards through the same property.
    ''' </summary>
    Private m_Charge As MemorizedCreditCardCharge

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Each pair holds a label caption and its input control. The loop below lays them out in
        ' list order, so adding a field to the screen means adding a pair here.
        Dim rows As New List(Of Object()) From {
            New Object() {"Name", txtName}, New Object() {"Customer", tbCustomer}, New Object() {"Location", cbLocation}, New Object() {"Invoice", txtInvoice},
            New Object() {"Name on card", txtNameOnCard}, New Object() {"Card number", txtCardNumber}, New Object() {"Expires", dteExpire},
            New Object() {"Security code", txtSecurityCode}, New Object() {"Billing address", txtAddress}, New Object() {"Billing zip", txtZip},
            New Object() {"Paid by", cbPayMethod}, New Object() {"Amount", txtAmount}}
        For Each row As Object() In rows
            ' RowCount is raised before the pair is added so that row r exists. For example, with
            ' RowCount at n, the label goes into column 0 of row n, the control into column 1, and
            ' RowCount becomes n+1.
            Dim r As Integer = tlpFields.RowCount
            tlpFields.RowCount = r + 1
            tlpFields.Controls.Add(New Label With {.Text = row(0), .AutoSize = True, .Anchor = AnchorStyles.Left}, 0, r)
            tlpFields.Controls.Add(CType(row(1), Control), 1, r)
        Next
    End Sub

    Public Property LogonName As String = ""

    ''' <summary>
    ''' Both combos get their connection here. cbPayMethod is filled at once with credit card
    ''' methods. cbLocation is filled later, for one customer, by the MemorizedTransaction setter
    ''' and by tbCustomer_LoadCustomer.
    ''' </summary>
    Public Sub SetPropertiesObject(ByVal Prop As ESCProperties)
        m_Prop = Prop
        tbCustomer.SetProperties(m_Prop)
        cbLocation.SetConnection(m_Prop.ConnectionObject)
        cbPayMethod.SetConnection(m_Prop.ConnectionObject)
        cbPayMethod.FillNameValue(ctlADOFillCombo.FillTypeEnum.CreditCardPaymentMethod)
    End Sub

    Public Sub SetQuickBooksObject(ByVal QB As QBInterface)
        m_objQB = QB
    End Sub

    Public Sub SetPeachtreeObject(ByVal PT As PeachtreeInt)
        m_objPT = PT
    End Sub

    Public Sub SetLicenseObject(ByVal Lic As SolveTia.Interfaces.ILansaZo)
        m_Lic = Lic
    End Sub

    ''' <summary>
    ''' The customer box is enabled here at the caller's request.
    ''' </summary>
    Public Sub EnableCustomerEdit()
        tbCustomer.Enabled = True
    End Sub

    Public Property MemorizedTransaction As MemorizedCreditCardCharge
        Get
            Return m_Charge
        End Get
        Set(ByVal value As MemorizedCreditCardCharge)
            m_Charge = value
            With m_Charge
                txtName.Text = .TransactionName
                tbCustomer.Value = .Customer
                ' The location list is refilled for this customer before a value is chosen, so the
                ' stored location can be selected from it.
                cbLocation.FillNameValue(ctlADOFillCombo.FillTypeEnum.Location, .Customer)
                cbLocation.Value = .Location
                txtInvoice.Text = .Invoice
                txtNameOnCard.Text = .NameOnCard
                txtCardNumber.Text = .CardNumber
                ' A Date equal to Nothing is the default date. An unset expiry or end date leaves
                ' the picker showing its previous value.
                If .ExpireDate <> Nothing Then dteExpire.Value = .ExpireDate
                txtSecurityCode.Text = .SecurityCode
                txtAddress.Text = .Address
                txtZip.Text = .BillingZipCode
                cbPayMethod.Value = .PayMethod
                txtAmount.Value = .Amount
                ctlChargeRecur.RecurObject = .RecurObject
                ' Each button is checked only when EndType matches its case, so a known EndType
                ' selects exactly one of the three.
                rbEndDate.Checked = .EndType = MemorizedCreditCardCharge.eEndType.SpecificDate
                rbBalanceZero.Checked = .EndType = MemorizedCreditCardCharge.eEndType.BalanceZero
                rbNoEnd.Checked = .EndType = MemorizedCreditCardCharge.eEndType.None
                If .EndDate <> Nothing Then dteEndDate.Value = .EndDate
            End With
        End Set
    End Property

    ''' <summary>
    ''' Raised when the customer box loads a customer. That customer's locations replace the list,
    ''' and the location given with the event is selected.
    ''' </summary>
    Private Sub tbCustomer_LoadCustomer(ByVal szCustomer As String, ByVal szLocation As String) Handles tbCustomer.LoadCustomer
        cbLocation.FillNameValue(ctlADOFillCombo.FillTypeEnum.Location, szCustomer)
        cbLocation.Value = szLocation
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Appending "" turns a Nothing customer into an empty string before Length is read. The
        ' amount must be greater than zero.
        If (tbCustomer.Value & "").Length = 0 OrElse txtCardNumber.Text.Trim.Length = 0 OrElse txtAmount.Value <= 0 Then
            ShowMessageBox("A customer, a card number and an amount are required.", MsgBoxStyle.Exclamation, "Memorized Charge")
            Return
        End If
        ' SaveScreen runs first so that the RecurObject copied below carries the schedule as
        ' entered on screen.
        ctlChargeRecur.SaveScreen()
        With m_Charge
            ' A blank name is replaced with a default. For example, customer C100 gives "Card
            ' charge C100".
            .TransactionName = IIf(txtName.Text.Trim.Length > 0, txtName.Text.Trim, "Card charge " & tbCustomer.Value)
            .Customer = tbCustomer.Value
            .Location = cbLocation.Value
            .Invoice = txtInvoice.Text.Trim
            .NameOnCard = txtNameOnCard.Text.Trim
            .CardNumber = txtCardNumber.Text.Trim
            ' If the expiry picker holds no date, the charge keeps its earlier ExpireDate.
            If IsDate(dteExpire.Value) Then .ExpireDate = CDate(dteExpire.Value)
            .SecurityCode = txtSecurityCode.Text.Trim
            .Address = txtAddress.Text.Trim
            .BillingZipCode = txtZip.Text.Trim
            .PayMethod = cbPayMethod.Value
            .Amount = txtAmount.Value
            .RecurObject = ctlChargeRecur.RecurObject
            .EndType = IIf(rbEndDate.Checked, MemorizedCreditCardCharge.eEndType.SpecificDate, IIf(rbBalanceZero.Checked, MemorizedCreditCardCharge.eEndType.BalanceZero, MemorizedCreditCardCharge.eEndType.None))
            ' EndDate is written only for the specific-date ending. With any other ending, the
            ' earlier EndDate stays on the object.
            If rbEndDate.Checked AndAlso IsDate(dteEndDate.Value) Then .EndDate = CDate(dteEndDate.Value)
        End With
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
