' m_eType decides the screen: it comes from TransType or from a journal given to SetJournalObject
' or EditTransaction, and Load uses it to show the vendor or bank controls and either Debit/Credit
' or a single Amount column. FillForm splits a journal into header fields, the control line that
' ControlLine finds and one grid row per remaining line. FillJournal rebuilds the journal from the
' screen, carrying the control line's stored fields over. Save and btnMemorize_Click both call
' FillJournal first, so the journal matches the screen before it is written, validated or
' memorized. LineAmount and FillForm apply the same sign rules in opposite directions.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

''' <summary>Raised with the ID of a transaction that was memorized.</summary>
Public Delegate Sub Memorized(ByVal ID As String)

''' <summary>
''' Entry of one ledger transaction over a JournalEntry: a general journal entry (debits and
''' credits that must balance), a vendor bill or credit (expense lines against the vendor's
''' payable), a check or another bank entry (lines against the bank account). The kind follows the
''' journal's transaction type; the payable or bank line is kept out of the grid and balances the
''' others when saved.
''' </summary>
Friend Class frmLedgerJournalEntry

    ''' <summary>
    ''' Raised from btnMemorize_Click only after MemorizedJournalEntry.Save leaves no error text,
    ''' with the new memorized entry's ID.
    ''' </summary>
    Public Event Memorized As Memorized

    Private m_Conn As SolveTia.DatabaseConnection
    Private m_Prop As ESCProperties
    Private m_szUser As String = ""
    ''' <summary>
    ''' Default for both the transaction and due-date pickers; a loaded journal's date replaces the
    ''' transaction date in FillForm.
    ''' </summary>
    Private m_LogonDate As Date = Now.Date
    ''' <summary>
    ''' Nothing until a journal is handed in, loaded, or built by the first FillJournal;
    ''' EditTransaction resets it to Nothing when the load fails, so the form then opens empty.
    ''' </summary>
    Private m_objJournal As IJournalEntry
    Private m_bUpdateOnSave As Boolean = True
    ''' <summary>
    ''' Header ID after the last successful Save, read by callers through LastSavedTransaction.
    ''' </summary>
    Private m_szLastSaved As String = ""
    Private m_eType As IJournalEntry.TransTypeEnum = IJournalEntry.TransTypeEnum.eGeneral
    ''' <summary>
    ''' Used by ControlLine to recognise the bank line; FillForm overwrites it with the account of
    ''' the line it picked.
    ''' </summary>
    Private m_szAccount As String = ""
    ''' <summary>
    ''' Created in SetConnection, so SetConnection has to come before Load, which resolves account,
    ''' job and department names through it.
    ''' </summary>
    Private m_NameValue As JournalRelationalNameValue

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
        m_Conn = Conn
        m_NameValue = New JournalRelationalNameValue
        m_NameValue.SetConnection(m_Conn, "Journal entry")
    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Prop = Prop
    End Sub

    Public Property CurrentUser() As String
        Get
            Return m_szUser
        End Get
        Set(ByVal Value As String)
            m_szUser = Value
        End Set
    End Property

    Public Property LogonDate() As Date
        Get
            Return m_LogonDate
        End Get
        Set(ByVal Value As Date)
            m_LogonDate = Value
        End Set
    End Property

    ''' <summary>False when the caller keeps the entry unwritten (a memorized template being edited).</summary>
    Public Property UpdateOnSave() As Boolean
        Get
            Return m_bUpdateOnSave
        End Get
        Set(ByVal Value As Boolean)
            m_bUpdateOnSave = Value
        End Set
    End Property

    Public ReadOnly Property LastSavedTransaction() As String
        Get
            Return m_szLastSaved
        End Get
    End Property

    ''' <summary>The kind of entry when no journal is handed in (a bank entry type, a check, a bill).</summary>
    Public Property TransType() As IJournalEntry.TransTypeEnum
        Get
            Return m_eType
        End Get
        Set(ByVal Value As IJournalEntry.TransTypeEnum)
            m_eType = Value
        End Set
    End Property

    ''' <summary>The bank (or card) account ID of a check or bank entry.</summary>
    Public Property Account() As String
        Get
            Return m_szAccount
        End Get
        Set(ByVal Value As String)
            m_szAccount = Value
        End Set
    End Property

    ''' <summary>An entry built by the caller (e.g. a bill from a purchase order), shown to be checked and saved.</summary>
    Public Sub SetJournalObject(ByRef JournalObj As IJournalEntry)
        m_objJournal = JournalObj
        ' The type comes from the journal, overriding any TransType set earlier.
        m_eType = JournalObj.HeaderTransType
    End Sub

    ''' <summary>Loads a stored transaction; the dialog is then shown by the caller.</summary>
    Public Sub EditTransaction(ByVal TransID As String, ByVal RecallVoided As Boolean)
        m_objJournal = NewJournal()
        If Not m_objJournal.EditTransaction(TransID, RecallVoided) Then
            ShowMessageBox(m_objJournal.ErrorDescription, MsgBoxStyle.Critical, "Error")
            m_objJournal = Nothing
            Exit Sub
        End If
        m_eType = m_objJournal.HeaderTransType
    End Sub

    Private Function NewJournal() As IJournalEntry
        Dim j As IJournalEntry = New JournalEntry
        j.SetConnection(m_Conn)
        j.SetProperties(m_Prop)
        j.CurrentUser = m_szUser
        Return j
    End Function

    Private ReadOnly Property IsBill() As Boolean
        Get
            Return m_eType = IJournalEntry.TransTypeEnum.eAPBill Or m_eType = IJournalEntry.TransTypeEnum.eAPCredit
        End Get
    End Property

    Private ReadOnly Property IsBank() As Boolean
        Get
            ' Every type that is neither general nor a bill counts as bank: checks, deposits,
            ' interest and any other cash type.
            Return Not IsBill And m_eType <> IJournalEntry.TransTypeEnum.eGeneral
        End Get
    End Property

    ''' <summary>Money coming into the bank account (a deposit or interest earned); other bank entries and checks pay out.</summary>
    Private ReadOnly Property IsMoneyIn() As Boolean
        Get
            ' eAPCredit is included so a vendor credit flips signs the same way: its expense lines
            ' go in negative and the payable line positive.
            Return m_eType = IJournalEntry.TransTypeEnum.eCashDeposit Or m_eType = IJournalEntry.TransTypeEnum.eCashInterestIncome Or m_eType = IJournalEntry.TransTypeEnum.eAPCredit
        End Get
    End Property

    Private Sub frmLedgerJournalEntry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The combos are filled before FillForm so that the vendor and bank values it sets can
        ' match their items.
        cbVendor.SetConnection(m_Conn)
        cbVendor.FillNameValue(ctlADOFillCombo.FillTypeEnum.Vendor, "", "", False)
        cbBank.SetConnection(m_Conn)
        cbBank.FillNameValue(ctlADOFillCombo.FillTypeEnum.AccountWithTotalling, "", "", False)
        Select Case m_eType
            Case IJournalEntry.TransTypeEnum.eGeneral
                Me.Text = "General Journal Entry"
            Case IJournalEntry.TransTypeEnum.eAPBill
                Me.Text = "Vendor Bill"
            Case IJournalEntry.TransTypeEnum.eAPCredit
                Me.Text = "Vendor Credit"
            Case IJournalEntry.TransTypeEnum.eCashCheck
                Me.Text = "Write Check"
            Case Else
                Me.Text = "Bank Entry"
        End Select
        lblVendor.Visible = IsBill : cbVendor.Visible = IsBill
        lblDue.Visible = IsBill : dtpDue.Visible = IsBill
        lblBank.Visible = IsBank : cbBank.Visible = IsBank
        If m_eType = IJournalEntry.TransTypeEnum.eCashCheck Then
            lblRef.Text = "Check no."
            lblDesc.Text = "Pay to"
        ElseIf IsBill Then
            lblRef.Text = "Bill no."
        End If
        ' Outside the general journal each line is one amount against the payable or the bank.
        fgLines.Cols("Debit").Caption = IIf(m_eType = IJournalEntry.TransTypeEnum.eGeneral, "Debit", "Amount")
        fgLines.Cols("Credit").Visible = (m_eType = IJournalEntry.TransTypeEnum.eGeneral)
        ' Both dates start at the logon date; FillForm then replaces the transaction date, and a
        ' bill's due date, with the journal's.
        dtpDate.Value = m_LogonDate
        dtpDue.Value = m_LogonDate
        cbBank.Value = m_szAccount
        If Not m_objJournal Is Nothing Then FillForm()
        ShowTotals()
    End Sub

    ''' <summary>Index of the line kept out of the grid (the payable or the bank line), or -1.</summary>
    Private Function ControlLine() As Integer
        If m_objJournal Is Nothing Or m_eType = IJournalEntry.TransTypeEnum.eGeneral Then Return -1
        For i As Integer = 0 To m_objJournal.LineCount - 1
            If IsBill AndAlso m_objJournal.Item(IJournalEntry.JournalFieldsEnum.eAccrualType, i) = CStr(CInt(IJournalEntry.AccrualTypeEnum.eAccountsPayable)) Then Return i
            If IsBank AndAlso m_objJournal.Item(IJournalEntry.JournalFieldsEnum.eAccountID, i) = m_szAccount Then Return i
        Next
        Return IIf(m_objJournal.LineCount > 0 And m_szAccount.Length = 0, 0, -1)
    End Function

    Private Sub FillForm()
        With m_objJournal
            dtpDate.Value = .HeaderTransDate
            txtRef.Text = .HeaderReference
            txtDesc.Text = .HeaderTransDesc
            Dim iControl As Integer = ControlLine()
            If iControl >= 0 Then
                ' In a one-line If the statement after the colon is conditional too, so cbBank is
                ' only set for bank entries.
                If IsBank Then m_szAccount = .Item(IJournalEntry.JournalFieldsEnum.eAccountID, iControl) : cbBank.Value = m_szAccount
                If IsBill Then
                    cbVendor.Value = .Item(IJournalEntry.JournalFieldsEnum.eAccrualVendor, iControl)
                    ' The due date is taken only when the stored text parses as a date; otherwise
                    ' the logon date set in Load stays.
                    If IsDate(.Item(IJournalEntry.JournalFieldsEnum.eDueDate, iControl)) Then dtpDue.Value = CDate(.Item(IJournalEntry.JournalFieldsEnum.eDueDate, iControl))
                End If
                ' A check's number is kept on the bank line's DocNum, so it replaces the header
                ' reference shown in txtRef.
                If m_eType = IJournalEntry.TransTypeEnum.eCashCheck Then txtRef.Text = .Item(IJournalEntry.JournalFieldsEnum.eDocNum, iControl)
            End If
            ' Keeps only the header row.
            fgLines.Rows.Count = 1
            For i As Integer = 0 To .LineCount - 1
                If i = iControl Then Continue For
                Dim row As Row = fgLines.Rows.Add()
                Dim dAmount As Double = Val(.Item(IJournalEntry.JournalFieldsEnum.eAmount, i))
                row("EntryID") = .Item(IJournalEntry.JournalFieldsEnum.eEntryID, i)
                row("AccountID") = .Item(IJournalEntry.JournalFieldsEnum.eAccountID, i)
                row("Account") = .AccountFromID(row("AccountID"))
                row("AccountName") = m_NameValue.AccountDescFromID(row("AccountID"))
                If m_eType = IJournalEntry.TransTypeEnum.eGeneral Then
                    ' Positive amounts are debits; a negative one goes under Credit as its
                    ' absolute value, e.g. -250 shows 250 there.
                    If dAmount >= 0 Then row("Debit") = dAmount Else row("Credit") = -dAmount
                Else
                    ' Outside the general journal the stored sign is flipped back for money-in
                    ' types, so a deposit line stored as -100 shows 100.
                    row("Debit") = IIf(IsMoneyIn, -dAmount, dAmount)
                End If
                row("Memo") = .Item(IJournalEntry.JournalFieldsEnum.eMemo, i)
                row("JobID") = .Item(IJournalEntry.JournalFieldsEnum.eJobID, i)
                row("Job") = m_NameValue.JobFromID(row("JobID"))
                row("DeptID") = .Item(IJournalEntry.JournalFieldsEnum.eDeptID, i)
                row("Dept") = m_NameValue.DeptFromID(row("DeptID"))
            Next
        End With
    End Sub

    Private Function Cell(ByVal row As Row, ByVal Col As String) As String
        ' Empty and DBNull cells read as "", which Val turns into 0.
        If row(Col) Is Nothing OrElse IsDBNull(row(Col)) Then Return ""
        Return CStr(row(Col))
    End Function

    ''' <summary>The amount a grid line puts on its account: debit less credit in a general entry.</summary>
    Private Function LineAmount(ByVal row As Row) As Double
        If m_eType = IJournalEntry.TransTypeEnum.eGeneral Then Return Val(Cell(row, "Debit")) - Val(Cell(row, "Credit"))
        ' Example: 40 in Amount on a check gives +40, a debit to the line's account; on a deposit
        ' it gives -40, a credit.
        Return IIf(IsMoneyIn, -Val(Cell(row, "Debit")), Val(Cell(row, "Debit")))
    End Function

    Private Sub ShowTotals()
        Dim dDebit As Double = 0, dCredit As Double = 0
        ' Row 0 is the header, so the sums start at row 1; outside the general journal only the
        ' Debit total is shown.
        For i As Integer = 1 To fgLines.Rows.Count - 1
            dDebit += Val(Cell(fgLines.Rows(i), "Debit"))
            dCredit += Val(Cell(fgLines.Rows(i), "Credit"))
        Next
        If m_eType = IJournalEntry.TransTypeEnum.eGeneral Then
            lblTotals.Text = "Debits " & Format(dDebit, "#,##0.00") & "    Credits " & Format(dCredit, "#,##0.00") & "    Out of balance " & Format(dDebit - dCredit, "#,##0.00")
        Else
            lblTotals.Text = "Total " & Format(dDebit, "#,##0.00")
        End If
    End Sub

    ''' <summary>The screen into the journal: the header, the payable or bank line, one line per grid line with an account.</summary>
    Private Function FillJournal() As Boolean
        ' A fresh journal gets the picked date before AddTransaction starts its header.
        If m_objJournal Is Nothing Then
            m_objJournal = NewJournal()
            m_objJournal.HeaderTransDate = CDate(dtpDate.Value)
            m_objJournal.AddTransaction()
        End If
        ' The control line index has to be found before ClearLines below removes the lines it
        ' looks at.
        Dim iControl As Integer = ControlLine()
        Dim dTotal As Double = 0
        Dim objOld As New List(Of Dictionary(Of IJournalEntry.JournalFieldsEnum, String))
        With m_objJournal
            .HeaderTransType = m_eType
            ' Select Case True runs the first case whose condition is True; a general entry sets
            ' no Source here.
            Select Case True
                Case IsBill : .Source = ILedger.GLSourceEnum.eSourcePayables
                Case IsBank : .Source = ILedger.GLSourceEnum.eSourceChecking
            End Select
            .HeaderTransDate = CDate(dtpDate.Value)
            .HeaderPeriodID = .PeriodFromDate(.HeaderTransDate)
            .HeaderReference = txtRef.Text
            .HeaderTransDesc = txtDesc.Text
            ' An empty description falls back to the vendor's name on a bill or to the reference
            ' otherwise; the payable or bank line takes it as its memo.
            If .HeaderTransDesc.Length = 0 Then .HeaderTransDesc = IIf(IsBill, cbVendor.Text, txtRef.Text)
            ' The payable or bank line is carried over with everything it holds; the grid lines are written again.
            Dim oControl As New Dictionary(Of IJournalEntry.JournalFieldsEnum, String)
            ' Every field of the old control line is copied, so values the screen does not show,
            ' such as its entry ID, survive the rebuild.
            If iControl >= 0 Then
                For Each f As IJournalEntry.JournalFieldsEnum In [Enum].GetValues(GetType(IJournalEntry.JournalFieldsEnum))
                    oControl(f) = .Item(f, iControl)
                Next
            End If
            .ClearLines()
            ' The payable or bank line is the first line added after ClearLines; the balancing
            ' amount is later written to index 0.
            If m_eType <> IJournalEntry.TransTypeEnum.eGeneral Then
                Dim r As Integer = .AddLine()
                For Each kv In oControl
                    .Item(kv.Key, r) = kv.Value
                Next
                If IsBill Then
                    ' A payable line with no account yet gets the account configured under
                    ' propInvPurchCR.
                    If .Item(IJournalEntry.JournalFieldsEnum.eAccountID, r).Length = 0 Then .Item(IJournalEntry.JournalFieldsEnum.eAccountID, r) = .IDFromAccount(m_Prop.Value(ESCPropertiesBase.eProperties.propInvPurchCR))
                    ' The payable markers, vendor, due date and bill number are set from the
                    ' screen on every save, over whatever was carried over.
                    .Item(IJournalEntry.JournalFieldsEnum.eAccrualType, r) = CInt(IJournalEntry.AccrualTypeEnum.eAccountsPayable)
                    .Item(IJournalEntry.JournalFieldsEnum.eAccrualVendor, r) = CStr(cbVendor.Value)
                    .ValueDate(IJournalEntry.JournalFieldsEnum.eDueDate, r) = CDate(dtpDue.Value)
                    .Item(IJournalEntry.JournalFieldsEnum.eDocNum, r) = txtRef.Text
                Else
                    ' A bank entry's control line always takes the account chosen in cbBank, so
                    ' changing the bank moves the entry to the new account.
                    .Item(IJournalEntry.JournalFieldsEnum.eAccountID, r) = CStr(cbBank.Value)
                    If m_eType = IJournalEntry.TransTypeEnum.eCashCheck Then .Item(IJournalEntry.JournalFieldsEnum.eDocNum, r) = txtRef.Text
                End If
                .Item(IJournalEntry.JournalFieldsEnum.eMemo, r) = .HeaderTransDesc
            End If
            For i As Integer = 1 To fgLines.Rows.Count - 1
                Dim row As Row = fgLines.Rows(i)
                ' Rows without an account ID, blank or with an account that did not resolve, are
                ' left out and add nothing to the total.
                If Cell(row, "AccountID").Length = 0 Then Continue For
                ' Rounding away from zero: 0.125 becomes 0.13 and -0.125 becomes -0.13, where the
                ' default banker's rounding would give 0.12.
                Dim dAmount As Double = Math.Round(LineAmount(row), 2, MidpointRounding.AwayFromZero)
                dTotal += dAmount
                ' Only bank entries pass txtRef as the last argument.
                .AddJournalLine(Cell(row, "EntryID"), Cell(row, "AccountID"), dAmount, Cell(row, "DeptID"), Cell(row, "JobID"), "", IJournalEntry.CostTypeEnum.eTypeNone, Cell(row, "Memo"), 0, IJournalEntry.ClearedEnum.eClearedOpen, IIf(IsBank, txtRef.Text, ""))
            Next
            ' The control line takes minus the grid total so the entry nets to zero: a check with
            ' lines of 40 and 60 puts -100 on the bank account.
            If m_eType <> IJournalEntry.TransTypeEnum.eGeneral Then .ValueDouble(IJournalEntry.JournalFieldsEnum.eAmount, 0) = -dTotal
            ' A general entry needs at least one line; other types need one beyond the control
            ' line, so a check holding only its bank line returns False.
            Return .LineCount > IIf(m_eType = IJournalEntry.TransTypeEnum.eGeneral, 0, 1)
        End With
    End Function

    ''' <summary>
    ''' Writes the entry (unless the caller keeps it unwritten). An entry the journal refuses (out
    ''' of balance, a closed period, no account) stays on screen with the journal's reason.
    ''' </summary>
    Private Function Save() As Boolean
        ' Len returns 0 for Nothing as well as for "", so an unset combo fails the check.
        If IsBill And Len(cbVendor.Value) = 0 Then
            ShowMessageBox("Please select a vendor.", MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End If
        If IsBank And Len(cbBank.Value) = 0 Then
            ShowMessageBox("Please select the bank account.", MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End If
        If Not FillJournal() Then
            ShowMessageBox("Please enter at least one line with an account.", MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End If
        ' With UpdateOnSave False the entry is only validated and nothing is written here.
        If m_bUpdateOnSave Then
            If Not m_objJournal.UpdateTransaction() Then
                ShowMessageBox(m_objJournal.ErrorDescription, MsgBoxStyle.Critical, Me.Text)
                Return False
            End If
        ElseIf Not m_objJournal.ValidateTransaction(True) Then
            ShowMessageBox(m_objJournal.ErrorDescription, MsgBoxStyle.Critical, Me.Text)
            Return False
        End If
        ' Set on both paths, so LastSavedTransaction is filled on validation-only saves too.
        m_szLastSaved = m_objJournal.HeaderTransID
        Return True
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Commits the cell being edited so Save reads its value.
        fgLines.FinishEditing()
        If Save() Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>Keeps the entry as a memorized transaction under a name the user gives.</summary>
    Private Sub btnMemorize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMemorize.Click
        fgLines.FinishEditing()
        ' Trim makes a blank name count as cancelling, the same as the Cancel button, which
        ' returns "".
        Dim szName As String = InputBox("Name of the memorized transaction:", "Memorize", txtDesc.Text).Trim
        If szName.Length = 0 Then Exit Sub
        ' Brings the journal up to date with the screen and creates it when none exists, so
        ' Memorize receives an object even for a new entry.
        FillJournal()
        Dim objMem As New MemorizedJournalEntry
        objMem.SetConnectionObject(m_Conn)
        objMem.Memorize(szName, m_objJournal)
        objMem.Type = m_eType
        objMem.Save()
        ' Errors come back only through ErrorDescription; any text stops before the Memorized
        ' event.
        If objMem.ErrorDescription.Length > 0 Then
            ShowMessageBox(objMem.ErrorDescription, MsgBoxStyle.Critical, "Memorize")
            Exit Sub
        End If
        RaiseEvent Memorized(objMem.ID)
    End Sub

    ''' <summary>An account or job typed into a line takes its ID and name; amounts update the totals.</summary>
    Private Sub fgLines_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles fgLines.AfterEdit
        Dim row As Row = fgLines.Rows(e.Row)
        Select Case fgLines.Cols(e.Col).Name
            Case "Account"
                ' Typed account text is resolved to its ID and description; job and department
                ' work the same way but store only the ID. A line left without an account ID is
                ' skipped by FillJournal.
                row("AccountID") = m_NameValue.IDFromAccount(Cell(row, "Account"))
                row("AccountName") = m_NameValue.AccountDescFromID(Cell(row, "AccountID"))
            Case "Job"
                row("JobID") = m_NameValue.IDFromJob(Cell(row, "Job"))
            Case "Dept"
                row("DeptID") = m_NameValue.IDFromDept(Cell(row, "Dept"))
            Case "Debit"
                ' A non-zero debit clears the credit and the reverse, so each general line stays
                ' one-sided; a zero leaves the other column as it is.
                If Val(Cell(row, "Debit")) <> 0 Then row("Credit") = Nothing
            Case "Credit"
                If Val(Cell(row, "Credit")) <> 0 Then row("Debit") = Nothing
        End Select
        ShowTotals()
    End Sub

End Class
