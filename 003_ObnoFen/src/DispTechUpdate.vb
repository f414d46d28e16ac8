' Applies a status change for one technician row of a dispatch to an in-memory string table and,
' when other open rows share the same promise date and time, can spread the change to them too.
' Update checks for duplicates and validates the status against StatCode. It may raise an event so
' the caller can choose whether the change spreads, then passes each affected row to
' WriteSingleEDBTech. That method looks up the employee, handles transfers, unassignment and
' reopening by closing rows and appending new ones, then applies the status code's clear, set or
' fill-if-empty rules to the time columns. SetConnection must come before Update, and failures
' return -1 with text left in ErrorDescription.
Option Explicit On

Imports SolveTia.DatabaseConnection
Imports ObnoFen.DispTechUpdateEvents

Public Class DispTechUpdate
    Public Event CompleteAllTechsOnDispatch As DispTechUpdateEvents.CompleteAllTechsOnDispatch
    Public Event ChangeAllWithStatus As DispTechUpdateEvents.ChangeAllWithStatus
    ''' <summary>
    ''' One queued mobile message: the tech it is for, its type and its text.
    ''' </summary>
    Private Structure MobMsgStruct
        Dim TechId As String
        Dim MsgType As MobileMessage.eMsgType
        Dim Msg As String
    End Structure

    ''' <summary>
    ''' Holds the queued messages and always keeps one empty slot at its upper bound, so UBound
    ''' equals the number of messages stored. The array is only allocated in Update, so AddMobMsg
    ''' and MobMsgCount need an Update call first.
    ''' </summary>
    Private aMobMsg() As MobMsgStruct
    ''' <summary>
    ''' Opened by Update and left open while WriteSingleEDBTech reads the Transfer, TimeOff,
    ''' DispDate, DispTime, TimeOn, Name and Leave fields of the matched status code. It is closed
    ''' only at the end of Update.
    ''' </summary>
    Private tblStatCode As SolveTia.Recordset = New SolveTia.Recordset
    Private szDispatch As String
    Private m_Conn As SolveTia.DatabaseConnection
    ''' <summary>
    ''' Last error text. Update resets it, and it is set just before a method returns -1.
    ''' </summary>
    Private m_szErr As String = ""
    ''' <summary>
    ''' Row index of the last row Update processed. In a spread change this is the last matching row
    ''' of the loop, not necessarily the row passed in.
    ''' </summary>
    Private m_iCurTech As Integer

    ReadOnly Property CurrentTech() As Integer
        Get
            ' Set at the end of Update, so this is stale until Update has run.
            CurrentTech = m_iCurTech
        End Get
    End Property

    Sub SetConnection(ByRef ConnObj As SolveTia.DatabaseConnection)
        ' Only stores the reference. Every Employee and StatCode query uses it, so it must be set
        ' before Update.
        m_Conn = ConnObj
    End Sub

    ''' <summary>
    ''' Writes into the empty last slot and then grows the array by one, which keeps the last slot
    ''' free. For example, with no messages UBound is 0; after one call, slot 0 holds the message
    ''' and UBound is 1.
    ''' </summary>
    Sub AddMobMsg(ByVal TechId As String, ByVal MsgType As MobileMessage.eMsgType, ByVal Msg As String)
        Dim c As Integer

        c = UBound(aMobMsg)
        aMobMsg(c).TechId = TechId
        aMobMsg(c).MsgType = MsgType
        aMobMsg(c).Msg = Msg
        ReDim Preserve aMobMsg(c + 1)
    End Sub

    ''' <summary>
    ''' The count argument is a zero-based index that must lie between 0 and MobMsgCount - 1. The
    ''' last slot is always empty.
    ''' </summary>
    Sub MobMsg(ByVal count As Integer, ByRef Tech As String, ByRef MsgType As MobileMessage.eMsgType, ByRef Msg As String)
        Tech = aMobMsg(count).TechId
        MsgType = aMobMsg(count).MsgType
        Msg = aMobMsg(count).Msg
    End Sub

    ReadOnly Property MobMsgCount() As Integer
        Get
            ' Equals the number of stored messages because the last slot is never filled.
            MobMsgCount = UBound(aMobMsg)
        End Get
    End Property

    ''' <summary>
    ''' Returns the table row that ended up holding the change, which can be a newly appended row,
    ''' or -1 on failure with ErrorDescription set. A Counter equal to UBound(TechTable) means a new
    ''' tech is being added into the spare row. The default DateTimeOverride is a sentinel that
    ''' makes WriteSingleEDBTech use the logon date combined with the current clock time.
    ''' </summary>
    Function Update(ByRef TechTable(,) As String, ByVal Counter As Integer, _
                    ByVal Tech As String, ByVal PromDate As String, ByVal TPromDate As String, _
                    ByVal PromTime As String, ByVal Status As String, ByVal Dispatcher As String, _
                    ByVal Dispatch As String, ByVal LogonDate As String, _
                    Optional ByVal DateTimeOverride As DateTime = #1/1/1962#) As Integer
        Dim i As Integer, CurTechIndex As Integer
        Dim OldStatus As String, TechTime As String
        Dim ReturnVal As Integer

        ' Clears the message buffer to a single empty slot, so each Update starts with MobMsgCount
        ' = 0.
        ReDim aMobMsg(0)
        m_szErr = ""
        'Detect if all techs of the same type should be completed
        'When the first is completed
        szDispatch = Dispatch

        ' The table keeps an empty spare row at its upper bound. Adding a tech fills that row and
        ' then asks RedimStringArray for an upper bound one higher, so a new spare row follows.
        If Counter = UBound(TechTable) Then
            'Figure the next avail row
            If Counter = 0 Then
                ' Column 1 holds a three-digit sequence. The first row gets "000"; later rows get
                ' the previous row's value plus one, so "004" becomes "005".
                TechTable(Counter, 1) = "000"
            Else
                TechTable(Counter, 1) = Format(Val(TechTable(UBound(TechTable) - 1, 1)) + 1, "000")
            End If
            RedimStringArray(TechTable, UBound(TechTable) + 1, 18)
            TechTable(Counter, 0) = Tech
            TechTable(Counter, 3) = Status
            ' Boolean False and 0 go into a String array, so these cells hold the text "False" and
            ' "0".
            TechTable(Counter, 17) = False
            TechTable(Counter, 18) = 0
            TechTime = "0.00"
        Else
            TechTime = TechTable(Counter, 15)
        End If
        ReturnVal = Counter
        OldStatus = TechTable(Counter, 3)

        'Prevent duplicates on the SAME dispatch(same prom date and time)
        If Left(Tech, 4) <> TechTable(Counter, 0) Then
            For i = 0 To UBound(TechTable) - 1
                If TechTable(i, 0) = Tech And TechTable(i, 12) = TPromDate _
                        And TechTable(i, 13) = PromTime And TechTable(i, 10) <> "Y" Then
                    m_szErr = "The tech you specified is already on that dispatch."
                    Return -1
                End If
            Next i
        End If

        'Check if status is a valid status code
        tblStatCode.Open("SELECT * FROM StatCode WHERE Code = '" & Replace(Status, "'", "''") & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        If tblStatCode.EOF Then
            m_szErr = "Could not locate status code."
            tblStatCode.Close()
            Return -1
        End If

        ' This branch applies only when the status actually changes and QueryTechStatus finds two
        ' or more open rows on the same promise date and time. A single tech, or an unchanged
        ' status, goes straight to one WriteSingleEDBTech call on this row.
        If Status <> OldStatus And QueryTechStatus(TechTable, "", TPromDate, PromTime) = -1 Then
            ' A Leave value other than "Y" means WriteSingleEDBTech will close the row by setting
            ' column 10 to "Y". In that case every open tech on the slot is a candidate for the
            ' same change.
            If tblStatCode.Fields("Leave").Value <> "Y" And TechTable(Counter, 0) = Tech Then
                Dim AllTechs As Boolean = True
                ' AllTechs starts True. If it is still True after the event, every open row on the
                ' same promise slot is written; otherwise only this row is.
                RaiseEvent CompleteAllTechsOnDispatch(szDispatch, AllTechs)
                If AllTechs Then
                    ' The For bound is evaluated once, so rows that WriteSingleEDBTech appends
                    ' during the loop are not visited. Only the call for the original row supplies
                    ' the return value.
                    For i = 0 To UBound(TechTable) - 1
                        If TechTable(i, 10) <> "Y" And CDate(TechTable(i, 12)) = CDate(TPromDate) _
                                And TechTable(i, 13) = PromTime Then
                            Tech = TechTable(i, 0)
                            CurTechIndex = i
                            If CurTechIndex = Counter Then
                                ReturnVal = WriteSingleEDBTech(TechTable, CurTechIndex, Tech, Status, PromDate, _
                                   TPromDate, PromTime, Dispatcher, TechTime, LogonDate, DateTimeOverride)
                            Else
                                WriteSingleEDBTech(TechTable, CurTechIndex, Tech, Status, PromDate, TPromDate, _
                                   PromTime, Dispatcher, TechTime, LogonDate, DateTimeOverride)
                            End If
                        End If
                    Next i
                Else
                    CurTechIndex = Counter
                    ReturnVal = WriteSingleEDBTech(TechTable, CurTechIndex, Tech, Status, PromDate, TPromDate, _
                       PromTime, Dispatcher, TechTime, LogonDate, DateTimeOverride)
                End If
            ElseIf QueryTechStatus(TechTable, OldStatus, TPromDate, PromTime) = -1 And _
                   TechTable(Counter, 0) = Tech Then
                Dim AllTechs As Boolean = True
                RaiseEvent ChangeAllWithStatus(szDispatch, OldStatus, Status, AllTechs)
                If AllTechs Then
                    For i = 0 To UBound(TechTable) - 1
                        If OldStatus = TechTable(i, 3) And TechTable(i, 10) <> "Y" _
                                And CDate(TechTable(i, 12)) = CDate(TPromDate) _
                                And TechTable(i, 13) = PromTime Then
                            Tech = TechTable(i, 0)
                            CurTechIndex = i
                            If CurTechIndex = Counter Then
                                ReturnVal = WriteSingleEDBTech(TechTable, CurTechIndex, Tech, Status, PromDate, _
                                   TPromDate, PromTime, Dispatcher, TechTime, LogonDate, DateTimeOverride)
                            Else
                                WriteSingleEDBTech(TechTable, CurTechIndex, Tech, Status, PromDate, TPromDate, _
                                       PromTime, Dispatcher, TechTime, LogonDate, DateTimeOverride)
                            End If
                        End If
                    Next i
                Else
                    CurTechIndex = Counter
                    ReturnVal = WriteSingleEDBTech(TechTable, CurTechIndex, Tech, Status, PromDate, TPromDate, _
                       PromTime, Dispatcher, TechTime, LogonDate, DateTimeOverride)
                End If
            Else
                CurTechIndex = Counter
                ReturnVal = WriteSingleEDBTech(TechTable, CurTechIndex, Tech, Status, PromDate, TPromDate, _
                   PromTime, Dispatcher, TechTime, LogonDate, DateTimeOverride)
            End If
        Else
            CurTechIndex = Counter
            ReturnVal = WriteSingleEDBTech(TechTable, CurTechIndex, Tech, Status, PromDate, TPromDate, _
               PromTime, Dispatcher, TechTime, LogonDate, DateTimeOverride)
        End If

        tblStatCode.Close()
        ' After a spread change, CurTechIndex holds the last matching row visited, not Counter.
        m_iCurTech = CurTechIndex
        Return ReturnVal
    End Function

    ''' <summary>
    ''' Returns the latest value found in column 7 across all rows except the spare, or
    ''' DateTime.MinValue when every cell is empty. Column 7 is written with ToShortDateString, so
    ''' the result normally carries no time of day. DateTime.Parse runs outside the Try, so an
    ''' unparseable cell throws to the caller.
    ''' </summary>
    Function GetCompleteDate(ByRef TechTable(,) As String) As Date
        Dim i As Integer
        Dim d As Date

        For i = 0 To UBound(TechTable) - 1
            Dim datStr As String = TechTable(i, 7)
            If String.IsNullOrEmpty(datStr) = False Then
                Dim dat As DateTime = DateTime.Parse(datStr)
                ' The first non-empty value seeds the maximum, because d starts at
                ' DateTime.MinValue.
                If d = DateTime.MinValue Then
                    d = dat
                Else
                    Try
                        If d < dat Then
                            d = dat
                        End If
                    Catch Ex As Exception
                        'ignore blank closed datetimes
                    End Try
                End If
            End If
        Next i

        Return d
    End Function

    ''' <summary>
    ''' Counts open rows (column 10 not "Y") whose status equals stat, or any status when stat is
    ''' empty. The count is limited to the given promise date and time unless PromDate is empty. It
    ''' returns -10 when the table has only its spare row, -5 for no match, 0 for exactly one match
    ''' and -1 for two or more.
    ''' </summary>
    Function QueryTechStatus(ByRef TechTable(,) As String, ByVal stat As String, _
                             ByVal PromDate As String, ByVal PromTime As String) As Integer
        Dim Counter As Integer, NumStats As Integer

        Counter = 0
        If UBound(TechTable) = 0 Then
            QueryTechStatus = -10
            Exit Function
        End If

        NumStats = 0
        ' The scan stops as soon as two matches are found, because the result is the same for any
        ' count above one.
        Do While Counter < UBound(TechTable) And NumStats < 2
            If Len((PromDate)) > 0 Then
                ' The dates are compared with CDate, so differently formatted strings for the same
                ' date still match, while the time is compared as plain text.
                If CDate(PromDate) = CDate(TechTable(Counter, 12)) And PromTime = TechTable(Counter, 13) _
                        And (TechTable(Counter, 3) = stat Or stat = "") And _
                        TechTable(Counter, 10) <> "Y" Then
                    NumStats = NumStats + 1
                End If
            Else
                If (TechTable(Counter, 3) = stat Or stat = "") And _
                        TechTable(Counter, 10) <> "Y" Then
                    NumStats = NumStats + 1
                End If
            End If
            Counter = Counter + 1
        Loop

        If NumStats > 1 Then
            QueryTechStatus = -1
        ElseIf NumStats = 1 Then
            QueryTechStatus = 0
        Else
            QueryTechStatus = -5
        End If
    End Function

    ''' <summary>
    ''' Shifts every row from iRow down to the spare row up by one, then shrinks the table by one.
    ''' For example, with UBound 3 and iRow 1, row 2 moves to 1, the spare row 3 moves to 2, and
    ''' UBound becomes 2.
    ''' </summary>
    Private Sub DeleteRow(ByRef TechTable(,) As String, ByVal iRow As Integer)
        'Assume at last min
        Dim x As Integer, y As Integer

        For y = iRow To UBound(TechTable) - 1
            For x = 0 To 18
                TechTable(y, x) = TechTable(y + 1, x)
            Next
        Next y
        RedimStringArray(TechTable, UBound(TechTable) - 1, 18)
    End Sub

    ''' <summary>
    ''' Mutates one row of TechTable and returns LastIndex. That is CurTech unless a new row was
    ''' appended, in which case it is the new row's index; it is -1 when an employee lookup fails.
    ''' It reads the StatCode record Update left open, so it must be called only from Update.
    ''' </summary>
    Private Function WriteSingleEDBTech(ByRef TechTable(,) As String, ByVal CurTech As Integer, ByVal Tech As String, _
                                       ByVal Status As String, ByVal PromDate As String, ByVal TPromDate As String, _
                                       ByVal PromTime As String, ByVal Dispatcher As String, _
                                       ByVal TechTime As String, ByVal LogonDate As String, _
                                       Optional ByVal DateTimeOverride As DateTime = #1/1/1962#) As Integer
        Dim tblEmp As SolveTia.Recordset = New SolveTia.Recordset
        Dim AllTechs As Boolean, LastIndex As Integer, i As Integer

        'Actually change the tech
        Dim DateTimeUsed As DateTime = DateTimeOverride
        ' The sentinel default date means no override: the logon date's day is combined with the
        ' current hour, minute and second.
        If DateTimeOverride.Date = #1/1/1962# Then
            DateTimeUsed = New DateTime(CDate(LogonDate).Year, CDate(LogonDate).Month, CDate(LogonDate).Day, Now.Hour, Now.Minute, Now.Second)
        End If

        LastIndex = CurTech
        AllTechs = False

        'check if Unassign techs
        tblEmp.Open("SELECT EmpName, Unassign FROM Employee WHERE EmpNo = '" & Replace(Tech, "'", "''") & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        If tblEmp.EOF Then
            tblEmp.Close()
            m_szErr = "Could not find technician " & Tech & " on the dispatch being modified."
            Return -1
        End If

        'Get status code info
        With tblStatCode
            'Detect a status change to the same Tech
            If Status <> TechTable(CurTech, 3) Then
                ' A non-empty Transfer field on the status code replaces the tech with that
                ' employee number and marks the call as a transfer. A transfer is later exempt
                ' from the single-tech check for unassignment.
                If Len(.Fields("Transfer").Value) > 0 Then
                    AllTechs = True
                    Tech = .Fields("Transfer").Value
                    tblEmp.Close()
                    tblEmp.Open("SELECT EmpName, Unassign FROM Employee WHERE EmpNo = '" & Replace(Tech, "'", "''") & "'", m_Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                    If tblEmp.EOF Then
                        tblEmp.Close()
                        m_szErr = "Could not find technician " & Tech & " on the dispatch being modified."
                        Return -1
                    End If
                End If

                If TechTable(CurTech, 0) = Tech Then
                    ' A tech whose row already has a time off in column 8 and who moves to a
                    ' status that clears TimeOff keeps the old row closed. The tech is restarted
                    ' in the spare row with the same TechTime.
                    If Len(TechTable(CurTech, 8)) > 0 And .Fields("TimeOff").Value = "C" Then
                        TechTable(CurTech, 10) = "Y"
                        CurTech = UBound(TechTable)
                        TechTable(CurTech, 0) = Tech
                        TechTable(CurTech, 1) = Format((Val(TechTable(UBound(TechTable) - 1, 1)) + 1), "000")
                        'Figure the next avail row
                        TechTable(CurTech, 2) = tblEmp.Fields("EmpName").Value
                        TechTable(CurTech, 15) = TechTime
                        TechTable(CurTech, 17) = False
                        TechTable(CurTech, 18) = 0
                        RedimStringArray(TechTable, UBound(TechTable) + 1, 18)
                        LastIndex = CurTech
                    End If
                End If
            End If

            'If a different tech, add on a new row
            If TechTable(CurTech, 0) <> Tech Then
                ' When the row is flagged "Y" in column 11 and the incoming employee is not an
                ' unassign employee, the row is removed and the tech is rebuilt in the spare row
                ' at the end. The sequence is "001" if the table is now empty.
                If TechTable(CurTech, 11) = "Y" And tblEmp.Fields("Unassign").Value <> "Y" Then
                    DeleteRow(TechTable, CurTech)
                    CurTech = UBound(TechTable)
                    If CurTech > 0 Then
                        TechTable(CurTech, 1) = Format((Val(TechTable(UBound(TechTable) - 1, 1)) + 1), "000")
                    Else
                        TechTable(CurTech, 1) = "001"
                    End If
                    TechTable(CurTech, 17) = False
                    TechTable(CurTech, 18) = 0
                    RedimStringArray(TechTable, UBound(TechTable) + 1, 18)
                    LastIndex = CurTech

                ElseIf TechTable(CurTech, 11) <> "Y" And tblEmp.Fields("Unassign").Value = "Y" Then
                    ' With an empty status and empty date, QueryTechStatus counts all open rows.
                    ' Moving to an unassign employee is refused when two or more are open, unless
                    ' the move came from a status Transfer.
                    If QueryTechStatus(TechTable, "", "", "") = -1 And Not AllTechs Then
                        m_szErr = "More than 1 tech is on the dispatch.  Cannot set to unassigned status."
                        Return -1
                    End If

                    'only changing status on dispatch if unassigned now has TimeOn filled out
                    If Len(TechTable(CurTech, 6)) > 0 Then
                        TechTable(CurTech, 3) = "Transfer"
                        TechTable(CurTech, 10) = "Y"
                        ' The outgoing tech's row is closed as "Transfer" and given a time off
                        ' only if it has none yet.
                        If Len(TechTable(CurTech, 6)) > 0 And Len(TechTable(CurTech, 8)) = 0 Then
                            TechTable(CurTech, 7) = DateTimeUsed.ToShortDateString
                            TechTable(CurTech, 8) = Format(DateTimeUsed, "HH:mm:ss")
                        End If

                        CurTech = -1
                        ' The row search reuses an open row the incoming tech already has on this
                        ' promise slot. Here the date is compared as text, unlike the CDate
                        ' comparisons in Update and QueryTechStatus. Only when no such row exists
                        ' is the spare row taken and the table grown.
                        For i = 0 To UBound(TechTable) - 1
                            If TechTable(i, 0) = Tech And TechTable(i, 10) <> "Y" _
                                    And TechTable(i, 12) = TPromDate And TechTable(i, 13) = PromTime Then
                                CurTech = i
                                Exit For
                            End If
                        Next
                        If CurTech = -1 Then
                            CurTech = UBound(TechTable)
                            TechTable(CurTech, 1) = Format(Val(TechTable(UBound(TechTable) - 1, 1)) + 1, "000")
                            TechTable(CurTech, 17) = False
                            TechTable(CurTech, 18) = 0
                            RedimStringArray(TechTable, UBound(TechTable) + 1, 18)
                            LastIndex = CurTech
                        End If
                    End If
                ElseIf TechTable(CurTech, 11) <> "Y" And Len(TechTable(CurTech, 6)) > 0 Then
                    TechTable(CurTech, 3) = "Transfer"
                    TechTable(CurTech, 10) = "Y"
                    If Len(TechTable(CurTech, 6)) > 0 And Len(TechTable(CurTech, 8)) = 0 Then
                        TechTable(CurTech, 7) = DateTimeUsed.ToShortDateString
                        TechTable(CurTech, 8) = Format(DateTimeUsed, "HH:mm:ss")
                    End If

                    CurTech = -1
                    For i = 0 To UBound(TechTable) - 1
                        If TechTable(i, 0) = Tech And TechTable(i, 10) <> "Y" _
                                And TechTable(i, 12) = TPromDate And TechTable(i, 13) = PromTime Then
                            CurTech = i
                            Exit For
                        End If
                    Next
                    If CurTech = -1 Then
                        CurTech = UBound(TechTable)
                        TechTable(CurTech, 1) = Format(Val(TechTable(UBound(TechTable) - 1, 1)) + 1, "000")
                        TechTable(CurTech, 17) = False
                        TechTable(CurTech, 18) = 0
                        RedimStringArray(TechTable, UBound(TechTable) + 1, 18)
                        LastIndex = CurTech
                    End If
                End If
            End If

            TechTable(CurTech, 0) = Tech
            TechTable(CurTech, 2) = tblEmp.Fields("EmpName").Value
            TechTable(CurTech, 14) = PromDate
            TechTable(CurTech, 12) = TPromDate
            TechTable(CurTech, 13) = PromTime
            ' TechTime is copied only when the row has none, so an existing time in column 15 is
            ' kept.
            If Val(TechTable(CurTech, 15)) = 0 Then TechTable(CurTech, 15) = TechTime

            'change status
            If Status <> TechTable(CurTech, 3) Then
                TechTable(CurTech, 3) = Status
                ' Each StatCode column holds a rule letter for one table column. "C" clears it,
                ' "S" always stamps DateTimeUsed (or the dispatcher for Name), and "E" stamps only
                ' if the cell is still empty. Any other value leaves the cell unchanged.
                Select Case .Fields("DispDate").Value
                    Case "C" : TechTable(CurTech, 4) = ""
                    Case "S" : TechTable(CurTech, 4) = DateTimeUsed.ToShortDateString
                    Case "E" : If Len(TechTable(CurTech, 4)) = 0 Or TechTable(CurTech, 4) = Nothing Then TechTable(CurTech, 4) = DateTimeUsed.ToShortDateString
                End Select
                Select Case .Fields("DispTime").Value
                    Case "C" : TechTable(CurTech, 5) = ""
                    Case "S" : TechTable(CurTech, 5) = Format(DateTimeUsed, "HH:mm:ss")
                    Case "E" : If Len(TechTable(CurTech, 5)) = 0 Then TechTable(CurTech, 5) = Format(DateTimeUsed, "HH:mm:ss")
                End Select
                Select Case .Fields("TimeOn").Value
                    Case "C" : TechTable(CurTech, 6) = ""
                    Case "S" : TechTable(CurTech, 6) = Format(DateTimeUsed, "HH:mm:ss")
                    Case "E" : If Len(TechTable(CurTech, 6)) = 0 Then TechTable(CurTech, 6) = Format(DateTimeUsed, "HH:mm:ss")
                End Select
                Select Case .Fields("TimeOff").Value
                    Case "C" : TechTable(CurTech, 7) = "" : TechTable(CurTech, 8) = ""
                    Case "S" : TechTable(CurTech, 7) = DateTimeUsed.ToShortDateString : TechTable(CurTech, 8) = Format(DateTimeUsed, "HH:mm:ss")
                    ' In a single-line If, both statements after Then depend on the condition, so
                    ' date and time off are stamped together only when column 8 is empty.
                    Case "E" : If Len(TechTable(CurTech, 8)) = 0 Then TechTable(CurTech, 7) = DateTimeUsed.ToShortDateString : TechTable(CurTech, 8) = Format(DateTimeUsed, "HH:mm:ss")
                End Select
                Select Case .Fields("Name").Value
                    Case "C" : TechTable(CurTech, 9) = ""
                    Case "S" : TechTable(CurTech, 9) = Dispatcher
                    Case "E" : If Len(TechTable(CurTech, 9)) = 0 Then TechTable(CurTech, 9) = Dispatcher
                End Select
                ' Column 10 is the closed flag that every scan skips. A Leave value of "Y" keeps
                ' or reopens the row as open; anything else closes it.
                If .Fields("Leave").Value <> "Y" Then
                    TechTable(CurTech, 10) = "Y"
                Else
                    TechTable(CurTech, 10) = ""
                End If
            End If
        End With

        tblEmp.Close()
        Return LastIndex
    End Function

    ''' <summary>
    ''' Reset at the start of each Update and set only on a -1 return.
    ''' </summary>
    ReadOnly Property ErrorDescription() As String
        Get
            Return m_szErr
        End Get
    End Property
End Class
