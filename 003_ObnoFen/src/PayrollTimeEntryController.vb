' Moves PayrollTimeEntry objects to and from the PRTimeEntry table through shared functions that
' return a Boolean. Instead of throwing, they put any failure reason in the entry's
' ErrorDescription. Load fills an entry by ID. Save runs Validate and then inserts or updates the
' row keyed by ID. Delete removes the row unless the entry is marked processed. Every query builds
' its WHERE clause from the entry's ID passed through SQLStr.
Option Strict On

Imports ADODB

Public Class PayrollTimeEntryController

    Public Shared Function Load(ByVal Conn As SolveTia.DatabaseConnection, ByVal TE As PayrollTimeEntry, ByVal ID As String) As Boolean
        Dim rs As New SolveTia.Recordset

        Try
            ' The ID is set before the query, so even a failed lookup leaves the requested ID on
            ' the entry.
            TE.ID = ID

            rs.Open("SELECT * FROM PRTimeEntry WHERE [ID] = '" & SQLStr(TE.ID) & "'", Conn, CursorTypeEnum.adOpenForwardOnly,
                        LockTypeEnum.adLockReadOnly, -1)

            If Not rs.EOF Then
                With rs
                    ' A DBNull in any column makes its conversion throw, which the Catch turns
                    ' into a False return; fields assigned before that column keep their new
                    ' values.
                    TE.TimesheetID = CStr(.Fields("TimesheetID").Value)
                    TE.TimesheetOrder = CInt(.Fields("TimesheetOrder").Value)
                    TE.EmpNo = CStr(.Fields("EmpNo").Value)
                    TE.EntryDate = CDate(.Fields("Date").Value)
                    TE.Hours = CDbl(.Fields("Hours").Value)
                    TE.PayItemID = CStr(.Fields("PayItemID").Value)
                    TE.Dispatch = CStr(.Fields("Dispatch").Value)
                    TE.JobID = CStr(.Fields("JobID").Value)
                    TE.JobClassID = CStr(.Fields("JobClassID").Value)
                    TE.DeptID = CStr(.Fields("DeptID").Value)
                    TE.ItemID = CStr(.Fields("ItemID").Value)
                    TE.Description = CStr(.Fields("Desc").Value)
                    TE.Billable = CBool(.Fields("Billable").Value)
                    TE.Invoiced = CBool(.Fields("Invoiced").Value)
                    TE.Processed = CBool(.Fields("Processed").Value)
                    TE.LedgerTransID = CStr(.Fields("LedgerTransID").Value)
                    TE.LedgerEntryID = CStr(.Fields("LedgerEntryID").Value)
                    TE.WorkmansCompID = CStr(.Fields("WorkCompID").Value)
                    TE.OverrideRate = CDbl(.Fields("RateOverride").Value)
                End With
            Else
                TE.ErrorDescription = "Could not find record"
                rs.Close()
                Return False
            End If

            rs.Close()
        Catch ex As Exception
            TE.ErrorDescription = ex.Message
            Return False
        End Try
        Return True
    End Function

    Public Shared Function Save(ByVal Conn As SolveTia.DatabaseConnection, ByVal TE As PayrollTimeEntry) As Boolean
        Dim rs As New SolveTia.Recordset

        Try
            ' Validation runs before an ID is assigned, so a rejected new entry keeps an empty ID.
            If Not Validate(Conn, TE) Then
                Return False
            End If
            ' The GUID is written back to TE, so after a successful save the caller can Load or
            ' Delete the same row.
            If String.IsNullOrEmpty(TE.ID) Then
                TE.ID = Guid.NewGuid().ToString
            End If

            rs.Open("SELECT * FROM PRTimeEntry WHERE [ID] = '" & SQLStr(TE.ID) & "'", Conn,
                CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1)

            ' No row for the ID means an insert; otherwise every listed column of the existing row
            ' is overwritten.
            If rs.EOF Then
                rs.AddNew()
            Else
                rs.Edit()
            End If

            With rs
                .Fields("ID").Value = TE.ID
                .Fields("TimesheetID").Value = TE.TimesheetID
                .Fields("TimesheetOrder").Value = TE.TimesheetOrder
                .Fields("EmpNo").Value = TE.EmpNo
                .Fields("Date").Value = TE.EntryDate
                .Fields("Hours").Value = TE.Hours
                .Fields("PayItemID").Value = TE.PayItemID
                .Fields("Dispatch").Value = TE.Dispatch
                .Fields("JobID").Value = TE.JobID
                .Fields("JobClassID").Value = TE.JobClassID
                .Fields("DeptID").Value = TE.DeptID
                .Fields("ItemID").Value = TE.ItemID
                .Fields("Desc").Value = TE.Description
                .Fields("Billable").Value = TE.Billable
                .Fields("Invoiced").Value = TE.Invoiced
                ' CInt of True is -1 in Visual Basic, so a processed entry stores -1, and Load's
                ' CBool reads any nonzero value back as True.
                .Fields("Processed").Value = CInt(TE.Processed)
                .Fields("LedgerTransID").Value = TE.LedgerTransID
                .Fields("LedgerEntryID").Value = TE.LedgerEntryID
                .Fields("WorkCompID").Value = TE.WorkmansCompID
                .Fields("RateOverride").Value = TE.OverrideRate
                .Update()
                .Close()
            End With

        Catch ex As Exception
            TE.ErrorDescription = ex.Message
            Return False
        End Try
        Return True
    End Function

    Public Shared Function Validate(ByVal Conn As SolveTia.DatabaseConnection, ByVal TE As PayrollTimeEntry) As Boolean
        Dim ValidationPass As Boolean = True

        ' A date literal with only a time has the date 1/1/0001, so this equals Date.MinValue, the
        ' unset value left by New and Clear.
        If TE.EntryDate = #12:00:00 AM# Then
            TE.ErrorDescription = "A date is required"
            Return False
        End If

        If TE.EmpNo.Length = 0 Then
            TE.ErrorDescription = "An employee is required"
            Return False
        End If

        ' Checks stop at the first failure: an entry with a date and an employee but Hours of 0.0
        ' gets only this message.
        If TE.Hours <= 0.0 Then
            TE.ErrorDescription = "Hours of greater than zero are required"
            Return False
        End If

        If TE.Invoiced Then
            TE.ErrorDescription = "The time entry has been invoiced and cannot be updated"
            Return False
        End If

        'make sure we can enter payroll time for the job
        If Not String.IsNullOrEmpty(TE.JobID) Then
            Dim JNV As New JournalRelationalNameValue
            JNV.SetConnection(Conn, "PayrollTimeEntry")

            ' A closed job sets the message but does not return early, so JNV is still disposed
            ' before False comes back.
            If JNV.StatusFromJobID(TE.JobID) = JobStatusEnum.eStatusClosed Then
                TE.ErrorDescription = "Payroll time can't be entered for a closed job.  Job: " & JNV.JobFromID(TE.JobID)
                ValidationPass = False
            End If
            JNV.Dispose()

        End If

        Return ValidationPass

    End Function

    Public Shared Function Delete(ByVal Conn As SolveTia.DatabaseConnection, ByVal TE As PayrollTimeEntry, Optional ByVal AllowDeleteProcessed As Boolean = False) As Boolean
        With TE
            Try

                If .ID.Length > 0 Then
                    ' The entry is deleted when it is unprocessed or when the caller opts in; the
                    ' flag tested is the in-memory Processed value, not the stored row's, and
                    ' Invoiced is not checked.
                    If (Not .Processed) Or AllowDeleteProcessed Then
                        ' The number of affected rows is not checked, so an ID with no matching
                        ' row still returns True.
                        Conn.Execute("DELETE FROM PRTimeEntry WHERE [ID] = '" &
                                        SQLStr(.ID) & "'")
                    Else
                        .ErrorDescription = "Could not delete time entry - it has already been processed on a paycheck."
                        Return False
                    End If
                Else
                    .ErrorDescription = "Could not delete time entry - it hasn't been saved yet."
                    Return False
                End If

            Catch ex As Exception
                .ErrorDescription = "Could not delete time entry - " & ex.Message
                Return False
            End Try
        End With
        Return True

    End Function

End Class
