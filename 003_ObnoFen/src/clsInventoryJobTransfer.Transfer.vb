' Call SetProperties first, then set LogonDate, LogonName, Direction and Account, add each line
' with AddItem, and finish with ShowForm. ShowForm walks the collected items in order and moves
' each one through InventoryControl. Going to a job, it sells the item against the job. Coming
' back, it purchases the item into the warehouse at the item's average cost. When the accounting
' package setting is 6, one journal entry collects a line per costed item and is posted once after
' the loop.
Option Strict Off
Option Explicit On

''' <summary>
''' The job transfer as IInventoryJobTransfer: items are added, the cost account confirmed (unless
''' TransactionProcess asks for no dialog) and each item taken out of its warehouse to its job (or
''' back). In the company's own ledger (package 6) the cost goes from the inventory account to the
''' job's cost account.
''' </summary>
Partial Public Class clsInventoryJobTransfer
    Implements IInventoryJobTransfer

    Private m_QB As Object
    Private m_PT As Object
    Private m_bProcess As Boolean

    Private Sub SetPropertiesI(ByRef Prop As ESCProperties) Implements IInventoryJobTransfer.SetProperties
        ' ShowForm takes its connection and ledger settings from m_objProperties, so this must run
        ' before ShowForm.
        MyBase.SetProperties(Prop)
    End Sub

    Public Sub Dispose() Implements IInventoryJobTransfer.Dispose
        ' This only empties the item list; nothing else is released here.
        If m_Items IsNot Nothing Then m_Items.Clear()
    End Sub

    Public Sub SetQuickBooksObject(ByRef QBObj As Object) Implements IInventoryJobTransfer.SetQuickBooksObject
        m_QB = QBObj
    End Sub

    Public Sub SetPeachtreeObject(ByRef PTObj As Object) Implements IInventoryJobTransfer.SetPeachtreeObject
        m_PT = PTObj
    End Sub

    Private Property LogonDateI() As Date Implements IInventoryJobTransfer.LogonDate
        Get
            Return LogonDate
        End Get
        Set(ByVal Value As Date)
            LogonDate = Value
        End Set
    End Property

    Private Property LogonNameI() As String Implements IInventoryJobTransfer.LogonName
        Get
            Return LogonName
        End Get
        Set(ByVal Value As String)
            LogonName = Value
        End Set
    End Property

    Public Sub AddItem(ByVal szJobID As String, ByVal szJobClassID As String, ByVal szWarehouseID As String, ByVal szDeptID As String, ByVal szItemID As String, ByVal dblQuantity As Double, ByVal szSerial As String) Implements IInventoryJobTransfer.AddItem
        ' Items are kept in the order added, and duplicates are not merged, so each call becomes
        ' its own inventory movement and journal line.
        If m_Items Is Nothing Then m_Items = New List(Of JobTransferItem)
        m_Items.Add(New JobTransferItem With {.JobID = szJobID, .JobClassID = szJobClassID, .WarehouseID = szWarehouseID, .DeptID = szDeptID, .ItemID = szItemID, .Quantity = dblQuantity, .Serial = szSerial})
    End Sub

    Private Property AccountI() As String Implements IInventoryJobTransfer.Account
        Get
            Return CostAccountID
        End Get
        Set(ByVal Value As String)
            CostAccountID = Value
        End Set
    End Property

    ''' <summary>"From" transfers back from the jobs; anything else to them.</summary>
    Private Property DirectionI() As String Implements IInventoryJobTransfer.Direction
        Get
            Return IIf(Direction = DirectionEnum.TransferFromAJob, "From", "To")
        End Get
        Set(ByVal Value As String)
            ' The match ignores case, so "FROM" and "from" both mean a return from the jobs; any
            ' other value, including an empty one, means a transfer to a job.
            Direction = IIf(LCase(Value) = "from", DirectionEnum.TransferFromAJob, DirectionEnum.TransferToAJob)
        End Set
    End Property

    ''' <summary>True: the items are transferred without the dialog.</summary>
    Public Property TransactionProcess() As Boolean Implements IInventoryJobTransfer.TransactionProcess
        Get
            Return m_bProcess
        End Get
        Set(ByVal Value As Boolean)
            m_bProcess = Value
        End Set
    End Property

    ''' <summary>Shows the items (unless TransactionProcess) and transfers them; False when cancelled or refused.</summary>
    Public Function ShowForm() As Boolean Implements IInventoryJobTransfer.ShowForm
        ' With no items added, the loop below does nothing and no journal lines are made, but
        ' validation still runs.
        If m_Items Is Nothing Then m_Items = New List(Of JobTransferItem)
        Dim conn As SolveTia.DatabaseConnection = m_objProperties.ConnectionObject
        ' nv turns stored IDs into the job and part values used for the grid rows and for the
        ' inventory calls.
        Dim nv As New JournalRelationalNameValue
        nv.SetConnection(conn, "Job transfer")
        If Not m_bProcess Then
            Dim frm As New frmInventoryJobTransfer
            frm.cbAccount.SetConnection(conn)
            frm.cbAccount.FillNameValue(ctlADOFillCombo.FillTypeEnum.AccountWithTotalling, "", "", False)
            frm.cbAccount.Value = CostAccountID
            For Each objItem In m_Items
                Dim row As C1.Win.C1FlexGrid.Row = frm.fgItems.Rows.Add()
                row("Job") = nv.JobFromID(objItem.JobID)
                row("Item") = nv.PartFromID(objItem.ItemID)
                row("Warehouse") = objItem.WarehouseID
                row("Quantity") = objItem.Quantity
            Next
            ' The result and the chosen account are read before Dispose, because the combo cannot
            ' be read once the form is gone.
            Dim ok As Boolean = frm.ShowDialog() = System.Windows.Forms.DialogResult.OK
            CostAccountID = CStr(frm.cbAccount.Value)
            frm.Dispose()
            If Not ok Then Return False
        End If
        ' This runs whether or not the dialog was shown, so with TransactionProcess it is the only
        ' check before stock moves.
        If Not ValidateEntries() Then
            ShowMessageBox(ErrorMessage, MsgBoxStyle.Exclamation, "Inventory Job Transfer")
            Return False
        End If

        Dim inv As New InventoryControl
        inv.SetProperties(m_objProperties)
        inv.TransactionDate = LogonDate
        Dim je As IJournalEntry = Nothing
        ' Only for package 6 is a single journal header created; every costed item below adds
        ' lines to this same transaction.
        If m_objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 6 Then
            je = New JournalEntry
            je.SetConnection(conn)
            je.SetProperties(m_objProperties)
            je.CurrentUser = LogonName
            je.Source = ILedger.GLSourceEnum.eSourceJournal
            je.HeaderTransDate = LogonDate
            je.AddTransaction()
            ' The period is worked out from the logon date after the header date is set, so the
            ' entry lands in the period holding that date.
            je.HeaderPeriodID = je.PeriodFromDate(LogonDate)
            je.HeaderTransDesc = "Inventory job transfer"
        End If
        For Each objItem In m_Items
            ' Lines with no item ID are skipped, so they neither move stock nor add journal lines.
            If String.IsNullOrEmpty(objItem.ItemID) Then Continue For
            Dim szPart As String = nv.PartFromID(objItem.ItemID)
            Dim dCost As Double = 0
            Dim iRet As Integer
            If Direction = DirectionEnum.TransferToAJob Then
                ' dCost starts at 0 and is passed to Sell; a journal line is added below only if
                ' dCost is nonzero after the call.
                iRet = inv.Sell(szPart, objItem.WarehouseID, objItem.Quantity, objItem.Serial, "J", objItem.JobID, dCost, objItem.JobID, "", False, "To job", "", False, "", 0, LogonName, "", Double.MaxValue, "", "")
            Else
                ' For returns, the cost is the AverageC value from Inven for this item, and that
                ' cost is the one passed to Purchase.
                dCost = CDbl(ScalarParams(conn, 0, "SELECT [AverageC] FROM [Inven] WHERE [ItemID] = ?", objItem.ItemID))
                iRet = inv.Purchase(szPart, "", objItem.WarehouseID, objItem.Quantity, dCost, objItem.Serial, "", "J", objItem.JobID, "", "", "", "", "", objItem.JobID, LogonName, "From job", "")
            End If
            ' A failed item ends the run at once: items earlier in the loop have already moved,
            ' and the journal built so far is not posted.
            If iRet <> 0 Then
                ShowMessageBox("Could not transfer " & szPart & ": " & inv.ErrorDescription, MsgBoxStyle.Critical, "Inventory Job Transfer")
                Return False
            End If
            If je IsNot Nothing And dCost <> 0 Then
                ' The amount is rounded to cents and then signed by direction; for example, a cost
                ' of 4.125 with quantity 2 gives 8.25 going to a job, or -8.25 coming back.
                Dim dAmount As Double = Math.Round(dCost * objItem.Quantity, 2) * IIf(Direction = DirectionEnum.TransferToAJob, 1, -1)
                ' CostAccountID is the first account and the inventory cost account, looked up
                ' from the propInvCostDB setting, is the second; the sign of dAmount carries the
                ' direction.
                je.AddJournalDebitCredit(CostAccountID, je.IDFromAccount(m_objProperties.Value(ESCPropertiesBase.eProperties.propInvCostDB)), dAmount, objItem.DeptID, objItem.JobID, objItem.JobClassID, IJournalEntry.CostTypeEnum.eTypeMaterial, szPart, objItem.Quantity)
            End If
        Next
        ' The entry is posted only when at least one line was added, so transfers with no cost
        ' post nothing.
        If je IsNot Nothing AndAlso je.LineCount > 0 AndAlso Not je.UpdateTransaction() Then
            ShowMessageBox("The job cost could not be posted: " & je.ErrorDescription, MsgBoxStyle.Critical, "Inventory Job Transfer")
            Return False
        End If
        Return True
    End Function

End Class
