' Takes one customer's payment from entry to saved record. SetProperties binds the controls and
' clears the form. Choosing a customer, from the search box or an activity, loads that customer's
' open invoices into the grid and suggests a deposit number. The amount received is spread over
' the invoices by AutoApply or typed into the Payment column, and the applied and unapplied totals
' are kept in step. Save validates the entries, hands the applied rows plus any leftover credit to
' RecRecordPayments, saves the deposit, raises a payments activity for the customer and clears the
' form.
Imports ADODB
Imports SolveTia.Models
Imports C1.Win.C1FlexGrid

''' <summary>
''' Receives a customer's payment: the customer's open invoices are listed, the payment (method,
''' check number, date, amount) is applied to them oldest first or by hand, and saving records it
''' in receivables (RecRecordPayments). What is not applied stays with the customer as an open
''' credit.
''' </summary>
Public Class frmReceivablesPayments
    ''' <summary>
    ''' Column order and names of the invoice grid. Cells are addressed by these names, and only
    ''' Payment may be edited.
    ''' </summary>
    Private Shared ReadOnly s_Cols As String() = {"Invoice", "Date", "Type", "Amount", "Balance", "Payment"}
    Private m_Prop As ESCProperties
    Private m_Customer As String = ""
    ''' <summary>
    ''' Set only once FormClosing lets the close go ahead, and read through IsClosed.
    ''' </summary>
    Private m_bClosed As Boolean
    ''' <summary>
    ''' Set by customer, amount or grid edits and cleared by a clear or a successful save. While a
    ''' customer is loaded, it makes IsCurrentTransaction true.
    ''' </summary>
    Private m_bModified As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        For i As Integer = 0 To s_Cols.Length - 1
            fgInvoices.Cols(i).Name = s_Cols(i)
            fgInvoices(0, i) = s_Cols(i)
            fgInvoices.Cols(i).AllowEditing = s_Cols(i) = "Payment"
            ' Columns from index 3 on (Amount, Balance and Payment) hold money and are shown with
            ' two decimals.
            If i >= 3 Then fgInvoices.Cols(i).Format = "#,##0.00"
        Next
    End Sub

    Public Property LogonName As String = ""
    Public Property LogonDate As Date = Now.Date

    Public Sub SetProperties(ByVal Prop As ESCProperties)
        m_Prop = Prop
        tbCustomer.SetProperties(m_Prop)
        tbCustomer.AutoFillCustomerSearchType = CustSearch.CustSearchTypeEnum.CustomerOnly
        ctlBalances.SetProperties(m_Prop)
        cbPayMethod.SetConnection(m_Prop.ConnectionObject)
        cbPayMethod.FillNameValue("SELECT [PayMethod] AS [Name], [PayMethod] AS [Value], PayMethodInactive AS Inactive FROM PayMethd ORDER BY PayMethod")
        ClearTransaction()
    End Sub

    Public ReadOnly Property Customer As String
        Get
            Return m_Customer
        End Get
    End Property

    Public ReadOnly Property IsClosed As Boolean
        Get
            Return m_bClosed
        End Get
    End Property

    ''' <summary>
    ''' True while a payment is being entered and not saved.
    ''' </summary>
    Public ReadOnly Property IsCurrentTransaction As Boolean
        Get
            Return m_bModified AndAlso m_Customer.Length > 0
        End Get
    End Property

    Public Sub HideToolbar()
        tb.Visible = False
    End Sub

    Public Sub SetFocus()
        tbCustomer.Focus()
    End Sub

    ''' <summary>
    ''' Opens the payment for the customer an activity names.
    ''' </summary>
    Public Sub HandleMessage(ByVal e As ReportViewActivityModel)
        If e.ValueCount > 0 Then
            Dim szCustomer As String = e.Value(ReportViewActivityFieldModel.ParamEnum.Customer) & ""
            ' A customer opened this way does not set m_bModified, so closing asks nothing until
            ' something is edited.
            If szCustomer.Length > 0 Then LoadCustomer(szCustomer)
        End If
    End Sub

    Public Function ToolbarCommand(ByVal szCommand As String) As Boolean
        Select Case szCommand
            Case "Save"
                ' Only a failed save returns False. Every other command, known or not, returns
                ' True, and a successful save also clears the form.
                If SavePayment() Then
                    ClearTransaction()
                    Return True
                End If
                Return False
            Case "Clear"
                ClearTransaction()
            Case "Auto Apply"
                AutoApply()
            Case "Help"
                ShowHelp("Receive Payments")
            Case "Exit"
                Close()
        End Select
        Return True
    End Function

    Private Sub ClearTransaction()
        m_Customer = ""
        tbCustomer.Value = ""
        cbPayMethod.Value = ""
        txtCheck.Text = ""
        dtpDate.Value = LogonDate
        txtAmount.Value = 0
        txtDeposit.Text = ""
        ' A row count of 1 leaves only the header row.
        fgInvoices.Rows.Count = 1
        ctlBalances.ClearBalances()
        ShowApplied()
        m_bModified = False
    End Sub

    ''' <summary>
    ''' Lists the customer's invoices that are not paid off, oldest first.
    ''' </summary>
    Private Sub LoadCustomer(ByVal CustNo As String)
        m_Customer = CustNo
        If tbCustomer.Value <> CustNo Then tbCustomer.Value = CustNo
        fgInvoices.Rows.Count = 1
        ' Invoices marked paid off or with nothing left to pay are left out. Ordering by date and
        ' then invoice gives AutoApply its oldest-first order.
        Dim rs As SolveTia.Recordset = ParamOpen(m_Prop.ConnectionObject, LockTypeEnum.adLockReadOnly,
            "SELECT [Invoice], [InvDate], [Type], [InvAmt], [Paid] FROM [Receivab] WHERE [CustNo] = ? AND [PaidOff] IS NULL AND [InvAmt] - [Paid] > 0 ORDER BY [InvDate], [Invoice]", CustNo)
        Do While Not rs.EOF
            Dim r As Integer = fgInvoices.Rows.Count
            fgInvoices.Rows.Count = r + 1
            fgInvoices(r, "Invoice") = rs.Fields("Invoice").Value & ""
            fgInvoices(r, "Date") = rs.GetDateField(rs.Fields("InvDate")).ToShortDateString
            fgInvoices(r, "Type") = rs.Fields("Type").Value & ""
            fgInvoices(r, "Amount") = ObjectToDouble(rs.Fields("InvAmt").Value)
            ' Balance is what remains to pay, rounded to cents: InvAmt 250.00 with Paid 100.00
            ' gives 150.00.
            fgInvoices(r, "Balance") = Math.Round(ObjectToDouble(rs.Fields("InvAmt").Value) - ObjectToDouble(rs.Fields("Paid").Value), 2)
            fgInvoices(r, "Payment") = 0.0
            rs.MoveNext()
        Loop
        rs.Close()
        ctlBalances.SetCustomer(CustNo)
        Dim objPay As New RecRecordPayments
        objPay.SetProperties(m_Prop)
        ' A new deposit number is suggested each time a customer is loaded.
        txtDeposit.Text = objPay.GenerateDepositNumber()
        ShowApplied()
    End Sub

    ''' <summary>
    ''' Spreads the amount received over the open invoices, oldest first.
    ''' </summary>
    Private Sub AutoApply()
        ' Each invoice, in grid order, gets the smaller of what is left and its balance,
        ' overwriting any payment typed in. For example, 300.00 over balances of 120.00 and 250.00
        ' gives 120.00 and 180.00, leaving 0 for any later invoice. Anything beyond all the
        ' balances stays unapplied.
        Dim dblLeft As Double = Math.Round(txtAmount.Value, 2)
        For r As Integer = 1 To fgInvoices.Rows.Count - 1
            Dim dblPay As Double = Math.Min(dblLeft, ObjectToDouble(fgInvoices(r, "Balance")))
            ' Taking the maximum with 0 keeps a negative amount or balance from becoming a
            ' negative payment.
            fgInvoices(r, "Payment") = Math.Max(dblPay, 0)
            dblLeft = Math.Round(dblLeft - Math.Max(dblPay, 0), 2)
        Next
        ShowApplied()
    End Sub

    Private Function AppliedTotal() As Double
        Dim dbl As Double = 0
        For r As Integer = 1 To fgInvoices.Rows.Count - 1
            dbl += ObjectToDouble(fgInvoices(r, "Payment"))
        Next
        Return Math.Round(dbl, 2)
    End Function

    Private Sub ShowApplied()
        lblApplied.Text = "Applied: " & Format(AppliedTotal(), "#,##0.00")
        ' Unapplied goes negative when more is applied than was received, and SavePayment refuses
        ' to save in that case.
        lblUnapplied.Text = "Unapplied: " & Format(Math.Round(txtAmount.Value - AppliedTotal(), 2), "#,##0.00")
    End Sub

    ''' <summary>
    ''' Records the payment on each invoice it is applied to; the rest becomes an open credit.
    ''' </summary>
    Private Function SavePayment() As Boolean
        ' Commits a cell that is still being edited, so its value, as capped by AfterEdit, is
        ' counted below.
        fgInvoices.FinishEditing()
        If m_Customer.Length = 0 Then
            ShowMessageBox("You must provide a customer before using this option", vbCritical, "Error")
            Return False
        End If
        If cbPayMethod.Value.Length = 0 Then
            ShowMessageBox("Select how the payment was made.", vbCritical, "Error")
            Return False
        End If
        Dim dblAmount As Double = Math.Round(txtAmount.Value, 2)
        Dim dblApplied As Double = AppliedTotal()
        If dblAmount <= 0 Then
            ShowMessageBox("Enter the amount received.", vbCritical, "Error")
            Return False
        End If
        If dblApplied > dblAmount Then
            ShowMessageBox("More is applied to invoices than was received.", vbCritical, "Error")
            Return False
        End If
        Dim objPay As New RecRecordPayments
        With objPay
            .SetProperties(m_Prop)
            .LogonName = LogonName
            .LogonDate = LogonDate
            .Customer = m_Customer
            .PaymentSource = RecRecordPayments.PaymentSourceEnum.Receivables
            .PaymentMethod = cbPayMethod.Value
            .CheckNumber = txtCheck.Text.Trim
            .RecordDate = IIf(IsDate(dtpDate.Value), CDate(dtpDate.Value).Date, LogonDate)
            .DepositNumber = txtDeposit.Text.Trim
            For r As Integer = 1 To fgInvoices.Rows.Count - 1
                Dim dblPay As Double = ObjectToDouble(fgInvoices(r, "Payment"))
                ' Only invoices that carry a payment become transactions.
                If dblPay <> 0 Then
                    .Items.Add(New RecRecordPayments.Transaction With {.Invoice = fgInvoices(r, "Invoice"), .Amount = dblPay,
                        .InvoiceAmount = ObjectToDouble(fgInvoices(r, "Amount")), .InvoiceDate = CDate(fgInvoices(r, "Date"))})
                End If
            Next
            ' The unapplied remainder is recorded as an open credit under a new invoice number
            ' from the Sales invoice counter, dated like the payment. For example, 300.00 received
            ' with 250.00 applied gives a 50.00 credit.
            If Math.Round(dblAmount - dblApplied, 2) > 0 Then
                Dim szCredit As String
                With New Counters
                    .SetConnection(m_Prop.ConnectionObject)
                    szCredit = .GetNextNumber("Invoice", "Sales", "Invoice")
                End With
                Dim objCredit As New RecRecordPayments.Transaction With {.Invoice = szCredit, .Amount = Math.Round(dblAmount - dblApplied, 2),
                    .InvType = RecRecordPayments.InvoicePaymentTypeEnum.OpenCredit}
                objCredit.InvoiceDate = objPay.RecordDate
                .Items.Add(objCredit)
            End If
            ' On failure the message is shown and the form keeps its entries, because
            ' ToolbarCommand clears only after a successful save.
            If Not .Record() Then
                ShowMessageBox(.ErrorMessage, vbCritical, "Error Saving Payment")
                Return False
            End If
            ' The deposit is saved only when a deposit number has been given.
            If .DepositNumber.Length > 0 Then
                Dim objRec As New Receivables
                objRec.SetConnection(m_Prop.ConnectionObject)
                objRec.SetProperties(m_Prop)
                objRec.RecSaveDeposit(.DepositNumber)
            End If
        End With
        ' Raises a receivables payments activity that carries the customer number, so handlers of
        ' that activity learn which customer was paid.
        Dim act As New ReportViewActivityModel With {.ActivityID = ReportViewActivityModel.ActivityIDEnum.ReceivablesPayments}
        Dim fields As New ReportViewActivityFieldsModel
        fields.Fields.Add(New ReportViewActivityFieldModel With {.Value = m_Customer, .ParamType = ReportViewActivityFieldModel.ParamEnum.Customer})
        act.LaunchValues.Add(fields)
        EventRouting.Events.Handler.RaiseActivity(act)
        m_bModified = False
        Return True
    End Function

    Private Sub tbCustomer_LoadCustomer(ByVal szCustomer As String, ByVal szLocation As String) Handles tbCustomer.LoadCustomer
        LoadCustomer(szCustomer)
        m_bModified = True
    End Sub

    Private Sub txtAmount_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles txtAmount.Validated
        ' The first amount entered is spread automatically. Once payments have been applied,
        ' changing the amount only refreshes the totals.
        If AppliedTotal() = 0 Then AutoApply() Else ShowApplied()
        m_bModified = True
    End Sub

    Private Sub fgInvoices_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles fgInvoices.AfterEdit
        ' A payment above the invoice balance is cut back to the balance, so 100.00 against a
        ' balance of 80.00 becomes 80.00.
        If ObjectToDouble(fgInvoices(e.Row, "Payment")) > ObjectToDouble(fgInvoices(e.Row, "Balance")) Then fgInvoices(e.Row, "Payment") = fgInvoices(e.Row, "Balance")
        ShowApplied()
        m_bModified = True
    End Sub

    Private Sub tb_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tb.ToolClick
        ' Tool keys are the command names that ToolbarCommand handles, and its result is not used
        ' here.
        ToolbarCommand(e.Tool.Key)
    End Sub

    Private Sub frmReceivablesPayments_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only an unsaved payment with a customer loaded prompts. Any answer but Yes cancels the
        ' close and leaves m_bClosed false.
        If IsCurrentTransaction AndAlso ShowMessageBox("The payment has not been saved. Close anyway?", vbYesNo Or vbQuestion, "Receive Payments") <> MsgBoxResult.Yes Then
            e.Cancel = True
            Return
        End If
        m_bClosed = True
    End Sub
End Class
