' Runs a balance sheet, a 2-year or 5-year balance sheet comparison, or a trial balance over the
' ViewGeneralJournal view. The type set through BalanceSheetType decides the query, the report
' file and the dialog fields. ShowForm loops through these steps: it shows the filter dialog,
' reads the chosen years and period, and asks the ledger object to create net profit for each
' chosen fiscal year. It then builds a grouped SQL statement, opens it into the shared recordset,
' and previews or prints. Five flag and fiscal ID pairs track each net profit creation, and each
' one made is undone at the start of the next pass and again in Dispose.
' AddToMultiYearComparePeriodFilter supplies the per-year date limits for the comparison reports.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Linq

Imports SolveTia.Models
Imports SolveTia.SQLControllers

''' <summary>
''' AutoDual exposes the class to COM clients through a dual interface generated from its public
''' members, so changing public members changes that interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ReportBalanceSheet
    Inherits ReportInterface

    ''' <summary>
    ''' Created on the first ShowForm call and kept for the object's lifetime. The same ledger
    ''' instance that created a net profit entry is then the one asked to undo it, both on later
    ''' passes and in Dispose.
    ''' </summary>
    Private objLedger As ILedger

    ''' <summary>
    ''' Selects the query, layout and dialog fields that ShowForm sets up. eBSNormal is the first
    ''' member, so eType holds it until BalanceSheetType is assigned.
    ''' </summary>
    Public Enum BalanceSheetTypeEnum
        eBSNormal
        eBS2YearComparison
        eBS5YearComparison
        eBSTrialBalance
    End Enum

    ''' <summary>
    ''' Each flag is True only while its CreateNetProfit call has succeeded and has not yet been
    ''' undone. Flags 1 to 5 pair with szNetProfitFiscalID to szNetProfitFiscalID5 and with the Year
    ''' 1 to Year 5 dialog fields.
    ''' </summary>
    Private bNetProfitCalculated As Boolean = False
    Private bNetProfitCalculated2 As Boolean = False
    Private bNetProfitCalculated3 As Boolean = False
    Private bNetProfitCalculated4 As Boolean = False
    Private bNetProfitCalculated5 As Boolean = False
    ''' <summary>
    ''' Fiscal IDs resolved from the dialog on the latest pass. They must outlive the report run,
    ''' because the undo calls in the ReInit block and in Dispose need the same IDs that were passed
    ''' to CreateNetProfit.
    ''' </summary>
    Private szNetProfitFiscalID As String = ""
    Private szNetProfitFiscalID2 As String = ""
    Private szNetProfitFiscalID3 As String = ""
    Private szNetProfitFiscalID4 As String = ""
    Private szNetProfitFiscalID5 As String = ""

    ''' <summary>
    ''' GROUP BY column list with a trailing HAVING clause. It is appended after WHERE and before
    ''' ORDER BY, so the HAVING part lands in a valid position and drops rows whose summed Amount is
    ''' zero.
    ''' </summary>
    Private varGroupBy As String = ""
    ''' <summary>
    ''' Read only inside ShowForm, so BalanceSheetType must be set before ShowForm for any type
    ''' other than eBSNormal to take effect.
    ''' </summary>
    Private eType As BalanceSheetTypeEnum

    Public WriteOnly Property BalanceSheetType() As BalanceSheetTypeEnum
        Set(ByVal Value As BalanceSheetTypeEnum)
            eType = Value
        End Set
    End Property

    ''' <summary>
    ''' With Reinit True the query and dialog fields from the previous call are reused instead of
    ''' rebuilt. CustNo, LocNo and AgrmtNo are not read here.
    ''' </summary>
    Public Overrides Sub ShowForm(Optional ByRef Reinit As Boolean = False, Optional CustNo As String = "", Optional LocNo As String = "", Optional AgrmtNo As String = "")
        Dim fReport As IReportInterfaceForm
        Dim SQLString As String = ""
        Dim Fields As String = ""
        Dim Where As String = ""
        Dim OrderBy As String = ""
        Dim FilterText As String = ""
        Dim bCancelled As Boolean
        Dim OpenPeriodView As String = ""

        OpenPeriodView = modAccounting.OpenPeriod(m_objProp.ConnectionObject)
        ' Moves the first four characters behind a slash for display in the dialog, so 202403
        ' becomes 03/2024. The reverse swap after the dialog turns 03/2024 back into 202403.
        OpenPeriodView = Mid(OpenPeriodView, 5) & "/" & Mid(OpenPeriodView, 1, 4)

        ' Loaded once per call and passed to every GetEquivalentPeriodForYear lookup, including
        ' the ones made inside AddToMultiYearComparePeriodFilter.
        Dim AccountingPeriods As List(Of SolveTia.Models.JournalPeriodModel) = SolveTia.SQLControllers.JournalPeriodController.List

        ' Connection, property object and current user are set only when the ledger is first
        ' created.
        If objLedger Is Nothing Then
            objLedger = New Ledger
            With objLedger
                .SetConnection(m_objProp.ConnectionObject)
                .SetProperties(m_objProp)
                .CurrentUser = LogonName()
            End With
        End If

        ' Each Case hands Init its SELECT text, an .xml file name, the sort columns, a title and a
        ' base filter, then sets the matching GROUP BY. Each Case also declares the dialog fields,
        ' whose order fixes the indexes read back after the dialog closes.
        If Not Reinit Then
            varGroupBy = ""
            Select Case eType
                Case BalanceSheetTypeEnum.eBSNormal
                    ' Restricted to the A and L category groups, active and not voided rows, and
                    ' Source 0 or above 100. The Period field defaults to the open period in the
                    ' same swapped form as OpenPeriodView.
                    Init("SELECT FiscalCounter, AcctGroupOrder, AcctGroupName, BalanceSheetTotalOrder, BalanceSheetTotalName, BalanceSheetOrder, BalanceSheetName, AcctCatID, AcctCatDesc, AccountSort, ParentAccount, ParentDesc, Account, AccountDesc, PeriodID, AcctCatGroup, SUM(Amount) AS Amount FROM [ViewGeneralJournal]", "Balance Sheet", "rptBalanceSheet.xml", "FiscalCounter, AcctGroupOrder, BalanceSheetTotalOrder, BalanceSheetOrder, AcctCatID, AccountSort, Account", "Balance Sheet", "([AcctCatGroup] = 'A' OR [AcctCatGroup] = 'L') AND [Active] = -1 and [Voided] = 0 and (Source = 0 or Source > 100)")
                    varGroupBy = "FiscalCounter, AcctGroupOrder, AcctGroupName, BalanceSheetTotalOrder, BalanceSheetTotalName, BalanceSheetOrder, BalanceSheetName, AcctCatID, AcctCatDesc, AccountSort, Account, AccountDesc, ParentAccount, ParentDesc, PeriodID, AcctCatGroup HAVING SUM(Amount) <> 0"
                    Dim DefaultPeriod As String = modAccounting.OpenPeriod(m_objProp.ConnectionObject)
                    NewField("", "Period", ReportViewFilterModel.FieldTypeEnum.ReportViewFilterPeriod, , , , 15, Mid(DefaultPeriod, 5) & "/" & Mid(DefaultPeriod, 1, 4))
                Case BalanceSheetTypeEnum.eBS2YearComparison
                    ' The comparison types add FiscalID to the select list, the sort and the
                    ' grouping, so each account yields one row per fiscal year.
                    Init("SELECT AcctGroupOrder, AcctGroupName, BalanceSheetTotalOrder, BalanceSheetTotalName, BalanceSheetOrder, BalanceSheetName, AcctCatID, AcctCatDesc, AccountSort, ParentAccount, ParentDesc, Account, AccountDesc, PeriodID, AcctCatGroup, SUM(Amount) AS Amount, FiscalID FROM [ViewGeneralJournal]", "Balance Sheet", "rptBalanceSheet2YearComparison.xml", "AcctGroupOrder, BalanceSheetTotalOrder, BalanceSheetOrder, AcctCatID, AccountSort, Account, FiscalID", "Balance Sheet 2 Year Comparison", "([AcctCatGroup] = 'A' OR [AcctCatGroup] = 'L') AND [Active] = -1 and [Voided] = 0 and (Source = 0 or Source > 100)")
                    varGroupBy = "AcctGroupOrder, AcctGroupName, BalanceSheetTotalOrder, BalanceSheetTotalName, BalanceSheetOrder, BalanceSheetName, AcctCatID, AcctCatDesc, AccountSort, Account, AccountDesc, ParentAccount, ParentDesc, PeriodID, AcctCatGroup, FiscalID HAVING SUM(Amount) <> 0"
                    ' Year 1 is read back as index 0 and Year 2 as index 1, while Through Period
                    ' is read back by its name.
                    NewField("", "Year 1", ReportViewFilterModel.FieldTypeEnum.ReportViewFilterFiscalYear)
                    NewField("", "Year 2", ReportViewFilterModel.FieldTypeEnum.ReportViewFilterFiscalYear)
                    NewField("", "Through Period", ReportViewFilterModel.FieldTypeEnum.ReportViewFilterPeriod, , , , 8, OpenPeriodView)
                Case BalanceSheetTypeEnum.eBS5YearComparison
                    Init("SELECT AcctGroupOrder, AcctGroupName, BalanceSheetTotalOrder, BalanceSheetTotalName, BalanceSheetOrder, BalanceSheetName, AcctCatID, AcctCatDesc, AccountSort, ParentAccount, ParentDesc, Account, AccountDesc, PeriodID, AcctCatGroup, SUM(Amount) AS Amount, FiscalID FROM [ViewGeneralJournal]", "Balance Sheet", "rptBalanceSheet5YearHistory.xml", "AcctGroupOrder, BalanceSheetTotalOrder, BalanceSheetOrder, AcctCatID, AccountSort, Account, FiscalID", "Balance Sheet 5 Year Comparison", "([AcctCatGroup] = 'A' OR [AcctCatGroup] = 'L') AND [Active] = -1 and [Voided] = 0 and (Source = 0 or Source > 100)")
                    varGroupBy = "AcctGroupOrder, AcctGroupName, BalanceSheetTotalOrder, BalanceSheetTotalName, BalanceSheetOrder, BalanceSheetName, AcctCatID, AcctCatDesc, AccountSort, Account, AccountDesc, ParentAccount, ParentDesc, PeriodID, AcctCatGroup, FiscalID HAVING SUM(Amount) <> 0"
                    ' Year 1 to Year 5 are read back as indexes 0 to 4.
                    NewField("", "Year 1", ReportViewFilterModel.FieldTypeEnum.ReportViewFilterFiscalYear)
                    NewField("", "Year 2", ReportViewFilterModel.FieldTypeEnum.ReportViewFilterFiscalYear)
                    NewField("", "Year 3", ReportViewFilterModel.FieldTypeEnum.ReportViewFilterFiscalYear)
                    NewField("", "Year 4", ReportViewFilterModel.FieldTypeEnum.ReportViewFilterFiscalYear)
                    NewField("", "Year 5", ReportViewFilterModel.FieldTypeEnum.ReportViewFilterFiscalYear)
                    NewField("", "Through Period", ReportViewFilterModel.FieldTypeEnum.ReportViewFilterPeriod, , , , 8, OpenPeriodView)
                Case BalanceSheetTypeEnum.eBSTrialBalance
                    ' The trial balance has no category filter and groups by account only. It is
                    ' the one type that skips net profit creation below.
                    Init("SELECT Account, AccountDesc, SUM(Amount) AS Amount FROM ViewGeneralJournal", "Trial Balance", "rptTrialBalance.xml", "Account", "Trial Balance", "Active = -1 and Voided = 0 and (Source = 0 or Source > 100)")
                    varGroupBy = "Account, AccountDesc HAVING SUM(Amount) <> 0"
                    Dim DefaultPeriod As String = modAccounting.OpenPeriod(m_objProp.ConnectionObject)
                    NewField("", "Period", ReportViewFilterModel.FieldTypeEnum.ReportViewFilterPeriod, , , , 15, Mid(DefaultPeriod, 5) & "/" & Mid(DefaultPeriod, 1, 4))
            End Select
            ' Reset along with the new definition; both are passed to InitializeInterface each
            ' time the dialog is built.
            m_bFirst = True
            m_szSortOrderCombo = ""
            LoadFilters()
        End If
' Every pass re-enters here, including reruns after printing. Net profit created on the previous
' pass is undone before the dialog opens again, so every flag is False while the dialog is up. A
' failed undo is reported, but its flag is still cleared, so it is not retried.
ReInit:
        If bNetProfitCalculated Then
            If Not objLedger.CalculateNetProfitUndo(szNetProfitFiscalID) Then
                Call ShowMessageBox("The net profit calculation could not be reversed: " & objLedger.ErrorDescription, MsgBoxStyle.Critical, "Error")
            End If
            bNetProfitCalculated = False
        End If
        If bNetProfitCalculated2 Then
            If Not objLedger.CalculateNetProfitUndo(szNetProfitFiscalID2) Then
                Call ShowMessageBox("The net profit calculation could not be reversed: " & objLedger.ErrorDescription, MsgBoxStyle.Critical, "Error")
            End If
            bNetProfitCalculated2 = False
        End If
        If bNetProfitCalculated3 Then
            If Not objLedger.CalculateNetProfitUndo(szNetProfitFiscalID3) Then
                Call ShowMessageBox("The net profit calculation could not be reversed: " & objLedger.ErrorDescription, MsgBoxStyle.Critical, "Error")
            End If
            bNetProfitCalculated3 = False
        End If
        If bNetProfitCalculated4 Then
            If Not objLedger.CalculateNetProfitUndo(szNetProfitFiscalID4) Then
                Call ShowMessageBox("The net profit calculation could not be reversed: " & objLedger.ErrorDescription, MsgBoxStyle.Critical, "Error")
            End If
            bNetProfitCalculated4 = False
        End If
        If bNetProfitCalculated5 Then
            If Not objLedger.CalculateNetProfitUndo(szNetProfitFiscalID5) Then
                Call ShowMessageBox("The net profit calculation could not be reversed: " & objLedger.ErrorDescription, MsgBoxStyle.Critical, "Error")
            End If
            bNetProfitCalculated5 = False
        End If
        ' A new dialog form is built on each pass and disposed at the end of that pass.
        fReport = New ReportInterfaceForm
        With fReport
            .ReportInterfaceObject = Me
            .SetConnectionObject(m_objProp.ConnectionObject)
            .SetPropertiesObject(m_objProp)
            .SetLogonDate(LogonDate())
            .SetLogonName(LogonName())
            Call InitializeInterface(fReport, m_bFirst, m_szSortOrderCombo)
            Call .ShowDialog()
            Call ReturnValuesAfterInterface(fReport, m_szSortOrderCombo)
        End With
        ' Read after ReturnValuesAfterInterface has run for this pass.
        bCancelled = Me.Cancelled
        If Not bCancelled Then
            Dim FiscalName1 As String = ""
            Dim FiscalName2 As String = ""
            Dim FiscalName3 As String = ""
            Dim FiscalName4 As String = ""
            Dim FiscalName5 As String = ""
            Dim Period As String = ""
            ' For single-period types, field 0 is the period. Swapped back (03/2024 to 202403), it
            ' is used to find the fiscal ID and the year name. An empty period leaves FiscalName1
            ' empty, which stops the run below. In the single-line If, both colon-separated
            ' statements after Else belong to the Else branch.
            If eType = BalanceSheetTypeEnum.eBSNormal Or eType = BalanceSheetTypeEnum.eBSTrialBalance Then
                Call fReport.ReturnField(0, , , , , , , , , , , Period)
                Period = Mid(Period, 4) & Mid(Period, 1, 2)
                If Len(Period) = 0 Then FiscalName1 = "" Else szNetProfitFiscalID = objLedger.FiscalIDFromPeriodID(Period) : FiscalName1 = objLedger.FiscalNameFROMID(szNetProfitFiscalID)
                Subtitle = objLedger.ReportSubtitleFiscalYearToCurrent(Period)
            Else
                ' Comparison types read Year 1 as a fiscal year name and resolve its ID from that
                ' name.
                Call fReport.ReturnField(0, , , , , , , , , , , FiscalName1)
                szNetProfitFiscalID = objLedger.FiscalIDFromName(FiscalName1)
            End If
            If eType = BalanceSheetTypeEnum.eBS2YearComparison Or eType = BalanceSheetTypeEnum.eBS5YearComparison Then
                Call fReport.ReturnField(1, , , , , , , , , , , FiscalName2)
                szNetProfitFiscalID2 = objLedger.FiscalIDFromName(FiscalName2)
                ' Through Period may be empty. Period then stays empty, and the per-year period
                ' lookups below are skipped.
                Call fReport.ReturnField("Through Period", , , , , , , , , , , Period)
                If Not String.IsNullOrEmpty(Period) Then
                    Period = Mid(Period, 4) & Mid(Period, 1, 2)
                End If

            End If
            If eType = BalanceSheetTypeEnum.eBS5YearComparison Then
                Call fReport.ReturnField(2, , , , , , , , , , , FiscalName3)
                szNetProfitFiscalID3 = objLedger.FiscalIDFromName(FiscalName3)
                Call fReport.ReturnField(3, , , , , , , , , , , FiscalName4)
                szNetProfitFiscalID4 = objLedger.FiscalIDFromName(FiscalName4)
                Call fReport.ReturnField(4, , , , , , , , , , , FiscalName5)
                szNetProfitFiscalID5 = objLedger.FiscalIDFromName(FiscalName5)
            End If

            ' Without a first year nothing runs, but bCancelled stays False, so control returns to
            ' ReInit and the dialog opens again.
            If Len(FiscalName1) = 0 Then
                Call ShowMessageBox("You must select a fiscal year in order to run a balance sheet.", MsgBoxStyle.Critical, "Error")
            Else
                ' For each chosen year, GetEquivalentPeriodForYear maps the through period to a
                ' period of that year, and its PeriodID goes to CreateNetProfit. With no through
                ' period, an empty ID is passed. For eBSNormal, Period is always filled here,
                ' because an empty one left FiscalName1 empty.
                If eType <> BalanceSheetTypeEnum.eBSTrialBalance Then
                    Dim primeNetProfitPeriodId As String = ""

                    If Not String.IsNullOrEmpty(Period) Then
                        Dim primeNetProfitPeriod As JournalPeriodModel = SolveTia.Controllers.JournalController.GetEquivalentPeriodForYear(m_objProp.ConnectionObject, AccountingPeriods, szNetProfitFiscalID, Period)
                        primeNetProfitPeriodId = primeNetProfitPeriod.PeriodID
                    End If

                    If Not objLedger.CreateNetProfit(szNetProfitFiscalID, primeNetProfitPeriodId) Then
                        Call ShowMessageBox("The net profit calculation could not be performed: " & objLedger.ErrorDescription, MsgBoxStyle.Critical, "Error")
                    Else
                        ' Set only on success, so a failed creation is never undone later.
                        bNetProfitCalculated = True
                    End If
                    ' Year 2 is optional. An empty name skips it and leaves its flag False.
                    If eType = BalanceSheetTypeEnum.eBS2YearComparison Then
                        If Len(FiscalName2) > 0 Then
                            primeNetProfitPeriodId = ""

                            If Not String.IsNullOrEmpty(Period) Then
                                Dim primeNetProfitPeriod As JournalPeriodModel = SolveTia.Controllers.JournalController.GetEquivalentPeriodForYear(m_objProp.ConnectionObject, AccountingPeriods, szNetProfitFiscalID2, Period)
                                primeNetProfitPeriodId = primeNetProfitPeriod.PeriodID
                            End If

                            If Not objLedger.CreateNetProfit(szNetProfitFiscalID2, primeNetProfitPeriodId) Then
                                Call ShowMessageBox("The net profit calculation could not be performed: " & objLedger.ErrorDescription, MsgBoxStyle.Critical, "Error")
                            Else
                                bNetProfitCalculated2 = True
                            End If
                        End If
                    End If
                    ' Years 2 to 5 are handled independently, so an empty Year 3 does not stop
                    ' Years 4 and 5 from being processed.
                    If eType = BalanceSheetTypeEnum.eBS5YearComparison Then
                        If Len(FiscalName2) > 0 Then
                            primeNetProfitPeriodId = ""

                            If Not String.IsNullOrEmpty(Period) Then
                                Dim primeNetProfitPeriod As JournalPeriodModel = SolveTia.Controllers.JournalController.GetEquivalentPeriodForYear(m_objProp.ConnectionObject, AccountingPeriods, szNetProfitFiscalID2, Period)
                                primeNetProfitPeriodId = primeNetProfitPeriod.PeriodID
                            End If

                            If Not objLedger.CreateNetProfit(szNetProfitFiscalID2, primeNetProfitPeriodId) Then
                                Call ShowMessageBox("The net profit calculation could not be performed: " & objLedger.ErrorDescription, MsgBoxStyle.Critical, "Error")
                            Else
                                bNetProfitCalculated2 = True
                            End If
                        End If
                        If Len(FiscalName3) > 0 Then
                            primeNetProfitPeriodId = ""

                            If Not String.IsNullOrEmpty(Period) Then
                                Dim primeNetProfitPeriod As JournalPeriodModel = SolveTia.Controllers.JournalController.GetEquivalentPeriodForYear(m_objProp.ConnectionObject, AccountingPeriods, szNetProfitFiscalID3, Period)
                                primeNetProfitPeriodId = primeNetProfitPeriod.PeriodID
                            End If

                            If Not objLedger.CreateNetProfit(szNetProfitFiscalID3, primeNetProfitPeriodId) Then
                                Call ShowMessageBox("The net profit calculation could not be performed: " & objLedger.ErrorDescription, MsgBoxStyle.Critical, "Error")
                            Else
                                bNetProfitCalculated3 = True
                            End If
                        End If
                        If Len(FiscalName4) > 0 Then
                            primeNetProfitPeriodId = ""

                            If Not String.IsNullOrEmpty(Period) Then
                                Dim primeNetProfitPeriod As JournalPeriodModel = SolveTia.Controllers.JournalController.GetEquivalentPeriodForYear(m_objProp.ConnectionObject, AccountingPeriods, szNetProfitFiscalID4, Period)
                                primeNetProfitPeriodId = primeNetProfitPeriod.PeriodID
                            End If

                            If Not objLedger.CreateNetProfit(szNetProfitFiscalID4, primeNetProfitPeriodId) Then
                                Call ShowMessageBox("The net profit calculation could not be performed: " & objLedger.ErrorDescription, MsgBoxStyle.Critical, "Error")
                            Else
                                bNetProfitCalculated4 = True
                            End If
                        End If
                        If Len(FiscalName5) > 0 Then
                            primeNetProfitPeriodId = ""

                            If Not String.IsNullOrEmpty(Period) Then
                                Dim primeNetProfitPeriod As JournalPeriodModel = SolveTia.Controllers.JournalController.GetEquivalentPeriodForYear(m_objProp.ConnectionObject, AccountingPeriods, szNetProfitFiscalID5, Period)
                                primeNetProfitPeriodId = primeNetProfitPeriod.PeriodID
                            End If

                            If Not objLedger.CreateNetProfit(szNetProfitFiscalID5, primeNetProfitPeriodId) Then
                                Call ShowMessageBox("The net profit calculation could not be performed: " & objLedger.ErrorDescription, MsgBoxStyle.Critical, "Error")
                            Else
                                bNetProfitCalculated5 = True
                            End If
                        End If
                    End If
                End If
                ' Fields, Where and OrderBy are read back after this call and become the parts of
                ' the statement assembled below. The second call yields the filter text given to
                ' Filters. The SQLString returned here is replaced by the manual assembly.
                SQLString = SQL(Fields, Where, OrderBy, False)
                FilterText = SQL("", "", "", True)
                ' Single-period types keep only the chosen fiscal year, up to and including the
                ' chosen period. Single quotes are doubled so each value stays inside its SQL
                ' literal.
                If eType = BalanceSheetTypeEnum.eBSNormal Or eType = BalanceSheetTypeEnum.eBSTrialBalance Then
                    If Len(Where) > 0 Then Where = Where & " and "
                    Where = Where & "PeriodID <= '" & Replace(Period, "'", "''") & "'"
                    Where = Where & " and FiscalID = '" & Replace(szNetProfitFiscalID, "'", "''") & "'"
                End If

                ' For 2-year runs always, and for 5-year runs only when a through period is given,
                ' each chosen year adds its own FiscalID and date limit. The clauses are joined
                ' with OR inside one parenthesised group so they combine correctly with the AND-ed
                ' base filter. A 5-year run without a through period gets no per-year limit here.
                If eType = BalanceSheetTypeEnum.eBS2YearComparison Or (eType = BalanceSheetTypeEnum.eBS5YearComparison And Not String.IsNullOrEmpty(Period)) Then

                    Try

                        Dim allPeriodStatement As String = ""

                        allPeriodStatement = AddToMultiYearComparePeriodFilter(szNetProfitFiscalID, allPeriodStatement, AccountingPeriods, Period)
                        allPeriodStatement = AddToMultiYearComparePeriodFilter(szNetProfitFiscalID2, allPeriodStatement, AccountingPeriods, Period)
                        allPeriodStatement = AddToMultiYearComparePeriodFilter(szNetProfitFiscalID3, allPeriodStatement, AccountingPeriods, Period)
                        allPeriodStatement = AddToMultiYearComparePeriodFilter(szNetProfitFiscalID4, allPeriodStatement, AccountingPeriods, Period)
                        allPeriodStatement = AddToMultiYearComparePeriodFilter(szNetProfitFiscalID5, allPeriodStatement, AccountingPeriods, Period)

                        If Not String.IsNullOrEmpty(allPeriodStatement) Then
                            If Len(Where) > 0 Then Where = Where + " AND "
                            Where = Where + "(" + allPeriodStatement + ")"
                        End If

                    Catch ex As Exception
                        ' An exception from any lookup leaves Where unchanged, because the group
                        ' is appended only after all five calls succeed. The query then runs
                        ' without the per-year limits.
                        Call ShowMessageBox("The net profit calculation could not be performed: " & objLedger.ErrorDescription, MsgBoxStyle.Critical, "Error")
                    End Try

                End If


                ' Assembled by hand so that varGroupBy, with its HAVING clause, sits between WHERE
                ' and ORDER BY. For the trial balance this gives Fields WHERE ... GROUP BY
                ' Account, AccountDesc HAVING SUM(Amount) <> 0, followed by ORDER BY when one is
                ' set.
                SQLString = Fields
                If Len(Where) > 0 Then SQLString = SQLString & " WHERE " & Where
                If Len(varGroupBy) > 0 Then SQLString = SQLString & " GROUP BY " & varGroupBy
                If Len(OrderBy) > 0 Then SQLString = SQLString & " ORDER BY " & OrderBy
                ' The shared recordset is closed first if a previous pass left it open, then
                ' reopened forward-only and read-only.
                If m_rsRecSet.State <> ADODB.ObjectStateEnum.adStateClosed Then Call m_rsRecSet.Close()
                Call m_rsRecSet.Open(SQLString, m_objProp.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                Filters = FilterText
                Title = fReport.ReportTitle
                ' Receives the final WHERE text, including the period and fiscal-year limits added
                ' above.
                FilterString() = Where
                If eType = BalanceSheetTypeEnum.eBS2YearComparison Then
                    ' Year names go to Pref1 through Pref5 and fiscal IDs to Pref6 through Pref10.
                    ' A 2-year run sets only the first two of each.
                    Pref1 = FiscalName1
                    Pref2 = FiscalName2
                    Pref6 = szNetProfitFiscalID
                    Pref7 = szNetProfitFiscalID2
                ElseIf eType = BalanceSheetTypeEnum.eBS5YearComparison Then
                    Pref1 = FiscalName1
                    Pref2 = FiscalName2
                    Pref3 = FiscalName3
                    Pref4 = FiscalName4
                    Pref5 = FiscalName5
                    Pref6 = szNetProfitFiscalID
                    Pref7 = szNetProfitFiscalID2
                    Pref8 = szNetProfitFiscalID3
                    Pref9 = szNetProfitFiscalID4
                    Pref10 = szNetProfitFiscalID5
                End If
                ' Preview ends the loop by forcing bCancelled True, which leaves this pass's net
                ' profit entries in place until the next ShowForm pass or Dispose. Printing loops
                ' back to ReInit, which undoes them and shows the dialog again.
                If fReport.PrintMode = IReportInterfaceForm.ePrintMode.Preview Then
                    PreviewReport(False, True)
                    bCancelled = True
                Else
                    PrintReport(False)
                End If
            End If
        Else
            ' No net profit entry is outstanding on cancel, because the ReInit block cleared them
            ' all before the dialog opened. Only the base disposal is run.
            Call MyBase.Dispose()
        End If
        fReport.Dispose()
        fReport = Nothing
        If Not bCancelled Then
            GoTo ReInit
        End If
    End Sub

    ''' <summary>
    ''' Appends one OR-joined clause for a fiscal year to szThrough and returns the result; an empty
    ''' fiscal ID returns szThrough unchanged. The parameter szNetProfitFiscalID hides the field of
    ''' the same name. The clause uses the FiscalID of the period found and a cutoff one day after
    ''' its DateEnd, so the strict less-than keeps every transaction dated on the end day. Two years
    ''' give (FiscalID = 'A' AND TransDate &lt; 'd1') OR (FiscalID = 'B' AND TransDate &lt; 'd2').
    ''' </summary>
    Private Function AddToMultiYearComparePeriodFilter(ByVal szNetProfitFiscalID As String, ByVal szThrough As String, Periods As List(Of JournalPeriodModel), ByVal szThroughPeriod As String) As String

        Dim primeNetProfitPeriod As JournalPeriodModel = Nothing

        If Not String.IsNullOrEmpty(szNetProfitFiscalID) Then
            primeNetProfitPeriod = SolveTia.Controllers.JournalController.GetEquivalentPeriodForYear(m_objProp.ConnectionObject, Periods, szNetProfitFiscalID, szThroughPeriod)
            If Not String.IsNullOrEmpty(szThrough) Then szThrough += " OR "
            ' ToShortDateString formats the cutoff with the current culture's short date pattern.
            szThrough = szThrough + "(FiscalID = '" + Replace(primeNetProfitPeriod.FiscalID, "'", "''") + "' AND TransDate < '" + primeNetProfitPeriod.DateEnd.AddDays(1).ToShortDateString + "')"
        End If

        Return szThrough
    End Function

    ''' <summary>
    ''' The base is disposed first. Each net profit entry still flagged, such as those left after a
    ''' preview, is then undone with the fiscal ID it was created for. Clearing each flag keeps a
    ''' repeated Dispose from undoing an entry twice.
    ''' </summary>
    Public Overrides Sub Dispose()
        Call MyBase.Dispose()
        If bNetProfitCalculated Then
            If Not objLedger.CalculateNetProfitUndo(szNetProfitFiscalID) Then
                Call ShowMessageBox("The net profit calculation could not be reversed: " & objLedger.ErrorDescription, MsgBoxStyle.Critical, "Error")
            End If
            bNetProfitCalculated = False
        End If
        If bNetProfitCalculated2 Then
            If Not objLedger.CalculateNetProfitUndo(szNetProfitFiscalID2) Then
                Call ShowMessageBox("The net profit calculation could not be reversed: " & objLedger.ErrorDescription, MsgBoxStyle.Critical, "Error")
            End If
            bNetProfitCalculated2 = False
        End If
        If bNetProfitCalculated3 Then
            If Not objLedger.CalculateNetProfitUndo(szNetProfitFiscalID3) Then
                Call ShowMessageBox("The net profit calculation could not be reversed: " & objLedger.ErrorDescription, MsgBoxStyle.Critical, "Error")
            End If
            bNetProfitCalculated3 = False
        End If
        If bNetProfitCalculated4 Then
            If Not objLedger.CalculateNetProfitUndo(szNetProfitFiscalID4) Then
                Call ShowMessageBox("The net profit calculation could not be reversed: " & objLedger.ErrorDescription, MsgBoxStyle.Critical, "Error")
            End If
            bNetProfitCalculated4 = False
        End If
        If bNetProfitCalculated5 Then
            If Not objLedger.CalculateNetProfitUndo(szNetProfitFiscalID5) Then
                Call ShowMessageBox("The net profit calculation could not be reversed: " & objLedger.ErrorDescription, MsgBoxStyle.Critical, "Error")
            End If
            bNetProfitCalculated5 = False
        End If
    End Sub
End Class
