Partial Public Class AgrTemplate
    ''' <summary>
    ''' Months of the year, 1 to 12 (the index of AgreementRecur.MonthsAllowed). Nested here, its
    ''' only user, so Month() stays VB's date function elsewhere.
    ''' </summary>
    Public Enum Month
        January = 1
        February
        March
        April
        May
        June
        July
        August
        September
        October
        November
        December
    End Enum
End Class
