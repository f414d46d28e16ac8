' Shows an agreement's recurring tasks as grid rows and marks their future occurrences on a
' calendar. Fill loads one row per item in the agreement's SchedRecur list and keeps the
' agreement, so that Write can later rebuild that list from the grid. Each row holds its
' AgreementRecur object in a hidden column, and the other columns are display text drawn from it.
' Fill, Add and UpdateRow end by calling FillCalendar, which redraws every appointment and tags
' each with the index of its source row. Choosing a calendar day uses those tags to select the
' matching rows.
Option Explicit On
Option Strict On

Imports Infragistics.Win.UltraWinSchedule
Imports ObnoFen.Agreement
Public Class AgreementTaskSchedule

    Public Event DoubleClick(sender As Object, e As EventArgs)

    Private m_Agreement As Agreement = Nothing

    Public Overloads Sub Focus()
        MyBase.Focus()
        fgSchedule.Focus()
    End Sub
    Public Sub FinishEditing()
        fgSchedule.FinishEditing()
    End Sub
    Public Sub Initialize()
        With fgSchedule
            .Rows.DefaultSize = 22
            .Cols("Task").Visible = False
            .Cols("RecurObject").Visible = False
        End With
    End Sub
    Public Sub Fill(ByVal AgreementObject As Agreement)
        m_Agreement = AgreementObject
        ' Row 0 is not a data row, because every loop starts at 1. Setting the count to 1 removes
        ' all task rows and keeps that first row.
        fgSchedule.Rows.Count = 1
        For Each objRecur As AgreementRecur In AgreementObject.SchedRecur.Items
            With fgSchedule.Rows.Add
                .Item("Task") = objRecur.Task
                .Item("Description") = objRecur.Task & " " & objRecur.TaskDescription
                .Item("RecurObject") = objRecur
                .Item("Recurrence") = objRecur.GetOccuranceDescription
                .Item("Next") = objRecur.NextDate.ToShortDateString
                .Item("Time") = objRecur.ScheduleTime
            End With
        Next
        ' Makes the first task current and selected, but only when at least one task was loaded.
        If fgSchedule.Rows.Count > 1 Then
            fgSchedule.Row = 1
            fgSchedule.Rows(1).Selected = True
        End If
        FillCalendar()
    End Sub
    Public Sub Write()
        If m_Agreement IsNot Nothing Then
            With m_Agreement
                ' Rebuilds the list from scratch, so the agreement ends up with the grid's rows in
                ' grid order. Rows removed from the grid are dropped from it. Nothing happens if
                ' Fill has never run.
                .SchedRecur.Items.Clear()
                For i = 1 To fgSchedule.Rows.Count - 1
                    Dim aRow As C1.Win.C1FlexGrid.Row = fgSchedule.Rows(i)
                    Dim objRecur As AgreementRecur = CType(aRow.Item("RecurObject"), AgreementRecur)
                    .SchedRecur.Items.Add(objRecur)
                Next
            End With
        End If
    End Sub
    Public Sub Clear()
        fgSchedule.Rows.Count = 1
        ctlInfo.Appointments.Clear()
        ctlInfo.SelectedDateRanges.Clear()
        ' Moves the active day to the first of the previous month. For example, on 15 March the
        ' active day becomes 1 February.
        ctlInfo.ActiveDay = ctlInfo.GetDay(New Date(Now.Year, Now.Month, 1).AddMonths(-1), True)
        ctlMonthView.FirstMonth = ctlInfo.GetMonth(Now.Date)
    End Sub
    Private Sub FillCalendar()
        Dim i As Integer
        Dim objRecur As AgreementRecur
        Dim dtNext As Date
        ctlInfo.Appointments.Clear()
        ' Each row's appointments are tagged with its index i, which the day-change handler reads
        ' back as a row number.
        For i = 1 To fgSchedule.Rows.Count - 1
            objRecur = CType(RecurObject(i), AgreementRecur)
            dtNext = objRecur.NextDate
            ' Walks forward one occurrence at a time up to five years from today. It uses the
            ' object's own StartDate and NextDate as the cursor, and GetNextOccurance computes
            ' each next step from them.
            Do While objRecur.NextDate <= Now.Date.AddYears(5)
                With ctlInfo.Appointments.Add(objRecur.NextDate, "")
                    .Tag = i
                End With
                objRecur.StartDate = objRecur.NextDate
                objRecur.NextDate = objRecur.GetNextOccurance
            Loop
            ' Puts back the NextDate saved before the walk, so the "Next" column and later calls
            ' see the real upcoming date.
            objRecur.NextDate = dtNext
        Next
    End Sub
    Public Sub Add(ByVal objRecur As AgreementRecur)
        With fgSchedule.Rows.Add
            .Item("Task") = objRecur.Task
            .Item("Description") = objRecur.Task & " " & objRecur.TaskDescription
            .Item("RecurObject") = objRecur
            .Item("Recurrence") = objRecur.GetOccuranceDescription
            .Item("Next") = objRecur.NextDate.ToShortDateString
            .Item("Time") = objRecur.ScheduleTime
        End With
        FillCalendar()
    End Sub
    Public Sub UpdateRow(ByVal row As Integer)
        With fgSchedule.Rows(row)
            Dim objRecur As AgreementRecur = CType(.Item("RecurObject"), AgreementRecur)
            .Item("Task") = objRecur.Task
            .Item("Description") = objRecur.Task & " " & objRecur.TaskDescription
            .Item("RecurObject") = objRecur
            .Item("Recurrence") = objRecur.GetOccuranceDescription
            .Item("Next") = objRecur.NextDate.ToShortDateString
            .Item("Time") = objRecur.ScheduleTime
        End With
        FillCalendar()
    End Sub
    Public Sub Remove(ByVal row As Integer)
        fgSchedule.Rows.Remove(row)
    End Sub
    Public Property Row() As Integer
        Get
            Return fgSchedule.Row
        End Get
        Set(ByVal value As Integer)
            fgSchedule.Row = value
        End Set
    End Property
    ''' <summary>
    ''' Gives back the stored AgreementRecur typed as Object, so callers must cast it.
    ''' </summary>
    Public Function RecurObject(ByVal row As Integer) As Object
        With fgSchedule.Rows(row)
            Dim objRecur As AgreementRecur = CType(.Item("RecurObject"), AgreementRecur)
            Return objRecur
        End With
    End Function
    Private Sub fgSchedule_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgSchedule.DoubleClick
        RaiseEvent DoubleClick(Me, e)
    End Sub
    Public Function MultiSelected() As Boolean
        ' True only when two or more rows are selected at once. This happens when a chosen
        ' calendar day holds occurrences of several tasks.
        If fgSchedule.Rows.Selected.Count > 1 Then Return True Else Return False
    End Function
    Private Sub ctlInfo_AfterActiveDayChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinSchedule.AfterActiveDayChangedEventArgs) Handles ctlInfo.AfterActiveDayChanged
        Dim sas As AppointmentsSubsetCollection = e.Day.Appointments
        If sas.Count > 0 Then
            ' The first appointment's row becomes the current row. Every appointment on that day
            ' then has its row selected as well.
            fgSchedule.Row = CInt(sas(0).Tag)
            With sas.GetEnumerator
                Do While .MoveNext
                    Dim appt As Appointment = .Current
                    fgSchedule.Rows(CInt(appt.Tag)).Selected = True
                Loop
            End With
        End If
    End Sub
End Class
