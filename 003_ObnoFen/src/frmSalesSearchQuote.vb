''' <summary>
''' A dialog for picking a sales quote, optionally limited to one customer. The caller may set
''' Customer and must then call SetProperties, which passes the connection settings to the customer
''' box and runs the first query. Fill rebuilds the query whenever the customer is loaded or
''' cleared, and binds the shared recordset to the list. OK, double-click and Enter all go through
''' SelectQuote, which stores the chosen invoice in Selected and closes with OK. Escape closes with
''' Cancel, and closing the form shuts the recordset.
''' </summary>
Public Class frmSalesSearchQuote
    Private m_Properties As ESCProperties
    Private m_Selected As String = ""
    Private m_Customer As String = ""
    Private m_rs As New SolveTia.Recordset

    Public ReadOnly Property Selected() As String
        Get
            Return m_Selected
        End Get
    End Property
    Public Property Customer() As String
        Get
            Return m_Customer
        End Get
        Set(ByVal Value As String)
            m_Customer = Value
        End Set
    End Property
    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Properties = Prop
        tbCustomer.SetProperties(m_Properties)
        ' Customer must be set before this call, because this is the only place it is copied into
        ' the box before the first Fill.
        If (m_Customer.Length > 0) Then tbCustomer.Value = m_Customer
        Fill()
    End Sub
    Private Sub Fill()
        Dim szWhere As New Text.StringBuilder
        ' With no customer the filter is only InvType = 'Quote'.
        If (tbCustomer.Value IsNot Nothing) Then
            szWhere.Append("Customer.CustNo = '" & SQLStr(tbCustomer.Value) & "'")
        End If
        If (szWhere.Length > 0) Then
            szWhere.Append(" and ")
        End If
        szWhere.Append("Sales.InvType = 'Quote'")
        Dim szSQL As New Text.StringBuilder
        ' InvAmount is the four payment columns less change; for example, 50 cash plus 30 charge
        ' with 5 change gives 75.
        szSQL.Append("SELECT Sales.Invoice, Sales.InvDate, (AmtCash+AmtCharge+AmtCheck+AmtCreditC-AmtChng) as InvAmount, Sales.JobNumber, LTRIM(Customer.Lastname + ' ' + Customer.FirstName + ' ' + Customer.CustNo) AS Name, QuoteStatus AS Status FROM Sales INNER JOIN Customer ON Sales.CustNo = Customer.CustNo WHERE ")
        szSQL.Append(szWhere.ToString)
        ' Newest modified quotes come first, and the invoice number orders ties.
        szSQL.Append(" ORDER BY Modified DESC, Invoice ASC")
        m_rs.Open(szSQL.ToString, m_Properties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        ctlList.DataSource = m_rs
        ctlList.Refresh()
    End Sub
    Private Sub tbCustomer_LoadCustomer(ByVal szCustomer As String, ByVal szLocation As String) Handles tbCustomer.LoadCustomer
        tbCustomer.Value = szCustomer
        Fill()
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        SelectQuote()
    End Sub
    Private Sub SelectQuote()
        ' An empty Invoice value is treated as no row chosen, so the form stays open.
        m_Selected = ctlList.Value("Invoice")
        If (m_Selected.Length > 0) Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ShowMessageBox("You must select a record", MsgBoxStyle.Exclamation, "OK")
        End If
    End Sub
    Private Sub ctlList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlList.DoubleClick
        SelectQuote()
    End Sub
    Private Sub tbCustomer_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbCustomer.Validated
        If (String.IsNullOrEmpty(tbCustomer.Value)) Then
            ' An emptied box resets Number and refills the list.
            tbCustomer.Number = ""
            Fill()
        End If
    End Sub
    Private Sub frmSalesSearch_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Close runs only when the recordset is open, because ADO raises an error when closing one
        ' that is already closed.
        If (m_rs.State <> ADODB.ObjectStateEnum.adStateClosed) Then m_rs.Close()
    End Sub
    Protected Overrides Function ProcessKeyPreview(ByRef m As System.Windows.Forms.Message) As Boolean
        ' &H100 is WM_KEYDOWN. Returning True marks Escape or Enter as handled, so child controls
        ' never see it.
        If ((m.Msg = &H100) And (m.WParam.ToInt32() = Keys.Escape)) Then
            '** Exit on escape key press
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Return True
        ElseIf ((m.Msg = &H100) And (m.WParam.ToInt32() = Keys.Enter)) Then
            SelectQuote()
            Return True
        Else
            Return ProcessKeyEventArgs(m)
        End If
    End Function
End Class
