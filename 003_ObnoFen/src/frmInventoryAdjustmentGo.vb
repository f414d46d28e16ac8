' Shows a progress form while a background thread applies a list of inventory adjustments and
' books their cost in the configured accounting package: 4 through m_objQuickBooks, 5 through
' m_objPeachTree, or 6 through the JournalEntry object. Create fills the fields, Load starts
' ThreadProc, and the worker does every database step inside one connection transaction. The
' worker never touches controls directly; it queues DisplayProgress, DisplayError or Finished
' through BeginInvoke. Those last two clear m_Busy and close the form with Cancel or OK. After an
' OK close, Records holds the ticket rows built during the run.
Option Explicit On

Imports SolveTia.modADOLib

Public Class frmInventoryAdjustmentGo
    Private m_Thread As Threading.Thread
    Private m_objProperties As ESCProperties
    Private m_objQuickBooks As QBInterface = Nothing
    Private m_objPeachTree As PeachtreeInt = Nothing
    Private m_szLogonName As String
    Private m_fg As C1.Win.C1FlexGrid.C1FlexGrid
    Private m_dtSelectedDate As Date
    Private m_dtDefaultDate As Date
    Private m_szDeptID As String
    Private m_szAccountID As String
    Private m_Rows As List(Of AdjustmentModel)
    Private m_Records As BuildInventoryAdjustmentTicket

    ''' <summary>
    ''' Only stores its arguments, and does no checking. ThreadProc reads these fields once Load
    ''' fires, so they must all be set before the form is shown. QB or PT can be Nothing when its
    ''' package is not the configured one, because each is used only inside its own package branch.
    ''' </summary>
    Public Shared Function Create(Properties As ESCProperties, QB As QBInterface, PT As PeachtreeInt, LogonName As String, SelectedDate As Date, DefaultDate As Date, DeptID As String, CostAccountID As String, Rows As List(Of AdjustmentModel)) As frmInventoryAdjustmentGo
        Dim frm As New frmInventoryAdjustmentGo
        frm.m_objProperties = Properties
        frm.m_objQuickBooks = QB
        frm.m_objPeachTree = PT
        frm.m_szLogonName = LogonName
        frm.m_dtDefaultDate = DefaultDate
        frm.m_dtSelectedDate = SelectedDate
        frm.m_szDeptID = DeptID
        frm.m_szAccountID = CostAccountID
        frm.m_Rows = Rows
        Return frm
    End Function

    ''' <summary>
    ''' Nothing until ThreadProc passes the BeginTrans step. After that it holds one row per
    ''' inventory adjustment that succeeded.
    ''' </summary>
    Public ReadOnly Property Records() As BuildInventoryAdjustmentTicket
        Get
            Return m_Records
        End Get
    End Property

    ''' <summary>
    ''' Starts as True so FormClosing cancels any close while the worker runs. Only DisplayError and
    ''' Finished set it to False, and each worker exit path queues one of them first.
    ''' </summary>
    Private m_Busy As Boolean = True
    Private Sub frmInventoryAdjustmentGo_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If m_Busy Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' The worker starts as soon as the form loads, so the adjustment begins with no further user
    ''' action.
    ''' </summary>
    Private Sub frmBackupOnServerGo_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        m_Thread = New Threading.Thread(New Threading.ThreadStart(AddressOf ThreadProc))
        m_Thread.Name = "BackupThread"
        m_Thread.Priority = Threading.ThreadPriority.Normal
        m_Thread.Start()
    End Sub

    ''' <summary>
    ''' These signatures let the worker marshal UI updates onto the form's thread with BeginInvoke.
    ''' </summary>
    Public Delegate Sub FinishedProxy()
    Public Delegate Sub DisplayProgressProxy(Label As String, Percentage As Integer)
    Public Delegate Sub DisplayErrorProxy(Err As String)

    Private Sub ThreadProc()
        Dim QB As QBDBInt = Nothing
        Try
            Dim TranDate As Date = m_dtSelectedDate
            Dim JE As New JournalEntry
            JE.SetConnection(m_objProperties.ConnectionObject)
            JE.SetProperties(m_objProperties)
            JE.CurrentUser = m_szLogonName
            ' A timestamp of the run, not the adjustment date. It becomes the journal header text
            ' for package 6 and the per-line description for package 5.
            Dim TransDesc As String = Now.ToShortDateString & " " & Now.ToShortTimeString

            ' Package 4 checks the date against the closing date. ErrorCode 0 means the date was
            ' simply rejected; any other code means the preferences could not be read. Departments
            ' are then synced, and QB is created only on this path.
            If m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 4 Then
                If Not m_objQuickBooks.ValidateClosingDate(TranDate.ToShortDateString) Then
                    If m_objQuickBooks.ErrorCode = 0 Then
                        Me.BeginInvoke(New DisplayErrorProxy(AddressOf DisplayError), "The date of your adjustment is before the QuickBooks Closing Date")
                    Else
                        Me.BeginInvoke(New DisplayErrorProxy(AddressOf DisplayError), "Could not return QuickBooks preferences: " & vbNewLine & m_objQuickBooks.ErrorDescription)
                    End If
                    JE.Dispose()
                    Exit Sub
                End If
                QB = New QBDBInt
                QB.SetConnection(m_objProperties.ConnectionObject)
                QB.SetAccountingObject(m_objQuickBooks)
                If Not QB.SyncDepartments Then
                    Me.BeginInvoke(New DisplayErrorProxy(AddressOf DisplayError), QB.ErrorDescription)
                    JE.Dispose()
                    Exit Sub
                End If
            ElseIf m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 5 Then
                If Not m_objPeachTree.ValidateClosingDate(TranDate.ToShortDateString) Then
                    Me.BeginInvoke(New DisplayErrorProxy(AddressOf DisplayError), "The date of your adjustment is before the current Peachtree accounting period")
                    JE.Dispose()
                    Exit Sub
                End If
            ElseIf m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 6 Then
                ' Package 6 opens a single journal header that every row will add lines to. Its
                ' period is derived from the adjustment date.
                With JE
                    .AddTransaction()
                    .Source = ILedger.GLSourceEnum.eSourceJournal
                    .HeaderTransDesc = TransDesc
                    .HeaderTransDate = TranDate
                    .HeaderPeriodID = .PeriodFromDate(TranDate)
                End With
            End If

            ' Counts only the rows that will be processed. Package 5 needs the total line count up
            ' front: each row posts two lines, so 3 valid rows give 6.
            Dim lNumItems As Integer = 0
            For Each m In m_Rows
                If String.IsNullOrEmpty(m.ItemID) Then Continue For
                lNumItems += 1
            Next

            Dim lError As Boolean = False ' use this so we can correct the error message along the way
            Dim PostJournal As Boolean = False
            ' From here on, any failure must roll back this transaction, either directly or
            ' through DisplayError.
            Try
                m_objProperties.ConnectionObject.BeginTrans()
            Catch ex As Exception
                Me.BeginInvoke(New DisplayErrorProxy(AddressOf DisplayError), "A transaction could not be started: " & ex.Message)
                Exit Sub
            End Try

            ' The ticket is created with empty filters, and rows are then appended by hand as each
            ' adjustment succeeds.
            m_Records = New BuildInventoryAdjustmentTicket
            With m_Records
                .SetConnection(m_objProperties.ConnectionObject)
                .GenerateDataView("", "", "", "", "", "", "")
            End With
            Dim INV As New InventoryControl
            INV.SetProperties(m_objProperties)
            ' Round-tripping through a short date string drops the time part, so the time is
            ' carried separately in TransactionTime.
            INV.TransactionDate = CDate(TranDate.ToShortDateString)
            INV.TransactionTime = Format(Now, "HH:mm:ss")

            ' Package 4 needs the journal header opened before any JournalEntryAddLine call in the
            ' loop.
            If m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 4 Then
                Call m_objQuickBooks.JournalEntryMaster(TranDate.ToShortDateString, "")
            End If

            Dim Count As Integer = 0
            For Each m In m_Rows

                ' Every row pauses 100 ms, including rows that are skipped next.
                System.Threading.Thread.Sleep(100)
                If String.IsNullOrEmpty(m.ItemID) Then Continue For
                ' Count is read before it is incremented, and it is divided by all rows including
                ' blank ones, so the bar stays below 100 here. For example, with 4 rows, the third
                ' valid row shows 2/4*100 = 50.
                Me.BeginInvoke(New DisplayProgressProxy(AddressOf DisplayProgress), "Adjusting " & m.Item, CType(CType(Count, Double) / CType(m_Rows.Count, Double) * 100, Integer))

                Count += 1
                Dim dblTotal As Double = 0
                Dim szPart As String = m.Item
                Dim szWarehouse As String = m.WarehouseID
                Dim lQty As Double = m.Quantity
                Dim szSerNum As String = m.Serial
                Dim szAcct As String = JE.AccountFromID(m.AccountID)
                Dim szSource As String = m.Reason
                Dim szDesc As String = m.Description

                ' Len returns 0 for Nothing, so these checks turn missing values into empty
                ' strings before they reach INV.
                If Len(szPart) = 0 Then
                    szPart = ""
                End If
                If Len(szWarehouse) = 0 Then
                    szWarehouse = ""
                End If
                If Len(szSerNum) = 0 Then
                    szSerNum = ""
                End If
                If Len(szAcct) = 0 Then
                    szAcct = ""
                End If
                If String.IsNullOrEmpty(szDesc) Then
                    szDesc = ""
                End If

                Dim dblQty As Double
                ' Captures the on-hand quantity before the change, so the ticket row can show both
                ' the prior quantity and the adjustment.
                dblQty = INV.PartQuantity(szPart, szWarehouse, szSerNum)
                ' A True result from Adjust is handled as failure. dblTotal is read afterwards as
                ' the cost of the adjustment; when it stays 0, no journal lines are made for the
                ' row.
                If INV.Adjust(szPart, szWarehouse, lQty, szSerNum, szAcct, szSource, dblTotal) Then
                    Me.BeginInvoke(New DisplayErrorProxy(AddressOf DisplayError), "Could not adjust part " & m.Item & " from warehouse " & m.Warehouse & ":" & vbNewLine & vbNewLine & INV.ErrorDescription)
                    lError = True
                    Exit For
                End If
                ' Only reached after a successful adjustment, so Records never lists a failed row.
                m_Records.AddManualRow(szWarehouse, szPart, szSerNum, dblQty, lQty, dblTotal, szSource, szDesc)

                If dblTotal <> 0 Then
                    If m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 4 Then
                        'define quickbooks accounts
                        Dim Rs As New SolveTia.Recordset
                        With Rs
                            ' The offsetting account is the item's CostCR, or the default
                            ' inventory cost property when the item has none. The same lookup is
                            ' repeated for packages 5 and 6.
                            .Open("SELECT CostCR FROM Inven WHERE Part = '" & SQLStr(m.Item) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                            szAcct = .Fields("CostCR").Value
                            .Close()
                            If Len(szAcct) = 0 Then szAcct = m_objProperties.Value(ESCPropertiesBase.eProperties.propInvCostCR)
                        End With

                        Dim szAccount1 As String
                        Dim szAccount2 As String

                        With Rs
                            'get cost center accounts credit account
                            .Open("SELECT AcctListID, [Desc] FROM COA WHERE Account = '" & SQLStr(szAcct) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

                            If Not QB.AccountVerify(Rs) Then
                                Me.BeginInvoke(New DisplayErrorProxy(AddressOf DisplayError), "Could not find account " & .Fields("Desc").Value & " in QuickBooks.  The journal entry will not be made.")
                                lError = True
                                Exit For
                            End If
                            szAccount1 = .Fields("AcctListID").Value

                            'get cost center accounts debit account
                            .Close()
                            ' The second side is the cost account passed into Create, converted
                            ' from its ID to an account number.
                            .Open("SELECT AcctListID, [Desc] FROM COA WHERE Account = '" & SQLStr(JE.AccountFromID(m_szAccountID)) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

                            If Not QB.AccountVerify(Rs) Then
                                Me.BeginInvoke(New DisplayErrorProxy(AddressOf DisplayError), "Could not find account " & .Fields("Desc").Value & " in QuickBooks.  The journal entry will not be made.")
                                lError = True
                                Exit For
                            End If
                            szAccount2 = .Fields("AcctListID").Value

                            Dim szClass As String = ""
                            Dim szDeptName As String = ""
                            'validate cost center
                            If Len(m_szDeptID) > 0 Then
                                szDeptName = JE.NameValue.DeptDescFromID(m_szDeptID)
                                m_objQuickBooks.ValidateClass(szClass, szDeptName)
                            End If

                            'make the credit and debit lines
                            With m_objQuickBooks
                                PostJournal = True
                                ' One call adds both the credit and the debit line, each for
                                ' dblTotal, so the entry balances.
                                .JournalEntryAddLine(szAccount1, "", dblTotal, "Adjust " & m.Item & ": " & m.Reason, "", "", szClass, "", szAccount2, "", dblTotal, "Adjust " & m.Item & ": " & m.Reason, "", "", szClass, "")
                            End With
                            .Close()
                        End With
                    ElseIf m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 5 Then
                        Dim Rs As New SolveTia.Recordset
                        With Rs
                            .Open("SELECT CostCR FROM Inven WHERE Part = '" & SQLStr(m.Item) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                            szAcct = .Fields("CostCR").Value
                            .Close()
                            If Len(szAcct) = 0 Then szAcct = m_objProperties.Value(ESCPropertiesBase.eProperties.propInvCostCR)
                        End With
                        With m_objPeachTree
                            If .ValidateAccount(szAcct) And .ValidateAccount(JE.AccountFromID(m_szAccountID)) Then
                                ' Count is already 1 for the first processed row, so the package 5
                                ' transaction is opened once, before its first lines.
                                If Count = 1 Then .TransactionStart()
                                ' The two lines carry +dblTotal and -dblTotal, so they net to
                                ' zero. Each line also passes the precomputed total line count.
                                .JournalEntryAddLine(CShort(lNumItems * 2), TranDate.ToShortDateString, TransDesc, szAcct, m.Reason, dblTotal, "")
                                .JournalEntryAddLine(CShort(lNumItems * 2), TranDate.ToShortDateString, TransDesc, JE.AccountFromID(m_szAccountID), m.Reason, -dblTotal, "")
                                PostJournal = True
                            Else
                                Me.BeginInvoke(New DisplayErrorProxy(AddressOf DisplayError), "Either account " & szAcct & " or " & m_szAccountID & " is not a valid account in Peachtree.  Journal entry for line " & CStr(Count) & " will not be recorded.")
                                lError = True
                                Exit For
                            End If
                        End With
                    ElseIf m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 6 Then
                        Dim Rs As New SolveTia.Recordset
                        With Rs
                            .Open("SELECT CostCR FROM Inven WHERE Part = '" & SQLStr(m.Item) & "'", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                            szAcct = .Fields("CostCR").Value
                            .Close()
                            If Len(szAcct) = 0 Then szAcct = m_objProperties.Value(ESCPropertiesBase.eProperties.propInvCostCR)
                        End With

                        ' Package 6 works with account IDs, so the item's account number is
                        ' converted back to an ID. The cost account from Create is already an ID.
                        Dim szDebitAcct As String = JE.IDFromAccount(szAcct)
                        Dim szCreditAcct As String = m_szAccountID

                        Call JE.AddJournalDebitCredit(szDebitAcct, szCreditAcct, dblTotal, m_szDeptID, "", "", IJournalEntry.CostTypeEnum.eTypeMaterial, m.Reason, 0, "")
                    End If
                End If
            Next

            ' Every error path in the loop has already queued DisplayError, so this path only
            ' rolls back and leaves.
            If lError Then
                m_objProperties.ConnectionObject.RollbackTrans()
                JE.Dispose()
                Exit Sub
            End If

            ' Packages 4 and 5 commit the inventory changes before posting outside. Package 6
            ' keeps the transaction open so its journal and the inventory changes commit together.
            If m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) <> 6 Then
                m_objProperties.ConnectionObject.CommitTrans()
            End If

            ' A failed post here happens after the commit, so the inventory changes stay saved
            ' even though the error is shown.
            If m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 5 Then
                If PostJournal Then
                    If Not m_objPeachTree.JournalEntryPost() Then
                        Me.BeginInvoke(New DisplayErrorProxy(AddressOf DisplayError), "Journal entry could not be completed in Peachtree: " & m_objPeachTree.ErrDescription)
                        JE.Dispose()
                        Exit Sub
                    End If
                End If
            ElseIf m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 6 Then
                ' LineCount is 0 when every row had zero cost. In that case the header alone is
                ' not written, and only the inventory changes are committed.
                If JE.LineCount > 0 Then
                    If Not JE.UpdateTransaction(False, False) Then
                        Me.BeginInvoke(New DisplayErrorProxy(AddressOf DisplayError), "Error adding journal transaction: " & JE.ErrorDescription)
                        m_objProperties.ConnectionObject.RollbackTrans()
                        JE.Dispose()
                        Exit Sub
                    End If
                    m_objProperties.ConnectionObject.CommitTrans()
                Else
                    m_objProperties.ConnectionObject.CommitTrans()
                End If
            ElseIf m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 4 Then
                If PostJournal Then
                    If Not m_objQuickBooks.JournalEntryPost() Then
                        Me.BeginInvoke(New DisplayErrorProxy(AddressOf DisplayError), "Journal entry could not be completed in QuickBooks: " & m_objQuickBooks.ErrorDescription)
                        JE.Dispose()
                        Exit Sub
                    End If
                End If
            End If
            INV = Nothing
            JE.Dispose()
            Me.BeginInvoke(New FinishedProxy(AddressOf Finished))

        Catch ex As Exception
            ' Any unexpected exception ends the run through DisplayError, which also attempts the
            ' rollback.
            Me.BeginInvoke(New DisplayErrorProxy(AddressOf DisplayError), ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread through BeginInvoke.
    ''' </summary>
    Private Sub DisplayProgress(Label As String, Percentage As Integer)
        Me.Label1.Text = Label
        Me.pb.Value = Percentage
    End Sub

    ''' <summary>
    ''' m_Busy is cleared first, or the Close below would be cancelled by FormClosing.
    ''' </summary>
    Private Sub DisplayError(Err As String)
        m_Busy = False
        Try
            ' The rollback is wrapped in Try because this method also runs when no transaction is
            ' open, such as when BeginTrans failed or after the commit.
            m_objProperties.ConnectionObject.RollbackTrans()
        Catch ex As Exception
        End Try
        ShowMessageBox(Err, MsgBoxStyle.Exclamation, "Error Adjusting Inventory")
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The caller sees OK only when every row and the journal post succeeded, and can then read
    ''' Records.
    ''' </summary>
    Private Sub Finished()
        m_Busy = False
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' One requested adjustment. A row with an empty ItemID is skipped entirely. Item is the part
    ''' key used both for inventory and for the Inven lookup. WarehouseID goes to InventoryControl,
    ''' while Warehouse appears only in error text. AccountID is converted with AccountFromID before
    ''' use.
    ''' </summary>
    Public Class AdjustmentModel
        Public Property ItemID As String
        Public Property Item As String
        Public Property WarehouseID As String
        Public Property Warehouse As String
        Public Property Quantity As Double
        Public Property Serial As String
        Public Property AccountID As String
        Public Property Reason As String
        Public Property Description As String
    End Class
End Class
