' Lets the user apply credits to a sales record and pick a payment method for them, using a grid
' with Selected, Date, Invoice, Amount and Applied columns. SetProperties connects and fills the
' payment-method combo. Assigning SalesObject loads the record's applied credits into the grid and
' computes the balance. Each grid edit recalculates that row's Applied value and the balance, and
' OK writes every grid row back into the record's applied credits.
Imports C1.Win.C1FlexGrid


Public Class frmSalesApplyCredits

    Private m_Sales As SalesRecord = Nothing
    ''' <summary>
    ''' Balance left after the last CalculateBalance run; fg_AfterEdit caps each newly selected
    ''' credit against it.
    ''' </summary>
    Private m_Balance As Double = 0
    Private m_Prop As ESCProperties

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Prop = Prop
        cbPayMethod.SetConnection(m_Prop.ConnectionObject)
        cbPayMethod.FillNameValue(ctlADOFillCombo.FillTypeEnum.CreditPaymentMethod, "", "", False)
        ' When only one payment method exists, it is preselected.
        If cbPayMethod.Items.Count = 1 Then cbPayMethod.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The balance is the sales total, minus tendered payments, plus the Applied value of each
    ''' selected row; row 0 is the header, so the loop starts at 1.
    ''' </summary>
    Private Sub CalculateBalance()

        Dim Balance As Double

        Balance = m_Sales.Totals.Total
        Balance -= m_Sales.PaymentsObject.Total()
        For i As Integer = 1 To fg.Rows.Count - 1
            Dim r As Row = fg.Rows(i)
            If r("Selected") = True Then
                Balance += r("Applied")
            End If
        Next
        m_Balance = Balance
        lblBalance.Text = Format(Balance, "N2")
    End Sub
    Public Property SalesObject() As SalesRecord
        Get
            SalesObject = m_Sales
        End Get
        Set(ByVal value As SalesRecord)
            m_Sales = value
            cbPayMethod.Value = m_Sales.AppliedCredits.PaymentMethod

            fg.BeginUpdate()

            fg.Rows.DefaultSize = 22
            ' Keeps only the header row, dropping rows left from an earlier record.
            fg.Rows.Count = 1
            For Each tr As RecRecordPayments.Transaction In m_Sales.AppliedCredits.Items
                Dim r As Row = fg.Rows.Add

                ' A zero applied amount loads as unselected, and any other amount as selected.
                If tr.Amount = 0 Then
                    r("Selected") = False
                Else
                    r("Selected") = True
                End If
                r("Date") = tr.InvoiceDate
                r("Invoice") = tr.Invoice
                r("Amount") = tr.InvoiceAmount
                r("Applied") = tr.Amount
            Next

            fg.EndUpdate()

            ' Totals are recomputed before CalculateBalance reads them.
            m_Sales.CalculateTotals()
            CalculateBalance()

            'If any tender sales payments are deposited, the payments and credits can't be edited.
            If m_Sales.PaymentsObject.Deposited Then
                Me.btnOK.Enabled = False
                ShowMessageBox("Tendered payments on this invoice have been deposited.  Payments and credits on this invoice can't be modified.", MsgBoxStyle.Information, "OK")
            End If

        End Set
    End Property

  
    Private Sub fg_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fg.AfterEdit

        Dim r As Row = fg.Rows(e.Row)

        If r("Selected") = True Then
            ' With no balance left, the row cannot be selected and is switched back off.
            If m_Balance = 0 Then
                r("Selected") = False
            Else
                Dim amt As Double = r("Amount")

                ' Example: with a balance of 100 and an Amount of -30, 70 >= 0, so -30 is applied.
                ' With an Amount of -150, -50 < 0, so only -100 is applied and the balance drops
                ' to 0.
                If m_Balance + amt >= 0 Then
                    r("Applied") = amt
                Else
                    r("Applied") = -(m_Balance)
                End If
            End If
        Else
            ' An unselected row contributes nothing to the balance.
            r("Applied") = 0
        End If

        CalculateBalance()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If cbPayMethod.Value.Length = 0 Then
            ShowMessageBox("You must select a payment method", MsgBoxStyle.Information, "OK")
            Exit Sub
        End If

        'Remove old applied credits.
        m_Sales.AppliedCredits.Items.Clear()
        m_Sales.AppliedCredits.PaymentMethod = cbPayMethod.Value
        For Each p As RecRecordPayments.Transaction In m_Sales.AppliedCredits.Items
            If p.Amount = 0 Then
                'do nothing
            Else
                m_Sales.AppliedCredits.Items.Remove(p)
            End If
        Next

        ' Every row is written back, including unselected ones, whose Applied value is 0.
        For i As Integer = 1 To fg.Rows.Count - 1
            Dim r As Row = fg.Rows(i)
            Dim tr As New RecRecordPayments.Transaction
            With tr
                .InvoiceDate = r("Date")
                .Invoice = r("Invoice")
                .Amount = r("Applied")
                .InvoiceAmount = r("Amount")
                .InvType = RecRecordPayments.InvoicePaymentTypeEnum.Invoice
            End With
            m_Sales.AppliedCredits.Items.Add(tr)
        Next
        ' Stores the negated total of the rebuilt applied credits on the sales record.
        m_Sales.PaymentAppliedCredits = -m_Sales.AppliedCredits.TotalPayments()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Panel4_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel4.Paint

    End Sub
End Class
