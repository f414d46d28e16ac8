' Produces the service account ledger from AcctSort entries joined to the chart of accounts, in
' four layouts chosen by sort type: summaries by account or by department, and details by account
' or by date. The first call registers these sorts and the period, account, source, date and job
' filters, and a loop then shows the options dialog. On confirmation, the period, source, date
' range and job values are read by caption and summarised as readable text. They are then passed,
' together with the helper's where and field strings, to a BuildSalesGeneralJournal object whose
' data view becomes the report source. A preview or a cancel ends the loop, while printing reopens
' the dialog.
Imports SolveTia
Imports SolveTia.Models

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ReportServiceLedger
    Inherits ReportInterface

    Public Overrides Sub ShowForm(Optional ByRef Reinit As Boolean = False, Optional ByVal CustNo As String = "", Optional ByVal LocNo As String = "", Optional ByVal AgrmtNo As String = "")
        Dim Result As Boolean, SQLS As String, WhereString As String
        Dim SQLString As String, WString As String, FieldSQL As String, FieldName As String
        Dim FieldCaption As String, InterfaceObj As IReportInterfaceForm
        Dim i As Integer
        Dim Field2 As String, Field3 As String
        Dim VirtualObj As IVirtualReportData
        Dim Field1 As String, Field6 As String, Field7 As String, Field8 As String, Field9 As String
        If Reinit = False Then
            Init("SELECT AcctSort.Account, AcctSort.Dept, Debit, Credit, Source, [Date] AS TrDate, [Desc], DrillDown FROM AcctSort LEFT JOIN COA ON AcctSort.Account = COA.Account", "Service Account Ledger", "rptGeneralJournalSummary.xml", "AcctSort.Account, AcctSort.Dept", "Service Account Ledger", "", "")
            ' Each NewSort pairs a choice name with its sort keys, layout file and query. Only
            ' Detail by Date puts TrDate ahead of the account keys.
            SortCaption = "Type"
            NewSort("Summary by Account", "Account, Dept, Key", "rptGeneralJournalSummary.xml", "SELECT AcctSort.Account, AcctSort.Dept, Debit, Credit, Source, [Date] AS TrDate, [Desc], DrillDown FROM AcctSort LEFT JOIN COA ON AcctSort.Account = COA.Account", "")
            NewSort("Summary by Department", "Account, Dept, Key", "rptGeneralJournalSummyByDept.xml", "SELECT AcctSort.Account, AcctSort.Dept, Debit, Credit, Source, [Date] AS TrDate, [Desc], DrillDown FROM AcctSort LEFT JOIN COA ON AcctSort.Account = COA.Account", "")
            NewSort("Detail by Account", "Account, Dept, Key", "rptGeneralJournalDetails.xml", "SELECT AcctSort.Account, AcctSort.Dept, Debit, Credit, Source, [Date] AS TrDate, [Desc], DrillDown FROM AcctSort LEFT JOIN COA ON AcctSort.Account = COA.Account", "")
            NewSort("Detail by Date", "TrDate, Account, Dept, Key", "rptGeneralJournalDetailsByDate.xml", "SELECT AcctSort.Account, AcctSort.Dept, Debit, Credit, Source, [Date] AS TrDate, [Desc], DrillDown FROM AcctSort LEFT JOIN COA ON AcctSort.Account = COA.Account", "")
            ' Only Account has a field name; the other fields have empty names and are read by
            ' caption in the loop below.
            NewField("", "Accounting Period", ReportViewFilterModel.FieldTypeEnum.cboAcctType, "", ViewStructure.eSearchType.All, False, 7, "", False)
            NewField("Account", "Account", ReportViewFilterModel.FieldTypeEnum.Text, "", ViewStructure.eSearchType.eSearch, True, 10, "", False)
            ' The bar-separated choice list is part of the caption itself, and the Select Case
            ' below matches the whole string, so the two must change together. The default is All.
            NewField("", "Source|All|Sales|Receivables|Inventory|", ReportViewFilterModel.FieldTypeEnum.Text, "", ViewStructure.eSearchType.All, False, 11, "All", False)
            NewField("", "Date", ReportViewFilterModel.FieldTypeEnum.dtpType, "", ViewStructure.eSearchType.All, True, 10, "", False)
            NewField("", "Job", ReportViewFilterModel.FieldTypeEnum.Number, "", ViewStructure.eSearchType.cboJob, False, 41, "", False)
            m_bFirst = True : m_szSortOrderCombo = ""
        End If
GB_Show:
        InterfaceObj = New ReportInterfaceForm
        With InterfaceObj
            .ReportInterfaceObject = Me
            .SetConnectionObject(m_objProp.ConnectionObject)
            .SetPropertiesObject(m_objProp)
            .SetLogonDate(LogonDate)
            .SetLogonName(LogonName)
            InitializeInterface(InterfaceObj, m_bFirst, m_szSortOrderCombo)
            .ShowDialog()
            ReturnValuesAfterInterface(InterfaceObj, m_szSortOrderCombo)
        End With
        Result = Cancelled
        If Result = False Then
            ' The wait cursor covers filter reading and data view generation, and it is reset
            ' before the report is previewed or printed.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            SQLS = SQL(SQLString, WString, FieldSQL, False)
            WhereString = SQL("", "", "", True)
            ' These are cleared at the start of each pass, so a field that is not returned cannot
            ' keep a value from an earlier dialog run.
            Field6 = "" : Field7 = "" : Field8 = "" : Field9 = ""
            For i = 0 To InterfaceObj.FieldCount
                InterfaceObj.ReturnField(i, 0, FieldName, FieldCaption, 0, "", 0, 0, "", "", False, Field2, Field3, False)
                Select Case FieldCaption
                    ' Accounting Period is put in front of the summary and the other filters are
                    ' added after it. For example, period P, source All and job J give 'Accounting
                    ' Period = P, Source = All, Job = J'; the default All is non-blank, so it is
                    ' listed.
                    Case "Accounting Period" : Field6 = Field2
                        If Len(Field6) > 0 Then
                            If Len(WhereString) > 0 Then WhereString = ", " & WhereString
                            WhereString = "Accounting Period = " & Field2 & WhereString
                        End If
                    Case "Source|All|Sales|Receivables|Inventory|" : Field7 = Field2
                        If Len(Field7) > 0 Then
                            If Len(WhereString) > 0 Then WhereString += ", "
                            WhereString += "Source = " & Field2
                        End If
                    ' With only a start date, the summary reads 'Date = start'; when an end date
                    ' is present it uses the between form. The raw strings go on as Field8 and
                    ' Field9.
                    Case "Date" : Field8 = Field2 : Field9 = Field3
                        If Len(Field8) > 0 Or Len(Field9) > 0 Then
                            If Len(WhereString) > 0 Then WhereString += ", "
                            If Len(Field9) = 0 Then
                                WhereString += "Date = " & Field2
                            Else
                                WhereString += "Date is between " & Field2 & " and " & Field3
                            End If
                        End If
                    Case "Job"
                        Field1 = Field2
                        If Len(Field1) > 0 Then
                            If Len(WhereString) > 0 Then WhereString += ", "
                            WhereString += "Job = " & Field2
                        End If

                End Select
            Next i
            ' GenerateDataView receives the raw period, source, start date, end date and job
            ' values in that order, followed by the where and field strings that SQL filled in.
            VirtualObj = New BuildSalesGeneralJournal
            With VirtualObj
                .SetConnection(m_objProp.ConnectionObject)
                .GenerateDataView(Field6, Field7, Field8, Field9, Field1, WString, FieldSQL)
                SetVirtualDataObject(VirtualObj)
            End With
            ' Filters holds the readable summary, while FilterString holds the helper's where
            ' string.
            Filters = WhereString
            Me.Title = InterfaceObj.ReportTitle
            FilterString = WString
            Sort = InterfaceObj.SortOrder
            Report = InterfaceObj.Report
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            ' Only a preview sets Result to True; after printing, the dialog opens again.
            If InterfaceObj.PrintMode = IReportInterfaceForm.ePrintMode.Preview Then
                PreviewReport(False, True)
                Result = True
            Else
                PrintReport(False)
            End If
        Else
            MyBase.Dispose()
        End If
        InterfaceObj.Dispose()
        InterfaceObj = Nothing
        If Result = False Then GoTo GB_Show
    End Sub
End Class
