' Charges a memorized card charge and then books the payment. The caller supplies ESCProperties
' and the charge; the MemorizedTransaction setter shows the charge's details and amount, and the
' user may change the amount and payment date. btnCharge_Click sends the card to CreditCardCharge
' and, only after approval, passes the result to RecordPayment, which builds a single
' RecRecordPayments transaction and records it. The form closes with OK only when both steps
' succeed.
Imports ADODB

''' <summary>
''' Runs a memorized credit card charge now: the card is charged through the merchant service
''' (CreditCardCharge) and, when approved, the payment is recorded on the charge's invoice, or as an
''' open credit of the customer when the invoice is paid or not given. A declined card is reported
''' with the gateway's message and nothing is recorded.
''' </summary>
Public Class frmMemorizedChargeTransactionRun
    Private m_Prop As ESCProperties
    Private m_Charge As MemorizedCreditCardCharge

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Property LogonName As String = ""

    Public Sub SetPropertiesObject(ByVal Prop As ESCProperties)
        m_Prop = Prop
    End Sub

    Public Property MemorizedTransaction As MemorizedCreditCardCharge
        Get
            Return m_Charge
        End Get
        Set(ByVal value As MemorizedCreditCardCharge)
            m_Charge = value
            With m_Charge
                ' Only the last four digits of the card number are shown. Right returns the whole
                ' string when it is shorter than four characters.
                lblDetails.Text = .TransactionName & vbCrLf & "Customer " & .Customer & " " & .Location & IIf(.Invoice.Length > 0, "   Invoice " & .Invoice, "") & vbCrLf &
                    .NameOnCard & "   card ending " & Microsoft.VisualBasic.Right(.CardNumber, 4)
                txtAmount.Value = .Amount
            End With
            ' The payment date starts at today, whatever dates the charge holds.
            dteDate.Value = Now.Date
        End Set
    End Property

    Private Sub btnCharge_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCharge.Click
        Dim objCharge As New CreditCardCharge
        With objCharge
            .SetProperties(m_Prop)
            .NameOnCard = m_Charge.NameOnCard
            .CardNumber = m_Charge.CardNumber
            .ExpireDate = m_Charge.ExpireDate
            .SecurityCode = m_Charge.SecurityCode
            .BillingZip = m_Charge.BillingZipCode
            ' The amount is rounded to cents before charging. For example, 10.456 is charged as
            ' 10.46.
            .Amount = Math.Round(txtAmount.Value, 2)
            ' A declined card returns here, before anything is recorded.
            If Not .ChargeCreditCard() Then
                lblResult.Text = "Declined: " & .ErrorDescription
                ShowMessageBox("The credit card was not charged." & vbCrLf & .ErrorDescription, MsgBoxStyle.Exclamation, "Credit Card Declined")
                Return
            End If
            lblResult.Text = "Approved: " & .AuthorizationCode
        End With
        ' The button is disabled and the form closes only when the payment is recorded. Otherwise
        ' the form stays open after the error message.
        If RecordPayment(objCharge) Then
            btnCharge.Enabled = False
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

    Private Function RecordPayment(ByVal objCharge As CreditCardCharge) As Boolean
        ' Falls back to today when the picker holds no date. The same date is used as the logon
        ' date, the record date and the transaction's invoice date.
        Dim dtDate As Date = IIf(IsDate(dteDate.Value), CDate(dteDate.Value).Date, Now.Date)
        Dim objPay As New RecRecordPayments
        With objPay
            .SetProperties(m_Prop)
            .LogonName = LogonName
            .LogonDate = dtDate
            .Customer = m_Charge.Customer
            .PaymentSource = RecRecordPayments.PaymentSourceEnum.Receivables
            .PaymentMethod = m_Charge.PayMethod
            .RecordDate = dtDate
            .DepartmentID = m_Charge.Department
            .JobID = m_Charge.Job
            .CreditName = m_Charge.NameOnCard
            .CreditNum = m_Charge.CardNumber
            .CreditExp = m_Charge.ExpireDate
            .CreditAuth = objCharge.AuthorizationCode
            .CredTransID = objCharge.CreditCardTransID
            .DepositNumber = .GenerateDepositNumber()
            ' The amount comes from objCharge, so it is the rounded amount that was actually
            ' charged.
            Dim objTrans As New RecRecordPayments.Transaction With {.Amount = objCharge.Amount, .InvoiceDate = dtDate}
            Dim dblOpen As Double = 0
            If m_Charge.Invoice.Length > 0 Then
                ' The invoice's open balance is InvAmt minus Paid for this customer. If no row
                ' matches, dblOpen stays 0.
                Dim rs As SolveTia.Recordset = ParamOpen(m_Prop.ConnectionObject, LockTypeEnum.adLockReadOnly, "SELECT [InvAmt] - [Paid] AS [Open] FROM [Receivab] WHERE [CustNo] = ? AND [Invoice] = ?", m_Charge.Customer, m_Charge.Invoice)
                If Not rs.EOF Then dblOpen = ObjectToDouble(rs.Fields("Open").Value)
                rs.Close()
            End If
            ' The payment goes to the invoice only when its open balance covers the whole charge.
            ' For example, open 80 and charge 50 pays the invoice; open 80 and charge 100 becomes
            ' an open credit under a new number from Counters.
            If dblOpen >= objCharge.Amount Then
                objTrans.Invoice = m_Charge.Invoice
            Else
                With New Counters
                    .SetConnection(m_Prop.ConnectionObject)
                    objTrans.Invoice = .GetNextNumber("Invoice", "Sales", "Invoice")
                End With
                objTrans.InvType = RecRecordPayments.InvoicePaymentTypeEnum.OpenCredit
            End If
            .Items.Add(objTrans)
            ' If recording fails, the card has already been charged. The message says so, and
            ' False keeps the form open.
            If Not .Record() Then
                ShowMessageBox("The card was charged, but the payment could not be recorded: " & .ErrorMessage, MsgBoxStyle.Critical, "Error")
                Return False
            End If
        End With
        Return True
    End Function
End Class
