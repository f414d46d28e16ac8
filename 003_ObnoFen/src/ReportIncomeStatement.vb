' Builds and runs income statement reports over the ViewGeneralJournal view, in one of ten
' variants chosen through IncomeStatementType. Unless Reinit is True, ShowForm first gives Init a
' SELECT, a layout file, a sort and a fixed condition, registers the dialog's filter fields with
' NewField, and builds a ReportAlterFinOverhead object with the same sort. It then loops: it shows
' a ReportInterfaceForm dialog, reads the answers and appends period, fiscal year, department and
' division conditions. It then opens m_rsRecSet, fills the Pref values and previews or prints,
' until the user cancels or previews. FindCurrentPeriodForYear serves the two multi-year
' comparisons by finding, in each chosen fiscal year, the period at the same position as the
' through period.
Imports ADODB
Imports SolveTia
Imports SolveTia.Models

''' <summary>
''' AutoDual makes .NET generate a dual COM class interface, so COM clients can call the public
''' members such as IncomeStatementType and ShowForm through early binding as well as late binding.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ReportIncomeStatement
    Inherits ObnoFen.ReportInterface
    ''' <summary>
    ''' Each value selects, in ShowForm, its own SELECT list, GROUP BY list, layout file and set of
    ''' dialog fields. eISIncomeStatement, eISPercent, eISQuarter, eISDept and eISDivision share one
    ''' setup Case, differ only inside it, and share one run branch after the dialog.
    ''' </summary>
    Public Enum IncomeStatementTypeEnum As Integer
        eIS12Period = 0
        eIS2YearComparison = 1
        eIS5YearComparison = 2
        eISBudgetComparison = 3
        eISIncomeStatement = 4
        eISPercent = 5
        ''' <summary>
        ''' Handled by the Else arm of the shared setup Case, which is the only arm of those five
        ''' that selects and groups by PeriodCounter.
        ''' </summary>
        eISQuarter = 6
        eISDept = 7
        ''' <summary>
        ''' Reuses the 12 period layout file, but its condition keeps only Source = 50 rows and has
        ''' none of the Active, Voided and Amount tests the other variants apply.
        ''' </summary>
        eISBudget = 8
        eISDivision = 9
    End Enum
    ''' <summary>
    ''' ShowForm reads this to pick both the setup Case and the run branch. Changing it and then
    ''' calling with Reinit True pairs the old variant's query and fields with the new variant's run
    ''' branch.
    ''' </summary>
    Private eType As IncomeStatementTypeEnum
    Private bNetProfitCalculated As Boolean = False
    ''' <summary>
    ''' Created on the first ShowForm call and kept for later calls. It converts between period IDs,
    ''' fiscal IDs and fiscal year names, and it supplies the report subtitles.
    ''' </summary>
    Private objLedger As ILedger = Nothing
    ''' <summary>
    ''' GROUP BY text with its HAVING clause already at the end, appended on every run. It has to
    ''' list the non-aggregated columns of the matching SELECT, because Amount is the only column
    ''' summed.
    ''' </summary>
    Private varGroupBy As String = ""
    ''' <summary>
    ''' Overhead object built for the current variant. It is attached to the report, and given a
    ''' department and division filter, only on runs where the overhead answer is not No.
    ''' </summary>
    Private m_objAlter As IReportAlter = Nothing
    ''' <summary>
    ''' Must be set before ShowForm is called with Reinit False, since the setup Case reads it to
    ''' choose the query, the layout and the dialog fields.
    ''' </summary>
    Public Property IncomeStatementType() As IncomeStatementTypeEnum
        Get
            Return eType
        End Get
        Set(ByVal value As IncomeStatementTypeEnum)
            eType = value
        End Set
    End Property
    ''' <summary>
    ''' With Reinit False, rebuilds the query, the GROUP BY, the filter fields and the overhead
    ''' object for the current variant. With Reinit True it skips all of that and reuses what an
    ''' earlier call set up. CustNo, LocNo and AgrmtNo are not read here.
    ''' </summary>
    Public Overrides Sub ShowForm(Optional ByRef Reinit As Boolean = False, Optional ByVal CustNo As String = "", Optional LocNo As String = "", Optional AgrmtNo As String = "")
        Dim szSQLQuery As String = ""
        Dim szSQLPart1 As String = ""
        Dim szSQLPart2 As String = ""
        Dim szSQLPart3 As String = ""
        Dim szReportFilter As String = ""
        Dim bReturn As Boolean
        Dim szYear1 As String = ""
        Dim szYear2 As String = ""
        Dim szYear3 As String = ""
        Dim szYear4 As String = ""
        Dim szYear5 As String = ""
        Dim szYear1ID As String = ""
        Dim szYear2ID As String = ""
        Dim szYear3ID As String = ""
        Dim szYear4ID As String = ""
        Dim szYear5ID As String = ""
        Dim szPeriodYear1 As String = ""
        Dim szPeriodYear2 As String = ""
        Dim szPeriodYear3 As String = ""
        Dim szPeriodYear4 As String = ""
        Dim szPeriodYear5 As String = ""
        Dim intPeriodCounter As Integer
        Dim i As Integer
        Dim szFilters As String = ""
        Dim szSortOrder As String = ""
        Dim szFilterValue As String = ""
        Dim bII As Boolean = False
        Dim szPeriodID As String = ""
        Dim szFiscalYear As String = ""
        Dim szPeriodOverall As String = ""
        Dim bPickList As Boolean
        Dim szFiscalID As String = ""
        Dim szOpenPeriod As String = ""
        ' OpenPeriod's value is rearranged as its characters from the fifth on, then a slash, then
        ' its first four characters: 202405 becomes 05/2024, the month/year form the dialog fields
        ' use and the default for Through Period.
        Dim szPeriodCurrent As String = OpenPeriod(m_objProp.ConnectionObject)
        szPeriodCurrent = Mid$(szPeriodCurrent, 5) + "/" + Mid$(szPeriodCurrent, 1, 4)

        ' Built only once per instance, so later calls keep the connection, properties and user
        ' name given the first time.
        If objLedger Is Nothing Then
            objLedger = New Ledger
            With objLedger
                .SetConnection(m_objProp.ConnectionObject)
                .SetProperties(m_objProp)
                .CurrentUser = LogonName
            End With
        End If

        If Reinit = False Then
            ' Cleared before the Select Case, so an eType that matches no Case runs with no GROUP
            ' BY rather than the previous variant's.
            varGroupBy = ""
            Dim szSort As String = ""
            Select Case eType
                ' For these five variants the run code reads field 0 as the period, so the Period
                ' field has to remain the first NewField in this Case.
                Case IncomeStatementTypeEnum.eISIncomeStatement, IncomeStatementTypeEnum.eISPercent, IncomeStatementTypeEnum.eISQuarter, IncomeStatementTypeEnum.eISDept, IncomeStatementTypeEnum.eISDivision
                    If eType = IncomeStatementTypeEnum.eISIncomeStatement Then
                        'SORT BY ACCOUNT AND FY SO THAT AAD SHIFTS WORK
                        szSort = "FiscalCounter, IncomeStatementGroup, IncomeStatementOrder, AccountSort, Account"
                        ' The third argument is the layout file and the sixth the fixed condition.
                        ' These variants keep rows with Source = 0 or Source above 100, while the
                        ' 12 period and year comparison variants keep only Source above 100.
                        Init("SELECT FiscalCounter, IncomeStatementGroup, IncomeStatementGroupName, IncomeStatementOrder, IncomeStatementName, AccountSort, ParentAccount, ParentDesc, Account, AccountID, AccountDesc, PeriodID, AcctCatGroup, Division, " & _
                             "SUM(Amount) AS Amount, AcctCatID, Dept, DeptID, DeptDesc FROM [ViewGeneralJournal]", "Income Statement", "rptIncomeStatement.xml", szSort, "Income Statement", "([AcctCatGroup] = 'I' OR [AcctCatGroup] = 'E') AND [Active] = -1 and [Voided] = 0 and Amount <> 0 and (Source = 0 or Source > 100)", "")
                        ' Lists the same columns as the SELECT except SUM(Amount). HAVING drops
                        ' account groups whose amounts net to zero, in addition to the row-level
                        ' Amount <> 0 test in the condition.
                        varGroupBy = "FiscalCounter, IncomeStatementGroup, IncomeStatementGroupName, IncomeStatementOrder, IncomeStatementName, AccountSort, Account, AccountID, AccountDesc, ParentAccount, ParentDesc, PeriodID, AcctCatGroup, Division, AcctCatID, Dept, DeptID, DeptDesc HAVING SUM(Amount) <> 0"
                    ElseIf eType = IncomeStatementTypeEnum.eISPercent Then
                        'SORT BY ACCOUNT AND FY SO THAT AAD SHIFTS WORK
                        szSort = "FiscalCounter, IncomeStatementGroup, IncomeStatementOrder, AccountSort, Account"
                        ' Same SELECT, condition and GROUP BY as the plain income statement; only
                        ' the layout file and the title differ.
                        Init("SELECT FiscalCounter, IncomeStatementGroup, IncomeStatementGroupName, IncomeStatementOrder, IncomeStatementName, AccountSort, ParentAccount, ParentDesc, Account, AccountID, AccountDesc, PeriodID, AcctCatGroup, Division, " & _
                             "SUM(Amount) AS Amount, AcctCatID, Dept, DeptID, DeptDesc FROM [ViewGeneralJournal]", "Income Statement", "rptIncomeStatementWithPercents.xml", szSort, "Income Statement With Percents", "([AcctCatGroup] = 'I' OR [AcctCatGroup] = 'E') AND [Active] = -1 and [Voided] = 0 and Amount <> 0 and (Source = 0 or Source > 100)", "")
                        varGroupBy = "FiscalCounter, IncomeStatementGroup, IncomeStatementGroupName, IncomeStatementOrder, IncomeStatementName, AccountSort, Account, AccountID, AccountDesc, ParentAccount, ParentDesc, PeriodID, AcctCatGroup, Division, AcctCatID, Dept, DeptID, DeptDesc HAVING SUM(Amount) <> 0"
                    ElseIf eType = IncomeStatementTypeEnum.eISDept Then
                        ' Dept comes right after FiscalCounter in the sort, so rows arrive grouped
                        ' by department before the income statement ordering applies within each
                        ' one.
                        szSort = "FiscalCounter, Dept, IncomeStatementGroup, IncomeStatementOrder, AccountSort, Account"
                        Init("SELECT FiscalCounter, Dept, DeptDesc, DeptID, IncomeStatementGroup, IncomeStatementGroupName, IncomeStatementOrder, IncomeStatementName, AccountSort, ParentAccount, ParentDesc, Account, AccountID, AccountDesc, PeriodID, AcctCatGroup, AcctCatID, Division, " & _
                             "SUM(Amount) AS Amount FROM [ViewGeneralJournal]", "Income Statement", "rptIncomeStatementByDepartment.xml", szSort, "Income Statement By Department", "([AcctCatGroup] = 'I' OR [AcctCatGroup] = 'E') AND [Active] = -1 and [Voided] = 0 and Amount <> 0 and (Source = 0 or Source > 100)", "")
                        varGroupBy = "FiscalCounter, Dept, DeptDesc, DeptID, IncomeStatementGroup, IncomeStatementGroupName, IncomeStatementOrder, IncomeStatementName, AccountSort, Account, AccountID, AccountDesc, ParentAccount, ParentDesc, PeriodID, AcctCatGroup, AcctCatID, Division HAVING SUM(Amount) <> 0"
                    ElseIf eType = IncomeStatementTypeEnum.eISDivision Then
                        ' Division leads after FiscalCounter, with Dept as the last key, so rows
                        ' come grouped by division and, within each account, by department.
                        szSort = "FiscalCounter, Division, IncomeStatementGroup, IncomeStatementOrder, AccountSort, Account, Dept"
                        Init("SELECT FiscalCounter, Division, Dept, DeptDesc, DeptID, IncomeStatementGroup, IncomeStatementGroupName, IncomeStatementOrder, IncomeStatementName, AccountSort, ParentAccount, ParentDesc, Account, AccountID, AccountDesc, PeriodID, AcctCatGroup, AcctCatID, " & _
                             "SUM(Amount) AS Amount FROM [ViewGeneralJournal]", "Income Statement", "rptIncomeStatementByDivision.xml", szSort, "Income Statement By Division", "([AcctCatGroup] = 'I' OR [AcctCatGroup] = 'E') AND [Active] = -1 and [Voided] = 0 and Amount <> 0 and (Source = 0 or Source > 100)", "")
                        varGroupBy = "FiscalCounter, Division, IncomeStatementGroup, IncomeStatementGroupName, IncomeStatementOrder, IncomeStatementName, AccountSort, Account, AccountID, AccountDesc, ParentAccount, ParentDesc, PeriodID, AcctCatGroup, AcctCatID, Dept, DeptDesc, DeptID HAVING SUM(Amount) <> 0"
                    Else
                        'SORT BY ACCOUNT AND FY SO THAT AAD SHIFTS WORK
                        szSort = "FiscalCounter, IncomeStatementGroup, IncomeStatementOrder, AccountSort, Account"
                        ' Quarter variant also selects and groups by PeriodCounter, so an
                        ' account's amounts stay split per period instead of being summed into one
                        ' year-to-date row.
                        Init("SELECT FiscalCounter, IncomeStatementGroup, IncomeStatementGroupName, IncomeStatementOrder, IncomeStatementName, AccountSort, ParentAccount, ParentDesc, Account, AccountID, AccountDesc, PeriodID, AcctCatGroup, Division, " & _
                             "SUM(Amount) AS Amount, PeriodCounter, AcctCatID, Dept, DeptID, DeptDesc FROM [ViewGeneralJournal]", "Income Statement", "rptIncomeStatementQuarter.xml", szSort, "Income Statement Quarter to Date", "([AcctCatGroup] = 'I' OR [AcctCatGroup] = 'E') AND [Active] = -1 and [Voided] = 0 and Amount <> 0 and (Source = 0 or Source > 100)", "")
                        varGroupBy = "FiscalCounter, IncomeStatementGroup, IncomeStatementGroupName, IncomeStatementOrder, IncomeStatementName, AccountSort, Account, AccountID, AccountDesc, ParentAccount, ParentDesc, PeriodID, PeriodCounter, AcctCatGroup, Division, AcctCatID, Dept, DeptID, DeptDesc HAVING SUM(Amount) <> 0"
                    End If

                    ' Given the same sort string as the main query, so both follow one ordering. A
                    ' new object replaces any earlier one on every non-Reinit call.
                    m_objAlter = New ReportAlterFinOverhead
                    With m_objAlter
                        .SetConnection(m_objProp.ConnectionObject)
                        .Sort = szSort
                    End With

                    ' The open period is fetched again for the Period field's default and
                    ' rearranged to month/year the same way as szPeriodCurrent, e.g. 202405 to
                    ' 05/2024.
                    szOpenPeriod = OpenPeriod(m_objProp.ConnectionObject)

                    'ADD FILTERS
                    NewField("", "Period", ReportViewFilterModel.FieldTypeEnum.eFilterPeriod, "", ViewStructure.eSearchType.eNone, False, 15, Mid$(szOpenPeriod, 5) + "/" + Mid$(szOpenPeriod, 1, 4), False)
                    ' The run loop matches the captions Department, Division and Include
                    ' Calculated Overhead? by exact text. Renaming one of them makes its answer be
                    ' ignored.
                    NewField("", "Department", ReportViewFilterModel.FieldTypeEnum.eFilterDepartment, "00", ViewStructure.eSearchType.eDepartment, True, 2, "", False)
                    NewField("", "Division", ReportViewFilterModel.FieldTypeEnum.eFilterDivision, "", ViewStructure.eSearchType.eNone, False, 100, "", False)
                    NewField("Account", "Account", ReportViewFilterModel.FieldTypeEnum.eFilterEditBox, "", ViewStructure.eSearchType.eAccount, True, 10, "", False)
                    ' Defaults to Yes, so overhead is included unless the user answers No; any
                    ' other answer also counts as Yes.
                    NewField("", "Include Calculated Overhead?", ReportViewFilterModel.FieldTypeEnum.eFilterYesNo, "", ViewStructure.eSearchType.eNone, False, 2, "Yes", False)
                Case IncomeStatementTypeEnum.eIS12Period
                    'SORT BY ACCOUNT AND PERIOD SO THAT AAD SHIFTS WORK
                    szSort = "FiscalCounter, IncomeStatementGroup, IncomeStatementOrder, AccountSort, Account"

                    ' Keeps only Source above 100 and selects PeriodCounter, so each account
                    ' yields one summed row per period of the fiscal year.
                    Init("SELECT FiscalCounter, IncomeStatementGroup, IncomeStatementGroupName, IncomeStatementOrder, IncomeStatementName, AccountSort, ParentAccount, ParentDesc, Account, AccountID, AccountDesc, PeriodID, AcctCatGroup, SUM(Amount) AS Amount, PeriodCounter, AcctCatID, Dept, DeptID, DeptDesc, Division FROM [ViewGeneralJournal]", "Income Statement", "rptIncomeStatement12Period.xml", szSort, "Income Statement 12 Period Comparison", "([AcctCatGroup] = 'I' OR [AcctCatGroup] = 'E') AND [Active] = -1 and [Voided] = 0 and Source > 100 and Amount <> 0", "")
                    varGroupBy = "FiscalCounter, IncomeStatementGroup, IncomeStatementGroupName, IncomeStatementOrder, IncomeStatementName, AccountSort, Account, AccountID, AccountDesc, ParentAccount, ParentDesc, PeriodID, PeriodCounter, AcctCatGroup, AcctCatID, Dept, DeptID, DeptDesc, Division HAVING SUM(Amount) <> 0"

                    'ADD FILTERS
                    NewField("FiscalID", "Fiscal Year", ReportViewFilterModel.FieldTypeEnum.eFilterFiscalYear, "", ViewStructure.eSearchType.eNone, False, 15, "", False)
                    ' The run branch reads the year name from index 0, so Fiscal Year must remain
                    ' the first field. The run code does not read this Accounting Period field by
                    ' caption or by index.
                    NewField("PeriodID", "Accounting Period", ReportViewFilterModel.FieldTypeEnum.eFilterPeriod, "", ViewStructure.eSearchType.eNone, True, 7, "", False)
                    NewField("", "Department", ReportViewFilterModel.FieldTypeEnum.eFilterDepartment, "00", ViewStructure.eSearchType.eDepartment, True, 2, "", False)
                    NewField("", "Division", ReportViewFilterModel.FieldTypeEnum.eFilterDivision, "", ViewStructure.eSearchType.eNone, False, 100, "", False)
                    NewField("Account", "Account", ReportViewFilterModel.FieldTypeEnum.eFilterEditBox, "", ViewStructure.eSearchType.eAccount, True, 10, "", False)
                    NewField("", "Include Calculated Overhead?", ReportViewFilterModel.FieldTypeEnum.eFilterYesNo, "", ViewStructure.eSearchType.eNone, False, 2, "Yes", False)

                    m_objAlter = New ReportAlterFinOverhead
                    With m_objAlter
                        .SetConnection(m_objProp.ConnectionObject)
                        .Sort = szSort
                    End With
                Case IncomeStatementTypeEnum.eIS2YearComparison
                    'SORT BY ACCOUNT AND FISCAL_ID SO THAT AAD SHIFTS WORK 
                    '	changed from FISCAL COUNTER TO FISCAL ID
                    '		................BECAUSE COUNTER DOESN'T WORK ON 2 YR COMPARISON REPORT
                    szSort = "IncomeStatementGroup, IncomeStatementOrder, AccountSort, Account, FiscalID"

                    ' FiscalCounter is selected as the constant 0, and FiscalID is selected so
                    ' that the sort, which ends in FiscalID, can separate the two years.
                    Init("SELECT 0 AS FiscalCounter, IncomeStatementGroup, IncomeStatementGroupName, IncomeStatementOrder, IncomeStatementName, AccountSort, ParentAccount, ParentDesc, Account, AccountID, AccountDesc, PeriodID, AcctCatGroup, SUM(Amount) AS Amount, PeriodCounter, FiscalID, AcctCatID, Dept, DeptID, DeptDesc, Division FROM [ViewGeneralJournal]", "Income Statement", "rptIncomeStatement2YearComparison.xml", szSort, "Income Statement 2 Year Comparison", "([AcctCatGroup] = 'I' OR [AcctCatGroup] = 'E') AND [Active] = -1 and [Voided] = 0 and Source > 100 and Amount <> 0", "")
                    varGroupBy = "FiscalCounter, IncomeStatementGroup, IncomeStatementGroupName, IncomeStatementOrder, IncomeStatementName, AccountSort, Account, AccountID, AccountDesc, ParentAccount, ParentDesc, PeriodID, PeriodCounter, FiscalID, AcctCatGroup, AcctCatID, Dept, DeptID, DeptDesc, Division HAVING SUM(Amount) <> 0"

                    'ADD FILTERS
                    NewField("", "Year 1", ReportViewFilterModel.FieldTypeEnum.eFilterFiscalYear, "", ViewStructure.eSearchType.eNone, False, 15, "", False)
                    ' The run branch reads Year 1, Year 2 and Through Period at indexes 0, 1 and
                    ' 2, so the order of these three NewField calls must not change.
                    NewField("", "Year 2", ReportViewFilterModel.FieldTypeEnum.eFilterFiscalYear, "", ViewStructure.eSearchType.eNone, False, 15, "", False)
                    ' Pre-filled with the open period in month/year form. The run branch later
                    ' overwrites szPeriodCurrent with whatever the user leaves in this field.
                    NewField("", "Through Period", ReportViewFilterModel.FieldTypeEnum.eFilterPeriod, "", ViewStructure.eSearchType.eNone, False, 8, szPeriodCurrent, False)
                    NewField("", "Department", ReportViewFilterModel.FieldTypeEnum.eFilterDepartment, "00", ViewStructure.eSearchType.eDepartment, True, 2, "", False)
                    NewField("", "Division", ReportViewFilterModel.FieldTypeEnum.eFilterDivision, "", ViewStructure.eSearchType.eNone, False, 100, "", False)
                    NewField("Account", "Account", ReportViewFilterModel.FieldTypeEnum.eFilterEditBox, "", ViewStructure.eSearchType.eAccount, True, 10, "", False)
                    NewField("", "Include Calculated Overhead?", ReportViewFilterModel.FieldTypeEnum.eFilterYesNo, "", ViewStructure.eSearchType.eNone, False, 2, "Yes", False)

                    m_objAlter = New ReportAlterFinOverhead
                    With m_objAlter
                        .SetConnection(m_objProp.ConnectionObject)
                        .Sort = szSort
                    End With
                Case IncomeStatementTypeEnum.eIS5YearComparison
                    'SORT BY ACCOUNT AND PERIOD SO THAT AAD SHIFTS WORK
                    szSort = "IncomeStatementGroup, IncomeStatementOrder, AccountSort, Account, FiscalID"

                    ' No FiscalCounter appears in this SELECT or its GROUP BY; the five years are
                    ' told apart only by FiscalID.
                    Init("SELECT IncomeStatementGroup, IncomeStatementGroupName, IncomeStatementOrder, IncomeStatementName, AccountSort, ParentAccount, ParentDesc, Account, AccountID, AccountDesc, PeriodID, AcctCatGroup, SUM(Amount) AS Amount, PeriodCounter, FiscalID, AcctCatID, Dept, DeptID, DeptDesc, Division FROM [ViewGeneralJournal]", "Income Statement", "rptIncomeStatement5YearHistory.xml", szSort, "Income Statement 5 Year Comparison", "([AcctCatGroup] = 'I' OR [AcctCatGroup] = 'E') AND [Active] = -1 and [Voided] = 0 and Source > 100 and Amount <> 0", "")
                    varGroupBy = "IncomeStatementGroup, IncomeStatementGroupName, IncomeStatementOrder, IncomeStatementName, AccountSort, Account, AccountID, AccountDesc, ParentAccount, ParentDesc, PeriodID, PeriodCounter, FiscalID, AcctCatGroup, AcctCatID, Dept, DeptID, DeptDesc, Division HAVING SUM(Amount) <> 0"

                    'ADD FILTERS
                    NewField("", "Year 1", ReportViewFilterModel.FieldTypeEnum.eFilterFiscalYear, "", ViewStructure.eSearchType.eNone, False, 15, "", False)
                    ' The run branch reads Years 1 to 5 at indexes 0 to 4 and Through Period at
                    ' index 5, so these six fields must keep this order.
                    NewField("", "Year 2", ReportViewFilterModel.FieldTypeEnum.eFilterFiscalYear, "", ViewStructure.eSearchType.eNone, False, 15, "", False)
                    NewField("", "Year 3", ReportViewFilterModel.FieldTypeEnum.eFilterFiscalYear, "", ViewStructure.eSearchType.eNone, False, 15, "", False)
                    NewField("", "Year 4", ReportViewFilterModel.FieldTypeEnum.eFilterFiscalYear, "", ViewStructure.eSearchType.eNone, False, 15, "", False)
                    NewField("", "Year 5", ReportViewFilterModel.FieldTypeEnum.eFilterFiscalYear, "", ViewStructure.eSearchType.eNone, False, 15, "", False)
                    NewField("", "Through Period", ReportViewFilterModel.FieldTypeEnum.eFilterPeriod, "", ViewStructure.eSearchType.eNone, False, 8, szPeriodCurrent, False)
                    NewField("", "Department", ReportViewFilterModel.FieldTypeEnum.eFilterDepartment, "00", ViewStructure.eSearchType.eDepartment, True, 2, "", False)
                    NewField("", "Division", ReportViewFilterModel.FieldTypeEnum.eFilterDivision, "", ViewStructure.eSearchType.eNone, False, 100, "", False)
                    NewField("Account", "Account", ReportViewFilterModel.FieldTypeEnum.eFilterEditBox, "", ViewStructure.eSearchType.eAccount, True, 10, "", False)
                    NewField("", "Include Calculated Overhead?", ReportViewFilterModel.FieldTypeEnum.eFilterYesNo, "", ViewStructure.eSearchType.eNone, False, 2, "Yes", False)

                    m_objAlter = New ReportAlterFinOverhead
                    With m_objAlter
                        .SetConnection(m_objProp.ConnectionObject)
                        .Sort = szSort
                    End With
                Case IncomeStatementTypeEnum.eISBudgetComparison
                    'SORT BY ACCOUNT AND FY SO THAT AAD SHIFTS WORK
                    szSort = "FiscalCounter, IncomeStatementGroup, IncomeStatementOrder, AccountSort, Account, Dept, DeptDesc, DeptID"

                    ' Admits Source = 50 rows as well as rows above 100. IsBudget is selected and
                    ' grouped, so rows with different IsBudget values are summed separately for
                    ' the same account and period.
                    Init("SELECT FiscalCounter, Dept, DeptDesc, DeptID, IncomeStatementGroup, IncomeStatementGroupName, IncomeStatementOrder, IncomeStatementName, AccountSort, ParentAccount, ParentDesc, Account, AccountID, AccountDesc, PeriodID, AcctCatGroup, Division, " &
                         "SUM(Amount) AS Amount, PeriodCounter, FiscalID, IsBudget, AcctCatID FROM [ViewGeneralJournal]", "Income Statement", "rptIncomeStatementBudgetComparison.xml", szSort, "Income Statement Budget Comparison", "([AcctCatGroup] = 'I' OR [AcctCatGroup] = 'E') AND [Active] = -1 and [Voided] = 0 and (Source = 50 or Source > 100) and Amount <> 0", "")
                    varGroupBy = "FiscalCounter, IncomeStatementGroup, IncomeStatementGroupName, IncomeStatementOrder, IncomeStatementName, AccountSort, Account, AccountID, AccountDesc, ParentAccount, ParentDesc, PeriodID, PeriodCounter, FiscalID, AcctCatGroup, IsBudget, Dept, DeptDesc, DeptID, AcctCatID, Division HAVING SUM(Amount) <> 0"

                    ' The open period is read again here for the Period field's default,
                    ' rearranged to month/year as in the single-period variants.
                    szOpenPeriod = OpenPeriod(m_objProp.ConnectionObject)

                    'ADD FILTERS
                    NewField("", "Period", ReportViewFilterModel.FieldTypeEnum.eFilterPeriod, "", ViewStructure.eSearchType.eNone, False, 15, Mid$(szOpenPeriod, 5) + "/" + Mid$(szOpenPeriod, 1, 4), False)
                    NewField("", "Department", ReportViewFilterModel.FieldTypeEnum.eFilterDepartment, "00", ViewStructure.eSearchType.eDepartment, True, 2, "", False)
                    NewField("", "Division", ReportViewFilterModel.FieldTypeEnum.eFilterDivision, "", ViewStructure.eSearchType.eNone, False, 100, "", False)
                    NewField("Account", "Account", ReportViewFilterModel.FieldTypeEnum.eFilterEditBox, "", ViewStructure.eSearchType.eAccount, True, 10, "", False)
                    NewField("", "Include Calculated Overhead?", ReportViewFilterModel.FieldTypeEnum.eFilterYesNo, "", ViewStructure.eSearchType.eNone, False, 2, "Yes", False)

                    m_objAlter = New ReportAlterFinOverhead
                    With m_objAlter
                        .SetConnection(m_objProp.ConnectionObject)
                        .Sort = szSort
                    End With
                Case IncomeStatementTypeEnum.eISBudget
                    'SORT BY ACCOUNT AND PERIOD SO THAT AAD SHIFTS WORK
                    szSort = "FiscalCounter, IncomeStatementGroup, IncomeStatementOrder, AccountSort, Account, Dept, DeptDesc, DeptID"

                    ' This condition has no Active, Voided or Amount test, unlike every other
                    ' variant; the HAVING clause in varGroupBy still drops zero totals.
                    Init("SELECT FiscalCounter, Dept, DeptDesc, DeptID, IncomeStatementGroup, IncomeStatementGroupName, IncomeStatementOrder, IncomeStatementName, AccountSort, ParentAccount, ParentDesc, Account, AccountID, AccountDesc, PeriodID, AcctCatGroup, Division, " & _
                         "SUM(Amount) AS Amount, PeriodCounter, AcctCatID FROM [ViewGeneralJournal]", "Budget Report", "rptIncomeStatement12Period.xml", szSort, "Budget Report", "([AcctCatGroup] = 'I' OR [AcctCatGroup] = 'E') AND [Source] = 50", "")
                    varGroupBy = "FiscalCounter, IncomeStatementGroup, IncomeStatementGroupName, IncomeStatementOrder, IncomeStatementName, AccountSort, Account, AccountID, AccountDesc, ParentAccount, ParentDesc, PeriodID, PeriodCounter, AcctCatGroup, Dept, DeptDesc, DeptID, AcctCatID, Division HAVING SUM(Amount) <> 0"

                    'ADD FILTERS
                    NewField("FiscalID", "Fiscal Year", ReportViewFilterModel.FieldTypeEnum.eFilterFiscalYear, "", ViewStructure.eSearchType.eNone, False, 15, "", False)
                    NewField("", "Department", ReportViewFilterModel.FieldTypeEnum.eFilterDepartment, "00", ViewStructure.eSearchType.eDepartment, True, 2, "", False)
                    NewField("", "Division", ReportViewFilterModel.FieldTypeEnum.eFilterDivision, "", ViewStructure.eSearchType.eNone, False, 100, "", False)
                    NewField("Account", "Account", ReportViewFilterModel.FieldTypeEnum.eFilterEditBox, "", ViewStructure.eSearchType.eAccount, True, 10, "", False)
                    NewField("", "Include Calculated Overhead?", ReportViewFilterModel.FieldTypeEnum.eFilterYesNo, "", ViewStructure.eSearchType.eNone, False, 2, "Yes", False)

                    m_objAlter = New ReportAlterFinOverhead
                    With m_objAlter
                        .SetConnection(m_objProp.ConnectionObject)
                        .Sort = szSort
                    End With
            End Select

            ' Resets the state that InitializeInterface and ReturnValuesAfterInterface pass
            ' between dialog rounds, so a fresh setup does not start from the previous variant's
            ' values.
            m_bFirst = True
            m_szSortOrderCombo = ""

            LoadFilters()
        End If

        ' Each round creates a new dialog, links it to this report, shows it modally and copies
        ' the answers back. A failed check or a print leaves bReturn False, and the dialog is
        ' shown again.
        Do
            Dim II As IReportInterfaceForm
            II = New ReportInterfaceForm
            With II
                .ReportInterfaceObject = Me
                .SetConnectionObject(m_objProp.ConnectionObject)
                .SetPropertiesObject(m_objProp)
                .SetLogonDate(LogonDate)
                .SetLogonName(LogonName)

                ' m_bFirst and m_szSortOrderCombo go in here and come back out through
                ' ReturnValuesAfterInterface, so the dialog's state carries over to the next
                ' round.
                InitializeInterface(II, m_bFirst, m_szSortOrderCombo)

                .ShowDialog()

                ReturnValuesAfterInterface(II, m_szSortOrderCombo)
            End With
            ' Read after ReturnValuesAfterInterface has taken the answers. True ends the loop once
            ' the base report has been disposed below.
            bReturn = Cancelled
            If bReturn = False Then

                'ASSUME THAT ONLY 1 OF THE 5 INCOME STATEMENT FORMS IS SHOWN
                'SO ALL MONETARY FILTER VALUES ARE LINKED TO THAT FORM
                Dim objReportAlterFinOverhead As IReportAlter = Nothing
                ' Cleared to Nothing on every round, so an overhead object attached in an earlier
                ' round stays off when this round's answer is No.
                SetAlterReportObject(objReportAlterFinOverhead)
                Dim bIncludeOverhead As Boolean = True
                Dim szDset As String = ""
                Dim szDivision As String = ""
                Dim szDEnd As String = ""
                Dim szOverHeadFilter As String = ""


                ' Scans the fields by caption, so these three answers are found wherever they sit.
                ' szSortOrder holds the chosen value, and for Department szFilterValue holds the
                ' end of a range.
                For i = 1 To II.FieldCount
                    II.ReturnField(i, 0, "", szFilters, 0, "", 0, 0, "", "", False, szSortOrder, szFilterValue, bII)

                    If szFilters = "Include Calculated Overhead?" Then
                        If szSortOrder = "No" Then
                            bIncludeOverhead = False
                        End If
                    ElseIf szFilters = "Department" Then
                        ' Department gives a start and an optional end. A start alone means one
                        ' department, start and end mean an inclusive range, and an end without a
                        ' start adds no department test.
                        szDset = szSortOrder
                        szDEnd = szFilterValue
                    ElseIf szFilters = "Division" Then
                        szDivision = szSortOrder
                    End If
                Next i

                If eType = IncomeStatementTypeEnum.eISIncomeStatement Or eType = IncomeStatementTypeEnum.eISPercent Or _
                        eType = IncomeStatementTypeEnum.eISDept Or eType = IncomeStatementTypeEnum.eISDivision Or eType = IncomeStatementTypeEnum.eISQuarter Then
                    ' Reads field 0, the Period, in month/year form into szPeriodID.
                    II.ReturnField(0, 0, "", "", 0, "", 0, 0, "", "", False, szPeriodID, "", False)
                    If Len(szPeriodID) = 0 Then
                        ShowMessageBox("You must select a period", MsgBoxStyle.OkOnly, Nothing)
                    Else
                        ' Month/year becomes year then month: 05/2024 gives 2024 followed by 05,
                        ' that is 202405, the form compared against PeriodID.
                        szPeriodID = Mid$(szPeriodID, 4) + Mid$(szPeriodID, 1, 2)

                        ' Pref1 takes the chosen period in year-month form before the query is
                        ' built.
                        Pref1 = szPeriodID
                        bPickList = False
                        ' The first SQL call fills the SELECT, condition and ORDER BY parts; its
                        ' return value is replaced below when the query is rebuilt from those
                        ' parts. The second call, with bPickList True and empty parts, yields the
                        ' text stored in Filters.
                        szSQLQuery = SQL(szSQLPart1, szSQLPart2, szSQLPart3, bPickList)
                        bPickList = True
                        szReportFilter = SQL("", "", "", bPickList)

                        If Len(szSQLPart2) > 0 Then
                            szSQLPart2 = szSQLPart2 + " and "
                        End If
                        ' PeriodID <= the chosen period, together with that period's FiscalID,
                        ' keeps the year to date. For 202405 in a fiscal year whose periods run
                        ' from 202401, rows from 202401 to 202405 are kept, provided PeriodIDs
                        ' share this fixed year-month width.
                        szSQLPart2 = szSQLPart2 + "PeriodID <= '" & SQLStr(szPeriodID) & "'"

                        szFiscalID = objLedger.FiscalIDFromPeriodID(szPeriodID)
                        szSQLPart2 = szSQLPart2 + " and FiscalID = '" & SQLStr(szFiscalID) & "'"
                        ' Without overhead, the department and division limits go straight into
                        ' the SQL condition. With overhead they are not added here; they go to the
                        ' overhead object's Filter below instead.
                        If bIncludeOverhead = False Then
                            If String.IsNullOrEmpty(szDset) = False And String.IsNullOrEmpty(szDEnd) = True Then
                                szSQLPart2 = szSQLPart2 + " and Dept = '" & SQLStr(szDset) & "'"
                            ElseIf String.IsNullOrEmpty(szDset) = False And String.IsNullOrEmpty(szDEnd) = False Then
                                szSQLPart2 = szSQLPart2 + " and Dept >= '" & SQLStr(szDset) & "' and dept <= '" & SQLStr(szDEnd) & "'"
                            End If
                            If String.IsNullOrEmpty(szDivision) = False Then
                                szSQLPart2 = szSQLPart2 + " and Division = '" & SQLStr(szDivision) & "'"
                            End If
                        End If

                        ' Rebuilt in SQL clause order. varGroupBy already ends with its HAVING
                        ' clause, so it has to come after WHERE and before ORDER BY.
                        szSQLQuery = szSQLPart1

                        If Len(szSQLPart2) > 0 Then
                            szSQLQuery = szSQLQuery + " WHERE " + szSQLPart2
                        End If
                        If Len(varGroupBy) > 0 Then
                            szSQLQuery = szSQLQuery + " GROUP BY " + varGroupBy
                        End If
                        If Len(szSQLPart3) > 0 Then
                            szSQLQuery = szSQLQuery + " ORDER BY " + szSQLPart3
                        End If

                        ' m_rsRecSet is reused across rounds and calls, so an open recordset is
                        ' closed first; a State of 0 is ADO's closed state.
                        If m_rsRecSet.State <> 0 Then
                            m_rsRecSet.Close()
                        End If
                        m_rsRecSet.Open(szSQLQuery, m_objProp.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)

                        Filters = szReportFilter
                        Title = II.ReportTitle
                        ' FilterString gets the final condition text without the WHERE keyword,
                        ' including the period, fiscal year and any department or division terms.
                        FilterString = szSQLPart2
                        ' The subtitle is derived from the chosen period in year-month form, the
                        ' same value used in the PeriodID test.
                        Subtitle = objLedger.ReportSubtitleFiscalYearToCurrent(szPeriodID)

                        If bIncludeOverhead = True Then
                            SetAlterReportObject(m_objAlter)
                            szOverHeadFilter = ""
                            ' Same start/end rule as the SQL terms above. When a Division is also
                            ' chosen it is joined with and, giving for example a department test
                            ' followed by and Division = the chosen division.
                            If Len(szDset) > 0 And Len(szDEnd) > 0 Then
                                szOverHeadFilter = "Dept >= '" & SQLStr(szDset) & "' and Dept <= '" & SQLStr(szDEnd) & "'"
                            ElseIf Len(szDset) > 0 Then
                                szOverHeadFilter = "Dept = '" & SQLStr(szDset) & "'"
                            End If

                            If Len(szDivision) > 0 Then
                                If Len(szOverHeadFilter) > 0 Then szOverHeadFilter = szOverHeadFilter + " and "
                                szOverHeadFilter = szOverHeadFilter & "Division = '" & SQLStr(szDivision) & "'"
                            End If
                            ' Assigned on every run that includes overhead, so limits from an
                            ' earlier round are replaced, even by an empty string when no
                            ' department or division was chosen.
                            m_objAlter.Filter = szOverHeadFilter
                        End If

                        ' Preview sets bReturn to end the loop. Printing leaves it False, so the
                        ' dialog comes back for another run.
                        If II.PrintMode = IReportInterfaceForm.ePrintMode.Preview Then
                            PreviewReport(False, True)
                            bReturn = True
                        Else
                            PrintReport(False)
                        End If
                    End If
                ElseIf eType = ReportIncomeStatement.IncomeStatementTypeEnum.eISBudgetComparison Then
                    ' Follows the same steps as the single-period branch, and also looks up the
                    ' fiscal year name; it fills Pref1, Pref3 and Pref6 only after the query text
                    ' is built.
                    II.ReturnField(0, 0, "", "", 0, "", 0, 0, "", "", False, szPeriodID, "", False)
                    If Len(szPeriodID) = 0 Then
                        ShowMessageBox("You must select a period", MsgBoxStyle.OkOnly, Nothing)
                    Else
                        szPeriodID = Mid$(szPeriodID, 4) + Mid$(szPeriodID, 1, 2)

                        bPickList = False
                        szSQLQuery = SQL(szSQLPart1, szSQLPart2, szSQLPart3, bPickList)
                        bPickList = True
                        szReportFilter = SQL("", "", "", bPickList)

                        If Len(szSQLPart2) > 0 Then
                            szSQLPart2 = szSQLPart2 + " and "
                        End If
                        szSQLPart2 = szSQLPart2 + "PeriodID <= '" & SQLStr(szPeriodID) & "'"

                        szFiscalID = objLedger.FiscalIDFromPeriodID(szPeriodID)
                        ' The fiscal year name comes from the ID of the chosen period and is later
                        ' placed in Pref1.
                        szFiscalYear = objLedger.FiscalNameFROMID(szFiscalID)
                        szSQLPart2 = szSQLPart2 + " and FiscalID = '" & SQLStr(szFiscalID) & "'"
                        If bIncludeOverhead = False Then
                            If String.IsNullOrEmpty(szDset) = False And String.IsNullOrEmpty(szDEnd) = True Then
                                szSQLPart2 = szSQLPart2 + " and Dept = '" & SQLStr(szDset) & "'"
                            ElseIf String.IsNullOrEmpty(szDset) = False And String.IsNullOrEmpty(szDEnd) = False Then
                                szSQLPart2 = szSQLPart2 + " and Dept >= '" & SQLStr(szDset) & "' and dept <= '" & SQLStr(szDEnd) & "'"
                            End If
                            If String.IsNullOrEmpty(szDivision) = False Then
                                szSQLPart2 = szSQLPart2 + " and Division = '" & SQLStr(szDivision) & "'"
                            End If
                        End If

                        szSQLQuery = szSQLPart1

                        If Len(szSQLPart2) > 0 Then
                            szSQLQuery = szSQLQuery + " WHERE " + szSQLPart2
                        End If
                        If Len(varGroupBy) > 0 Then
                            szSQLQuery = szSQLQuery + " GROUP BY " + varGroupBy
                        End If
                        If Len(szSQLPart3) > 0 Then
                            szSQLQuery = szSQLQuery + " ORDER BY " + szSQLPart3
                        End If

                        ' Pref1 gets the fiscal year name, Pref3 the chosen period in year-month
                        ' form, and Pref6 the fiscal ID.
                        Pref1 = szFiscalYear
                        Pref3 = szPeriodID
                        Pref6 = szFiscalID

                        If m_rsRecSet.State <> 0 Then
                            m_rsRecSet.Close()
                        End If
                        m_rsRecSet.Open(szSQLQuery, m_objProp.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)

                        Filters = szReportFilter
                        Title = II.ReportTitle
                        FilterString = szSQLPart2
                        Subtitle = objLedger.ReportSubtitleFiscalYearToCurrent(szPeriodID)

                        If bIncludeOverhead = True Then
                            SetAlterReportObject(m_objAlter)
                            szOverHeadFilter = ""
                            If Len(szDset) > 0 And Len(szDEnd) > 0 Then
                                szOverHeadFilter = "Dept >= '" & SQLStr(szDset) & "' and Dept <= '" & SQLStr(szDEnd) & "'"
                            ElseIf Len(szDset) > 0 Then
                                szOverHeadFilter = "Dept = '" & SQLStr(szDset) & "'"
                            End If

                            If Len(szDivision) > 0 Then
                                If Len(szOverHeadFilter) > 0 Then szOverHeadFilter = szOverHeadFilter + " and "
                                szOverHeadFilter = szOverHeadFilter + "Division = '" & SQLStr(szDivision) & "'"
                            End If
                            m_objAlter.Filter = szOverHeadFilter
                        End If

                        If II.PrintMode = IReportInterfaceForm.ePrintMode.Preview Then
                            PreviewReport(False, True)
                            bReturn = True
                        Else
                            PrintReport(False)
                        End If
                    End If

                ElseIf eType = IncomeStatementTypeEnum.eIS12Period Or eType = ReportIncomeStatement.IncomeStatementTypeEnum.eISBudget Then
                    ' Field 0 is the Fiscal Year name. It is turned into an ID before the
                    ' emptiness check, and that check tests the name, not the ID.
                    II.ReturnField(0, 0, "", "", 0, "", 0, 0, "", "", False, szFiscalYear, "", False)
                    szFiscalID = objLedger.FiscalIDFromName(szFiscalYear)

                    If Len(szFiscalYear) = 0 Then
                        ShowMessageBox("You must select a fiscal year.", MsgBoxStyle.OkOnly, Nothing)
                    Else
                        ' Unlike the single-period branches, no PeriodID or FiscalID term is
                        ' appended to szSQLPart2 here.
                        bPickList = False
                        szSQLQuery = SQL(szSQLPart1, szSQLPart2, szSQLPart3, bPickList)
                        bPickList = True
                        szReportFilter = SQL("", "", "", bPickList)

                        ' Each of these terms starts with and, so it joins onto whatever condition
                        ' SQL returned in szSQLPart2.
                        If bIncludeOverhead = False Then
                            If String.IsNullOrEmpty(szDset) = False And String.IsNullOrEmpty(szDEnd) = True Then
                                szSQLPart2 = szSQLPart2 + " and Dept = '" & SQLStr(szDset) & "'"
                            ElseIf String.IsNullOrEmpty(szDset) = False And String.IsNullOrEmpty(szDEnd) = False Then
                                szSQLPart2 = szSQLPart2 + " and Dept >= '" & SQLStr(szDset) & "' and dept <= '" & SQLStr(szDEnd) & "'"
                            End If
                            If String.IsNullOrEmpty(szDivision) = False Then
                                szSQLPart2 = szSQLPart2 + " and Division = '" & SQLStr(szDivision) & "'"
                            End If
                        End If

                        szSQLQuery = szSQLPart1

                        If Len(szSQLPart2) > 0 Then
                            szSQLQuery = szSQLQuery + " WHERE " + szSQLPart2
                        End If
                        If Len(varGroupBy) > 0 Then
                            szSQLQuery = szSQLQuery + " GROUP BY " + varGroupBy
                        End If
                        If Len(szSQLPart3) > 0 Then
                            szSQLQuery = szSQLQuery + " ORDER BY " + szSQLPart3
                        End If
                        If m_rsRecSet.State <> 0 Then
                            m_rsRecSet.Close()
                        End If
                        m_rsRecSet.Open(szSQLQuery, m_objProp.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)

                        Filters = szReportFilter
                        Title = II.ReportTitle
                        FilterString = szSQLPart2

                        If bIncludeOverhead = True Then
                            SetAlterReportObject(m_objAlter)
                            szOverHeadFilter = ""
                            If Len(szDset) > 0 And Len(szDEnd) > 0 Then
                                szOverHeadFilter = "Dept >= '" & SQLStr(szDset) & "' and Dept <= '" & SQLStr(szDEnd) & "'"
                            ElseIf Len(szDset) > 0 Then
                                szOverHeadFilter = "Dept = '" & SQLStr(szDset) & "'"
                            End If

                            If Len(szDivision) > 0 Then
                                If Len(szOverHeadFilter) > 0 Then szOverHeadFilter = szOverHeadFilter + " and "
                                szOverHeadFilter = szOverHeadFilter & "Division = '" & SQLStr(szDivision) & "'"
                            End If
                            m_objAlter.Filter = szOverHeadFilter
                        End If

                        'set prefs for FY periods
                        Dim rsFY As New SolveTia.Recordset
                        ' Reads the chosen fiscal year's periods in Counter order and stores each
                        ' as a month/year label in Pref1 to Pref12, keyed by its Counter; 202407
                        ' becomes 07/2024. Counters outside 1 to 12 are ignored, and a Pref with
                        ' no matching period is left as it was.
                        rsFY.Open("SELECT [Counter], PeriodID FROM FinPeriod WHERE FiscalID = '" & SQLStr(szFiscalID) & "' ORDER BY [Counter]", m_objProp.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
                        Do While rsFY.EOF = False
                            Select Case rsFY.Fields("Counter").Value
                                Case 1
                                    Pref1 = Mid$(rsFY.Fields("PeriodID").Value, 5, 2) & "/" & Mid$(rsFY.Fields("PeriodID").Value, 1, 4)
                                Case 2
                                    Pref2 = Mid$(rsFY.Fields("PeriodID").Value, 5, 2) & "/" & Mid$(rsFY.Fields("PeriodID").Value, 1, 4)
                                Case 3
                                    Pref3 = Mid$(rsFY.Fields("PeriodID").Value, 5, 2) & "/" & Mid$(rsFY.Fields("PeriodID").Value, 1, 4)
                                Case 4
                                    Pref4 = Mid$(rsFY.Fields("PeriodID").Value, 5, 2) & "/" & Mid$(rsFY.Fields("PeriodID").Value, 1, 4)
                                Case 5
                                    Pref5 = Mid$(rsFY.Fields("PeriodID").Value, 5, 2) & "/" & Mid$(rsFY.Fields("PeriodID").Value, 1, 4)
                                Case 6
                                    Pref6 = Mid$(rsFY.Fields("PeriodID").Value, 5, 2) & "/" & Mid$(rsFY.Fields("PeriodID").Value, 1, 4)
                                Case 7
                                    Pref7 = Mid$(rsFY.Fields("PeriodID").Value, 5, 2) & "/" & Mid$(rsFY.Fields("PeriodID").Value, 1, 4)
                                Case 8
                                    Pref8 = Mid$(rsFY.Fields("PeriodID").Value, 5, 2) & "/" & Mid$(rsFY.Fields("PeriodID").Value, 1, 4)
                                Case 9
                                    Pref9 = Mid$(rsFY.Fields("PeriodID").Value, 5, 2) & "/" & Mid$(rsFY.Fields("PeriodID").Value, 1, 4)
                                Case 10
                                    Pref10 = Mid$(rsFY.Fields("PeriodID").Value, 5, 2) & "/" & Mid$(rsFY.Fields("PeriodID").Value, 1, 4)
                                Case 11
                                    Pref11 = Mid$(rsFY.Fields("PeriodID").Value, 5, 2) & "/" & Mid$(rsFY.Fields("PeriodID").Value, 1, 4)
                                Case 12
                                    Pref12 = Mid$(rsFY.Fields("PeriodID").Value, 5, 2) & "/" & Mid$(rsFY.Fields("PeriodID").Value, 1, 4)
                            End Select
                            rsFY.MoveNext()
                        Loop
                        ' The period recordset is closed and released before the report is shown,
                        ' since only the Pref labels are needed from it.
                        rsFY.Close()
                        rsFY = Nothing

                        If II.PrintMode = IReportInterfaceForm.ePrintMode.Preview Then
                            PreviewReport(False, True)
                            bReturn = True
                        Else
                            PrintReport(False)
                        End If
                    End If

                ElseIf eType = IncomeStatementTypeEnum.eIS2YearComparison Or eType = IncomeStatementTypeEnum.eIS5YearComparison Then
                    ' Each year name is read by index and converted to a fiscal ID. Indexes 0 and
                    ' 1 are Year 1 and Year 2 for both comparison variants.
                    II.ReturnField(0, 0, "", "", 0, "", 0, 0, "", "", False, szYear1, "", False)
                    szYear1ID = objLedger.FiscalIDFromName(szYear1)
                    II.ReturnField(1, 0, "", "", 0, "", 0, 0, "", "", False, szYear2, "", False)
                    szYear2ID = objLedger.FiscalIDFromName(szYear2)
                    ' The 5 year form reads Years 3 to 5 at indexes 2 to 4 and Through Period at
                    ' index 5; the 2 year form has Through Period at index 2.
                    If eType = IncomeStatementTypeEnum.eIS5YearComparison Then
                        II.ReturnField(2, 0, "", "", 0, "", 0, 0, "", "", False, szYear3, "", False)
                        szYear3ID = objLedger.FiscalIDFromName(szYear3)
                        II.ReturnField(3, 0, "", "", 0, "", 0, 0, "", "", False, szYear4, "", False)
                        szYear4ID = objLedger.FiscalIDFromName(szYear4)
                        II.ReturnField(4, 0, "", "", 0, "", 0, 0, "", "", False, szYear5, "", False)
                        szYear5ID = objLedger.FiscalIDFromName(szYear5)
                        II.ReturnField(5, 0, "", "", 0, "", 0, 0, "", "", False, szPeriodCurrent, "", False)
                    Else
                        II.ReturnField(2, 0, "", "", 0, "", 0, 0, "", "", False, szPeriodCurrent, "", False)
                    End If

                    ' Only Year 1 is required. Later years may be left blank, which gives empty
                    ' IDs and empty per-year through periods.
                    If Len(szYear1ID) = 0 Then
                        ShowMessageBox("You must select at least 1 fiscal year to compare.", vbCritical, "Error")
                    ElseIf Len(szPeriodCurrent) = 0 Then
                        ShowMessageBox("You must select a current period.", vbCritical, "Error")
                    Else
                        ' Through period is turned from month/year into year-month, 05/2024 to
                        ' 202405, for the FinPeriod lookup below.
                        szPeriodCurrent = Mid$(szPeriodCurrent, 4) + Mid$(szPeriodCurrent, 1, 2)

                        bPickList = False
                        ' As in the 12 period branch, no period or fiscal year term is added. The
                        ' chosen years reach the report through the Pref fiscal IDs set below.
                        szSQLQuery = SQL(szSQLPart1, szSQLPart2, szSQLPart3, bPickList)
                        bPickList = True
                        szReportFilter = SQL("", "", "", bPickList)

                        If bIncludeOverhead = False Then
                            If String.IsNullOrEmpty(szDset) = False And String.IsNullOrEmpty(szDEnd) = True Then
                                szSQLPart2 = szSQLPart2 + " and Dept = '" & SQLStr(szDset) & "'"
                            ElseIf String.IsNullOrEmpty(szDset) = False And String.IsNullOrEmpty(szDEnd) = False Then
                                szSQLPart2 = szSQLPart2 + " and Dept >= '" & SQLStr(szDset) & "' and dept <= '" & SQLStr(szDEnd) & "'"
                            End If
                            If String.IsNullOrEmpty(szDivision) = False Then
                                szSQLPart2 = szSQLPart2 + " and Division = '" & SQLStr(szDivision) & "'"
                            End If
                        End If

                        szSQLQuery = szSQLPart1

                        If Len(szSQLPart2) > 0 Then
                            szSQLQuery = szSQLQuery + " WHERE " + szSQLPart2
                        End If
                        If Len(varGroupBy) > 0 Then
                            szSQLQuery = szSQLQuery + " GROUP BY " + varGroupBy
                        End If
                        If Len(szSQLPart3) > 0 Then
                            szSQLQuery = szSQLQuery + " ORDER BY " + szSQLPart3
                        End If

                        If m_rsRecSet.State <> 0 Then
                            m_rsRecSet.Close()
                        End If
                        m_rsRecSet.Open(szSQLQuery, m_objProp.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)

                        Filters = szReportFilter
                        FilterString = szSQLPart2
                        If bIncludeOverhead = True Then
                            SetAlterReportObject(m_objAlter)
                            szOverHeadFilter = ""
                            If Len(szDset) > 0 And Len(szDEnd) > 0 Then
                                szOverHeadFilter = "Dept >= '" & SQLStr(szDset) & "' and Dept <= '" & SQLStr(szDEnd) & "'"
                            ElseIf Len(szDset) > 0 Then
                                szOverHeadFilter = "Dept = '" & SQLStr(szDset) & "'"
                            End If

                            If Len(szDivision) > 0 Then
                                If Len(szOverHeadFilter) > 0 Then szOverHeadFilter = szOverHeadFilter + " and "
                                szOverHeadFilter = szOverHeadFilter & "Division = '" & SQLStr(szDivision) & "'"
                            End If
                            m_objAlter.Filter = szOverHeadFilter
                        End If

                        ' For 2 years, Pref1 and Pref2 hold the names and Pref6 and Pref7 the IDs.
                        ' For 5 years, Pref1 to Pref5 hold the names and Pref6 to Pref10 the IDs.
                        If eType = IncomeStatementTypeEnum.eIS2YearComparison Then
                            Pref1 = szYear1
                            Pref2 = szYear2
                            Pref6 = szYear1ID
                            Pref7 = szYear2ID
                        ElseIf eType = IncomeStatementTypeEnum.eIS5YearComparison Then
                            Pref1 = szYear1
                            Pref2 = szYear2
                            Pref3 = szYear3
                            Pref4 = szYear4
                            Pref5 = szYear5
                            Pref6 = szYear1ID
                            Pref7 = szYear2ID
                            Pref8 = szYear3ID
                            Pref9 = szYear4ID
                            Pref10 = szYear5ID
                        End If

                        If eType = IncomeStatementTypeEnum.eIS2YearComparison Or eType = IncomeStatementTypeEnum.eIS5YearComparison Then
                            szPeriodYear1 = ""
                            szPeriodYear2 = ""
                            szPeriodYear3 = ""
                            szPeriodYear4 = ""
                            szPeriodYear5 = ""
                            Dim rsFiscalYears As New SolveTia.Recordset
                            ' Loads every fiscal year's periods, then narrows them to the through
                            ' period to read its Counter, which is its position within its own
                            ' fiscal year.
                            rsFiscalYears.Open("SELECT [Counter], PeriodID, FiscalID FROM FinPeriod ORDER BY [Counter]", m_objProp.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
                            rsFiscalYears.Filter = "PeriodID = '" & SQLStr(szPeriodCurrent) & "'"
                            ' When the through period is not found in FinPeriod, every per-year
                            ' through period stays empty, and so do the Prefs set from them.
                            If rsFiscalYears.EOF = False Then
                                intPeriodCounter = rsFiscalYears.Fields("Counter").Value
                                ' Each chosen year gets its own period at the same Counter. For
                                ' example, if the through period is Counter 5, the period with
                                ' Counter 5 in each other year is used. The helper resets the
                                ' filter on every call.
                                szPeriodYear1 = FindCurrentPeriodForYear(rsFiscalYears, intPeriodCounter, szYear1ID)
                                szPeriodYear2 = FindCurrentPeriodForYear(rsFiscalYears, intPeriodCounter, szYear2ID)
                                If eType = IncomeStatementTypeEnum.eIS5YearComparison Then
                                    szPeriodYear3 = FindCurrentPeriodForYear(rsFiscalYears, intPeriodCounter, szYear3ID)
                                    szPeriodYear4 = FindCurrentPeriodForYear(rsFiscalYears, intPeriodCounter, szYear4ID)
                                    szPeriodYear5 = FindCurrentPeriodForYear(rsFiscalYears, intPeriodCounter, szYear5ID)
                                End If
                            End If
                            ' 2 year stores the per-year through periods in Pref3 and Pref4; 5
                            ' year stores them in Pref11 to Pref15.
                            If eType = IncomeStatementTypeEnum.eIS2YearComparison Then
                                Pref3 = szPeriodYear1
                                Pref4 = szPeriodYear2
                            ElseIf eType = IncomeStatementTypeEnum.eIS5YearComparison Then
                                Pref11 = szPeriodYear1
                                Pref12 = szPeriodYear2
                                Pref13 = szPeriodYear3
                                Pref14 = szPeriodYear4
                                Pref15 = szPeriodYear5
                            End If
                            rsFiscalYears.Close()
                        End If

                        ' Keeps the latest per-year through period by text comparison, which
                        ' follows time order for same-width year-month IDs; empty entries never
                        ' beat a filled one. 202305 and 202405 give 202405.
                        szPeriodOverall = szPeriodYear1
                        If szPeriodYear2 > szPeriodOverall Then
                            szPeriodOverall = szPeriodYear2
                        End If
                        If szPeriodYear3 > szPeriodOverall Then
                            szPeriodOverall = szPeriodYear3
                        End If
                        If szPeriodYear4 > szPeriodOverall Then
                            szPeriodOverall = szPeriodYear4
                        End If
                        If szPeriodYear5 > szPeriodOverall Then
                            szPeriodOverall = szPeriodYear5
                        End If

                        Title = II.ReportTitle
                        ' The subtitle uses the latest of the per-year through periods, not the
                        ' through period the user typed.
                        Subtitle = objLedger.ReportSubtitleFiscalYearToCurrent(szPeriodOverall)

                        If II.PrintMode = IReportInterfaceForm.ePrintMode.Preview Then
                            PreviewReport(False, True)
                            bReturn = True
                        Else
                            PrintReport(False)
                        End If
                    End If

                End If
            Else
                ' Reached only on cancel, where Cancelled has already set bReturn to True, so the
                ' loop ends after this round.
                MyBase.Dispose()
            End If
            ' The dialog is disposed on every round, cancelled or not, and a fresh one is created
            ' at the top of the next round.
            II.Dispose()
            II = Nothing
        Loop Until bReturn = True
    End Sub

    ''' <summary>
    ''' Returns the PeriodID of fiscal year Year at position Counter, or of the nearest lower
    ''' Counter when that position is missing, and an empty string when nothing down to Counter 0
    ''' matches. Counter 13 in a twelve-period year returns the Counter 12 period. rs keeps the last
    ''' filter applied.
    ''' </summary>
    Private Function FindCurrentPeriodForYear(ByRef rs As SolveTia.Recordset, Counter As Integer, Year As String) As String
        Dim szTemp As String = ""
        ' Counter is passed by value, so stepping it down here leaves the caller's
        ' intPeriodCounter unchanged for the next year's lookup.
        rs.Filter = "FiscalID = '" & SQLStr(Year) & "' and [Counter] = " & Counter
        ' Stops at the first Counter with a row for this year, or after Counter 0 has been tried.
        Do While rs.EOF = True And Counter <> 0
            Counter = Counter - 1
            rs.Filter = "FiscalID = '" & SQLStr(Year) & "' and [Counter] = " & Counter
        Loop
        ' On success the PeriodID is returned in year-month form, ready for the text comparison
        ' that picks the overall latest period.
        If rs.EOF = False Then
            szTemp = rs.Fields("PeriodID").Value
        End If
        Return szTemp
    End Function
End Class
