' Copies a recurring task's schedule between database records and this object. The two ReadFields
' overloads load it from a DataRow or from the current Recordset record, and WriteFields stores it
' back into a Recordset. Every call moves the shared fields: task id, task text, next date, time
' of day, begin date, seven weekday flags and twelve month flags. RecurType then decides which
' pattern columns are also moved, and the SubType, Interval, DayInMonth, DayOfWeek, DayOfMonth and
' MonthOfYear columns are reused with a different meaning per type. The two readers use the same
' columns and branches, so a column change has to be made in all three methods.
Imports SolveTia

Partial Public Class AgreementRecur
    Inherits AgreementRecurBase


    ''' <summary>
    ''' Adds no setup beyond the base constructor, so the schedule holds no record data until one of
    ''' the ReadFields overloads runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Each named column must exist in the row, or Item throws. Only Desc and RecurBeginDate are
    ''' checked for DBNull; any other null column reaches its property unchanged.
    ''' </summary>
    Public Sub ReadFields(ByVal dr As DataRow)
        ' PURPOSE: Calendar Item
        ' INPUT  : A datarow which must contain the correct database attributes for an existing Task
        With dr

            '********************
            '* Recurring Fields *
            '********************
            TaskID = .Item("TaskID")

            Task = .Item("Task")
            ' A null description becomes an empty string, so TaskDescription never receives DBNull
            ' from this method.
            If .Item("Desc") Is DBNull.Value Then
                TaskDescription = ""
            Else
                TaskDescription = .Item("Desc")
            End If
            RecurType = .Item("RecurType")
            NextDate = .Item("NextDate")
            ScheduleTime = .Item("TimeOfDay")

            ' DEFAULT recur begin date to the next date unless set
            If .Item("RecurBeginDate") Is DBNull.Value Then
                ' This default depends on NextDate being assigned first, a few lines up; moving
                ' that assignment below this block would default to whatever NextDate held before.
                RecurBeginDate = NextDate
            Else
                RecurBeginDate = .Item("RecurBeginDate")
            End If
            ' Weekday flags are indexed 0 to 6 starting at Sunday, the same numbering
            ' System.DayOfWeek uses.
            DaysAllowed(0) = .Item("RecurSun")
            DaysAllowed(1) = .Item("RecurMon")
            DaysAllowed(2) = .Item("RecurTue")
            DaysAllowed(3) = .Item("RecurWed")
            DaysAllowed(4) = .Item("RecurThu")
            DaysAllowed(5) = .Item("RecurFri")
            DaysAllowed(6) = .Item("RecurSat")
            ' Month flags use indexes 1 to 12 and leave index 0 unset, so a month number indexes
            ' directly: March is MonthsAllowed(3).
            MonthsAllowed(1) = .Item("RecurJan")
            MonthsAllowed(2) = .Item("RecurFeb")
            MonthsAllowed(3) = .Item("RecurMar")
            MonthsAllowed(4) = .Item("RecurApr")
            MonthsAllowed(5) = .Item("RecurMay")
            MonthsAllowed(6) = .Item("RecurJun")
            MonthsAllowed(7) = .Item("RecurJul")
            MonthsAllowed(8) = .Item("RecurAug")
            MonthsAllowed(9) = .Item("RecurSep")
            MonthsAllowed(10) = .Item("RecurOct")
            MonthsAllowed(11) = .Item("RecurNov")
            MonthsAllowed(12) = .Item("RecurDec")
            ' Only the columns of the chosen pattern are read. The properties of the other
            ' patterns keep whatever values they held before this call.
            Select Case RecurType
                Case Recur.enumRecurType.Daily
                    ' For a daily schedule, SubType and Interval fill the daily properties. The
                    ' same two columns feed other properties in the weekly, monthly and yearly
                    ' branches.
                    DailyRecurType = .Item("SubType")
                    DailyInterval = .Item("Interval")
                Case Recur.enumRecurType.Weekly
                    WeeklyInterval = .Item("Interval")
                Case Recur.enumRecurType.Monthly
                    MonthlyRecurType = .Item("SubType")
                    OccurrenceOfDayInMonth = .Item("DayInMonth")   ' -- 1st 2nd 3rd 4th 5th Nth Last
                    DayOfWeekMonthly = .Item("DayOfWeek")
                    MonthlyDate = .Item("DayOfMonth")    ' 1-31 
                    ' Interval goes to a different property for each monthly subtype. For the
                    ' Months subtype, or any unlisted value, no interval is read.
                    Select Case MonthlyRecurType
                        Case Recur.enumMonthlyRecurType.Months
                            '-- do nothing
                        Case Recur.enumMonthlyRecurType.RelativeDate
                            MonthlyIntervalRelative = .Item("Interval")
                        Case Recur.enumMonthlyRecurType.SpecificDate
                            MonthlyInterval = .Item("Interval")
                        Case Else
                            '-- do nothing
                    End Select
                Case Recur.enumRecurType.Yearly
                    AnnualRecurType = .Item("SubType")
                    ' All yearly subtypes read the same three columns. MonthOfYear lands in
                    ' MonthOfYearAnnual for a relative date and in MonthOfYear for a specific
                    ' date, and any other subtype leaves both untouched.
                    DayOfMonth = .Item("DayOfMonth")
                    OccuranceOfDayInMonthAnnual = .Item("DayInMonth")
                    DayOfWeekAnnual = .Item("DayOfWeek")

                    Select Case AnnualRecurType
                        Case Recur.enumAnnualRecurType.RelativeDate
                            MonthOfYearAnnual = .Item("MonthOfYear")
                        Case Recur.enumAnnualRecurType.SpecificDate
                            MonthOfYear = .Item("MonthOfYear")
                    End Select
            End Select
        End With


    End Sub
    ''' <summary>
    ''' Reads the record the Recordset is currently positioned on, using the same columns, null
    ''' defaults and branching as the DataRow overload.
    ''' </summary>
    Public Sub ReadFields(ByVal rs As Recordset)
        ' PURPOSE: Calendar Item
        ' INPUT  : A recordset which must contain the correct database attributes for an existing Task
        With rs

            '********************
            '* Recurring Fields *
            '********************
            TaskID = .Fields("TaskID").Value

            Task = .Fields("Task").Value
            ' As in the DataRow version, a null description becomes an empty string.
            If .Fields("Desc").Value Is DBNull.Value Then
                TaskDescription = ""
            Else
                TaskDescription = .Fields("Desc").Value
            End If
            RecurType = .Fields("RecurType").Value
            NextDate = .Fields("NextDate").Value
            ScheduleTime = .Fields("TimeOfDay").Value

            ' DEFAULT recur begin date to the next date unless set
            If .Fields("RecurBeginDate").Value Is DBNull.Value Then
                ' Relies on NextDate having been read just above.
                RecurBeginDate = NextDate
            Else
                RecurBeginDate = .Fields("RecurBeginDate").Value
            End If
            DaysAllowed(0) = .Fields("RecurSun").Value
            DaysAllowed(1) = .Fields("RecurMon").Value
            DaysAllowed(2) = .Fields("RecurTue").Value
            DaysAllowed(3) = .Fields("RecurWed").Value
            DaysAllowed(4) = .Fields("RecurThu").Value
            DaysAllowed(5) = .Fields("RecurFri").Value
            DaysAllowed(6) = .Fields("RecurSat").Value
            MonthsAllowed(1) = .Fields("RecurJan").Value
            MonthsAllowed(2) = .Fields("RecurFeb").Value
            MonthsAllowed(3) = .Fields("RecurMar").Value
            MonthsAllowed(4) = .Fields("RecurApr").Value
            MonthsAllowed(5) = .Fields("RecurMay").Value
            MonthsAllowed(6) = .Fields("RecurJun").Value
            MonthsAllowed(7) = .Fields("RecurJul").Value
            MonthsAllowed(8) = .Fields("RecurAug").Value
            MonthsAllowed(9) = .Fields("RecurSep").Value
            MonthsAllowed(10) = .Fields("RecurOct").Value
            MonthsAllowed(11) = .Fields("RecurNov").Value
            MonthsAllowed(12) = .Fields("RecurDec").Value
            ' Columns belonging to the other pattern types are not read, so their properties keep
            ' their earlier values.
            Select Case RecurType
                Case Recur.enumRecurType.Daily
                    DailyRecurType = .Fields("SubType").Value
                    DailyInterval = .Fields("Interval").Value
                Case Recur.enumRecurType.Weekly
                    WeeklyInterval = .Fields("Interval").Value
                Case Recur.enumRecurType.Monthly
                    MonthlyRecurType = .Fields("SubType").Value
                    OccurrenceOfDayInMonth = .Fields("DayInMonth").Value   ' -- 1st 2nd 3rd 4th 5th Nth Last
                    DayOfWeekMonthly = .Fields("DayOfWeek").Value
                    MonthlyDate = .Fields("DayOfMonth").Value    ' 1-31 
                    Select Case MonthlyRecurType
                        Case Recur.enumMonthlyRecurType.Months
                            '-- do nothing
                        Case Recur.enumMonthlyRecurType.RelativeDate
                            MonthlyIntervalRelative = .Fields("Interval").Value
                        Case Recur.enumMonthlyRecurType.SpecificDate
                            MonthlyInterval = .Fields("Interval").Value
                        Case Else
                            '-- do nothing
                    End Select
                Case Recur.enumRecurType.Yearly
                    AnnualRecurType = .Fields("SubType").Value
                    DayOfMonth = .Fields("DayOfMonth").Value
                    OccuranceOfDayInMonthAnnual = .Fields("DayInMonth").Value
                    DayOfWeekAnnual = .Fields("DayOfWeek").Value

                    Select Case AnnualRecurType
                        Case Recur.enumAnnualRecurType.RelativeDate
                            MonthOfYearAnnual = .Fields("MonthOfYear").Value
                        Case Recur.enumAnnualRecurType.SpecificDate
                            MonthOfYear = .Fields("MonthOfYear").Value
                    End Select
            End Select
        End With


    End Sub

    ''' <summary>
    ''' Fills the current record of rs from this object's fields. No Update call is made here, so
    ''' saving the record is left to the caller.
    ''' </summary>
    Public Sub WriteFields(ByVal rs As Recordset)
        '====================
        ' Used when writing to reocrdset
        '====================
        Dim iArea As Integer = 0

        ' iArea holds the last step that finished and appears in the rethrown message. For
        ' example, a failure while setting Task leaves iArea at 1 and produces a message ending in
        ' "area 1".
        Try

            With rs


                '********************
                '* Recurring Fields *
                '********************
                .Fields("TaskID").Value = TaskID
                iArea = 1

                .Fields("Task").Value = Task
                iArea = 2

                ' The description is built from the object's current state by
                ' GetOccuranceDescription on every write, not copied from a column. ReadFields
                ' takes its text from Desc instead.
                .Fields("RecurDesc").Value = GetOccuranceDescription()
                iArea = 3

                .Fields("RecurType").Value = RecurType
                iArea = 4
                .Fields("NextDate").Value = NextDate
                iArea = 5
                .Fields("TimeOfDay").Value = ScheduleTime
                iArea = 6

                ' DEFAULT recur begin date to the next date unless set
                If RecurBeginDate = Nothing Then
                    ' When RecurBeginDate equals Nothing (its type's default), NextDate is written
                    ' instead, the same fallback ReadFields applies to a null column.
                    .Fields("RecurBeginDate").Value = NextDate
                Else
                    .Fields("RecurBeginDate").Value = RecurBeginDate
                End If
                ' iArea moves from 6 to 7 only after Sunday's flag is written. A failure on the
                ' begin date or on Sunday reports area 6, and a failure on any later weekday or
                ' month flag reports area 7.
                .Fields("RecurSun").Value = DaysAllowed(0)
                iArea = 7
                .Fields("RecurMon").Value = DaysAllowed(1)
                .Fields("RecurTue").Value = DaysAllowed(2)
                .Fields("RecurWed").Value = DaysAllowed(3)
                .Fields("RecurThu").Value = DaysAllowed(4)
                .Fields("RecurFri").Value = DaysAllowed(5)
                .Fields("RecurSat").Value = DaysAllowed(6)
                .Fields("RecurJan").Value = MonthsAllowed(1)
                .Fields("RecurFeb").Value = MonthsAllowed(2)
                .Fields("RecurMar").Value = MonthsAllowed(3)
                .Fields("RecurApr").Value = MonthsAllowed(4)
                .Fields("RecurMay").Value = MonthsAllowed(5)
                .Fields("RecurJun").Value = MonthsAllowed(6)
                .Fields("RecurJul").Value = MonthsAllowed(7)
                .Fields("RecurAug").Value = MonthsAllowed(8)
                .Fields("RecurSep").Value = MonthsAllowed(9)
                .Fields("RecurOct").Value = MonthsAllowed(10)
                .Fields("RecurNov").Value = MonthsAllowed(11)
                .Fields("RecurDec").Value = MonthsAllowed(12)
                ' Only the chosen pattern's columns are written. Columns used by other patterns
                ' keep whatever the record already held, so switching a task's type leaves the old
                ' values in those columns.
                Select Case RecurType
                    Case Recur.enumRecurType.Daily
                        ' The daily branch stores its subtype and interval in the same SubType and
                        ' Interval columns the other patterns reuse.
                        .Fields("SubType").Value = DailyRecurType
                        iArea = 8
                        .Fields("Interval").Value = DailyInterval
                        iArea = 9
                    Case Recur.enumRecurType.Weekly
                        .Fields("Interval").Value = WeeklyInterval
                        iArea = 10
                    Case Recur.enumRecurType.Monthly
                        ' A monthly schedule always writes SubType, DayInMonth, DayOfWeek and
                        ' DayOfMonth, whatever the subtype, before choosing an interval.
                        .Fields("SubType").Value = MonthlyRecurType
                        iArea = 11
                        .Fields("DayInMonth").Value = OccurrenceOfDayInMonth
                        iArea = 12
                        .Fields("DayOfWeek").Value = DayOfWeekMonthly
                        iArea = 13
                        .Fields("DayOfMonth").Value = MonthlyDate
                        iArea = 14
                        ' The Months subtype writes no Interval and only moves iArea to 15.
                        ' RelativeDate and SpecificDate each store a different property into the
                        ' same Interval column.
                        Select Case MonthlyRecurType
                            Case Recur.enumMonthlyRecurType.Months
                                '-- do nothing
                                iArea = 15
                            Case Recur.enumMonthlyRecurType.RelativeDate
                                iArea = 16
                                .Fields("Interval").Value = MonthlyIntervalRelative
                                iArea = 17
                            Case Recur.enumMonthlyRecurType.SpecificDate
                                iArea = 18
                                .Fields("Interval").Value = MonthlyInterval
                                iArea = 19
                            Case Else
                                '-- do nothing
                        End Select
                    Case Recur.enumRecurType.Yearly
                        ' A yearly schedule writes SubType, DayOfMonth, DayInMonth and DayOfWeek
                        ' before choosing which month property to store.
                        .Fields("SubType").Value = AnnualRecurType
                        iArea = 20
                        .Fields("DayOfMonth").Value = DayOfMonth
                        iArea = 21
                        .Fields("DayInMonth").Value = OccuranceOfDayInMonthAnnual
                        iArea = 22
                        .Fields("DayOfWeek").Value = DayOfWeekAnnual
                        iArea = 23
                        ' MonthOfYear comes from MonthOfYearAnnual for a relative date and from
                        ' MonthOfYear for a specific date. Any other subtype writes no month.
                        Select Case AnnualRecurType
                            Case Recur.enumAnnualRecurType.RelativeDate
                                .Fields("MonthOfYear").Value = MonthOfYearAnnual
                                iArea = 24
                            Case Recur.enumAnnualRecurType.SpecificDate
                                .Fields("MonthOfYear").Value = MonthOfYear
                                iArea = 25
                        End Select
                End Select

            End With
        Catch ex As Exception
            ' The new exception carries the original message plus the area number, for example
            ' "... area 12" when writing DayOfWeek fails. The original exception is not passed on
            ' as its InnerException.
            Throw New Exception(ex.Message & " area " & iArea)
        End Try
    End Sub

End Class
