' Imports a Callahan & Roach flat-rate price book from two 'ý'-delimited files in Directory:
' kimmons1.dat holds one priced repair per line, and kimmons2.dat lists the subparts of
' assemblies. Initialize opens both readers, Process sends each usable line of the first file to
' AddPart and then, when ImportSubparts is set and nothing was cancelled, each usable line of the
' second file to AddSubPart, and Deinitialize closes the readers. A refused add becomes a
' WarningsList entry and reading goes on, while any exception ends Process with False and its
' message in ErrorDescription.
Imports System.IO

Public Class clsFlatRateImportCallahanRoach
    Inherits clsFlatRateImportBase

    ''' <summary>
    ''' Field positions in a kimmons1.dat line after splitting on 'ý'; a line of 31 or more fields
    ''' is treated as the version 5 layout, and positions 29 and 30 are only read for such lines.
    ''' </summary>
    Private Const K1_CAT = 0
    Private Const K1_MFG = 1
    Private Const K1_PART = 2
    Private Const K1_DESC = 3
    Private Const K1_TIME = 4
    Private Const K1_COST = 5
    Private Const K1_COL1MAT = 6
    Private Const K1_TOTLABCOST = 7
    Private Const K1_COL1LAB = 8
    Private Const K1_COL2MAT = 9
    Private Const K1_COL2LAB = 10
    Private Const K1_COL3LAB = 11
    Private Const K1_COL4LAB = 12
    Private Const K1_COL5MAT = 13
    Private Const K1_COL5LAB = 14
    Private Const K1_COL6MAT = 15
    Private Const K1_COL6LAB = 16
    Private Const K1_COL1TAX = 17
    Private Const K1_COL1TOT = 18
    Private Const K1_COL2TAX = 19
    Private Const K1_COL2TOT = 20
    Private Const K1_COL3TOT = 21
    Private Const K1_COL4TOT = 22
    Private Const K1_COL5TAX = 23
    Private Const K1_COL5TOT = 24
    Private Const K1_COL6TAX = 25
    Private Const K1_COL6TOT = 26

    Private Const K1_COL3TAX = 27
    Private Const K1_COL4TAX = 28
    Private Const K1_COL3MAT = 29
    Private Const K1_COL4MAT = 30
    ''' <summary>
    ''' After-hours material positions, reassigned for every line in Process: lines of fewer than 31
    ''' fields keep 6 and 9, the same positions as K1_COL1MAT and K1_COL2MAT, while longer lines use
    ''' 29 and 30.
    ''' </summary>
    Private K1_AFHRMAT As Integer = 6
    Private K1_AHADMAT As Integer = 9

    ''' <summary>
    ''' Field positions in a kimmons2.dat line; positions 3, 5 and 6 are not read.
    ''' </summary>
    Private Const K2_CAT = 0
    Private Const K2_MFG = 1
    Private Const K2_ASSEMBLY = 2
    Private Const K2_PART = 4
    Private Const K2_DESC = 7
    Private Const K2_COST = 8
    Private Const K2_QUAN = 9

    ''' <summary>
    ''' Readers over kimmons1.dat and kimmons2.dat, set by Initialize, read in sequence by Process
    ''' and released by Deinitialize.
    ''' </summary>
    Protected m_objSourceFile1 As BinaryStreamReader = Nothing
    Protected m_objSourceFile2 As BinaryStreamReader = Nothing

    ''' <summary>
    ''' Columns 7 and 8 default to blank captions because this format passes only zeros for them.
    ''' </summary>
    Public Sub New()
        m_szFlatRateSystemID = "CR"

        ColHeader1Default = "Primary Repair"
        ColHeader2Default = "Addl Repair"
        ColHeader3Default = "After Hr Prim"
        ColHeader4Default = "After Hr Addl"
        ColHeader5Default = "Serv Agr Prim"
        ColHeader6Default = "Serv Agr Addl"
        ColHeader7Default = ""
        ColHeader8Default = ""
    End Sub
    Protected Overrides Function Initialize() As Boolean
        Try
            ' A failure while constructing either reader, such as a missing file, lands in the
            ' Catch, so Initialize returns False with the message in ErrorDescription.
            m_objSourceFile1 = New BinaryStreamReader(Directory & "\kimmons1.dat")
            If (m_objSourceFile1 Is Nothing) Then Throw New System.ApplicationException("Unable to open source file:" & Directory & "\kimmons1.dat")
            m_objSourceFile2 = New BinaryStreamReader(Directory & "\kimmons2.dat")
            If (m_objSourceFile2 Is Nothing) Then Throw New System.ApplicationException("Unable to open source file:" & Directory & "\kimmons2.dat")
            Return True
        Catch e As Exception
            ErrorDescription = e.Message
            Return False
        End Try

    End Function
    Protected Overrides Function Process() As Boolean
        Dim szLine As String
        Dim bWarning As Boolean = False

        Try
            ' The progress range includes the second file only when subparts will be imported; IIf
            ' evaluates both branches, so the second reader's Length is queried either way.
            ProgressTotal = m_objSourceFile1.Length() + IIf(ImportSubparts, m_objSourceFile2.Length(), 0)
            ProgressPosition = 0

            szLine = m_objSourceFile1.Readline
            ' Reading stops at the first Nothing or empty string that Readline returns.
            While Not String.IsNullOrEmpty(szLine)
                ProgressPosition = m_objSourceFile1.Position
                ' Lines of 200 characters or fewer are skipped without a warning.
                If (szLine.Length > 200) Then
                    Dim s() As String = szLine.Split("ý"c)
                    Dim i As Integer

                    For i = 0 To s.Length - 1
                        s(i) = s(i).Trim
                    Next
                    ' The layout is chosen line by line, and bWarning only limits the version
                    ' message to the first qualifying line. For example, a 29-field line keeps the
                    ' after-hours material positions at 6 and 9, while a 31-field line reads them
                    ' from 29 and 30.
                    If s.Length < 31 Then
                        K1_AFHRMAT = 6
                        K1_AHADMAT = 9
                        If bWarning = False Then
                            bWarning = True

                            ReportProgress("Importing Callahan & Roach version 4 or earlier file")

                        End If
                    Else
                        K1_AFHRMAT = K1_COL3MAT
                        K1_AHADMAT = K1_COL4MAT
                        If (bWarning = False) Then
                            bWarning = True
                            ReportProgress("Importing Callahan & Roach version 5 file")
                        End If

                    End If
                    ' The category text fills both the category and the part-number category, and
                    ' the description doubles as the part-number group.
                    Dim szPartCat = s(K1_CAT)
                    Dim szPartNumCat = s(K1_CAT)
                    Dim szPartNum = s(K1_PART)
                    Dim szPartDesc = s(K1_DESC)
                    Dim szMfg = s(K1_MFG)
                    Dim szPartNumGroup = s(K1_DESC)
                    Dim dbColHeader1Quan = Val(s(K1_COST))
                    Dim dbColHeader1Cost = Val(s(K1_COL1MAT))
                    Dim dbColHeader1Tot As Double = 0
                    Dim dbColHeader1TaxTot As Double = 0
                    Dim dbLaborTime = Val(s(K1_TIME))
                    ' Fields assigned straight to Double use implicit conversion, which throws on
                    ' blank or non-numeric text and ends the whole import, whereas fields read
                    ' through Val become 0. A line of fewer than 29 fields also throws, because
                    ' positions 27 and 28 are read for every layout.
                    Dim dbLaborCost As Double = s(K1_COL1LAB)
                    Dim dbTotLabCost As Double = s(K1_COL1MAT)
                    Dim dbColHeader1Tax As Double = s(K1_COL1TAX)
                    Dim dbColHeader2Tot As Double = 0
                    'Temporary until colheade2 tax report is written
                    Dim dbColHeader2Labor As Double = s(K1_COL2LAB)
                    Dim dbColHeader2Cost As Double = s(K1_COL2MAT)
                    Dim dbColHeader2Tax As Double = s(K1_COL2TAX)
                    Dim dbColHeader3Tot As Double = 0
                    Dim dbColHeader3Labor As Double = s(K1_COL3LAB)
                    ' Reads position 6 or 29, and the column 4 cost below reads 9 or 30, depending
                    ' on the layout chosen above.
                    Dim dbColHeader3Cost As Double = s(K1_AFHRMAT)
                    'Temporary until colheade2 tax report is written
                    Dim dbColHeader3Tax As Double = s(K1_COL3TAX)
                    Dim dbColHeader4Tot As Double = 0
                    Dim dbColheader4Labor As Double = s(K1_COL4LAB)
                    Dim dbColHeader4Cost As Double = s(K1_AHADMAT)
                    'Temporary until colheade2 tax report is written
                    Dim dbColHeader4Tax As Double = s(K1_COL4TAX)
                    Dim dbColHeader5Tot As Double = 0
                    Dim dbColHeader5Labor As Double = s(K1_COL5LAB)
                    Dim dbColHeader5Cost As Double = s(K1_COL5MAT)
                    'Temporary until colheade2 tax report is written
                    Dim dbColHeader5Tax As Double = s(K1_COL5TAX)
                    Dim dbColHeader6Tot As Double = 0
                    Dim dbColHeader6Labor As Double = s(K1_COL6LAB)
                    Dim dbColHeader6Cost As Double = s(K1_COL6MAT)
                    'Temporary until colheade2 tax report is written
                    Dim dbColHeader6Tax As Double = s(K1_COL6TAX)
                    ' Columns 7 and 8 and every per-column total are passed as zero.
                    Dim dbColHeader7Tot As Double = 0
                    Dim dbColHeader7Quan As Double = 0
                    Dim dbColHeader7Labor As Double = 0
                    Dim dbColHeader7Cost As Double = 0
                    Dim dbColHeader8Tot As Double = 0
                    Dim dbColHeader8Quan As Double = 0
                    Dim dbColHeader8Labor As Double = 0
                    Dim dbColHeader8Cost As Double = 0
                    Dim dbColHeader8Tax As Double = 0

                    ' Lines without a part number are skipped silently; a refused part is logged
                    ' with the ErrorDescription that AddPart left behind.
                    If Not String.IsNullOrEmpty(szPartNum) Then
                        ReportProgress("Adding Part " & szPartNum)
                        If Not AddPart(szPartCat, szPartNumCat, szPartNum, szPartDesc, szMfg, szPartNumGroup, dbColHeader1Quan, dbColHeader1Cost, dbColHeader1Tot, dbColHeader1TaxTot, dbLaborTime, dbLaborCost, dbTotLabCost, dbColHeader1Tax, dbColHeader2Tot, dbColHeader2Labor, dbColHeader2Cost, dbColHeader2Tax, dbColHeader3Tot, dbColHeader3Labor, dbColHeader3Cost, dbColHeader3Tax, dbColHeader4Tot, dbColheader4Labor, dbColHeader4Cost, dbColHeader4Tax, dbColHeader5Tot, dbColHeader5Labor, dbColHeader5Cost, dbColHeader5Tax, dbColHeader6Tot, dbColHeader6Labor, dbColHeader6Cost, dbColHeader6Tax, dbColHeader7Tot, dbColHeader7Quan, dbColHeader7Labor, dbColHeader7Cost, dbColHeader8Tot, dbColHeader8Quan, dbColHeader8Labor, dbColHeader8Cost, dbColHeader8Tax) Then
                            WarningsList.Add("Unable to add part " & szPartNum & " " & ErrorDescription)
                        End If
                    End If

                End If
                ' Cancellation is checked once per line, after that line is handled, and it also
                ' skips the subpart phase.
                If (Cancelled) Then Exit While
                szLine = m_objSourceFile1.Readline
            End While
            If (ImportSubparts And Not Cancelled) Then
                szLine = m_objSourceFile2.Readline
                While Not String.IsNullOrEmpty(szLine)
                    ' Offsetting by the first file's length keeps progress rising from where the
                    ' first loop ended.
                    ProgressPosition = m_objSourceFile1.Length + m_objSourceFile2.Position
                    ' Subpart lines of 80 characters or fewer are skipped.
                    If (szLine.Length > 80) Then
                        Dim s() As String = szLine.Split("ý"c)
                        Dim i As Integer
                        For i = 0 To s.Length - 1
                            s(i) = s(i).Trim
                        Next
                        Dim szAssemblyNum = s(K2_ASSEMBLY)
                        Dim szPartNum = s(K2_PART)
                        Dim szPartCat = s(K2_CAT)
                        Dim szPartNumCat = s(K2_CAT)
                        Dim szPartDesc = s(K2_DESC)
                        ' Manufacturer, group and the running totals are passed to AddSubPart as
                        ' blank or zero.
                        Dim szMfg = ""
                        Dim szPartNumGroup = ""
                        Dim dbPartCost = Val(s(K2_COST))
                        Dim dbQuan = Val(s(K2_QUAN))
                        Dim dbPartCostTot As Double = 0

                        Dim dbColHeader1Quan As Double = 0

                        Dim dbColHeader1Cost As Double = 0
                        ' A subpart is added only when both its assembly number and its own part
                        ' number are present.
                        If Not String.IsNullOrEmpty(szAssemblyNum) And Not String.IsNullOrEmpty(szPartNum) Then
                            ReportProgress("Adding subpart " & szPartNum & " to assemby " & szAssemblyNum)
                            If Not AddSubPart(szPartCat, szPartNumCat, szAssemblyNum, szPartNum, szPartDesc, szMfg, szPartNumGroup, dbPartCost, dbQuan, dbPartCostTot, dbColHeader1Quan, dbColHeader1Cost) Then
                                WarningsList.Add("Unable to add sub part " & szPartNum & " for master part " & szAssemblyNum & " " & ErrorDescription)
                            End If
                        End If
                    End If

                    If (Cancelled) Then Exit While
                    szLine = m_objSourceFile2.Readline
                End While

            End If

            Return True
        Catch e As Exception
            ErrorDescription = e.Message
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Each reader is closed in its own Try, so a reader left Nothing by a failed Initialize, or a
    ''' failing Close, does not keep the other from being released.
    ''' </summary>
    Protected Overrides Sub Deinitialize()
        Try
            m_objSourceFile1.Close()
            m_objSourceFile1 = Nothing
        Catch e As Exception
        End Try
        Try
            m_objSourceFile2.Close()
            m_objSourceFile2 = Nothing
        Catch e As Exception
        End Try

    End Sub
End Class
