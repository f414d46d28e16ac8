''' <summary>
''' Runs the account register report. It builds a ledger helper for fiscal lookups, registers a
''' query that carries a per-account opening balance along with a set of filter fields, then loops
''' showing the filter dialog. After each confirmed dialog it works out the begin and end dates from
''' the Fiscal Year and Date filters. It puts those dates and the fiscal ID into the bracketed
''' tokens of the query with the private Replace, opens a read-only recordset, and previews or
''' prints. Reinit True reuses the query and filters set up by an earlier call.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ReportAccountRegister

	Inherits ObnoFen.ReportInterface

	Overrides Public Overloads Sub ShowForm(Optional ByRef Reinit As Boolean = False, Optional ByVal CustNo As String = "", Optional ByVal LocNo As String = "", Optional ByVal AgrmtNo As String = "")
        Dim BeginDate As Date
        Dim EndDate As Date
        Dim Accounts As ILedger
        Dim ReportInterface As IReportInterfaceForm
        Dim szSQL As String = ""
        Dim szFilterString As String = ""
        Dim szSort As String = ""
        Dim szJoinSQL As String = ""
        Dim szSrcTable As String = ""
        Dim szFilters As String = ""
        Dim szFieldName As String = ""
        Dim szFieldValue As String = ""
        Dim i As Integer
        Dim szFilterOrgFields As String = ""
        Dim bCancelled As Boolean
        Dim szFiscalName As String

        Accounts = New Ledger
        Accounts.SetProperties(m_objProp)
        Accounts.SetConnection(m_objProp.ConnectionObject)
        Accounts.CurrentUser = LogonName
        ' The default Fiscal Year filter value is the name of the fiscal year that owns the
        ' currently open period, found through two ledger lookups.
        szFiscalName = Accounts.FiscalNameFROMID((Accounts.FiscalIDFromPeriodID(modAccounting.OpenPeriod(m_objProp.ConnectionObject))))

        If Reinit = False Then

            Dim Period As String = modAccounting.OpenPeriod(m_objProp.ConnectionObject)

            ' Moves the first four characters after the rest, joined by a slash, so "ABCDEF"
            ' becomes "EF/ABCD".
            Period = Mid(Period, 5) & "/" & Mid(Period, 1, 4)

            ' Source 0 rows carry the opening balance: the subquery sums non-voided journal
            ' amounts with Source 100 or more for the same account and fiscal year, dated before
            ' the begin date, and other rows get 0. The row filter keeps Source 0 rows plus rows
            ' of Source 100 or more inside the date range; the bracketed tokens stay literal until
            ' replaced after the dialog.
            Init("SELECT ViewRegister_1.*, OpeningBalance = CASE Source WHEN 0 THEN " & _
                "(SELECT SUM(Amount) AS SumAmount FROM ViewGeneralJournal WHERE AccountID = " & _
                "ViewRegister_1.AccountID and FiscalID = '[FiscalID]' and TransDate < '[BeginTransDate]' " & _
                "and Source >= 100 and Voided = 0) ELSE 0 END FROM [ViewRegister] AS ViewRegister_1", _
                 "Account Register Report", "rptRegister.xml", "Account, YEAR(TransDate), MONTH(TransDate), DAY(TransDate), [DocNum]", "Account Register Report", _
                 "FiscalID = '[FiscalID]' and ((TransDate >= '[BeginTransDate]' and TransDate <= '[EndTransDate]' and Source >= 100) or Source = 0)", "")

            ' A filter with the fiscal year and the entered date.
            NewField("", "Fiscal Year", SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.FieldTypeFiscal, "", SolveTia.Models.ViewStructure.eSearchType.NoSearch, False, 15, szFiscalName, True)
            NewField("", "Date", SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.FieldTypeDATE, "", SolveTia.Models.ViewStructure.eSearchType.NoSearch, True, 0, "", False)
            NewField("Account", "Account", SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.FieldTypeWildCardHead, "", SolveTia.Models.ViewStructure.eSearchType.GLAccount, True, 10, "", False)
            NewField("Cleared", "Cleared", SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.FieldTypeRECONCILE, "", SolveTia.Models.ViewStructure.eSearchType.NoSearch, False, 10, "", False)
            NewField("Source", "Source", SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.FieldTypeSource, "", SolveTia.Models.ViewStructure.eSearchType.NoSearch, False, 10, "", False)
            NewField("CheckTieVendorNo", "Vendor", SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.FieldTypeWildCardHead, "0000", SolveTia.Models.ViewStructure.eSearchType.VendorNumbers, True, 4, "", False)
            NewField("CheckTieEmpNo", "Employee", SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.FieldTypeWildCardHead, "0000", SolveTia.Models.ViewStructure.eSearchType.EmployeeNumbers, True, 4, "", False)
            NewField("CheckTieCustNo", "Customer", SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.FieldTypeWildCardHead, "0000000", SolveTia.Models.ViewStructure.eSearchType.CustomerNumbers, True, 7, "", False)
            ' m_bFirst and m_szSortOrderCombo are passed to InitializeInterface and
            ' ReturnValuesAfterInterface on every dialog, so they carry state between passes and
            ' across calls with Reinit True.
            m_bFirst = True
            m_szSortOrderCombo = ""
            LoadFilters()
        End If

        ' Each pass builds a new dialog and disposes it at the end; cancel or preview ends the
        ' loop, while printing goes round again.
        Do
            ReportInterface = New ReportInterfaceForm
            With ReportInterface
                .ReportInterfaceObject = Me
                .SetConnectionObject(m_objProp.ConnectionObject)
                .SetPropertiesObject(m_objProp)
                .SetLogonDate(LogonDate)
                .SetLogonName(LogonName)
                InitializeInterface(ReportInterface, m_bFirst, m_szSortOrderCombo)
                .ShowDialog()
                ReturnValuesAfterInterface(ReportInterface, m_szSortOrderCombo)
            End With
            bCancelled = Cancelled
            If bCancelled = False Then
                Dim FiscalID As String = ""
                szSQL = SQL(szJoinSQL, szFilterString, szSort, False)
                szFilterOrgFields = SQL("", "", "", True)
                ' Both branches assign BeginDate and EndDate, so for each bound the field read
                ' later wins, and an empty Date entry leaves the fiscal bound in place.
                For i = 0 To ReportInterface.FieldCount
                    Call ReportInterface.ReturnField(i, 0, szFieldName, szSrcTable, 0, "", 0, 0, "", "", False, szFilters, szFieldValue, False)
                    If szSrcTable = "Fiscal Year" Then
                        FiscalID = Accounts.FiscalIDFromName(szFilters)
                        BeginDate = Accounts.FiscalStartDate(FiscalID)
                        EndDate = Accounts.FiscalEndDate(FiscalID)

                        ' A fiscal end date earlier than this cutoff is treated as unset and
                        ' replaced by the logon date.
                        If EndDate < #1/1/1960# Then
                            EndDate = LogonDate
                        End If

                    ElseIf szSrcTable = "Date" Then
                        If Len(szFilters) > 0 Then
                            BeginDate = szFilters
                        End If

                        If Len(szFieldValue) > 0 Then
                            EndDate = szFieldValue
                        End If
                    End If
                Next i
                ' The statement is reassembled from szJoinSQL, szFilterString and szSort as left
                ' by the SQL call, adding WHERE and ORDER BY only when those parts are non-empty.
                szSQL = szJoinSQL

                If Len(szFilterString) > 0 Then
                    szSQL = szSQL & " WHERE " & szFilterString
                End If

                If Len(szSort) > 0 Then
                    szSQL = szSQL & " ORDER BY " & szSort
                End If

                Replace(szSQL, "[FiscalID]", FiscalID)
                Replace(szSQL, "[BeginTransDate]", Format(BeginDate, "short date"))
                ' Appending 11:59 PM lets the <= test in the filter include transactions on the
                ' last day.
                Replace(szSQL, "[EndTransDate]", Format(EndDate, "short date") & " 11:59 PM")

                ' ADO raises an error when Open is called on a recordset that is already open, so
                ' the recordset from an earlier pass is closed first.
                If Not m_rsRecSet.State = ADODB.ObjectStateEnum.adStateClosed Then
                    m_rsRecSet.Close()
                End If

                m_rsRecSet.Open(szSQL, m_objProp.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                Me.Filters = szFilterOrgFields
                Me.Title = ReportInterface.ReportTitle
                Me.FilterString = szFilterString
                If ReportInterface.PrintMode = IReportInterfaceForm.ePrintMode.Preview Then
                    PreviewReport(False, True)
                    bCancelled = True
                Else
                    PrintReport(False)
                End If
            Else
                MyBase.Dispose()
            End If
            ReportInterface.Dispose()
            ReportInterface = Nothing
        Loop Until bCancelled = True
    End Sub

    ''' <summary>
    ''' Replaces every occurrence of Token in sz in place, rescanning from the start after each
    ''' change; for sz "a [X] b" and Token "[X]", i is 3, so sz becomes "a " &amp; ReplaceStr &amp;
    ''' " b".
    ''' </summary>
    Private Sub Replace(ByRef sz As String, ByVal Token As String, ByVal ReplaceStr As String)
        Dim i As Integer
        i = InStr(sz, Token)
        Do Until i = 0
            sz = Mid(sz, 1, i - 1) & ReplaceStr & Mid(sz, i + Len(Token))
            i = InStr(sz, Token)
        Loop
    End Sub

End Class
