''' <summary>
''' Edits a recurrence (Recur): daily, weekly on chosen days, monthly on a day of the month, or
''' yearly on a date, every so many days, weeks or months. The properties read and write the
''' Recur held in RecurObject; SaveScreen copies the screen into it. Each change raises
''' NextOccuranceChanged with the next date it gives.
''' </summary>
Public Class ctlRecur
    ''' <summary>
    ''' Members keep the order Daily, Weekly, Monthly, Yearly (0 to 3); FillScreen indexes Choose
    ''' with RecurType + 1 and so depends on it.
    ''' </summary>
    Public Enum enumRecurType
        Daily
        Weekly
        Monthly
        Yearly
    End Enum
    Public Enum enumDailyRecurType
        EveryXDays
        Weekdays
    End Enum
    Public Enum enumMonthlyRecurType
        SpecificDate
        RelativeDate
        Months
    End Enum
    Public Enum enumAnnualRecurType
        SpecificDate
        RelativeDate
    End Enum
    ''' <summary>
    ''' Passed straight to Recur.RecurRange; the screen has no range controls, so only the
    ''' RecurRange property sets it.
    ''' </summary>
    Public Enum RecurRangeType
        NoEndDate
        EndAfterXOccurances
        EndDate
        DecliningBalance
    End Enum

    ''' <summary>
    ''' Carries the next date as a short date string; raised from ScreenChanged and the StartDate
    ''' setter, never from FillScreen.
    ''' </summary>
    Public Event NextOccuranceChanged(ByVal szNextOccurance As String)

    ''' <summary>
    ''' Never Nothing: the RecurObject setter swaps Nothing for a new Recur.
    ''' </summary>
    Private m_Recur As New Recur
    ''' <summary>
    ''' True while FillScreen sets controls, so their change events do not copy a half-filled screen
    ''' back into m_Recur.
    ''' </summary>
    Private m_Filling As Boolean
    ''' <summary>
    ''' Index 0 is Sunday up to 6 for Saturday, matching the DaysAllowed indexes written by
    ''' SaveScreen and read by FillScreen.
    ''' </summary>
    Private m_Days(6) As CheckBox

    Public Sub New()
        InitializeComponent()
        For i As Integer = 0 To 6
            ' WeekdayName with FirstDayOfWeek.Sunday and i + 1 gives the short day names from
            ' Sunday to Saturday.
            m_Days(i) = New CheckBox With {.Text = WeekdayName(i + 1, True, FirstDayOfWeek.Sunday), .Width = 52}
            AddHandler m_Days(i).CheckedChanged, AddressOf ScreenChanged
            pnlDays.Controls.Add(m_Days(i))
        Next
        For m As Integer = 1 To 12
            ' Month names in calendar order; FillScreen finds MonthOfYear by exact text and
            ' SaveScreen stores cbMonth.Text, so MonthOfYear holds these names.
            cbMonth.Items.Add(MonthName(m))
        Next
        For Each c As Control In New Control() {rbDaily, rbWeekly, rbMonthly, rbYearly}
            ' Switching the type fires CheckedChanged on the button turned off and on the one
            ' turned on, so SaveScreen and RaiseNext run twice.
            AddHandler CType(c, RadioButton).CheckedChanged, AddressOf ScreenChanged
        Next
        AddHandler nudInterval.ValueChanged, AddressOf ScreenChanged
        AddHandler nudDay.ValueChanged, AddressOf ScreenChanged
        AddHandler cbMonth.SelectedIndexChanged, AddressOf ScreenChanged
        ' Shows the default new Recur until RecurObject is assigned.
        FillScreen()
    End Sub

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property RecurObject As Recur
        Get
            Return m_Recur
        End Get
        Set(ByVal value As Recur)
            ' Replacing the Recur refills the screen; no event is raised until the user changes
            ' something or StartDate is set.
            m_Recur = IIf(value Is Nothing, New Recur, value)
            FillScreen()
        End Set
    End Property

    Public Property RecurType As enumRecurType
        Get
            Return m_Recur.RecurType
        End Get
        Set(ByVal value As enumRecurType)
            ' The setters that refill the screen are the ones backing a shown control; the others
            ' only change m_Recur.
            m_Recur.RecurType = value
            FillScreen()
        End Set
    End Property
    Public Property RecurRange As RecurRangeType
        Get
            Return m_Recur.RecurRange
        End Get
        Set(ByVal value As RecurRangeType)
            m_Recur.RecurRange = value
        End Set
    End Property
    Public Property DailyRecurType As enumDailyRecurType
        Get
            Return m_Recur.DailyRecurType
        End Get
        Set(ByVal value As enumDailyRecurType)
            m_Recur.DailyRecurType = value
        End Set
    End Property
    Public Property MonthlyRecurType As enumMonthlyRecurType
        Get
            Return m_Recur.MonthlyRecurType
        End Get
        Set(ByVal value As enumMonthlyRecurType)
            m_Recur.MonthlyRecurType = value
        End Set
    End Property
    Public Property AnnualRecurType As enumAnnualRecurType
        Get
            Return m_Recur.AnnualRecurType
        End Get
        Set(ByVal value As enumAnnualRecurType)
            m_Recur.AnnualRecurType = value
        End Set
    End Property
    Public Property StartTime As String
        Get
            Return m_Recur.StartTime
        End Get
        Set(ByVal value As String)
            m_Recur.StartTime = value
        End Set
    End Property
    Public Property EndTime As String
        Get
            Return m_Recur.EndTime
        End Get
        Set(ByVal value As String)
            m_Recur.EndTime = value
        End Set
    End Property
    Public Property StartDate As Date
        Get
            Return m_Recur.StartDate
        End Get
        Set(ByVal value As Date)
            m_Recur.StartDate = value
            ' The only setter that raises NextOccuranceChanged.
            RaiseNext()
        End Set
    End Property
    Public Property EndDate As Date
        Get
            Return m_Recur.EndDate
        End Get
        Set(ByVal value As Date)
            m_Recur.EndDate = value
        End Set
    End Property
    Public Property MaxOccurances As Integer
        Get
            Return m_Recur.MaxOccurances
        End Get
        Set(ByVal value As Integer)
            m_Recur.MaxOccurances = value
        End Set
    End Property
    Public Property DailyInterval As Integer
        Get
            Return m_Recur.DailyInterval
        End Get
        Set(ByVal value As Integer)
            m_Recur.DailyInterval = value
            FillScreen()
        End Set
    End Property
    Public Property WeeklyInterval As Integer
        Get
            Return m_Recur.WeeklyInterval
        End Get
        Set(ByVal value As Integer)
            m_Recur.WeeklyInterval = value
            FillScreen()
        End Set
    End Property
    Public Property DaysAllowed As Boolean()
        Get
            Return m_Recur.DaysAllowed
        End Get
        Set(ByVal value As Boolean())
            m_Recur.DaysAllowed = value
            FillScreen()
        End Set
    End Property
    Public Property MonthsAllowed As Boolean()
        Get
            Return m_Recur.MonthsAllowed
        End Get
        Set(ByVal value As Boolean())
            m_Recur.MonthsAllowed = value
        End Set
    End Property
    Public Property MonthlyDate As Integer
        Get
            Return m_Recur.MonthlyDate
        End Get
        Set(ByVal value As Integer)
            m_Recur.MonthlyDate = value
            FillScreen()
        End Set
    End Property
    Public Property MonthlyInterval As Integer
        Get
            Return m_Recur.MonthlyInterval
        End Get
        Set(ByVal value As Integer)
            m_Recur.MonthlyInterval = value
            FillScreen()
        End Set
    End Property
    Public Property MonthlyIntervalRelative As Integer
        Get
            Return m_Recur.MonthlyIntervalRelative
        End Get
        Set(ByVal value As Integer)
            m_Recur.MonthlyIntervalRelative = value
        End Set
    End Property
    Public Property DayOfWeekMonthly As String
        Get
            Return m_Recur.DayOfWeekMonthly
        End Get
        Set(ByVal value As String)
            m_Recur.DayOfWeekMonthly = value
        End Set
    End Property
    Public Property OccurrenceOfDayInMonth As String
        Get
            Return m_Recur.OccurrenceOfDayInMonth
        End Get
        Set(ByVal value As String)
            m_Recur.OccurrenceOfDayInMonth = value
        End Set
    End Property
    Public Property MonthOfYear As String
        Get
            Return m_Recur.MonthOfYear
        End Get
        Set(ByVal value As String)
            m_Recur.MonthOfYear = value
            FillScreen()
        End Set
    End Property
    Public Property DayOfMonth As Integer
        Get
            Return m_Recur.DayOfMonth
        End Get
        Set(ByVal value As Integer)
            m_Recur.DayOfMonth = value
            FillScreen()
        End Set
    End Property
    Public Property OccuranceOfDayInMonthAnnual As String
        Get
            Return m_Recur.OccuranceOfDayInMonthAnnual
        End Get
        Set(ByVal value As String)
            m_Recur.OccuranceOfDayInMonthAnnual = value
        End Set
    End Property
    Public Property DayOfWeekAnnual As String
        Get
            Return m_Recur.DayOfWeekAnnual
        End Get
        Set(ByVal value As String)
            m_Recur.DayOfWeekAnnual = value
        End Set
    End Property
    Public Property MonthOfYearAnnual As String
        Get
            Return m_Recur.MonthOfYearAnnual
        End Get
        Set(ByVal value As String)
            m_Recur.MonthOfYearAnnual = value
        End Set
    End Property

    ''' <summary>
    ''' Copies what the screen shows into the recurrence.
    ''' </summary>
    Public Sub SaveScreen()
        ' Only the fields of the checked type are written; those of the other types keep their old
        ' values. Daily is the fallback when no other button is checked.
        With m_Recur
            If rbWeekly.Checked Then
                .RecurType = Recur.enumRecurType.Weekly
                .WeeklyInterval = nudInterval.Value
                ' Eight elements (0 to 7); only 0 to 6 are filled, so the last stays False.
                Dim days(7) As Boolean
                For i As Integer = 0 To 6
                    days(i) = m_Days(i).Checked
                Next
                .DaysAllowed = days
            ElseIf rbMonthly.Checked Then
                .RecurType = Recur.enumRecurType.Monthly
                ' The screen only offers a day number, so the monthly and yearly forms are always
                ' stored as SpecificDate; the relative fields are left untouched.
                .MonthlyRecurType = Recur.enumMonthlyRecurType.SpecificDate
                .MonthlyInterval = nudInterval.Value
                .MonthlyDate = nudDay.Value
            ElseIf rbYearly.Checked Then
                ' Yearly stores no interval; nudInterval is hidden for this type.
                .RecurType = Recur.enumRecurType.Yearly
                .AnnualRecurType = Recur.enumAnnualRecurType.SpecificDate
                .DayOfMonth = nudDay.Value
                .MonthOfYear = cbMonth.Text
            Else
                .RecurType = Recur.enumRecurType.Daily
                .DailyRecurType = Recur.enumDailyRecurType.EveryXDays
                .DailyInterval = nudInterval.Value
            End If
        End With
    End Sub

    Private Sub FillScreen()
        m_Filling = True
        With m_Recur
            rbDaily.Checked = .RecurType = Recur.enumRecurType.Daily
            rbWeekly.Checked = .RecurType = Recur.enumRecurType.Weekly
            rbMonthly.Checked = .RecurType = Recur.enumRecurType.Monthly
            rbYearly.Checked = .RecurType = Recur.enumRecurType.Yearly
            ' Picks the interval of the current type: e.g. Weekly (1) gives Choose(2, ...) =
            ' WeeklyInterval; Yearly has no interval and gets 1.
            Dim iInterval As Integer = Choose(.RecurType + 1, .DailyInterval, .WeeklyInterval, .MonthlyInterval, 1)
            ' Clamped so that an unset 0 shows as 1 and a large value cannot exceed the control's
            ' Maximum.
            nudInterval.Value = Math.Min(Math.Max(iInterval, 1), nudInterval.Maximum)
            ' Yearly shows DayOfMonth and the other types MonthlyDate, clamped to 1..31; e.g. 0
            ' shows as 1 and 40 as 31.
            nudDay.Value = Math.Min(Math.Max(IIf(.RecurType = Recur.enumRecurType.Yearly, .DayOfMonth, .MonthlyDate), 1), 31)
            ' A MonthOfYear not among the list's names, or Nothing, gives IndexOf -1 and so
            ' selects the first month.
            cbMonth.SelectedIndex = Math.Max(cbMonth.Items.IndexOf(.MonthOfYear & ""), 0)
            For i As Integer = 0 To 6
                ' A Nothing or shorter DaysAllowed leaves the missing days unchecked instead of
                ' failing.
                m_Days(i).Checked = .DaysAllowed IsNot Nothing AndAlso i <= .DaysAllowed.GetUpperBound(0) AndAlso .DaysAllowed(i)
            Next
        End With
        m_Filling = False
        ' Runs after m_Filling is cleared; ShowFields only changes visibility, so it triggers no
        ' save.
        ShowFields()
    End Sub

    Private Sub ShowFields()
        ' Weekly shows the day boxes, monthly and yearly the day number, yearly the month, and
        ' every type but yearly the interval.
        pnlDays.Visible = rbWeekly.Checked
        lblEvery.Visible = Not rbYearly.Checked
        nudInterval.Visible = Not rbYearly.Checked
        lblDay.Visible = rbMonthly.Checked Or rbYearly.Checked
        nudDay.Visible = lblDay.Visible
        cbMonth.Visible = rbYearly.Checked
    End Sub

    Private Sub ScreenChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Visibility follows the radio buttons even during FillScreen; only the save and the event
        ' wait for m_Filling to be False.
        ShowFields()
        If m_Filling Then Return
        SaveScreen()
        RaiseNext()
    End Sub

    ''' <summary>
    ''' Any exception from Recur while describing or computing the next date clears the description
    ''' and skips the event.
    ''' </summary>
    Private Sub RaiseNext()
        Try
            lblDescription.Text = m_Recur.GetOccuranceDescription()
            RaiseEvent NextOccuranceChanged(m_Recur.GetNextOccurance().ToShortDateString)
        Catch ex As Exception
            lblDescription.Text = ""
        End Try
    End Sub
End Class
