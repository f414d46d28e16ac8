' Imports a flat-rate price book from two tab-delimited text files in the import directory. The
' first file has one row per part, with labor minutes and six price columns; the second has one
' row per assembly sub-part. Initialize opens both readers, and Process sends each parts row to
' the base class AddPart. When ImportSubparts is set and the import was not cancelled, Process
' then sends each sub-part row to AddSubPart. Deinitialize closes both readers. A malformed row is
' logged in WarningsList and skipped, so one bad row does not stop the import.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO

Public Class clsFlatRateImportFlatRatePlus
	Inherits ObnoFen.clsFlatRateImportBase

	''' <summary>
	''' Zero-based field indexes into a parts-file row; indexes that are not listed are never read.
	''' Each price column group takes five indexes: material, labor, tax, total, then one unused
	''' field. Index 36 is the highest used, so a row with fewer than 37 fields throws and becomes a
	''' warning.
	''' </summary>
	Const K1_CAT As Integer = 1
	Const K1_PART As Integer = 2
	Const K1_DESC As Integer = 3
	Const K1_LABTIME As Integer = 5
	Const K1_COL1MAT As Integer = 8
	Const K1_COL1LAB As Integer = 9
	Const K1_COL1TAX As Integer = 10
	Const K1_COL1TOT As Integer = 11
	Const K1_COL2MAT As Integer = 13
	Const K1_COL2LAB As Integer = 14
	Const K1_COL2TAX As Integer = 15
	Const K1_COL2TOT As Integer = 16
	Const K1_COL3MAT As Integer = 18
	Const K1_COL3LAB As Integer = 19
	Const K1_COL3TAX As Integer = 20
	Const K1_COL3TOT As Integer = 21
	Const K1_COL4MAT As Integer = 23
	Const K1_COL4LAB As Integer = 24
	Const K1_COL4TAX As Integer = 25
	Const K1_COL4TOT As Integer = 26
	Const K1_COL5MAT As Integer = 28
	Const K1_COL5LAB As Integer = 29
	Const K1_COL5TAX As Integer = 30
	Const K1_COL5TOT As Integer = 31
	Const K1_COL6MAT As Integer = 33
	Const K1_COL6LAB As Integer = 34
	Const K1_COL6TAX As Integer = 35
	Const K1_COL6TOT As Integer = 36

	''' <summary>
	''' Zero-based field indexes into a sub-part row; fields 0, 5 and 7 are not read.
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
	''' Opened in Initialize, read in Process and closed in Deinitialize.
	''' </summary>
	Protected m_objSourceFile1 As BinaryStreamReader
	Protected m_objSourceFile2 As BinaryStreamReader

	Public Sub New()
		MyBase.New()

		m_objSourceFile1 = Nothing
		m_objSourceFile2 = Nothing

		m_szFlatRateSystemID = "FR"

        ' Captions for the six price columns this format supplies; columns 7 and 8 have no data
        ' here, so their captions are empty.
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
	''' Each Close has its own Try, so a failure on the first reader, such as it still being Nothing
	''' after a failed Initialize, does not stop the second reader from being closed.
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
	''' Both files must open, even when ImportSubparts is off. On failure the message goes to
	''' ErrorDescription and the method returns False.
	''' </summary>
	Protected Overrides Function Initialize() As Boolean

		Try

			m_objSourceFile1 = New BinaryStreamReader(Directory & "\FRPUNVA1.TXT")
			If m_objSourceFile1 Is Nothing Then
				Throw New System.ApplicationException("Unable to open source file:" & Directory & "\FRPUNVA1.TXT")
			End If

			m_objSourceFile2 = New BinaryStreamReader(Directory & "\FRPUNVA2.TXT")
			If m_objSourceFile2 Is Nothing Then
				Throw New System.ApplicationException("Unable to open source file:" & Directory & "\FRPUNVA2.TXT")
			End If

			Initialize = True

		Catch ex As Exception
			ErrorDescription = ex.Message
			Initialize = False
		End Try

	End Function

	Protected Overrides Function Process() As Boolean

		Try

			' Progress covers the byte length of both files. For example, a 1000-byte parts file
			' and a 400-byte sub-part file give a total of 1400, and during the sub-part loop the
			' position runs from 1000 plus the reader's own position.
			ProgressTotal = m_objSourceFile1.Length + IIf(ImportSubparts, m_objSourceFile2.Length, 0)
			ProgressPosition = 0

			Dim lLineCount As Integer = 0
			Dim szLine As String = m_objSourceFile1.Readline

			' Reading stops at the first empty line or at end of input, so a blank line partway
			' through ends this file's import.
			Do While Not String.IsNullOrEmpty(szLine)

				ProgressPosition = m_objSourceFile1.Position

				lLineCount = lLineCount + 1


				Try
					Dim aryLine() As String

					aryLine = ParseTabDelimetedLine(szLine, False)

					Dim szItemNumber As String = aryLine(K1_PART)
					' The category field fills both the category code and the detail code.
					Dim szCategoryCode As String = aryLine(K1_CAT)
					Dim szDetailCode As String = aryLine(K1_CAT)
					Dim szDescription As String = aryLine(K1_DESC)
					Dim szUnitOfMeasure As String = ""
					Dim szQualifier As String = ""
					Dim iDiscountable As Double = 0.0R
					' Val reads the leading number and ignores the rest, giving 0 for text that
					' does not start with a digit; "12.50x" gives 12.5. The retail price is the
					' column 1 material amount.
					Dim dblRetailPrice As Double = Val(aryLine(K1_COL1MAT))


					Dim dblStdHrMat As Double = Val(aryLine(K1_COL2MAT))
					Dim dblRefHrMat As Double = Val(aryLine(K1_COL3MAT))

					' Labor time is stored in minutes and converted to hours, so 90 becomes 1.5.
					Dim dblLaborHrs As Double = (Val(aryLine(K1_LABTIME)) / 60)
					' These assignments convert text to Double implicitly under Option Strict Off,
					' unlike Val. Non-numeric text throws, and the row is logged by the Catch
					' below. Column 1 labor is passed in the "TotalToDate" slot.
					Dim dblColumn1TotalToDate As Double = aryLine(K1_COL1LAB)
					Dim dblColumn1MaterialToDate As Double = aryLine(K1_COL1MAT)
					Dim dblColumn1TaxToDate As Double = aryLine(K1_COL1TAX)
					Dim dblColumn1Other As Double = 0.0R

					Dim dblColumn2Labor As Double = aryLine(K1_COL2LAB)
					Dim dblColumn2Material As Double = aryLine(K1_COL2MAT)
					Dim dblColumn2Tax As Double = aryLine(K1_COL2TAX)
					Dim dblColumn2Total As Double = 0.0R

					Dim dblColumn3Labor As Double = aryLine(K1_COL3LAB)
					Dim dblColumn3Material As Double = aryLine(K1_COL3MAT)
					Dim dblColumn3Tax As Double = aryLine(K1_COL3TAX)
					Dim dblColumn3Total As Double = 0.0R

					Dim dblColumn4Labor As Double = aryLine(K1_COL4LAB)
					Dim dblColumn4Material As Double = aryLine(K1_COL4MAT)
					Dim dblColumn4Tax As Double = aryLine(K1_COL4TAX)
					Dim dblColumn4Total As Double = 0.0R

					Dim dblColumn5Labor As Double = aryLine(K1_COL5LAB)
					Dim dblColumn5Material As Double = aryLine(K1_COL5MAT)
					Dim dblColumn5Tax As Double = aryLine(K1_COL5TAX)
					Dim dblColumn5Total As Double = 0.0R

					Dim dblColumn6Labor As Double = aryLine(K1_COL6LAB)
					Dim dblColumn6Material As Double = aryLine(K1_COL6MAT)
					Dim dblColumn6Tax As Double = aryLine(K1_COL6TAX)
					Dim dblColumn6Total As Double = 0.0R

					Dim dblUser1 As Double = 0.0R
					Dim dblUser2 As Double = 0.0R
					Dim dblColumn7Total As Double = 0.0R
					Dim dblColumn8Total As Double = 0.0R

					Dim dblColumn9Total As Double = 0.0R
					Dim dblColumn10Total As Double = 0.0R

					Dim dblColumn11Total As Double = 0.0R
					Dim dblColumn12Total As Double = 0.0R

					' A row with an empty part number is skipped without a warning.
					If Not String.IsNullOrEmpty(szItemNumber) Then

						ReportProgress("Adding Part " & szItemNumber)
						If Not AddPart(		szCategoryCode, _
											szDetailCode, _
											szItemNumber, _
											szDescription, _
											szUnitOfMeasure, _
											szQualifier, _
											iDiscountable, _
											dblRetailPrice, _
											dblStdHrMat, _
											dblRefHrMat, _
											dblLaborHrs, _
											dblColumn1TotalToDate, _
											dblColumn1MaterialToDate, _
											dblColumn1TaxToDate, _
											dblColumn1Other, _
											dblColumn2Labor, _
											dblColumn2Material, _
											dblColumn2Tax, _
											dblColumn2Total, _
											dblColumn3Labor, _
											dblColumn3Material, _
											dblColumn3Tax, _
											dblColumn3Total, _
											dblColumn4Labor, _
											dblColumn4Material, _
											dblColumn4Tax, _
											dblColumn4Total, _
											dblColumn5Labor, _
											dblColumn5Material, _
											dblColumn5Tax, _
											dblColumn5Total, _
											dblColumn6Labor, _
											dblColumn6Material, _
											dblColumn6Tax, _
											dblColumn6Total, _
											dblColumn7Total, _
											dblColumn8Total, _
											dblUser1, _
											dblUser2, _
											dblColumn9Total, _
											dblColumn10Total, _
											dblColumn11Total, _
											dblColumn12Total) Then
							' AddPart reports its reason through ErrorDescription, which is
							' appended to the warning.
							WarningsList.Add("Unable to add part " & szItemNumber & " " & ErrorDescription)
						End If


					End If


				Catch ex As Exception

					WarningsList.Add("Unable to add part on line " & lLineCount & " " & ex.Message & " Possible malformed input data?")

				End Try

				' Cancelled is checked only after a row is finished, so the current row is always
				' completed.
				If Cancelled Then
					Exit Do
				End If

				szLine = m_objSourceFile1.Readline

			Loop


			If ImportSubparts And Not Cancelled Then

				szLine = m_objSourceFile2.Readline
				lLineCount = 0
				Do While Not String.IsNullOrEmpty(szLine)
					lLineCount = lLineCount + 1

					' The parts file's full length is added so the progress bar continues from
					' where the first loop ended.
					ProgressPosition = m_objSourceFile1.Length + m_objSourceFile2.Position

					Try
						Dim aryLine() As String

						aryLine = ParseTabDelimetedLine(szLine, False)


						Dim szMasterPartNumber As String = aryLine(K2_ASSEMBLY)
						Dim szSubItemNumber As String = aryLine(K2_PART)
						Dim szSubItemCategoryCode As String = aryLine(K2_CAT)
						' As in the parts file, the category field fills both codes.
						Dim szSubItemDetailCode As String = aryLine(K2_CAT)

						Dim szSubItemDescription As String = aryLine(K2_DESC)
						Dim szSubItemSource As String = aryLine(K2_MFG)
						' The unit of measure is taken from the description field.
						Dim szSubItemUnitOfMeasure As String = aryLine(K2_DESC)

						Dim dblSubItemCost As Double = Val(aryLine(K2_COST))
						Dim dblSubItemQuantity As Double = Val(aryLine(K2_QUAN))
						Dim dblSubItemRetailCost As Double = Val(aryLine(K2_RETAILPRICE))
						Dim dblSubItemMarkup As Double = 0.0R
						Dim dblSubItemLaborHours As Double = 0.0R

						' Both the assembly number and the sub-part number must be present;
						' otherwise the row is skipped without a warning.
						If Not String.IsNullOrEmpty(szMasterPartNumber) And Not String.IsNullOrEmpty(szSubItemNumber) Then

							ReportProgress("Adding subpart " & szSubItemNumber & " to assemby " & szMasterPartNumber)
							' The detail code comes before the category code here, the reverse of
							' AddPart; both hold the same value, so the order has no effect.
							If Not AddSubPart(	szSubItemDetailCode, _
												szSubItemCategoryCode, _
												szMasterPartNumber, _
												szSubItemNumber, _
												szSubItemDescription, _
												szSubItemSource, _
												szSubItemUnitOfMeasure, _
												dblSubItemCost, _
												dblSubItemQuantity, _
												dblSubItemRetailCost, _
												dblSubItemMarkup, _
												dblSubItemLaborHours) Then
								WarningsList.Add("Unable to add sub part " & szSubItemNumber & " for master part " & szMasterPartNumber & " " & ErrorDescription)
							End If
						End If
					Catch ex As Exception


						WarningsList.Add("Unable to add subpart on line " & lLineCount & " " & ex.Message & " Possible malformed input data?")

					End Try

					If Cancelled Then
						Exit Do
					End If

					szLine = m_objSourceFile2.Readline
				Loop
			End If

			' The result is True even when warnings were logged; only an exception outside the
			' per-row handlers makes it False.
			Process = True

		Catch ex As Exception
			ErrorDescription = ex.Message
			Process = False
		End Try

	End Function
End Class
