''' <summary>
''' Lists each due occurrence of the active scheduled memorized transactions as a grid row, lets the
''' user edit or deselect rows, and posts the selected rows in one database transaction.
''' </summary>
Friend Class frmMemorizeTransPost
    Private m_objProperties As ESCProperties = Nothing
    Private m_szUser As String = ""
    Private m_dLogonDate As DateTime = Date.MinValue

    Public Sub SetPropertiesObject(ByRef objProperties As ESCProperties)
        m_objProperties = objProperties
    End Sub
    Public Property User() As String
        Get
            Return m_szUser
        End Get
        Set(ByVal value As String)
            m_szUser = value
        End Set
    End Property
    Public Property LogonDate() As DateTime
        Get
            Return m_dLogonDate
        End Get
        Set(ByVal value As DateTime)
            m_dLogonDate = value
        End Set
    End Property
#Region "Form Functions"
    Private Sub frmMemorizeTransPost_Load(ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) Handles MyBase.Load
        'Set initial properties of the Grid
        fg.Cols("TransID").Visible = False
        fg.Cols("MemTransObject").Visible = False
        fg.Cols("TransObject").Visible = False

        'The user has the ability to edit and then post each memorized transaction,
        'so fill the grid and initialize all the objects
        FillGrid()

        'We'll kick the user out if we have no transactions to select
        If fg.Rows.Count = 1 Then
            modUtilsBase.ShowMessageBox("No active Memorized Transactions", MsgBoxStyle.Exclamation, "Memorized Transaction Post")
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
    Private Sub frmMemorizeTransPost_FormClosing(ByVal sender As Object, _
                    ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        'We've created a lot of objects in our grid we need to dispose of
        Dim i As C1.Win.C1FlexGrid.Row
        For Each i In fg.Rows
            Try
                ' Each data row owns its own journal entry object. The header row holds nothing.
                ' Errors are swallowed so that one failed Dispose does not stop the rest.
                If Not (i("TransObject") Is Nothing) Then i("TransObject").Dispose()
            Catch ex As Exception
            End Try
        Next
    End Sub
#End Region
#Region "Grid and Form Specific Code"
    ''' <summary>
    ''' Adds one row per occurrence due up to one month from now. It also advances each schedule in
    ''' memory, so later rows of the same transaction see the count or balance left after the
    ''' earlier rows.
    ''' </summary>
    Private Sub FillGrid()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        'We'll post all transactions that have an occurance up to the next month
        Dim dToday As DateTime = Now.AddMonths(1)

        'Get a list of all active memorized transactions that should be processed
        Dim objMemorizedTransactions As New ObnoFen.MemorizedTransactions
        With objMemorizedTransactions
            'All transactions that are going to be posted will have a date in the next month
            .SetConnectionObject(m_objProperties.ConnectionObject)
            .Load("[Inactive] = 0 and [Scheduled] = -1 and [TransType] <> " & CStr(830))
        End With

        'With each transaction we need to add it to the grid
        fg.BeginUpdate()
        ' Keeps only the header row, so a refill never leaves stale rows.
        fg.Rows.Count = 1
        Dim i As ObnoFen.MemorizedTransaction
        Dim dOccurances() As DateTime
        Dim x As Long

        For Each i In objMemorizedTransactions.Items
            'Get the next occurances that should be processed and then loop through them
            dOccurances = i.RecurObject.GetNextOccurancesUntil(dToday)
            ' If no occurrence stays valid, the start date is written back unchanged.
            Dim dLastValidDate As DateTime = i.RecurObject.StartDate
            If dOccurances.Length > 0 Then
                For Each dOccurance As DateTime In dOccurances
                    ' A Nothing date is DateTime.MinValue and marks an empty slot in the returned
                    ' array.
                    If dOccurance = Nothing Then Continue For
                    If dOccurance > dToday Then Continue For
                    Dim r As C1.Win.C1FlexGrid.Row = fg.Rows.Add

                    'Set default values
                    r("Post") = True
                    r("TransID") = i.ID
                    r("Name") = i.TransactionName
                    ' Every row of one transaction shares this same object. Post therefore sees
                    ' the count and balance left after all of its occurrences.
                    r("MemTransObject") = i
                    r("NextOccurance") = dOccurance
                    Select Case i.Type
                        Case IJournalEntry.TransTypeEnum.eAPBill
                            r("Type") = "Vendor Bill"
                        Case IJournalEntry.TransTypeEnum.eGeneral
                            r("Type") = "Journal Entry"
                        Case Else
                            r("Type") = "Undefined"
                    End Select

                    'Create a default journal entry for the occurance
                    Dim objMemJournalEntry As New ObnoFen.MemorizedJournalEntry
                    With objMemJournalEntry
                        .SetConnectionObject(m_objProperties.ConnectionObject)
                        .SetProperties(m_objProperties)
                        .CurrentUser = m_szUser
                        .TransactionDate = dOccurance
                        .LoadByName(i.TransactionName)
                        r("TransObject") = .JournalEntryObject
                    End With

                    'We need to further determine if this actually is going to occur.  If we have a
                    'declining balance recurring entry,then we need to check the amounts and if
                    'it is zero then take it out of the grid.  Or we need to exclude any entries that have
                    'occured past the limit set by the recurring number of occurances.
                    Dim bIsValid As Boolean = True
                    Select Case i.RecurObject.RecurRange
                        Case Recur.RecurRangeType.DecliningBalance
                            ' Compares in whole cents. For example, a balance of 0.004 gives 0.4,
                            ' which converts to 0, so the row is dropped.
                            If CType((i.RecurObject.Balance * 100), Int64) <= 0 Then bIsValid = False
                        Case Recur.RecurRangeType.EndAfterXOccurances
                            If i.RecurObject.MaxOccurances <= 0 Then
                                bIsValid = False
                            End If
                        Case Recur.RecurRangeType.EndDate
                            If i.RecurObject.EndDate <= i.RecurObject.GetNextOccurance Then
                                bIsValid = False
                            End If
                        Case Recur.RecurRangeType.NoEndDate
                    End Select

                    'If the transaction is no longer valid then remove it
                    If bIsValid = False Then
                        ' The row's journal entry is disposed here, because FormClosing only
                        ' disposes objects still in the grid.
                        fg.Rows.Remove(r)
                        objMemJournalEntry.JournalEntryObject.Dispose()
                        objMemJournalEntry.Dispose()
                    Else
                        'Save the last valid date.  Yes this is the last date saved
                        'an hence, looks a little strange.  It is because
                        'dOccurances is a sorted array of dates
                        dLastValidDate = dOccurance

                        'The transaction is good so set up for the next occurances
                        Select Case i.RecurObject.RecurRange
                            Case Recur.RecurRangeType.EndAfterXOccurances
                                ' Counts this row against the limit in memory. With MaxOccurances
                                ' = 2 and three due dates, the third row is removed.
                                i.RecurObject.MaxOccurances -= 1
                            Case Recur.RecurRangeType.DecliningBalance
                                'Now, if the memorized transaction is a declining balance one, then
                                'it must need an update to the amount.  To simplify this, we'll
                                'update the balance on every post.
                                SetDecliningAmount(i, objMemJournalEntry.JournalEntryObject)
                                ' The balance drops by the sum of the debit lines of this
                                ' occurrence.
                                i.RecurObject.Balance -= i.RecurObject.DecliningAmount

                                'Always figure out if we need to decrement the last entry to zero out
                                'poor rounding off errors from percentages
                                If Math.Round(i.RecurObject.Balance, 2) < 0 Then
                                    Dim iLastDebit As Integer = -1
                                    For x = 0 To objMemJournalEntry.JournalEntryObject.LineCount - 1
                                        If objMemJournalEntry.JournalEntryObject(IJournalEntry.JournalFieldsEnum.eAmount, x) > 0 Then
                                            iLastDebit = x
                                            Exit For
                                        End If
                                    Next
                                    Dim iLastCredit As Integer = -1
                                    For x = 0 To objMemJournalEntry.JournalEntryObject.LineCount - 1
                                        If objMemJournalEntry.JournalEntryObject(IJournalEntry.JournalFieldsEnum.eAmount, x) < 0 Then
                                            iLastCredit = x
                                            Exit For
                                        End If
                                    Next
                                    ' If either side has no line, the amounts stay as they are,
                                    ' but the balance is still set to 0.
                                    If iLastDebit > -1 And iLastCredit > -1 Then
                                        objMemJournalEntry.JournalEntryObject(IJournalEntry.JournalFieldsEnum.eAmount, iLastDebit) = objMemJournalEntry.JournalEntryObject(IJournalEntry.JournalFieldsEnum.eAmount, iLastDebit) + i.RecurObject.Balance
                                        objMemJournalEntry.JournalEntryObject(IJournalEntry.JournalFieldsEnum.eAmount, iLastCredit) = objMemJournalEntry.JournalEntryObject(IJournalEntry.JournalFieldsEnum.eAmount, iLastCredit) - i.RecurObject.Balance
                                    End If

                                    i.RecurObject.Balance = 0
                                End If
                        End Select
                    End If
                Next dOccurance
            End If

            'This must happen because the list of occurnaces is stored only per call.
            i.RecurObject.StartDate = dLastValidDate
        Next i
        fg.EndUpdate()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Sets DecliningAmount to the total of the positive lines. For example, lines of 100, 50 and
    ''' -150 give 150.
    ''' </summary>
    Private Sub SetDecliningAmount(ByRef MemTransObject As ObnoFen.MemorizedTransaction, ByRef objMemorizedJournalEntry As JournalEntry)
        'Figure out the total of the debit entries
        Dim dTotal As Double = 0
        With objMemorizedJournalEntry
            Dim i As Integer
            For i = 0 To .LineCount - 1
                If .Value(IJournalEntry.JournalFieldsEnum.eAmount, i) > 0 Then
                    dTotal += .Value(IJournalEntry.JournalFieldsEnum.eAmount, i)
                End If
            Next
        End With
        MemTransObject.RecurObject.DecliningAmount = dTotal
    End Sub
    Private Sub tb_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tb.ToolClick
        Select Case e.Tool.Key
            Case "Help"
                ShowHelp(Me.Text)
            Case "Edit"
                Edit()
            Case "Post"
                Post()
            Case "Select All"
                SelectRows(True)
            Case "Deselect All"
                SelectRows(False)
        End Select
    End Sub
    Private Sub SelectRows(ByVal bSelected As Boolean)
        Dim oRow As C1.Win.C1FlexGrid.Row

        For Each oRow In fg.Rows
            ' Row 0 is the header row.
            If oRow.Index = 0 Then Continue For
            oRow("Post") = bSelected
        Next
    End Sub

    Private Sub Edit()
        ' fg.Row is -1 when no row is current.
        If fg.Row < 0 Then Return
        Dim oRow As C1.Win.C1FlexGrid.Row = fg.Rows(fg.Row)
        Dim journal As IJournalEntry = oRow("TransObject")
        Dim memorized As MemorizedTransaction = CType(oRow("MemTransObject"), MemorizedTransaction)

        Select Case memorized.Type
            Case IJournalEntry.TransTypeEnum.eAPBill
                'Create a vendor bill form - the entry of which happens through the default constructor
                Dim frm As New PayablesVendorBill
                With frm
                    .SetConnection(m_objProperties.ConnectionObject)
                    .LogonDate = Me.LogonDate
                    .SetProperties(m_objProperties)
                    .UpdateOnSave = False
                    .CurrentUser = m_szUser
                    .SetJournalObject(journal)     'Note - this could have used the second constructor
                    .ShowDialog()                       'that allowed transid and transtype to be passed
                    .Dispose()
                End With
            ' Only vendor bills and general journal entries can be edited. The other types do
            ' nothing.
            Case IJournalEntry.TransTypeEnum.eAPCredit
            Case IJournalEntry.TransTypeEnum.eARHeaderCredit
            Case IJournalEntry.TransTypeEnum.eARPayment
            Case IJournalEntry.TransTypeEnum.eCashBankFee
            Case IJournalEntry.TransTypeEnum.eCashCheck
            Case IJournalEntry.TransTypeEnum.eCashCreditCardCharge
            Case IJournalEntry.TransTypeEnum.eCashCreditCardFee
            Case IJournalEntry.TransTypeEnum.eCashDeposit
            Case IJournalEntry.TransTypeEnum.eCashInterestExpense
            Case IJournalEntry.TransTypeEnum.eGeneral
                Dim frm As New LedgerJournalEntry
                With frm
                    .SetConnection(m_objProperties.ConnectionObject)
                    .LogonDate = Me.LogonDate
                    .SetProperties(m_objProperties)
                    .UpdateOnSave = False
                    .CurrentUser = m_szUser
                    .SetJournalObject(journal)     'Note - this could have used the second constructor
                    .ShowDialog()                       'that allowed transid and transtype to be passed
                    .Dispose()
                End With
            Case IJournalEntry.TransTypeEnum.eInvJobTransfer
            Case IJournalEntry.TransTypeEnum.eInvAdjustment
            Case IJournalEntry.TransTypeEnum.eInvPurchase
            Case IJournalEntry.TransTypeEnum.eInvTransfer
            Case IJournalEntry.TransTypeEnum.eInvVendorCredit
            Case IJournalEntry.TransTypeEnum.eSalesCreditMemo
            Case IJournalEntry.TransTypeEnum.eSalesEstimate
            Case IJournalEntry.TransTypeEnum.eSalesInvoice
        End Select

    End Sub
    Private Sub Post()
        modUtils.BeginWaitCursor()
        ' Everything below runs in one transaction, including each memTransObject.Save. Any
        ' exception rolls all rows back.
        m_objProperties.ConnectionObject.BeginTrans("", -1)

        'Show the progress bar while we post
        Dim objProgress As New ProgressDisplay
        objProgress.SetLabel("Posting...")
        objProgress.ShowForm(Me)

        'Cycle through each item in the grid and post only those selected
        Try
            Dim oRow As C1.Win.C1FlexGrid.Row

            For Each oRow In fg.Rows
                'Get the memorized transaction
                If oRow.Index = 0 Then Continue For
                ' Progress errors are ignored so that they cannot abort the post.
                Try
                    objProgress.SetLabel("Posting... " & oRow("Name"))
                    ' For example, with 4 data rows (Count = 5), row 2 gives 50.
                    objProgress.Progress = oRow.Index / (fg.Rows.Count - 1) * 100
                Catch ex As Exception

                End Try
                If oRow("Post") = True Then
                    Dim memJournalEntry As IJournalEntry = oRow("TransObject")
                    Dim memTransObject As MemorizedTransaction = oRow("MemTransObject")

                    'Do we still need to keep this memorized transaction.  If the RecurRange is a
                    'MaxOccurances then we will have decremented the value already, so we need
                    'only check to see if the value is 0.  If the value is 0 then set the
                    'transaction inactive and do NOT create this entry
                    Select Case memTransObject.RecurObject.RecurRange
                        Case Recur.RecurRangeType.DecliningBalance
                            'If the balance is zero then you will want to set the transaction to inactive
                            'and do not create the occurance
                            If CType((memTransObject.RecurObject.Balance * 100), Int64) = 0 Then
                                memTransObject.Inactive = True
                            End If
                        Case Recur.RecurRangeType.EndAfterXOccurances
                            If memTransObject.RecurObject.MaxOccurances <= 0 Then
                                'Set the value to zero to avoid negative numbers.
                                memTransObject.RecurObject.MaxOccurances = 0
                                memTransObject.Inactive = True
                            End If
                        Case Recur.RecurRangeType.EndDate
                            'Is the end date less than the current start date.  If it is less then dont leave
                            'the memorized transaction active
                            If memTransObject.RecurObject.EndDate <= memTransObject.RecurObject.GetNextOccurance Then
                                memTransObject.Inactive = True
                            End If
                        Case Recur.RecurRangeType.NoEndDate
                    End Select

                    'Yes we want to keep this transaction active still and yes we want to create another entry from it
                    'Be sure to update the recurring object so that if we reopen the transaction for updates the start date
                    'starts at the next occurance.
                    memTransObject.RecurObject.StartDate = memJournalEntry.HeaderTransDate
                    ' The schedule is saved before the journal entry. If the entry then fails, the
                    ' exception rolls back this save as well.
                    memTransObject.Save()

                    '.UpdateTransaction will return false if it encounters an error.  make sure to roll back and throw the exception
                    If Not memJournalEntry Is Nothing Then

                        ' A failed validation or update is turned into an exception so the whole
                        ' batch rolls back.
                        If memJournalEntry.ValidateTransaction(False) = True Then
                            If memJournalEntry.UpdateTransaction(False, False) = True Then
                                'Updated successfully
                            Else
                                Throw New Exception("Error while creating journal entry for transaction " & memTransObject.TransactionName & ". " & memJournalEntry.ErrorDescription)
                            End If
                        Else
                            Throw New Exception("Error while validating journal entry for transaction " & memTransObject.TransactionName & ". " & memJournalEntry.ErrorDescription)
                        End If

                    End If
                End If
            Next

            objProgress.SetLabel("Committing Changes...")
            m_objProperties.ConnectionObject.CommitTrans()
        Catch ex As Exception
            modUtils.EndWaitCursor()
            ' The message is shown before the rollback runs.
            ShowMessageBox("Error during post.  Database changes have been rolled back.  Error:" & ex.Message, MsgBoxStyle.Critical, "Posting Error")
            m_objProperties.ConnectionObject.RollbackTrans()
        End Try
        objProgress.Dispose()
        modUtils.EndWaitCursor()
        ' OK is set whether the post committed or rolled back.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
#End Region
End Class
