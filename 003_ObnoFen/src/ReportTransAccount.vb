' Builds six general journal reports from one class: account detail and summary, job detail and
' summary, and general ledger detail and summary. ReportType chooses among them before ShowForm
' runs. Setup picks a query, layout, sort and fixed condition for each type and registers filter
' fields in an order the loop relies on. Each confirmed pass assembles WHERE, GROUP BY and ORDER
' BY. For the four account-based types it also reads the date range by hand: the end date becomes
' a TransDate bound, and the start date, or else the fiscal year start, goes to the report through
' Pref1.
Imports System.Runtime.InteropServices
Imports SolveTia
Imports SolveTia.Models

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ReportTransAccount
    Inherits ReportInterface

    ''' <summary>
    ''' Created on the first ShowForm call and kept for the life of the object. It turns the open
    ''' period into a fiscal year name and a fiscal year name into its start date.
    ''' </summary>
    Dim objLedger As ILedger = Nothing
    ''' <summary>
    ''' Set only for the two summary types, whose queries SUM Amount; when empty, no GROUP BY is
    ''' added.
    ''' </summary>
    Dim varGroupBy As String = ""

    Public Enum TransAccountTypeEnum
        eTADetail
        eTASummary
        eTAJobDetail
        eTAJobSummary
        eTAGeneralLedger
        eTAGeneralLedgerSummary
    End Enum

    ''' <summary>
    ''' If never assigned, this holds eTADetail, the first enum member, so the object produces the
    ''' account detail report.
    ''' </summary>
    Dim eType As TransAccountTypeEnum

    ''' <summary>
    ''' Read during setup and again on each pass to decide the date handling, so it is set before
    ''' ShowForm is first called.
    ''' </summary>
    Property ReportType() As TransAccountTypeEnum
        Get
            ReportType = eType
        End Get
        Set(ByVal Value As TransAccountTypeEnum)
            eType = Value
        End Set
    End Property

    Public Overrides Sub ShowForm(Optional ByRef Reinit As Boolean = False, Optional CustNo As String = "", Optional LocNo As String = "", Optional AgrmtNo As String = "")
        Dim SQLStatement As String = ""
        Dim Cancelled As Boolean

        If (Me.objLedger Is Nothing) Then
            objLedger = New Ledger
            objLedger.SetConnection(m_objProp.ConnectionObject)
            objLedger.SetProperties(m_objProp)
            objLedger.CurrentUser = Me.LogonName
        End If

        If Not Reinit Then
            varGroupBy = ""

            Dim fiscalYD As String
            ' Chains the open period to its fiscal ID and then to the fiscal year name, which
            ' becomes the default of the Fiscal Year combobox below.
            fiscalYD = objLedger.FiscalNameFROMID(objLedger.FiscalIDFromPeriodID(OpenPeriod(m_objProp.ConnectionObject)))

            Select Case eType
                Case TransAccountTypeEnum.eTADetail
                    ' Every type shares one base condition: active, not voided, Source neither 50
                    ' nor 100, and no rows where Source is 0 and Amount is 0. The job types also
                    ' require a non-empty JobID and inner-join Customer on JobCustNo, which drops
                    ' job rows without a matching customer.
                    Init("SELECT * FROM [ViewGeneralJournal]", "Transaction Detail By Account", "rptTransactionDetailByAccount.xml", "[Account], [TransDate], [DocNum]", "Transaction Detail By Account", "Active = -1 and Voided = 0 and [Source] <> 50 AND [Source] <> 100 and (Source <> 0 or Amount <> 0)", "")
                    ' For the four account-based types, this Fiscal Year field is registered
                    ' first, at index 0, which the date fallback in the loop reads back.
                    NewField("FiscalID", "Fiscal Year", ReportViewFilterModel.FieldTypeEnum.eFieldComboboxStr, "", ViewStructure.eSearchType.eSearchTypeNone, False, 15, fiscalYD, True)
                Case TransAccountTypeEnum.eTAGeneralLedger
                    Init("SELECT * FROM [ViewGeneralJournal]", "General Ledger", "rptGeneralLedger.xml", "[AccountSort], [Account], [TransDate], [DocNum]", "General Ledger", "Active = -1 and Voided = 0 and [Source] <> 50 AND [Source] <> 100 and (Source <> 0 or Amount <> 0)", "")
                    NewField("FiscalID", "Fiscal Year", ReportViewFilterModel.FieldTypeEnum.eFieldComboboxStr, "", ViewStructure.eSearchType.eSearchTypeNone, False, 15, fiscalYD, True)
                Case TransAccountTypeEnum.eTAGeneralLedgerSummary
                    Init("SELECT * FROM [ViewGeneralJournal]", "General Ledger", "rptGeneralLedgerSummary.xml", "[AccountSort], [Account], [TransDate], [DocNum]", "General Ledger", "Active = -1 and Voided = 0 and [Source] <> 50 AND [Source] <> 100 and (Source <> 0 or Amount <> 0)", "")
                    NewField("FiscalID", "Fiscal Year", ReportViewFilterModel.FieldTypeEnum.eFieldComboboxStr, "", ViewStructure.eSearchType.eSearchTypeNone, False, 15, fiscalYD, True)
                Case TransAccountTypeEnum.eTASummary
                    Init("SELECT Account, AccountDesc, TransDate, SUM(Amount) AS Amount FROM [ViewGeneralJournal]", "Transaction Summary By Account", "rptTransactionSummaryByAccount.xml", "[Account], [TransDate]", "Transaction Summary By Account", "Active = -1 and Voided = 0 and [Source] <> 50 AND [Source] <> 100 and (Source <> 0 or Amount <> 0)", "")
                    ' Lists exactly the non-aggregated columns of the select above, so SUM(Amount)
                    ' totals per account, description and day.
                    varGroupBy = "Account, AccountDesc, TransDate"
                    NewField("FiscalID", "Fiscal Year", ReportViewFilterModel.FieldTypeEnum.eFieldComboboxStr, "", ViewStructure.eSearchType.eSearchTypeNone, False, 15, fiscalYD, True)
                Case TransAccountTypeEnum.eTAJobDetail
                    Init("SELECT ViewGeneralJournal.*, Customer.LastName, Customer.FirstName FROM [ViewGeneralJournal] INNER JOIN Customer ON [ViewGeneralJournal].JobCustNo = Customer.CustNo", "Job Transaction Detail", "rptJobTransactionDetail.xml", "[JobName], [JobID], [Account], [TransDate], [DocNum]", "Job Transaction Detail", "Active = -1 and Voided = 0 and [Source] <> 50 AND [Source] <> 100 and (Source <> 0 or Amount <> 0) and JobID <> ''", "")
                    ' The job types register start and projected end date filters instead of a
                    ' fiscal year, which shifts the positions of later fields. The index-based
                    ' reads in the loop run only for the other four types.
                    NewField("JobStart", "Start Date", ReportViewFilterModel.FieldTypeEnum.eFieldDateStr, "", ViewStructure.eSearchType.eSearchTypeNone, True, 10, "", False)
                    NewField("JobProjEnd", "Projected End Date", ReportViewFilterModel.FieldTypeEnum.eFieldDateStr, "", ViewStructure.eSearchType.eSearchTypeNone, True, 10, "", False)
                Case TransAccountTypeEnum.eTAJobSummary
                    Init("SELECT JobName, JobID, Account, AccountDesc, TransDate, Customer.LastName, Customer.FirstName, JobCustNo, SUM(Amount) AS Amount FROM [ViewGeneralJournal] INNER JOIN Customer ON ViewGeneralJournal.JobCustNo = Customer.CustNo", "Job Transaction Summary", "rptJobTransactionSummary.xml", "[JobName], [JobID], [Account], [TransDate], [DocNum]", "Job Transaction Summary", "Active = -1 and Voided = 0 and [Source] <> 50 AND [Source] <> 100 and (Source <> 0 or Amount <> 0) and JobID <> ''", "")
                    ' DocNum is grouped as well as sorted, so the job summary yields one row per
                    ' document within each job, account and day.
                    varGroupBy = "[JobName], [JobID], [Account], [AccountDesc], [TransDate], [DocNum], Customer.LastName, Customer.FirstName, JobCustNo"
                    NewField("JobStart", "Start Date", ReportViewFilterModel.FieldTypeEnum.eFieldDateStr, "", ViewStructure.eSearchType.eSearchTypeNone, True, 10, "", False)
                    NewField("JobProjEnd", "Projected End Date", ReportViewFilterModel.FieldTypeEnum.eFieldDateStr, "", ViewStructure.eSearchType.eSearchTypeNone, True, 10, "", False)
            End Select

            ' Field order matters here: with the fiscal year at index 0, Job lands at 1 and Date
            ' Range at 2 for the account-based types.
            NewField("JobName", "Job", ReportViewFilterModel.FieldTypeEnum.eFieldTextStr, "", ViewStructure.eSearchType.eSearchTypeJob, True, 40, "", False)
            If (eType = TransAccountTypeEnum.eTADetail) Or (eType = TransAccountTypeEnum.eTASummary) Or (eType = TransAccountTypeEnum.eTAGeneralLedger) Or (eType = TransAccountTypeEnum.eTAGeneralLedgerSummary) Then
                ' An empty column name keeps the date range out of the generated SQL because the
                ' loop handles it by hand. The job types instead use a TransDate column here and
                ' do not read it back.
                NewField("", "Date Range", ReportViewFilterModel.FieldTypeEnum.eFieldDateStr, "", ViewStructure.eSearchType.eSearchTypeNone, True, 15, "", False)
            Else
                NewField("TransDate", "Date Range", ReportViewFilterModel.FieldTypeEnum.eFieldDateStr, "", ViewStructure.eSearchType.eSearchTypeNone, True, 15, "", False)
            End If
            NewField("Account", "Account", ReportViewFilterModel.FieldTypeEnum.eFieldTextStr, "", ViewStructure.eSearchType.eSearchTypeAccount, True, 10, "", False)
            NewField("Source", "Source", ReportViewFilterModel.FieldTypeEnum.eFieldComboboxInt, "", ViewStructure.eSearchType.eSearchTypeNone, False, 10, "", False)
            NewField("AcctCatID", "Account Category", ReportViewFilterModel.FieldTypeEnum.eFieldComboboxAcctCat, "", ViewStructure.eSearchType.eSearchTypeNone, False, 10, "", False)
            NewField("Dept", "Department", ReportViewFilterModel.FieldTypeEnum.eFieldTextNum, "00", ViewStructure.eSearchType.eSearchTypeDept, True, 2, "", False)
            NewField("Division", "Division", ReportViewFilterModel.FieldTypeEnum.eFieldComboboxDivision, "", ViewStructure.eSearchType.eSearchTypeNone, False, 100, "", False)

            m_bFirst = True
            m_szSortOrderCombo = ""
            LoadFilters()
        End If

        Do While True

            Dim frmRIF As IReportInterfaceForm = New ReportInterfaceForm

            frmRIF.ReportInterfaceObject = Me
            frmRIF.SetConnectionObject(m_objProp.ConnectionObject)
            frmRIF.SetPropertiesObject(m_objProp)
            frmRIF.SetLogonDate(LogonDate)
            frmRIF.SetLogonName(LogonName)

            InitializeInterface(frmRIF, m_bFirst, m_szSortOrderCombo)

            'show form
            frmRIF.ShowDialog()
            ReturnValuesAfterInterface(frmRIF, m_szSortOrderCombo)

            Cancelled = Me.Cancelled
            If Cancelled <> True Then
                Dim szFld As String = ""
                Dim szData As String = ""
                Dim szSort As String = ""
                ' Passing False fills the select, where and order parts by reference. The second
                ' call, with True, is kept only for its returned text, the filter description
                ' shown on the report.
                SQLStatement = Me.SQL(szFld, szData, szSort, False)
                Dim Header As String = ""

                Dim DateFld As String = ""
                Dim DateData As String = ""
                Dim DateSort As String = ""
                Header = Me.SQL(DateFld, DateData, DateSort, True)

                ' Keep the pref1 value the same as the transaction start date for Detail/Summary reports
                Dim PrefDate As String = ""

                ' Insert period information
                If (eType = TransAccountTypeEnum.eTASummary) Or _
                   (eType = TransAccountTypeEnum.eTADetail) Or _
                   (eType = TransAccountTypeEnum.eTAGeneralLedger) Or _
                   (eType = TransAccountTypeEnum.eTAGeneralLedgerSummary) Then

                    Dim ThruDate As String = ""

                    ' Current
                    frmRIF.ReturnField(2, 0, "", "", ReportViewFilterModel.FieldTypeEnum.eFieldTextStr, "", ViewStructure.eSearchType.eSearchTypeNone, 0, "", "", False, PrefDate, ThruDate, False)

                    ' With no start date, the start of the selected fiscal year is used. Field 0's
                    ' value is the fiscal year name, which the ledger turns into an ID and then a
                    ' start date.
                    If Len(PrefDate) = 0 Then
                        Dim DateName As String = ""
                        Dim DepositDate As String = ""
                        frmRIF.ReturnField(0, 0, "", "", ReportViewFilterModel.FieldTypeEnum.eFieldTextStr, "", ViewStructure.eSearchType.eSearchTypeNone, 0, "", "", False, DateName, DepositDate, False)

                        PrefDate = CStr(objLedger.FiscalStartDate(objLedger.FiscalIDFromName(DateName)))
                    End If

                    ' Appends midnight so Pref1 holds a full date-time; a start date D becomes "D
                    ' 00:00:00". The start date itself never filters rows.
                    PrefDate &= " 00:00:00"

                    If Len(ThruDate) > 0 Then
                        If Len(szData) > 0 Then
                            szData = szData & " and "
                        End If
                        ' The end bound is pushed to 23:59:59 so transactions during the whole
                        ' last day are included, not only those at its midnight. The value goes
                        ' through ConvertADODate for this connection.
                        szData = szData & "TransDate <= " & ConvertADODate(m_objProp.ConnectionObject, ThruDate & " 23:59:59")
                    End If
                End If

                ' Clauses are joined in the order SQL requires: WHERE, then GROUP BY for the
                ' summary types, then ORDER BY.
                SQLStatement = szFld
                If Len(szData) > 0 Then
                    SQLStatement = System.String.Concat(SQLStatement, " WHERE ", szData)
                End If

                If Len(varGroupBy) > 0 Then
                    SQLStatement = SQLStatement & " GROUP BY " & varGroupBy
                End If

                If Len(szSort) > 0 Then
                    SQLStatement = System.String.Concat(SQLStatement, " ORDER BY ", szSort)
                End If

                ' An ADO recordset cannot be opened while it is already open, so the one left by
                ' an earlier print pass is closed first.
                If (m_rsRecSet.State <> 0) Then
                    ' close the recordset if it is already open
                    m_rsRecSet.Close()
                End If
                m_rsRecSet.Open(SQLStatement, m_objProp.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                Me.Filters = Header
                Me.Title = frmRIF.ReportTitle
                Me.FilterString = szData

                ' Pref1 is assigned only for the types whose start date was read above; the job
                ' reports do not assign it here.
                If (eType = TransAccountTypeEnum.eTASummary) Or (eType = TransAccountTypeEnum.eTADetail) Or (eType = TransAccountTypeEnum.eTAGeneralLedger) Or (eType = TransAccountTypeEnum.eTAGeneralLedgerSummary) Then
                    Me.Pref1 = PrefDate
                End If

                ' Preview ends the loop; a printed run shows the form again with the same choices.
                If (frmRIF.PrintMode = IReportInterfaceForm.ePrintMode.Preview) Then
                    Me.PreviewReport(False, True)
                    Cancelled = True
                Else
                    Me.PrintReport(False)
                End If
            Else
                ' Cancelling disposes the base report object, and the loop then exits.
                MyBase.Dispose()
            End If
            frmRIF.Dispose()
            frmRIF = Nothing
            If Cancelled Then Exit Do
        Loop

    End Sub

End Class
