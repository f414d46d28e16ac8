' Builds a customer's statement for one month, or for all dates when DisplayHistory is set, and
' shows it in the grid. Fill puts a brought-forward line first when a month is shown. It then
' reads invoices from Receivab and payments from RecLed, sorts them by date and gives each a
' running balance. The lines go into m_Lines and the grid, and the last balance goes into
' m_Balance. Print and Email both go through Send, which passes m_Lines and m_Balance to
' PrintStatForm, so Fill must run before either of them. SetProperties must be called before Fill,
' Email or Print, because each of them reads m_Prop.ConnectionObject.
Imports ADODB
Imports SolveTia.Models

''' <summary>
''' A customer's statement on screen: for the month of LogonDate (Period, yyyyMM) the balance
''' brought forward, each invoice and payment of the month and the running balance; with
''' DisplayHistory every receivable entry. A double-click on an invoice opens it unless
''' DisableDrillDown was called. Print and Email send the same lines to the statement form.
''' </summary>
Public Class ReceivablesStatement
    Private m_Prop As ESCProperties
    Private m_objQB As QBInterface
    Private m_objPT As PeachtreeInt
    Private m_LogonDate As Date = Now.Date
    Private m_DrillDown As Boolean = True
    ''' <summary>
    ''' Holds exactly the rows shown under the grid's header, in the same order, and Send prints
    ''' them as they are.
    ''' </summary>
    Private m_Lines As New List(Of clsStatementStruct)
    ''' <summary>
    ''' After Fill this is the balance on the last line, or the brought-forward amount when the
    ''' month has no entries.
    ''' </summary>
    Private m_Balance As Double

    Public Property Customer As String = ""
    Public Property LogonName As String = ""
    Public Property DisplayHistory As Boolean
    Public Property CreditRatingEnabled As Boolean

    Public Sub New()
        InitializeComponent()
        ' Columns 4 to 6 (Charges, Payments, Balance) hold numbers and get the two-decimal format.
        Dim captions As String() = {"Date", "Type", "Invoice", "Reference", "Charges", "Payments", "Balance"}
        For i As Integer = 0 To captions.Length - 1
            fgStatement(0, i) = captions(i)
            If i >= 4 Then fgStatement.Cols(i).Format = "#,##0.00"
        Next
    End Sub

    Public Property LogonDate As Date
        Get
            Return m_LogonDate
        End Get
        Set(ByVal value As Date)
            m_LogonDate = value
        End Set
    End Property

    ''' <summary>
    ''' The statement month as yyyyMM; setting it moves LogonDate to the first of that month.
    ''' </summary>
    Public Property Period As String
        Get
            Return Format(m_LogonDate, "yyyyMM")
        End Get
        Set(ByVal value As String)
            ' Only a six-character value changes the date, and the day is always reset to 1; for
            ' example "202403" gives 1 March 2024.
            If Len(value) = 6 Then m_LogonDate = New Date(CInt(value.Substring(0, 4)), CInt(value.Substring(4)), 1)
        End Set
    End Property

    Public Sub SetProperties(ByVal Prop As ESCProperties)
        m_Prop = Prop
    End Sub

    Public Sub SetQuickBooksObject(ByVal QB As QBInterface)
        m_objQB = QB
    End Sub

    Public Sub SetPeachtreeObject(ByVal PT As PeachtreeInt)
        m_objPT = PT
    End Sub

    Public Sub DisableDrillDown()
        m_DrillDown = False
    End Sub

    Public Sub Initialize()
        ' Keeps only the header row.
        fgStatement.Rows.Count = 1
        lblBalance.Text = ""
        lblCreditRating.Visible = CreditRatingEnabled
    End Sub

    ''' <summary>
    ''' Reads the customer's receivable lines (Receivab charges, RecLed payments) and shows them with
    ''' a running balance.
    ''' </summary>
    Public Sub Fill()
        m_Lines.Clear()
        Initialize()
        If Customer.Length = 0 Then Return
        ' For a month the window runs from the first to the last day; for example a LogonDate of
        ' 15 Mar 2024 gives 1 Mar to 31 Mar, through AddMonths(1).AddDays(-1). History uses the
        ' widest range of dates instead.
        Dim dtFrom As Date = IIf(DisplayHistory, Date.MinValue, New Date(m_LogonDate.Year, m_LogonDate.Month, 1))
        Dim dtTo As Date = IIf(DisplayHistory, Date.MaxValue.Date, New Date(m_LogonDate.Year, m_LogonDate.Month, 1).AddMonths(1).AddDays(-1))
        Dim conn As SolveTia.DatabaseConnection = m_Prop.ConnectionObject
        m_Balance = 0
        ' The brought-forward balance is all invoices dated before the window minus all payments
        ' dated before it. With history every entry is already inside the window, so no such line
        ' is needed.
        If Not DisplayHistory Then
            Dim rsBal As SolveTia.Recordset = ParamOpen(conn, LockTypeEnum.adLockReadOnly,
                "SELECT (SELECT COALESCE(SUM([InvAmt]), 0) FROM [Receivab] WHERE [CustNo] = ? AND [InvDate] < ?) - (SELECT COALESCE(SUM([Amount]), 0) FROM [RecLed] WHERE [CustNo] = ? AND [CkDate] < ?) AS [Balance]",
                Customer, dtFrom, Customer, dtFrom)
            m_Balance = ObjectToDouble(rsBal.Fields("Balance").Value)
            rsBal.Close()
            m_Lines.Add(New clsStatementStruct With {.TranDate = dtFrom.ToShortDateString, .Tran = "Balance Forward", .Balance = m_Balance})
        End If
        Dim entries As New List(Of clsStatementStruct)
        Dim rs As SolveTia.Recordset = ParamOpen(conn, LockTypeEnum.adLockReadOnly,
            "SELECT [Invoice], [InvDate], [InvAmt], [Type], [Dept], [JobNumber] FROM [Receivab] WHERE [CustNo] = ? AND [InvDate] BETWEEN ? AND ? AND [InvAmt] <> 0", Customer, dtFrom, dtTo)
        Do While Not rs.EOF
            entries.Add(New clsStatementStruct With {.Invoice = rs.Fields("Invoice").Value & "", .InvDate = CDate(rs.Fields("InvDate").Value).ToShortDateString,
                .TranDate = .InvDate, .Tran = rs.Fields("Type").Value & "", .Dept = rs.Fields("Dept").Value & "", .Job = rs.Fields("JobNumber").Value & "",
                .Chg = ObjectToDouble(rs.Fields("InvAmt").Value)})
            rs.MoveNext()
        Loop
        rs.Close()
        rs = ParamOpen(conn, LockTypeEnum.adLockReadOnly,
            "SELECT [Invoice], [CkDate], [Amount], [CkNo], [PayMethod] FROM [RecLed] WHERE [CustNo] = ? AND [CkDate] BETWEEN ? AND ?", Customer, dtFrom, dtTo)
        Do While Not rs.EOF
            ' The line reads "Payment", then the method, then the cheque number; Trim drops the
            ' trailing space when either is empty.
            entries.Add(New clsStatementStruct With {.Invoice = rs.Fields("Invoice").Value & "", .TranDate = CDate(rs.Fields("CkDate").Value).ToShortDateString,
                .Tran = Trim("Payment " & rs.Fields("PayMethod").Value & " " & rs.Fields("CkNo").Value), .Cred = ObjectToDouble(rs.Fields("Amount").Value)})
            rs.MoveNext()
        Loop
        rs.Close()
        ' Sorts by reading each TranDate text back as a date. List.Sort does not keep the input
        ' order for equal keys, so a charge and a payment on the same day may appear in either
        ' order.
        entries.Sort(Function(a, b) CDate(a.TranDate).CompareTo(CDate(b.TranDate)))
        For Each line As clsStatementStruct In entries
            ' The balance is rounded to cents at each step; for example 100.00 + 50.25 charge -
            ' 20.00 payment = 130.25.
            m_Balance = Math.Round(m_Balance + line.Chg - line.Cred, 2)
            line.Balance = m_Balance
            m_Lines.Add(line)
        Next
        ' The brought-forward line is in m_Lines first, so it becomes grid row 1.
        For Each line As clsStatementStruct In m_Lines
            Dim r As Integer = fgStatement.Rows.Count
            fgStatement.Rows.Count = r + 1
            fgStatement(r, 0) = line.TranDate
            fgStatement(r, 1) = line.Tran
            fgStatement(r, 2) = line.Invoice
            fgStatement(r, 3) = Trim(line.Dept & " " & line.Job)
            ' Zero amounts leave the cell blank rather than showing 0.00.
            If line.Chg <> 0 Then fgStatement(r, 4) = line.Chg
            If line.Cred <> 0 Then fgStatement(r, 5) = line.Cred
            fgStatement(r, 6) = line.Balance
        Next
        lblBalance.Text = "Balance: " & Format(m_Balance, "#,##0.00")
        If CreditRatingEnabled Then
            Dim rsRate As SolveTia.Recordset = ParamOpen(conn, LockTypeEnum.adLockReadOnly, "SELECT [CreditRate] FROM [Customer] WHERE [CustNo] = ?", Customer)
            ' The label is left blank when the customer has no row in Customer.
            lblCreditRating.Text = If(rsRate.EOF, "", "Credit rating: " & rsRate.Fields("CreditRate").Value)
            rsRate.Close()
        End If
    End Sub

    Public Sub Print()
        Send("")
    End Sub

    ''' <summary>
    ''' Sends the statement as a PDF to the customer's e-mail address.
    ''' </summary>
    Public Sub Email()
        ' Takes the first location row whose Email is non-empty; when there is none the address is
        ' empty and Send prints instead.
        Dim rs As SolveTia.Recordset = ParamOpen(m_Prop.ConnectionObject, LockTypeEnum.adLockReadOnly, "SELECT [Email] FROM [Location] WHERE [CustNo] = ? AND [Email] > ''", Customer)
        Dim szEmail As String = If(rs.EOF, "", rs.Fields("Email").Value & "")
        rs.Close()
        Send(szEmail)
    End Sub

    Private Sub Send(ByVal EmailAddress As String)
        If Customer.Length = 0 Then Return
        Dim objPrint As New PrintStatForm
        objPrint.SetConnectionObject(m_Prop.ConnectionObject)
        objPrint.SetPropertiesObject(m_Prop)
        objPrint.SetLogonName(LogonName)
        ' An empty address means printing: Begin gets True for printing and no file. With an
        ' address, the PDF is written to the temp folder as "Statement <customer>.pdf".
        Dim szFile As String = IIf(EmailAddress.Length > 0, IO.Path.Combine(IO.Path.GetTempPath(), "Statement " & Customer & ".pdf"), "")
        Dim lines() As clsStatementStruct = m_Lines.ToArray
        ' Commit runs only when both Begin and Print succeed; otherwise the form's error text, if
        ' it has any, is shown.
        If objPrint.Begin("", "", 1, EmailAddress.Length = 0, szFile) AndAlso objPrint.Print(Customer, lines, m_Balance, 0, 0, 0, "", m_LogonDate.ToShortDateString, EmailAddress) Then
            objPrint.Commit()
        ElseIf objPrint.ErrorDescription.Length > 0 Then
            ShowMessageBox(objPrint.ErrorDescription, MsgBoxStyle.Critical, "Statement")
        End If
    End Sub

    Private Sub fgStatement_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgStatement.DoubleClick
        ' Row 0 is the header, and drill-down can be switched off by DisableDrillDown.
        If Not m_DrillDown OrElse fgStatement.Row < 1 Then Return
        Dim szInvoice As String = fgStatement(fgStatement.Row, 2) & ""
        ' Brought-forward and other lines without an invoice number do nothing.
        If szInvoice.Length = 0 Then Return
        ' Raises a RecallInvoice activity whose single launch value is the invoice number.
        Dim act As New ReportViewActivityModel With {.ActivityID = ReportViewActivityModel.ActivityIDEnum.RecallInvoice}
        Dim fields As New ReportViewActivityFieldsModel
        fields.Fields.Add(New ReportViewActivityFieldModel With {.Value = szInvoice, .ParamType = ReportViewActivityFieldModel.ParamEnum.Invoice})
        act.LaunchValues.Add(fields)
        EventRouting.Events.Handler.RaiseActivity(act)
    End Sub
End Class
