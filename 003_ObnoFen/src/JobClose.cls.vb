' Builds general-ledger journals for closing the job identified by JobID, which must be set before
' either method runs. CreateJournal sums the job's postings on WIP accounts and prepares
' offsetting lines that move each balance to its WIP closing account; it does not post them, and
' the caller gets the journal through Journal. CreateWarrantyReserve moves the job's balance on
' the warranty reserve holding account to a warranty job named after it, creating that job if
' needed, posts the journal itself and leaves a message in Notification. Both read through the
' connection held by m_objProperties and stamp entries with the logon user and date.
Option Strict Off
Option Explicit On

Imports SolveTia
Imports SolveTia.ESCBase

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class JobClose

    Inherits ObjectBase

    Private m_JobID As String = ""
    ''' <summary>
    ''' Holds the journal from the last CreateJournal call; it is only meaningful when that call
    ''' returned True, since it is disposed otherwise.
    ''' </summary>
    Private m_Journal As JournalEntry
    ''' <summary>
    ''' Cleared at the start of each CreateWarrantyReserve call and filled only when an amount was
    ''' moved.
    ''' </summary>
    Private m_Notification As String = ""

    Public ReadOnly Property Notification() As String
        Get
            Notification = m_Notification
        End Get
    End Property

    Public ReadOnly Property Journal() As JournalEntry
        Get
            Journal = m_Journal
        End Get
    End Property

    Public Property JobID() As String
        Get
            JobID = m_JobID
        End Get
        Set(ByVal Value As String)
            m_JobID = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns True only when at least one pair of lines was added to the journal.
    ''' </summary>
    Public Function CreateJournal() As Boolean

        Dim objRS As Recordset
        Dim bRetValue As Boolean
        Dim dAmount As Double
        Dim dUnits As Double

        Dim szAccountID As String
        Dim szDeptID As String
        Dim szClassID As String
        Dim iCostType As IJournalEntry.CostTypeEnum
        Dim szWIPCloseAcct As String

        bRetValue = False

        objRS = New Recordset
        ' One row per account, department, class, cost type and closing account, summing amount
        ' and units over the job's entries with source above 100 on WIP accounts that have a
        ' closing account set.
        objRS.Open("SELECT ViewJobTransactions.Account, ViewJobTransactions.AccountID, ViewJobTransactions.Dept, DeptID, JobClassName, JobClassID, CostType, SUM(Amount) AS Amount, SUM(Units) AS Units, WIPClosingAccountID FROM ViewJobTransactions INNER JOIN COA ON ViewJobTransactions.AccountID = COA.AccountID WHERE JobID = '" & Replace(m_JobID, "'", "''") & "' and Source > 100 AND ViewJobTransactions.WIPAccount = -1 AND WIPClosingAccountID <> '' GROUP BY ViewJobTransactions.Account, ViewJobTransactions.AccountID, ViewJobTransactions.Dept, DeptID, JobClassName, JobClassID, CostType, WIPClosingAccountID ORDER BY ViewJobTransactions.Account, ViewJobTransactions.AccountID, ViewJobTransactions.Dept, DeptID, JobClassName, JobClassID, CostType, WIPClosingAccountID", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

        If Not objRS.EOF Then
            m_Journal = New JournalEntry
            With m_Journal
                .SetConnection(m_objProperties.ConnectionObject)
                Call .SetProperties(m_objProperties)
                .CurrentUser = m_LogonName
                Call .AddTransaction()
                .AllowTransToClosedJob = True 'need to override the default behavior to allow closing postings for closed job
                .HeaderTransDate = m_LogonDate
                ' The period is derived from the logon date so the header date and period agree.
                .HeaderPeriodID = .PeriodFromDate(m_LogonDate)
                .HeaderActive = True
                .HeaderTransDesc = "Closing '" & .NameValue.JobFromID(m_JobID) & "'"
                Do While Not objRS.EOF
                    'Only Creates the journal if there is work to be done.
                    dAmount = objRS.Fields("Amount").Value
                    dUnits = objRS.Fields("Units").Value
                    szAccountID = objRS.Fields("AccountID").Value
                    szDeptID = ""
                    If objRS.Fields("DeptID").Value IsNot DBNull.Value Then szDeptID = objRS.Fields("DeptID").Value
                    szClassID = ""
                    If objRS.Fields("JobClassID").Value IsNot DBNull.Value Then szClassID = objRS.Fields("JobClassID").Value
                    iCostType = objRS.Fields("CostType").Value
                    szWIPCloseAcct = objRS.Fields("WIPClosingAccountID").Value
                    ' Groups that net to zero at two decimals are skipped; an amount of 0.004
                    ' rounds to 0.00 and adds no lines.
                    If Math.Round(dAmount, 2) <> 0 Then
                        ' Each group yields a balanced pair: the sum is reversed on the original
                        ' account and added to the closing account. For Amount 1250.40 and Units
                        ' 8, the lines are -1250.40 and -8 on AccountID, and +1250.40 and +8 on
                        ' WIPClosingAccountID.
                        Call .AddJournalLine("", szAccountID, -dAmount, szDeptID, m_JobID, szClassID, iCostType, "Close Job", -dUnits, IJournalEntry.ClearedEnum.eClearedOpen, "", IJournalEntry.AccrualTypeEnum.eNone, "", "", #1/1/1962#, "", 0, "", #1/1/1962#, "", 0, 0, "", "")
                        Call .AddJournalLine("", szWIPCloseAcct, dAmount, szDeptID, m_JobID, szClassID, iCostType, "Close Job", dUnits, IJournalEntry.ClearedEnum.eClearedOpen, "", IJournalEntry.AccrualTypeEnum.eNone, "", "", #1/1/1962#, "", 0, "", #1/1/1962#, "", 0, 0, "", "")
                        bRetValue = True
                    End If
                    objRS.MoveNext()
                Loop
            End With

            ' If every group was skipped, the unused journal is disposed; this method never posts
            ' it, which is left to whoever reads Journal.
            If bRetValue = False Then
                m_Journal.Dispose()
            End If
        End If

        Call objRS.Close()
        CreateJournal = bRetValue

    End Function

    Public Function CreateWarrantyReserve() As Boolean

        Dim objRS As Recordset
        Dim bRetValue As Boolean
        Dim dAmountReserved As Double
        Dim dAmount As Double
        Dim dUnits As Double
        Dim szDeptID As String
        Dim szClassID As String
        Dim iCostType As IJournalEntry.CostTypeEnum
        Dim szNewWarrantyJobID As String
        Dim objTransToJob As JobRecord
        Dim objJournal As JournalEntry
        Dim objOldJob As JobRecord

        ' Starts as True, so a job that is not of the Normal type returns True with no changes; it
        ' turns False only if the job fails to load or the posting fails.
        bRetValue = True
        objRS = New Recordset
        dAmountReserved = 0
        m_Notification = ""

        objOldJob = New JobRecord
        objOldJob.SetProperties(m_objProperties)
        If objOldJob.LoadById(m_JobID) Then
            If objOldJob.JobType = modJobEnum.eJobType.Normal Then
                ' Groups the job's non-voided entries with source above 100 on the warranty
                ' reserve holding account by account, department, class and cost type.
                objRS.Open("SELECT Account, AccountID, Dept, DeptID, JobClassName, JobClassID, CostType, SUM(Amount) AS Amount, SUM(Units) AS Units FROM ViewGeneralJournal WHERE JobID = '" & Replace(m_JobID, "'", "''") & "' and Source > 100 AND Voided = 0 AND AccountID = '" & m_objProperties.Value(ESCPropertiesBase.eProperties.propWarrantyReserveHolding) & "' GROUP BY Account, AccountID, Dept, DeptID, JobClassName, JobClassID, CostType ORDER BY Account, AccountID, Dept, DeptID, JobClassName, JobClassID, CostType", m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

                ' The warranty job is looked up by this name, so every job with the same JobName
                ' maps to one warranty job.
                szNewWarrantyJobID = "W-" & objOldJob.JobName
                If Not objRS.EOF Then
                    objJournal = New JournalEntry
                    With objJournal
                        .SetConnection(m_objProperties.ConnectionObject)
                        Call .SetProperties(m_objProperties)
                        .CurrentUser = m_LogonName
                        Call .AddTransaction()
                        .AllowTransToClosedJob = True 'need to override the default behavior to allow closing at year end
                        .HeaderTransDate = m_LogonDate
                        .HeaderPeriodID = .PeriodFromDate(m_LogonDate)
                        .HeaderActive = True
                        .HeaderTransDesc = "Warranty Reserve"
                    End With
                    Do While Not objRS.EOF
                        dAmount = objRS.Fields("Amount").Value
                        dUnits = objRS.Fields("Units").Value
                        szDeptID = ""
                        If objRS.Fields("DeptID").Value IsNot DBNull.Value Then szDeptID = objRS.Fields("DeptID").Value
                        szClassID = ""
                        If objRS.Fields("JobClassID").Value IsNot DBNull.Value Then szClassID = objRS.Fields("JobClassID").Value
                        iCostType = objRS.Fields("CostType").Value
                        ' Unlike CreateJournal, the amount is tested without rounding, so any
                        ' nonzero sum is moved.
                        If dAmount <> 0 Then
                            'Check if the warranty job already exists
                            objTransToJob = New JobRecord
                            With objTransToJob
                                .SetProperties(m_objProperties)
                                ' Load runs for each group, so the first group creates and saves
                                ' the warranty job and later groups find it; a new job copies
                                ' customer and location from the job being closed.
                                If Not .Load(szNewWarrantyJobID) Then
                                    .CustNo = objOldJob.CustNo
                                    .JobName = szNewWarrantyJobID
                                    .JobType = modJobEnum.eJobType.Warranty
                                    .JobStatus = modJobEnum.JobStatusEnum.eStatusOpen
                                    .Location = objOldJob.Location
                                    'Start the new warranty job at the completion of the previous
                                    'job
                                    If objOldJob.ActualEnd = New Date Then
                                        ' An unset ActualEnd equals the default Date value, so the
                                        ' logon date is used as the start instead.
                                        .Start = m_LogonDate
                                    Else
                                        .Start = objOldJob.ActualEnd
                                    End If
                                    .ProjEnd = .Start.AddYears(1) 'The same term for all warranties
                                    'Ensures a new job has a key before using it below
                                    Call .Save()
                                End If
                            End With
                            ' The holding-account line is posted under the old job and the
                            ' reserve-account line under the warranty job, so the pair balances
                            ' while switching both account and job.
                            With objJournal
                                'Generate a two sided transaction to remove from one warranty job
                                'and insert into next year's warranty job
                                .AddJournalLine("",
                                        m_objProperties.Value(ESCPropertiesBase.eProperties.propWarrantyReserveHolding),
                                        -dAmount, szDeptID, objOldJob.JobID, szClassID, iCostType,
                                        "Move Warranty", -dUnits, IJournalEntry.ClearedEnum.eClearedOpen, "",
                                        IJournalEntry.AccrualTypeEnum.eNone, "", "", #1/1/1962#, "", 0, "",
                                        #1/1/1962#, "", 0, 0, "", "")
                                .AddJournalLine("",
                                        m_objProperties.Value(ESCPropertiesBase.eProperties.propWarrantyReserveAcct),
                                        dAmount, szDeptID, objTransToJob.JobID, szClassID, iCostType,
                                        "Move Warranty", dUnits, IJournalEntry.ClearedEnum.eClearedOpen, "",
                                        IJournalEntry.AccrualTypeEnum.eNone, "", "", #1/1/1962#, "", 0, "",
                                        #1/1/1962#, "", 0, 0, "", "")
                            End With
                            ' For example, groups of -300 and -200 leave dAmountReserved at -500.
                            dAmountReserved += dAmount
                        End If
                        objRS.MoveNext()
                    Loop

                    ' The journal is posted once, after all groups are added; a failed post makes
                    ' the method return False.
                    If Not objJournal.UpdateTransaction(False, False) Then
                        bRetValue = False
                    End If
                    objJournal.Dispose()
                End If
                Call objRS.Close()

                ' A nonzero Double converts to True, so the message is added whenever any amount
                ' moved; the sign is flipped for display, so a total of -500 reads $500.00.
                If dAmountReserved Then
                    m_Notification &= "$" & Format(-dAmountReserved, "N2") &
                                    " has been transferred to a new job named '" & szNewWarrantyJobID &
                                    "'. Please use this job on all invoices that you create to track " &
                                    "warranty reserve. Doing so will automatically make all inventory " &
                                    "parts used on the invoice debit your warranty reserve account " &
                                    "instead of the account normally associated with them." &
                                    ControlChars.CrLf
                End If
            End If
        Else
            ' A job ID that does not load returns False, with Notification left empty.
            bRetValue = False
        End If

        CreateWarrantyReserve = bRetValue

    End Function

End Class
