' Reconciles one ledger account against a bank or card statement. On load the form configures its
' journal helper, reads the account's books balance and fills the grid with open or marked
' entries, plus entries already cleared on this statement date. Negative entries become payment
' rows, except those whose DocNum starts with "DD": these are grouped by date and DocNum into one
' row. Positive entries become one deposit row each. CalcBalance recomputes the totals after every
' change, and ClearMarked writes the ticked state back in one database transaction. SetConnection,
' SetProperties and the public properties must all be set before the form loads.
Partial Friend Class frmLedgerReconcile
	
	''' <summary>
	''' Stands for one grid row backed by one or more ledger entries. The three arrays always keep
	''' one spare slot at the end, so their length is one more than the number of entries added.
	''' </summary>
	Private Class CombinedTrans
		
		Dim m_ID As String
		Dim m_DocNum As String
		Dim m_TransDate As Date
		Dim m_Amount As Double
		Dim m_Cleared As IJournalEntry.ClearedEnum
		Dim m_TransID() As String
		Dim m_EntryID() As String
		Dim m_TransDesc() As String
		Dim m_TransDescOverride As String
		
		Public Sub Add(ByVal TransID As String, ByVal EntryID As String, ByVal Amount As Double, ByVal TransDesc As String)
			
			Dim i As Integer
			
			' i is the spare slot. It is filled and then the arrays grow by one, so a new spare
			' slot always exists. For example, after New the length is 1; the first Add writes
			' index 0, grows the length to 2, and Items then returns 1.
			i = m_TransID.Length - 1
			' ID stays the EntryID of the first entry added. FillTransactions uses it as the
			' collection key and as the grid row's EntryID, and ClearMarked looks the group up
			' again by that value.
			If m_ID.Length = 0 Then
				m_ID = EntryID
			End If
			m_TransID(i) = TransID
			m_EntryID(i) = EntryID
			m_TransDesc(i) = TransDesc
			m_Amount = m_Amount + Amount
			
			ReDim Preserve m_TransID(i + 1)
			ReDim Preserve m_EntryID(i + 1)
			ReDim Preserve m_TransDesc(i + 1)
		End Sub
		
		''' <summary>
		''' Counts filled slots only, so loops over 0 to Items - 1 never reach the empty spare slot.
		''' </summary>
		Public Function Items() As Integer
			Items = m_TransID.Length - 1
		End Function
		
		Default Public ReadOnly Property EntryID(ByVal Item As Integer) As String
			Get
				EntryID = m_EntryID(Item)
			End Get
		End Property
		
		Public Property Cleared() As IJournalEntry.ClearedEnum
			Get
				Cleared = m_Cleared
			End Get
			Set(ByVal Value As IJournalEntry.ClearedEnum)
				m_Cleared = Value
			End Set
		End Property
		
		Public ReadOnly Property ID() As String
			Get
				ID = m_ID
			End Get
		End Property
		
		Public Property DocNum() As String
			Get
				DocNum = m_DocNum
			End Get
			Set(ByVal Value As String)
				m_DocNum = Value
			End Set
		End Property
		
		Public Property TransDate() As Date
			Get
				TransDate = m_TransDate
			End Get
			Set(ByVal Value As Date)
				m_TransDate = Value
			End Set
		End Property
		
		Public Property Amount() As Double
			Get
				' Only the value read out is rounded; the running sum built by Add keeps full
				' Double precision.
				Amount = System.Math.Round(m_Amount, 2)
			End Get
			Set(ByVal Value As Double)
				m_Amount = Value
			End Set
		End Property
		
		Public Sub New()
			
			m_ID = ""
			m_Cleared = IJournalEntry.ClearedEnum.eClearedOpen
			m_TransDescOverride = ""
			
			ReDim m_TransID(0)
			ReDim m_EntryID(0)
			ReDim m_TransDesc(0)
		End Sub
		
		Public Property TransDesc() As String
			Get
				' A set override always wins. Without one, a group holding a single entry (array
				' length 2) shows that entry's own description, and a group of two or more (length
				' 3 or more) shows "Deposit".
				If m_TransDescOverride.Length > 0 Then
					TransDesc = m_TransDescOverride
				Else
					If m_TransDesc.Length < 3 Then
						TransDesc = m_TransDesc(0)
					Else
						TransDesc = "Deposit"
					End If
				End If
			End Get
			Set(ByVal Value As String)
				m_TransDescOverride = Value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Connection and properties object handed in by the caller; both are passed on to m_Journal
	''' and to the Ledger object in SetAccountBalance.
	''' </summary>
	Private m_Conn As SolveTia.DatabaseConnection
	Private m_Prop As DorteRio
	Private m_szUser As String = ""
	Private m_Account As String = ""
	Private m_BeginBal As Double = 0
	Private m_EndBal As Double = 0
	''' <summary>
	''' Set by CalcBalance; Save is refused unless both this value and m_BankDifference are exactly
	''' zero.
	''' </summary>
	Private m_BooksDifference As Decimal = 0
	Private m_BankDifference As Decimal = 0
	''' <summary>
	''' Books balance of the account, rounded to cents; it stays 0 if SetAccountBalance stops early.
	''' </summary>
	Private m_BooksBal As Decimal = 0
	Private m_Date As Date = Date.MinValue
	''' <summary>
	''' Set to True only after a successful final save, so Closing skips its save prompt.
	''' </summary>
	Private m_Saved As Boolean = False
	''' <summary>
	''' Both collections are keyed by each group's first EntryID, which ClearMarked reads back from
	''' the grid row.
	''' </summary>
	Private m_Deposits As New Collection
	Private m_CombinedChecks As New Collection
	Private m_Journal As New JournalEntry
	
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		
	End Sub
	
	Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
		
		m_Conn = Conn
		
	End Sub
	
	Public Sub SetProperties(ByRef Prop As DorteRio)
		
		m_Prop = Prop
		
	End Sub
	
	Public Property CurrentUser() As String
		Get
			CurrentUser = m_szUser
		End Get
		Set(ByVal Value As String)
			m_szUser = Value
		End Set
	End Property
	
	Public Property Account() As String
		Get
			Account = m_Account
		End Get
		Set(ByVal Value As String)
			m_Account = Value
		End Set
	End Property
	
	Public Property BeginningBalance() As Double
		Get
			BeginningBalance = m_BeginBal
		End Get
		Set(ByVal Value As Double)
			m_BeginBal = Value
		End Set
	End Property
	
	Public Property EndingBalance() As Double
		Get
			EndingBalance = m_EndBal
		End Get
		Set(ByVal Value As Double)
			m_EndBal = Value
		End Set
	End Property
	
	Public Property StatementDate() As Date
		Get
			StatementDate = m_Date
		End Get
		Set(ByVal Value As Date)
			m_Date = Value
		End Set
	End Property
	
	''' <summary>
	''' m_Journal must be configured first, because SetAccountBalance, FillTransactions and
	''' CalcBalance all call it. The hidden columns carry the keys and the loaded cleared state that
	''' ClearMarked needs later.
	''' </summary>
	Private Sub frmLedgerReconcile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		
		m_Journal.SetConnection(m_Conn)
		m_Journal.SetProperties(m_Prop)
		m_Journal.CurrentUser = m_szUser
		
		Call SetAccountBalance()
		
		fgJournal.Rows.DefaultSize = 20
		fgJournal.Cols("TransID").Visible = False
		fgJournal.Cols("EntryID").Visible = False
		fgJournal.Cols("OriginalState").Visible = False
		
		lblStatement.Text = Format(m_EndBal - m_BeginBal, "n2")
		lblBalancePerBank.Text = Format(m_EndBal, "n2")
		
		Call FillTransactions()
		
	End Sub
	
	''' <summary>
	''' The fiscal year comes from today's period, not from the statement date. If either lookup
	''' comes back empty, the helper's error is shown and the books balance label is left unset. An
	''' exception is caught without any message.
	''' </summary>
	Private Sub SetAccountBalance()
		
		Dim oLedger As Ledger
		Dim sPeriod As String
		Dim sFiscalYear As String
		
		oLedger = New Ledger
		Try
			
			Call oLedger.SetConnection(m_Conn)
			Call oLedger.SetProperties(m_Prop)
			oLedger.CurrentUser = m_szUser
			
			sPeriod = m_Journal.PeriodFromDate(Now.Date)
			If String.IsNullOrEmpty(sPeriod) Then
				Call ShowMessageBox(m_Journal.ErrorDescription, MsgBoxStyle.Critical, "Error")
				Exit Sub
			End If
			
			sFiscalYear = oLedger.FiscalIDFromPeriodID(sPeriod)
			If String.IsNullOrEmpty(sFiscalYear) Then
				Call ShowMessageBox(oLedger.ErrorDescription, MsgBoxStyle.Critical, "Error")
				Exit Sub
			End If
			
			m_BooksBal = CDec(System.Math.Round(oLedger.AccountBalance(sFiscalYear, m_Account), 2))
			lblBooksBalance.Text = m_BooksBal.ToString("n2")
			
		Catch ex As Exception
		End Try
		
	End Sub
	
	Private Sub FillTransactions()
		
		Dim rs As New SolveTia.Recordset
		Dim sSQL As String
		Dim oRow As C1.Win.C1FlexGrid.Row
		Dim bFlag As Boolean
		Dim oCombined As CombinedTrans
		
		' Liability accounts only get different captions; negative amounts still go to the Payment
		' column and positive ones to Deposit.
		Select Case m_Journal.AccountCategory(m_Account)
			Case ILedger.AccountCategoryEnum.eAccountCatOtherCurrentLiab, ILedger.AccountCategoryEnum.eAccountCatLongTermLiab
				fgJournal.Rows(0).Item("Payment") = "Charge"
				fgJournal.Rows(0).Item("Deposit") = "Payment"
				lblBalancePerBankStatement.Text = "Balance per Statement"
				lblOutstandingDepositsLabel.Text = "Outstanding Payments (-)"
				lblOutstandingPaymentsLabel.Text = "Outstanding Charges (+)"
			Case Else
				fgJournal.Rows(0).Item("Payment") = "Payment"
				fgJournal.Rows(0).Item("Deposit") = "Deposit"
		End Select
		
		' Loads entries with Cleared 0 or 50, plus those with Cleared 100 whose ClearedDate equals
		' the statement date. Reopening a reconciliation for the same date therefore shows the
		' entries it already cleared. Rows are ordered by calendar day, then DocNum.
		sSQL = "SELECT EntryID, TransID, TransDate, TransDesc, TransMemo, DocNum, Cleared, " & "Amount FROM ViewJournalTransactions WHERE AccountID = '" & Replace(m_Account, "'", "''") & "' and " & "(Cleared = " & 0 & " or Cleared = " & 50 & " or " & "(Cleared = " & 100 & " and ClearedDate = " & "'" & m_Date.ToShortDateString & "')) " & "ORDER BY YEAR(TransDate), MONTH(TransDate), DAY(TransDate), DocNum"
		
		rs.Open(sSQL, m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
		
		With fgJournal
			
			' Keeps only the header row before refilling.
			.Rows.Count = 1
			
			Do While Not rs.EOF
				
				If rs.Fields.Item("Amount").Value < 0 Then
					
					' Ordinary payments get one grid row each, with their TransID. A loaded
					' Cleared value of 50 or 100 shows as ticked.
					If Mid(CStr(rs.Fields.Item("DocNum").Value), 1, 2) <> "DD" Then
						oRow = .AddItem("")
						oRow.Item("EntryID") = rs.Fields.Item("EntryID").Value
						oRow.Item("TransID") = rs.Fields.Item("TransID").Value
						oRow.Item("OriginalState") = rs.Fields.Item("Cleared").Value
						If (rs.Fields.Item("Cleared").Value = 50) Or (rs.Fields.Item("Cleared").Value = 100) Then
							oRow.Item("Cleared") = True
						Else
							oRow.Item("Cleared") = False
						End If
						oRow.Item("DocNum") = rs.Fields.Item("DocNum").Value
						oRow.Item("TransDesc") = rs.Fields.Item("TransDesc").Value
						oRow.Item("TransMemo") = rs.Fields.Item("TransMemo").Value
						If rs.Fields.Item("TransDate").Value IsNot System.DBNull.Value Then
							oRow.Item("TransDate") = rs.Fields.Item("TransDate").Value
						End If
						oRow.Item("Payment") = -rs.Fields.Item("Amount").Value
					Else
						
						bFlag = False
						' Linear search for a group with the same calendar date and DocNum. For
						' example, entries of -100 and -50 on one day, both with DocNum DD12, end
						' up as one row with Payment 150. The group's cleared state is taken from
						' its first entry only.
						For Each oCombined In m_CombinedChecks
							
							If (oCombined.TransDate.Date = CDate(rs.Fields.Item("TransDate").Value).Date) And oCombined.DocNum = rs.Fields.Item("DocNum").Value Then
								Call oCombined.Add(rs.Fields.Item("TransID").Value, rs.Fields.Item("EntryID").Value, rs.Fields.Item("amount").Value, "Direct Deposit " & rs.Fields.Item("DocNum").Value)
								bFlag = True
								Exit For
							End If
							
						Next oCombined
						
						If bFlag = False Then
							
							oCombined = New CombinedTrans
							oCombined.DocNum = rs.Fields.Item("DocNum").Value
							oCombined.TransDate = rs.Fields.Item("TransDate").Value
							oCombined.Cleared = rs.Fields.Item("Cleared").Value
							oCombined.TransDesc = "Direct Deposit " & rs.Fields.Item("DocNum").Value
							Call oCombined.Add(rs.Fields.Item("TransID").Value, rs.Fields.Item("EntryID").Value, rs.Fields.Item("amount").Value, "Direct Deposit " & rs.Fields.Item("DocNum").Value)
							' Keyed by the first entry's EntryID, which equals oCombined.ID.
							m_CombinedChecks.Add(oCombined, rs.Fields.Item("EntryID").Value)
							
						End If
						
					End If
				Else
					' Each zero or positive entry becomes its own one-entry group, so ClearMarked
					' can find every deposit row in m_Deposits.
					oCombined = New CombinedTrans
					oCombined.DocNum = rs.Fields.Item("DocNum").Value
					oCombined.TransDate = rs.Fields.Item("TransDate").Value
					oCombined.Cleared = rs.Fields.Item("Cleared").Value
					Call oCombined.Add(rs.Fields.Item("TransID").Value, rs.Fields.Item("EntryID").Value, rs.Fields.Item("amount").Value, rs.Fields.Item("TransDesc").Value)
					m_Deposits.Add(oCombined, rs.Fields.Item("EntryID").Value)
				End If
				
				rs.MoveNext()
			Loop
			
		End With 'fgJournal
		rs.Close()
		
		' Grouped rows are appended after all single payments, so they sit outside the date order
		' of those rows. TransID is blank because a group may span several transactions.
		For Each oCombined In m_CombinedChecks
			oRow = fgJournal.AddItem("")
			oRow.Item("EntryID") = oCombined.ID
			oRow.Item("TransID") = ""
			oRow.Item("OriginalState") = oCombined.Cleared
			If (oCombined.Cleared = IJournalEntry.ClearedEnum.eClearedMarked) Or (oCombined.Cleared = IJournalEntry.ClearedEnum.eClearedCleared) Then
				oRow.Item("Cleared") = True
			Else
				oRow.Item("Cleared") = False
			End If
			oRow.Item("DocNum") = oCombined.DocNum
			oRow.Item("TransDesc") = oCombined.TransDesc
			oRow.Item("TransMemo") = ""
			oRow.Item("TransDate") = oCombined.TransDate
			oRow.Item("Payment") = -oCombined.Amount
		Next oCombined
		
		For Each oCombined In m_Deposits
			oRow = fgJournal.AddItem("")
			oRow.Item("EntryID") = oCombined.ID
			oRow.Item("TransID") = ""
			oRow.Item("OriginalState") = oCombined.Cleared
			If (oCombined.Cleared = IJournalEntry.ClearedEnum.eClearedMarked) Or (oCombined.Cleared = IJournalEntry.ClearedEnum.eClearedCleared) Then
				oRow.Item("Cleared") = True
			Else
				oRow.Item("Cleared") = False
			End If
			oRow.Item("DocNum") = oCombined.DocNum
			oRow.Item("TransDesc") = oCombined.TransDesc
			oRow.Item("TransMemo") = ""
			oRow.Item("TransDate") = oCombined.TransDate
			oRow.Item("Deposit") = oCombined.Amount
		Next oCombined
		
		Call CalcBalance()
		
	End Sub
	
	''' <summary>
	''' Ticked rows add to the selected totals; unticked rows add to the outstanding totals. dChange
	''' is ticked deposits minus ticked payments. For example, with a beginning balance of 1000 and
	''' an ending balance of 1200, ticking a 500 deposit and a 300 payment gives dChange 200 and a
	''' bank difference of 0.
	''' </summary>
	Private Sub CalcBalance()
		
		Dim i As Integer
		Dim dDep As Double
		Dim dCheck As Double
		Dim iDep As Integer
		Dim iCheck As Integer
		Dim dChange As Double
		Dim oRow As C1.Win.C1FlexGrid.Row
		Dim cDeposits As Decimal
		Dim cPayments As Decimal
		Dim cEndBal As Decimal
		
		dDep = 0
		dCheck = 0
		iDep = 0
		iCheck = 0
		dChange = 0
		
		For i = 1 To fgJournal.Rows.Count - 1
			
			oRow = fgJournal.Rows.Item(i)
			If oRow.Item("Cleared") = True Then
				
				' Empty cells compare equal to Nothing and are skipped. Zero amounts add nothing
				' and are not counted as selected.
				If Not oRow.Item("Payment") = Nothing Then
					
					dChange = dChange - oRow.Item("Payment")
					dCheck = dCheck + oRow.Item("Payment")
					If Not oRow.Item("Payment") = 0 Then
						iCheck = iCheck + 1
					End If
					
				End If
				
				If Not oRow.Item("Deposit") = Nothing Then
					
					dChange = dChange + oRow.Item("Deposit")
					dDep = dDep + oRow.Item("Deposit")
					If Not oRow.Item("Deposit") = 0 Then
						iDep = iDep + 1
					End If
					
				End If
				
			Else
				
				If Not oRow.Item("Payment") = Nothing Then
					cPayments = cPayments + oRow.Item("Payment")
				End If
				
				If Not oRow.Item("Deposit") = Nothing Then
					cDeposits = cDeposits + oRow.Item("Deposit")
				End If
				
			End If
			
		Next i
		
		Select Case m_Journal.AccountCategory(m_Account)
			Case ILedger.AccountCategoryEnum.eAccountCatOtherCurrentLiab, ILedger.AccountCategoryEnum.eAccountCatLongTermLiab
				' For liabilities, outstanding items move the statement balance the other way, and
				' the selected change is negated so it is compared with the statement change in
				' the same sign.
				cEndBal = (m_EndBal - cDeposits) + cPayments
				dChange = -dChange
				lblPaymentLabel.Text = CStr(iCheck) & " Charges Selected"
				lblDepositLabel.Text = CStr(iDep) & " Payments Selected"
			Case Else
				' Adjusted balance is the statement balance plus outstanding deposits minus
				' outstanding payments. Its difference from the books balance becomes
				' m_BooksDifference.
				cEndBal = (m_EndBal + cDeposits) - cPayments
				lblPaymentLabel.Text = CStr(iCheck) & " Payments Selected"
				lblDepositLabel.Text = CStr(iDep) & " Deposits Selected"
		End Select
		
		lblChecks.Text = Format(dCheck, "n2")
		lblDeposits.Text = Format(dDep, "n2")
		
		lblSelected.Text = Format(dChange, "n2")
		m_BankDifference = CDec(System.Math.Round((m_EndBal - m_BeginBal) - dChange, 2))
		lblDifference.Text = Format(m_BankDifference, "n2")
		
		lblOutstandingDeposits.Text = Format(cDeposits, "n2")
		lblOutstandingPayments.Text = Format(cPayments, "n2")
		
		lblAdjustedBalance.Text = Format(cEndBal, "n2")
		
		m_BooksDifference = System.Math.Round(CDec(CDec(cEndBal) - m_BooksBal), 2)
		lblDiff.Text = m_BooksDifference.ToString("n2")
		
	End Sub
	
	''' <summary>
	''' Any edit, including ticking the Cleared box, refreshes the totals and both differences.
	''' </summary>
	Private Sub fgJournal_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgJournal.AfterEdit
		Call CalcBalance()
	End Sub
	
	''' <summary>
	''' Writes every grid row's state inside one transaction. Ticked rows get ClearedStatus and
	''' unticked rows are set back to open. Each row's loaded state is passed on so that the
	''' per-entry overload can decide whether to write.
	''' </summary>
	Private Function ClearMarked(ByVal ClearedStatus As IJournalEntry.ClearedEnum) As Boolean
		
		Dim i As Integer
		Dim j As Integer
		Dim oRow As C1.Win.C1FlexGrid.Row
		Dim oCombined As CombinedTrans
		Dim oDeposit As CombinedTrans
		Dim enOrgStatus As IJournalEntry.ClearedEnum
		Dim enStatus As IJournalEntry.ClearedEnum
		
		Try
			
			m_Conn.BeginTrans()
			
			For i = 1 To fgJournal.Rows.Count - 1
				
				oRow = fgJournal.Rows.Item(i)
				enOrgStatus = oRow.Item("OriginalState")
				
				If oRow.Item("Cleared") = True Then
					enStatus = ClearedStatus
				Else
					enStatus = IJournalEntry.ClearedEnum.eClearedOpen
				End If
				
				' Rows are routed by which column holds the amount. A nonzero Payment is handled
				' as a single entry or, for a "DD" DocNum, as a group. Any other row is looked up
				' in m_Deposits.
				If oRow.Item("Payment") <> 0 Then
					If Mid(CStr(oRow.Item("DocNum")), 1, 2) <> "DD" Then
						Call ClearMarked(oRow.Item("EntryID"), enStatus, enOrgStatus)
					Else
						
						oCombined = m_CombinedChecks.Item(oRow.Item("EntryID"))
						
						' Every entry in the group gets the same status, because the grid shows
						' the group as one row.
						For j = 0 To oCombined.Items - 1
							Call ClearMarked(oCombined.EntryID(j), enStatus, enOrgStatus)
						Next j
						
					End If
				Else
					
					oDeposit = m_Deposits.Item(oRow.Item("EntryID"))
					
					For j = 0 To oDeposit.Items - 1
						Call ClearMarked(oDeposit.EntryID(j), enStatus, enOrgStatus)
					Next j
					
				End If
				
			Next i
			
			' Only the final clear stamps the reconciliation date and balances on the account's
			' COA row; liability balances are stored negated.
			If ClearedStatus = IJournalEntry.ClearedEnum.eClearedCleared Then
				
				Dim rs As New SolveTia.Recordset
				
				With rs
					
					.Open("SELECT * FROM COA WHERE AccountID = '" & Replace(m_Account, "'", "''") & "'", m_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
					.Edit()
					
					If Not .EOF Then
						.Fields.Item("ReconDate").Value = m_Date.Date
						Select Case m_Journal.AccountCategory((m_Account))
							Case ILedger.AccountCategoryEnum.eAccountCatOtherCurrentLiab, ILedger.AccountCategoryEnum.eAccountCatLongTermLiab
								.Fields.Item("ReconBeginBal").Value = -m_BeginBal
								.Fields.Item("ReconEndBal").Value = -m_EndBal
							Case Else
								.Fields.Item("ReconBeginBal").Value = m_BeginBal
								.Fields.Item("ReconEndBal").Value = m_EndBal
						End Select
					End If
					
					.Update()
					.Close()
					
				End With 'rs
				
			End If
			
			' Commits only after every row and the COA update have succeeded. Any exception rolls
			' back the whole batch and returns False.
			m_Conn.CommitTrans()
			
			ClearMarked = True
			
		Catch ex As Exception
			
			Call ShowMessageBox("Error clearing marked transactions: " & ex.Message, MsgBoxStyle.Critical, "Error")
			Try
				m_Conn.RollbackTrans()
			Catch ex2 As Exception
			End Try
			
			ClearMarked = False
			
		End Try
		
	End Function
	
	''' <summary>
	''' Updates one FinLedger entry. The write is skipped when the entry was loaded as Cleared and
	''' is now being saved as Marked, so saving progress keeps an earlier clear. ClearedDate is
	''' written only on a final clear.
	''' </summary>
	Private Sub ClearMarked(ByVal EntryID As String, ByVal ClearedState As IJournalEntry.ClearedEnum, ByVal OrgState As IJournalEntry.ClearedEnum)
		
		Dim rs As New SolveTia.Recordset
		
		With rs
			
			.Open("SELECT * FROM FinLedger WHERE EntryID = '" & Replace(EntryID, "'", "''") & "'", m_Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
			If Not .EOF Then
				If Not (OrgState = IJournalEntry.ClearedEnum.eClearedCleared And ClearedState = IJournalEntry.ClearedEnum.eClearedMarked) Then
					.Edit()
					.Fields.Item("Cleared").Value = ClearedState
					.Fields.Item("Modified").Value = Now()
					If ClearedState = IJournalEntry.ClearedEnum.eClearedCleared Then
						.Fields.Item("ClearedDate").Value = m_Date.Date
					End If
					.Update()
				End If
			End If
			.Close()
			
		End With 'rs
		
	End Sub
	
	''' <summary>
	''' Yes saves the ticks as marked, and a failed save cancels the close. Cancel keeps the form
	''' open. Any other answer closes without writing. m_Journal is disposed only when the close
	''' goes ahead.
	''' </summary>
	Private Sub frmLedgerReconcile_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		
		If Not m_Saved Then
			Select Case ShowMessageBox("Do you wish to save the state of this reconciliation and continue later?", MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question, "Exiting")
				Case MsgBoxResult.Yes
					If ClearMarked(IJournalEntry.ClearedEnum.eClearedMarked) = False Then
						e.Cancel = True
					End If
				Case MsgBoxResult.Cancel
					e.Cancel = True
			End Select
		End If
		
		If Not e.Cancel Then
			m_Journal.Dispose()
		End If
		
	End Sub
	
	Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
		
		Dim i As Integer
		Dim oRow As C1.Win.C1FlexGrid.Row
		
		Select Case e.Tool.Key
			Case "Save"
				' Relies on the differences from the last CalcBalance, so both the statement and
				' the books must balance to the cent.
				If m_BooksDifference <> 0 Or m_BankDifference <> 0 Then
					Call ShowMessageBox("The selected transactions are not in balance.", MsgBoxStyle.Critical, "Error")
				Else
					
					If ClearMarked(IJournalEntry.ClearedEnum.eClearedCleared) Then
						
						' Setting m_Saved before Close stops Closing from asking to save a second
						' time.
						m_Saved = True
						Call ShowMessageBox("Reconciliation is complete.", MsgBoxStyle.Information, "OK")
						fgJournal.Rows.Count = 1
						Call Me.Close()
						
					End If
					
				End If
				
			Case "Help"
				
				Call ShowHelp("Reconcile Account")
				
			Case "Select All"
				
				' Setting cells from code is followed by an explicit CalcBalance, since the totals
				' are otherwise refreshed only from the grid's AfterEdit handler.
				For i = 1 To fgJournal.Rows.Count - 1
					oRow = fgJournal.Rows(i)
					oRow.Item("Cleared") = True
				Next i
				
				Call CalcBalance()
				
			Case "Deselect All"
				
				For i = 1 To fgJournal.Rows.Count - 1
					oRow = fgJournal.Rows(i)
					oRow.Item("Cleared") = False
				Next i
				
				Call CalcBalance()
				
		End Select
		
	End Sub
End Class
