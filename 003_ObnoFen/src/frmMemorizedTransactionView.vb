''' <summary>
''' Shows every stored memorized transaction in a grid and lets the user refresh, edit, run or
''' delete them from a toolbar or by double-clicking. The host supplies the connection, properties,
''' user, logon date and the accounting and license objects through setters before showing the form.
''' Those values are handed to each record object and child dialog opened later. FillGrid rebuilds
''' the grid after each change, and the hidden TransID and TypeID columns give the other methods the
''' key and type they need. A Memorized event from the vendor bill or journal entry form reloads the
''' grid and selects the row with the reported ID.
''' </summary>
Public Class frmMemorizedTransactionView

    ''' <summary>
    ''' Shared connection set by SetConnection, used to load the list and each record, and to run
    ''' the delete statement.
    ''' </summary>
    Private m_objConn As SolveTia.DatabaseConnection = Nothing
    Private m_Properties As ESCProperties
    Private m_szUser As String = ""

    ''' <summary>
    ''' Defaults to today's date until LogonDate is set, and becomes the transaction date of every
    ''' journal record loaded here.
    ''' </summary>
    Private m_LogonDate As Date = Now.Date

    ''' <summary>
    ''' Declared WithEvents so the Memorized handler below receives events while the bill dialog is
    ''' open; CreateTrans clears it once the dialog closes.
    ''' </summary>
    Private WithEvents m_PayableForm As PayablesVendorBill = Nothing
    Private WithEvents m_JournalEntryForm As LedgerJournalEntry = Nothing

    ''' <summary>
    ''' These three objects are only stored here and passed on to the credit card charge editor in
    ''' EditTrans.
    ''' </summary>
    Private m_objQB As QBInterface = Nothing
    Private m_objPT As PeachtreeInt = Nothing
    Private m_Lic As SolveTia.Interfaces.ILansaZo = Nothing


    Public Sub SetLicenseObject(ByRef Lic As SolveTia.Interfaces.ILansaZo)
        m_Lic = Lic
    End Sub

    Public Sub SetQuickBooksObject(ByRef QB As QBInterface)

        m_objQB = QB

    End Sub

    Public Sub SetPeachtreeObject(ByRef PT As PeachtreeInt)

        m_objPT = PT

    End Sub


    Public Property LogonDate() As Date
        Get
            Return m_LogonDate
        End Get
        Set(ByVal Value As Date)
            m_LogonDate = Value
        End Set
    End Property


    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
        m_objConn = Conn
    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties)
        m_Properties = Prop
    End Sub

    Public Property CurrentUser() As String
        Get
            Return m_szUser
        End Get
        Set(ByVal Value As String)
            m_szUser = Value
        End Set
    End Property

    ''' <summary>
    ''' The ID and type columns are hidden from view but stay readable by code, which the edit, run
    ''' and delete paths depend on.
    ''' </summary>
    Private Sub frmMemorizedTransactionView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        fgTransactions.Rows.DefaultSize = 20
        fgTransactions.Cols("TransID").Visible = False
        fgTransactions.Cols("TypeID").Visible = False

        FillGrid()

    End Sub
    
    ''' <summary>
    ''' Rebuilds the whole grid from the database on each call, so any edit, run, delete or refresh
    ''' shows current data without row-by-row updates.
    ''' </summary>
    Private Sub FillGrid()

        Dim TransList As MemorizedTransactions
        Dim Trans As MemorizedTransaction
        Dim szTransType As String

        modUtils.BeginWaitCursor()

        fgTransactions.BeginUpdate()
        ' Keeps only the fixed header row at index 0, so data rows start at 1, which is why the
        ' other methods reject a selected row below 1.
        fgTransactions.Rows.Count = 1

        TransList = New MemorizedTransactions()
        With TransList
            .SetConnectionObject(m_objConn)
            .Load("")

            For Each Trans In .Items

                fgTransactions.Rows.Add()
                ' Each added row is the last one, so Count - 1 addresses it; with the header and
                ' two data rows Count is 3 and the new row is index 2.
                fgTransactions.Rows.Item(fgTransactions.Rows.Count - 1)("TransID") = Trans.ID
                fgTransactions.Rows.Item(fgTransactions.Rows.Count - 1)("Name") = Trans.TransactionName
                fgTransactions.Rows.Item(fgTransactions.Rows.Count - 1)("TypeID") = Trans.Type
                ' The Active column shows the inverse of the stored Inactive flag.
                fgTransactions.Rows.Item(fgTransactions.Rows.Count - 1)("Active") = IIf(Trans.Inactive, False, True)
                fgTransactions.Rows.Item(fgTransactions.Rows.Count - 1)("Recurs") = Trans.Scheduled

                ' Reset for every row so a type with no label here shows an empty Type cell; only
                ' vendor bills, credit card charges and journal entries get a label.
                szTransType = ""

                Select Case Trans.Type

                    Case IJournalEntry.TransTypeEnum.eAPBill
                        szTransType = "Vendor Bill"

                    Case IJournalEntry.TransTypeEnum.eAPCredit

                    Case IJournalEntry.TransTypeEnum.eARHeaderCredit

                    Case IJournalEntry.TransTypeEnum.eARPayment

                    Case IJournalEntry.TransTypeEnum.eCashBankFee

                    Case IJournalEntry.TransTypeEnum.eCashCheck

                    Case IJournalEntry.TransTypeEnum.eCashCreditCardCharge
                        szTransType = "Credit Card Charge"
                    Case IJournalEntry.TransTypeEnum.eCashCreditCardFee

                    Case IJournalEntry.TransTypeEnum.eCashDeposit

                    Case IJournalEntry.TransTypeEnum.eCashInterestExpense

                    Case IJournalEntry.TransTypeEnum.eGeneral
                        szTransType = "Journal Entry"
                    Case IJournalEntry.TransTypeEnum.eInvJobTransfer

                    Case IJournalEntry.TransTypeEnum.eInvAdjustment

                    Case IJournalEntry.TransTypeEnum.eInvPurchase

                    Case IJournalEntry.TransTypeEnum.eInvTransfer

                    Case IJournalEntry.TransTypeEnum.eInvVendorCredit

                    Case IJournalEntry.TransTypeEnum.eSalesCreditMemo

                    Case IJournalEntry.TransTypeEnum.eSalesEstimate

                    Case IJournalEntry.TransTypeEnum.eSalesInvoice

                End Select

                fgTransactions.Rows.Item(fgTransactions.Rows.Count - 1)("Type") = szTransType

            Next
            ' The list is disposed once every item has been written to the grid.
            .Dispose()

        End With
        TransList = Nothing

        ' Paired with BeginUpdate above so the grid repaints once after all rows are added rather
        ' than once per row.
        fgTransactions.EndUpdate()

        modUtils.EndWaitCursor()

    End Sub

    ''' <summary>
    ''' Dispatches on the tool key; "Create" runs the selected memorized transaction through
    ''' CreateTrans, the same as a double-click, and keys not listed do nothing.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick

        Dim szKey As String
        szKey = e.Tool.Key

        Select Case szKey

            Case "Refresh"
                FillGrid()

            Case "Edit"
                EditTrans()

            Case "Create"
                CreateTrans()


            Case "Delete"
                DeleteTrans()

            Case "Help"

                modShowHelp.ShowHelp("Memorized Transactions")
                Return


        End Select

    End Sub

    
    ''' <summary>
    ''' Picks an editor from the hidden TypeID: credit card charges get their own form, which
    ''' receives the accounting and license objects, and every other type uses the general memorized
    ''' editor. The record is saved only when the dialog returns OK, and any exception is reported
    ''' in a message box.
    ''' </summary>
    Private Sub EditTrans()

        Dim MTCCC As MemorizedCreditCardCharge
        Dim frm As frmMemorizedChargeTransaction
        Dim szTransID As String
        Dim TransType As IJournalEntry.TransTypeEnum

        ' A row outside 1 to Count - 1 is the header or no selection; with three data rows Count
        ' is 4, so only rows 1 to 3 pass.
        If fgTransactions.Row < 1 Or fgTransactions.Row > fgTransactions.Rows.Count - 1 Then
            Exit Sub
        End If

        Try

            szTransID = fgTransactions.Rows.Item(fgTransactions.Row)("TransID")
            ' The stored cell value is converted back to the enum so the Select Case below can
            ' branch on it.
            TransType = fgTransactions.Rows.Item(fgTransactions.Row)("TypeID")

            Select Case TransType

                Case IJournalEntry.TransTypeEnum.eCashCreditCardCharge

                    MTCCC = New MemorizedCreditCardCharge()
                    With MTCCC
                        .SetConnectionObject(m_objConn)
                        .SetProperties(m_Properties)
                        .ID = szTransID
                        ' If Load returns False, no dialog is shown and no message is given; the
                        ' record is just disposed.
                        If .Load() Then
                            frm = New frmMemorizedChargeTransaction
                            frm.SetPropertiesObject(m_Properties)
                            frm.LogonName = CurrentUser
                            frm.SetQuickBooksObject(m_objQB)
                            frm.SetPeachtreeObject(m_objPT)
                            frm.SetLicenseObject(m_Lic)
                            frm.MemorizedTransaction = MTCCC

                            ' Customer editing in the dialog is enabled only when the current user
                            ' holds the "Enter Customers" privilege.
                            If CheckPrivilege(m_Properties.ConnectionObject, CurrentUser, "Enter Customers", True) Then
                                frm.EnableCustomerEdit()
                            End If

                            If frm.ShowDialog() = DialogResult.OK Then


                                .Save()

                            End If
                            frm.Dispose()

                        End If

                        .Dispose()

                    End With
                    MTCCC = Nothing


                ' Covers every type except credit card charges, including vendor bills and general
                ' entries; user and logon date are set before Load so the loaded record carries
                ' them.
                Case Else

                    Dim MTJE As MemorizedJournalEntry
                    Dim MJE As frmMemorizeTransEdit

                    MTJE = New MemorizedJournalEntry()

                    With MTJE
                        .SetConnectionObject(m_objConn)
                        .SetProperties(m_Properties)
                        .CurrentUser = m_szUser
                        .TransactionDate = m_LogonDate
                        .ID = szTransID
                        If MTJE.Load() Then

                            MJE = New frmMemorizeTransEdit()
                            MJE.MemorizedTransaction = MTJE
                            If MJE.ShowDialog() = DialogResult.OK Then
                                .Save()
                            End If
                            MJE.Dispose()


                        End If

                        .Dispose()

                    End With

                    MTJE = Nothing


            End Select

            ' Runs after either branch, even when Load failed or the dialog was cancelled, so the
            ' grid always reflects the database afterwards.
            FillGrid()

        Catch ex As Exception
            ShowMessageBox("Error updating transaction.  Error:" & ex.Message, MsgBoxStyle.Exclamation, "Error")

        End Try


    End Sub


    ''' <summary>
    ''' Runs the selected memorized transaction. For vendor bills and general entries it takes the
    ''' journal entry built from the record and opens the matching entry form with it. For credit
    ''' card charges it opens the charge run form. The other types have no branch body and do
    ''' nothing. Only the charge branch reloads the grid here; the other two branches rely on the
    ''' Memorized event.
    ''' </summary>
    Private Sub CreateTrans()

        Dim MTCCC As MemorizedCreditCardCharge
        Dim frm As frmMemorizedChargeTransactionRun

        Dim szTransID As String
        Dim TransType As IJournalEntry.TransTypeEnum

        If fgTransactions.Row < 1 Or fgTransactions.Row > fgTransactions.Rows.Count - 1 Then
            Exit Sub
        End If

        Try

            szTransID = fgTransactions.Rows.Item(fgTransactions.Row)("TransID")
            TransType = fgTransactions.Rows.Item(fgTransactions.Row)("TypeID")

            Select Case TransType

                Case IJournalEntry.TransTypeEnum.eAPBill

                    Dim MemTrans As MemorizedJournalEntry
                    Dim JE As IJournalEntry

                    MemTrans = New MemorizedJournalEntry

                    With MemTrans
                        .SetConnectionObject(m_objConn)
                        .SetProperties(m_Properties)
                        .CurrentUser = m_szUser
                        .TransactionDate = m_LogonDate
                        .ID = szTransID
                        If .Load() Then

                            ' The journal entry comes from the loaded record and is disposed only
                            ' after the form that used it has closed.
                            JE = .JournalEntryObject

                            ' Assigned to the WithEvents field so a Memorized event raised while
                            ' the bill dialog is open reaches the handler; setting it to Nothing
                            ' afterwards detaches it.
                            m_PayableForm = New PayablesVendorBill
                            With m_PayableForm
                                .SetConnection(m_objConn)
                                .LogonDate = m_LogonDate
                                .SetProperties(m_Properties)
                                .CurrentUser = m_szUser
                                .SetJournalObject(JE)
                                .ShowDialog()
                                .Dispose()

                            End With
                            m_PayableForm = Nothing

                            JE.Dispose()
                        Else
                            ' ErrorDescription on the record gives the reason Load failed.
                            ShowMessageBox("The following error occurred attempting to create the transaction: " & .ErrorDescription, MsgBoxStyle.Critical, "Error")
                        End If

                        .Dispose()
                    End With

                Case IJournalEntry.TransTypeEnum.eAPCredit

                Case IJournalEntry.TransTypeEnum.eARHeaderCredit

                Case IJournalEntry.TransTypeEnum.eARPayment

                Case IJournalEntry.TransTypeEnum.eCashBankFee

                Case IJournalEntry.TransTypeEnum.eCashCheck

                Case IJournalEntry.TransTypeEnum.eCashCreditCardCharge

                    MTCCC = New MemorizedCreditCardCharge
                    With MTCCC
                        .SetConnectionObject(m_objConn)
                        .SetProperties(m_Properties)
                        .ID = szTransID
                        If .Load() Then
                            frm = New frmMemorizedChargeTransactionRun

                            With frm

                                .SetPropertiesObject(m_Properties)
                                .LogonName = m_szUser
                                .MemorizedTransaction = MTCCC
                                .ShowDialog()
                                .Dispose()

                            End With
                            frm = Nothing

                            .Dispose()
                        Else
                            ShowMessageBox("The following error occurred attempting to create the transaction: " & .ErrorDescription, MsgBoxStyle.Critical, "Error")
                        End If

                        .Dispose()
                    End With

                    ' Reloads the grid after the charge branch whether or not the record loaded.
                    FillGrid()

                Case IJournalEntry.TransTypeEnum.eCashCreditCardFee

                Case IJournalEntry.TransTypeEnum.eCashDeposit

                Case IJournalEntry.TransTypeEnum.eCashInterestExpense

                Case IJournalEntry.TransTypeEnum.eGeneral

                    Dim MemTrans As MemorizedJournalEntry
                    Dim JE As IJournalEntry

                    MemTrans = New MemorizedJournalEntry()
                    With MemTrans
                        .SetConnectionObject(m_objConn)
                        .SetProperties(m_Properties)
                        .CurrentUser = m_szUser
                        .TransactionDate = m_LogonDate
                        .ID = szTransID
                        If .Load() Then
                            JE = .JournalEntryObject

                            ' Same pattern as the vendor bill branch, using the journal entry
                            ' form's WithEvents field so its Memorized event is handled.
                            m_JournalEntryForm = New LedgerJournalEntry()
                            With m_JournalEntryForm

                                .SetConnection(m_objConn)
                                .LogonDate = m_LogonDate
                                .SetProperties(m_Properties)
                                .CurrentUser = m_szUser

                                .SetJournalObject(JE)

                                .ShowDialog()
                                .Dispose()
                            End With
                            m_PayableForm = Nothing

                            JE.Dispose()
                        Else
                            ShowMessageBox("The following error occurred attempting to create the transaction: " & .ErrorDescription, MsgBoxStyle.Critical, "Error")
                        End If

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

        Catch ex As Exception
            ShowMessageBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try

    End Sub


    ''' <summary>
    ''' Deletes the selected record after a Yes/No confirmation. A bad selection or a failed
    ''' statement raises an exception that the empty Catch discards, so the user sees nothing and
    ''' the grid is not reloaded.
    ''' </summary>
    Private Sub DeleteTrans()

        Dim szTransID As String
        Dim szName As String

        Try

            szTransID = fgTransactions.Rows.Item(fgTransactions.Row)("TransID")
            szName = fgTransactions.Rows.Item(fgTransactions.Row)("Name")

            If ShowMessageBox("Are you sure you wish to delete the transaction named '" & szName & "'", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Confirm Delete") = MsgBoxResult.Yes Then

                ' Single quotes in the ID are doubled so it stays within the SQL string literal;
                ' an ID of ab'c is sent as 'ab''c'.
                m_objConn.Execute("DELETE FROM [MemorizeTrans] WHERE [TransID] = '" & Replace(szTransID, "'", "''") & "'")

                FillGrid()

            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Passes the grid's window handle to the Win32 LockWindowUpdate call to suspend its painting;
    ''' Windows allows only one locked window at a time.
    ''' </summary>
    Sub LockWindow()
        Dim hWnd As Integer
        hWnd = fgTransactions.Handle.ToInt32
        LockWindowUpdate(hWnd)
    End Sub

    Sub UnlockWindow()
        ' A handle of 0 releases whichever window is locked.
        LockWindowUpdate(0)
    End Sub


    Private Sub fgTransactions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgTransactions.Click


    End Sub

    ''' <summary>
    ''' A double-click runs the transaction rather than editing it.
    ''' </summary>
    Private Sub fgTransactions_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgTransactions.DoubleClick

        CreateTrans()

    End Sub

    ''' <summary>
    ''' Raised by the vendor bill or journal entry form with a record ID. It reloads the grid, then
    ''' scans data rows 1 to Count - 1 for that ID and selects the first match, scrolling its Type
    ''' cell into view. If no row matches, the loop ends without changing the selection.
    ''' </summary>
    Private Sub Memorized(ByVal ID As String) Handles m_PayableForm.Memorized, m_JournalEntryForm.Memorized

        Dim i As Integer

        FillGrid()

        For i = 1 To fgTransactions.Rows.Count - 1

            ' Both sides are upper-cased so the ID match ignores case; "abc" matches "ABC".
            If fgTransactions.Rows.Item(i)("TransID").ToString.ToUpper = ID.ToUpper Then
                fgTransactions.Row = i
                fgTransactions.ShowCell(i, fgTransactions.Cols.Item("Type").Index)
                Exit For

            End If

        Next i

    End Sub

End Class
