Public Interface IRecur




    ''' <summary>
    ''' RecurType selects which group of settings below applies: daily, weekly, monthly or annual.
    ''' </summary>
    Property RecurType() As Recur.enumRecurType

    'Times - Many have daily, so keep in main interface
    Property StartTime() As String
    ''' <summary>
    ''' StartTime and EndTime are strings, so their format is fixed by the implementation.
    ''' </summary>
    Property EndTime() As String

    'Range of recurrence
    Property RecurRange() As Recur.RecurRangeType
    ''' <summary>
    ''' StartDate opens the range. EndDate limits results only under a RecurRange that uses an end
    ''' date.
    ''' </summary>
    Property StartDate() As Date
    Property EndDate() As Date
    Property MaxOccurances() As Integer     'Ignored if RecurRange != MaxNumberOfOccurancesType

    'Daily
    Property DailyRecurType() As Recur.enumDailyRecurType
    Property DailyInterval() As Integer

    'Weekly
    Property WeeklyInterval() As Integer            'Every X weeks
    ''' <summary>
    ''' With 1 = Sunday, index 0 is unused and Saturday is index 7, so the array needs 8 elements.
    ''' </summary>
    Property DaysAllowed() As Boolean()     '1 = Sunday, 2 = Monday, etc

    'Monthly
    Property MonthsAllowed() As Boolean()           '1 = January, 2 = February, etc
    Property MonthlyRecurType() As Recur.enumMonthlyRecurType
    Property MonthlyDate() As Integer
    Property MonthlyInterval() As Integer           'Every X months
    Property DayOfWeekMonthly() As String           'Mon, Tue, etc, only if not WorkDay!
    ''' <summary>
    ''' The ordinal is held as text and includes Last, so it cannot be used as a plain number.
    ''' </summary>
    Property OccurrenceOfDayInMonth() As String     '1st, 2nd, 3rd, 4th, 5th or Last
    Property MonthlyIntervalRelative() As Integer   'Every X months, for relative recurrence

    'Annual Recurrence
    Property AnnualRecurType() As Recur.enumAnnualRecurType
    Property MonthOfYear() As String
    Property DayOfMonth() As Integer

    Property OccuranceOfDayInMonthAnnual() As String            '1st, 2nd, 3rd, 4th, 5th or Last
    ''' <summary>
    ''' Annual weekday and month are held as text abbreviations, while DayOfMonth is numeric.
    ''' </summary>
    Property DayOfWeekAnnual() As String            'Sun, Mon, Tue, etc
    Property MonthOfYearAnnual() As String             'Jan, Feb, etc

    'Return a description of the entire occurance
    Function GetOccuranceDescription() As String

    'Return the next occurance
    Function GetNextOccurance() As Date

    'Get the next set of recurances (Range is given by the type, in years for annual, months for monthly, and days for daily and weekly)
    Function GetNextOccurances() As Date()

    'Return all occurances from beginning indicated by StartDate to that indicated by (dtEnding), not to exceed those indicated by EndDate (if applicable)
    Function GetNextOccurancesUntil(ByVal dtEndingDate As Date) As Date()
	  

    'MEANT TO BE USED BY MASTERTASK CLASS EXCLUSIVELY
    'Both read and write to these variables are used, but only when properties read/set
    Property Balance() As Double
    Property DecliningAmount() As Double
    Function CalculateStartingDate(ByVal dtStart As Date) As Date
End Interface
