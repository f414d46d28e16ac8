' Loads, saves and deletes a payroll timesheet. A timesheet spans three tables, all linked by one
' timesheet ID string: a header row in PRTimesheet, time entries in PRTimeEntry and deduction
' lines in PRTimesheetDed. PayrollTimesheetController works on a PayrollTimesheet object in place.
' Load fills its Entries and Deductions lists, Save writes them back, and most failures come back
' as a False result with the text in the object's ErrorDescription. Save writes the header first,
' so the ID exists before entries and deductions use it. PayrollTimesheet derives its week window
' from a pay date, and TimesheetDeduction holds one deduction line.
Imports SolveTia

Public Class PayrollTimesheetController

    ''' <summary>
    ''' Appends the matching time entries to TS.Entries without clearing it first, then fills in the
    ''' header details and finally the deductions. It returns True unless an exception occurs.
    ''' propPayrollWeekStart is a day-of-week number that is handed on to PayDate.
    ''' </summary>
    Public Overloads Shared Function Load(ByVal Conn As DatabaseConnection, ByVal TS As PayrollTimesheet, ByVal propPayrollWeekStart As Integer) As Boolean

        Dim SQL As String

        ' Select the time entries for the week from the database.  
        SQL = "SELECT PRTimeEntry.ID, PRTimeEntry.TimeSheetID, PRTimeEntry.EmpNo, PRTimeEntry.[Date], " & _
                                "PRTimeEntry.Hours, PRTimeEntry.PayItemID, PRTimeEntry.Dispatch, PRTimeEntry.JobID, " & _
                                "PRTimeEntry.JobClassID, PRTimeEntry.DeptID, PRTimeEntry.WorkCompID, PRTimeEntry.ItemID, " & _
                                "PRTimeEntry.[Desc], PRTimeEntry.Billable, PRTimeEntry.Invoiced, PRTimeEntry.RateOverride, " & _
                                "PRPayItem.Name AS PayItemName, PRTimeEntry.TimesheetOrder, PRTimeEntry.Processed, " & _
                                "PRTimeEntry.LedgerTransID, PRTimeEntry.LedgerEntryID, " & _
                                "(SlDept.Dept + ' ' + SlDept.[Desc]) AS DeptName, " & _
                                "Jobs.Name AS JobName, JobClass.Name AS JobClassName, Inven.Part AS PartName, " & _
                                "Employee.EmpName, " & _
                                "PRWorkComp.Code AS WorkCompCode, PRWorkComp.[Desc] AS WorkCompDesc " & _
                                "FROM ((((((PRTimeEntry LEFT JOIN PRPayItem ON PRTimeEntry.PayItemID = PRPayItem.ItemID) " & _
                                "LEFT JOIN SlDept ON PRTimeEntry.DeptID = SlDept.DeptID) " & _
                                "LEFT JOIN Jobs ON PRTimeEntry.JobID = Jobs.JobID) " & _
                                "LEFT JOIN JobClass ON PRTimeEntry.JobClassID = JobClass.JobClassID) " & _
                                "LEFT JOIN Inven ON PRTimeEntry.ItemID = Inven.ItemID) " & _
                                "INNER JOIN Employee ON PRTimeEntry.EmpNo = Employee.EmpNo) " & _
                                "LEFT JOIN PRWorkComp ON PRTimeEntry.WorkCompID = PRWorkComp.[ID]"
        Dim Where As String = ""

        Dim RS As New Recordset

        ' A known timesheet ID selects by ID alone. Otherwise the employee and the
        ' DateStart..DateEnd window are used. Both dates go through ToShortDateString, so their
        ' time of day is dropped, and an end of Sunday 23:59:59 becomes plain Sunday.
        If String.IsNullOrEmpty(TS.TimesheetID) = False Then
            Where = "PRTimeEntry.TimesheetID = '" & SQLStr(TS.TimesheetID) & "'"
        Else
            Where = "PRTimeEntry.EmpNo = '" & SQLStr(TS.EmpNo) & "' and PRTimeEntry.[Date] BETWEEN " & _
                    ConvertADODate(Conn, TS.DateStart.ToShortDateString) & " and " & _
                    ConvertADODate(Conn, TS.DateEnd.ToShortDateString)
        End If
        ' Sorting by Processed and then TimesheetOrder gives back, within each processed group,
        ' the entry order that Save numbered.
        SQL = SQL & " WHERE " & Where & _
                    " ORDER BY Processed, TimesheetOrder, PayItemName, DeptName, JobName, JobClassName, PartName, Dispatch, PRTimeEntry.WorkCompID, PRTimeEntry.[Date]"

        Load = True

        Try
            ' Open the recordset with the results.
            Call RS.Open(SQL, Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

            Do While RS.EOF = False

                Dim TE As New PayrollTimeEntry
                With TE
                    .Billable = RS.Fields("Billable").Value
                    .DeptID = RS.Fields("DeptID").Value
                    ' The name columns come from LEFT JOINs and are DBNull when no matching lookup
                    ' row exists. In that case the property keeps its default instead of taking a
                    ' DBNull.
                    If RS.Fields("DeptName").Value IsNot DBNull.Value Then .DeptName = RS.Fields("DeptName").Value
                    .Description = RS.Fields("Desc").Value
                    .Dispatch = RS.Fields("Dispatch").Value
                    .EmpNo = RS.Fields("EmpNo").Value
                    If RS.Fields("EmpName").Value IsNot DBNull.Value Then .EmpName = RS.Fields("EmpName").Value
                    .EntryDate = RS.Fields("Date").Value
                    .Hours = RS.Fields("Hours").Value
                    .ID = RS.Fields("ID").Value
                    .Invoiced = RS.Fields("Invoiced").Value
                    .ItemID = RS.Fields("ItemID").Value
                    If RS.Fields("PartName").Value IsNot DBNull.Value Then .ItemName = RS.Fields("PartName").Value
                    .JobClassID = RS.Fields("JobClassID").Value
                    If RS.Fields("JobClassName").Value IsNot DBNull.Value Then .JobClassName = RS.Fields("JobClassName").Value
                    .JobID = RS.Fields("JobID").Value
                    If RS.Fields("JobName").Value IsNot DBNull.Value Then .JobName = RS.Fields("JobName").Value
                    .PayItemID = RS.Fields("PayItemID").Value
                    If RS.Fields("PayItemName").Value IsNot DBNull.Value Then .PayItemName = RS.Fields("PayItemName").Value
                    .TimesheetID = RS.Fields("TimeSheetID").Value
                    .TimesheetOrder = RS.Fields("TimesheetOrder").Value
                    .Processed = RS.Fields("Processed").Value
                    .LedgerTransID = RS.Fields("LedgerTransID").Value
                    .LedgerEntryID = RS.Fields("LedgerEntryID").Value
                    .WorkmansCompID = RS.Fields("WorkCompID").Value
                    ' The display name joins code and description with a space, so code "A1" and
                    ' description "Clerical" give "A1 Clerical". It is empty when no PRWorkComp
                    ' row matched.
                    If (RS.Fields("WorkCompCode").Value IsNot DBNull.Value) Then
                        .WorkmansCompName = RS.Fields("WorkCompCode").Value & " " & RS.Fields("WorkCompDesc").Value
                    Else
                        .WorkmansCompName = ""
                    End If
                    .OverrideRate = RS.Fields("RateOverride").Value
                End With   ' te
                TS.Entries.Add(TE)
                RS.MoveNext()
            Loop

            RS.Close()

            ' When loaded by employee and date, the timesheet ID is taken from the first entry
            ' that carries one. It is kept only if its PRTimesheet header row exists. The pay date
            ' and week window are not read from the header in this branch.
            If (TS.TimesheetID.Length = 0) Then
                For Each TE As PayrollTimeEntry In TS.Entries
                    If TE.TimesheetID.Length > 0 Then
                        TS.EmpNo = TE.EmpNo
                        RS.Open("SELECT * FROM PRTimesheet WHERE TimesheetID = '" & SQLStr(TE.TimesheetID) & "'", Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                        If RS.EOF = False Then
                            TS.TimesheetID = RS.Fields("TimesheetID").Value
                        End If
                        RS.Close()
                        Exit For
                    End If
                Next
            Else
                ' PayDate first walks the header date back to the week-start day, and then
                ' DateStart is set to the stored header date itself. Save stores DateStart as the
                ' header date, so the walk-back changes nothing for such rows. DateEnd is one week
                ' minus one second later: Monday 00:00:00 gives Sunday 23:59:59.
                RS.Open("SELECT * FROM PRTimesheet WHERE TimesheetID = '" & SQLStr(TS.TimesheetID) & "'", Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                If RS.EOF = False Then
                    TS.PayDate(propPayrollWeekStart) = RS.Fields("Date").Value
                    TS.DateStart = RS.Fields("Date").Value
                    TS.DateEnd = TS.DateStart.AddDays(7).AddSeconds(-1)
                    If (TS.Entries.Count > 0) Then
                        Dim TE As PayrollTimeEntry = TS.Entries.Item(0)
                        TS.EmpNo = TE.EmpNo
                    End If
                End If
                RS.Close()
            End If

            ' Deductions are read last because they need TimesheetID, which the employee/date
            ' branch may have just filled in. A False result from LoadDeductions is not checked
            ' here.
            Call LoadDeductions(Conn, TS)

        Catch e As Exception
            ' Any entries read before the failure stay in TS.Entries. The caller sees only False
            ' and the message in ErrorDescription.
            RS.Close()
            TS.ErrorDescription = e.Message
            Load = False
        End Try

    End Function

    ''' <summary>
    ''' Does nothing and returns True when there is no timesheet ID. Otherwise it appends one
    ''' TimesheetDeduction per PRTimesheetDed row in LineID order. The INNER JOIN leaves out lines
    ''' whose pay item has no PRPayItem row. Failures return False without setting ErrorDescription.
    ''' </summary>
    Public Shared Function LoadDeductions(ByVal Conn As DatabaseConnection, ByVal TS As PayrollTimesheet) As Boolean

        Try

            If (TS.TimesheetID.Length > 0) Then
                Dim RS As New Recordset
                RS.Open("SELECT PRTimesheetDed.PayItemID, PRTimesheetDed.Rate, PRTimesheetDed.PayDeptID AS DeptID, PRTimesheetDed.PayJobID AS JobID, " & _
                        "PRPayItem.Name, PRPayItem.ItemType, PRPayItem.AddDeductType, Jobs.Name AS JobName, " & _
                        "(SlDept.Dept + ' ' + SlDept.[Desc]) AS DeptName " & _
                        "FROM ((PRTimesheetDed INNER JOIN PRPayItem ON PRTimesheetDed.PayItemID = PRPayItem.ItemID) " & _
                        "LEFT JOIN Jobs ON PRTimesheetDed.PayJobID = Jobs.JobID) " & _
                        "LEFT JOIN SlDept ON PRTimesheetDed.PayDeptID = SlDept.DeptID " & _
                        "WHERE TimesheetID = '" & SQLStr(TS.TimesheetID) & "' ORDER BY LineID", Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                Try
                    While RS.EOF = False
                        Dim JobID As String = ""
                        Dim JobName As String = ""
                        Dim DeptID As String = ""
                        Dim DeptName As String = ""

                        ' The job ID is kept only when the joined job name exists, and the
                        ' department is handled the same way. A line pointing at a missing job
                        ' therefore loads with an empty ID and name, and a later Save writes that
                        ' empty ID back.
                        If (Not (RS.Fields("JobName").Value Is DBNull.Value)) Then
                            JobID = RS.Fields("JobID").Value
                            JobName = RS.Fields("JobName").Value
                        End If
                        If (Not (RS.Fields("DeptName").Value Is DBNull.Value)) Then
                            DeptID = RS.Fields("DeptID").Value
                            DeptName = RS.Fields("DeptName").Value
                        End If

                        Dim Ded As New TimesheetDeduction(RS.Fields("PayItemID").Value, RS.Fields("Name").Value, RS.Fields("Rate").Value, DeptID, DeptName, JobID, JobName, RS.Fields("ItemType").Value, RS.Fields("AddDeductType").Value)
                        TS.Deductions.Add(Ded)
                        RS.MoveNext()
                    End While
                    RS.Close()
                Catch ex As Exception
                    RS.Close()
                    Return False
                End Try


            End If

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Needs a week start date and at least one entry. It writes the header, then each entry in
    ''' list order, then replaces all deduction lines. It stops at the first entry that fails to
    ''' save, and rows written before that point stay in the database.
    ''' </summary>
    Public Shared Function Save(ByVal Conn As DatabaseConnection, ByVal TS As PayrollTimesheet) As Boolean

        Dim TE As PayrollTimeEntry = Nothing

        Try
            ' Nothing for a Date is its default value, so this catches a DateStart that was never
            ' set.
            If TS.DateStart = Nothing Then
                TS.ErrorDescription = "Could not save timesheet - no week start date was specified"
                Return False
            End If

            If TS.Entries.Count = 0 Then
                TS.ErrorDescription = "Could not save timesheet - No hours were recorded in the timesheet"
                Return False
            End If

            TS.ErrorDescription = ""
            Dim RS As New Recordset

            ' The new GUID is stored on TS before anything is written. Entries and deductions then
            ' reference it, and a retry after a later failure updates the same header instead of
            ' creating another.
            If (TS.TimesheetID.Length = 0) Then
                TS.TimesheetID = Guid.NewGuid.ToString
            End If

            RS.Open("SELECT * FROM PRTimesheet WHERE TimesheetID = '" & SQLStr(TS.TimesheetID) & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
            ' EOF here means no header exists yet, so a row is added. Otherwise the existing row
            ' is edited. Only the Date column is written either way.
            If (RS.EOF = True) Then
                RS.AddNew()
                RS.Fields("TimesheetID").Value = TS.TimesheetID
            Else
                RS.Edit()
            End If
            RS.Fields("Date").Value = TS.DateStart
            RS.Update()
            RS.Close()

            Dim TECount As Integer = 0
            For Each TE In TS.Entries
                With TE
                    .TimesheetID = TS.TimesheetID
                    ' TimesheetOrder is renumbered from the entry's position in the list, so three
                    ' entries get 0, 1 and 2. The counter advances only after a successful save.
                    .TimesheetOrder = TECount
                    If PayrollTimeEntryController.Save(Conn, TE) = False Then
                        TS.ErrorDescription = .ErrorDescription
                        Return False
                    Else
                        TECount += 1
                    End If
                End With   ' te
            Next

            Dim DedCount As Integer = 0
            ' All existing deduction lines are deleted and written again. This way lines removed
            ' from TS.Deductions also disappear from the table. LineID counts from 1 in list
            ' order, and LoadDeductions sorts by it.
            Conn.Execute("DELETE FROM PRTimesheetDed WHERE TimesheetID = '" & SQLStr(TS.TimesheetID) & "'")
            ' After the delete this query returns no rows. It is opened only as an updatable
            ' target for AddNew.
            RS.Open("SELECT * FROM PRTimesheetDed WHERE TimesheetID = '" & SQLStr(TS.TimesheetID) & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
            For Each Ded As TimesheetDeduction In TS.Deductions
                DedCount += 1
                RS.AddNew()
                RS.Fields("TimesheetID").Value = TS.TimesheetID
                RS.Fields("PayItemID").Value = Ded.ItemID
                RS.Fields("LineID").Value = DedCount
                RS.Fields("Rate").Value = Ded.Rate
                RS.Fields("PayDeptID").Value = Ded.DeptID
                RS.Fields("PayJobID").Value = Ded.JobID
                RS.Update()
            Next
            RS.Close()

            Return True

        Catch e As Exception

            TS.ErrorDescription = e.Message

        End Try

        ' Reached only when an exception was caught above.
        Return False

    End Function

    ''' <summary>
    ''' Deletes each entry through PayrollTimeEntryController.Delete and passes AllowDeleteProcessed
    ''' along. A failure whose message says the entry "hasn't been saved yet" is ignored, because
    ''' that entry has no row to remove. Any other failure shows a message box and returns False,
    ''' leaving Entries intact even though earlier entries may already be deleted. The list is
    ''' cleared only when every entry has been handled.
    ''' </summary>
    Public Shared Function DeleteEntries(ByVal Conn As DatabaseConnection, ByVal TS As PayrollTimesheet, Optional ByVal AllowDeleteProcessed As Boolean = False) As Boolean

        Dim TE As PayrollTimeEntry = Nothing

        For Each TE In TS.Entries
            With TE
                If PayrollTimeEntryController.Delete(Conn, TE, AllowDeleteProcessed) = False Then
                    If .ErrorDescription.Contains("it hasn't been saved yet.") = False Then
                        ShowMessageBox(TE.ErrorDescription, MsgBoxStyle.Critical, "Error")
                        Return False
                    End If
                End If
            End With   ' te
        Next

        TS.Entries.Clear()

        Return True

    End Function

    ''' <summary>
    ''' Refuses if any entry is marked Processed. Database rows are touched only when the timesheet
    ''' has an ID. The header and deduction rows are removed only after DeleteEntries succeeds for
    ''' all entries.
    ''' </summary>
    Public Shared Function Delete(ByVal Conn As DatabaseConnection, ByVal TS As PayrollTimesheet) As Boolean

        Dim TE As PayrollTimeEntry = Nothing

        For Each TE In TS.Entries
            With TE
                If .Processed = True Then
                    TS.ErrorDescription = "There are entries in this timesheet that have already been processed.  It can't be deleted."
                    Return False
                End If
            End With   ' te
        Next

        If (TS.TimesheetID.Length > 0) Then
            If (PayrollTimesheetController.DeleteEntries(Conn, TS) = True) Then
                Conn.Execute("DELETE FROM PRTimesheet WHERE TimesheetID = '" & SQLStr(TS.TimesheetID) & "'")
                Conn.Execute("DELETE FROM PRTimesheetDed WHERE TimesheetID = '" & SQLStr(TS.TimesheetID) & "'")
            End If
        End If

        Return True

    End Function

End Class

''' <summary>
''' Holds one timesheet in memory: its ID, employee, pay date and week window, the time entries, the
''' deduction lines and the last error text.
''' </summary>
<Serializable()> _
Public Class PayrollTimesheet

    Private m_TimesheetID As String = ""
    Private m_EmpNo As String = ""
    Private m_PayDate As Date = Nothing
    Private m_DateStart As Date = Nothing
    Private m_DateEnd As Date = Nothing
    Private m_Entries As List(Of PayrollTimeEntry) = New List(Of PayrollTimeEntry)
    Private m_Deductions As List(Of TimesheetDeduction) = New List(Of TimesheetDeduction)
    Private m_Err As String = ""

    Property EmpNo() As String
        Get
            Return m_EmpNo
        End Get
        Set(ByVal value As String)
            m_EmpNo = value
        End Set
    End Property

    ''' <summary>
    ''' The index is a week-start day compared with DayOfWeek, where Sunday is 0 and Saturday is 6.
    ''' It must be in that range, because the loop ends only when the day matches. The getter
    ''' ignores the index. The setter steps back up to six days, keeping the time of day. With 1
    ''' (Monday), a Thursday pay date gives the Monday three days earlier as DateStart and the
    ''' following Sunday 23:59:59 as DateEnd.
    ''' </summary>
    Default Property PayDate(ByVal propPayrollWeekStart As Integer) As Date
        Get
            Return m_PayDate
        End Get
        Set(ByVal value As Date)
            m_PayDate = value
            m_DateStart = m_PayDate
            While (m_DateStart.DayOfWeek <> propPayrollWeekStart)
                m_DateStart = m_DateStart.AddDays(-1)
            End While
            m_DateEnd = m_DateStart.AddDays(7).AddSeconds(-1)
        End Set
    End Property

    ''' <summary>
    ''' DateEnd and DateStart are stored independently, and setting one does not recompute the
    ''' other. Only the PayDate setter derives both.
    ''' </summary>
    Property DateEnd() As Date
        Get
            Return m_DateEnd
        End Get
        Set(ByVal value As Date)
            m_DateEnd = value
        End Set
    End Property

    Property DateStart() As Date
        Get
            Return m_DateStart
        End Get
        Set(ByVal Value As Date)
            m_DateStart = Value
        End Set
    End Property

    Property TimesheetID() As String
        Get
            Return m_TimesheetID
        End Get
        Set(ByVal value As String)
            m_TimesheetID = value
        End Set
    End Property

    ''' <summary>
    ''' Empties only the entry list. Deductions, IDs and dates are left as they are, unlike Clear.
    ''' </summary>
    Public Sub Dispose()
        m_Entries.Clear()
    End Sub

    Property ErrorDescription() As String
        Get
            Return m_Err
        End Get
        Set(ByVal value As String)
            m_Err = value
        End Set
    End Property

    ''' <summary>
    ''' The setter replaces the list object itself. Load and Save then work on whichever list is
    ''' assigned.
    ''' </summary>
    Public Property Entries() As List(Of PayrollTimeEntry)
        Get
            Return m_Entries
        End Get
        Set(ByVal value As List(Of PayrollTimeEntry))
            m_Entries = value
        End Set
    End Property

    ''' <summary>
    ''' Resets every field to its initial value. The two lists are emptied rather than replaced, so
    ''' any caller holding a reference to them sees them emptied too.
    ''' </summary>
    Public Sub Clear()
        m_Entries.Clear()
        m_Deductions.Clear()
        m_Err = ""
        m_TimesheetID = ""
        m_EmpNo = ""
        m_PayDate = Nothing
        m_DateStart = Nothing
        m_DateEnd = Nothing
    End Sub

    Public Property Deductions() As List(Of TimesheetDeduction)
        Get
            Return m_Deductions
        End Get
        Set(ByVal value As List(Of TimesheetDeduction))
            m_Deductions = value
        End Set
    End Property

End Class

''' <summary>
''' One deduction line of a timesheet: a pay item, its rate, and an optional department and job,
''' each with a display name. The parameterless constructor leaves ItemType as None and
''' AddDeductType as PercentNet.
''' </summary>
<Serializable()> _
Public Class TimesheetDeduction

    Private m_ItemID As String = ""
    Private m_Name As String = ""
    Private m_Rate As Double = 0
    Private m_DeptID As String = ""
    Private m_JobID As String = ""
    Private m_DeptName As String = ""
    Private m_JobName As String = ""
    Private m_ItemType As PRItemType = PRItemType.None
    Private m_DedType As PRAdditionDeductionType = PRAdditionDeductionType.PercentNet

    ''' <summary>
    ''' DeptName comes before JobID in the parameter list, and LoadDeductions passes its values in
    ''' that order.
    ''' </summary>
    Public Sub New(ByVal ItemID As String, ByVal Name As String, ByVal Rate As Double, ByVal DeptID As String, ByVal DeptName As String, ByVal JobID As String, ByVal JobName As String, ByVal ItemType As PRItemType, ByVal DedType As PRAdditionDeductionType)
        m_ItemID = ItemID
        m_Name = Name
        m_Rate = Rate
        m_DeptID = DeptID
        m_JobID = JobID
        m_DeptName = DeptName
        m_JobName = JobName
        m_ItemType = ItemType
        m_DedType = DedType
    End Sub

    Public Sub New()

    End Sub

    Public Property ItemType() As PRItemType
        Get
            Return m_ItemType
        End Get
        Set(ByVal Value As PRItemType)
            m_ItemType = Value
        End Set
    End Property

    Public Property AddDeductType() As PRAdditionDeductionType
        Get
            Return m_DedType
        End Get
        Set(ByVal value As PRAdditionDeductionType)
            m_DedType = value
        End Set
    End Property

    Public Property ItemID() As String
        Get
            Return m_ItemID
        End Get
        Set(ByVal Value As String)
            m_ItemID = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal Value As String)
            m_Name = Value
        End Set
    End Property

    Public Property Rate() As Double
        Get
            ' Only the returned value is rounded to three decimals, while the stored value keeps
            ' full precision. For example, 1.23456 reads as 1.235. Save reads Rate, so the
            ' database receives the rounded figure.
            Return Math.Round(m_Rate, 3)
        End Get
        Set(ByVal Value As Double)
            m_Rate = Value
        End Set
    End Property

    Public Property DeptID() As String
        Get
            Return m_DeptID
        End Get
        Set(ByVal Value As String)
            m_DeptID = Value
        End Set
    End Property

    Public Property JobID() As String
        Get
            Return m_JobID
        End Get
        Set(ByVal Value As String)
            m_JobID = Value
        End Set
    End Property

    Public Property DeptName() As String
        Get
            Return m_DeptName
        End Get
        Set(ByVal Value As String)
            m_DeptName = Value
        End Set
    End Property

    Public Property JobName() As String
        Get
            Return m_JobName
        End Get
        Set(ByVal Value As String)
            m_JobName = Value
        End Set
    End Property

End Class
