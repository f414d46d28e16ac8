' Imports a flat-rate catalogue from fixed-position text files in Directory. REPAIRS.TXT supplies
' one repair item per line for AddPart, PARTS.TXT links parts to those items for AddSubPart, and
' three space-separated lookup files are loaded into name/value lists. Initialize opens both data
' readers and fills the lists, so it has to run before Process; Deinitialize closes the readers.
' Process reads every repair line first and the part links second, the latter only when
' ImportSubparts is set and no cancel has come. Failed adds become warnings, and exceptions end
' the run with ErrorDescription set.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Public Class clsFlatRateImportProfitStratagies
    Inherits clsFlatRateImportBase

    ''' <summary>
    ''' One entry of a lookup file: the text before the first space as Name and the trimmed text
    ''' after it as Value.
    ''' </summary>
    Protected Class PSNameValue
        Property Name As String = ""
        Property Value As String = ""
    End Class
    ''' <summary>
    ''' Readers for REPAIRS.TXT and PARTS.TXT, opened in Initialize and closed in Deinitialize.
    ''' </summary>
    Protected m_objSourceFile1 As BinaryStreamReader = Nothing
    Protected m_objSourceFile2 As BinaryStreamReader = Nothing

    ''' <summary>
    ''' Lookup lists filled from GROUPS.TXT, SUBGROUPS.TXT and Manufact.TXT by Initialize; Process
    ''' resolves manufacturer codes through the third list.
    ''' </summary>
    Protected m_listGroups As New List(Of PSNameValue)
    Protected m_listSubGroups As New List(Of PSNameValue)
    Protected m_listManufact As New List(Of PSNameValue)

    ''' <summary>
    ''' Sets the system ID and the captions of the three priced columns; the other five captions are
    ''' empty.
    ''' </summary>
    Public Sub New()
        m_szFlatRateSystemID = "PS"

        ColHeader1Default = "Regular"
        ColHeader2Default = "Overtime"
        ColHeader3Default = "Agreement"
        ColHeader4Default = ""
        ColHeader5Default = ""
        ColHeader6Default = ""
        ColHeader7Default = ""
        ColHeader8Default = ""


    End Sub
    ''' <summary>
    ''' Each Close has its own Try, so a failure on the first reader does not leave the second open.
    ''' This includes a reader that was never opened.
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
    ''' Opens both data files, then loads the three lookup files. A missing file or a malformed
    ''' lookup line raises an exception that becomes ErrorDescription and a False result, and
    ''' readers opened before the failure stay open until Deinitialize.
    ''' </summary>
    Protected Overrides Function Initialize() As Boolean
        Try
            m_objSourceFile1 = New BinaryStreamReader(Directory & "\REPAIRS.TXT")
            If (m_objSourceFile1 Is Nothing) Then Throw New ApplicationException("Unable to open source file:" & Directory & "\REPAIRS.TXT")

            m_objSourceFile2 = New BinaryStreamReader(Directory & "\PARTS.TXT")
            If (m_objSourceFile2 Is Nothing) Then Throw New ApplicationException("Unable to open source file:" & Directory & "\PARTS.TXT")

            LoadNameValueFile(Directory & "\GROUPS.TXT", m_listGroups)
            LoadNameValueFile(Directory & "\SUBGROUPS.TXT", m_listSubGroups)
            LoadNameValueFile(Directory & "\Manufact.TXT", m_listManufact)

            Return True
        Catch ex As Exception
            ErrorDescription = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads a lookup file into lst, replacing its previous contents; each line splits at its first
    ''' space, so ABC Acme Tools gives Name ABC and Value Acme Tools. Reading stops at the first
    ''' empty line. A line with no space makes IndexOf return -1, and Substring(0, -1) then throws
    ''' ArgumentOutOfRangeException, which Initialize reports as a failure.
    ''' </summary>
    Private Sub LoadNameValueFile(szFilename As String, ByRef lst As List(Of PSNameValue))
        Dim szLine As String

        lst.Clear()
        Dim rdrFile As New BinaryStreamReader(szFilename)

        szLine = rdrFile.Readline()
        Do While (Not String.IsNullOrEmpty(szLine))

            Dim nPos As Integer = szLine.IndexOf(" ")
            Dim item As New PSNameValue
            With item
                .Name = szLine.Substring(0, nPos)
                .Value = szLine.Substring(nPos + 1).Trim
            End With
            lst.Add(item)

            szLine = rdrFile.Readline()
        Loop

        rdrFile.Close()
    End Sub
    ''' <summary>
    ''' Returns the Value of the first entry whose Name matches ignoring case, or an empty string
    ''' when none does. szName is trimmed before comparing and stored names are not. With duplicate
    ''' names, the earliest line of the file wins.
    ''' </summary>
    Private Function FindValueByName(szName As String, ByRef lst As List(Of PSNameValue)) As String
        For Each item In lst
            If (item.Name.ToUpper = szName.ToUpper.Trim) Then Return item.Value
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Thin wrappers over FindValueByName for each lookup list; with no As clause they return
    ''' Object under Option Strict Off, holding the String found.
    ''' </summary>
    Private Function FindGroupByName(szName As String)
        Return FindValueByName(szName, m_listGroups)
    End Function
    Private Function FindSubGroupByName(szName As String)
        Return FindValueByName(szName, m_listSubGroups)
    End Function
    Private Function FindManufactByName(szName As String)
        Return FindValueByName(szName, m_listManufact)
    End Function

    ''' <summary>
    ''' Reads REPAIRS.TXT by position: every field comes from ParseStringFromLine or
    ''' ParseDoubleFromLine with a fixed start and width, so the line layout has to match these
    ''' numbers. All repair lines are submitted before any part link. Returns True after a cancel as
    ''' well as after a full run.
    ''' </summary>
    Protected Overrides Function Process() As Boolean
        Dim szLine As String

        Try
            ' IIf evaluates both branches, so PARTS.TXT's Length is read even when subparts are
            ' off; the total covers both files only when links are imported.
            ProgressTotal = m_objSourceFile1.Length() + IIf(ImportSubparts, m_objSourceFile2.Length(), 0)
            ProgressPosition = 0

            szLine = m_objSourceFile1.Readline()
            ' An empty line ends this pass the same as end of input.
            Do While (Not String.IsNullOrEmpty(szLine))

                ProgressPosition = m_objSourceFile1.Position()

                Dim szPartNo As String = ParseStringFromLine(szLine, 0, 6)
                ' Category text is cut to at most 36 characters with Strings.Left.
                Dim szMaincategory As String = Strings.Left(ParseStringFromLine(szLine, 7, 3), 36)
                Dim szSubcategory As String = Strings.Left(ParseStringFromLine(szLine, 11, 3), 36)
                Dim szDescription As String = ParseStringFromLine(szLine, 15, 45)
                Dim szManufact As String = ""
                Dim szMATaxable As String = ""
                ' Markup, manufacturer and taxable flag are not in the repair line and go to
                ' AddPart as 0 or empty.
                Dim dMarkup As Double = 0
                Dim dMaterialRegular As Double = ParseDoubleFromLine(szLine, 107, 7)
                Dim dMaterialOvertime As Double = ParseDoubleFromLine(szLine, 139, 7)
                Dim dMaterialAgreement As Double = ParseDoubleFromLine(szLine, 171, 7)
                Dim dLaborHoursRegular As Double = ParseDoubleFromLine(szLine, 61, 5)
                Dim dLaborHoursOvertime As Double = ParseDoubleFromLine(szLine, 99, 7)
                Dim dLaborHoursAgreement As Double = ParseDoubleFromLine(szLine, 107, 7)
                ' Labor for the first column is the sum of two adjacent fields, e.g. 12.50 + 3.00
                ' gives 15.50; overtime labor and the overtime total below are built the same way.
                Dim dLaborRegular As Double = ParseDoubleFromLine(szLine, 115, 7) + ParseDoubleFromLine(szLine, 123, 7)
                Dim dTaxRegular As Double = 0
                Dim dOtherCostRegular As Double = ParseDoubleFromLine(szLine, 131, 7)
                Dim dTotalCostRegular As Double = ParseDoubleFromLine(szLine, 139, 7)
                Dim dLaborOvertime As Double = ParseDoubleFromLine(szLine, 147, 7) + ParseDoubleFromLine(szLine, 155, 7)
                Dim dMaterialOvertime1 As Double = 0
                Dim dTaxOvertime As Double = ParseDoubleFromLine(szLine, 163, 7)
                Dim dOtherCostOvertime As Double = ParseDoubleFromLine(szLine, 171, 7)
                Dim dTotalCostOvertime As Double = ParseDoubleFromLine(szLine, 179, 7) + ParseDoubleFromLine(szLine, 187, 7)
                ' Every value from here down is a constant 0, passed so that AddPart still
                ' receives its full positional argument list.
                Dim dMaterialAgreement1 As Double = 0
                Dim dLaborAgreement As Double = 0
                Dim dTaxAgreement As Double = 0
                Dim dOtherCostsAgreement As Double = 0
                Dim dTotalCostAgreement As Double = 0
                Dim dMaterialCNRegular As Double = 0
                Dim dMaterialCNOvertime As Double = 0
                Dim dMaterialCNAgreement As Double = 0
                Dim dLaborCNRegular As Double = 0
                Dim dTaxCNRegular As Double = 0
                Dim dOtherCostsCNRegular As Double = 0
                Dim dTotalCostCNRegular As Double = 0
                Dim dLaborCNOvertime As Double = 0
                Dim dTaxCNOvertime As Double = 0
                Dim dOtherCostsCNOvertime As Double = 0
                Dim dTotalCostCNOvertime As Double = 0
                Dim dLaborCNAgreement As Double = 0
                Dim dTaxCNAgreement As Double = 0
                Dim dOtherCostsCNAgreement As Double = 0
                Dim dTotalCostCNAgreement As Double = 0
                Dim dTotalCostbNAgreement As Double = 0
                ' Lines whose part-number field is empty are skipped without a warning.
                If ((Not String.IsNullOrEmpty(szPartNo))) Then
                    ReportProgress("Adding Part " & szPartNo)

                    ' Arguments are matched by position to AddPart's parameters; a False result
                    ' adds a warning with ErrorDescription and the next line is still processed.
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
                             dLaborRegular,
                             dTaxRegular,
                             dOtherCostRegular,
                             dTotalCostRegular,
                             dLaborOvertime,
                             dMaterialOvertime1,
                             dTaxOvertime,
                             dOtherCostOvertime,
                             dTotalCostOvertime,
                             dLaborAgreement,
                             dMaterialAgreement1,
                             dTaxAgreement,
                             dOtherCostsAgreement,
                             dTotalCostAgreement,
                             dLaborCNRegular,
                             dMaterialCNRegular,
                             dTaxCNRegular,
                             dOtherCostsCNRegular,
                             dTotalCostCNRegular,
                             dLaborCNOvertime,
                             dMaterialCNOvertime,
                             dTaxCNOvertime,
                             dOtherCostsCNOvertime,
                             dTotalCostCNOvertime,
                             dLaborCNAgreement,
                             dMaterialCNAgreement,
                             dTaxCNAgreement,
                             dOtherCostsCNAgreement,
                             dTotalCostCNAgreement,
                             dTotalCostbNAgreement)) Then
                        WarningsList.Add("Unable to add part " & szPartNo & " " & ErrorDescription)
                    End If

                End If
                ' Cancel takes effect after the current line and also suppresses the part-link
                ' pass.
                If (Cancelled) Then Exit Do

                szLine = m_objSourceFile1.Readline()
            Loop

            If (ImportSubparts And (Not Cancelled)) Then
                szLine = m_objSourceFile2.Readline()
                Do While (Not String.IsNullOrEmpty(szLine))

                    ' Progress continues from the end of REPAIRS.TXT: lengths 1000 and 500 with
                    ' position 200 here report 1200 of 1500.
                    ProgressPosition = m_objSourceFile1.Length() + m_objSourceFile2.Position()

                    Dim szParentPartNumber As String = ParseStringFromLine(szLine, 0, 6)
                    ' P is appended to the part number, so 123456 becomes 123456P. Because of the
                    ' suffix this value is never empty, so only an empty parent number can cause a
                    ' line to be skipped below.
                    Dim szSubPartNumber As String = ParseStringFromLine(szLine, 7, 6) & "P"
                    ' Every linked part is filed under the fixed category Parts at both levels.
                    Dim szSubPartMaincategory As String = "Parts"
                    Dim szSubPartSubcategory As String = "Parts"
                    Dim szSubPartDescription As String = ParseStringFromLine(szLine, 14, 30)
                    ' The manufacturer code is resolved through the Manufact.TXT list; an unknown
                    ' code gives an empty name rather than an error.
                    Dim szSubPartManufact As String = FindManufactByName(ParseStringFromLine(szLine, 50, 3))
                    Dim szSubPartMATaxable As String = ""
                    Dim dSubPartUnitCost As Double = ParseDoubleFromLine(szLine, 100, 7)
                    ' The count is read as an integer and widened to Double for AddSubPart.
                    Dim dSubPartCount As Double = ParseIntegerFromLine(szLine, 108, 4)
                    ' All three markup values are set to the unit cost, so a cost of 4.25 is sent
                    ' three times as 4.25.
                    Dim dSubPartMarkupRegular As Double = dSubPartUnitCost
                    Dim dSubPartMarkupOvertime As Double = dSubPartUnitCost
                    Dim dSubPartMarkupAgreement As Double = dSubPartUnitCost

                    If ((Not String.IsNullOrEmpty(szParentPartNumber)) And (Not String.IsNullOrEmpty(szSubPartNumber))) Then

                        ReportProgress("Adding subpart " & szSubPartNumber & " to assemby " & szParentPartNumber)
                        ' A failed link becomes a warning naming both part numbers and
                        ' ErrorDescription, and the pass continues.
                        If (Not AddSubPart(szSubPartMaincategory,
                                                       szSubPartSubcategory,
                                                       szParentPartNumber,
                                                       szSubPartNumber,
                                                       szSubPartDescription,
                                                       szSubPartManufact,
                                                       szSubPartMATaxable,
                                                       dSubPartUnitCost,
                                                       dSubPartCount,
                                                       dSubPartMarkupRegular, dSubPartMarkupOvertime, dSubPartMarkupAgreement)) Then
                            WarningsList.Add("Unable to add sub part " & szSubPartNumber & " for master part " & szParentPartNumber & " " & ErrorDescription)
                        End If

                    End If

                    ' Cancel ends the link pass after the current line; the method still returns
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
