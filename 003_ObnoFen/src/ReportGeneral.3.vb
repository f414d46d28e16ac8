' Defines report launchers that each describe a query, its filter fields and its layout, then run
' a loop that shows a modal filter form and produces a report from the user's choices. On a first
' call (Reinit False) ShowForm registers the base SELECT, layout file and filters through Init and
' NewField, plus NewSort for the parts report, then calls LoadFilters; on a reinit call it goes
' straight to the dialog and reuses that state. After the form closes, the SQL call yields the
' select, condition and order text, which are joined into one statement. The parts and agreement
' reports hand that statement to a data-builder object, while the vendor reports open it into the
' recordset m_rsRecSet. Preview or cancel ends the loop, and printing shows the form again for
' another run.
Imports ADODB
Imports SolveTia.Models.ReportViewFilterModel
Imports SolveTia.Models.ViewStructure
Imports System.Runtime.InteropServices

Partial Public Class ReportGeneral

    Inherits ReportInterface



End Class

''' <summary>
''' AutoDual makes COM generate a dual interface from the public members, so COM clients can call
''' ShowForm directly. That interface's layout follows the class's members.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class PartsRequiredReport
    Inherits ReportInterface

    ''' <summary>
    ''' When Reinit is True the setup block is skipped and the filters, sorts and settings already
    ''' held by this object are reused for the next dialog.
    ''' </summary>
    Public Overrides Sub ShowForm(Optional ByRef Reinit As Boolean = False, Optional ByVal CustNo As String = "", Optional ByVal LocNo As String = "", Optional ByVal AgrmtNo As String = "")
        ' These four strings are passed to SQL after each dialog, and the assembly below reads
        ' them back. That relies on SQL having filled them. m_szGroupBy is used as the WHERE
        ' condition, not as a GROUP BY.
        Dim m_szSQL As String = ""
        Dim m_szSelect As String = ""
        Dim m_szGroupBy As String = ""
        Dim m_szOrderBy As String = ""

        ' Account, szTmp, sFromDate and sToDate receive values from ReturnField in the date loop.
        ' szTmp holds a field's caption, which is compared with "Date Range".
        Dim Account As String = ""
        Dim szTmp As String = ""
        Dim sFromDate As String = ""
        Dim sToDate As String = ""

        Dim m_szFilterString As String = ""
        Dim m_bCancelled As Boolean

        Dim pReportData As IVirtualReportData

        If Not Reinit Then

            ' OpenPeriod's value is rearranged so that its first four characters follow a slash: a
            ' six-character value "ABCDEF" becomes "EF/ABCD".
            Dim szPeriodOut As String = OpenPeriod(m_objProp.ConnectionObject)

            szPeriodOut = Mid$(szPeriodOut, 5) & "/" & Mid$(szPeriodOut, 1, 4)

            ' The base SELECT links each service agreement to its customer, recurring schedule,
            ' parts for that agreement and master task, inventory item, location and task, and
            ' adds a constant Multiplier column of 0. The same text is repeated in both NewSort
            ' calls, so a change to the query must be made in all three places.
            Init("SELECT Customer.CustNo, Customer.FirstName, Customer.LastName, ServAgr.LocNo, Location.LocName, ServAgr.AgrmtType, ServAgr.AgrmtNo, Quantity, Inven.Part, Inven.[Desc], ServAgr.RenewDate, ServAgr.[ExpireDate], ServAgr.LastSrvc, AgrRecur.*, Task.[Desc] as TaskDesc, 0 as Multiplier " & _
                "FROM ((((([ServAgr] INNER JOIN [Customer] ON [ServAgr].CustNo = Customer.CustNo) INNER JOIN AgrRecur ON ServAgr.RecurSchedID = AgrRecur.TransID) INNER JOIN AgrParts ON ServAgr.CustNo = AgrParts.CustNo AND ServAgr.LocNo = AgrParts.LocNo AND ServAgr.AgrmtNo = AgrParts.AgrmtNo AND AgrRecur.[Task] = AgrParts.MasterTask) INNER JOIN Inven ON AgrParts.Part = Inven.Part) " & _
                "INNER JOIN Location ON ServAgr.CustNo = Location.CustNo and ServAgr.LocNo = Location.LocNo) INNER JOIN Task ON AgrRecur.Task = Task.Task", "Parts Required", "rptPartsRequiredDetails.xml", "Inven.Part", "Parts Required", "", "")

            'Set Filters
            NewField("Inven.Part", "Part", SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.fTypeText, "", eSearchType.stBegins, , 36)
            ' The Date Range field has no column name. Its caption must stay exactly "Date Range",
            ' because the loop after the dialog matches on it to read the dates passed to
            ' GenerateDataView and to write the date description.
            NewField("", "Date Range", SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.fTypeDateRange, "", , True, 10, "", True)
            NewField("ServAgr.SAInactive", "Inactive", SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.fTypeBoolean, , , , 3, "No")

            ' Set Sorts
            SortCaption = "Type"

            ' "Summary" orders by part alone and uses the rptPartsRequired.xml layout. "Detail"
            ' orders by customer, location and then part, using the same details layout that Init
            ' registers.
            NewSort("Summary", "AgrParts.Part", "rptPartsRequired.xml", "SELECT Customer.CustNo, Customer.FirstName, Customer.LastName, ServAgr.LocNo, Location.LocName, ServAgr.AgrmtType, ServAgr.AgrmtNo, Quantity, Inven.Part, Inven.[Desc], ServAgr.RenewDate, ServAgr.[ExpireDate], ServAgr.LastSrvc, AgrRecur.*, Task.[Desc] as TaskDesc, 0 as Multiplier " & _
                "FROM ((((([ServAgr] INNER JOIN [Customer] ON [ServAgr].CustNo = Customer.CustNo) INNER JOIN AgrRecur ON ServAgr.RecurSchedID = AgrRecur.TransID) INNER JOIN AgrParts ON ServAgr.CustNo = AgrParts.CustNo AND ServAgr.LocNo = AgrParts.LocNo AND ServAgr.AgrmtNo = AgrParts.AgrmtNo AND AgrRecur.[Task] = AgrParts.MasterTask) INNER JOIN Inven ON AgrParts.Part = Inven.Part) " & _
                "INNER JOIN Location ON ServAgr.CustNo = Location.CustNo and ServAgr.LocNo = Location.LocNo) INNER JOIN Task ON AgrRecur.Task = Task.Task", "")

            NewSort("Detail", "AgrParts.CustNo, AgrParts.LocNo, AgrParts.Part", "rptPartsRequiredDetails.xml", "SELECT Customer.CustNo, Customer.FirstName, Customer.LastName, ServAgr.LocNo, Location.LocName, ServAgr.AgrmtType, ServAgr.AgrmtNo, Quantity, Inven.Part, Inven.[Desc], ServAgr.RenewDate, ServAgr.[ExpireDate], ServAgr.LastSrvc, AgrRecur.*, Task.[Desc] as TaskDesc, 0 as Multiplier " & _
                "FROM ((((([ServAgr] INNER JOIN [Customer] ON [ServAgr].CustNo = Customer.CustNo) INNER JOIN AgrRecur ON ServAgr.RecurSchedID = AgrRecur.TransID) INNER JOIN AgrParts ON ServAgr.CustNo = AgrParts.CustNo AND ServAgr.LocNo = AgrParts.LocNo AND ServAgr.AgrmtNo = AgrParts.AgrmtNo AND AgrRecur.[Task] = AgrParts.MasterTask) INNER JOIN Inven ON AgrParts.Part = Inven.Part) " & _
                "INNER JOIN Location ON ServAgr.CustNo = Location.CustNo and ServAgr.LocNo = Location.LocNo) INNER JOIN Task ON AgrRecur.Task = Task.Task", "")

            ' Resetting the first-display flag and the stored sort choice makes the next
            ' InitializeInterface call treat the dialog as fresh.
            m_bFirst = True
            m_szSortOrderCombo = ""

            LoadFilters()

        End If

        ' The loop ends only when m_bCancelled is True, which happens on cancel or after a
        ' preview. Printing leaves it False, so the form is shown again for another run.
        Do

            ' A new form is built on every pass and disposed at the end of that pass, so no form
            ' state carries over except what this object keeps.
            Dim oView As IReportInterfaceForm = New ReportInterfaceForm

            With oView

                .ReportInterfaceObject = Me

                .SetConnectionObject(m_objProp.ConnectionObject)

                .SetPropertiesObject(m_objProp)

                .SetLogonDate(LogonDate)

                .SetLogonName(LogonName)

                ' m_szSortOrderCombo is passed to both InitializeInterface and
                ' ReturnValuesAfterInterface so the sort choice can carry into the next pass.
                InitializeInterface(oView, m_bFirst, m_szSortOrderCombo)

                .ShowDialog()

                ReturnValuesAfterInterface(oView, m_szSortOrderCombo)

            End With

            ' Cancelled is read only after ReturnValuesAfterInterface has taken the form's
            ' results.
            m_bCancelled = Cancelled

            If m_bCancelled = False Then

                'START TO FILTER THE Reports
                m_szSQL = SQL(m_szSelect, m_szGroupBy, m_szOrderBy)
                Dim m_szOpenGroupBy = ""
                Dim m_szOpenOrderBy = ""
                Dim m_szOpenSelect = ""

                ' The second SQL call, with True, returns readable text describing the active
                ' filters, which becomes the report's Filters heading. Its three throwaway strings
                ' keep the pieces from the first call intact.
                m_szFilterString = SQL(m_szOpenSelect, m_szOpenGroupBy, m_szOpenOrderBy, True)
                Dim szFromDate As String = "", szToDate As String = ""

                'Getting information from the parameters.
                For c = 0 To oView.FieldCount
                    ' The loop runs from 0 through FieldCount inclusive. ReturnField puts each
                    ' field's caption in szTmp and its range ends in sFromDate and sToDate.
                    oView.ReturnField(c, , Account, szTmp, , , , , , , , sFromDate, sToDate)
                    If szTmp = "Date Range" Then
                        szFromDate = Trim(sFromDate)
                        szToDate = Trim(sToDate)

                        ' When a date was entered, a description is added after any earlier filter
                        ' text, separated by a comma. From A alone gives "Date = A", and from A to
                        ' B gives "Date is between A and B".
                        If Len(szFromDate) > 0 Or Len(sToDate) > 0 Then
                            If Len(m_szFilterString) > 0 Then
                                m_szFilterString = m_szFilterString & ", "
                            End If

                            If Len(szToDate) = 0 Then
                                m_szFilterString = m_szFilterString & "Date = " & szFromDate
                            Else
                                m_szFilterString = m_szFilterString & "Date is between " & szFromDate & " and " & sToDate
                            End If
                        End If
                    End If
                Next c

                ' Select S, condition C and order O become "S WHERE C ORDER BY O". With C empty
                ' the result is just "S ORDER BY O", and with both empty it is S unchanged.
                m_szSQL = m_szSelect
                If Len(m_szGroupBy) > 0 Then
                    m_szSQL = m_szSQL & " WHERE " & m_szGroupBy
                End If
                If Len(m_szOrderBy) > 0 Then
                    m_szSQL = m_szSQL & " ORDER BY " & m_szOrderBy
                End If

                ' The builder receives the assembled statement and the trimmed dates. These stay
                ' empty strings when no Date Range value was entered.
                pReportData = New BuildPartsRequiredReport
                pReportData.SetProperties(m_objProp)
                pReportData.GenerateDataView(m_szSQL, szFromDate, szToDate, "", "", "", "")

                ' Registering the builder as the virtual data source is what PreviewReport and
                ' PrintReport then draw on.
                SetVirtualDataObject(pReportData)

                Filters = m_szFilterString
                Title = oView.ReportTitle
                ' FilterString receives the raw condition text, while Filters holds the readable
                ' description built above.
                FilterString = m_szGroupBy
                Sort = oView.SortOrder
                Report = oView.Report

                ' Preview sets m_bCancelled so the loop ends after showing the report. Print keeps
                ' the loop going.
                If oView.PrintMode = IReportInterfaceForm.ePrintMode.Preview Then
                    PreviewReport(False, True)
                    m_bCancelled = True
                Else
                    PrintReport(False)
                End If
            Else
                ' On cancel the base object is disposed, and the form is still disposed below
                ' before the loop exits.
                MyBase.Dispose()
            End If

            oView.Dispose()
            oView = Nothing
        Loop Until m_bCancelled = True

    End Sub

End Class

''' <summary>
''' Lists recurring agreement schedule rows with agreement type and task description, sorted by
''' agreement type and then next date. No sorts are registered and no dates are passed to its
''' builder.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AgreementMonthlyDistribution

    Inherits ReportInterface

    Public Overrides Sub ShowForm(Optional ByRef Reinit As Boolean = False, Optional ByVal CustNo As String = "", Optional ByVal LocNo As String = "", Optional ByVal AgrmtNo As String = "")
        Dim m_szSQL As String = ""
        Dim m_szSelect As String = ""
        Dim m_szGroupBy As String = ""
        Dim m_szOrderBy As String = ""

        Dim m_szFilterString As String = ""
        Dim m_bCancelled As Boolean

        Dim pReportData As IVirtualReportData

        If Not Reinit Then


            Dim szPeriodOut As String = OpenPeriod(m_objProp.ConnectionObject)

            szPeriodOut = Mid$(szPeriodOut, 5) & "/" & Mid$(szPeriodOut, 1, 4)


            ' Despite its name, szFROM holds the whole SELECT statement. It joins agreements to
            ' their recurring schedule and to the task table for the description.
            Dim szFROM As String = "SELECT ServAgr.AgrmtType, AgrRecur.*, Task.[Desc] FROM (ServAgr INNER JOIN AgrRecur ON ServAgr.RecurSchedID = AgrRecur.TransID) INNER JOIN Task ON AgrRecur.Task = Task.Task"

            Init(szFROM, "Agreement Monthly Distribution", "rptAgreementSchedule.xml", "ServAgr.AgrmtType, AgrRecur.NextDate", "Agreement Monthly Distribution", "", "")

            'Set Filters

            NewField("ServAgr.CustNo", "Customer Num", 2, "0000000", 1, True, 7)
            NewField("ServAgr.LocNo", "Location", 0, "00000", 0, , 5)
            ' ExpireDate is unqualified, so it must remain unambiguous across ServAgr, AgrRecur
            ' and Task in the joined query.
            NewField("ExpireDate", "Expiration Date", SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.fTypeDateRange, "", , True, 10)
            NewField("Task.Task", "Tasking Code", 2, , 5, , 7)
            NewField("AgrmtType", "Agreement Type", 2, , , , 3)
            NewField("ServAgr.SAInactive", "Inactive", SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.fTypeBoolean, , , , 3, "No")

            ' Resetting the first-display flag and the stored sort choice makes the first dialog
            ' start fresh.
            m_bFirst = True
            m_szSortOrderCombo = ""

            LoadFilters()

        End If

        Do

            Dim oView As IReportInterfaceForm = New ReportInterfaceForm

            With oView

                .ReportInterfaceObject = Me

                .SetConnectionObject(m_objProp.ConnectionObject)

                .SetPropertiesObject(m_objProp)

                .SetLogonDate(LogonDate)

                .SetLogonName(LogonName)

                InitializeInterface(oView, m_bFirst, m_szSortOrderCombo)

                .ShowDialog()

                ReturnValuesAfterInterface(oView, m_szSortOrderCombo)

            End With

            m_bCancelled = Cancelled

            If m_bCancelled = False Then

                'START TO FILTER THE Reports
                m_szSQL = SQL(m_szSelect, m_szGroupBy, m_szOrderBy)
                Dim m_szOpenGroupBy = ""
                Dim m_szOpenOrderBy = ""
                Dim m_szOpenSelect = ""

                m_szFilterString = SQL(m_szOpenSelect, m_szOpenGroupBy, m_szOpenOrderBy, True)

                ' The statement is assembled the same way as in the parts report: the select, then
                ' " WHERE " plus the condition, then " ORDER BY " plus the order, each only when
                ' non-empty.
                m_szSQL = m_szSelect
                If Len(m_szGroupBy) > 0 Then
                    m_szSQL = m_szSQL & " WHERE " & m_szGroupBy
                End If
                If Len(m_szOrderBy) > 0 Then
                    m_szSQL = m_szSQL & " ORDER BY " & m_szOrderBy
                End If

                pReportData = New BuildAgreementMonthlyDistributionReport
                pReportData.SetProperties(m_objProp)
                ' Only the statement carries filtering here. All six other arguments are empty
                ' strings.
                pReportData.GenerateDataView(m_szSQL, "", "", "", "", "", "")

                SetVirtualDataObject(pReportData)

                ' Unlike the parts report, FilterString is not assigned here, so it keeps whatever
                ' value it already held.
                Filters = m_szFilterString
                Title = oView.ReportTitle
                Sort = oView.SortOrder
                Report = oView.Report

                ' Preview ends the loop, while print shows the form again.
                If oView.PrintMode = IReportInterfaceForm.ePrintMode.Preview Then
                    PreviewReport(False, True)
                    m_bCancelled = True
                Else
                    PrintReport(False)
                End If
            Else
                MyBase.Dispose()
            End If

            oView.Dispose()
            oView = Nothing
        Loop Until m_bCancelled = True

    End Sub

End Class

''' <summary>
''' Shows payables ledger activity per vendor, reading rows straight into the recordset m_rsRecSet
''' rather than through a data-builder object.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ReportVendorTransactionHistory
    Inherits ReportInterface

    ''' <summary>
    ''' objLedger is created and configured the first time ShowForm runs and is kept for later calls
    ''' on the same object.
    ''' </summary>
    Private objLedger As ILedger = Nothing

    Public Overrides Sub ShowForm(Optional ByRef Reinit As Boolean = False, Optional ByVal CustNo As String = "", Optional ByVal LocNo As String = "", Optional ByVal AgrmtNo As String = "")
        Dim m_szSQL As String = ""
        Dim m_szSelect As String = ""
        Dim m_szGroupBy As String = ""
        Dim m_szOrderBy As String = ""

        Dim m_szFilterString As String = ""
        Dim m_bCancelled As Boolean
        If objLedger Is Nothing Then
            objLedger = New Ledger
            With objLedger
                .SetConnection(m_objProp.ConnectionObject)
                .SetProperties(m_objProp)
                ' The ledger is given the connection, properties and current user before any use.
                .CurrentUser = LogonName
            End With
        End If

        If Not Reinit Then

            Dim szPeriodOut As String = OpenPeriod(m_objProp.ConnectionObject)

            szPeriodOut = Mid$(szPeriodOut, 5) & "/" & Mid$(szPeriodOut, 1, 4)

            ' The outer view is aliased ViewPayablesLedger_1 so that the correlated subqueries,
            ' one of which reads the same view again, can refer to the outer row. DiscountTaken
            ' and AccrualPaidAmount total non-voided FinLedger entries linked to the row's
            ' EntryID, with the paid amount negated. OpeningBalance negates the vendor company's
            ' total before the [TOKENFROM:Date] placeholder value. The condition AccrualVendor <>
            ' '' limits rows to those with a vendor.
            Init("SELECT VendorFirstName, VendorCompany, AccrualVendor, PeriodID, TransID, TransDate, Amount, TransTypeName, DocNum, " & _
                "(SELECT SUM(DiscountTaken) FROM FinLedger WHERE AccrualLinkEntryID = ViewPayablesLedger_1.EntryID and Voided = 0) AS DiscountTaken, " & _
                "(SELECT Sum(Amount) * -1 FROM ViewPayablesLedger WHERE VendorCompany = ViewPayablesLedger_1.VendorCompany AND TransDate < [TOKENFROM:Date]) as OpeningBalance, " & _
                "(SELECT -SUM(Amount) AS SumAmount FROM FinLedger WHERE AccrualLinkEntryID = ViewPayablesLedger_1.EntryID and Voided = 0) AS AccrualPaidAmount " & _
                "FROM ViewPayablesLedger as ViewPayablesLedger_1", "Vendor Transaction History", _
                "rptVendorTransactionHistory.xml", "VendorFirstName, VendorCompany, AccrualVendor, TransDate", "Vendor Transaction History", "AccrualVendor <> ''", "")

            'Set Filters

            NewField("Account", "Account", , , 15, True, , m_objProp.Value(ESCPropertiesBase.eProperties.propInvPurchCR))
            NewField("TransType", "Type", 30, )
            NewField("Source", "Source", 23, )
            NewField("AccrualVendor", "Vendor", , , 6, True, 4)

            ' The Date range filter is given LogonDate as its last-but-one argument.
            NewField("TransDate", "Date", SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.fTypeDateRange, , , True, 6, LogonDate, True)

            NewField("DocNum", "Document", 2, , , True)

            ' Resetting the first-display flag and the stored sort choice makes the first dialog
            ' start fresh.
            m_bFirst = True
            m_szSortOrderCombo = ""

            LoadFilters()

        End If

        Do

            Dim oView As IReportInterfaceForm = New ReportInterfaceForm

            With oView

                .ReportInterfaceObject = Me

                .SetConnectionObject(m_objProp.ConnectionObject)

                .SetPropertiesObject(m_objProp)

                .SetLogonDate(LogonDate)

                .SetLogonName(LogonName)

                InitializeInterface(oView, m_bFirst, m_szSortOrderCombo)

                .ShowDialog()

                ReturnValuesAfterInterface(oView, m_szSortOrderCombo)

            End With

            m_bCancelled = Cancelled

            If m_bCancelled = False Then

                'START TO FILTER THE Reports
                m_szSQL = SQL(m_szSelect, m_szGroupBy, m_szOrderBy)
                Dim m_szOpenGroupBy = ""
                Dim m_szOpenOrderBy = ""
                Dim m_szOpenSelect = ""

                m_szFilterString = SQL(m_szOpenSelect, m_szOpenGroupBy, m_szOpenOrderBy, True)

                m_szSQL = m_szSelect
                If Len(m_szGroupBy) > 0 Then
                    m_szSQL = m_szSQL & " WHERE " & m_szGroupBy
                End If
                If Len(m_szOrderBy) > 0 Then
                    m_szSQL = m_szSQL & " ORDER BY " & m_szOrderBy
                End If

                ' An ADO recordset that is already open cannot be opened again, so any earlier
                ' run's recordset is closed first. A non-zero State means it is open.
                If m_rsRecSet.State Then m_rsRecSet.Close()
                ' A forward-only, read-only cursor is enough for a single pass over the rows when
                ' the report is rendered.
                m_rsRecSet.Open(m_szSQL, m_objProp.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                ' Only Filters, Title and FilterString are set here. Sort and Report are not taken
                ' from the form for this report.
                Filters = m_szFilterString
                Title = oView.ReportTitle
                FilterString = m_szGroupBy

                ' Preview ends the loop, while print shows the form again.
                If oView.PrintMode = IReportInterfaceForm.ePrintMode.Preview Then
                    PreviewReport(False, True)
                    m_bCancelled = True
                Else
                    PrintReport(False)
                End If
            Else
                MyBase.Dispose()
            End If

            oView.Dispose()
            oView = Nothing
        Loop Until m_bCancelled = True

    End Sub
End Class

''' <summary>
''' Lists vendor payments from ViewVendorPayments, reading rows straight into m_rsRecSet as the
''' transaction history report does.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ReportVendorPayment
    Inherits ReportInterface
    ''' <summary>
    ''' objLedger is created and configured on the first ShowForm call and then kept for later calls
    ''' on this object.
    ''' </summary>
    Private objLedger As ILedger = Nothing
    Public Overrides Sub ShowForm(Optional ByRef Reinit As Boolean = False, Optional ByVal CustNo As String = "", Optional ByVal LocNo As String = "", Optional ByVal AgrmtNo As String = "")
        Dim m_szSQL As String = ""
        Dim m_szSelect As String = ""
        Dim m_szGroupBy As String = ""
        Dim m_szOrderBy As String = ""

        Dim m_szFilterString As String = ""
        Dim m_bCancelled As Boolean
        If objLedger Is Nothing Then
            objLedger = New Ledger
            With objLedger
                .SetConnection(m_objProp.ConnectionObject)
                .SetProperties(m_objProp)
                .CurrentUser = LogonName
            End With
        End If

        If Not Reinit Then

            Dim szPeriodOut As String = OpenPeriod(m_objProp.ConnectionObject)

            szPeriodOut = Mid$(szPeriodOut, 5) & "/" & Mid$(szPeriodOut, 1, 4)

            ' The fixed condition keeps only rows that have a vendor, are not voided, are active,
            ' come from source 300 and have transaction type 800 or 0. It is passed alongside the
            ' user's filters.
            Init("SELECT * FROM ViewVendorPayments", "Vendor Payments", _
            "rptVendorPayments.xml", "VendorFirstName, VendorCompany, AccrualVendor, TransDate, TransID, TranCount", "Vendor Payments", "AccrualVendor <> '' and Voided = 0 and Active = -1 and Source = 300 and (TransType = 800 or TransType = 0)", "")

            'Set Filters

            NewField("Account", "Account", , , 15, True, , m_objProp.Value(ESCPropertiesBase.eProperties.propInvPurchCR))
            NewField("AccrualVendor", "Vendor", , , 6, True, 4)

            NewField("TransDate", "Date", SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.fTypeDateRange, , , True, 6, LogonDate, True)

            NewField("OrgDocNum", "Invoice", 2, , , True)

            ' Here the second = is a comparison: m_bFirst becomes True only when
            ' m_szSortOrderCombo is already empty. m_szSortOrderCombo itself is left unchanged,
            ' unlike in the other reports.
            m_bFirst = m_szSortOrderCombo = ""

            LoadFilters()

        End If

        Do

            Dim oView As IReportInterfaceForm = New ReportInterfaceForm

            With oView

                .ReportInterfaceObject = Me

                .SetConnectionObject(m_objProp.ConnectionObject)

                .SetPropertiesObject(m_objProp)

                .SetLogonDate(LogonDate)

                .SetLogonName(LogonName)

                InitializeInterface(oView, m_bFirst, m_szSortOrderCombo)

                .ShowDialog()

                ReturnValuesAfterInterface(oView, m_szSortOrderCombo)

            End With

            m_bCancelled = Cancelled

            If m_bCancelled = False Then

                'START TO FILTER THE Reports
                m_szSQL = SQL(m_szSelect, m_szGroupBy, m_szOrderBy)
                Dim m_szOpenGroupBy = ""
                Dim m_szOpenOrderBy = ""
                Dim m_szOpenSelect = ""

                m_szFilterString = SQL(m_szOpenSelect, m_szOpenGroupBy, m_szOpenOrderBy, True)

                ' Select S, condition C and order O become "S WHERE C ORDER BY O", and each clause
                ' is added only when its text is non-empty.
                m_szSQL = m_szSelect
                If Len(m_szGroupBy) > 0 Then
                    m_szSQL = m_szSQL & " WHERE " & m_szGroupBy
                End If
                If Len(m_szOrderBy) > 0 Then
                    m_szSQL = m_szSQL & " ORDER BY " & m_szOrderBy
                End If

                ' Any recordset still open from an earlier pass is closed before reopening, since
                ' ADO refuses to open an open recordset.
                If m_rsRecSet.State Then m_rsRecSet.Close()
                m_rsRecSet.Open(m_szSQL, m_objProp.ConnectionObject, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                Filters = m_szFilterString
                Title = oView.ReportTitle
                FilterString = m_szGroupBy

                ' Preview ends the loop, while print shows the form again.
                If oView.PrintMode = IReportInterfaceForm.ePrintMode.Preview Then
                    PreviewReport(False, True)
                    m_bCancelled = True
                Else
                    PrintReport(False)
                End If
            Else
                MyBase.Dispose()
            End If

            oView.Dispose()
            oView = Nothing
        Loop Until m_bCancelled = True

    End Sub
End Class
