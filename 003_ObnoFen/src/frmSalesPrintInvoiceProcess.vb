''' <summary>
''' Prints or e-mails a batch of invoices (SalesRecords): each checked invoice is printed, e-mailed
''' to its location's address, or e-mailed when it has an address and printed otherwise; the result
''' of each is shown beside it.
''' </summary>
Public Class frmSalesPrintInvoiceProcess
    Private m_objProperties As ESCProperties
    Private m_objQB As QBInterface
    Private m_objPT As PeachtreeInt
    Private m_Lic As LansaZo
    ''' <summary>
    ''' Holds the records shown; every list row's Tag points back to one of them.
    ''' </summary>
    Private m_Records As New List(Of SalesRecord)

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Property LogonName As String = ""
    Public Property LogonDate As Date = Now.Date

    Public Sub SetPropertiesObject(ByVal objProperties As ESCProperties)
        m_objProperties = objProperties
    End Sub

    Public Sub SetQuickBooksObject(ByVal QB As QBInterface)
        m_objQB = QB
    End Sub

    Public Sub SetPeachtreeObject(ByVal PT As PeachtreeInt)
        m_objPT = PT
    End Sub

    Public Sub SetLicense(ByVal Lic As LansaZo)
        m_Lic = Lic
    End Sub

    Public Property SalesRecords As List(Of SalesRecord)
        Get
            Return m_Records
        End Get
        Set(ByVal value As List(Of SalesRecord))
            ' Replacing the list rebuilds every row. The columns are invoice, customer and billing
            ' name (trimmed, so an empty customer leaves no leading space), total (1234.5 shows as
            ' "1,234.50"), e-mail address, and an empty status column that btnProcess_Click fills.
            ' Every row starts checked.
            m_Records = value
            lvInvoices.Items.Clear()
            For Each rec As SalesRecord In m_Records
                Dim item As New ListViewItem(New String() {rec.Invoice, Trim(rec.Customer & " " & rec.BillingName), Format(rec.Totals.Total, "#,##0.00"), rec.CustomerLocationProperties.Email, ""})
                item.Checked = True
                item.Tag = rec
                lvInvoices.Items.Add(item)
            Next
        End Set
    End Property

    Private Sub btnProcess_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProcess.Click
        UseWaitCursor = True
        For Each item As ListViewItem In lvInvoices.CheckedItems
            Dim rec As SalesRecord = item.Tag
            ' E-mail is used when rbEmail is chosen, or when rbEmailOrPrint is chosen and the
            ' location has an address. Every other case prints, including e-mail-or-print with an
            ' empty address.
            Dim bEmail As Boolean = rbEmail.Checked OrElse (rbEmailOrPrint.Checked AndAlso rec.CustomerLocationProperties.Email.Length > 0)
            Dim bDone As Boolean
            If bEmail Then
                bDone = rec.EmailInvoice(rec.CustomerLocationProperties.Email)
            Else
                bDone = rec.PrintInvoice(False, False)
            End If
            ' On success the row says "E-mailed" or "Printed". On failure it shows the record's
            ' ErrorDescription, or "Not sent" when that is empty.
            item.SubItems(4).Text = IIf(bDone, IIf(bEmail, "E-mailed", "Printed"), IIf(rec.ErrorDescription.Length > 0, rec.ErrorDescription, "Not sent"))
            ' Unchecking the rows that succeeded means a second Process click retries only the
            ' failures.
            item.Checked = Not bDone
            ' Lets the list repaint each status before the next invoice starts.
            Application.DoEvents()
        Next
        UseWaitCursor = False
    End Sub
End Class
