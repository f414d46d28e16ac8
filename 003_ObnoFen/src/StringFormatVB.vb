' Normalizes loosely typed user input (times, dates, billing periods, phone numbers, SSNs and
' city/state/zip lines) into fixed display formats, and builds a spelled-out dollar amount for a
' currency value. Every function is Shared and stateless, so each can be called alone in any
' order. Several take a logon date string that stands in for "today" or supplies the year and
' century when input leaves them out. Most parsing goes through CDate inside Try blocks, so
' unparseable input usually yields an empty string or a fallback value rather than an exception.
Imports Microsoft.VisualBasic.DateAndTime

Public Class StringFormatVB

    ''' <summary>
    ''' Marker lines that wrap the directions block inside a notes string; AddDirectionsToNotes both
    ''' searches for and writes these exact texts, so changing either leaves blocks saved earlier
    ''' unrecognized and duplicated on the next update.
    ''' </summary>
    Const C_STARTDIR As String = "Start of Directions"
    Const C_ENDDIR As String = "End of Directions"

    ''' <summary>
    ''' Accepts shorthand such as "9", "930", "1430", "2p" or a bare "AM"/"PM" and returns "hh:mm
    ''' tt"; any input CDate cannot parse yields "".
    ''' </summary>
    Public Shared Function FormatTime12(ByVal tm As String) As String
        If tm Is Nothing Then Return ""
        Dim ret As String = tm.ToUpper
        Try
            If ret.Length > 0 Then
                ' A trailing "A" or "P" becomes "AM"/"PM" so CDate can read it; a lone "a"
                ' therefore turns into "AM" and takes the 08:30 default below.
                If Right(ret, 1) = "A" Or Right(ret, 1) = "P" Then
                    ret &= "M"
                End If
                ' Digit-only input gets a colon after the hour digits and seconds appended: "930"
                ' becomes "9:30:00" and prints as "09:30 AM", while "9" becomes "9:00"; lengths
                ' other than 3 or 4 get no colon.
                If IsNumeric(ret) Then
                    If ret.Length = 4 Then
                        ret = Left(ret, 2) & ":" & Mid(ret, 3)
                    ElseIf ret.Length = 3 Then
                        ret = Left(ret, 1) & ":" & Mid(ret, 2)
                    End If
                    ret &= ":00"
                End If
                ' A bare AM or PM maps to fixed default times of 08:30 and 16:00.
                If ret = "AM" Then
                    ret = "08:30"
                ElseIf ret = "PM" Then
                    ret = "16:00"
                End If
                If ret.Length > 0 Then
                    Dim d As Date = CDate(ret)
                    ret = Format(d, "hh:mm tt")
                End If
            End If
        Catch ex As Exception
            ret = ""
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Unlike FormatTime12 this adds no "M" suffix and inserts no colon, so "930" fails CDate and
    ''' returns ""; "PM" gives "16:00:00".
    ''' </summary>
    Public Shared Function FormatTime24(ByVal tm As String) As String
        If tm Is Nothing Then Return ""
        Dim ret As String = tm.ToUpper
        Try
            ret = tm.ToUpper
            If ret.Length > 0 Then
                If ret = "AM" Then
                    ret = "08:30"
                ElseIf ret = "PM" Then
                    ret = "16:00"
                End If
                Dim d As Date = CDate(ret)
                ret = Format(d, "HH:mm:ss")
            End If
        Catch ex As Exception
            ret = ""
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Keeps the calendar day of MyDate and takes hour, minute and second from the parsed time
    ''' string; if the string will not parse, MyDate comes back unchanged, including any time it
    ''' already carried.
    ''' </summary>
    Public Shared Function CombineDateTime(ByVal MyDate As Date, ByVal MyTime As String) As Date
        Try
            Dim tt As Date = CDate(MyTime)
            Dim ret As Date = New DateTime(MyDate.Year, MyDate.Month, MyDate.Day, tt.Hour, tt.Minute, tt.Second)
            Return ret
        Catch ex As Exception
            Return MyDate
        End Try
    End Function

    ''' <summary>
    ''' Returns "MM/dd/yyyy", except that a three-letter month abbreviation comes back uppercased
    ''' and unformatted and unusable input returns "".
    ''' </summary>
    Public Shared Function FormatDate(ByVal st As String) As String

        Dim ret As String = ""

        If String.IsNullOrEmpty(st) Then st = ""
        ' "D" (any case) is shorthand for today's date.
        If st.ToUpper = "D" Then
            ret = Now.ToShortDateString
        ElseIf st.ToUpper = "JAN" Or st.ToUpper = "FEB" Or st.ToUpper = "MAR" _
            Or st.ToUpper = "APR" Or st.ToUpper = "MAY" Or st.ToUpper = "JUN" _
            Or st.ToUpper = "JUL" Or st.ToUpper = "AUG" Or st.ToUpper = "SEP" _
            Or st.ToUpper = "OCT" Or st.ToUpper = "NOV" Or st.ToUpper = "DEC" Then
            Return st.ToUpper
        Else
            Try
                Dim dt As Date = CDate(st)
                ret = dt.ToShortDateString
            Catch ex As Exception
                ' Second attempt for compact digit strings read as month first: "0315" takes the
                ' current year, "031524" becomes "2024-03-15", and "03152024" becomes
                ' "2024-03-15". The Val check skips strings without a positive numeric lead, which
                ' then reach CDate unchanged.
                Try

                    If st.Length = 4 Then
                        If Val(st) > 0 Then st = Format(Now.Year, "0000") & "-" & st.Substring(0, 2) & "-" & _
                            st.Substring(2, 2)
                    ElseIf st.Length = 6 Then
                        If Val(st) > 0 Then st = "20" & st.Substring(4, 2) & "-" & st.Substring(0, 2) & _
                             "-" & st.Substring(2, 2)
                    ElseIf st.Length = 8 Then
                        If Val(st) > 0 Then st = st.Substring(4, 4) & "-" & st.Substring(0, 2) & _
                            "-" & st.Substring(2, 2)
                    End If
                    Dim dt As Date = CDate(st)
                    ret = dt.ToShortDateString

                Catch ex1 As Exception
                    Return ""
                End Try
            End Try
        End If
        Return Format(CDate(ret), "MM/dd/yyyy")
    End Function

    ''' <summary>
    ''' Turns a promise entry into a date string. A month abbreviation gives the first of that
    ''' month, unless OldDate already falls in that month. A full date is reformatted. Otherwise it
    ''' falls back to LogonDate.
    ''' </summary>
    Public Shared Function GetTruePromiseDate(ByVal PromiseDate As String, ByVal OldDate As String, ByVal LogonDate As String) As String
        Dim ret As String = ""
        Try
            Dim st As String = "JANFEBMARAPRMAYJUNJULAUGSEPOCTNOVDEC"
            ' The twelve abbreviations are packed three characters apiece, so a match at position
            ' p gives month (p + 2) / 3; "MAR" is found at 7, giving 3.
            Dim p As Integer = InStr(st, Mid(UCase(PromiseDate), 1, 3))
            Dim month, year, day As Integer
            If p > 0 Then
                month = Val((p + 2) / 3)
                Dim mset As Boolean = False
                ' A previous date in the same month is kept as is, so an exact day chosen earlier
                ' survives re-entry of only the month.
                If Len(OldDate) > 0 Then
                    If month = CDate(OldDate).Month Then
                        ret = OldDate
                        mset = True
                    End If
                End If
                If Not mset Then
                    ' A month earlier than the logon month is taken as next year: "FEB" entered
                    ' with a November logon date gives 2/1 of the following year.
                    If CDate(LogonDate).Month > month Then
                        year = CDate(LogonDate).Year + 1
                    Else
                        year = CDate(LogonDate).Year
                    End If
                    day = 1
                    ret = New Date(year, month, day).ToShortDateString
                    ret = month & "/" & day & "/" & year
                End If
            Else
                Try
                    ret = CDate(PromiseDate).ToShortDateString
                Catch ex1 As Exception
                    ret = LogonDate
                End Try
            End If
        Catch ex As Exception
            ' Reached when OldDate or LogonDate will not parse; input whose third character is a
            ' slash is passed through as typed.
            If Mid(PromiseDate, 3, 1) = "/" Then
                ret = PromiseDate
            Else
                ret = LogonDate
            End If
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Inserts or replaces a directions block bounded by the marker lines. Text before the start
    ''' marker and after the end marker is kept, and empty Directions removes an existing block.
    ''' </summary>
    Public Shared Function AddDirectionsToNotes(ByVal Notes As String, ByVal Directions As String) As String
        Dim sb As New System.Text.StringBuilder

        Dim start As Integer
        Dim [end] As Integer
        Dim AddReturn As Boolean = True

        If Notes Is Nothing Then Notes = ""
        If Directions Is Nothing Then Directions = ""

        start = InStr(Notes, C_STARTDIR)
        [end] = InStr(Notes, C_ENDDIR)

        ' The old block is replaced only when both markers are present; otherwise the whole of
        ' Notes is kept and any new block is appended after it.
        If start > 0 And [end] > 0 Then
            If start > 1 Then
                sb.Append(Notes.Substring(0, start - 1))
            End If
        Else
            If Notes.Length > 0 Then
                sb.Append(Notes)
            End If
        End If

        ' A line break goes before the block only when preceding text exists and does not already
        ' end in a line feed, so repeated updates do not pile up blank lines.
        If sb.Length > 0 Then
            If CStr(sb.Chars(sb.Length - 1)) = vbLf Then AddReturn = False
        Else
            AddReturn = False
        End If

        If Directions.Length > 0 Then
            With sb
                If AddReturn Then .Append(vbCrLf)
                .Append(C_STARTDIR)
                .Append(vbCrLf)
                ' No line break is added between Directions and the end marker, so the marker
                ' follows the last directions character directly unless Directions ends with one.
                .Append(Directions)
                .Append(C_ENDDIR)
            End With
        End If

        If start > 0 And [end] > 0 Then
            Try
                ' InStr is 1-based, so end - 1 is the marker's 0-based index and adding its length
                ' points just past it; whatever followed the old block is reattached.
                sb.Append(Notes.Substring([end] + Len(C_ENDDIR) - 1))
            Catch ex As Exception

            End Try
        End If

        Return sb.ToString
    End Function

    ''' <summary>
    ''' Returns "AAA-EEE-NNNN" for ten digits or "EEE-NNNN" for seven after removing a leading 1 and
    ''' all punctuation: "1 (555) 123-4567" becomes "555-123-4567". Letters are kept and uppercased.
    ''' </summary>
    Public Shared Function FormatPhone(ByVal Properties As ESCProperties, ByVal ph As String, Optional ByVal AddAreaCode As Boolean = False) As String
        If Len(ph) = 0 Then Return ""
        Dim ret As String = ph
        If Left(ph, 1) = "1" Then
            ph = Mid(ph, 2)
        End If
        ph = StripPunctuation(ph).ToUpper
        If Properties IsNot Nothing Then
            ' With AddAreaCode set, a seven-digit number takes the first three characters of the
            ' company phone property as its area code.
            If Len(ph) = 7 And AddAreaCode Then
                ph = Left(Properties.Value(ESCPropertiesBase.eProperties.propCompanyPhone), 3) + ph
            End If
        End If
        If Len(ph) = 10 Then
            ph = Left(ph, 3) & "-" & Mid(ph, 4, 3) & "-" & Mid(ph, 7)
            Return ph
        ElseIf Len(ph) = 7 Then
            ph = Mid(ph, 1, 3) & "-" & Mid(ph, 4)
            Return ph
        Else
            ' Other lengths fall back to the original text; when that exceeds 21 characters, the
            ' first 21 characters of the stripped form are returned instead.
            If ret.Length > 21 Then ret = Mid(ph, 1, 21)
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Keeps only ASCII digits and letters. And binds tighter than Or, so the test removes codes
    ''' below 48, 58–64, 91–96 and above 122.
    ''' </summary>
    Public Shared Function StripPunctuation(ByVal st As String) As String
        Dim i As Integer = 1
        While i <= Len(st)
            Dim j As Integer = Asc(Mid(st, i, 1))
            If j < 48 Or j > 57 And j < 65 Or j > 90 And j < 97 Or j > 122 Then
                ' After a removal the next character slides into position i, so i advances only
                ' when a character is kept.
                st = Left(st, i - 1) + Mid(st, i + 1)
            Else
                i = i + 1
            End If
        End While
        Return st
    End Function

    ''' <summary>
    ''' Pads to nine whole-number digits and spells three-digit groups at positions 1, 4 and 7 as
    ''' millions, thousands and units. Cents are appended as digits over 100.
    ''' </summary>
    Public Shared Function VerboseCurrencyValue(ByVal dVal As Double) As String
        'given a double, return the verbose reading
        '  e.g. 1224.67 = One Thousand Two Hundred Twenty-Four and 67/100 DOLLARS
        Dim st As String
        st = Format(dVal, "000000000.00")
        Dim sb As New System.Text.StringBuilder
        Dim sPart As String = ""
        Dim i As Integer
        Dim iPos As Integer

        iPos = InStr(st, ".")
        ' A zero whole part gives "Zero and 67/100 DOLLARS" for 0.67.
        If Val(Mid(st, 1, iPos - 1)) = 0 Then
            sb.Append("Zero ")
        Else
            For i = 1 To 7 Step 3
                sPart = Mid(st, i, 3)
                Select Case sPart
                    Case "000" 'Do Nothing
                    Case Else
                        'First digit
                        Select Case Mid(sPart, 1, 1)
                            Case "1" : sb.Append("One Hundred ")
                            Case "2" : sb.Append("Two Hundred ")
                            Case "3" : sb.Append("Three Hundred ")
                            Case "4" : sb.Append("Four Hundred ")
                            Case "5" : sb.Append("Five Hundred ")
                            Case "6" : sb.Append("Six Hundred ")
                            Case "7" : sb.Append("Seven Hundred ")
                            Case "8" : sb.Append("Eight Hundred ")
                            Case "9" : sb.Append("Nine Hundred ")
                            Case Else : sb.Append(" ")
                        End Select
                        '2nd digit
                        If Mid(sPart, 2, 1) = "1" Then
                            Select Case Mid(sPart, 3, 1)
                                Case "1" : sb.Append("Eleven ")
                                Case "2" : sb.Append("Twelve ")
                                Case "3" : sb.Append("Thirteen ")
                                Case "4" : sb.Append("Fourteen ")
                                Case "5" : sb.Append("Fifteen ")
                                Case "6" : sb.Append("Sixteen ")
                                Case "7" : sb.Append("Seventeen ")
                                Case "8" : sb.Append("Eighteen ")
                                Case "9" : sb.Append("Nineteen ")
                                Case "0" : sb.Append("Ten ")
                            End Select
                        Else
                            Select Case Mid(sPart, 2, 1)
                                Case "2" : sb.Append("Twenty")
                                Case "3" : sb.Append("Thirty")
                                Case "4" : sb.Append("Forty")
                                Case "5" : sb.Append("Fifty")
                                Case "6" : sb.Append("Sixty")
                                Case "7" : sb.Append("Seventy")
                                Case "8" : sb.Append("Eighty")
                                Case "9" : sb.Append("Ninety")
                            End Select

                            'Determine hyphen or not
                            If Mid(sPart, 2, 1) <> "0" And Mid(sPart, 3, 1) <> "0" Then
                                sb.Append("-")
                            ElseIf Mid(sPart, 2, 1) <> "0" Then
                                sb.Append(" ")
                            End If

                            Select Case Mid(sPart, 3, 1)
                                Case "1" : sb.Append("One ")
                                Case "2" : sb.Append("Two ")
                                Case "3" : sb.Append("Three ")
                                Case "4" : sb.Append("Four ")
                                Case "5" : sb.Append("Five ")
                                Case "6" : sb.Append("Six ")
                                Case "7" : sb.Append("Seven ")
                                Case "8" : sb.Append("Eight ")
                                Case "9" : sb.Append("Nine ")
                                Case Else : sb.Append(" ")
                            End Select
                        End If

                        ' The group's starting position picks the scale word: 1 is millions, 4
                        ' thousands, and 7, the units group, gets none. "000" groups are skipped,
                        ' so 1000000 yields only "One Million".
                        Select Case i
                            Case 1 : sb.Append("Million ")
                            Case 4 : sb.Append("Thousand ")
                            Case 7
                        End Select
                End Select
            Next
        End If

        sb.Append("and ")
        sb.Append(Mid(st, iPos + 1))
        sb.Append("/100 DOLLARS")
        Return sb.ToString
    End Function


    ''' <summary>
    ''' Normalizes a period entry to "MM/yyyy", using LogonDate for the missing year; anything that
    ''' does not end up as two digits, a slash and four digits falls back to the logon month.
    ''' </summary>
    Public Shared Function FormatPeriod(ByVal dt As String, ByVal LogonDate As String) As String
        Dim st As String
        Try
            ' Slashes are removed first, so "3/24" and "0324" are treated alike.
            dt = dt.Replace("/", "")
            If dt <> "" Then
                If dt.ToUpper = "D" Then
                    st = Format(CDate(LogonDate), "MM/yyyy")
                ElseIf (Len(dt) = 1 Or Len(dt) = 2) And IsNumeric(dt) Then
                    st = Format(Val(dt), "00") & "/" & Format(CDate(LogonDate), "yyyy")
                ElseIf Len(dt) = 4 And IsNumeric(dt) Then
                    ' A two-digit year above 60 takes its century from the logon date: Mid(lg, 7,
                    ' 2) reads the first two year digits, so "0395" with a logon year of 2024
                    ' gives "03/2095". Years of 60 or below always get "20".
                    If Val(Mid(dt, 3)) > 60 Then
                        Dim lg As String = Format(CDate(LogonDate), "dd/MM/yyyy")
                        st = Left(dt, 2) & "/" & Mid(lg, 7, 2) & Mid(dt, 3, 2)
                    Else
                        st = Left(dt, 2) & "/20" & Mid(dt, 3, 2)
                    End If
                ElseIf Len(dt) = 3 And IsNumeric(dt) Then
                    ' Same rule for a one-digit month: "395" pads to "03" and the year follows the
                    ' above-60 test.
                    If Val(Mid(dt, 2)) > 60 Then
                        Dim lg As String = Format(CDate(LogonDate), "dd/MM/yyyy")
                        st = "0" & Mid(dt, 1, 1) & "/" & Mid(lg, 7, 2) & Mid(dt, 2, 2)
                    Else
                        st = "0" & Mid(dt, 1, 1) & "/20" & Mid(dt, 2, 2)
                    End If
                ElseIf Len(dt) = 6 Then
                    st = Left(dt, 2) & "/" & Mid(dt, 3)
                Else
                    st = dt
                End If
            Else
                st = ""
            End If
            st = UCase(st)
            ' Final shape check; strings such as "MAR24" fail it and are replaced with the logon
            ' period.
            If Not (IsNumeric(Left(st, 2)) And Mid(st, 3, 1) = "/" And IsNumeric(Right(st, 4))) Then
                st = Format(LogonDate, "MM/yyyy")
                ' The result is emptied whenever Format echoes the pattern back unchanged.
                If st = "MM/yyyy" Then st = ""
            End If
        Catch ex As Exception
            st = Format(LogonDate, "MM/yyyy")
            If st = "MM/yyyy" Then st = ""
            Return st
        End Try
        Return st
    End Function

    ''' <summary>
    ''' Nine characters become "123-45-6789". Eleven characters keep their own content but have
    ''' positions 4 and 7 overwritten with dashes. Any other nonempty length shows a message and is
    ''' returned unchanged.
    ''' </summary>
    Public Shared Function FormatSSN(ByRef sn As String) As String
        If Len(sn) = 9 Then
            Return Left(sn, 3) & "-" & Mid(sn, 4, 2) & "-" & Mid(sn, Len(sn) - 3)
        ElseIf Len(sn) = 11 Then
            Dim ret As String = sn
            Mid(ret, 4, 1) = "-"
            Mid(ret, 7, 1) = "-"
            Return ret
        ElseIf Len(sn) = 0 Then
            Return ""
        Else
            modUtilsBase.ShowMessageBox("Not a Valid Social Security Number!", MsgBoxStyle.OkOnly, Nothing)
            Return sn
        End If
    End Function

    ''' <summary>
    ''' Splits "City, ST 12345" into ByRef outputs and returns True only when all three parts are
    ''' found. On failure all three are set to "", and on success they are cut to 20, 2 and 10
    ''' characters.
    ''' </summary>
    Public Shared Function ReturnCSZ(ByVal st As String, ByRef City As String, _
                                     ByRef State As String, ByRef Zip As String) As Boolean
        Dim i As Integer
        Dim s As String = ""
        ReturnCSZ = False
        s = st
        If Len(s) > 10 Then
            i = Len(s)
            ' Scans back from the end to the last space; the text after it is the zip and must
            ' begin with numeric characters.
            Do Until i = 1 Or Mid(s, i, 1) = " "
                i = i - 1
            Loop
            If i > 1 And IsNumeric(Mid(s, i + 1, 5)) Then
                Zip = Mid(s, i + 1)
                s = RTrim(Mid(s, 1, i - 1))
                If Len(s) > 4 Then
                    ' The state must be exactly two characters preceded by a space; "Springfield,
                    ' IL 62704" yields "IL", then "Springfield," loses its comma to become the
                    ' city.
                    If Mid(s, Len(s) - 2, 1) = " " Then
                        State = UCase(Right(s, 2))
                        s = RTrim(Left(s, Len(s) - 2))
                        If Len(s) > 3 Then
                            If Right(s, 1) = "," Then s = Mid(s, 1, Len(s) - 1)
                            City = s
                            ReturnCSZ = True
                        End If
                    End If
                End If
            End If
        End If
        If Not ReturnCSZ Then
            City = ""
            State = ""
            Zip = ""
        Else
            City = Mid(City, 1, 20)
            State = Mid(State, 1, 2)
            Zip = Mid(Zip, 1, 10)
        End If
    End Function
End Class
