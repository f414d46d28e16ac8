' Returns how many days a month has; February gets 29 when the year divides evenly by four and 28
' otherwise. Option Strict Off lets the integer month be compared with the quoted strings such as
' "03", which are converted to numbers. A month outside 1 to 12 keeps the default of 31.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports SolveTia.Databases
Imports SolveTia.Controllers
Module modDates
    Public Function GetLastDayofMonth(ByVal yr As Integer, ByVal Mo As Integer) As Integer
        Dim LastDay As Integer = 31
        If Mo = 1 Then
            LastDay = 31
        End If
        If Mo = 2 Then
            ' For example, yr 12 gives 12 / 4 = 3, which equals its integer part, so 29; yr 13
            ' gives 3.25, so 28.
            If Val(yr / 4) = Int(Val(yr / 4)) Then
                LastDay = 29
            Else
                LastDay = 28
            End If
        End If
        If Mo = "03" Then
            LastDay = 31
        End If
        If Mo = "04" Then
            LastDay = 30
        End If
        If Mo = "05" Then
            LastDay = 31
        End If
        If Mo = "06" Then
            LastDay = 30
        End If
        If Mo = "07" Then
            LastDay = 31
        End If
        If Mo = "08" Then
            LastDay = 31
        End If
        If Mo = "09" Then
            LastDay = 30
        End If
        If Mo = "10" Then
            LastDay = 31
        End If
        If Mo = "11" Then
            LastDay = 30
        End If
        If Mo = "12" Then
            LastDay = 31
        End If
        Return LastDay
    End Function
End Module
