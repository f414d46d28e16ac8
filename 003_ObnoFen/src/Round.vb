Public Class Round
    Implements IRound

    ''' <summary>
    ''' Rounds half away from zero instead of using Math.Round's default round-to-even. For example,
    ''' 3.765 to 2 places: Math.Round comes out below the input, and the digit after the kept places
    ''' is "5", so 0.001 is added to give 3.766, which then rounds to 3.77. For -3.765 the result is
    ''' -3.77.
    ''' </summary>
    Public Function FinRound(ByVal Amnt As Double, ByVal Dig As Integer) As Double Implements IRound.FinRound
        '11-16-06 - specifically calls for a "round-up" function and not the default VB function.
        ' In VB 5 and below, the rounding algorithm used by the Str function differs
        ' from the algorithm used by the Format function. The Str function always
        ' uses "round-up" rounding, while the Format function uses "round-to-even"
        ' rounding when the only digit to be removed is 5.

        'If this function is for a negative number, you have to round down, instead of up. ie -3.765 needs to go to -3.766 and not to -3.765
        Dim Mult(0 To 5) As Double
        Dim a As Integer
        Try
            Mult(0) = 0.1
            Mult(1) = 0.01
            Mult(2) = 0.001
            Mult(3) = 0.0001
            Mult(4) = 0.00001
            ' The nudge is tried only when plain rounding moved the value toward zero.
            If (Amnt > 0 And (Math.Round(Amnt, Dig) < Amnt)) Or (Amnt < 0 And (Math.Round(Amnt, Dig) > Amnt)) Then
                a = InStr(CStr(Amnt), ".")
                If Mid(CStr(Amnt), a + Dig + 1, 1) = "5" Then
                    If Amnt > 0 Then
                        Amnt = Amnt + Mult(Dig)
                    Else
                        Amnt = Amnt - Mult(Dig)
                    End If
                    Amnt = Math.Round(Amnt, Dig)
                Else
                    Amnt = Math.Round(Amnt, Dig)
                End If
            Else
                Amnt = Math.Round(Amnt, Dig)
            End If
            Return Amnt
        Catch Ex As Exception
            Return Math.Round(Amnt, Dig)
        End Try
    End Function

End Class
