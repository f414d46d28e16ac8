''' <summary>
''' Lets the user choose a bank account, lists that account's unprinted zero-or-negative journal
''' entries in a grid, and prints the ticked ones as one batch with consecutive check numbers. The
''' caller must supply the properties object, connection and user before the form loads, because
''' Load reads m_Properties at once. Load reads three check layouts, fills the account and printer
''' lists, and can preselect an account and rows. Print opens a journal entry for each ticked row,
''' stamps its check number, validates it, picks a layout by the entry's source and adds it to the
''' print batch. The print object then raises CheckPrinted for each check, and the handler saves
''' that entry in its own database transaction. FillBalance recomputes the account balance and the
''' ticked total whenever the account, a cell or the selection changes.
''' </summary>
Friend Class frmLedgerPrintMultiChecks
	Inherits System.Windows.Forms.Form

	Private m_Conn As SolveTia.DatabaseConnection
	Private m_Properties As DorteRio
	Private m_szUser As String = ""
	''' <summary>
	''' One layout per journal source. btnPrint chooses among these three by the entry's Source.
	''' </summary>
	Private m_objNormalCheck As New DesignForm
	Private m_objPayablesCheck As New DesignForm
	Private m_objPayrollCheck As New DesignForm
	''' <summary>
	''' Declared WithEvents so that CheckPrinted, raised while the batch prints, reaches
	''' m_objPrint_CheckPrinted.
	''' </summary>
	Private WithEvents m_objPrint As IDesignPrintForms
	Private m_szDefAccount As String = ""
	''' <summary>
	''' Transaction IDs to tick on load. They are applied only when m_szDefAccount matches an
	''' account in the list.
	''' </summary>
	Private m_objSelectIDs As Collection = Nothing

	'Sets the bank account to be selected by default, if possible.
	Public Sub SetDefaultAccount(ByVal AccountID As String)
		m_szDefAccount = AccountID
	End Sub

	'Makes print select the checks identified by the given collection of IDs by default.
	Public Sub SetSelectedIDs(ByRef SelectIDs As Collection)
		m_objSelectIDs = SelectIDs
	End Sub

	Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
		m_Conn = Conn
	End Sub

	Public Sub SetProperties(ByRef Prop As DorteRio)
		m_Properties = Prop
	End Sub

	Public Property CurrentUser() As String
		Get
			' Return the current user ID
			CurrentUser = m_szUser
		End Get
		Set(ByVal szUser As String)
			' Save the value of the current user ID
			m_szUser = szUser
		End Set
	End Property

	Private Sub txtCkNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCkNo.Validating
		' Val returns 0 for text that does not start with a number, so "abc" is rejected. "0" is
		' rejected too, while "12abc" passes as 12. Setting Cancel keeps the focus in the box.
		If txtCkNo.TextLength > 0 And Val(txtCkNo.Text) = 0.0# Then
			ShowMessageBox("You must enter a numeric check value.", MsgBoxStyle.Critical, "Error")
			e.Cancel = True
		End If
	End Sub

	Private Sub frmLedgerPrintMultiChecks_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The layouts take their connection from the properties object, not from m_Conn. A failed
        ' layout load only shows its error, and loading carries on.
        With m_objNormalCheck
            .SetConnection(m_Properties.ConnectionObject)
            .WorkingFolder = ApplicationDataPath()
            .FormName = "Normal Check"
            If Not .Load Then ShowMessageBox(.ErrorDescription, MsgBoxStyle.Critical, "Error")
        End With

        With m_objPayablesCheck
            .SetConnection(m_Properties.ConnectionObject)
            .WorkingFolder = ApplicationDataPath()
            .FormName = "Payables Check"
            If Not .Load Then ShowMessageBox(.ErrorDescription, MsgBoxStyle.Critical, "Error")
        End With

        With m_objPayrollCheck
            .SetConnection(m_Properties.ConnectionObject)
            .WorkingFolder = ApplicationDataPath()
            .FormName = "Payroll Check"
            If Not .Load Then ShowMessageBox(.ErrorDescription, MsgBoxStyle.Critical, "Error")
        End With

		Dim iLd As Integer
		Dim szID As String
		Dim iRw As Integer
		Dim ctlRw As C1.Win.C1FlexGrid.Row

		' TransID stays in the grid as a hidden key for preselection and printing.
		fgJournal.Cols("TransID").Visible = False

		fgJournal.Rows.DefaultSize = 20

		' Makes the Print checkbox column current so keyboard input goes there.
		fgJournal.Col = fgJournal.Cols("Print").Index

        cbBankAccount.SetConnection(m_Conn)
        ' Each item's Tag holds the AccountID value, which the default-account match and the
        ' queries read.
        cbBankAccount.FillNameValue("SELECT Account + ' ' + [Desc] AS [Name], AccountID AS [Value], Inactive FROM COA WHERE [Type] = 'S' and [ID] = '01' ORDER BY Account", True, False)

        m_objPrint = New DesignPrintForms
        m_objPrint.SetPropertiesObject(m_Properties)

		' Scans every account item for a Tag equal to the default. On a match it selects the item,
		' loads its checks, ticks the requested IDs and fills the totals. This is needed because
		' setting SelectedIndex in code does not raise SelectionChangeCommitted.
		If m_szDefAccount.Length > 0 Then
			For iLd = 0 To cbBankAccount.Items.Count - 1 Step 1
				If cbBankAccount.Items.Item(iLd).Tag = m_szDefAccount Then
					cbBankAccount.SelectedIndex = iLd
					Call LoadUnprintedChecks()
					If m_objSelectIDs IsNot Nothing Then
						For Each szID In m_objSelectIDs
							' Data rows start at 1 because row 0 is the header. Each requested ID
							' is compared with every row.
							For iRw = 1 To fgJournal.Rows.Count - 1 Step 1
								ctlRw = fgJournal.Rows.Item(iRw)
								If ctlRw.Item("TransID") = szID Then ctlRw.Item("Print") = True
							Next iRw
						Next
					End If
					Call FillBalance()
				End If
			Next iLd
		End If

        cbPrinters.Items.Clear()
        For Each prPrinter As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            cbPrinters.Items.Add(prPrinter)
        Next prPrinter
        Dim pd As New System.Drawing.Printing.PrinterSettings
        ' A new PrinterSettings reports the system default printer, which becomes the preselected
        ' entry.
        cbPrinters.Text = pd.PrinterName
	End Sub

	Private Sub LoadUnprintedChecks()
		Dim rsData As SolveTia.Recordset
		Dim ctlRow As C1.Win.C1FlexGrid.Row

		' Clears to the header row before the early exit, so the grid is empty when no account is
		' selected.
		fgJournal.Rows.Count = 1

		If cbBankAccount.SelectedItem Is Nothing Then Exit Sub

		rsData = New SolveTia.Recordset
		' Reads only entries that are not active, not voided and have an amount of zero or less.
		' They are ordered by date, then number, and that order decides which check gets which
		' number. Format(1, "00") yields "01".
		rsData.Open("SELECT TransID, Amount, TransDesc, TransMemo, TransDate FROM ViewGeneralJournal WHERE AccountID = '" & SQLStr(cbBankAccount.SelectedItem.Tag) & "' and AcctCatID = '" & Format(1, "00") & "' and Active = 0 and Voided = 0 and Amount <= 0 ORDER BY TransDate, TranNumber", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
		Do While Not rsData.EOF
			ctlRow = fgJournal.AddItem("")
			ctlRow.Item("TransID") = rsData.Fields("TransID").Value
			ctlRow.Item("Date") = rsData.Fields("TransDate").Value
			ctlRow.Item("TransDesc") = rsData.Fields("TransDesc").Value
			ctlRow.Item("Memo") = rsData.Fields("TransMemo").Value
			' Negates the stored amount for display, so a stored -125.50 appears as 125.50.
			ctlRow.Item("Amount") = -rsData.Fields("Amount").Value
			Call rsData.MoveNext()
		Loop
		rsData.Close()
		rsData = Nothing
	End Sub

	Private Sub FillBalance()
		Dim m_Ledger As Ledger

		m_Ledger = New Ledger
		Try
			If cbBankAccount.SelectedItem Is Nothing Then
				lblBalance.Text = "0.00"
				lblSelected.Text = "0.00"
			Else
				' The balance is taken for the fiscal year of the currently open period.
				Dim szPeriodID As String = OpenPeriod(m_Conn)
                With m_Ledger
                    .SetConnection(m_Conn)
                    .SetProperties(m_Properties)
                    .CurrentUser = m_szUser
                    Dim szFiscalID As String = .FiscalIDFromPeriodID(szPeriodID)
                    lblBalance.Text = Format(.AccountBalance(szFiscalID, cbBankAccount.SelectedItem.Tag), "######0.00")
                End With

				Dim dblAmount As Double = 0.0#

				For iRw As Integer = 1 To fgJournal.Rows.Count - 1
					Dim ctlRow As C1.Win.C1FlexGrid.Row = fgJournal.Rows.Item(iRw)
					If ctlRow.Item("Print") = True Then
						If Not ctlRow.Item("Amount") Is Nothing Then
							' Sums the displayed amounts of ticked rows only. For example, ticked
							' rows of 125.50 and 74.50 give "200.00". The format always keeps at
							' least one integer digit and two decimals.
							dblAmount += Val(ctlRow.Item("Amount"))
						End If
					End If
				Next iRw
				lblSelected.Text = Format(dblAmount, "######0.00")
			End If

		Catch ex As Exception
			' Errors are reported here and not rethrown, so callers such as Load continue.
			ShowMessageBox("The following error occurred attempting to fill balance and selected amounts: " & ex.Message, MsgBoxStyle.Critical, "Error")
		End Try
	End Sub

	Private Sub btnSelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSelectAll.Click
		' Only ticks rows and never unticks them. The totals are then refreshed by calling
		' FillBalance directly.
		For iRw As Integer = 1 To fgJournal.Rows.Count - 1
			fgJournal.Rows.Item(iRw).Item("Print") = True
		Next iRw
		fgJournal.Focus()

		Call FillBalance()
	End Sub

	Private Sub btnPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrint.Click
		Dim objJournal As IJournalEntry
		Dim objNewJO As JournalEntry
        Dim dbl As Integer
        Dim ckno As Integer

		If txtCkNo.TextLength = 0 Then
			Call ShowMessageBox("You must enter a starting check number.", MsgBoxStyle.Critical, "Error")
			Exit Sub
		End If

		If cbBankAccount.SelectedItem Is Nothing Then
			Call ShowMessageBox("You must select a bank account.", MsgBoxStyle.Critical, "Error")
			Exit Sub
		End If

        objJournal = New JournalEntry
        objJournal.SetConnection(m_Conn)
        ' Only the starting number is checked against earlier use for this account.
        If objJournal.IsUsedCheckNumber(cbBankAccount.SelectedItem.Tag, txtCkNo.Text) Then
            If ShowMessageBox("The check number specified has been used before.  Do you wish to continue?", MsgBoxStyle.Question Or MsgBoxStyle.OKCancel, "Check number used") = MsgBoxResult.Cancel Then
                objJournal.Dispose()
                Exit Sub
            End If
        End If
        objJournal.Dispose()

        ckno = 0
        Try
            ' Val returns a Double that is converted to Integer. A value too large for Integer
            ' raises an exception, which is caught here.
            ckno = Val(txtCkNo.Text)
        Catch ex As Exception
            Call ShowMessageBox("The check number specified is not valid.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End Try

        ' The batch must be initialised before any CheckPrintBatchAdd call.
        m_objPrint.CheckPrintBatchInit()

        Dim bPrinted As Boolean = False
        Dim objJournals As New List(Of JournalEntry)

        For dbl = 1 To fgJournal.Rows.Count - 1 Step 1
            If fgJournal.Rows.Item(dbl).Item("Print") = True Then
                objNewJO = New JournalEntry
                With objNewJO
                    .SetConnection(m_Conn)
                    .SetProperties(m_Properties)
                    .CurrentUser = m_szUser

                    ' Reopens the existing transaction by its hidden TransID. The flags allow
                    ' editing it even when it is paid or tied.
                    .EditTransaction(fgJournal.Rows(dbl).Item("TransID"))
                    .AllowUpdatePaidTransaction = True
                    .AllowUpdateTiedTransaction = True

                    ' Marks the entry active. It is saved later in the CheckPrinted handler.
                    .HeaderActive = True
                    Dim iLine As Integer
                    ' Every line of the entry gets the same check number.
                    For iLine = 0 To .LineCount - 1
                        .Value(IJournalEntry.JournalFieldsEnum.eDocNum, iLine) = ckno.ToString
                    Next iLine
                    ' A failing entry is skipped without using a number. Starting at 1001, if row
                    ' A passes, B fails and C passes, then A gets 1001 and C gets 1002.
                    If Not .ValidateBeforeSave Then
                        ShowMessageBox("Could not print check for " & .HeaderTransDesc & ":" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & .ErrorDescription, MsgBoxStyle.Exclamation, "Could not print check")
                        objNewJO.Dispose()
                    Else
                        ckno += 1

                        Select Case objNewJO.Source
                            Case ILedger.GLSourceEnum.eSourcePayables
                                m_objPrint.CheckPrintBatchAdd(objNewJO, m_objPayablesCheck)
                                bPrinted = True
                            Case ILedger.GLSourceEnum.eSourcePayroll
                                m_objPrint.CheckPrintBatchAdd(objNewJO, m_objPayrollCheck)
                                bPrinted = True
                            Case ILedger.GLSourceEnum.eSourceChecking
                                m_objPrint.CheckPrintBatchAdd(objNewJO, m_objNormalCheck)
                                bPrinted = True
                            Case Else
                                Call ShowMessageBox("A check was selected that is not a viable check source.  Please contact tech support for help.", MsgBoxStyle.Critical, "Error")
                                objNewJO.Dispose()
                        End Select

                        ' Kept so the entries can be disposed if the batch fails to print.
                        objJournals.Add(objNewJO)
                    End If
                End With
            End If
        Next dbl

        If bPrinted Then
            ' On success the dialog returns OK and closes. On failure the entries are disposed and
            ' the form stays open.
            If Not m_objPrint.CheckPrintBatchPrint(cbPrinters.Text) Then
                Call ShowMessageBox(m_objPrint.ErrorDescription, MsgBoxStyle.Critical, "Error")
                For Each objJournal In objJournals
                    objJournal.Dispose()
                Next
            Else
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Call Me.Close()
            End If
        Else
            Call ShowMessageBox("No checks were printed.", MsgBoxStyle.Information, "OK")
        End If

        ' After a successful print the list is cleared without disposing, since the CheckPrinted
        ' handler disposes each journal it receives.
        objJournals.Clear()
        Call m_objPrint.Dispose()
    End Sub

	''' <summary>
	''' Each printed check is saved in its own transaction, so a failure rolls back only that check.
	''' The journal is disposed on every path, including a failed BeginTrans.
	''' </summary>
	Private Sub m_objPrint_CheckPrinted(ByRef Journal As IJournalEntry) Handles m_objPrint.CheckPrinted
		Try
			m_Conn.BeginTrans()
			Try
				If Not Journal.UpdateTransaction(False) Then
					Call ShowMessageBox("Error while making a check for '" & Journal.HeaderTransDesc & "' active in the ledger after printing: " & Journal.ErrorDescription, MsgBoxStyle.Critical, "Error")
					Call m_Conn.RollbackTrans()
				Else
					Call m_Conn.CommitTrans()
				End If
			Catch ex As Exception
				Call ShowMessageBox("Critical error while making a check for '" & Journal.HeaderTransDesc & "' active in the ledger after printing: " & ex.Message, MsgBoxStyle.Critical, "Error")
				Call m_Conn.RollbackTrans()
			End Try
		Catch ex As Exception
			Call ShowMessageBox("Error beginning transaction while making a check for '" & Journal.HeaderTransDesc & "' active in the ledger after printing: " & ex.Message, MsgBoxStyle.Critical, "Error")
		End Try
		Call Journal.Dispose()
	End Sub

	''' <summary>
	''' Raised only by user selection, so selecting the default account in Load does not reach here.
	''' </summary>
	Private Sub cbBankAccount_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbBankAccount.SelectionChangeCommitted
		Call LoadUnprintedChecks()
		Call FillBalance()
	End Sub

	''' <summary>
	''' Refreshes the totals after a cell edit, such as ticking or unticking Print.
	''' </summary>
	Private Sub fgJournal_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgJournal.AfterEdit
		Call FillBalance()
	End Sub

    Private Sub cbBankAccount_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbBankAccount.SelectedIndexChanged

    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ShowHelp("Print Checks")
    End Sub
End Class
