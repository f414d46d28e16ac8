''' <summary>
''' Turns named relative-date macros into the start or end of a date range counted from LogonDate.
''' MacroList supplies the names a caller can offer; ValueFrom and ValueTo pass a name to the shared
''' Value method, which works out both ends and returns the one asked for as short-date text, the
''' end carrying a time of 11:59 PM. Any name Value does not recognise comes back unchanged.
''' </summary>
Public Class DateMacros

    ''' <summary>
    ''' Defaults to the date part of the moment the instance is created; every macro counts from
    ''' this value.
    ''' </summary>
    Private m_LogonDate As Date = Now.Date
    Public Property LogonDate As Date
        Get
            Return m_LogonDate
        End Get
        Set(value As Date)
            m_LogonDate = value
        End Set
    End Property

    ''' <summary>
    ''' Builds a new list on each call; "Custom" has no case in Value, so it is returned as the text
    ''' "Custom".
    ''' </summary>
    Public Function MacroList() As IList
        Dim List As New List(Of String)
        List.Add("Today")
        List.Add("Yesterday")
        List.Add("Tomorrow")
        List.Add("This Week")
        List.Add("This Week-to-date")
        List.Add("This Month")
        List.Add("This Month-to-date")
        List.Add("This Year")
        List.Add("This Year-to-date")
        List.Add("Next Week")
        List.Add("Next Month")
        List.Add("Last Week")
        List.Add("Last Month")
        List.Add("Last 7 days-to-date")
        List.Add("Last 15 days-to-date")
        List.Add("Custom")
        List.Add("Empty Date")
        Return List
    End Function

    Public Function ValueFrom(Macro As String) As String
        Return Value(Macro, False)
    End Function

    Public Function ValueTo(Macro As String) As String
        Return Value(Macro, True)
    End Function

    ''' <summary>
    ''' Both ends are computed on each call although only one is returned.
    ''' </summary>
    Private Function Value(Macro As String, ToDate As Boolean) As String
        Dim MacroFrom As Date = Nothing
        Dim MacroTo As Date = Nothing
        Select Case Macro
            Case "Today"
                MacroFrom = m_LogonDate
                MacroTo = m_LogonDate
            Case "Yesterday"
                MacroFrom = m_LogonDate.AddDays(-1)
                MacroTo = MacroFrom
            Case "Tomorrow"
                MacroFrom = m_LogonDate.AddDays(1)
                MacroTo = MacroFrom
            Case "This Week"
                MacroFrom = m_LogonDate
                ' Weeks run Sunday to Saturday: a Wednesday logon steps back three days to Sunday
                ' and MacroTo lands on Saturday; a Sunday logon skips the loop.
                Do Until MacroFrom.DayOfWeek = DayOfWeek.Sunday
                    MacroFrom = MacroFrom.AddDays(-1)
                Loop
                MacroTo = MacroFrom.AddDays(6)
            Case "This Week-to-date"
                MacroFrom = m_LogonDate
                Do Until MacroFrom.DayOfWeek = DayOfWeek.Sunday
                    MacroFrom = MacroFrom.AddDays(-1)
                Loop
                MacroTo = m_LogonDate
            Case "This Month"
                MacroFrom = New DateTime(m_LogonDate.Year, m_LogonDate.Month, 1)
                ' The first of next month minus one day is the last day of this month, e.g. 31 for
                ' January, 28 or 29 for February.
                MacroTo = MacroFrom.AddMonths(1).AddDays(-1)
            Case "This Month-to-date"
                MacroFrom = New DateTime(m_LogonDate.Year, m_LogonDate.Month, 1)
                MacroTo = m_LogonDate
            Case "This Year"
                MacroFrom = New DateTime(m_LogonDate.Year, 1, 1)
                MacroTo = MacroFrom.AddYears(1).AddDays(-1)
            Case "This Year-to-date"
                MacroFrom = New DateTime(m_LogonDate.Year, 1, 1)
                MacroTo = m_LogonDate
            Case "Next Week"
                MacroFrom = m_LogonDate
                Do Until MacroFrom.DayOfWeek = DayOfWeek.Sunday
                    MacroFrom = MacroFrom.AddDays(-1)
                Loop
                ' Sunday of the current week plus seven days is next Sunday.
                MacroFrom = MacroFrom.AddDays(7)
                MacroTo = MacroFrom.AddDays(6)
            Case "Next Month"
                MacroFrom = New DateTime(m_LogonDate.Year, m_LogonDate.Month, 1)
                ' Starting from day 1 keeps AddMonths on day 1, so the range always spans the
                ' whole of the next month.
                MacroFrom = MacroFrom.AddMonths(1)
                MacroTo = MacroFrom.AddMonths(1).AddDays(-1)
            Case "Last Week"
                MacroFrom = m_LogonDate
                Do Until MacroFrom.DayOfWeek = DayOfWeek.Sunday
                    MacroFrom = MacroFrom.AddDays(-1)
                Loop
                MacroFrom = MacroFrom.AddDays(-7)
                MacroTo = MacroFrom.AddDays(6)
            Case "Last Month"
                MacroFrom = New DateTime(m_LogonDate.Year, m_LogonDate.Month, 1)
                MacroFrom = MacroFrom.AddMonths(-1)
                MacroTo = MacroFrom.AddMonths(1).AddDays(-1)
            Case "Last 7 days-to-date"
                ' Today is counted, so AddDays(-6) spans seven days and AddDays(-14) below spans
                ' fifteen.
                MacroFrom = m_LogonDate.AddDays(-6)
                MacroTo = m_LogonDate
            Case "Last 15 days-to-date"
                MacroFrom = m_LogonDate.AddDays(-14)
                MacroTo = m_LogonDate
            Case "Empty Date"
                ' Nothing for a Date is its minimum value, so Empty Date returns that value's
                ' short-date text rather than an empty string.
                MacroFrom = Nothing
                MacroTo = Nothing
            Case Else                                 'if we get here, we're dealing with a custom macro text
                Return Macro
        End Select

        If ToDate = False Then
            ' ToShortDateString follows the current culture's date format.
            Return MacroFrom.ToShortDateString
        Else
            ' The appended time makes the end reach 11:59 PM of its last day instead of midnight
            ' at its start.
            Return MacroTo.ToShortDateString & " 11:59 PM"
        End If
    End Function

End Class
