' Imports a priced flat-rate catalogue from two tab-delimited text files in Directory.
' FRPUNVA1.TXT supplies one part per line, and FRPUNVA2.TXT supplies assembly-to-subpart links.
' Initialize opens both readers. Process reads the first file line by line and hands each record
' to AddPart, then reads the second file and hands each link to AddSubPart, but only when
' ImportSubparts is set and the run was not cancelled. Deinitialize closes both readers, progress
' is measured across both files, and a failed record becomes an entry in WarningsList rather than
' stopping the run.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Public Class clsFlatRateImportNationalStandardPricingGuide
    Inherits clsFlatRateImportBase

    ''' <summary>
    ''' Field indexes into the array that ParseTabDelimetedLine returns for a FRPUNVA1.TXT line;
    ''' indexes 0, 4, 6 and 7 are never read.
    ''' </summary>
    Const K1_CAT As Integer = 1
    Const K1_PART As Integer = 2
    Const K1_DESC As Integer = 3

    ''' <summary>
    ''' Six price column groups follow, each five fields wide in the order material, labor, other,
    ''' tax, total, with one unread field between groups: group 1 is 8 to 12, group 2 starts at 8 +
    ''' 6 = 14, and group 6 ends at 42, so a line must yield at least 43 fields or the indexing
    ''' throws and the whole import stops with False.
    ''' </summary>
    Const K1_LABTIME As Integer = 5 '5
    Const K1_COL1MAT As Integer = 8 '8
    Const K1_COL1LAB As Integer = 9 '9
    Const K1_COL1OTH As Integer = 10 '10
    Const K1_COL1TAX As Integer = 11 '11
    Const K1_COL1TOT As Integer = 12 '12
    Const K1_COL2MAT As Integer = 14
    Const K1_COL2LAB As Integer = 15
    Const K1_COL2OTH As Integer = 16
    Const K1_COL2TAX As Integer = 17
    Const K1_COL2TOT As Integer = 18
    Const K1_COL3MAT As Integer = 20
    Const K1_COL3LAB As Integer = 21
    Const K1_COL3OTH As Integer = 22
    Const K1_COL3TAX As Integer = 23
    Const K1_COL3TOT As Integer = 24
    Const K1_COL4MAT As Integer = 26
    Const K1_COL4LAB As Integer = 27
    Const K1_COL4OTH As Integer = 28
    Const K1_COL4TAX As Integer = 29
    Const K1_COL4TOT As Integer = 30
    Const K1_COL5MAT As Integer = 32
    Const K1_COL5LAB As Integer = 33
    Const K1_COL5OTH As Integer = 34
    Const K1_COL5TAX As Integer = 35
    Const K1_COL5TOT As Integer = 36
    Const K1_COL6MAT As Integer = 38
    Const K1_COL6LAB As Integer = 39
    Const K1_COL6OTH As Integer = 40
    Const K1_COL6TAX As Integer = 41
    Const K1_COL6TOT As Integer = 42

    ''' <summary>
    ''' Field indexes for FRPUNVA2.TXT lines, each naming a parent assembly and one subpart; indexes
    ''' 0, 5 and 7 are not read.
    ''' </summary>
    Const K2_ASSEMBLY As Integer = 1
    Const K2_CAT As Integer = 2
    Const K2_PART As Integer = 3
    Const K2_DESC As Integer = 4
    Const K2_MFG As Integer = 6
    Const K2_COST As Integer = 8
    Const K2_RETAILPRICE As Integer = 9
    Const K2_QUAN As Integer = 10
    ''' <summary>
    ''' Readers for the part file and the link file; created by Initialize, closed and cleared by
    ''' Deinitialize, and Process expects both to be open.
    ''' </summary>
    Protected m_objSourceFile1 As BinaryStreamReader = Nothing
    Protected m_objSourceFile2 As BinaryStreamReader = Nothing

    ''' <summary>
    ''' Sets the flat-rate system ID and the default captions of the price columns; only the first
    ''' three columns get a caption, and the other five default to empty.
    ''' </summary>
    Public Sub New()
        m_szFlatRateSystemID = "NS"
        ColHeader1Default = "Service Agmt"
        ColHeader2Default = "Standard Rate"
        ColHeader3Default = "Premium Rate"
        ColHeader4Default = ""
        ColHeader5Default = ""
        ColHeader6Default = ""
        ColHeader7Default = ""
        ColHeader8Default = ""
    End Sub
    ''' <summary>
    ''' Each reader is closed in its own Try, so an error on the first does not stop the second from
    ''' being closed. Such an error includes a NullReferenceException when Initialize never created
    ''' the reader.
    ''' </summary>
    Protected Overrides Sub Deinitialize()
        Try
            m_objSourceFile1.Close()
            m_objSourceFile1 = Nothing
        Catch ex As Exception

        End Try
        Try
            m_objSourceFile2.Close()
            m_objSourceFile2 = Nothing
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens both source files from Directory; any exception becomes ErrorDescription and a False
    ''' result, so callers test the return value. If the second open fails, the first reader stays
    ''' open until Deinitialize.
    ''' </summary>
    Protected Overrides Function Initialize() As Boolean
        Try
            m_objSourceFile1 = New BinaryStreamReader(Directory & "\FRPUNVA1.TXT")
            If (m_objSourceFile1 Is Nothing) Then Throw New ApplicationException("Unable to open source file:" & Directory & "\FRPUNVA1.TXT")

            m_objSourceFile2 = New BinaryStreamReader(Directory & "\FRPUNVA2.TXT")
            If (m_objSourceFile2 Is Nothing) Then Throw New ApplicationException("Unable to open source file:" & Directory & "\FRPUNVA2.TXT")

            Return True
        Catch ex As Exception
            ErrorDescription = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs two passes: every part line first, then every link line, so all parts are submitted
    ''' before any subpart link. The method returns True when the passes end, including after a
    ''' cancel. It returns False with ErrorDescription set only when an exception escapes, such as a
    ''' text field that cannot convert to Double.
    ''' </summary>
    Protected Overrides Function Process() As Boolean
        Dim szLine As String

        Try
            ' IIf evaluates both branches, so the link file's Length is read even when
            ' ImportSubparts is off; with lengths 1000 and 500 the total is 1500 when subparts are
            ' imported, else 1000.
            ProgressTotal = m_objSourceFile1.Length() + IIf(ImportSubparts, m_objSourceFile2.Length(), 0)
            ProgressPosition = 0

            szLine = m_objSourceFile1.Readline()
            ' The loop stops at the first empty line as well as at end of input, so records after
            ' a blank line are not read.
            Do While (Not String.IsNullOrEmpty(szLine))

                ProgressPosition = m_objSourceFile1.Position()

                Dim aryLine() As String = ParseTabDelimetedLine(szLine, False)

                Dim szPartNo As String = aryLine(K1_PART)
                Dim szMaincategory As String = aryLine(K1_CAT)
                ' Main and sub category come from the same field, so both carry the same text.
                Dim szSubcategory As String = aryLine(K1_CAT)
                Dim szDescription As String = aryLine(K1_DESC)
                Dim szManufact As String = ""
                Dim szMATaxable As String = ""
                Dim dMarkup As Double = 0
                ' Val reads the leading number and gives 0 for blank or non-numeric text, so these
                ' three fields cannot throw; for example, 12.5x gives 12.5.
                Dim dMaterialRegular As Double = Val(aryLine(K1_COL1MAT))
                Dim dMaterialOvertime As Double = Val(aryLine(K1_COL2MAT))
                Dim dMaterialAgreement As Double = Val(aryLine(K1_COL3MAT))
                ' The labor-time field is divided by 60, so 90 becomes 1.5 and a blank field
                ' becomes 0.
                Dim dLaborHoursRegular As Double = Val(aryLine(K1_LABTIME)) / 60
                ' From here on, fields are assigned straight to Double, which under Option Strict
                ' Off converts with CDbl rules. A blank or non-numeric field throws
                ' InvalidCastException, and the Catch then ends the whole import with False
                ' instead of skipping the line.
                Dim dLaborHoursOvertime As Double = aryLine(K1_COL1LAB)
                Dim dLaborHoursAgreement As Double = aryLine(K1_COL1MAT)
                Dim dTaxRegular As Double = aryLine(K1_COL1TAX)
                Dim dOtherCostsRegular As Double = aryLine(K1_COL1OTH)
                Dim dTotalCostRegular As Double = aryLine(K1_COL1TOT)
                Dim dLaborOvertime As Double = aryLine(K1_COL2LAB)
                Dim dMaterialOvertime1 As Double = aryLine(K1_COL2MAT)
                Dim dTaxOvertime As Double = aryLine(K1_COL2TAX)
                Dim dOtherCostsOvertime As Double = aryLine(K1_COL2OTH)
                Dim dTotalCostOvertime As Double = aryLine(K1_COL2TOT)
                Dim dLaborAgreement As Double = aryLine(K1_COL3LAB)
                Dim dMaterialAgreement1 As Double = aryLine(K1_COL3MAT)
                Dim dTaxAgreement As Double = aryLine(K1_COL3TAX)
                Dim dOtherCostsAgreement As Double = aryLine(K1_COL3OTH)
                Dim dTotalCostAgreement As Double = aryLine(K1_COL3TOT)
                Dim dLaborCNRegular As Double = aryLine(K1_COL4LAB)
                Dim dMarateialCNRegular As Double = aryLine(K1_COL4MAT)
                Dim dTaxCNRegular As Double = aryLine(K1_COL4TAX)
                Dim dOtherCostsCNRegular As Double = aryLine(K1_COL4OTH)
                Dim dTotalCostCNRegular As Double = aryLine(K1_COL4TOT)
                Dim dLaborCNOvertime As Double = aryLine(K1_COL5LAB)
                Dim dMARateialCNOvertime As Double = aryLine(K1_COL5MAT)
                Dim dTaxCNOvertime As Double = aryLine(K1_COL5TAX)
                Dim dOtherCostsCNOvertime As Double = aryLine(K1_COL5OTH)
                Dim dTotalCostCNOvertime As Double = aryLine(K1_COL5TOT)
                Dim dLaborCNAgreement As Double = aryLine(K1_COL6LAB)
                Dim dMaterialCNAgreement As Double = aryLine(K1_COL6MAT)
                Dim dTaxCNAgreement As Double = aryLine(K1_COL6TAX)
                Dim dOtherCostsCNAgreement As Double = aryLine(K1_COL6OTH)
                Dim dTotalCostCNAgreement As Double = aryLine(K1_COL6TOT)
                ' These totals, prices and markups are not read from the file and go to AddPart as
                ' 0.
                Dim dTotalCostbNAgreement As Double = 0
                Dim dTotalCostbNRegular As Double = 0
                Dim dTotalCostbNOvertime As Double = 0
                Dim dPriceRegular As Double = 0
                Dim dPriceOvertime As Double = 0
                Dim dPriceAgreement As Double = 0
                Dim dMarkupRegular As Double = 0
                Dim dMarkupOvertime As Double = 0
                ' Lines with an empty part number are skipped without a warning, but their numeric
                ' fields were already converted above, so a bad value on such a line still ends
                ' the import.
                If ((Not String.IsNullOrEmpty(szPartNo))) Then
                    ReportProgress("Adding Part " & szPartNo)

                    ' Arguments are positional, so their order has to line up with AddPart's
                    ' parameter list; a False result records a warning with ErrorDescription and
                    ' the loop moves on to the next line.
                    If (Not AddPart(szMaincategory,
                                szSubcategory,
                                szPartNo,
                                szDescription,
                                szManufact,
                                szMATaxable,
                                dMarkup,
                                dMaterialRegular,
                                dMaterialOvertime,
                                dMaterialAgreement,
                                dLaborHoursRegular,
                                dLaborHoursOvertime,
                                dLaborHoursAgreement,
                                dTaxRegular,
                                dOtherCostsRegular,
                                dLaborOvertime,
                                dMaterialOvertime1,
                                dTaxOvertime,
                                dOtherCostsOvertime,
                                dLaborAgreement,
                                dMaterialAgreement1,
                                dTaxAgreement,
                                dOtherCostsAgreement,
                                dLaborCNRegular,
                                dMarateialCNRegular,
                                dTaxCNRegular,
                                dOtherCostsCNRegular,
                                dLaborCNOvertime,
                                dMARateialCNOvertime,
                                dTaxCNOvertime,
                                dOtherCostsCNOvertime,
                                dLaborCNAgreement,
                                dMaterialCNAgreement,
                                dTaxCNAgreement,
                                dOtherCostsCNAgreement,
                                dTotalCostbNAgreement,
                                dTotalCostbNRegular,
                                dTotalCostbNOvertime,
                                dPriceRegular,
                                dPriceOvertime,
                                dPriceAgreement,
                                dMarkupRegular,
                                dMarkupOvertime)) Then
                        WarningsList.Add("Unable to add part " & szPartNo & " " & ErrorDescription)
                    End If

                End If
                ' Cancel is checked after each record, so the current record is finished before
                ' the loop exits, and the link pass below is then skipped as well.
                If (Cancelled) Then Exit Do

                szLine = m_objSourceFile1.Readline()
            Loop

            If (ImportSubparts And (Not Cancelled)) Then
                szLine = m_objSourceFile2.Readline()
                Do While (Not String.IsNullOrEmpty(szLine))

                    ' Progress continues past the end of the first file: with lengths 1000 and
                    ' 500, position 200 in the link file reports 1200 of 1500.
                    ProgressPosition = m_objSourceFile1.Length() + m_objSourceFile2.Position()

                    Dim aryLine() As String = ParseTabDelimetedLine(szLine, False)

                    Dim szParentPartNumber As String = aryLine(K2_ASSEMBLY)
                    Dim szSubPartNumber As String = aryLine(K2_PART)
                    Dim szSubPartMaincategory As String = aryLine(K2_CAT)
                    ' As for parts, main and sub category share one field.
                    Dim szSubPartSubcategory As String = aryLine(K2_CAT)
                    Dim szSubPartDescription As String = aryLine(K2_DESC)
                    Dim szSubPartManufact As String = aryLine(K2_MFG)
                    Dim szSubPartMATaxable As String = ""
                    ' Val makes cost, quantity and retail price 0 when blank or non-numeric, so no
                    ' conversion in this pass can throw; both markups are sent as 0.
                    Dim dSubPartUnitCost As Double = Val(aryLine(K2_COST))
                    Dim dSubPartCount As Double = Val(aryLine(K2_QUAN))
                    Dim dSubPartUnitPrice As Double = Val(aryLine(K2_RETAILPRICE))
                    Dim dSubPartMarkupRegular As Double = 0
                    Dim dSubPartMarkupOvertime As Double = 0

                    ' A link needs both the assembly number and the subpart number; a line missing
                    ' either is skipped silently.
                    If ((Not String.IsNullOrEmpty(szParentPartNumber)) And (Not String.IsNullOrEmpty(szSubPartNumber))) Then

                        ReportProgress("Adding subpart " & szSubPartNumber & " to assemby " & szParentPartNumber)
                        ' A failed link is logged in WarningsList with both part numbers and
                        ' ErrorDescription, and the pass continues.
                        If (Not AddSubPart(szSubPartMaincategory,
                                                    szSubPartSubcategory,
                                                    szParentPartNumber,
                                                    szSubPartNumber,
                                                    szSubPartDescription,
                                                    szSubPartManufact,
                                                    szSubPartMATaxable,
                                                    dSubPartUnitCost,
                                                    dSubPartCount, dSubPartUnitPrice,
                                                    dSubPartMarkupRegular, dSubPartMarkupOvertime)) Then
                            WarningsList.Add("Unable to add sub part " & szSubPartNumber & " for master part " & szParentPartNumber & " " & ErrorDescription)
                        End If

                    End If
                    ' Cancel ends the link pass after the current line, and Process still returns
                    ' True.
                    If (Cancelled) Then Exit Do

                    szLine = m_objSourceFile2.Readline()
                Loop
            End If

            Return True
        Catch ex As Exception
            ErrorDescription = ex.Message
            Return False
        End Try
    End Function
End Class
