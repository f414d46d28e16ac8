' Runs the accounts receivable summary report. A first call registers a summed receivable/ledger
' query with Init, adds an accounting-period field and a customer field, and loads the saved
' filters. After that a loop shows the filter dialog. Each accepted pass turns the chosen period
' into CompareDate, adds WHERE, GROUP BY and ORDER BY clauses to the query, opens m_rsRecSet on
' the shared connection, and then previews or prints. A preview or a cancel ends the loop, and a
' print goes round again for another run.
Imports SolveTia
Imports SolveTia.Models

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ReportRecSummary
	Inherits ReportInterface

	''' <summary>
	''' CustNo, LocNo and AgrmtNo are part of the override signature, but this report never reads
	''' them.
	''' </summary>
	Public Overrides Sub ShowForm(Optional ByRef Reinit As Boolean = False, Optional ByVal CustNo As String = "", Optional ByVal LocNo As String = "", Optional ByVal AgrmtNo As String = "")

		Dim oForm As IReportInterfaceForm
		Dim varSQL As String = ""
		Dim varOrigSQL As String = ""
		Dim varFilterString As String = ""
		Dim varOrderBy As String = ""
		Dim varStartTag As String = ""
		Dim varField As String = ""
		Dim varTemp As String = ""
		Dim varFieldDesc As String = ""
		Dim i As Integer
		Dim varReturnString As String = ""

		If Not Reinit Then 'Not Called by SetFilterControls

            ' Receivab rows are joined to RecLed on both customer and invoice. The LEFT OUTER JOIN
            ' keeps receivables that have no ledger rows, and their RecLed columns come back NULL.
            Init("SELECT Receivab.[Type] as RecType, Receivab.[Period] as RecPeriod, RecLed.Period as RecLedPeriod, RecLed.[Type] as RecLedType, [Counter], Sum(InvAmt) AS InvAmt, Sum(Amount) AS Amount " &
                    "FROM Receivab " &
                    "LEFT OUTER JOIN RecLed ON Receivab.CustNo = RecLed.CustNo " &
                    "AND Receivab.Invoice = RecLed.Invoice", "Receivable Summary", "rptReceivableSummary.xml", "RecLed.[Type]", "Accounts Receivable Summary", "", "")


            ' This field names no column, so it is not matched against the query. The loop below
            ' finds it by its label to set CompareDate and the filter caption. It starts at the
            ' logon month in MM/yyyy form.
            NewField("", "Accounting Period", ReportViewFilterModel.FieldTypeEnum.ftUserAcctPeriod, "", ViewStructure.eSearchType.cSearchNone, False, 7, Format(LogonDate, "MM/yyyy"), False)
            NewField("Receivab.CustNo", "Customer Num", ReportViewFilterModel.FieldTypeEnum.ftText, "0000000", ViewStructure.eSearchType.cSearchCustomer, True, 7, "", False)

            ' These two are reset only on a first call. A Reinit call skips this block, so the
            ' dialog keeps the state it already had.
            m_bFirst = True
            m_szSortOrderCombo = ""
			LoadFilters()

        End If 'If Not Reinit Then

		' Each pass builds a new dialog. Printing keeps the loop going, while a preview or a
		' cancel leaves it.
		Do

            oForm = New ReportInterfaceForm

            With oForm

                .ReportInterfaceObject = Me

                .SetConnectionObject(m_objProp.ConnectionObject)

                .SetPropertiesObject(m_objProp)

                .SetLogonDate(LogonDate)

                .SetLogonName(LogonName)

                InitializeInterface(oForm, m_bFirst, m_szSortOrderCombo)

                .ShowDialog()

                ReturnValuesAfterInterface(oForm, m_szSortOrderCombo)

            End With

            If Not Cancelled Then

                ' The statement is rebuilt below from varOrigSQL, varFilterString and varOrderBy.
                ' The second call's text becomes only the Filters caption.
                varSQL = SQL(varOrigSQL, varFilterString, varOrderBy, False)

                varReturnString = SQL("", "", "", True)

                For i = 0 To oForm.FieldCount

                    oForm.ReturnField(i, 0, varStartTag, varField, , "", , , , , False, varTemp, varFieldDesc, False)

                    If varField <> "Accounting Period" Then

                        Continue For

                    End If

                    ' The period text is cut at fixed places of MM/yyyy: characters 1-2 give the
                    ' month and character 4 onward gives the year. The day comes from
                    ' GetLastDayofMonth for that month, so CompareDate falls on the period's last
                    ' day. An empty period uses LogonDate instead.
                    If Len(varTemp) > 0 Then

                        CompareDate = New Date(CInt(Mid(varTemp, 4)), CInt(Mid(varTemp, 1, 2)), GetLastDayofMonth(CInt(Mid(varTemp, 4)), CInt(Mid(varTemp, 1, 2))))

                        If Len(varReturnString) > 0 Then

                            varReturnString = varReturnString & ", "

                        End If

                        varReturnString = varReturnString & "Accounting Period = " & varTemp

                    Else

                        CompareDate = LogonDate

                    End If

                Next

                varSQL = varOrigSQL

                If Len(varFilterString) > 0 Then

                    varSQL = varSQL & " WHERE " & varFilterString

                End If

                ' Every column outside Sum in the SELECT list is listed here, which the aggregates
                ' require. The clause has to come after WHERE and before ORDER BY.
                varSQL &= " GROUP BY Receivab.[Type], Receivab.[Period], RecLed.Period, RecLed.[Type], [Counter]"

                If Len(varOrderBy) > 0 Then

                    varSQL = varSQL & " ORDER BY " & varOrderBy

                End If

                ' ADO raises an error when Open is called on a recordset that is still open (State
                ' 0 means closed), so a result left from an earlier pass is closed first.
                If m_rsRecSet.State <> 0 Then m_rsRecSet.Close()
                m_rsRecSet.Open(varSQL, m_objProp.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

                ' These base-class properties are filled from this pass before PreviewReport or
                ' PrintReport is called.
                Filters = varReturnString
                Title = oForm.ReportTitle
                FilterString = varFilterString
                Sort = oForm.SortOrder
                Report = oForm.Report

                If oForm.PrintMode = IReportInterfaceForm.ePrintMode.Preview Then

                    PreviewReport(False, True)

                    oForm.Dispose()
                    oForm = Nothing
                    Exit Do

                Else

                    PrintReport(False)

                End If

            Else

                ' On cancel, the report object is disposed as well as the dialog.
                Dispose()

                oForm.Dispose()
                oForm = Nothing
                Exit Do

            End If

            oForm.Dispose()
            oForm = Nothing

        Loop

    End Sub

End Class
