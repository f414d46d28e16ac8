' Collects and edits the payments tendered against one SalesRecord in a modal dialog, then
' optionally charges the credit card payments. The caller supplies the connection, properties and
' logon values, then assigns SalesRecordObject, which takes the invoice's own payment store,
' snapshots it into a backup and loads the first payment into the editing controls. The user edits
' one Tender at a time (m_CurrentTenderObject). WritePayment copies the controls into that tender,
' or into a new one appended to the shared store, and DisplayPayments redraws four slots and the
' balance. The Save tools can authorize and capture cards through QBMS (AuthorizeCreditCards, then
' ChargeCreditCards) or the MW web dialog before setting DialogResult OK. On closing, OK must pass
' VerifyPayments; any other result copies the backup back into the invoice, and the caller then
' reads ToSave, ToPrint or ToPrintReceipt.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmTender
    Inherits System.Windows.Forms.Form
    '=========================================================
    '   Modal dialog that allows the user to enter payments.
    '=========================================================

    Private Const TYPE_CASH As Integer = 2
    ''' <summary>
    ''' Payment type codes. DisplayPayMethodFrame stores the same numbers into m_iPrevPayType: 0 for
    ''' check, 1 for credit card and 2 for cash.
    ''' </summary>
    Private Const TYPE_CHECK As Integer = 0
    Private Const TYPE_CARD As Integer = 1

    ''' <summary>
    ''' Outcome codes held in m_iButtonPressed and persisted to LocalProperties.TenderState or
    ''' TenderStatePOS. ToSave, ToPrint and ToPrintReceipt each test one code, so at most one of
    ''' them is True.
    ''' </summary>
    Private Const B_SAVE As Integer = 0
    Private Const B_RECEIPT As Integer = 1
    Private Const B_PRINT As Integer = 2
    Private Const B_CLEAR As Integer = 3
    ''' <summary>
    ''' Load sets m_iButtonPressed to the literal 4, which equals B_BACK, so all three outcome
    ''' properties read False until a Save path calls SetButtonPressed.
    ''' </summary>
    Private Const B_BACK As Integer = 4

    ''' <summary>
    ''' Must be assigned before the form loads, because Load, WritePayment's callers and the toolbar
    ''' handlers read it without a Nothing check.
    ''' </summary>
    Private m_Invoice As SalesRecord = Nothing
    ''' <summary>
    ''' Clear sets this to B_CLEAR, which none of the outcome properties report.
    ''' </summary>
    Private m_iButtonPressed As Integer = 0

    Private m_objConn As SolveTia.DatabaseConnection = Nothing
    Private m_objProperties As ESCProperties = Nothing
    Private m_szLogonName As String = ""

    ''' <summary>
    ''' Holds the invoice's own PaymentsObject, not a copy, so every add, edit and Clear changes the
    ''' invoice directly. Only the backup lets a cancel undo those changes.
    ''' </summary>
    Private m_objPayStore As TenderPayments
    ''' <summary>
    ''' Filled by BackupPayments when the invoice is assigned. RestorePayments copies it back on any
    ''' close whose result is not OK.
    ''' </summary>
    Private m_objPayStoreBck As New TenderPayments
    ''' <summary>
    ''' Tender being edited. Nothing means the next WritePayment appends a new Tender; otherwise
    ''' that call overwrites this object in place.
    ''' </summary>
    Private m_CurrentTenderObject As Tender = Nothing

    ''' <summary>
    ''' Target that the tendered total is compared against in DisplayPayments, txtTender_Enter and
    ''' VerifyPayments.
    ''' </summary>
    Private m_dblInvAmount As Double = 0
    Private m_iPrevPayType As Integer = 0
    ''' <summary>
    ''' Starts as the form's creation time unless the caller sets LogonDate. It is used as the check
    ''' date for new entries and passed to Receivables for deposit numbers.
    ''' </summary>
    Private m_dtLogonDate As Date = Now
    Private m_szCustNo As String = ""

    ''' <summary>
    ''' Rebuilt by every AuthorizeCreditCards call and then reused by ChargeCreditCards, so a
    ''' capture only covers cards from the latest authorization pass.
    ''' </summary>
    Private m_arrayCreditCards As ArrayList = Nothing
    ''' <summary>
    ''' Session created on demand by OpenQBMSConnection and disposed by CloseQBMSConnection when the
    ''' form closes.
    ''' </summary>
    Private m_objQBMS As QBMerchantServices = Nothing
    ''' <summary>
    ''' True for POS and Credit POS invoices. It decides whether the print choice is read from and
    ''' saved to TenderStatePOS or TenderState.
    ''' </summary>
    Private m_POS As Boolean = False
    Private m_szInvType As String = ""

    '=========================================================
    '   Property: LogonDate
    '      Purpose - Keep track of Logon Date
    '=========================================================
    Public Property LogonDate() As Date
        Get
            LogonDate = m_dtLogonDate
        End Get
        Set(ByVal Value As Date)
            m_dtLogonDate = Value
        End Set
    End Property

    '=========================================================
    '   Property: LogonName
    '      Purpose - Keep track of Logon Name
    '=========================================================
    Public Property LogonName() As String
        Get
            LogonName = m_szLogonName
        End Get
        Set(ByVal Value As String)
            m_szLogonName = Value
        End Set
    End Property

    '=========================================================
    '   Function: SetConnection
    '      Purpose - Keep track of Database Connection
    '=========================================================
    Public Sub SetConnection(ByRef obj As SolveTia.DatabaseConnection)
        ' Must be set before FillPayMethods, SelectPayMethod and BackupPayments, which all use
        ' this connection.
        m_objConn = obj
    End Sub

    '=========================================================
    '   Function: SetProperties
    '      Purpose - Keep track of the properties object
    '=========================================================
    Public Sub SetProperties(ByRef obj As ESCProperties)
        ' Must be called before SalesRecordObject is assigned and before Load, because both read
        ' property values from this object without a Nothing check.
        m_objProperties = obj

        'Pass the properties object to the user control
        Me.CtlCreditCard1.SetProperties(obj)
        ' Fraud prevention fields are enabled only when the service setting is
        ' CreditCardServiceEnum.Intuit and a QBMS connection ticket is stored. OpenQBMSConnection
        ' later uses the same ticket.
        If (m_objProperties.Value(ESCPropertiesBase.eProperties.propCreditCardService) = modCreditCard.CreditCardServiceEnum.Intuit) _
        And (Len(m_objProperties.Value(ESCPropertiesBase.eProperties.propQBMSConnTicket)) > 0) Then
            CtlCreditCard1.FraudPreventionEnabled = True
        Else
            CtlCreditCard1.FraudPreventionEnabled = False
        End If
    End Sub

    '=========================================================
    '   Property: SalesRecordObject
    '      Purpose - Keep track of invoice
    '=========================================================
    Public Property SalesRecordObject() As SalesRecord
        Get
            Return m_Invoice
        End Get
        Set(ByVal Value As SalesRecord)
            m_Invoice = Value
            ' Quotes only change the caption; tendering works the same way.
            If m_Invoice.InvoiceType = "Quote" Then
                Text = "Prepayment"
            End If

            ' Example: a total of 100.00 plus applied credit payments of 25.00 gives 125.00 as the
            ' amount to tender.
            m_dblInvAmount = m_Invoice.Totals.Total + m_Invoice.AppliedCredits.TotalPayments()
            ' Taken by reference, so edits made in this dialog land in the invoice.
            m_objPayStore = m_Invoice.PaymentsObject
            m_szInvType = m_Invoice.InvoiceType
            m_szCustNo = m_Invoice.Customer

            CtlCreditCard1.CustNo = m_szCustNo

            Try
                ' The backup has to be taken here, before any editing, so that a cancel can return
                ' to this state. An error is reported and the setter continues.
                BackupPayments()
            Catch excBackup As Exception
                ShowMessageBox("Error backing up payments: " & excBackup.Message, MsgBoxStyle.Critical, "Error")
            End Try

            ' With existing payments the dialog opens in edit mode on the first one; with none,
            ' FillPayment shows blank fields for a new entry.
            If m_objPayStore.Payments.Count > 0 Then
                m_CurrentTenderObject = m_objPayStore.Payments(0)
            End If

            Try
                FillPayment()
            Catch excFillPay As Exception
                ShowMessageBox("Error filling payments: " & excFillPay.Message, MsgBoxStyle.Critical, "Error")
            End Try

            Try
                ' Receipt printing is enabled only for POS invoices. m_POS must be set before
                ' RestoreButtonPressed below, which uses it to choose the stored setting.
                If m_szInvType = "POS" Or m_szInvType = "Credit POS" Then
                    tb.Tools.Item("Receipt").SharedProps.Enabled = True
                    m_POS = True
                Else
                    tb.Tools.Item("Receipt").SharedProps.Enabled = False
                    m_POS = False
                End If
            Catch excEnabled As Exception
                ShowMessageBox("Setting receipt enabled value: " & excEnabled.Message, MsgBoxStyle.Critical, "Error")
            End Try

            Try
                RestoreButtonPressed()
            Catch excButton As Exception
                ShowMessageBox("Error restoring button pressed: " & excButton.Message, MsgBoxStyle.Critical, "Error")
            End Try
        End Set
    End Property

    '========================================================================
    '  Property: ToPrint
    '    Purpose - Flag to determine to print an invoice after charging
    '              tendering and after the invoice is saved.
    '========================================================================
    Public ReadOnly Property ToPrint() As Boolean
        Get
            ' Read by the caller after the dialog closes; True only when SetButtonPressed found
            ' the Print tool checked.
            If m_iButtonPressed = B_PRINT Then
                ToPrint = True
            Else
                ToPrint = False
            End If
        End Get
    End Property

    '========================================================================
    '  Property: ToPrintReceipt
    '    Purpose - Flag to determine to print a receipt after charging
    '              tendering and after the invoice is saved.
    '========================================================================
    Public ReadOnly Property ToPrintReceipt() As Boolean
        Get
            If m_iButtonPressed = B_RECEIPT Then
                ToPrintReceipt = True
            Else
                ToPrintReceipt = False
            End If
        End Get
    End Property

    '========================================================================
    '  Property: ToSave
    '    Purpose - Flag to determine if user is ok with saving invoice.
    '              After tendering has completed, this property can be used
    '              to determine if the invoice should be saved.
    '========================================================================
    Public ReadOnly Property ToSave() As Boolean
        Get
            If m_iButtonPressed = B_SAVE Then
                ToSave = True
            Else
                ToSave = False
            End If
        End Get
    End Property

    '=========================================================
    '   Function: Form_Unload
    '      Purpose - Make sure saves happen
    '=========================================================
    Private Sub frmTender_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing with OK is refused while VerifyPayments reports an overpayment with no cash
        ' tender. The dialog stays open and the QBMS session is kept.
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            If VerifyPayments() = False Then
                eventArgs.Cancel = True
                Exit Sub
            End If
        End If
        ' Reached on every close not refused above, whatever the result.
        CloseQBMSConnection()
        If Me.DialogResult <> Windows.Forms.DialogResult.OK Then 'user canceled
            ' Any result other than OK, including the window's close box, replaces the invoice's
            ' payments with copies of the backup and discards the edits made here.
            RestorePayments()
        End If
    End Sub

    '=========================================================
    '   Function: Form_Activate
    '=========================================================
    Private Sub frmTender_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated

    End Sub

    ''' <summary>
    ''' Runs after SetProperties and SalesRecordObject, since it reads m_objProperties and m_Invoice
    ''' without checks.
    ''' </summary>
    Private Sub frmTender_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        m_iPrevPayType = TYPE_CASH
        ' 4 is B_BACK, so ToSave, ToPrint and ToPrintReceipt stay False if the user leaves without
        ' saving.
        m_iButtonPressed = 4
        DisplayPayments()
        ' DisplayPayMethodFrame first calls SelectPayMethod, so the account and payment type
        ' follow the method currently in the combo.
        DisplayPayMethodFrame()

        ' Save and Charge is shown only when a card service is configured.
        If m_objProperties.Value(ESCPropertiesBase.eProperties.propCreditCardService) <> modCreditCard.CreditCardServiceEnum.None Then
            tb.Tools.Item("Save and Charge").SharedProps.Visible = True
        Else
            tb.Tools.Item("Save and Charge").SharedProps.Visible = False
        End If

        'Check for packages that don't keep deposits
        If m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = EnumModulePackage.mpKeepItSimple Then
            lblDepositCheck.Visible = False
            txtDepositCheck.Visible = False
            lblDepositCash.Visible = False
            txtDepositCash.Visible = False
        End If

        ' Deposited payments are view only. Both save tools are disabled, but Clear and cancel
        ' still run.
        If m_Invoice.PaymentsObject.Deposited = True Then
            Me.tb.Tools.Item("Save").SharedProps.Enabled = False
            Me.tb.Tools.Item("Save and Charge").SharedProps.Enabled = False
            ShowMessageBox("The tendered payments have been deposited and can't be modified", MsgBoxStyle.Information, "OK")
        End If

    End Sub

    Private Sub cboPayment_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboPayment.KeyPress
        Properstring(eventSender, eventArgs, False)
    End Sub

    Private Sub cboPayment_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPayment.LostFocus

        ' Keeps focus in the combo until its text is one of the three types that WritePayment and
        ' DisplayPayMethodFrame handle.
        If cboPayment.Text <> "Cash" And cboPayment.Text <> "Check" And cboPayment.Text <> "Credit Card" Then
            cboPayment.Focus()
            Exit Sub
        End If
    End Sub

    Private Sub cboPayMethod_CommittedValue(ByVal e As System.EventArgs) Handles cboPayMethod.CommittedValue
        ' Picking a method looks up its account and type, then shows the frame for that type.
        SelectPayMethod()
        DisplayPayMethodFrame()

    End Sub
    '=========================================================
    '   Function: cmdAddPayment_Click
    '      Purpose - Take an amount from the 'amount tendered'
    '                edit and place it in the payment collection
    '=========================================================
    Private Sub cmdAddPayment_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddPayment.Click
        ' Val returns 0 for empty or non-numeric text, so such input adds nothing here.
        If Val(txtTender.Text) <> 0 Then
            ' WritePayment returns 0 on success and -1 after a failed check or an error; on -1 the
            ' fields stay as entered.
            If WritePayment() = 0 Then
                'Allow the user to tender out all of the payments.
                If Val(txtTender.Text) > 0 Then

                    'Put the next payment up
                    If m_objPayStore.Payments.Count = 4 Then
                        m_CurrentTenderObject = m_objPayStore.Payments(3)
                    Else
                        m_CurrentTenderObject = Nothing
                    End If

                    FillPayment()
                End If
            End If
        End If

        'Give the user a little more control over the keyboard
        cboPayMethod.Focus()
    End Sub

    '=========================================================
    '   Sub: FillPayment
    '      Purpose - Show the details of a current payment
    '=========================================================
    Private Sub FillPayment()
        ' Copies m_CurrentTenderObject into the editing controls, or resets the controls for a new
        ' payment when it is Nothing. The button caption shows which of the two modes the next
        ' WritePayment will use.
        Dim objTender As Tender

        Try
            If Not (m_CurrentTenderObject Is Nothing) Then
                objTender = m_CurrentTenderObject

                Try
                    ' A tender with a zero amount leaves the previous contents of the controls in
                    ' place.
                    If objTender.Amount <> 0 Then
                        Try
                            ' The ######0.00 format gives at least one integer digit, two decimals
                            ' and no thousands separator, e.g. 5 becomes 5.00, so Val can read it
                            ' back.
                            txtTender.Text = Format(objTender.Amount, "######0.00")
                            cboPayMethod.Text = objTender.PayMethod
                            cboPayment.Text = objTender.PayType
                            txtAccount.Text = objTender.Account
                            'check
                            txtCheck.Text = objTender.Check
                            ' A failure setting the picker, such as a date outside its allowed
                            ' range, is ignored so the remaining fields still load.
                            Try
                                dtpCheckDate.Value = objTender.CheckDate
                            Catch excCheckDate As Exception
                            End Try
                            ' An empty stored deposit number is replaced with one from
                            ' RecGetDeposit, except under mpKeepItSimple, where Load hides the
                            ' deposit fields.
                            If Len(objTender.DepositNum) = 0 Then
                                If m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) <> EnumModulePackage.mpKeepItSimple Then
                                    txtDepositCheck.Text = RecGetDeposit()
                                Else
                                    txtDepositCheck.Text = ""
                                End If
                            Else
                                txtDepositCheck.Text = objTender.DepositNum
                            End If

                            'credit card
                            CtlCreditCard1.NameOnCard = objTender.NameCard
                            CtlCreditCard1.CardNumber = objTender.CardNumber
                            ' DepositDate holds the card expiry for card tenders; WritePayment
                            ' stores ExpireDate back into the same field.
                            CtlCreditCard1.ExpireDate = objTender.DepositDate
                            CtlCreditCard1.Authorization = objTender.Auth
                            CtlCreditCard1.Track2Data = objTender.Track2Data
                            CtlCreditCard1.BillingZip = objTender.BillingZip
                            CtlCreditCard1.SecurityCode = objTender.SecurityCode
                            CtlCreditCard1.TransID = objTender.TransID

                            ' Both deposit boxes show the same stored DepositNum. WritePayment
                            ' writes back only the box that matches the pay type.
                            If Len(objTender.DepositNum) = 0 Then
                                txtDepositCash.Text = RecGetDeposit()
                            Else
                                txtDepositCash.Text = objTender.DepositNum
                            End If

                            'help distinguish between an edit or an add
                            cmdAddPayment.Text = "Save Payment"

                        Catch excValue As Exception
                            ShowMessageBox("Error filling value", MsgBoxStyle.Critical, "Error")
                        End Try
                    End If
                Catch excRead As Exception
                    ShowMessageBox("Error reading amount value", MsgBoxStyle.Critical, "Error")
                End Try

                objTender = Nothing
            Else
                txtTender.Text = ""
                txtCheck.Text = ""
                ' New entries default the check date to the logon date.
                dtpCheckDate.Value = m_dtLogonDate
                If m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) <> EnumModulePackage.mpKeepItSimple Then
                    txtDepositCheck.Text = RecGetDeposit()
                Else
                    txtDepositCheck.Text = ""
                End If
                If m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) <> EnumModulePackage.mpKeepItSimple Then
                    txtDepositCash.Text = RecGetDeposit()
                Else
                    txtDepositCash.Text = ""
                End If
                ' The card control is reset so details from a previous tender are not carried into
                ' the new one.
                CtlCreditCard1.ClearFields()

                'help distinguish between an edit or an add
                cmdAddPayment.Text = "Add Payment"
            End If
        Catch excPayment As Exception
            ShowMessageBox("Error accessing current payment", MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    '=========================================================
    '   Function: ClearFields
    '      Purpose - Remove all tenders from both
    '                m_Invoice and m_PayStore.
    '=========================================================
    Private Sub ClearFields()

        ' Empties the invoice's own payment list, not just the screen. Closing without OK still
        ' restores the list from the backup.
        m_CurrentTenderObject = Nothing
        m_objPayStore.Payments.Clear()
        FillPayment()
        DisplayPayments()
        DisplayPayMethodFrame()

    End Sub

    '=========================================================
    '   Function: WritePayment
    '      Purpose - Write an individual payment
    '=========================================================
    Private Function WritePayment() As Integer
        ' Returns 0 on success or when the amount is 0, and -1 after a failed check or an
        ' exception. When no tender is current, it creates and appends a new Tender, which stays
        ' current afterwards.
        Dim objTender As Tender

        Try

            WritePayment = 0
            ' A zero amount counts as success, so the Save paths can continue with the payments
            ' already stored.
            If Val(txtTender.Text) = 0 Then
                WritePayment = 0
                Exit Function
            End If

            'Verify required fields
            If cboPayMethod.Value.Length = 0 Then
                ShowMessageBox("You must select a payment method", MsgBoxStyle.Critical, "Error")
                cboPayMethod.Focus()
                WritePayment = -1
                Exit Function
            End If

            ' Only checks need extra data here; card and cash entries are accepted with whatever
            ' fields are filled.
            If cboPayment.Text = "Check" And (Len(RTrim(txtCheck.Text)) = 0) Then
                txtCheck.Focus()
                ShowMessageBox("You must provide a check number.", MsgBoxStyle.Exclamation, "Error")
                WritePayment = -1
                Exit Function
            End If

            ' The new Tender is appended first. The store holds the same object, so the
            ' assignments below appear in the list.
            If m_CurrentTenderObject Is Nothing Then
                m_CurrentTenderObject = New Tender
                m_objPayStore.Payments.Add(m_CurrentTenderObject)
            End If

            objTender = m_CurrentTenderObject

            If Val(txtTender.Text) <> 0 Then
                objTender.Amount = Val(txtTender.Text)
                objTender.PayType = cboPayment.Text
                objTender.Account = txtAccount.Text
                objTender.PayMethod = cboPayMethod.Text
                objTender.CheckDate = dtpCheckDate.Value
                ' Only the fields for the chosen type are overwritten. Values from an earlier type
                ' on the same tender stay as they were.
                Select Case objTender.PayType
                    Case "Check"
                        objTender.Check = txtCheck.Text
                        objTender.DepositNum = txtDepositCheck.Text
                        If m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) <> EnumModulePackage.mpKeepItSimple Then
                            ' Each check or cash write passes the deposit number to Receivables
                            ' through RecSaveDeposit, except under mpKeepItSimple.
                            RecSaveDeposit(txtDepositCheck.Text)
                        End If

                    Case "Credit Card"
                        ' Card tenders store the method name in Check as well as in CardType.
                        objTender.Check = cboPayMethod.Text
                        objTender.CardType = cboPayMethod.Text
                        objTender.NameCard = CtlCreditCard1.NameOnCard
                        objTender.CardNumber = CtlCreditCard1.CardNumber
                        ' The card expiry is kept in DepositDate, which FillPayment and
                        ' AuthorizeCreditCards read back as the expiry.
                        objTender.DepositDate = CtlCreditCard1.ExpireDate
                        objTender.Auth = CtlCreditCard1.Authorization
                        objTender.Track2Data = CtlCreditCard1.Track2Data
                        objTender.SecurityCode = CtlCreditCard1.SecurityCode
                        objTender.BillingZip = CtlCreditCard1.BillingZip
                        objTender.TransID = CtlCreditCard1.TransID

                    Case "Cash"
                        ' Cash tenders store the literal Cash in Check.
                        objTender.Check = "Cash"
                        objTender.DepositNum = txtDepositCash.Text
                        If m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) <> EnumModulePackage.mpKeepItSimple Then
                            RecSaveDeposit(txtDepositCash.Text)
                        End If
                End Select
            Else
                objTender.Clear()
            End If

            ' Every card write, including an edit, is logged through a separate QBMerchantServices
            ' object with number, authorization, amount and name. It is not m_objQBMS.
            If objTender.PayType = "Credit Card" Then
                Dim objQBMS As QBMerchantServices = New QBMerchantServices(m_objConn)
                objQBMS.LogQBMSDirect(objTender.CardNumber, objTender.Auth, objTender.Amount, "WritePayment", objTender.NameCard)
            End If

            objTender = Nothing
            ' Redraws the slots and balance from the store so the display matches the write.
            DisplayPayments()

        Catch exc As Exception
            ShowMessageBox("Error writing payment.  Error:" & exc.Message, MsgBoxStyle.Exclamation, "Tender Payment Error")
            WritePayment = -1
        End Try

    End Function

    '=========================================================
    '   Procedure: DisplayPayments
    '      Purpose - The purpose of this procedure is to display
    '      the current payments/totals
    '=========================================================
    Private Sub DisplayPayments()
        ' Fills four label pairs from the first four tenders and shows balance or change against
        ' m_dblInvAmount, using m_objPayStore.Total for the paid amount.
        Dim i As Integer
        Dim szTypes As String
        Dim szPayments As String
        Dim dblTotal As Double

        For i = 0 To 3
            szTypes = ""
            szPayments = ""

            ' Slots with no tender jump to ClearDisplay with empty strings, which blanks labels
            ' left over from a longer list.
            If (m_objPayStore.Payments.Count - 1) < i Then
                GoTo ClearDisplay
            End If

            With m_objPayStore.Payments(i)
                ' A zero-amount tender leaves its slot blank.
                If .Amount <> 0 Then
                    szTypes = .PayType
                    szPayments = "$" & Format(.Amount, "######0.00")
                End If
            End With

ClearDisplay:
            Select Case i
                Case 0
                    lblType_0.Text = szTypes
                    lblPayment_0.Text = szPayments
                Case 1
                    lblType_1.Text = szTypes
                    lblPayment_1.Text = szPayments
                Case 2
                    lblType_2.Text = szTypes
                    lblPayment_2.Text = szPayments
                Case 3
                    lblType_3.Text = szTypes
                    lblPayment_3.Text = szPayments
            End Select
        Next

        dblTotal = m_objPayStore.Total

        ' Example: with 125.00 due, payments of 150.00 show CHANGE DUE $25.00 and payments of
        ' 100.00 show BALANCE DUE $25.00. Equal amounts show CHANGE DUE $0.00.
        If dblTotal < m_dblInvAmount Then
            lblChange.Text = "BALANCE DUE:"
            lblBalance.Text = Format(m_dblInvAmount - dblTotal, "$#,###,##0.00")
        Else
            lblChange.Text = "CHANGE DUE:"
            lblBalance.Text = Format(dblTotal - m_dblInvAmount, "$#,###,##0.00")
        End If

        lblTotalAmt.Text = Format(m_dblInvAmount, "$#,###,##0.00")

    End Sub

    '=========================================================
    '   Function: txtTender_GotFocus
    '      Purpose - Determine what the default value is for the
    '                next payment
    '=========================================================
    Private Sub txtTender_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTender.Enter
        ' For a new payment of any type but cash, the box is prefilled with the remaining balance,
        ' e.g. 125.00 due and 100.00 paid gives 25.00. Nothing is filled when the balance is zero
        ' or negative. Cash is left as typed, so the user can enter more than is due.
        If cboPayment.Text <> "Cash" And m_CurrentTenderObject Is Nothing Then
            If m_dblInvAmount - m_objPayStore.Total > 0 Then
                txtTender.Text = Format(m_dblInvAmount - m_objPayStore.Total, "######0.00")
            End If
        End If
    End Sub

    '=========================================================
    '   Function: txtTender_Validating
    '      Purpose - If the invoice is a credit memo or credit pos
    '                then switch the sign on the amount tendered.
    '=========================================================
    Private Sub txtTender_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtTender.Validating
        ' On Credit Memo and Credit POS invoices a positive amount is negated, e.g. 20 becomes
        ' -20.00. Negative amounts, and all amounts on other invoice types, are only reformatted;
        ' text that isn't numeric becomes 0.00.
        If (m_szInvType = "Credit Memo" Or m_szInvType = "Credit POS") And Val(txtTender.Text) > 0 Then
            txtTender.Text = Format(-Val(txtTender.Text), "######0.00")
        Else
            txtTender.Text = Format(Val(txtTender.Text), "######0.00")
        End If
    End Sub

    '=========================================================
    '   Function: VerifyPayments
    '      Purpose - Verify if it's ok to save the current
    '                payments or that payments are done.
    '=========================================================
    Private Function VerifyPayments() As Boolean
        ' Returns True unless the payments exceed the invoice amount and no tender is cash.
        Dim objTender As Tender

        VerifyPayments = True

        ' Compares whole cents. Both sides are multiplied by 100 and converted with CLng, which
        ' rounds, so 125.004 and 125.00 both become 12500 and compare equal.
        If CLng(m_objPayStore.Total * 100) > CLng(m_dblInvAmount * 100) Then
            VerifyPayments = False
            ' Any single cash tender accepts the overpayment; the surplus is shown as change due.
            For Each objTender In m_objPayStore.Payments
                With objTender
                    If .PayType = "Cash" Then
                        VerifyPayments = True
                    End If
                End With
            Next

            If Not VerifyPayments Then
                ShowMessageBox("Invoice has been overpaid and there is no cash payment.", MsgBoxStyle.Critical, "Error")
            End If
        End If
    End Function

    '=========================================================
    '   Procedure: FillPayMethods
    '      Purpose - Fill the payment method drop down
    '=========================================================
    Public Sub FillPayMethods()
        ' Reads m_szInvType, so the caller must run it after assigning SalesRecordObject for the
        ' credit memo filter to take effect.
        cboPayMethod.SetConnection(m_objConn)
        cboPayMethod.RequireListEntry = True

        ' Under mpProfessional, credit memo types list only methods whose account description is
        ' not UNDEPOSITED FUNDS. All other cases list every method of type A, X or R, the three
        ' codes SelectPayMethod maps to payment types.
        If m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = EnumModulePackage.mpProfessional Then
            If m_szInvType = "Credit Memo" Or m_szInvType = "Credit POS" Then
                cboPayMethod.FillNameValue("SELECT PayMethod AS Name, PayMethod AS Value, PayMethodInactive AS Inactive FROM PayMethd INNER JOIN COA ON PayMethd.[Account] = COA.Account WHERE COA.[Desc] <> 'UNDEPOSITED FUNDS' and (Paymethd.[Type] = 'A' or Paymethd.[Type] = 'X' or Paymethd.[Type] = 'R') ORDER BY PayMethod", True, False)
            Else
                cboPayMethod.FillNameValue("SELECT PayMethod AS Name, PayMethod AS Value, PayMethodInactive AS Inactive FROM PayMethd WHERE [Type] = 'A' or [Type] = 'X' or [Type] = 'R' ORDER BY PayMethod", True, False)
            End If
        Else
            cboPayMethod.FillNameValue("SELECT PayMethod AS Name, PayMethod AS Value, PayMethodInactive AS Inactive FROM PayMethd WHERE [Type] = 'A' or [Type] = 'X' or [Type] = 'R' ORDER BY PayMethod", True, False)
        End If


        ' The first method is selected by default. An empty list raises a warning only under
        ' mpProfessional, and that message speaks of the credit memo filter.
        If cboPayMethod.Items.Count > 0 Then
            cboPayMethod.SelectedIndex = 0
        Else
            If m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = EnumModulePackage.mpProfessional Then
                ShowMessageBox("There are no payment methods that will work properly with a credit memo.  Make sure you have set up a payment method that does NOT go to the undeposited funds account.", MsgBoxStyle.Critical, "Error")
            End If
        End If
    End Sub


    '=========================================================
    '   Procedure: SelectPayMethod
    '      Purpose - The purpose of this procedure is to select
    '      the payment method and determine it's account number
    '=========================================================
    Private Sub SelectPayMethod()

        ' Looks up the chosen method in PayMethd and copies its account into txtAccount. The type
        ' code sets cboPayment: A gives Cash, X gives Check and R gives Credit Card. Any other
        ' code, or no matching row, leaves cboPayment unchanged.
        Dim rs As SolveTia.Recordset
        Dim szPayMethod As String

        If Len(cboPayMethod.Text) > 0 Then

            rs = New SolveTia.Recordset
            ' Doubling single quotes keeps a name like Owner's Draw as one SQL literal (Owner''s
            ' Draw).
            szPayMethod = Replace(cboPayMethod.Text, "'", "''")
            With rs
                .Open("SELECT [PayMethod], [Account], [Type] FROM PayMethd WHERE [PayMethod] = '" & szPayMethod & "'", m_objConn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                If Not .EOF Then
                    txtAccount.Text = .Fields("Account").Value
                    Select Case .Fields("Type").Value
                        Case "A"
                            cboPayment.Text = "Cash"
                        Case "X"
                            cboPayment.Text = "Check"
                        Case "R"
                            cboPayment.Text = "Credit Card"
                    End Select
                End If
                .Close()
            End With
            rs = Nothing
        End If
    End Sub

    '=========================================================
    '   Procedure: BackupPayments
    '      Purpose - Create a backup copy of the user's payment
    '                in case they cancel
    '=========================================================
    Private Sub BackupPayments()
        '  Make a copy of the current payments in case we have to revert
        '
        Dim objTender As Tender
        ' Copies every field into new Tender objects, so later edits to the invoice's tenders do
        ' not reach the backup. The backup store gets the connection and properties and then Init
        ' before the copies are added.
        Dim objNew As Tender

        Try
            m_objPayStoreBck.SetConnectionObject(m_objConn)
            m_objPayStoreBck.SetPropertiesObject(m_objProperties)
            m_objPayStoreBck.Init()

            For Each objTender In m_objPayStore.Payments
                objNew = New Tender
                objNew.Account = objTender.Account
                objNew.Amount = objTender.Amount
                objNew.Auth = objTender.Auth
                objNew.BillingZip = objTender.BillingZip
                objNew.CardNumber = objTender.CardNumber
                objNew.CardType = objTender.CardType
                objNew.Check = objTender.Check
                objNew.CheckDate = objTender.CheckDate
                objNew.DepositNum = objTender.DepositNum
                objNew.DepositDate = objTender.DepositDate
                objNew.NameCard = objTender.NameCard
                objNew.PayMethod = objTender.PayMethod
                objNew.PayType = objTender.PayType
                objNew.SecurityCode = objTender.SecurityCode
                objNew.Track2Data = objTender.Track2Data
                objNew.TransID = objTender.TransID
                objNew.ExpDate = objTender.ExpDate
                m_objPayStoreBck.Payments.Add(objNew)
            Next
        Catch exc As Exception
            ShowMessageBox("Backup payments: " & exc.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    '=========================================================
    '   Procedure: RestorePayments
    '      Purpose - Restore the original payments
    '=========================================================
    Private Sub RestorePayments()
        '  Return to original payments
        '
        Dim objTender As Tender
        ' Refills the invoice's list with fresh copies, so the backup objects themselves never
        ' enter the live list. m_CurrentTenderObject still points at the old tender afterwards;
        ' this runs only while the form is closing.
        Dim objNew As Tender
        m_objPayStore.Payments.Clear()

        For Each objTender In m_objPayStoreBck.Payments
            objNew = New Tender
            objNew.Account = objTender.Account
            objNew.Amount = objTender.Amount
            objNew.Auth = objTender.Auth
            objNew.BillingZip = objTender.BillingZip
            objNew.CardNumber = objTender.CardNumber
            objNew.CardType = objTender.CardType
            objNew.Check = objTender.Check
            objNew.CheckDate = objTender.CheckDate
            objNew.DepositNum = objTender.DepositNum
            objNew.DepositDate = objTender.DepositDate
            objNew.NameCard = objTender.NameCard
            objNew.PayMethod = objTender.PayMethod
            objNew.PayType = objTender.PayType
            objNew.SecurityCode = objTender.SecurityCode
            objNew.Track2Data = objTender.Track2Data
            objNew.TransID = objTender.TransID
            objNew.ExpDate = objTender.ExpDate
            m_objPayStore.Payments.Add(objNew)
        Next
    End Sub

    '=========================================================
    '   Function: RecGetDeposit
    '      Purpose - Get the next deposit number.  Deposit number
    '                is also referred to as statement and a reference number.
    '=========================================================
    Private Function RecGetDeposit() As String

        ' Only under mpLibra does it ask Receivables for the next deposit number, using the logon
        ' date. Every other package gets an empty string, even when the caller has already
        ' excluded mpKeepItSimple.
        Dim objRec As Receivables

        If m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = EnumModulePackage.mpLibra Then
            RecGetDeposit = ""
            objRec = New Receivables
            objRec.SetConnection(m_objConn)
            objRec.LogonDate = m_dtLogonDate
            RecGetDeposit = objRec.RecGetDeposit()
            objRec.Dispose()
            objRec = Nothing
        Else
            RecGetDeposit = ""
        End If
    End Function

    '=========================================================
    '  Procedure: RecSaveDeposit
    ' Purpose - Save the deposit number
    '=========================================================
    Private Sub RecSaveDeposit(ByVal dep As String)
        ' Unlike RecGetDeposit, this does not check the package itself; WritePayment skips it only
        ' for mpKeepItSimple.
        Dim objRec As Receivables

        objRec = New Receivables
        objRec.SetConnection(m_objConn)
        objRec.LogonDate = m_dtLogonDate
        objRec.RecSaveDeposit(dep)
        objRec.Dispose()
        objRec = Nothing
    End Sub

    '=========================================================
    '   Function: ClickPayment
    '      Purpose - The purpose of this procedure is to emulate
    '      clicking a payment.
    '=========================================================
    Private Sub ClickPayment(ByVal i As Integer)
        'Make sure that user selected an existing payment.
        If i < m_objPayStore.Payments.Count Then
            'We have an existing payment.
            m_CurrentTenderObject = m_objPayStore.Payments(i)
            ' Indexes past the end of the list, i.e. empty slots, are ignored. The frame refresh
            ' re-runs SelectPayMethod on the loaded method, which can reset cboPayment to that
            ' method's stored type.
            FillPayment()
            DisplayPayMethodFrame()
        End If
    End Sub

    '=========================================================
    '      Event procedures that respond to lbl_Clicks
    '=========================================================
    Private Sub lblPayment_0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblPayment_0.Click
        ' The type label and the amount label of a slot both route to the same index.
        ClickPayment(0)
    End Sub

    Private Sub lblPayment_1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblPayment_1.Click
        ClickPayment(1)
    End Sub

    Private Sub lblPayment_2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblPayment_2.Click
        ClickPayment(2)
    End Sub

    Private Sub lblPayment_3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblPayment_3.Click
        ClickPayment(3)
    End Sub

    Private Sub lblType_0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblType_0.Click
        ClickPayment(0)
    End Sub

    Private Sub lblType_1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblType_1.Click
        ClickPayment(1)
    End Sub

    Private Sub lblType_2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblType_2.Click
        ClickPayment(2)
    End Sub

    Private Sub lblType_3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblType_3.Click
        ClickPayment(3)
    End Sub
    Private Sub cboPayMethod_SelectionChangeCommitted(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPayMethod.SelectionChangeCommitted

    End Sub

    Private Sub DisplayPayMethodFrame()

        ' Re-reads the method's type first so the visible frame matches the selected method. After
        ' that exactly one frame is shown, or none if the text is not one of the three types.
        SelectPayMethod()
        Me.framePayTypeCheck.Visible = False
        Me.framePayTypeCredit.Visible = False
        Me.framePayTypeCash.Visible = False

        Select Case cboPayment.Text
            Case "Cash"
                Me.framePayTypeCash.Visible = True
                ' These numbers match the TYPE_ constants.
                m_iPrevPayType = 2
            Case "Check"
                Me.framePayTypeCheck.Visible = True
                m_iPrevPayType = 0

            Case "Credit Card"
                Me.framePayTypeCredit.Visible = True
                m_iPrevPayType = 1
        End Select

    End Sub

    ''' <summary>
    ''' Reuses a session that is already initialized. Otherwise it sets the stored connection ticket
    ''' with UsePTC off and initializes. On failure the object is disposed and cleared, so the next
    ''' call starts over.
    ''' </summary>
    Private Function OpenQBMSConnection() As Boolean

        OpenQBMSConnection = False

        If m_objQBMS Is Nothing Then
            m_objQBMS = New QBMerchantServices(m_objConn)
        End If

        If m_objQBMS.ConnectionInitialized = False Then
            m_objQBMS.UsePTC = False
            m_objQBMS.ConnectionTicket = m_objProperties.Value(ESCPropertiesBase.eProperties.propQBMSConnTicket)
            If m_objQBMS.InitializeConnection = True Then
                OpenQBMSConnection = True
            Else
                OpenQBMSConnection = False
                m_objQBMS.Dispose()
                m_objQBMS = Nothing
            End If
        Else
            OpenQBMSConnection = True
        End If

    End Function

    ''' <summary>
    ''' Called from FormClosing, so the session is disposed on every completed close.
    ''' </summary>
    Private Sub CloseQBMSConnection()
        If Not (m_objQBMS Is Nothing) Then
            m_objQBMS.Dispose()
            m_objQBMS = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Charges, in list order, each card tender whose Auth is empty and stops at the first failure.
    ''' Tenders that already have an authorization are skipped, so a second call does not charge
    ''' them again. Returns True when there is nothing to charge.
    ''' </summary>
    Private Function ChargeCreditCardsMW() As Boolean
        Dim blnSuccess As Boolean
        Dim t As Tender

        ChargeCreditCardsMW = True

        For Each t In Me.m_objPayStore.Payments

            If t.PayType = "Credit Card" Then
                If String.IsNullOrEmpty(t.Auth) Then
                    Dim szStatus As String = ""
                    ' On success ChargeCreditCardMW fills Auth on the tender, which the message
                    ' below shows and later calls use to skip it.
                    blnSuccess = ChargeCreditCardMW(t, szStatus)
                    If blnSuccess = False Then
                        ShowMessageBox(szStatus, MsgBoxStyle.Exclamation, "Credit Card Capture")
                        ChargeCreditCardsMW = False
                        Exit For 'exit loop, there was a failed tender
                    Else
                        ShowMessageBox("Credit card processed successfully, authorization number is " & t.Auth, MsgBoxStyle.Information, "OK")
                    End If
                End If
            End If

        Next
    End Function
    ''' <summary>
    ''' Builds a transaction from the MW site settings, the tender amount and the invoice, validates
    ''' it, and runs it through frmCreditCardChargeWeb. On OK with a successful result, the returned
    ''' card details are written into objTender, the same object the store holds, and it returns
    ''' True.
    ''' </summary>
    Private Function ChargeCreditCardMW(ByRef objTender As Tender, ByRef szStatus As String) As Boolean
        Dim objTran As SolveTia.MerchantWareTransaction
        Dim frmMW As frmCreditCardChargeWeb
        Dim count As Counters

        'Update counter for programs with no access to the counters.
        count = New Counters
        ' The counter uses the properties object's connection, not m_objConn.
        count.SetConnection(m_objProperties.ConnectionObject)

        objTran = New SolveTia.MerchantWareTransaction
        With objTran
            .SiteID = m_objProperties.Value(ESCPropertiesBase.eProperties.propMWSiteID)
            .Key = m_objProperties.Value(ESCPropertiesBase.eProperties.propMWKey)
            .Name = m_objProperties.Value(ESCPropertiesBase.eProperties.propMWName)
            .Amount = objTender.Amount
            ' TechID takes the first non-empty value of salesman, clerk and logon name.
            .TechID = Me.m_Invoice.Salesman
            If String.IsNullOrEmpty(.TechID) Then .TechID = Me.m_Invoice.Clerk
            If String.IsNullOrEmpty(.TechID) Then .TechID = LogonName

            ' Each attempt draws a new MerWareOrd number before the dialog opens, including
            ' attempts later cancelled or declined.
            .OrderNumber = count.GetNextNumber("MerWareOrd", "", "")
            'TransactionID required by SalesRecord.ConfirmCreditCard
            .TransactionID = "INV-" & Me.m_Invoice.Invoice
            .ChargingCompanyName = Me.m_objProperties.Value(ESCPropertiesBase.eProperties.propCompanyName)
            .ProductVersion = Application.ProductVersion

            If .Validate = False Then
                ShowMessageBox(.ErrorDescription, vbCritical, "MerchantWare Property Error")
                Return False
            End If
        End With

        frmMW = New frmCreditCardChargeWeb
        With frmMW
            .MerchantWareObject = objTran
            If .ShowDialog = DialogResult.OK Then

                szStatus = objTran.Status
                If objTran.Success Then
                    'Fill in the current tender object with the payment results from server.
                    objTender.TransID = objTran.RefID
                    objTender.Auth = objTran.AuthCode
                    ' The card number returned by the transaction replaces the one the user typed.
                    objTender.CardNumber = objTran.ObfuscatedCardNumber
                    objTender.CardType = objTran.CardNameFromEnum(objTran.CardType)
                    objTender.NameCard = objTran.CardholderName
                    objTender.BillingZip = objTran.CardholderZip

                    'MerchantWare returns ExpDate as a string MMYY
                    Try
                        ' The last two characters of the MMYY string, prefixed with 20, become the
                        ' year and the first two become the month, with day 1. A string that
                        ' doesn't give a valid month throws and lands in the catch.
                        Dim dtExp As New Date(Val("20" & Microsoft.VisualBasic.Right(objTran.ExpDate, 2)), Val(Microsoft.VisualBasic.Left(objTran.ExpDate, 2)), 1)
                        objTender.DepositDate = dtExp
                    Catch exc As Exception
                        ' Nothing assigns the Date default value.
                        objTender.DepositDate = Nothing
                    End Try

                    Return True 'good charge
                Else
                    ' On a failed charge the dialog's ErrorDescription replaces the status taken
                    ' from the transaction.
                    szStatus = .ErrorDescription
                    Return False
                End If
            Else
                szStatus = "Cancelled by user"
            End If
        End With
    End Function
    ''' <summary>
    ''' Collects card tenders that have a number but no Auth into m_arrayCreditCards, authorizes
    ''' each through QBMS, and writes the codes back. Returns False after a decline or exception.
    ''' ChargeCreditCards captures the list built here.
    ''' </summary>
    Private Function AuthorizeCreditCards() As Boolean
        Dim intID As Integer
        Dim t As Tender

        If m_arrayCreditCards Is Nothing Then
            m_arrayCreditCards = New ArrayList
        End If
        m_arrayCreditCards.Clear()

        intID = 0

        For Each t In m_objPayStore.Payments
            ' Positive amounts are charges. Zero or negative amounts open the refund dialog with
            ' the sign flipped, e.g. -30.00 is passed as 30.00, and are not sent for
            ' authorization.
            If (t.CardNumber.Trim <> "" And t.Auth.Trim = "") Then
                If t.Amount > 0 Then
                    Dim pCreditCardData As New QBMSCreditCard
                    With pCreditCardData
                        .CCName = t.NameCard.Trim
                        .Track2Data = t.Track2Data.Trim
                        .CCNum = t.CardNumber.Trim
                        ' The card counts as present when swipe track data exists.
                        .IsCardPresent = IIf(t.Track2Data.Trim <> "", True, False)
                        .AVSZip = t.BillingZip
                        .CSCode = t.SecurityCode
                        .TransRequestID = t.TransID

                        'Expiration date
                        Try
                            ' The expiry comes from DepositDate; if reading it fails, ExpireMonth
                            ' and ExpireYear are left unset.
                            .ExpireMonth = t.DepositDate.Month
                            .ExpireYear = t.DepositDate.Year
                        Catch excDate As Exception
                        End Try

                        ' ID is the tender's index in m_objPayStore.Payments, counted over every
                        ' tender including skipped ones. For example, a card behind two cash
                        ' tenders gets ID 2; results are written back through this index.
                        .ID = intID
                        .Amount = t.Amount
                    End With
                    m_arrayCreditCards.Add(pCreditCardData)

                Else
                    'process a credit that went into an AR credit
                    Dim creditcancel As New RecCreditCardCancelDialog
                    creditcancel.SetValues(IRecCreditCardCancelDialog.RecCreditCardCancelType.eRefund, -t.Amount, m_objProperties.Value(ESCPropertiesBase.eProperties.propCreditCardService))
                    creditcancel.ShowDialog()
                End If
            End If
            intID = intID + 1

        Next

        AuthorizeCreditCards = True

        'Get authorizations
        If m_arrayCreditCards.Count > 0 Then
            ShowConnectToServerDialog("")

            Try
                If OpenQBMSConnection() = True Then
                    For Each c As QBMSCreditCard In m_arrayCreditCards

                        ' Stops at the first decline. Codes already written to earlier tenders
                        ' stay, so a retry skips those cards.
                        If m_objQBMS.Authorize(c) = False Then
                            'Credit card not approved.
                            HideConnectToServerDialog()
                            ShowMessageBox("Authorization failed for Credit Card.  Error:" & m_objQBMS.ErrorMessage, MsgBoxStyle.Exclamation, "Authorization Error")
                            AuthorizeCreditCards = False
                            Exit For
                        Else
                            ' Storing the code marks the tender as authorized for the Save check
                            ' and for Clear's void.
                            Me.m_objPayStore.Payments(c.ID).Auth = c.AuthorizationCode
                        End If
                    Next
                Else
                    ShowMessageBox("Connection to merchant services failed: " & m_objQBMS.ErrorMessage, MsgBoxStyle.Critical, "Error")
                End If
            Catch exc As Exception
                HideConnectToServerDialog()
                ShowMessageBox("Error connecting to QuickBooks Merchant Services.  Error:" & exc.Message, MsgBoxStyle.Exclamation, "Merchant Services Error")
                AuthorizeCreditCards = False
            End Try
            HideConnectToServerDialog()
        Else
            ' With no cards to authorize the result stays True, so Save and Charge goes on to
            ' ChargeCreditCards with the empty list.
            ShowMessageBox("There were no credit card entries to authorize.", MsgBoxStyle.Exclamation, "OK")
        End If

    End Function

    ''' <summary>
    ''' Captures each card from the last AuthorizeCreditCards call in order, stopping at the first
    ''' failure. It writes the transaction id and code back through each card's ID, so it must run
    ''' after AuthorizeCreditCards.
    ''' </summary>
    Private Function ChargeCreditCards() As Boolean
        'Next charge them.
        ChargeCreditCards = True

        ShowConnectToServerDialog("")
        Try
            If OpenQBMSConnection() = True Then
                For Each c As QBMSCreditCard In m_arrayCreditCards
                    If m_objQBMS.Capture(c) = False Then
                        HideConnectToServerDialog()
                        ShowMessageBox("Capture failed for Credit Card.  Error:" & m_objQBMS.ErrorMessage, MsgBoxStyle.Exclamation, "Credit Card Capture Error")
                        ChargeCreditCards = False
                        Exit For
                    Else
                        ShowMessageBox("Credit card processed successfully, authorization number is " & c.AuthorizationCode, MsgBoxStyle.Information, "OK")
                        ' c.ID is the tender's index from when the list was built; the payment
                        ' list must not change order between the two calls.
                        Me.m_objPayStore.Payments(c.ID).TransID = c.TransRequestID
                        Me.m_objPayStore.Payments(c.ID).Auth = c.AuthorizationCode
                    End If
                Next
            Else
                ShowMessageBox("Connection to merchant services failed: " & m_objQBMS.ErrorMessage, MsgBoxStyle.Critical, "Error")
            End If
        Catch exc As Exception
            HideConnectToServerDialog()
            ShowMessageBox("Error connecting to QuickBooks Merchant Services.  Error:" & exc.Message, MsgBoxStyle.Exclamation, "Merchant Services Error")
            ChargeCreditCards = False
        End Try

        HideConnectToServerDialog()

    End Function

    ''' <summary>
    ''' Dispatches the toolbar keys. Save and Save and Charge are the paths that set DialogResult OK
    ''' and close.
    ''' </summary>
    Private Sub tb_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tb.ToolClick
        Dim szKey As String = e.Tool.Key
        Select Case szKey
            Case "Help"
                ShowHelp("Sales Invoicing and Tendering a Payment")
            Case "Save"
                ' The fields being edited are written first; a -1 leaves the dialog open for
                ' correction.
                If WritePayment() = 0 Then

                    'Have the user charge a credit card.
                    If m_objProperties.Value(ESCPropertiesBase.eProperties.propCreditCardService) <> modCreditCard.CreditCardServiceEnum.None Then
                        ' Unsubmitted means a tender with a card number but no authorization.
                        Dim blnHasUnsubmittedCards As Boolean = False

                        Dim t As Tender
                        For Each t In Me.m_objPayStore.Payments
                            If t.CardNumber <> "" And t.Auth = "" Then
                                blnHasUnsubmittedCards = True
                                Exit For
                            End If
                        Next

                        If blnHasUnsubmittedCards Then
                            ' Only a failed invoice validation returns here. Every answer,
                            ' including Cancel and a failed charge, ends up at SetButtonPressed
                            ' and the payment validation below.
                            Select Case ShowMessageBox("You have unsubmitted credit cards.  Do you wish to charge them now?", MsgBoxStyle.YesNoCancel, "Credit Card Charging")
                                Case MsgBoxResult.Yes
                                    'gotta save first!
                                    If Not m_Invoice.ValidateSaveInvoice() Then
                                        ShowMessageBox(m_Invoice.ErrorDescription, MsgBoxStyle.Information, "OK")
                                        Exit Sub
                                    End If
                                    If m_objProperties.Value(ESCPropertiesBase.eProperties.propCreditCardService) = modCreditCard.CreditCardServiceEnum.Intuit Then
                                        If AuthorizeCreditCards() = True Then
                                            If ChargeCreditCards() = False Then
                                                Exit Select
                                            End If
                                        Else
                                            Exit Select
                                        End If
                                    Else
                                        'merchant ware 
                                        If Not ChargeCreditCardsMW() Then
                                            Exit Select
                                        End If
                                    End If
                                Case MsgBoxResult.No
                                Case MsgBoxResult.Cancel
                                    Exit Select
                            End Select
                        End If

                    End If

                    ' Records the print choice before closing; FormClosing then applies
                    ' VerifyPayments to the OK result.
                    SetButtonPressed()
                    If m_Invoice.ValidatePayments = True Then
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    Else
                        ShowMessageBox(m_Invoice.ErrorDescription, MsgBoxStyle.Critical, "Error")
                    End If
                Else
                    Exit Sub
                End If
            Case "Save and Charge"
                ' Unlike Save, the print choice is recorded before the write, so it is stored even
                ' if the write fails.
                SetButtonPressed()
                If WritePayment() = 0 Then
                    'Ensure all fields are ok
                    If Not m_Invoice.ValidateSaveInvoice() Then
                        ShowMessageBox(m_Invoice.ErrorDescription, MsgBoxStyle.Information, "OK")
                        Exit Sub
                    End If

                    'Authorize & charge credit cards
                    If m_objProperties.Value(ESCPropertiesBase.eProperties.propCreditCardService) = modCreditCard.CreditCardServiceEnum.Intuit Then
                        ' The dialog closes only when authorization, capture and payment
                        ' validation all succeed. Otherwise it stays open, and authorizations
                        ' already obtained remain on the tenders.
                        If AuthorizeCreditCards() = True Then
                            If ChargeCreditCards() = True Then
                                If m_Invoice.ValidatePayments = True Then
                                    Me.DialogResult = Windows.Forms.DialogResult.OK
                                    Me.Close()
                                Else
                                    ShowMessageBox(m_Invoice.ErrorDescription, MsgBoxStyle.Critical, "Error")
                                End If
                            End If
                        End If
                    Else
                        'Merchant ware
                        If ChargeCreditCardsMW() Then
                            If m_Invoice.ValidatePayments = True Then
                                Me.DialogResult = Windows.Forms.DialogResult.OK
                                Me.Close()
                            Else
                                ShowMessageBox(m_Invoice.ErrorDescription, MsgBoxStyle.Critical, "Error")
                            End If
                        End If
                    End If
                End If
            ' Receipt and Print are state buttons that SetButtonPressed reads at save time, so
            ' clicking them needs no action here.
            Case "Receipt"
            Case "Print"
            Case "Clear"

                'If credit card, void payment
                If m_objProperties.Value(ESCPropertiesBase.eProperties.propCreditCardService) <> modCreditCard.CreditCardServiceEnum.None Then
                    'Void those credit cards that have been authorized.
                    Dim t As Tender
                    For Each t In Me.m_objPayStore.Payments
                        ' Only the first authorized tender opens the void dialog, with its amount
                        ' passed unchanged.
                        If Not String.IsNullOrEmpty(t.Auth) Then
                            Dim frm As New RecCreditCardCancelDialog
                            frm.SetValues(IRecCreditCardCancelDialog.RecCreditCardCancelType.eVoid, t.Amount, m_objProperties.Value(ESCPropertiesBase.eProperties.propCreditCardService))
                            frm.ShowDialog()
                            Exit For
                        End If
                    Next
                End If
                ' B_CLEAR makes all three outcome properties False until a later Save sets a new
                ' value.
                m_iButtonPressed = B_CLEAR
                ClearFields()
                cboPayMethod.Focus()
        End Select
    End Sub

    Private Sub RestoreButtonPressed()
        ' Checks one state button from the stored choice: TenderStatePOS for POS invoices,
        ' TenderState for all others. B_PRINT selects Print, B_RECEIPT selects Receipt, and any
        ' other value leaves Don't Print. The setting persists, so the last choice carries over to
        ' the next invoice.
        Dim tlb As Infragistics.Win.UltraWinToolbars.StateButtonTool = tb.Tools("Don't Print")
        If m_POS = False Then 'restore's app setting, user changing customers will persist
            Select Case SolveTia.ESCBase.ESCBase.LocalProperties.TenderState
                Case B_PRINT
                    tlb = tb.Tools("Print")
                Case B_RECEIPT
                    tlb = tb.Tools("Receipt")
            End Select
        Else
            Select Case SolveTia.ESCBase.ESCBase.LocalProperties.TenderStatePOS
                Case B_PRINT
                    tlb = tb.Tools("Print")
                Case B_RECEIPT
                    tlb = tb.Tools("Receipt")
            End Select
        End If
        ' Setting only an unchecked tool avoids re-firing a state change on a tool that is already
        ' checked.
        If tlb.Checked = False Then tlb.Checked = True
    End Sub

    Private Sub SetButtonPressed()
        ' Print takes precedence over Receipt; with neither checked the result is B_SAVE. The
        ' stored setting is written only when it differs, using TenderStatePOS for POS invoices
        ' and TenderState for all others.
        Dim tlb As Infragistics.Win.UltraWinToolbars.StateButtonTool = tb.Tools("Print")
        If tlb.Checked = True Then
            m_iButtonPressed = B_PRINT
            If m_POS = False Then 'setting is a user application 
                If SolveTia.ESCBase.ESCBase.LocalProperties.TenderState <> B_PRINT Then
                    SolveTia.ESCBase.ESCBase.LocalProperties.TenderState = B_PRINT
                End If
            Else
                If SolveTia.ESCBase.ESCBase.LocalProperties.TenderStatePOS <> B_PRINT Then
                    SolveTia.ESCBase.ESCBase.LocalProperties.TenderStatePOS = B_PRINT
                End If
            End If
        Else
            tlb = tb.Tools("Receipt")
            If tlb.Checked = True Then
                m_iButtonPressed = B_RECEIPT
                If m_POS = False Then
                    If SolveTia.ESCBase.ESCBase.LocalProperties.TenderState <> B_RECEIPT Then
                        SolveTia.ESCBase.ESCBase.LocalProperties.TenderState = B_RECEIPT
                    End If
                Else
                    If SolveTia.ESCBase.ESCBase.LocalProperties.TenderStatePOS <> B_RECEIPT Then
                        SolveTia.ESCBase.ESCBase.LocalProperties.TenderStatePOS = B_RECEIPT
                    End If
                End If
            Else
                m_iButtonPressed = B_SAVE
                If m_POS = False Then
                    If SolveTia.ESCBase.ESCBase.LocalProperties.TenderState <> B_SAVE Then
                        SolveTia.ESCBase.ESCBase.LocalProperties.TenderState = B_SAVE
                    End If
                Else
                    If SolveTia.ESCBase.ESCBase.LocalProperties.TenderStatePOS <> B_SAVE Then
                        SolveTia.ESCBase.ESCBase.LocalProperties.TenderStatePOS = B_SAVE
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub txtTender_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub
    Private Sub txtTender_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub
    Private Sub cboPayMethod_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPayMethod.SelectedIndexChanged

    End Sub

    Private Sub txtTender_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTender.TextChanged

    End Sub

End Class
