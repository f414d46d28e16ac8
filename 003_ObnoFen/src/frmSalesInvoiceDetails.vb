' Lists one sales record's details as name and value rows. The caller sets the properties with
' SetProperties and then calls Fill with the record. Fill takes the header values, totals and
' costs from the record itself and, for a record with a number, looks up its receivable by invoice
' and customer. Every row goes through Add as a two-column item.
Imports ADODB

''' <summary>
''' What stands behind the invoice on screen: its totals, costs and profit, payments and credits,
''' the receivable and its balance, and when and by whom it was entered.
''' </summary>
Public Class frmSalesInvoiceDetails
    ''' <summary>
    ''' Read only for the receivable lookup, so SetProperties must come before Fill for a record
    ''' with a number.
    ''' </summary>
    Private m_Prop As ESCProperties

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Property LogonName As String = ""

    Public Sub SetProperties(ByVal Prop As ESCProperties)
        m_Prop = Prop
    End Sub

    Public Sub Fill(ByVal Invoice As SalesRecord)
        lvDetails.Items.Clear()
        With Invoice
            ' The title reads like "Invoice 1234 Details".
            Text = .InvoiceType & " " & .Invoice & " Details"
            Add("Type", .InvoiceType)
            Add("Customer", .Customer & " " & .BillingName)
            Add("Location", .Location & " " & .ShippingName)
            Add("Date", .InvoiceDate.ToShortDateString)
            ' A Date compared with Nothing is compared with its default value, so an unset due
            ' date (and, below, an unset modified date) adds no row.
            If .DueDate <> Nothing Then Add("Due", .DueDate.ToShortDateString)
            Add("Financial period", .FinancialPeriod)
            Add("Clerk", .Clerk & " " & .ClerkName)
            Add("Salesperson", .Salesman & " " & .SalesmanName)
            Add("Subtotal", Format(.Totals.SubTotal, "#,##0.00"))
            Add("Tax", Format(.Totals.Tax, "#,##0.00"))
            Add("Exempt", Format(.ExemptAmount, "#,##0.00"))
            Add("Total", Format(.Totals.Total, "#,##0.00"))
            Add("Material cost", Format(.MaterialCost, "#,##0.00"))
            Add("Labor cost", Format(.LaborCost, "#,##0.00"))
            Add("Other cost", Format(.OtherCost, "#,##0.00"))
            ' Gross profit is the subtotal less the three costs: 1,000.00 − 300.00 − 200.00 −
            ' 50.00 = 450.00; tax is not counted.
            Add("Gross profit", Format(.Totals.SubTotal - .MaterialCost - .LaborCost - .OtherCost, "#,##0.00"))
            Add("Tendered", Format(.Totals.Paid, "#,##0.00"))
            Add("Credits applied", Format(.PaymentAppliedCredits, "#,##0.00"))
            Add("Balance due", Format(.Totals.Balance, "#,##0.00"))
            ' A record without a number has no receivable to look up.
            If .Invoice.Length > 0 Then
                Dim rs As SolveTia.Recordset = ParamOpen(m_Prop.ConnectionObject, LockTypeEnum.adLockReadOnly, "SELECT [InvAmt], [Paid], [PaidOff] FROM [Receivab] WHERE [Invoice] = ? AND [CustNo] = ?", .Invoice, .Customer)
                If Not rs.EOF Then
                    Add("Receivable", Format(ObjectToDouble(rs.Fields("InvAmt").Value), "#,##0.00"))
                    Add("Paid", Format(ObjectToDouble(rs.Fields("Paid").Value), "#,##0.00"))
                    ' A Null PaidOff date adds no row.
                    If Not IsDBNull(rs.Fields("PaidOff").Value) Then Add("Paid off", CDate(rs.Fields("PaidOff").Value).ToShortDateString)
                End If
                rs.Close()
            End If
            Add("Dispatch", .Dispatch)
            Add("Job", .Job)
            Add("Agreement", .AgreementNo)
            Add("Original quote", .OriginalQuote)
            Add("Printed", IIf(.Printed, "Yes", "No"))
            If .ModifiedDate <> Nothing Then Add("Last modified", .ModifiedDate.ToString)
            Add("Transaction ID", .TransactionID)
        End With
    End Sub

    Private Sub Add(ByVal Name As String, ByVal Value As String)
        lvDetails.Items.Add(New ListViewItem(New String() {Name, Value}))
    End Sub
End Class
