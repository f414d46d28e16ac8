''' <summary>
''' Reads magnetic-stripe swipe text into a cardholder name, account number, MM/YY expiry, card type
''' and track-2 string, and masks account numbers for display. SplitCardSwipeZebra and
''' SplitCardSwipePrintek rewrite their reader's raw text into the layout "%B" account "^" name "^"
''' expiry, then "?" before track 2, and hand it to SplitCardSwipe. SplitCardSwipe splits on "^" and
''' "?", calls CardTypeFromAccountNum for the type, and returns everything through ByRef parameters,
''' with bValidRead telling whether the read passed its checks.
''' </summary>
Public Module modCreditCard

    Public Enum CreditCardServiceEnum
        None
        Intuit
        MerchantWarehouse
    End Enum

    ''' <summary>
    ''' Matches account-number prefixes in a fixed order and the first match wins, so "4175001..."
    ''' is Visa Electron rather than Visa. VB's Or evaluates every Substring on a line, so an input
    ''' shorter than six characters, or Nothing, throws on the first test and the Catch leaves
    ''' "Unknown".
    ''' </summary>
    Public Function CardTypeFromAccountNum(ByVal szAccountNum As String) As String
        Dim szCardType As String = "Unknown"
        Try
            If szAccountNum.Substring(0, 6) = "417500" Or szAccountNum.Substring(0, 4) = "4917" Or szAccountNum.Substring(0, 4) = "4913" Then
                szCardType = "Visa Electron"
            ElseIf szAccountNum.Substring(0, 1) = "4" Then
                szCardType = "Visa"
            ElseIf szAccountNum.Substring(0, 2) = "34" Or szAccountNum.Substring(0, 2) = "37" Then
                szCardType = "AMEX"
            ElseIf szAccountNum.Substring(0, 3) = "DNE" Then
                szCardType = "Bankcard"
            ElseIf szAccountNum.Substring(0, 2) = "36" Then
                szCardType = "Diners Club International"
            ElseIf szAccountNum.Substring(0, 2) = "55" Then
                szCardType = "Diners Club"
            ElseIf szAccountNum.Substring(0, 4) = "6011" Or szAccountNum.Substring(0, 3) = "650" Then
                szCardType = "Discover"
            ElseIf szAccountNum.Substring(0, 1) = "3" Or szAccountNum.Substring(0, 4) = "1800" Or szAccountNum.Substring(0, 4) = "2131" Then
                szCardType = "JCB"
            ElseIf szAccountNum.Substring(0, 4) = "5020" Or szAccountNum.Substring(0, 1) = "6" Then
                szCardType = "Maestro"
            ElseIf szAccountNum.Substring(0, 2) = "51" Or szAccountNum.Substring(0, 2) = "52" Or szAccountNum.Substring(0, 2) = "53" _
                        Or szAccountNum.Substring(0, 2) = "54" Or szAccountNum.Substring(0, 2) = "55" Then
                szCardType = "MasterCard"
            ElseIf szAccountNum.Substring(0, 4) = "6334" Or szAccountNum.Substring(0, 4) = "6767" Then
                szCardType = "Solo"
            ElseIf szAccountNum.Substring(0, 6) = "633110" Or szAccountNum.Substring(0, 6) = "564182" Or szAccountNum.Substring(0, 4) = "4903" _
                    Or szAccountNum.Substring(0, 4) = "4905" Or szAccountNum.Substring(0, 4) = "4911" Or szAccountNum.Substring(0, 4) = "4936" _
                    Or szAccountNum.Substring(0, 4) = "6333" Or szAccountNum.Substring(0, 4) = "6759" Then
                szCardType = "Switch"
            Else
                szCardType = "Unknown"
            End If
        Catch ex As Exception

        End Try
        Return szCardType
    End Function


    Public Sub SplitCardSwipeZebra(ByVal s As String, ByRef bValidRead As Boolean, _
                             ByRef szName As String, ByRef szAccountNum As String, ByRef szDate As String, _
                             ByRef szCardType As String, _
                             ByRef szTrack2Data As String)
        ' Example: "T1:B1234^...(CRLF)T2:;1234=...(CRLF)" becomes "%B1234^...?;1234=...", with "%"
        ' opening track 1 and "?" ending it, as SplitCardSwipe expects.
        s = s.Replace("T1:", "%")
        s = s.Replace(vbCrLf & "T2:", "?")
        s = s.Replace(vbCrLf, "")
        SplitCardSwipe(s, bValidRead, szName, szAccountNum, szDate, szCardType, szTrack2Data)
    End Sub

    Public Sub SplitCardSwipePrintek(ByVal s As String, ByRef bValidRead As Boolean, _
                          ByRef szName As String, ByRef szAccountNum As String, ByRef szDate As String, _
                          ByRef szCardType As String, _
                          ByRef szTrack2Data As String)
        ' The five-character marker "%/1/B" is replaced by "%B"; if the marker is absent, IndexOf
        ' gives -1 and the text from index 4 on is used.
        Dim i As Integer = s.IndexOf("%/1/B")
        s = "%B" & s.Substring(i + 5)
        s = s.Replace("/2/", "")
        SplitCardSwipe(s, bValidRead, szName, szAccountNum, szDate, szCardType, szTrack2Data)
    End Sub

    Public Sub SplitCardSwipe(ByVal s As String, _
                              ByRef bValidRead As Boolean, _
                              ByRef szName As String, _
                              ByRef szAccountNum As String, _
                              ByRef szDate As String, _
                              ByRef szCardType As String, _
                              ByRef szTrack2Data As String)

        ' Only these two outputs are reset; name, account, date and type keep the caller's values
        ' when the input does not parse.
        bValidRead = False
        szTrack2Data = ""

        ' From here on, any failing statement is skipped and the next one runs, so no error
        ' reaches the caller.
        On Error Resume Next
        Dim szFirstName As String = ""
        Dim szLastName As String = ""
        Dim szTemp() As String

        ' Only input starting with "%B" is parsed; anything else leaves bValidRead False.
        If Left(s, 2) = "%B" Then
            Dim arr() As String = s.Split("^")
            'track 2
            Dim arrTrack2() As String = s.Split("?")
            If arrTrack2.Length > 1 Then
                szTrack2Data = arrTrack2(1)
                'add leading ; if necessary
                If Microsoft.VisualBasic.Left(szTrack2Data, 1) <> ";" Then
                    szTrack2Data = ";" & szTrack2Data
                End If

                'add trailing ? if necessary
                If Microsoft.VisualBasic.Right(szTrack2Data, 1) <> "?" Then
                    szTrack2Data = szTrack2Data & "?"
                End If
            End If
            If arr.Length > 0 Then
                ' arr(0) holds "%B" plus the account number; example "%B1234 5678" gives
                ' "12345678".
                szAccountNum = arr(0).Replace("%B", "").Replace(" ", "").Trim


                'card type
                szCardType = CardTypeFromAccountNum(szAccountNum)


                If arr.Length > 1 Then
                    'Name is in arr(1)
                    szTemp = arr(1).Split("/")


                    If szTemp.Length > 0 Then
                        szLastName = szTemp(0).Trim
                        If szTemp.Length > 1 Then
                            szFirstName = szTemp(1).Trim
                        End If
                        szName = szFirstName & " " & szLastName
                        szName = szName.Trim
                    End If


                    'Exp is in Arr(2) - String is YYMM or 1912 for 12/19
                    szDate = arr(2).Substring(0, 4)


                    'Format as MM/YY
                    szDate = szDate.Substring(2, 2) & "/" & szDate.Substring(0, 2)
                    ' The read counts as valid only after the expiry is parsed, and is cleared
                    ' again if the account number is not numeric or is longer than 23 characters.
                    bValidRead = True

                    'validate acctNum is numeric
                    If Not IsNumeric(szAccountNum) Then
                        bValidRead = False
                    End If

                    'Also account num >max size so check
                    If szAccountNum.Length > 23 Then
                        bValidRead = False
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the card type, a space and the account number with everything but its last four
    ''' characters turned into X, keeping any dashes.
    ''' </summary>
    Public Function CreditCardAccountNameForDisplay(ByVal szCardType As String, ByVal szAccountNum As String) As String

        Dim s As String = szCardType
        Dim szNum As String = szAccountNum
        Try

            'mask acct num leaving last 4
            Dim i As Integer = szNum.LastIndexOf("-")
            If i < 0 Then
                ' Example with no dash: 16 digits give i = 11, so indices 0 to 11 are masked,
                ' giving "XXXXXXXXXXXX" plus the last four. With dashes, "1234-5678-9012-3456"
                ' masks up to the last dash, giving "XXXX-XXXX-XXXX-3456".
                i = szNum.Length - 5
            End If
            ' A number of five characters or fewer with no dash gives i of 0 or less and is shown
            ' unmasked.
            If i > 0 Then
                'replace all but last 4 with X
                Dim j As Integer
                For j = 0 To i
                    If szNum(j) <> "-" Then
                        ' Remove then Insert swaps the one character at j for "X" and keeps the
                        ' string length, so later indices stay valid.
                        szNum = szNum.Remove(j, 1)
                        szNum = szNum.Insert(j, "X")
                    End If
                Next j
            End If

        Catch ex As Exception

        End Try


        s = s & " " & szNum
        Return s


    End Function

End Module
