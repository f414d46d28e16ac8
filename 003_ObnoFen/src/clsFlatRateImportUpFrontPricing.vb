' Imports a flat-rate catalogue from one tab-delimited file, UpFront Pricing.txt, in which each
' line carries a task and one part used by that task. Process sends a task to AddPart when its
' number differs from the previous line's. When ImportSubparts is set, it also sends every line's
' part to AddSubPart under that task. Initialize opens the reader, Deinitialize closes it, and
' progress follows the reader's position. Per-line failures become warnings, while an exception
' ends the run with ErrorDescription set and a False result.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Public Class clsFlatRateImportUpFrontPricing
    Inherits clsFlatRateImportBase

    ''' <summary>
    ''' Field indexes into the array from ParseTabDelimetedLine: 1 to 3 describe the task, 4 to 8
    ''' the part on the line, and 9 onward the task's labor time, cost and seven labor price
    ''' columns.
    ''' </summary>
    Const K1_TASK As Integer = 1
    Const K1_TASKDESC As Integer = 2
    Const K1_TASKCAT As Integer = 3

    Const K1_PART As Integer = 4
    Const K1_QUAN As Integer = 5
    Const K1_DESC As Integer = 6
    Const K1_COST As Integer = 7
    Const K1_CAT As Integer = 8
    Const K1_LABTIME As Integer = 9
    Const K1_TASKCOST As Integer = 10
    Const K1_COL1LAB As Integer = 11
    Const K1_COL2LAB As Integer = 12
    Const K1_COL3LAB As Integer = 13
    Const K1_COL4LAB As Integer = 14
    Const K1_COL5LAB As Integer = 15
    Const K1_COL6LAB As Integer = 16
    Const K1_COL7LAB As Integer = 17

    ''' <summary>
    ''' Reader for the single source file, created by Initialize and closed by Deinitialize.
    ''' </summary>
    Protected m_objSourceFile1 As BinaryStreamReader = Nothing

    ''' <summary>
    ''' Sets the system ID and captions for two priced columns; the remaining six captions are
    ''' empty.
    ''' </summary>
    Public Sub New()
        m_szFlatRateSystemID = "UP"

        ColHeader1Default = "Value Rate"
        ColHeader2Default = "Standard Rate"
        ColHeader3Default = ""
        ColHeader4Default = ""
        ColHeader5Default = ""
        ColHeader6Default = ""
        ColHeader7Default = ""
        ColHeader8Default = ""

    End Sub

    ''' <summary>
    ''' Closing inside Try means a reader that Initialize never created is ignored instead of
    ''' raising NullReferenceException out of Deinitialize.
    ''' </summary>
    Protected Overrides Sub Deinitialize()
        Try
            m_objSourceFile1.Close()
            m_objSourceFile1 = Nothing
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the source file; any exception becomes ErrorDescription and a False return.
    ''' </summary>
    Protected Overrides Function Initialize() As Boolean
        Try
            m_objSourceFile1 = New BinaryStreamReader(Directory & "\UpFront Pricing.txt")
            If (m_objSourceFile1 Is Nothing) Then Throw New ApplicationException("Unable to open source file:" & Directory & "\UpFront Pricing.txt")

            Return True
        Catch ex As Exception
            ErrorDescription = ex.Message
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Tasks are compared only with the previous line through szLastPartNo. Lines T1/P1, T1/P2,
    ''' T2/P3 give AddPart for T1, links P1 and P2 to T1, then AddPart for T2 and a link from P3 to
    ''' T2. If T1 appeared again after T2, AddPart would be called for it a second time.
    ''' </summary>
    Protected Overrides Function Process() As Boolean
        Dim szLastPartNo As String = ""
        Dim szLine As String

        Try
            ' Progress is the reader position against the length of the one source file.
            ProgressTotal = m_objSourceFile1.Length()
            ProgressPosition = 0

            szLine = m_objSourceFile1.Readline()
            ' The loop ends at the first empty line as well as at end of input.
            Do While (Not String.IsNullOrEmpty(szLine))

                ProgressPosition = m_objSourceFile1.Position()

                Dim aryLine() As String = ParseTabDelimetedLine(szLine, False)

                Dim szPartNo As String = aryLine(K1_TASK)
                Dim szMaincategory As String = aryLine(K1_TASKCAT)
                Dim szSubcategory As String = aryLine(K1_TASKCAT)
                Dim szDescription As String = aryLine(K1_TASKDESC)
                Dim szManufact As String = ""
                Dim szMATaxable As String = aryLine(K1_TASKDESC)
                ' Commas and double quotes are stripped before conversion, so a quoted 1,234.50
                ' becomes 1234.50, and Val gives 0 for blank text.
                Dim dMaterialRegular As Double = Val(aryLine(K1_TASKCOST).Replace(",", "").Replace("""", ""))
                Dim dMaterialOvertime As Double = 0
                Dim dMaterialAgreement As Double = 0
                Dim dMarkup As Double = 0
                ' Index 9 is the same field as K1_LABTIME.
                Dim dLaborHoursRegular As Double = Val(aryLine(9).Replace(",", "").Replace("""", ""))
                ' The labor columns are stripped the same way but converted by plain assignment.
                ' Under Option Strict Off, a blank or non-numeric value throws
                ' InvalidCastException and ends the whole import through the Catch.
                Dim dLaborRegular As Double = aryLine(K1_COL1LAB).Replace(",", "").Replace("""", "")
                Dim dTaxRegular As Double = 0
                Dim dOtherCostRegular As Double = 0
                Dim dTotalCostRegular As Double = 0
                Dim dLaborOvertime As Double = aryLine(K1_COL2LAB).Replace(",", "").Replace("""", "")
                Dim dTaxOvertime As Double = 0
                Dim dOtherCostOvertime As Double = 0
                Dim dTotalCostOvertime As Double = 0
                Dim dLaborAgreement As Double = aryLine(K1_COL3LAB).Replace(",", "").Replace("""", "")
                Dim dTaxAgreement As Double = 0
                Dim dOtherCostsAgreement As Double = 0
                Dim dTotalCostAgreement As Double = 0
                Dim dLaborCNRegular As Double = aryLine(K1_COL4LAB).Replace(",", "").Replace("""", "")
                Dim dTaxCNRegular As Double = 0
                Dim dOtherCostsCNRegular As Double = 0
                Dim dTotalCostCNRegular As Double = 0
                Dim dLaborCNOvertime As Double = aryLine(K1_COL5LAB).Replace(",", "").Replace("""", "")
                Dim dTaxCNOvertime As Double = 0
                Dim dOtherCostsCNOvertime As Double = 0
                Dim dTotalCostCNOvertime As Double = 0
                Dim dLaborCNAgreement As Double = aryLine(K1_COL6LAB).Replace(",", "").Replace("""", "")
                Dim dTaxCNAgreement As Double = 0
                Dim dOtherCostsCNAgreement As Double = 0
                Dim dTotalCostCNAgreement As Double = 0
                Dim dLaborColumn7 As Double = aryLine(K1_COL7LAB).Replace(",", "").Replace("""", "")
                Dim dTotalCostbNAgreement As Double = 0
                Dim dTotalCostbNRegular As Double = 0
                Dim dPriceRegular As Double = 0
                Dim dPriceOvertime As Double = 0
                Dim dPriceAgreement As Double = 0
                Dim dMarkupRegular As Double = 0
                Dim dMarkupOvertime As Double = 0
                If ((Not String.IsNullOrEmpty(szPartNo))) Then
                    ' AddPart runs only on the first of consecutive lines sharing a task number;
                    ' later lines for the same task only add their part.
                    If szPartNo <> szLastPartNo Then

                        ReportProgress("Adding Part " & szPartNo)

                        ' Arguments are positional and must line up with AddPart's parameters; a
                        ' False result records a warning and processing continues.
                        If (Not AddPart(szMaincategory,
                                    szSubcategory,
                                    szPartNo,
                                    szDescription,
                                    szManufact,
                                    szMATaxable,
                                    dMaterialRegular,
                                    dMaterialOvertime,
                                    dMaterialAgreement,
                                    dMarkup,
                                    dLaborHoursRegular,
                                    dLaborRegular,
                                    dTaxRegular,
                                    dOtherCostRegular,
                                    dTotalCostRegular,
                                    dLaborOvertime,
                                    dTaxOvertime,
                                    dOtherCostOvertime,
                                    dTotalCostOvertime,
                                    dLaborAgreement,
                                    dTaxAgreement,
                                    dOtherCostsAgreement,
                                    dTotalCostAgreement,
                                    dLaborCNRegular,
                                    dTaxCNRegular,
                                    dOtherCostsCNRegular,
                                    dTotalCostCNRegular,
                                    dLaborCNOvertime,
                                    dTaxCNOvertime,
                                    dOtherCostsCNOvertime,
                                    dTotalCostCNOvertime,
                                    dLaborCNAgreement,
                                    dTaxCNAgreement,
                                    dOtherCostsCNAgreement,
                                    dTotalCostCNAgreement,
                                    dLaborColumn7,
                                    dTotalCostbNAgreement,
                                    dTotalCostbNRegular,
                                    dPriceRegular,
                                    dPriceOvertime,
                                    dPriceAgreement,
                                    dMarkupRegular,
                                    dMarkupOvertime)) Then
                            WarningsList.Add("Unable to add part " & szPartNo & " " & ErrorDescription)
                        End If

                    End If
                End If
                ' Updated on every line, including ones with an empty task number, so a blank task
                ' between two equal ones makes the second call AddPart again.
                szLastPartNo = szPartNo

                ' The task variables are reused for the part on this line. They are overwritten
                ' only after AddPart has consumed the task values, so this block has to stay after
                ' the AddPart call.
                If (ImportSubparts) Then

                    Dim szSubPartNumber As String = aryLine(K1_PART)
                    szMaincategory = aryLine(K1_CAT)
                    szSubcategory = aryLine(K1_CAT)
                    szDescription = aryLine(K1_DESC)
                    szManufact = ""
                    szMATaxable = ""
                    ' The part's cost and quantity get the same comma and quote stripping, and Val
                    ' turns blank text into 0.
                    dMaterialRegular = Val(aryLine(K1_COST).Replace(",", "").Replace("""", ""))
                    Dim dSubPartQuantity As Double = Val(aryLine(K1_QUAN).Replace(",", "").Replace("""", ""))
                    dMaterialOvertime = 0
                    dMaterialAgreement = 0
                    dMarkup = 0

                    ' A link needs both a task number and a part number; a line without a part
                    ' still counts for the task above.
                    If (Not String.IsNullOrEmpty(szPartNo) And Not String.IsNullOrEmpty(szSubPartNumber)) Then

                        ReportProgress("Adding subpart " & szSubPartNumber & " to assemby " & szPartNo)
                        ' Arguments are positional for AddSubPart; the last three are sent as 0.
                        If (Not AddSubPart(szMaincategory,
                                            szSubcategory,
                                            szPartNo,
                                            szSubPartNumber,
                                            szDescription,
                                            szManufact,
                                            szMATaxable,
                                            dMaterialRegular,
                                            dSubPartQuantity,
                                           dMaterialOvertime,
                                           dMaterialAgreement,
                                           dMarkup)) Then
                            WarningsList.Add("Unable to add sub part " & szSubPartNumber & " for master part " & szPartNo & " " & ErrorDescription)
                        End If

                    End If
                End If
                ' Cancel is checked only after both the task and its part on the current line have
                ' been handled.
                If (Cancelled) Then Exit Do

                szLine = m_objSourceFile1.Readline()
            Loop

            Return True
        Catch ex As Exception
            ErrorDescription = ex.Message
            Return False
        End Try
    End Function
End Class
