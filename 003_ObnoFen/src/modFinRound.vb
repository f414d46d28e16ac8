''' <summary>
''' Rounds a Double to Dig decimal places so that a dropped 5 goes away from zero, rather than to
''' the even result that Math.Round gives by default.
''' </summary>
Public Module modFinRound

    '**************************************************************************************************************************
    '''<Summary>
    ''' Rounds a number
    ''' </Summary>
    ''' <param name="Amnt">Amount</param>
    ''' <param name="Dig">Number of decimal places</param>
    ''' <returns>Rounded value</returns>
    Public Function FinRound(ByVal Amnt As Double, ByVal Dig As Integer) As Double
        Dim Pos As Integer
        Dim Fact(5) As Double

        Try

            Fact(0) = 0.1
            Fact(1) = 0.01
            Fact(2) = 0.001
            Fact(3) = 0.0001
            Fact(4) = 0.00001

            ' The nudge is only needed when plain rounding moved the value toward zero.
            If Amnt > 0 And Math.Round(Amnt, Dig) < Amnt Or Amnt < 0 And Math.Round(Amnt, Dig) > Amnt Then

                Pos = InStr(CStr(Amnt), ".")
                ' This reads the first dropped digit in the string form. For 2.5 with Dig 0, Pos
                ' is 2 and character 3 is "5", so 0.1 is added, giving 2.6, which rounds to 3.
                If Mid(CStr(Amnt), Pos + Dig + 1, 1) = "5" Then
                    'increment or decrement depending on the sign of Amnt
                    If Amnt > 0 Then
                        Amnt = Amnt + Fact(Dig)
                    Else
                        Amnt = Amnt - Fact(Dig)
                    End If
                    Amnt = Math.Round(Amnt, Dig)
                Else
                    Amnt = Math.Round(Amnt, Dig)
                End If

            Else
                Amnt = Math.Round(Amnt, Dig)
            End If

            FinRound = Amnt

        Catch ex As Exception
            ' On any error, this falls back to plain Math.Round.
            FinRound = Math.Round(Amnt, Dig)
        End Try
    End Function

End Module
