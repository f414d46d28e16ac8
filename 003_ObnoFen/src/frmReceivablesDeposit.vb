' Takes a deposit from the payment list to the printed slip. Load fetches a deposit number and
' lists every undeposited payment, the select dialog narrows the list by method and cutoff date,
' and checking items keeps the running total current. Deposit stamps each checked RecLed row with
' the deposit number and date, gathers the same rows into a DepositHeaderModel, saves the deposit
' through Receivables and, if asked, prints the slip. SetProperties must be called before the form
' loads, because every step uses m_Prop's connection.
Imports ADODB
Imports SolveTia.Models

''' <summary>
''' Makes a bank deposit of payments received: the payments not deposited yet (of one method, up to
''' a date, chosen with the deposit select dialog) are listed, the checked ones get the deposit
''' number and date, and a deposit slip is printed for them.
''' </summary>
Public Class frmReceivablesDeposit
    Private m_Prop As RENBEDORProperties

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Property LogonName As String = ""
    Public Property LogonDate As Date = Now.Date

    Public Sub SetProperties(ByVal Prop As RENBEDORProperties)
        m_Prop = Prop
    End Sub

    Private Sub frmReceivablesDeposit_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        dtpDate.Value = LogonDate
        Dim objRec As New Receivables
        objRec.SetConnection(m_Prop.ConnectionObject)
        objRec.SetProperties(m_Prop)
        txtDeposit.Text = objRec.RecGetDeposit()
        ' When receivables returns no deposit number, one is built from the logon month and day
        ' plus 01, so the 5th of March gives 030501.
        If txtDeposit.Text.Length = 0 Then txtDeposit.Text = Format(LogonDate, "MMdd") & "01"
        ' An empty method turns the method filter off, so the first list shows every method.
        FillPayments("", LogonDate)
    End Sub

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelect.Click
        Dim frm As New frmReceivablesDepositSelect
        frm.SetConnection(m_Prop.ConnectionObject)
        ' If the selected date was left at the Date default (Nothing), the logon date is used
        ' instead.
        If frm.ShowDialog() = DialogResult.OK Then FillPayments(frm.PaymentMethod, IIf(frm.SelectedDate = Nothing, LogonDate, frm.SelectedDate))
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Lists the payments received up to the date and not deposited yet; PayMethod empty lists all
    ''' methods.
    ''' </summary>
    Private Sub FillPayments(ByVal PayMethod As String, ByVal UpTo As Date)
        lvPayments.Items.Clear()
        ' DepositDate IS NULL keeps only payments not yet deposited, and Amount > 0 leaves out
        ' zero and negative entries. The method is passed twice: once for the empty test that
        ' turns the filter off, and once for the match.
        Dim rs As SolveTia.Recordset = ParamOpen(m_Prop.ConnectionObject, LockTypeEnum.adLockReadOnly,
            "SELECT R.[CustNo], R.[Invoice], R.[Counter], R.[CkNo], R.[CkDate], R.[PayMethod], R.[Amount], R.[EntryID], C.[FullName] FROM [RecLed] R LEFT JOIN [Customer] C ON R.[CustNo] = C.[CustNo] " &
            "WHERE R.[DepositDate] IS NULL AND R.[Amount] > 0 AND R.[CkDate] <= ? AND (? = '' OR R.[PayMethod] = ?) ORDER BY R.[CkDate], R.[CustNo]", UpTo, PayMethod, PayMethod)
        Do While Not rs.EOF
            Dim item As New ListViewItem(New String() {rs.Fields("CustNo").Value & " " & rs.Fields("FullName").Value, rs.Fields("Invoice").Value & "", rs.Fields("CkNo").Value & "",
                rs.GetDateField(rs.Fields("CkDate")).ToShortDateString, rs.Fields("PayMethod").Value & "", Format(ObjectToDouble(rs.Fields("Amount").Value), "#,##0.00")})
            ' The tag holds the row key (CustNo, Invoice, Counter) that the deposit update uses,
            ' plus EntryID for the slip.
            item.Tag = New String() {rs.Fields("CustNo").Value & "", rs.Fields("Invoice").Value & "", rs.Fields("Counter").Value & "", rs.Fields("EntryID").Value & ""}
            ' Every listed payment starts checked, so the deposit takes the whole list unless
            ' items are unchecked.
            item.Checked = True
            lvPayments.Items.Add(item)
            rs.MoveNext()
        Loop
        rs.Close()
        ShowTotal()
    End Sub

    Private Sub ShowTotal()
        Dim dbl As Double = 0
        For Each item As ListViewItem In lvPayments.CheckedItems
            ' The amount is read back from the formatted sixth column after removing thousands
            ' separators, so 1,234.50 becomes 1234.5.
            dbl += Val(item.SubItems(5).Text.Replace(",", ""))
        Next
        lblTotal.Text = "Deposit total: " & Format(dbl, "#,##0.00")
    End Sub

    Private Sub lvPayments_ItemChecked(ByVal sender As Object, ByVal e As ItemCheckedEventArgs) Handles lvPayments.ItemChecked
        ShowTotal()
    End Sub

    Private Sub btnDeposit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeposit.Click
        If lvPayments.CheckedItems.Count = 0 Then
            ShowMessageBox("Check the payments to deposit.", MsgBoxStyle.Information, "Deposit")
            Return
        End If
        Dim dtDeposit As Date = IIf(IsDate(dtpDate.Value), CDate(dtpDate.Value).Date, LogonDate)
        Dim objDeposit As New DepositHeaderModel With {.DepositNo = txtDeposit.Text.Trim, .DepositDate = dtDeposit, .Items = New List(Of DepositItemModel)}
        For Each item As ListViewItem In lvPayments.CheckedItems
            Dim key() As String = item.Tag
            ' Each checked payment is marked as deposited one row at a time, before the deposit
            ' itself is saved.
            ParamExecute(m_Prop.ConnectionObject, "UPDATE [RecLed] SET [DepNo] = ?, [DepositDate] = ? WHERE [CustNo] = ? AND [Invoice] = ? AND [Counter] = ?", objDeposit.DepositNo, dtDeposit, key(0), key(1), key(2))
            Dim dblAmount As Decimal = CDec(Val(item.SubItems(5).Text.Replace(",", "")))
            ' A payment with no check number is flagged as cash on the slip.
            objDeposit.Items.Add(New DepositItemModel With {.EntryID = key(3), .CkNo = item.SubItems(2).Text, .TransDate = CDate(item.SubItems(3).Text), .CustomerName = item.SubItems(0).Text,
                .PaymentMethod = item.SubItems(4).Text, .IsCash = item.SubItems(2).Text.Length = 0, .Amount = dblAmount, .Selected = True})
            objDeposit.Total += dblAmount
        Next
        Dim objRec As New Receivables
        objRec.SetConnection(m_Prop.ConnectionObject)
        objRec.SetProperties(m_Prop)
        objRec.RecSaveDeposit(objDeposit.DepositNo)
        If chkPrint.Checked Then
            Dim objPrint As New PrintDepositForm
            objPrint.SetPropertiesObject(m_Prop)
            objPrint.SetLogonName(LogonName)
            objPrint.Deposit = objDeposit
            ' The print steps run in order and stop at the first one that fails. A message appears
            ' only when the print object reports error text, and the form closes with OK either
            ' way.
            If Not (objPrint.LoadForm() AndAlso objPrint.Begin("", 1, True, "") AndAlso objPrint.Print() AndAlso objPrint.Commit()) AndAlso objPrint.ErrorDescription.Length > 0 Then
                ShowMessageBox(objPrint.ErrorDescription, MsgBoxStyle.Exclamation, "Deposit Slip")
            End If
        End If
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
