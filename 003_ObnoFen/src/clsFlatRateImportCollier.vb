' Imports a Collier flat-rate price book from two CSV files in Directory: CFRCSTL1.CSV holds one
' repair per line with six named price columns, and CFRCSTL2.CSV lists the inventory items that
' make up each repair. Initialize opens both readers, Process feeds the first file to AddPart and
' then, when ImportSubparts is set and nothing was cancelled, the second to AddSubPart, and
' Deinitialize closes them. Lines are split with ParseCSVLine and read by fixed position; refused
' adds become warnings, and any exception ends Process with False.
Imports System.IO

Public Class clsFlatRateImportCollier
    Inherits clsFlatRateImportBase

    ''' <summary>
    ''' Field positions in a CFRCSTL1.CSV line: after the codes, repair ID, description and time
    ''' come six groups of six fields, each a column name followed by labor cost, labor total,
    ''' material cost, material total and tax total. Position 0 is not read.
    ''' </summary>
    Private Const K1_RPTCODE = 1
    Private Const K1_DEPTCODE = 2
    Private Const K1_GROUPCODE = 3
    Private Const K1_REPAIR = 4
    Private Const K1_REPAIRID = 5
    Private Const K1_REPAIRDESC = 6
    Private Const K1_REPAIRTIME = 7
    Private Const K1_COLNAME1 = 8
    Private Const K1_LABCOST1 = 9
    Private Const K1_LABTOT1 = 10
    Private Const K1_MATCOST1 = 11
    Private Const K1_MATTOT1 = 12
    Private Const K1_TAXTOT1 = 13
    Private Const K1_COLNAME2 = 14
    Private Const K1_LABCOST2 = 15
    Private Const K1_LABTOT2 = 16
    Private Const K1_MATCOST2 = 17
    Private Const K1_MATTOT2 = 18
    Private Const K1_TAXTOT2 = 19
    Private Const K1_COLNAME3 = 20
    Private Const K1_LABCOST3 = 21
    Private Const K1_LABTOT3 = 22
    Private Const K1_MATCOST3 = 23
    Private Const K1_MATTOT3 = 24
    Private Const K1_TAXTOT3 = 25
    Private Const K1_COLNAME4 = 26
    Private Const K1_LABCOST4 = 27
    Private Const K1_LABTOT4 = 28
    Private Const K1_MATCOST4 = 29
    Private Const K1_MATTOT4 = 30
    Private Const K1_TAXTOT4 = 31
    Private Const K1_COLNAME5 = 32
    Private Const K1_LABCOST5 = 33
    Private Const K1_LABTOT5 = 34
    Private Const K1_MATCOST5 = 35
    Private Const K1_MATTOT5 = 36
    Private Const K1_TAXTOT5 = 37
    Private Const K1_COLNAME6 = 38
    Private Const K1_LABCOST6 = 39
    Private Const K1_LABTOT6 = 40
    Private Const K1_MATCOST6 = 41
    Private Const K1_MATTOT6 = 42
    Private Const K1_TAXTOT6 = 43

    ''' <summary>
    ''' Field positions in a CFRCSTL2.CSV line; only the group code, repair ID, inventory number,
    ''' description, cost and quantity are read.
    ''' </summary>
    Private Const K2_RPTCODE = 1
    Private Const K2_DEPTCODE = 2
    Private Const K2_GROUPCODE = 3
    Private Const K2_REPAIR = 4
    Private Const K2_REPAIRID = 5
    Private Const K2_INVENGROUP = 6
    Private Const K2_USERINVNUM = 7
    Private Const K2_INVENNUM = 8
    Private Const K2_INVENDESC = 9
    Private Const K2_COST = 10
    Private Const K2_QUAN = 11
    Private Const K2_COSTTOT = 12


    Protected m_objSourceFile1 As BinaryStreamReader = Nothing
    Protected m_objSourceFile2 As BinaryStreamReader = Nothing

    Public Sub New()
        m_szFlatRateSystemID = "CO"

        ColHeader1Default = "Primary Repair"
        ColHeader2Default = "Addl Repair"
        ColHeader3Default = "After Hr Prim"
        ColHeader4Default = "After Hr Addl"
        ColHeader5Default = "Serv Agr Prim"
        ColHeader6Default = "Serv Agr Addl"
        ColHeader7Default = ""
        ColHeader8Default = ""
    End Sub
    ''' <summary>
    ''' Each reader is closed in its own Try, so a Nothing reader or a failing Close on one still
    ''' lets the other be released.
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

    Protected Overrides Function Initialize() As Boolean
        Try
            ' Exceptions from opening either file are caught, turning into a False return with
            ' ErrorDescription set.
            m_objSourceFile1 = New BinaryStreamReader(Directory & "\CFRCSTL1.CSV")
            If (m_objSourceFile1 Is Nothing) Then Throw New System.ApplicationException("Unable to open source file:" & Directory & "\CFRCSTL1.CSV")
            m_objSourceFile2 = New BinaryStreamReader(Directory & "\CFRCSTL2.CSV")
            If (m_objSourceFile2 Is Nothing) Then Throw New System.ApplicationException("Unable to open source file:" & Directory & "\CFRCSTL2.CSV")
            Return True
        Catch e As Exception
            ErrorDescription = e.Message
            Return False
        End Try

    End Function
    Protected Overrides Function Process() As Boolean
        Try
            ' Progress covers the second file only when subparts will be imported; the second
            ' phase adds its position to the first file's length so the bar keeps rising.
            ProgressTotal = m_objSourceFile1.Length() + IIf(ImportSubparts, m_objSourceFile2.Length(), 0)
            ProgressPosition = 0

            Dim szLine As String = m_objSourceFile1.Readline
            ' The loop ends at the first Nothing or empty line; there is no length check, so a
            ' line parsed into fewer than 44 fields throws and ends the import.
            While Not String.IsNullOrEmpty(szLine)
                ProgressPosition = m_objSourceFile1.Position
                Dim szLineSplit() As String = ParseCSVLine(szLine, False)

                Dim szCategory = szLineSplit(K1_GROUPCODE)
                Dim szPartNum = szLineSplit(K1_REPAIRID)
                Dim szPartNumCat = szLineSplit(K1_GROUPCODE)
                Dim szPartDesc = szLineSplit(K1_REPAIRDESC)
                ' The manufacturer is the report code and department code run together; for
                ' example "R" and "12" give "R12".
                Dim szMfg = szLineSplit(K1_RPTCODE) & szLineSplit(K1_DEPTCODE)
                ' K1_MATTOT4 serves here only as the number 30, so the group is at most the first
                ' 30 characters of the description.
                Dim szPartNumGroup = Left(szLineSplit(K1_REPAIRDESC), K1_MATTOT4)
                Dim dbLaborTime As Double = 0
                ' The part cost is the largest of the six material totals, with Val turning blank
                ' or non-numeric text into 0; totals of 12, 40, 15, 0, 0 and 0 give 40.
                Dim dbPartCost As Double = Math.Max(Val(szLineSplit(K1_MATTOT1)), Math.Max(Val(szLineSplit(K1_MATTOT2)), Math.Max(Val(szLineSplit(K1_MATTOT3)), Math.Max(Val(szLineSplit(K1_MATTOT4)), Math.Max(Val(szLineSplit(K1_MATTOT5)), Val(szLineSplit(K1_MATTOT6)))))))
                Dim dbLaborCost As Double = 0
                Dim dbTotLabCost As Double = 0
                ' The repair time travels as the first column's quantity, while dbLaborTime stays
                ' 0.
                Dim dbColHeader1Quan As Double = Val(szLineSplit(K1_REPAIRTIME))
                ' Captions come from each line and overwrite the shared ColHeader properties, so
                ' the captions left after the loop are those of the last line read.
                ColHeader1 = szLineSplit(K1_COLNAME1)
                ' For each column the labor total is passed as its cost and the material total as
                ' its total; these direct assignments convert implicitly and throw on blank or
                ' non-numeric text, unlike the Val reads.
                Dim dbColHeader1Cost As Double = szLineSplit(K1_LABTOT1)
                Dim dbColHeader1Tot As Double = szLineSplit(K1_MATTOT1)
                Dim dbColHeader1Tax As Double = szLineSplit(K1_TAXTOT1)
                Dim dbColHeader2Quan As Double = 0
                ColHeader2 = szLineSplit(K1_COLNAME2)
                Dim dbColHeader2Cost As Double = szLineSplit(K1_LABTOT2)
                Dim dbColHeader2Tot As Double = szLineSplit(K1_MATTOT2)
                Dim dbColHeader2Tax As Double = szLineSplit(K1_TAXTOT2)
                Dim dbColHeader3Quan As Double = 0
                ColHeader3 = szLineSplit(K1_COLNAME3)
                Dim dbColHeader3Cost As Double = szLineSplit(K1_LABTOT3)
                Dim dbColHeader3Tot As Double = szLineSplit(K1_MATTOT3)
                Dim dbColHeader3Tax As Double = szLineSplit(K1_TAXTOT3)
                Dim dbColHeader4Quan As Double = 0
                ColHeader4 = szLineSplit(K1_COLNAME4)
                Dim dbColHeader4Cost As Double = szLineSplit(K1_LABTOT4)
                Dim dbColHeader4Tot As Double = szLineSplit(K1_MATTOT4)
                Dim dbColHeader4Tax As Double = szLineSplit(K1_TAXTOT4)
                Dim dbColHeader5Quan As Double = 0
                ColHeader5 = szLineSplit(K1_COLNAME5)
                Dim dbColHeader5Cost As Double = szLineSplit(K1_LABTOT5)
                Dim dbColHeader5Tot As Double = szLineSplit(K1_MATTOT5)
                Dim dbColHeader5Tax As Double = szLineSplit(K1_TAXTOT5)
                Dim dbColHeader6Quan As Double = 0
                ColHeader6 = szLineSplit(K1_COLNAME6)
                Dim dbColHeader6Cost As Double = szLineSplit(K1_LABTOT6)
                Dim dbColHeader6Tot As Double = szLineSplit(K1_MATTOT6)
                Dim dbColHeader6Tax As Double = szLineSplit(K1_TAXTOT6)
                Dim dbColHeader7Quan As Double = 0
                ColHeader7 = ""
                Dim dbColHeader7Cost As Double = 0
                Dim dbColHeader7Tot As Double = 0
                Dim dbColHeader7Tax As Double = 0
                Dim dbColHeader8Quan As Double = 0
                ColHeader8 = ""
                Dim dbColHeader8Cost As Double = 0
                Dim dbColHeader8Tot As Double = 0
                Dim dbColHeader8Tax As Double = 0
                Dim dbColHeader8TaxTot As Double = 0
                ' Repairs without an ID are skipped; a refused one is logged as a warning and the
                ' loop goes on.
                If Not String.IsNullOrEmpty(szPartNum) Then
                    ReportProgress("Adding Part " & szPartNum)
                    If Not AddPart(szCategory, szPartNumCat, szPartNum, szPartDesc, szMfg, szPartNumGroup, dbLaborTime, dbPartCost, dbLaborCost, dbTotLabCost, dbColHeader1Quan, dbColHeader1Cost, dbColHeader1Tot, dbColHeader1Tax, dbColHeader2Quan, dbColHeader2Cost, dbColHeader2Tot, dbColHeader2Tax, dbColHeader3Quan, dbColHeader3Cost, dbColHeader3Tot, dbColHeader3Tax, dbColHeader4Quan, dbColHeader4Cost, dbColHeader4Tot, dbColHeader4Tax, dbColHeader5Quan, dbColHeader5Cost, dbColHeader5Tot, dbColHeader5Tax, dbColHeader6Quan, dbColHeader6Cost, dbColHeader6Tot, dbColHeader6Tax, dbColHeader7Quan, dbColHeader7Cost, dbColHeader7Tot, dbColHeader7Tax, dbColHeader8Quan, dbColHeader8Cost, dbColHeader8Tot, dbColHeader8Tax, dbColHeader8TaxTot) Then
                        WarningsList.Add("Unable to add part " & szPartNum & " " & ErrorDescription)
                    End If
                End If
                If (Cancelled) Then Exit While
                szLine = m_objSourceFile1.Readline
            End While
            If (ImportSubparts And Not Cancelled) Then
                szLine = m_objSourceFile2.Readline
                While Not String.IsNullOrEmpty(szLine)
                    ProgressPosition = m_objSourceFile1.Length + m_objSourceFile2.Position
                    Dim szLineSplit() As String = ParseCSVLine(szLine, False)
                    Try
                        ' The repair ID names the assembly and the inventory number identifies the
                        ' subpart, while the group code fills both the category and the value
                        ' passed in AddSubPart's second position.
                        Dim szAssemblyNum = szLineSplit(K2_REPAIRID)
                        Dim szPartNumCat = szLineSplit(K2_INVENNUM)
                        Dim szPartCat = szLineSplit(K2_GROUPCODE)
                        Dim szPartNum = szLineSplit(K2_GROUPCODE)
                        Dim szPartDesc = szLineSplit(K2_INVENDESC)
                        Dim szMfg = ""
                        Dim szPartNumGroup = ""
                        Dim dbPartCost = Val(szLineSplit(K2_COST))
                        Dim dbQuan = Val(szLineSplit(K2_QUAN))
                        Dim dbPartCostTot As Double = 0
                        Dim dbColHeader1Quan As Double = 0
                        Dim dbColHeader1Cost As Double = 0
                        ' A subpart is added only when both the repair ID and the inventory number
                        ' are present.
                        If Not String.IsNullOrEmpty(szAssemblyNum) And Not String.IsNullOrEmpty(szPartNumCat) Then
                            ReportProgress("Adding subpart " & szPartNumCat & " to assemby " & szAssemblyNum)
                            If Not AddSubPart(szPartCat, szPartNum, szAssemblyNum, szPartNumCat, szPartDesc, szMfg, szPartNumGroup, dbPartCost, dbQuan, dbPartCostTot, dbColHeader1Quan, dbColHeader1Cost) Then
                                WarningsList.Add("Unable to add sub part " & szPartNumCat & " for master part " & szAssemblyNum & " " & ErrorDescription)
                            End If
                        End If
                    Catch ex As Exception
                        ErrorDescription = ex.Message
                        Return False

                    End Try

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
End Class
