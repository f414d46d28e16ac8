''' <summary>
''' Recur holds one recurrence pattern (daily, weekly, monthly or yearly) and one range rule, and
''' turns them into a readable description and into lists of dates. Every date comes from the
''' private CalcNextOccurance. It takes a date and returns the next occurrence after that day, with
''' the hour and minute taken from StartTime. GetNextOccurances and GetNextOccurancesUntil start
''' from StartDate and feed each result back into CalcNextOccurance until the range rule stops them
''' or the zero date #12:00:00 AM# comes back; the zero date means there is no further occurrence.
''' Under the DecliningBalance range these loops lower the shared Balance field as they go, and
''' CalculateStartingDate briefly overrides interval fields to move a start date onto the pattern.
''' </summary>
Public Class Recur
    Implements IRecur


    ''' <summary>
    ''' Picks the branch used in CalcNextOccurance and GetOccuranceDescription. The fields that
    ''' belong to the other types are kept, but those branches ignore them.
    ''' </summary>
    Public Enum enumRecurType
        Daily
        Weekly
        Monthly
        Yearly
    End Enum
    ''' <summary>
    ''' EveryXDays adds DailyInterval days each step. Weekdays moves to the next Monday to Friday
    ''' date and ignores DailyInterval.
    ''' </summary>
    Public Enum enumDailyRecurType
        EveryXDays
        Weekdays
    End Enum
    ''' <summary>
    ''' SpecificDate reads MonthlyDate and MonthlyInterval. RelativeDate reads
    ''' OccurrenceOfDayInMonth, DayOfWeekMonthly and MonthlyIntervalRelative. Months reads
    ''' MonthsAllowed and keeps the day number of the date it steps from.
    ''' </summary>
    Public Enum enumMonthlyRecurType
        SpecificDate
        RelativeDate
        Months
    End Enum
    ''' <summary>
    ''' SpecificDate reads MonthOfYear and DayOfMonth. RelativeDate reads
    ''' OccuranceOfDayInMonthAnnual, DayOfWeekAnnual and MonthOfYearAnnual.
    ''' </summary>
    Public Enum enumAnnualRecurType
        SpecificDate
        RelativeDate
    End Enum
    ''' <summary>
    ''' Read only by the two list methods. EndDate drops the first date past EndDate.
    ''' EndAfterXOccurances stops at MaxOccurances dates. NoEndDate stops GetNextOccurances after
    ''' 366 dates. DecliningBalance stops once Balance has dropped to zero or below.
    ''' </summary>
    Public Enum RecurRangeType
        NoEndDate
        EndAfterXOccurances
        EndDate
        DecliningBalance
    End Enum

    Private m_RecurringTransaction As Boolean = False
    Private m_RecurType As enumRecurType
    ''' <summary>
    ''' Parsed with Date.Parse in CalcNextOccurance, which uses only its hour and minute. The
    ''' monthly branches also append this text to date strings, so it must be a time the current
    ''' culture can parse; otherwise the parse throws.
    ''' </summary>
    Private m_szStartTime As String
    Private m_szEndTime As String
    Private m_RecurRange As RecurRangeType
    Private m_dtStartDate As Date
    Private m_dtEndDate As Date
    ''' <summary>
    ''' Compared for equality with the running count in both list methods, so the count stops
    ''' exactly at this number.
    ''' </summary>
    Private m_dMaxOccurances As Integer
    Private m_DailyRecurType As enumDailyRecurType
    Private m_dDailyInterval As Integer
    Private m_dWeeklyInterval As Integer
    ''' <summary>
    ''' Indexed by the numeric DayOfWeek value, from 0 for Sunday to 6 for Saturday. The weekly
    ''' branch of CalcNextOccurance reads indices 0 to 6 only.
    ''' </summary>
    Private m_bDaysAllowed As Boolean()
    Private m_MonthlyRecurType As enumMonthlyRecurType
    ''' <summary>
    ''' Holds at most 28, because the setter clamps it. That day exists in every month, so the date
    ''' strings built in CalcNextOccurance are always valid for the day.
    ''' </summary>
    Private m_dMonthlyDate As Integer
    Private m_dMonthlyInterval As Integer
    ''' <summary>
    ''' Compared as exact text against "Monday" to "Sunday", "day", "weekday" and "weekend day" in
    ''' GetOccurranceDayNOfMonth. Any other text makes that helper return its input date.
    ''' </summary>
    Private m_szDayOfWeekMonthly As String
    ''' <summary>
    ''' Expected values are "first", "second", "third", "fourth" or "last". These decide how
    ''' GetOccurranceDayNOfMonth counts within the month.
    ''' </summary>
    Private m_szOccurrenceOfDayInMonth As String
    Private m_dMonthlyIntervalRelative As Integer
    Private m_AnnualRecurType As enumAnnualRecurType
    ''' <summary>
    ''' Full English month name, converted to a number by StringMonthToInt for the yearly
    ''' SpecificDate branch.
    ''' </summary>
    Private m_szMonthOfYear As String
    Private m_dDayOfMonth As Integer
    Private m_szOccurrenceOfDayInMonthAnnual As String
    Private m_szDayOfWeekAnnual As String
    Private m_szMonthOfYearAnnual As String
    ''' <summary>
    ''' Indexed by month number 1 to 12, so January is index 1 and index 0 is never read.
    ''' </summary>
    Private m_bMonthsAllowed As Boolean()

    Public Property RecurType As enumRecurType Implements IRecur.RecurType
        Get
            Return m_RecurType
        End Get
        Set(value As enumRecurType)
            m_RecurType = value
        End Set
    End Property
    Public Property StartTime As String Implements IRecur.StartTime
        Get
            Return m_szStartTime
        End Get
        Set(value As String)
            m_szStartTime = value
        End Set
    End Property
    Public Property EndTime As String Implements IRecur.EndTime
        Get
            Return m_szEndTime
        End Get
        Set(value As String)
            m_szEndTime = value
        End Set
    End Property
    Public Property RecurRange As RecurRangeType Implements IRecur.RecurRange
        Get
            Return m_RecurRange
        End Get
        Set(value As RecurRangeType)
            m_RecurRange = value
        End Set
    End Property
    Public Property StartDate As Date Implements IRecur.StartDate
        Get
            Return m_dtStartDate
        End Get
        Set(value As Date)
            m_dtStartDate = value
        End Set
    End Property
    Public Property EndDate As Date Implements IRecur.EndDate
        Get
            Return m_dtEndDate
        End Get
        Set(value As Date)
            m_dtEndDate = value
        End Set
    End Property
    Public Property MaxOccurances As Integer Implements IRecur.MaxOccurances
        Get
            Return m_dMaxOccurances
        End Get
        Set(value As Integer)
            m_dMaxOccurances = value
        End Set
    End Property
    Public Property DailyRecurType As enumDailyRecurType Implements IRecur.DailyRecurType
        Get
            Return m_DailyRecurType
        End Get
        Set(value As enumDailyRecurType)
            m_DailyRecurType = value
        End Set
    End Property
    Public Property DailyInterval As Integer Implements IRecur.DailyInterval
        Get
            Return m_dDailyInterval
        End Get
        Set(value As Integer)
            m_dDailyInterval = value
        End Set
    End Property
    Public Property WeeklyInterval As Integer Implements IRecur.WeeklyInterval
        Get
            Return m_dWeeklyInterval
        End Get
        Set(value As Integer)
            m_dWeeklyInterval = value
        End Set
    End Property

    'Note that the days array is indexed by day of week (0 = Sunday) and the months array by month number (1 = January)
    Public Property DaysAllowed As Boolean() Implements IRecur.DaysAllowed
        Get
            Return m_bDaysAllowed
        End Get
        Set(value As Boolean())
            ' Stores the array reference the caller passes. Later changes the caller makes to that
            ' array show up in the next calculation.
            m_bDaysAllowed = value
        End Set
    End Property
    Public Property MonthsAllowed As Boolean() Implements IRecur.MonthsAllowed
        Get
            Return m_bMonthsAllowed
        End Get
        Set(value As Boolean())
            m_bMonthsAllowed = value
        End Set
    End Property
    Public Property MonthlyRecurType As enumMonthlyRecurType Implements IRecur.MonthlyRecurType
        Get
            Return m_MonthlyRecurType
        End Get
        Set(value As enumMonthlyRecurType)
            m_MonthlyRecurType = value
        End Set
    End Property
    Public Property MonthlyDate As Integer Implements IRecur.MonthlyDate
        Get
            Return m_dMonthlyDate
        End Get
        Set(value As Integer)
            ' Values above 28 are stored as 28, so 31 becomes 28. Zero and negative values are
            ' stored unchanged.
            If value <= 28 Then
                m_dMonthlyDate = value
            Else
                m_dMonthlyDate = 28
            End If
        End Set
    End Property
    Public Property MonthlyInterval As Integer Implements IRecur.MonthlyInterval
        Get
            Return m_dMonthlyInterval
        End Get
        Set(value As Integer)
            m_dMonthlyInterval = value
        End Set
    End Property
    Public Property DayOfWeekMonthly As String Implements IRecur.DayOfWeekMonthly
        Get
            Return m_szDayOfWeekMonthly
        End Get
        Set(value As String)
            m_szDayOfWeekMonthly = value
        End Set
    End Property
    Public Property OccurrenceOfDayInMonth As String Implements IRecur.OccurrenceOfDayInMonth
        Get
            Return m_szOccurrenceOfDayInMonth
        End Get
        Set(value As String)
            m_szOccurrenceOfDayInMonth = value
        End Set
    End Property
    Public Property MonthlyIntervalRelative As Integer Implements IRecur.MonthlyIntervalRelative
        Get
            Return m_dMonthlyIntervalRelative
        End Get
        Set(value As Integer)
            m_dMonthlyIntervalRelative = value
        End Set
    End Property
    Public Property AnnualRecurType As enumAnnualRecurType Implements IRecur.AnnualRecurType
        Get
            Return m_AnnualRecurType
        End Get
        Set(value As enumAnnualRecurType)
            m_AnnualRecurType = value
        End Set
    End Property
    Public Property MonthOfYear As String Implements IRecur.MonthOfYear
        Get
            Return m_szMonthOfYear
        End Get
        Set(value As String)
            m_szMonthOfYear = value
        End Set
    End Property
    Public Property DayOfMonth As Integer Implements IRecur.DayOfMonth
        Get
            Return m_dDayOfMonth
        End Get
        Set(value As Integer)
            ' Same 28-day clamp as MonthlyDate: 30 is stored as 28, and values of 28 or less pass
            ' through.
            If value <= 28 Then
                m_dDayOfMonth = value
            Else
                m_dDayOfMonth = 28
            End If
        End Set
    End Property

    Public Property OccuranceOfDayInMonthAnnual As String Implements IRecur.OccuranceOfDayInMonthAnnual
        Get
            Return m_szOccurrenceOfDayInMonthAnnual
        End Get
        Set(value As String)
            m_szOccurrenceOfDayInMonthAnnual = value
        End Set
    End Property
    Public Property DayOfWeekAnnual As String Implements IRecur.DayOfWeekAnnual
        Get
            Return m_szDayOfWeekAnnual
        End Get
        Set(value As String)
            m_szDayOfWeekAnnual = value
        End Set
    End Property
    Public Property MonthOfYearAnnual As String Implements IRecur.MonthOfYearAnnual
        Get
            Return m_szMonthOfYearAnnual
        End Get
        Set(value As String)
            m_szMonthOfYearAnnual = value
        End Set
    End Property

    Public Sub New()
        m_RecurType = enumRecurType.Daily
        ' A start time is needed from the start, because every call to CalcNextOccurance parses
        ' StartTime.
        m_szStartTime = "8:00 AM"
        m_szEndTime = "8:00 AM"
        m_RecurRange = RecurRangeType.EndDate
        ' Now includes the current time. CalcNextOccurance keeps only the date part of StartDate
        ' and takes the time from StartTime instead.
        m_dtStartDate = Now()
        ' With the default EndDate range, a fresh object produces dates for about one year ahead.
        m_dtEndDate = DateAdd(DateInterval.Year, 1, Now)
        m_dMaxOccurances = 1
        'Daily Members
        m_DailyRecurType = enumDailyRecurType.EveryXDays
        m_dDailyInterval = 7
        'Weekly members
        m_dWeeklyInterval = 1
        'Monthly
        m_MonthlyRecurType = enumMonthlyRecurType.SpecificDate
        m_dMonthlyDate = 1
        m_dMonthlyInterval = 1
        m_szOccurrenceOfDayInMonth = "first"
        m_dMonthlyIntervalRelative = 1
        'Annually
        m_AnnualRecurType = enumAnnualRecurType.SpecificDate
        ' Assigned to the field directly, so the 28-day clamp in the DayOfMonth setter does not
        ' apply here. On the 31st the field holds 31.
        m_dDayOfMonth = Now().Day
        m_szOccurrenceOfDayInMonthAnnual = "first"
        'Declining balance
        m_dblBalance = 0
        ' Balance and DecliningAmount both start at 0, so a DecliningBalance range produces no
        ' dates until Balance is set above zero.
        m_dblDecliningAmount = 0
        'Others
        ReDim m_bDaysAllowed(7)
        ' Only today's weekday starts out allowed, so a new weekly pattern repeats on the weekday
        ' it was created.
        m_bDaysAllowed(Now().DayOfWeek) = True

        ' A format of more than four "d" letters yields the full day name in the current culture.
        ' Later code matches that name against English literals such as "Monday".
        m_szDayOfWeekMonthly = Format(Now, "dddddddddd")
        m_szMonthOfYear = Format(Now(), "MMMMMMMMMMM")
        m_szDayOfWeekAnnual = Format(Now(), "dddddddddd")
        m_szMonthOfYearAnnual = Format(Now(), "MMMMMMMMMMM")
        ' ReDim with an upper bound of 12 gives indices 0 to 12, so month numbers 1 to 12 index
        ' the array directly.
        ReDim m_bMonthsAllowed(12)
        ' Only the current month starts out allowed for the Months monthly type.
        m_bMonthsAllowed(Now().Month) = True

    End Sub

    ''' <summary>
    ''' Builds text from the same fields CalcNextOccurance reads. It falls through to "Invalid Recur
    ''' Type" only when no inner branch returns, for example for an enum value that no Case matches.
    ''' </summary>
    Public Function GetOccuranceDescription() As String Implements IRecur.GetOccuranceDescription
        Select Case m_RecurType
            Case enumRecurType.Daily
                Select Case m_DailyRecurType
                    Case enumDailyRecurType.EveryXDays
                        If m_dDailyInterval = 1 Then
                            Return "Every day"
                        Else
                            ' With DailyInterval 3 this gives "Every 3 days". An interval of 1
                            ' takes the singular wording above.
                            Return "Every " + m_dDailyInterval.ToString + " days"
                        End If
                    Case enumDailyRecurType.Weekdays
                        Return "Every weekday"
                End Select
            Case enumRecurType.Monthly
                Select Case m_MonthlyRecurType
                    Case enumMonthlyRecurType.RelativeDate
                        ' With "first" and "Monday" and interval 1 this gives "The first Monday of
                        ' every month". Interval 3 ends with "of every 3 months" instead.
                        Dim szPattern As String = "The " + m_szOccurrenceOfDayInMonth + " " + m_szDayOfWeekMonthly + " of every "
                        If m_dMonthlyIntervalRelative = 1 Then
                            szPattern = szPattern + "month"
                        Else
                            szPattern = szPattern + m_dMonthlyIntervalRelative.ToString + " months"
                        End If
                        Return szPattern
                    Case enumMonthlyRecurType.SpecificDate
                        ' With MonthlyDate 15 and interval 2 this gives "Day 15 of every 2
                        ' months".
                        Dim szPattern As String = "Day " + m_dMonthlyDate.ToString + " of every "
                        If m_dMonthlyInterval = 1 Then
                            szPattern = szPattern + "month"
                        Else
                            szPattern = szPattern + m_dMonthlyInterval.ToString + " months"
                        End If
                        Return szPattern
                    Case enumMonthlyRecurType.Months
                        ' Starts empty and gains "Every " only at the first checked month. With no
                        ' month checked, the method returns an empty string.
                        Dim szPattern As String = ""
                        ' Walks month numbers 1 to 12, which match the MonthsAllowed indices.
                        ' January, April and July checked give "Every Jan, Apr, Jul".
                        For i = 1 To 12
                            If m_bMonthsAllowed(i) Then
                                If szPattern = "" Then
                                    szPattern = "Every "
                                Else
                                    szPattern += ", "
                                End If
                                Select Case i
                                    Case 1
                                        szPattern += "Jan"
                                    Case 2
                                        szPattern += "Feb"
                                    Case 3
                                        szPattern += "Mar"
                                    Case 4
                                        szPattern += "Apr"
                                    Case 5
                                        szPattern += "May"
                                    Case 6
                                        szPattern += "Jun"
                                    Case 7
                                        szPattern += "Jul"
                                    Case 8
                                        szPattern += "Aug"
                                    Case 9
                                        szPattern += "Sep"
                                    Case 10
                                        szPattern += "Oct"
                                    Case 11
                                        szPattern += "Nov"
                                    Case 12
                                        szPattern += "Dec"
                                End Select
                            End If
                        Next i
                        Return szPattern

                End Select
            Case enumRecurType.Weekly
                'Every [wi] [week[s] on [dayname] [dayname] [dayname]
                Dim szPattern As String = "Every "
                If m_dWeeklyInterval = 1 Then
                    szPattern += "week"
                Else
                    szPattern += m_dWeeklyInterval.ToString + " weeks"
                End If
                Dim szDayNames As String = ""
                ' Walks DayOfWeek numbers 0 to 6, Sunday first, to match the DaysAllowed indices.
                For i As Int16 = 0 To 6
                    If m_bDaysAllowed(i) Then
                        If szDayNames = "" Then
                            szDayNames = " on "
                        Else
                            szDayNames = szDayNames & ", "
                        End If
                        Select Case i
                            Case 0
                                szDayNames += "Sunday"
                            Case 1
                                szDayNames += "Monday"
                            Case 2
                                szDayNames += "Tuesday"
                            Case 3
                                szDayNames += "Wednesday"
                            Case 4
                                szDayNames += "Thursday"
                            Case 5
                                szDayNames += "Friday"
                            Case 6
                                szDayNames += "Saturday"
                        End Select
                    End If
                Next
                ' When no day is checked the text ends after the interval, for example "Every 2
                ' weeks". Monday and Friday checked give "Every 2 weeks on Monday, Friday".
                If szDayNames <> "" Then
                    szPattern += szDayNames
                End If

                Return szPattern
            Case enumRecurType.Yearly
                Select Case m_AnnualRecurType
                    Case enumAnnualRecurType.RelativeDate
                        ' Produces, for example, "The last Friday of November", using the three
                        ' annual relative fields as stored.
                        Return "The " + m_szOccurrenceOfDayInMonthAnnual + " " + m_szDayOfWeekAnnual + " of " + m_szMonthOfYearAnnual
                    Case enumAnnualRecurType.SpecificDate
                        ' Produces, for example, "Day 4 of July". The day number comes from
                        ' DayOfMonth and the month name from MonthOfYear.
                        Return "Day " + m_dDayOfMonth.ToString + " of " + m_szMonthOfYear
                End Select
        End Select
        Return "Invalid Recur Type"

    End Function
    ''' <summary>
    ''' Returns the first occurrence after StartDate's day, not StartDate itself. It returns the
    ''' zero date when the pattern has no occurrence.
    ''' </summary>
    Public Function GetNextOccurance() As Date Implements IRecur.GetNextOccurance
        Return CalcNextOccurance(m_dtStartDate)
    End Function
    ''' <summary>
    ''' Generates dates from StartDate onward until the range rule or the zero date ends the loop.
    ''' Unlike GetNextOccurancesUntil, it has no caller-supplied limit.
    ''' </summary>
    Public Function GetNextOccurances() As Date() Implements IRecur.GetNextOccurances
        ' Declared with one element so the caller never gets an empty array. If the loop exits
        ' before storing any date, the caller receives one element holding the zero date, the same
        ' marker CalcNextOccurance uses for no occurrence.
        Dim dtReturn(0) As Date
        Dim dtCurrent As Date
        Dim dCounter As Integer = 0
        dtCurrent = m_dtStartDate
        Do
            ' Each result becomes the input of the next call, so each date is found from the one
            ' before it.
            dtCurrent = CalcNextOccurance(dtCurrent)
            ' The zero date comes back when no weekday or month is checked, and it stops the list.
            If dtCurrent = #12:00:00 AM# Then Exit Do
            If m_RecurRange = RecurRangeType.EndDate Then
                ' Tested before storing, so a date later than EndDate is left out. A date equal to
                ' EndDate is kept.
                If dtCurrent > m_dtEndDate Then Exit Do
            End If
            If m_RecurRange = RecurRangeType.DecliningBalance Then
                ' Tested before storing, so a date is added only while the balance is still
                ' positive.
                If m_dblBalance <= 0 Then Exit Do
            End If
            dCounter += 1
            ' Grows the array by one for each date. The first store, at index 0, replaces the
            ' placeholder element.
            ReDim Preserve dtReturn(dCounter - 1)
            dtReturn(dCounter - 1) = dtCurrent

            'Recur range types other than DecliningBalance, NoEndDate and EndDate return no more than the max occurances number
            If m_RecurRange = RecurRangeType.EndAfterXOccurances Then
                ' Tested after storing, so MaxOccurances 3 yields exactly 3 dates.
                If dCounter = m_dMaxOccurances Then
                    Exit Do
                End If
            End If
            ' no end date returns up to one year of transactions
            If m_RecurRange = RecurRangeType.NoEndDate Then
                ' Tested after storing, so the loop ends once the 366th date has been added.
                If dCounter > 365 Then
                    Exit Do
                End If
            End If
            ' Subtracts after the date is stored. With Balance 100 and DecliningAmount 40, dates
            ' are stored at 100, 60 and 20, the balance ends at -20 and the fourth pass exits. The
            ' field keeps the reduced value after the call.
            If m_RecurRange = RecurRangeType.DecliningBalance Then
                'Process declining balance range
                ' This code complies with VB who subtracts the part from the balance and then checks to 
                'see if the balance is zero or less, terminating the series if so.  
                m_dblBalance -= m_dblDecliningAmount
            End If

        Loop

        Return dtReturn

    End Function
    ''' <summary>
    ''' Works like GetNextOccurances but also stops at dtEndingDate. For that reason it has no
    ''' NoEndDate cap.
    ''' </summary>
    Public Function GetNextOccurancesUntil(ByVal dtEndingDate As Date) As Date() Implements IRecur.GetNextOccurancesUntil
        Dim dtCurrent As Date = m_dtStartDate
        Dim dCounter As Integer = 0
        Dim dtReturn(0) As Date
        ' If StartDate is not before dtEndingDate, no pass runs and the one-element placeholder
        ' array is returned.
        Do While dtCurrent < dtEndingDate
            dtCurrent = CalcNextOccurance(dtCurrent)
            If dtCurrent = #12:00:00 AM# Then Exit Do
            'If the recur type is EndDate, we must ensure we are not past the 
            'End date.
            If m_RecurRange = RecurRangeType.EndDate Then
                If dtCurrent > m_dtEndDate Then Exit Do
            End If
            'If the recur type is max occurances, we must ensure lets we are not past
            'the max occurances
            If m_RecurRange = RecurRangeType.EndAfterXOccurances Then
                ' Here the count is checked before storing instead of after. MaxOccurances 3 still
                ' gives 3 dates: the fourth pass sees the count at 3 and exits.
                If dCounter = m_dMaxOccurances Then Exit Do
            End If
            If m_RecurRange = RecurRangeType.DecliningBalance Then
                If m_dblBalance <= 0 Then Exit Do
            End If
            ' A date equal to dtEndingDate is included. The first later date ends the loop without
            ' being stored.
            If dtCurrent <= dtEndingDate Then
                dCounter += 1
                ReDim Preserve dtReturn(dCounter - 1)
                dtReturn(dCounter - 1) = dtCurrent
                ' Lowers the shared balance only for dates that were stored. The reduced balance
                ' stays in the field afterwards.
                If m_RecurRange = RecurRangeType.DecliningBalance Then
                    'Process declining balance range
                    ' This code complies with VB who subtracts the part from the balance and then checks to 
                    'see if the balance is zero or less, terminating the series if so.  
                    m_dblBalance -= m_dblDecliningAmount
                End If
            Else
                Exit Do
            End If
        Loop
        ' Assigning to the function name sets the value returned when the function exits.
        GetNextOccurancesUntil = dtReturn
    End Function
    Private Function CalcNextOccurance(ByVal dtStartDate As Date) As Date
        ' Only the hour and minute of StartTime are used. Seconds are set to zero below.
        Dim dt As Date = Date.Parse(m_szStartTime)
        ' Keeps the input's year, month and day, and replaces its time with StartTime. Every
        ' branch below starts from this value.
        Dim dtReturn As Date = New Date(dtStartDate.Year, dtStartDate.Month, dtStartDate.Day, dt.Hour, dt.Minute, 0)
        Select Case m_RecurType
            Case enumRecurType.Daily
                Select Case m_DailyRecurType
                    Case enumDailyRecurType.EveryXDays
                        ' With DailyInterval 7, an input of the 1st gives the 8th of the same
                        ' month.
                        dtReturn = dtReturn.AddDays(m_dDailyInterval)
                    Case enumDailyRecurType.Weekdays
                        'Look ahead to next weekday
                        Do
                            dtReturn = dtReturn.AddDays(1)
                            If dtReturn.DayOfWeek <> DayOfWeek.Saturday And dtReturn.DayOfWeek <> DayOfWeek.Sunday Then
                                Exit Do
                            End If
                        Loop
                    Case Else
                        Throw New Exception("clsRecur:CalcNextOccurance encountered an invalid Daily Recur Type")
                End Select
            ' Weeks run from Sunday to Saturday. The branch looks at the rest of the current week
            ' first, then jumps WeeklyInterval - 1 weeks and scans a whole week from Sunday.
            Case enumRecurType.Weekly
                dtReturn = dtReturn.AddDays(1)
                ' Stepping onto a Sunday means a new week has begun, so the skipped weeks are
                ' added there. With interval 2, a Saturday input moves to Sunday and then 7 days
                ' further.
                If dtReturn.DayOfWeek = DayOfWeek.Sunday Then
                    'skip m_dWeeklyInterval-1 weeks of dates in order to start in the correct week
                    dtReturn = dtReturn.AddDays((m_dWeeklyInterval - 1) * 7)
                End If
                'Determine the dayofweek of the dtStartDate
                Dim iStartDay As Integer = Val(dtReturn.DayOfWeek)
                'Find the next allowed dayofweek
                Dim bDayFound As Boolean = False
                Dim d As Short
                ' dtReturn moves forward one day for each miss, so its weekday always equals d. If
                ' nothing matches, it ends on the next Sunday. Example with interval 1, Monday and
                ' Wednesday checked and a Wednesday input: Thursday, Friday and Saturday miss,
                ' then the second scan finds Monday.
                For d = iStartDay To 6
                    If m_bDaysAllowed(d) Then
                        bDayFound = True
                        Exit For
                    End If
                    'Try the next day
                    dtReturn = dtReturn.AddDays(1)
                Next d
                'Have we found a allowed date?
                If Not bDayFound Then
                    'Skip forward 1 week of dates
                    dtReturn = dtReturn.AddDays((m_dWeeklyInterval - 1) * 7)
                    'Return to beginning of week
                    'AND Try again, starting with Sunday this time
                    For d = 0 To 6
                        ' Second scan over a whole week, starting from the Sunday reached above
                        ' plus the skipped weeks.
                        If m_bDaysAllowed(d) Then
                            bDayFound = True
                            Exit For
                        End If
                        'Try the next day
                        dtReturn = dtReturn.AddDays(1)
                    Next d
                    'Still can't find one? If so, return minimum date/time
                    If Not bDayFound Then
                        ' Reached only when no day at all is checked. The zero date ends both list
                        ' loops.
                        Return #12:00:00 AM#
                    End If
                End If
            Case enumRecurType.Monthly
                Select Case m_MonthlyRecurType
                    ' The date is rebuilt as text in the form yyyy-MM-day plus StartTime, then
                    ' converted implicitly to a Date. An input on the 10th with MonthlyDate 15
                    ' gives the 15th of the same month. An input on or after the 15th gives the
                    ' 15th MonthlyInterval months later.
                    Case enumMonthlyRecurType.SpecificDate
                        'On the [MonthlyDate]nd/st/th/rd of every [MonthlyInterval] months
                        If dtReturn.Day < m_dMonthlyDate Then
                            'We have not yet reached the designated day for this month.  
                            'Set the return date to the next occurance date
                            dtReturn = Format(dtReturn, "yyyy-MM") + "-" + m_dMonthlyDate.ToString + " " + m_szStartTime
                        Else
                            'We have already passed the designated day for the current month,  
                            ' switch to the designated day for the requested month interval
                            dtReturn = Format(dtReturn, "yyyy-MM") + "-" + m_dMonthlyDate.ToString + " " + m_szStartTime
                            ' AddMonths keeps the day number. The day is at most 28, so it never
                            ' has to be shortened for a short month.
                            dtReturn = dtReturn.AddMonths(m_dMonthlyInterval)
                        End If
                    Case enumMonthlyRecurType.RelativeDate
                        'The [OccurrenceOfDayInMonth] [DayOfWeekMonthly] of every [MonthlyIntervalRelative] month[s]
                        ' OccurrenceOfDayInMonth=[first/second/third/fourth/last/weekend day]
                        ' DayOfWeekMonthly=[day/weekday//Monday-Sunday]
                        Dim dtOccuranceDate As Date = GetOccurranceDayNOfMonth(dtReturn.Date, m_szOccurrenceOfDayInMonth, m_szDayOfWeekMonthly)
                        ' If this month's occurrence is still ahead, it is used. For example, a
                        ' first Monday on the 3rd with an input of the 2nd gives the 3rd. An input
                        ' of the 10th moves ahead MonthlyIntervalRelative months and takes that
                        ' month's first Monday.
                        If dtOccuranceDate > dtReturn.Date Then
                            ' Going through the short date text and StartTime reattaches the time
                            ' of day, because the helpers return dates at midnight.
                            dtReturn = dtOccuranceDate.ToShortDateString + " " + m_szStartTime
                        Else
                            dtReturn = dtReturn.AddMonths(m_dMonthlyIntervalRelative)
                            dtReturn = GetOccurranceDayNOfMonth(dtReturn.Date, m_szOccurrenceOfDayInMonth, m_szDayOfWeekMonthly)
                            dtReturn = dtReturn.ToShortDateString + " " + m_szStartTime
                        End If

                    ' Keeps the day and time of the input and steps one month at a time to the
                    ' next checked month. AddMonths shortens the day when needed, so the 31st of
                    ' January becomes the last day of February.
                    Case enumMonthlyRecurType.Months
                        'Look ahead to the next month that is a checked month
                        Dim bMonthFound As Boolean = False
                        'If no month is allowed, there is no next occurance
                        If Not m_bMonthsAllowed(1) And Not m_bMonthsAllowed(2) And Not m_bMonthsAllowed(3) And Not m_bMonthsAllowed(4) And
                            Not m_bMonthsAllowed(5) And Not m_bMonthsAllowed(6) And Not m_bMonthsAllowed(7) And Not m_bMonthsAllowed(8) And
                            Not m_bMonthsAllowed(9) And Not m_bMonthsAllowed(10) And Not m_bMonthsAllowed(11) And Not m_bMonthsAllowed(12) Then
                            ' The all-unchecked test above is needed, because the loop below would
                            ' otherwise never find a month and never end.
                            bMonthFound = False
                            Return #12:00:00 AM#

                        Else
                            ' Starts one month ahead, so the result is always a later month, even
                            ' when the input's own month is checked.
                            Do
                                dtReturn = dtReturn.AddMonths(1)
                                If m_bMonthsAllowed(dtReturn.Month) Then
                                    bMonthFound = True
                                    Exit Do
                                End If
                            Loop Until bMonthFound
                            If Not bMonthFound Then
                                Return #12:00:00 AM#
                            End If
                        End If
                    Case Else
                        Throw New Exception("clsRecur:CalcNextOccurance encountered an invalid Monthly Recur Type")

                End Select
            ' SpecificDate walks day by day to the next match of month and day. RelativeDate scans
            ' the target month for the wanted occurrence and moves to the next year when the match
            ' is not after the input.
            Case enumRecurType.Yearly
                'The Recur Type will be either a specific date [SpecificDate] or a relative date [RelativeDate]
                ' Specific: 
                'Every month as determined by MonthsOfYear each year as determined by each specific DayOfMonth
                'in that month.
                ' Relative Example:
                'The first Monday of January, April and July of each year.
                'The ability to select the days of week is optional so this could be read as:
                'The first of January, April and July of each year
                If m_AnnualRecurType = enumAnnualRecurType.SpecificDate Then
                    'This means to process dates that happen on a specific day of month of a specific month for each year
                    ' so we change the month of year in the dtStartDate to the next available month of year and if the 
                    ' day of month is greater than the day of month of the start date, it means loop to the next year.
                    'MonthOfYearAnnual = name of month
                    'Get the number of the month that corresponds to the month name
                    Dim iMonthNumber As Integer = StringMonthToInt(m_szMonthOfYear)
                    ' Starting one day ahead means a match on the input day is skipped. With
                    ' DayOfMonth 4 and "July", an input of July 4 gives July 4 of the following
                    ' year, after up to about 366 steps.
                    dtReturn = dtReturn.AddDays(1)
                    Do While Not (dtReturn.Month = iMonthNumber And dtReturn.Day = m_dDayOfMonth)
                        dtReturn = dtReturn.AddDays(1)

                    Loop

                ElseIf m_AnnualRecurType = enumAnnualRecurType.RelativeDate Then
                    'Lets find out the month number of the next month of year
                    Dim iMonthNumber As Int16 = StringMonthToInt(m_szMonthOfYearAnnual)
                    ' The scan begins in the input's own year. If that year's match is not after
                    ' the input, the outer loop below increments iYear.
                    Dim iYear As Int16 = dtStartDate.Year
                    ' Set only when a match after the input date is found, or when the match check
                    ' below ends the search.
                    Dim bProcessCompleted As Boolean = False
                    ' Each pass starts at day 1 of the target month in iYear and walks forward one
                    ' day at a time until a match ends the inner loop.
                    Do
                        'Start by setting the date to the start of the month in the correct year
                        dtReturn = New Date(iYear, iMonthNumber, 1, dt.Hour, dt.Minute, 0)
                        ' Keep a date where we relate to it the last day of week date, as when processing the last day of the 
                        'month, what we want to do when we move into the next month and have not found a date in the previous 
                        ' month for the last day of that month is _
                        'to return the last day of the previous month when we detected the next month in which case there won't
                        'be a true match for the last day of the month.
                        Dim LastDayOfWeekDate As Date = #12:00:00 AM#
                        ' Marks that at least one candidate for "last" has been seen, so leaving
                        ' the month can return it.
                        Dim bLastDayFound As Boolean = False
                        ' Counts the days that match the wanted kind (weekday, Monday and so on).
                        ' "first" to "fourth" exit when the count reaches 1 to 4.
                        Dim dayCounter As Short = 0
                        'Now loop through all possible matches until we create a match based on the day 
                        'specified in TiOccurance  and the TiDayofWeek.  Notes on occurances
                        'where sunday is the first day of the week but monday is in the first 
                        'week of the month uniquely, as well as the full month in regards to 
                        'determining the first day.  For second through fifth, these are
                        'indexes applied to the date for the InnitialDay of the month 
                        Do
                            ' True once the walk has passed the end of the target month.
                            If dtReturn.Month > iMonthNumber Or dtReturn.Year > iYear Then
                                ' "last" cannot be recognised until the month is over. The latest
                                ' candidate kept below is taken as the result.
                                If m_szOccurrenceOfDayInMonthAnnual = "last" And bLastDayFound Then
                                    dtReturn = LastDayOfWeekDate
                                    Exit Do
                                End If
                                ' With no usable match in this month, the walk restarts at day 1
                                ' of the same month in the next year.
                                iYear += 1
                                dtReturn = New Date(iYear, iMonthNumber, 1, dt.Hour, dt.Minute, 0)
                            End If
                            Select Case m_szDayOfWeekAnnual
                                ' For "day", the nth occurrence is simply day n of the month, so
                                ' "third" stops on the 3rd.
                                Case "day"
                                    dayCounter += 1
                                    Select Case m_szOccurrenceOfDayInMonthAnnual
                                        Case "first"
                                            If dtReturn.Day = 1 Then Exit Do
                                        Case "second"
                                            If dtReturn.Day = 2 Then Exit Do
                                        Case "third"
                                            If dtReturn.Day = 3 Then Exit Do
                                        Case "fourth"
                                            If dtReturn.Day = 4 Then Exit Do
                                        Case "last"
                                            ' Each day overwrites the saved date, so on leaving
                                            ' the month it holds the month's last day.
                                            bLastDayFound = True
                                            LastDayOfWeekDate = dtReturn
                                    End Select
                                Case "weekday"
                                    ' IsWeekday counts only Monday to Friday. "second" stops on
                                    ' the second such date from the 1st.
                                    If IsWeekday(dtReturn.DayOfWeek) Then
                                        dayCounter += 1
                                        Select Case m_szOccurrenceOfDayInMonthAnnual
                                            Case "first"
                                                If dayCounter = 1 Then Exit Do
                                            Case "second"
                                                If dayCounter = 2 Then Exit Do
                                            Case "third"
                                                If dayCounter = 3 Then Exit Do
                                            Case "fourth"
                                                If dayCounter = 4 Then Exit Do
                                            Case "last"
                                                bLastDayFound = True
                                                LastDayOfWeekDate = dtReturn
                                        End Select
                                    End If
                                Case "weekend day"
                                    ' Counts only Saturdays and Sundays, so "first" stops on the
                                    ' month's first Saturday or Sunday, whichever comes first.
                                    If Not IsWeekday(dtReturn.DayOfWeek) Then
                                        dayCounter += 1
                                        Select Case m_szOccurrenceOfDayInMonthAnnual
                                            Case "first"
                                                If dayCounter = 1 Then Exit Do
                                            Case "second"
                                                If dayCounter = 2 Then Exit Do
                                            Case "third"
                                                If dayCounter = 3 Then Exit Do
                                            Case "fourth"
                                                If dayCounter = 4 Then Exit Do
                                            Case "last"
                                                bLastDayFound = True
                                                LastDayOfWeekDate = dtReturn
                                        End Select
                                    End If
                                Case "Sunday"
                                    ' The named-day cases count only that weekday. "third" Sunday
                                    ' stops at the third Sunday counted from the 1st, which falls
                                    ' between the 15th and the 21st.
                                    If dtReturn.DayOfWeek = DayOfWeek.Sunday Then
                                        dayCounter += 1
                                        Select Case m_szOccurrenceOfDayInMonthAnnual
                                            Case "first"
                                                If dayCounter = 1 Then Exit Do
                                            Case "second"
                                                If dayCounter = 2 Then Exit Do
                                            Case "third"
                                                If dayCounter = 3 Then Exit Do
                                            Case "fourth"
                                                If dayCounter = 4 Then Exit Do
                                            Case "last"
                                                bLastDayFound = True
                                                LastDayOfWeekDate = dtReturn
                                        End Select
                                    End If
                                Case "Monday"
                                    If dtReturn.DayOfWeek = DayOfWeek.Monday Then
                                        dayCounter += 1
                                        Select Case m_szOccurrenceOfDayInMonthAnnual
                                            Case "first"
                                                If dayCounter = 1 Then Exit Do
                                            Case "second"
                                                If dayCounter = 2 Then Exit Do
                                            Case "third"
                                                If dayCounter = 3 Then Exit Do
                                            Case "fourth"
                                                If dayCounter = 4 Then Exit Do
                                            Case "last"
                                                bLastDayFound = True
                                                LastDayOfWeekDate = dtReturn
                                        End Select
                                    End If
                                Case "Tuesday"
                                    If dtReturn.DayOfWeek = DayOfWeek.Tuesday Then
                                        dayCounter += 1
                                        Select Case m_szOccurrenceOfDayInMonthAnnual
                                            Case "first"
                                                If dayCounter = 1 Then Exit Do
                                            Case "second"
                                                If dayCounter = 2 Then Exit Do
                                            Case "third"
                                                If dayCounter = 3 Then Exit Do
                                            Case "fourth"
                                                If dayCounter = 4 Then Exit Do
                                            Case "last"
                                                bLastDayFound = True
                                                LastDayOfWeekDate = dtReturn
                                        End Select
                                    End If
                                Case "Wednesday"
                                    If dtReturn.DayOfWeek = DayOfWeek.Wednesday Then
                                        dayCounter += 1
                                        Select Case m_szOccurrenceOfDayInMonthAnnual
                                            Case "first"
                                                If dayCounter = 1 Then Exit Do
                                            Case "second"
                                                If dayCounter = 2 Then Exit Do
                                            Case "third"
                                                If dayCounter = 3 Then Exit Do
                                            Case "fourth"
                                                If dayCounter = 4 Then Exit Do
                                            Case "last"
                                                bLastDayFound = True
                                                LastDayOfWeekDate = dtReturn
                                        End Select
                                    End If
                                Case "Thursday"
                                    If dtReturn.DayOfWeek = DayOfWeek.Thursday Then
                                        dayCounter += 1
                                        Select Case m_szOccurrenceOfDayInMonthAnnual
                                            Case "first"
                                                If dayCounter = 1 Then Exit Do
                                            Case "second"
                                                If dayCounter = 2 Then Exit Do
                                            Case "third"
                                                If dayCounter = 3 Then Exit Do
                                            Case "fourth"
                                                If dayCounter = 4 Then Exit Do
                                            Case "last"
                                                bLastDayFound = True
                                                LastDayOfWeekDate = dtReturn
                                        End Select
                                    End If
                                Case "Friday"
                                    If dtReturn.DayOfWeek = DayOfWeek.Friday Then
                                        dayCounter += 1
                                        Select Case m_szOccurrenceOfDayInMonthAnnual
                                            Case "first"
                                                If dayCounter = 1 Then Exit Do
                                            Case "second"
                                                If dayCounter = 2 Then Exit Do
                                            Case "third"
                                                If dayCounter = 3 Then Exit Do
                                            Case "fourth"
                                                If dayCounter = 4 Then Exit Do
                                            Case "last"
                                                bLastDayFound = True
                                                LastDayOfWeekDate = dtReturn
                                        End Select
                                    End If
                                Case "Saturday"
                                    If dtReturn.DayOfWeek = DayOfWeek.Saturday Then
                                        dayCounter += 1
                                        Select Case m_szOccurrenceOfDayInMonthAnnual
                                            Case "first"
                                                If dayCounter = 1 Then Exit Do
                                            Case "second"
                                                If dayCounter = 2 Then Exit Do
                                            Case "third"
                                                If dayCounter = 3 Then Exit Do
                                            Case "fourth"
                                                If dayCounter = 4 Then Exit Do
                                            Case "last"
                                                bLastDayFound = True
                                                LastDayOfWeekDate = dtReturn
                                        End Select
                                    End If
                            End Select

                            ' Advances one day after each unmatched check. The month-end test at
                            ' the top of the loop catches the step past the month.
                            dtReturn = dtReturn.AddDays(1)

                        Loop
                        If dtReturn <> #12:00:00 AM# Then
                            ' For example, for the third Monday of March with an input after that
                            ' day in March, this year's match is too early, so the search repeats
                            ' in the next year.
                            If dtReturn.Date <= dtStartDate.Date Then
                                'This is the first pass through the function with a start date greater than the start date passed, 
                                'it found a match in the same month of days of week later in the month than the first passed.
                                iYear += 1
                            Else
                                bProcessCompleted = True
                            End If
                        Else
                            'No match found
                            bProcessCompleted = True
                        End If


                    Loop Until bProcessCompleted

                Else
                    ' Reached only for an AnnualRecurType value that is neither SpecificDate nor
                    ' RelativeDate.
                    Throw New Exception("clsRecur:CalcNextOccurance encountered an invalid Annual Recur Type")
                End If
            Case Else
                ' Reached for a RecurType value that matches none of the four cases.
                Throw New Exception("clsRecur:CalcNextOccurance encountered an invalid Recur Type")
        End Select

        ' The Weekly, Daily, Months and SpecificDate branches return the walked date with
        ' StartTime's hour and minute. The relative branches return a value rebuilt from
        ' StartTime.
        Return dtReturn

    End Function

    ''' <summary>
    ''' Only the year and month of DateIn matter to the helpers it calls. If either text is not
    ''' recognised, DateIn comes back unchanged and the caller treats it as the occurrence.
    ''' </summary>
    Private Function GetOccurranceDayNOfMonth(ByVal DateIn As Date, OccurrenceType As String, DayOfWeekMonthly As String) As Date
        ' OccurrenceType = [OccurrenceOfDayInMonth]=[first/second/third/fourth/last/weekend day]
        ' DayOfWeekMonthly=[day/weekday//Monday-Sunday]
        Select Case OccurrenceType
            ' Each "last" helper finds the first day of the next month and steps backward from it.
            Case "last"
                Select Case DayOfWeekMonthly
                    Case "Monday"
                        Return GetLastDayNOfMonth(DateIn, DayOfWeek.Monday)
                    Case "Tuesday"
                        Return GetLastDayNOfMonth(DateIn, DayOfWeek.Tuesday)
                    Case "Wednesday"
                        Return GetLastDayNOfMonth(DateIn, DayOfWeek.Wednesday)
                    Case "Thursday"
                        Return GetLastDayNOfMonth(DateIn, DayOfWeek.Thursday)
                    Case "Friday"
                        Return GetLastDayNOfMonth(DateIn, DayOfWeek.Friday)
                    Case "Saturday"
                        Return GetLastDayNOfMonth(DateIn, DayOfWeek.Saturday)
                    Case "Sunday"
                        Return GetLastDayNOfMonth(DateIn, DayOfWeek.Sunday)
                    Case "day"
                        Return GetLastDayOfMonth(DateIn)
                    Case "weekday"
                        Return GetLastWeekdayOfMonth(DateIn)
                    Case "weekend day"
                        Return GetLastNonWeekdayOfMonth(DateIn)
                    Case Else
                        Return DateIn
                End Select
            ' Second, third and fourth named days are 7, 14 and 21 days after the first. A first
            ' Tuesday on the 3rd gives a fourth Tuesday on the 24th.
            Case "first", "second", "third", "fourth"
                Dim iOccuranceDay As Integer = 0
                Select Case OccurrenceType
                    Case "second"
                        iOccuranceDay = 7
                    Case "third"
                        iOccuranceDay = 14
                    Case "fourth"
                        iOccuranceDay = 21
                End Select
                Select Case DayOfWeekMonthly
                    Case "Monday"
                        Return GetFirstDayNOfMonth(DateIn, DayOfWeek.Monday).AddDays(iOccuranceDay)
                    Case "Tuesday"
                        Return GetFirstDayNOfMonth(DateIn, DayOfWeek.Tuesday).AddDays(iOccuranceDay)
                    Case "Wednesday"
                        Return GetFirstDayNOfMonth(DateIn, DayOfWeek.Wednesday).AddDays(iOccuranceDay)
                    Case "Thursday"
                        Return GetFirstDayNOfMonth(DateIn, DayOfWeek.Thursday).AddDays(iOccuranceDay)
                    Case "Friday"
                        Return GetFirstDayNOfMonth(DateIn, DayOfWeek.Friday).AddDays(iOccuranceDay)
                    Case "Saturday"
                        Return GetFirstDayNOfMonth(DateIn, DayOfWeek.Saturday).AddDays(iOccuranceDay)
                    Case "Sunday"
                        Return GetFirstDayNOfMonth(DateIn, DayOfWeek.Sunday).AddDays(iOccuranceDay)
                    Case "day"
                        ' Division by 7 turns 0, 7, 14 and 21 into 0 to 3 days, so "first" to
                        ' "fourth" day are the 1st to the 4th.
                        Return GetFirstDayOfMonth(DateIn).AddDays(iOccuranceDay / 7)
                    Case "weekday"
                        Select Case OccurrenceType
                            Case "first"
                                Return GetFirstWeekdayOfMonth(DateIn)
                            Case "second"
                                ' Weekdays are not evenly spaced, so each later occurrence is
                                ' found by stepping to the next Monday to Friday date in turn.
                                Return GetNextWeekday(GetFirstWeekdayOfMonth(DateIn))
                            Case "third"
                                Return GetNextWeekday(GetNextWeekday(GetFirstWeekdayOfMonth(DateIn)))
                            Case "fourth"
                                Return GetNextWeekday(GetNextWeekday(GetNextWeekday(GetFirstWeekdayOfMonth(DateIn))))
                        End Select

                    Case "weekend day"
                        Select Case OccurrenceType
                            Case "first"
                                Return GetFirstNonWeekdayOfMonth(DateIn)
                            Case "second"
                                ' Weekend days alternate between one-day and six-day gaps, so they
                                ' are chained with GetNextNonWeekday instead of fixed offsets.
                                Return GetNextNonWeekday(GetFirstNonWeekdayOfMonth(DateIn))
                            Case "third"
                                Return GetNextNonWeekday(GetNextNonWeekday(GetFirstNonWeekdayOfMonth(DateIn)))
                            Case "fourth"
                                Return GetNextNonWeekday(GetNextNonWeekday(GetNextNonWeekday(GetFirstNonWeekdayOfMonth(DateIn))))
                        End Select
                    Case Else
                        Return DateIn
                End Select
            Case Else
                Return DateIn

        End Select
        ' Reached only when an inner Select matches none of its cases.
        Return DateIn
    End Function

    ''' <summary>
    ''' Returns the first Monday to Friday date strictly after DateIn. A Friday or Saturday input
    ''' gives the following Monday.
    ''' </summary>
    Private Function GetNextWeekday(ByVal DateIn As Date) As Date
        Do
            DateIn = DateIn.AddDays(1)
            If IsWeekday(DateIn.DayOfWeek) Then Exit Do
        Loop
        Return DateIn
    End Function
    ''' <summary>
    ''' Returns the first Saturday or Sunday strictly after DateIn. A Monday gives Saturday, and a
    ''' Saturday gives the next day.
    ''' </summary>
    Private Function GetNextNonWeekday(ByVal DateIn As Date) As Date
        Do
            DateIn = DateIn.AddDays(1)
            If Not IsWeekday(DateIn.DayOfWeek) Then Exit Do
        Loop
        Return DateIn

    End Function
    ''' <summary>
    ''' The yyyy-MM-01 text for next month converts to that month's first day at midnight. Stepping
    ''' back from there reaches the last Saturday or Sunday of DateIn's month.
    ''' </summary>
    Private Function GetLastNonWeekdayOfMonth(ByVal DateIn As Date) As Date
        Dim dtReturn As Date = Format(DateIn.AddMonths(1), "yyyy-MM-01")
        Do
            dtReturn = dtReturn.AddDays(-1)
            If Not IsWeekday(dtReturn.DayOfWeek) Then Exit Do
        Loop
        Return dtReturn
    End Function

    ''' <summary>
    ''' Same backward walk as above, stopping at the last Monday to Friday date. At most three steps
    ''' are needed.
    ''' </summary>
    Private Function GetLastWeekdayOfMonth(ByVal DateIn As Date) As Date
        Dim dtReturn As Date = Format(DateIn.AddMonths(1), "yyyy-MM-01")
        Do
            dtReturn = dtReturn.AddDays(-1)
            If IsWeekday(dtReturn.DayOfWeek) Then Exit Do
        Loop
        Return dtReturn

    End Function

    ''' <summary>
    ''' One day before the first of next month gives 28, 29, 30 or 31, including leap years, with no
    ''' table of month lengths.
    ''' </summary>
    Private Function GetLastDayOfMonth(ByVal DateIn As Date) As Date
        Dim dtReturn As Date = Format(DateIn.AddMonths(1), "yyyy-MM-01")
        dtReturn = dtReturn.AddDays(-1)
        Return CDate(dtReturn)
    End Function

    ''' <summary>
    ''' Walks back from the first of next month. The wanted weekday is reached within seven steps,
    ''' inside DateIn's month.
    ''' </summary>
    Private Function GetLastDayNOfMonth(ByVal DateIn As Date, Day As DayOfWeek) As Date
        Dim dtReturn As Date = Format(DateIn.AddMonths(1), "yyyy-MM-01")
        Do
            dtReturn = dtReturn.AddDays(-1)
            If dtReturn.DayOfWeek = Day Then Exit Do
        Loop
        Return dtReturn
    End Function

    ''' <summary>
    ''' Walks forward from day 1 of DateIn's month, so the result is between the 1st and the 7th.
    ''' </summary>
    Private Function GetFirstDayNOfMonth(ByVal DateIn As Date, Day As DayOfWeek) As Date
        Dim dtReturn As Date = Format(DateIn, "yyyy-MM-01")
        Do
            If dtReturn.DayOfWeek = Day Then Exit Do
            dtReturn = dtReturn.AddDays(1)
        Loop
        Return dtReturn
    End Function

    ''' <summary>
    ''' Converts the yyyy-MM-01 text to the first day of DateIn's month at midnight.
    ''' </summary>
    Private Function GetFirstDayOfMonth(ByVal DateIn As Date) As Date
        Dim dtReturn As Date = Format(DateIn, "yyyy-MM-01")
        Return dtReturn
    End Function

    ''' <summary>
    ''' The 1st itself is returned when it already falls on Saturday or Sunday.
    ''' </summary>
    Private Function GetFirstNonWeekdayOfMonth(ByVal DateIn As Date) As Date
        Dim dtReturn As Date = Format(DateIn, "yyyy-MM-01")
        Do While IsWeekday(dtReturn.DayOfWeek)
            dtReturn = dtReturn.AddDays(1)
        Loop
        Return dtReturn
    End Function
    ''' <summary>
    ''' Builds day 1 with the Date constructor and skips at most two weekend days.
    ''' </summary>
    Private Function GetFirstWeekdayOfMonth(ByVal DateIn As Date) As Date
        Dim dtReturn As Date = New Date(DateIn.Year, DateIn.Month, 1)
        Do Until IsWeekday(dtReturn.DayOfWeek)
            dtReturn = dtReturn.AddDays(1)
        Loop

        Return dtReturn

    End Function
    ''' <summary>
    ''' Takes the numeric DayOfWeek value: 1 to 5 (Monday to Friday) give True, and 0 (Sunday) and 6
    ''' (Saturday) give False.
    ''' </summary>
    Private Function IsWeekday(ByVal d As Integer) As Boolean
        If d > 0 And d < 6 Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Accepts only exact full English month names. Any other text leaves iReturn at its default of
    ''' 0, and the Date constructor in the yearly relative branch rejects month 0 with an exception.
    ''' </summary>
    Private Function StringMonthToInt(ByVal szMonth As String) As Short
        Dim iReturn As Integer
        Select Case szMonth
            Case "January"
                iReturn = 1
            Case "February"
                iReturn = 2
            Case "March"
                iReturn = 3
            Case "April"
                iReturn = 4
            Case "May"
                iReturn = 5
            Case "June"
                iReturn = 6
            Case "July"
                iReturn = 7
            Case "August"
                iReturn = 8
            Case "September"
                iReturn = 9
            Case "October"
                iReturn = 10
            Case "November"
                iReturn = 11
            Case "December"
                iReturn = 12
        End Select
        Return iReturn
    End Function
#Region "Balance functions and Members"
    ''' <summary>
    ''' Shared by the list methods, which read it and lower it under the DecliningBalance range.
    ''' After a call it holds what is left, so it has to be set again before the next run.
    ''' </summary>
    Private m_dblBalance As Double
    ''' <summary>
    ''' Amount taken off Balance for each date stored. With a value of 0 the balance never drops,
    ''' and only another stop ends the list.
    ''' </summary>
    Private m_dblDecliningAmount As Double

    Public Property Balance As Double Implements IRecur.Balance
        Get
            Return m_dblBalance
        End Get
        Set(value As Double)
            m_dblBalance = value
        End Set
    End Property

    Public Property DecliningAmount As Double Implements IRecur.DecliningAmount
        Get
            Return m_dblDecliningAmount
        End Get
        Set(value As Double)
            m_dblDecliningAmount = value
        End Set
    End Property
    ' Subroutine which takes a startdate from a transaction and moves it back 
    '   one recur to ensure that when we run the balance comparison, we are including
    '   all the right transactions.
    ' This function is only required when adding a new transaction or changing the
    '   startdate or editing the transaction to recur.  All other processes, 
    '   functions and subroutines that process the recurring transaction rely on the
    '   calling function (in transaction.new - dll) already backing up the startdate

    Public Function CalculateStartingDate(ByVal dtStart As Date) As Date Implements IRecur.CalculateStartingDate

        ' The result is meant to be used as StartDate, so that the first date from the list
        ' methods falls on the pattern, possibly on dtStart itself.
        Select Case m_RecurType
            Case enumRecurType.Daily
                Select Case m_DailyRecurType
                    ' EveryXDays steps a fixed number of days, so dtStart is returned unchanged.
                    Case enumDailyRecurType.EveryXDays
                        '   No need to backup since we will hit the right date the first run through
                    Case enumDailyRecurType.Weekdays
                        '   there is a possibility we are not on a weekday, so lets move to the next one.
                        '   if the start date isn't a weekday, adjust it to the appropriate weekday
                        If dtStart.DayOfWeek = DayOfWeek.Saturday Or _
                            dtStart.DayOfWeek = DayOfWeek.Sunday Then
                            ' A Saturday or Sunday start moves to the following Monday, with
                            ' StartTime's hour and minute attached.
                            dtStart = CalcNextOccurance(dtStart)
                        End If
                        'Now we can use the new date (not the start date) to determine the first occurance
                        '   of the days of the week the user wants to keep this transaction

                End Select
            ' Backing up one day and searching forward lets dtStart itself be found if its weekday
            ' is checked.
            Case enumRecurType.Weekly
                '   the start date will be within the proper day of week on the right week, maybe.
                '   This date may cause the first iteration of the CalcNextOccurances function to return a 
                '   date value that is not correct.  If we decrease a day and run the function with weeklyinterval = 1, then _
                Dim dtBackUp As Date = dtStart.AddDays(-1)
                'now, with weekly interval = 1, we will always have the right date, forward that
                '   date along if necessary to get to the right week
                Dim iWeekInterval As Integer = m_dWeeklyInterval
                ' Interval 1 keeps the search from jumping extra weeks, so it finds the first
                ' checked day on or after dtStart. The saved interval is restored right after.
                m_dWeeklyInterval = 1
                ' For example, with only Monday checked and a Monday dtStart, the search starts
                ' from Sunday and lands on that same Monday. .Date drops the time.
                dtBackUp = CalcNextOccurance(dtBackUp).Date
                dtStart = dtBackUp
                m_dWeeklyInterval = iWeekInterval

            Case enumRecurType.Monthly
                ' we will go to the beginning of the month and either
                Select Case m_MonthlyRecurType
                    ' Starts from the last day of the previous month and searches forward with
                    ' both monthly intervals set to 1. With MonthlyDate 15, a dtStart of the 10th
                    ' gives the 15th of the same month.
                    Case enumMonthlyRecurType.SpecificDate, enumMonthlyRecurType.RelativeDate
                        ' backup 1 month
                        Dim dtBakedDate As New Date(Year(dtStart), Month(dtStart), 1)
                        dtBakedDate = dtBakedDate.AddDays(-1)
                        Dim iMonthInterval As Integer = m_dMonthlyInterval
                        Dim iMonthlyRelativeInterval As Integer = m_dMonthlyIntervalRelative
                        m_dMonthlyInterval = 1
                        m_dMonthlyIntervalRelative = 1
                        dtBakedDate = CalcNextOccurance(CDate(dtBakedDate)).Date
                        If dtBakedDate <> #12:00:00 AM# Then
                            ' If the occurrence found is before dtStart, the next one after
                            ' dtStart is used instead. With MonthlyDate 15, a dtStart of the 20th
                            ' gives the 15th of the next month. Both intervals are still 1 during
                            ' this call.
                            If dtBakedDate.Date < dtStart.Date Then
                                dtBakedDate = CalcNextOccurance(dtStart)
                            End If

                        End If
                        dtStart = dtBakedDate
                        m_dMonthlyInterval = iMonthInterval
                        ' Both intervals go back to their saved values only after every
                        ' CalcNextOccurance call above has finished.
                        m_dMonthlyIntervalRelative = iMonthlyRelativeInterval
                    Case enumMonthlyRecurType.Months
                        'Lots of options here.  One option is to find the first working month from the startdate
                        If dtStart.Day > 28 Then
                            dtStart = New Date(Year(dtStart), Month(dtStart), 28)
                        End If
                        ' A second option is to truncate the last day and backup one month
                        Dim dtBackup As Date = dtStart.AddMonths(-1)
                        ' The search starts from one month before dtStart. With January and July
                        ' checked, a dtStart of March 10 gives July 10, and a dtStart of January
                        ' 10 gives January 10.
                        dtBackup = CalcNextOccurance(dtBackup).Date
                        If dtBackup <> #12:00:00 AM# Then
                            ' A result before dtStart is replaced by the next checked month after
                            ' dtStart.
                            If dtBackup.Date < dtStart.Date Then
                                dtBackup = CalcNextOccurance(dtStart)
                            End If
                        End If
                        dtStart = dtBackup
                End Select
            ' Starts from the last day of the previous month so that an occurrence later in
            ' dtStart's own month can still be found.
            Case enumRecurType.Yearly
                'Need to go back to the right year for this, so backup a month and calcnextoccurance
                Dim dtBackup As New Date(Year(dtStart), Month(dtStart), 1)
                dtBackup = dtBackup.AddDays(-1)
                ' For July 4 with a dtStart of July 1, the search from June 30 gives July 4 of the
                ' same year.
                dtBackup = CalcNextOccurance(dtBackup).Date
                'That should suffice but just in case the start date ws equal to the day of start.date
                ' lets test for that now
                If dtBackup <> #12:00:00 AM# Then
                    ' With a dtStart of July 10, the July 4 found is earlier, so the next search
                    ' starts from dtStart and gives July 4 of the following year.
                    If dtBackup.Date < dtStart.Date Then
                        dtBackup = CalcNextOccurance(dtStart)
                    End If
                End If
                dtStart = dtBackup

        End Select
        ' Returned to the caller to use as the start date. This method does not change StartDate
        ' itself.
        Return dtStart
    End Function
#End Region
End Class
