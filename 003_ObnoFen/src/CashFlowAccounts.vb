''' <summary>
''' Keeps four ordered lists of accounts, one for each cash-flow group (cash on hand, cash receipts,
''' cash paid out and financing activities), and reads and writes them against the FinCashFlow
''' table. Load fills each list through LoadCollection, which selects that group's rows in stored
''' order and joins COA for the account name and description. Save replaces the whole table inside
''' one transaction: it deletes every row, then has SaveCollection insert each list with its group
''' number and position, and rolls back if any list fails. Callers edit the lists through the four
''' IList properties between a Load and a Save.
''' </summary>
Public Class CashFlowAccounts : Inherits ObjectBase

    ''' <summary>
    ''' One account entry in a group. Only AccountID is written back by SaveCollection; Account and
    ''' Description are filled from COA on load.
    ''' </summary>
    Public Class CashFlowAccountsItem
        Private m_Periods As New List(Of Ledger.PeriodItem)

        Public Sub New()
            AccountID = ""
            Account = ""
            Description = ""
        End Sub

        Public AccountID As String
        Public Account As String
        Public Description As String

        ''' <summary>
        ''' Returns the live inner list typed as IList, so callers add to or remove from the item's
        ''' periods directly.
        ''' </summary>
        Public ReadOnly Property Periods() As System.Collections.IList
            Get
                Return m_Periods
            End Get
        End Property

    End Class
    Private m_CashOnHand As New List(Of CashFlowAccountsItem)
    Private m_CashReceipts As New List(Of CashFlowAccountsItem)
    Private m_CashPaidOut As New List(Of CashFlowAccountsItem)
    Private m_FinancingActivities As New List(Of CashFlowAccountsItem)

    ''' <summary>
    ''' Each call discards the current contents of all four lists and rebuilds them from the table.
    ''' </summary>
    Public Sub Load()

        LoadCollection(m_CashOnHand, IJournalEntry.CashFlowGroups.eCashOnHand)
        LoadCollection(m_CashReceipts, IJournalEntry.CashFlowGroups.eCashReceipts)
        LoadCollection(m_CashPaidOut, IJournalEntry.CashFlowGroups.eCashPaidOut)
        LoadCollection(m_FinancingActivities, IJournalEntry.CashFlowGroups.eFinancingActivities)

    End Sub

    Public Function Save() As Boolean

        Try

            m_objProperties.ConnectionObject.BeginTrans("", -1)

            ' The table is emptied first because SaveCollection only inserts; the rows deleted
            ' here come back if the transaction is rolled back below.
            m_objProperties.ConnectionObject.Execute("DELETE FROM [FinCashFlow]")
            ' SaveCollection catches its own exceptions and returns False, so its failures come
            ' back here to be rolled back rather than reaching the Catch.
            If Not SaveCollection(m_CashOnHand, IJournalEntry.CashFlowGroups.eCashOnHand) Then
                m_objProperties.ConnectionObject.RollbackTrans()
                Return False
            End If

            If Not SaveCollection(m_CashReceipts, IJournalEntry.CashFlowGroups.eCashReceipts) Then
                m_objProperties.ConnectionObject.RollbackTrans()
                Return False
            End If

            If Not SaveCollection(m_CashPaidOut, IJournalEntry.CashFlowGroups.eCashPaidOut) Then
                m_objProperties.ConnectionObject.RollbackTrans()
                Return False
            End If

            If Not SaveCollection(m_FinancingActivities, IJournalEntry.CashFlowGroups.eFinancingActivities) Then
                m_objProperties.ConnectionObject.RollbackTrans()
                Return False
            End If

            m_objProperties.ConnectionObject.CommitTrans()

            Return True

        Catch ex As Exception
            ' Any exception raised directly in Save, such as from BeginTrans or the DELETE, is
            ' reported through ErrorMessage and a False result.
            ErrorMessage = ex.Message
            Return False
        End Try

    End Function

    Private Sub LoadCollection(ByRef objList As List(Of CashFlowAccountsItem), ByVal eCashFlowType As IJournalEntry.CashFlowGroups)

        ' The list is cleared before the query runs, so if Open throws, the list is left empty.
        objList.Clear()

        Dim rsTemp As New SolveTia.Recordset
        With rsTemp
            ' The group enum is written as its integer value, and ORDER BY [Order] returns rows in
            ' the positions SaveCollection stored, so list order survives a save and load.
            .Open("SELECT [FinCashFlow].[AccountID], [Account], [Desc] FROM [FinCashFlow]" & _
                  " LEFT JOIN [COA] ON [FinCashFlow].[AccountID] = [COA].[AccountID]" & _
                  " WHERE [FinCashFlow].[Group] = " & CType(eCashFlowType, Integer).ToString & _
                  " ORDER BY [Order]", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

            While Not .EOF
                Dim objItem As New CashFlowAccountsItem
                objItem.AccountID = CStr(.Fields("AccountID").Value)
                objItem.Account = CStr(.Fields("Account").Value)
                objItem.Description = CStr(.Fields("Desc").Value)
                objList.Add(objItem)

                .MoveNext()
            End While

            .Close()
        End With

    End Sub

    Private Function SaveCollection(ByRef objList As List(Of CashFlowAccountsItem), ByVal eCashFlowType As IJournalEntry.CashFlowGroups) As Boolean

        Try
            Dim rs As New SolveTia.Recordset

            ' TOP 1 opens an updatable recordset on the table only to get a cursor for AddNew; the
            ' row it returns is never changed.
            rs.Open("SELECT TOP 1 * FROM [FinCashFlow]", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)

            ' save the list
            Dim iIndex As Integer = 0

            For Each item As CashFlowAccountsItem In objList
                rs.AddNew()

                rs.Fields("Group").Value = CType(eCashFlowType, Integer)
                rs.Fields("AccountID").Value = item.AccountID
                ' Position restarts at 0 for each group, so a list of three accounts is stored
                ' with Order 0, 1 and 2.
                rs.Fields("Order").Value = iIndex

                rs.Update()

                iIndex += 1
            Next

            rs.Close()

        Catch ex As Exception

            ' An account placed in two lists hits a duplicate-key error on the second insert, and
            ' that database message is mapped to a plain rule for the user.
            If ex.Message.ToUpper.Contains("CANNOT INSERT DUPLICATE KEY ROW") Then
                ErrorMessage = "An account can only appear in one list"
            Else
                ErrorMessage = ex.Message
            End If

            Return False

        End Try

        Return True

    End Function

    Public Property CashOnHand() As System.Collections.IList
        Get
            Return m_CashOnHand
        End Get
        Set(ByVal value As System.Collections.IList)
            ' The assigned IList must actually be a List(Of CashFlowAccountsItem); any other list
            ' type makes CType throw InvalidCastException.
            m_CashOnHand = CType(value, List(Of CashFlowAccountsItem))
        End Set
    End Property

    Public Property CashReceipts() As System.Collections.IList
        Get
            Return m_CashReceipts
        End Get
        Set(ByVal value As System.Collections.IList)
            m_CashReceipts = CType(value, List(Of CashFlowAccountsItem))
        End Set
    End Property

    Public Property CashPaidOut() As System.Collections.IList
        Get
            Return m_CashPaidOut
        End Get
        Set(ByVal value As System.Collections.IList)
            m_CashPaidOut = CType(value, List(Of CashFlowAccountsItem))
        End Set
    End Property

    Public Property FinancingActivities() As System.Collections.IList
        Get
            Return m_FinancingActivities
        End Get
        Set(ByVal value As System.Collections.IList)
            m_FinancingActivities = CType(value, List(Of CashFlowAccountsItem))
        End Set
    End Property

End Class
