' Lists the unpaid payables or tax liabilities held in FinLedger, lets the user mark what to pay,
' and writes the checks. The caller sets the connection, properties and filters (PayType, Vendor,
' PayToDate, AutoPay, PayTaxType) before ShowDialog, because Load uses them at once to choose the
' account and fill the grid. The Pay and Payment columns keep each other in step through
' AfterEdit, and ShowTotal sums the marked rows after every change. On Pay, each vendor's check is
' saved first, and that vendor's ledger rows are updated only after the save succeeds, so their
' paid amounts move forward by what the check paid.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

''' <summary>
''' Pays what is owed (vendor bills, or with PayTypeTax the tax and payroll liabilities held for a
''' tax agency) due by PayToDate: one check per vendor from the chosen bank account, each line
''' paying one bill; the bills record what has been paid and are paid off when nothing is left.
''' With AutoPay every bill listed is marked to be paid in full.
''' </summary>
Public Class PayablesPayBills
    Implements IPayablesPayBills

    Private m_Conn As SolveTia.DatabaseConnection
    Private m_Prop As ESCProperties
    Private m_szUser As String = ""
    ''' <summary>
    ''' Both dates default to today when the form is created; LogonDate becomes the check date and
    ''' PayToDate limits which rows are listed.
    ''' </summary>
    Private m_LogonDate As Date = Now.Date
    Private m_PayToDate As Date = Now.Date
    Private m_ePayType As IPayablesPayBills.EnumPayType = IPayablesPayBills.EnumPayType.PayTypeAP
    Private m_szAccountID As String = ""
    Private m_szVendor As String = ""
    Private m_bAutoPay As Boolean
    ''' <summary>
    ''' m_bTaxType records that PayTaxType was set at all, because every value of m_eTaxType is a
    ''' real reporting type; once set, it is never cleared.
    ''' </summary>
    Private m_eTaxType As SolveTia.Models.PayrollEarningModel.PRReportingType
    Private m_bTaxType As Boolean

    Public Property PayToDate() As Date Implements IPayablesPayBills.PayToDate
        Get
            Return m_PayToDate
        End Get
        Set(ByVal Value As Date)
            m_PayToDate = Value
        End Set
    End Property

    Public Property CurrentUser() As String Implements IPayablesPayBills.CurrentUser
        Get
            Return m_szUser
        End Get
        Set(ByVal Value As String)
            m_szUser = Value
        End Set
    End Property

    Public Sub SetConnection(ByRef Conn As Object) Implements IPayablesPayBills.SetConnection
        m_Conn = Conn
    End Sub

    Public Sub SetProperties(ByRef PropObj As ESCProperties) Implements IPayablesPayBills.SetProperties
        m_Prop = PropObj
    End Sub

    Public Property PayType() As IPayablesPayBills.EnumPayType Implements IPayablesPayBills.PayType
        Get
            Return m_ePayType
        End Get
        Set(ByVal Value As IPayablesPayBills.EnumPayType)
            m_ePayType = Value
        End Set
    End Property

    ''' <summary>The bank account the checks are written on.</summary>
    Public Property AccountID() As String Implements IPayablesPayBills.AccountID
        Get
            Return m_szAccountID
        End Get
        Set(ByVal Value As String)
            m_szAccountID = Value
        End Set
    End Property

    ''' <summary>Only this vendor's bills; every vendor's when empty.</summary>
    Public Property Vendor() As String Implements IPayablesPayBills.Vendor
        Get
            Return m_szVendor
        End Get
        Set(ByVal Value As String)
            m_szVendor = Value
        End Set
    End Property

    Public Property AutoPay() As Boolean Implements IPayablesPayBills.AutoPay
        Get
            Return m_bAutoPay
        End Get
        Set(ByVal Value As Boolean)
            m_bAutoPay = Value
        End Set
    End Property

    Public Property LogonDate() As Date Implements IPayablesPayBills.LogonDate
        Get
            Return m_LogonDate
        End Get
        Set(ByVal Value As Date)
            m_LogonDate = Value
        End Set
    End Property

    ''' <summary>With PayTypeTax, only the liabilities of payroll items of this reporting type.</summary>
    Public Property PayTaxType() As SolveTia.Models.PayrollEarningModel.PRReportingType Implements IPayablesPayBills.PayTaxType
        Get
            Return m_eTaxType
        End Get
        Set(ByVal Value As SolveTia.Models.PayrollEarningModel.PRReportingType)
            m_eTaxType = Value
            m_bTaxType = True
        End Set
    End Property

    ''' <summary>
    ''' This private method implements the interface's ShowDialog by showing the form modally and
    ''' dropping the dialog result.
    ''' </summary>
    Private Overloads Sub ShowDialogI() Implements IPayablesPayBills.ShowDialog
        ShowDialog()
    End Sub

    Private Sub PayablesPayBills_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cbAccount.SetConnection(m_Conn)
        cbAccount.FillNameValue(ctlADOFillCombo.FillTypeEnum.AccountWithTotalling, "", "", False)
        ' With no account given, the company's payroll checking account property is turned into an
        ' account ID and used as the default.
        If m_szAccountID.Length = 0 Then
            Dim nv As New JournalRelationalNameValue
            nv.SetConnection(m_Conn, "Pay bills")
            m_szAccountID = nv.IDFromAccount(m_Prop.Value(ESCPropertiesBase.eProperties.propPayrollCheckingAcct))
        End If
        cbAccount.Value = m_szAccountID
        dtpDate.Value = m_LogonDate
        If m_ePayType = IPayablesPayBills.EnumPayType.PayTypeTax Then Me.Text = "Pay Tax Liabilities"
        FillBills()
    End Sub

    ''' <summary>The unpaid bills (or liabilities) due by PayToDate.</summary>
    Private Sub FillBills()
        ' Lists active, unvoided rows dated on or before PayToDate that are not yet paid off,
        ' where an empty, null or '0' AccrualPaidOff means open. The ? placeholders are
        ' positional, so args must be added in the same order as the clauses.
        Dim sql As String = "SELECT F.[EntryID], F.[AccountID], F.[AccrualVendor], F.[DocNum], F.[DueDate], F.[Amount], F.[AccrualPaidAmount], F.[PayItemID] FROM [FinLedger] F " & _
                            "WHERE F.[Voided] = 0 AND F.[Active] <> 0 AND (F.[AccrualPaidOff] IS NULL OR F.[AccrualPaidOff] IN ('', '0')) AND F.[TransDate] <= ?"
        Dim args As New List(Of Object) From {m_PayToDate}
        If m_ePayType = IPayablesPayBills.EnumPayType.PayTypeTax Then
            sql &= " AND F.[AccrualType] IN (?, ?)"
            args.Add(CInt(IJournalEntry.AccrualTypeEnum.eSalesTaxPayable)) : args.Add(CInt(IJournalEntry.AccrualTypeEnum.eLiability))
            If m_bTaxType Then
                sql &= " AND F.[PayItemID] IN (SELECT [ItemID] FROM [PRPayItem] WHERE [ReportingType] = ?)"
                args.Add(CInt(m_eTaxType))
            End If
        Else
            ' Bills must also be due by PayToDate, so m_PayToDate is added a second time for this
            ' second placeholder.
            sql &= " AND F.[AccrualType] = ? AND F.[DueDate] <= ?"
            args.Add(CInt(IJournalEntry.AccrualTypeEnum.eAccountsPayable)) : args.Add(m_PayToDate)
        End If
        If m_szVendor.Length > 0 Then
            sql &= " AND F.[AccrualVendor] = ?"
            args.Add(m_szVendor)
        End If
        ' The rows come ordered by vendor and then due date, so each vendor's bills are listed
        ' together with the earliest due first.
        Dim rs As SolveTia.Recordset = OpenParams(m_Conn, sql & " ORDER BY F.[AccrualVendor], F.[DueDate]", args.ToArray)
        ' Row 0 is the header, so this keeps it and drops the old data rows before refilling.
        fgBills.Rows.Count = 1
        Do While Not rs.EOF
            ' Amounts are stored negated, so the amount due is the negated amount minus what has
            ' been paid. For example, an Amount of -250.00 with 100 paid gives 150.00, and rows
            ' that come out at zero or below are not listed.
            Dim dDue As Double = Math.Round(-CDbl(rs.Fields("Amount").Value) - Val(CStr(rs.Fields("AccrualPaidAmount").Value)), 2)
            If dDue > 0 Then
                Dim row As Row = fgBills.Rows.Add()
                row("EntryID") = rs.Fields("EntryID").Value
                row("AccountID") = rs.Fields("AccountID").Value
                row("Vendor") = rs.Fields("AccrualVendor").Value
                row("Bill") = rs.Fields("DocNum").Value
                If IsDate(rs.Fields("DueDate").Value) Then row("Due") = rs.Fields("DueDate").Value
                row("AmountDue") = dDue
                row("Pay") = m_bAutoPay
                row("Payment") = IIf(m_bAutoPay, dDue, 0)
            End If
            rs.MoveNext()
        Loop
        rs.Close()
        ShowTotal()
    End Sub

    Private Sub ShowTotal()
        Dim d As Double = 0
        For i As Integer = 1 To fgBills.Rows.Count - 1
            If CBool(fgBills.Rows(i)("Pay")) Then d += Val(CStr(fgBills.Rows(i)("Payment")))
        Next
        lblTotal.Text = "Total to pay " & Format(d, "#,##0.00")
    End Sub

    Private Sub fgBills_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles fgBills.AfterEdit
        Dim row As Row = fgBills.Rows(e.Row)
        ' Ticking Pay fills Payment with the full amount due and unticking sets it to 0. Typing a
        ' Payment ticks Pay when it is non-zero, so 40 on a 150.00 bill pays 40 of it.
        If fgBills.Cols(e.Col).Name = "Pay" Then row("Payment") = IIf(CBool(row("Pay")), row("AmountDue"), 0)
        If fgBills.Cols(e.Col).Name = "Payment" Then row("Pay") = Val(CStr(row("Payment"))) <> 0
        ShowTotal()
    End Sub

    ''' <summary>One check per vendor of the bills marked; each bill records what it was paid.</summary>
    Private Sub btnPay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPay.Click
        ' Commits any cell still being edited, so its value and the AfterEdit syncing are in place
        ' before the rows are read.
        fgBills.FinishEditing()
        If Len(cbAccount.Value) = 0 Then
            ShowMessageBox("Please choose the account to pay from.", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        ' Collects each vendor that has at least one marked row, in grid order; one check is
        ' written per entry.
        Dim vendors As New List(Of String)
        For i As Integer = 1 To fgBills.Rows.Count - 1
            If CBool(fgBills.Rows(i)("Pay")) And Not vendors.Contains(CStr(fgBills.Rows(i)("Vendor"))) Then vendors.Add(CStr(fgBills.Rows(i)("Vendor")))
        Next
        If vendors.Count = 0 Then
            ShowMessageBox("No bills are marked to be paid.", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        For Each szVendor As String In vendors
            Dim je As IJournalEntry = New JournalEntry
            je.SetConnection(m_Conn)
            je.SetProperties(m_Prop)
            je.CurrentUser = m_szUser
            je.Source = ILedger.GLSourceEnum.eSourcePayables
            je.HeaderTransDate = CDate(dtpDate.Value)
            je.AddTransaction()
            ' The period is worked out from the header date only after AddTransaction has started
            ' the entry.
            je.HeaderPeriodID = je.PeriodFromDate(je.HeaderTransDate)
            je.HeaderTransType = IJournalEntry.TransTypeEnum.eCashCheck
            je.HeaderCheckTieType = IJournalEntry.CheckTieTypeEnum.eCheckVendor
            je.HeaderCheckTieVendorNo = szVendor
            je.HeaderTransDesc = szVendor
            ' The bank line is added with a zero amount, and its index r is kept so the total can
            ' be set on it once the bill lines are known.
            Dim r As Integer = je.AddJournalLine("", CStr(cbAccount.Value), 0, "", "", "", IJournalEntry.CostTypeEnum.eTypeNone, szVendor, 0, IJournalEntry.ClearedEnum.eClearedOpen, "")
            Dim dTotal As Double = 0
            For i As Integer = 1 To fgBills.Rows.Count - 1
                Dim row As Row = fgBills.Rows(i)
                If Not CBool(row("Pay")) Or CStr(row("Vendor")) <> szVendor Then Continue For
                Dim dPay As Double = Math.Round(Val(CStr(row("Payment"))), 2)
                dTotal += dPay
                ' Each marked bill adds a line on the bill's own account for its rounded payment,
                ' carrying the bill number and the FinLedger EntryID it pays.
                je.AddJournalLine("", CStr(row("AccountID")), dPay, "", "", "", IJournalEntry.CostTypeEnum.eTypeNone, "Bill " & CStr(row("Bill")), 0, IJournalEntry.ClearedEnum.eClearedOpen, CStr(row("Bill")), IJournalEntry.AccrualTypeEnum.eNone, CStr(row("EntryID")))
            Next
            ' Sets the bank line to minus the sum of the bill lines so the entry balances. For
            ' example, payments of 150.00 and 75.50 give a bank line of -225.50.
            je.ValueDouble(IJournalEntry.JournalFieldsEnum.eAmount, r) = -dTotal
            ' A failed save stops here: checks already written for earlier vendors stay, along
            ' with their ledger updates, and later vendors are not processed.
            If Not je.UpdateTransaction() Then
                ShowMessageBox("The check to " & szVendor & " could not be written: " & je.ErrorDescription, MsgBoxStyle.Critical, Me.Text)
                Exit Sub
            End If
            For i As Integer = 1 To fgBills.Rows.Count - 1
                Dim row As Row = fgBills.Rows(i)
                If Not CBool(row("Pay")) Or CStr(row("Vendor")) <> szVendor Then Continue For
                ' A bill counts as paid off when the payment covers the rounded amount due. Paying
                ' 100 on 150.00 adds 100 to AccrualPaidAmount and leaves it open, so it is listed
                ' next time with 50.00 due.
                Dim bPaidOff As Boolean = Math.Round(Val(CStr(row("Payment"))), 2) >= Math.Round(CDbl(row("AmountDue")), 2)
                ExecuteParams(m_Conn, "UPDATE [FinLedger] SET [AccrualPaidAmount] = COALESCE([AccrualPaidAmount], 0) + ?, [AccrualPaidOff] = ? WHERE [EntryID] = ?", Val(CStr(row("Payment"))), IIf(bPaidOff, "-1", "0"), CStr(row("EntryID")))
            Next
        Next
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
