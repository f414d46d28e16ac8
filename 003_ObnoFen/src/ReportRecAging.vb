' Produces the receivable aging family of reports (plain aging, transaction, collection notes and
' open invoice), chosen by AgingType before ShowForm is called. ShowForm picks a layout and a
' query for that type and registers the filter fields. It then loops over the options dialog: it
' derives a compare date from the selected period ending, adds an aging cutoff to the where clause
' and opens the main recordset. For the collection type it also opens a notes recordset and
' attaches it as a subtable. A journal entry object supplies period dates when the accounting
' package setting is 6; otherwise periods are calendar months, and Dispose closes the second
' recordset before the base cleanup.
Imports System.Runtime.InteropServices
Imports SolveTia.Models

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ReportRecAging
    Inherits ReportInterface

    ''' <summary>
    ''' Read only while Reinit is false, so it must be set before the first ShowForm call to pick
    ''' the layout, title and query variant.
    ''' </summary>
    Private m_eType As eAgingReportType

    ''' <summary>
    ''' Holds the collection notes rows and stays open after ShowForm for the report's subtable; it
    ''' is closed at the next run or in Dispose.
    ''' </summary>
    Private m_rsRecSet2 As New SolveTia.Recordset
    Private varSQL2 As String = ""
    ''' <summary>
    ''' This compare date is set while the Period Ending field is read and is then used by the aging
    ''' cutoff and the title; being a field, it keeps its value between passes of the dialog loop.
    ''' </summary>
    Private varReportDate As Date
    ''' <summary>
    ''' eAgingReportReinit has no case in the selection below, so under that type this keeps
    ''' whatever value it already had.
    ''' </summary>
    Private rpt As String = ""

    Public Enum eAgingReportType
        eAgingReportNormal = 0
        eAgingReportTransaction = 1
        eAgingReportCollection = 2
        eAgingReportReinit = 3
        eAgingOpenInvoice = 4
    End Enum

    Public Property AgingType() As ReportRecAging.eAgingReportType
        Get
            Return m_eType
        End Get
        Set(ByVal value As ReportRecAging.eAgingReportType)
            m_eType = value
        End Set
    End Property

    Public Overrides Sub ShowForm(Optional ByRef Reinit As Boolean = False, Optional ByVal CustNo As String = "", Optional ByVal LocNo As String = "", Optional ByVal AgrmtNo As String = "")

        Dim objForm As IReportInterfaceForm
        Dim varSQL As String = ""
        Dim varFieldList As String = ""
        Dim varWhereClause As String = ""
        Dim varOrderByClause As String = ""
        Dim varFieldName As String = ""
        Dim varFriendly As String = ""
        Dim varDefaultValue As String = ""
        Dim varFunction As String = ""
        Dim varTitle As String = ""
        Dim FromDate As String
        Dim fldIndex As Integer
        Dim Filters As String = ""
        Dim Cancelled As Boolean
        Dim JE As IJournalEntry = New JournalEntry
        'get the default ending period for ar aging reports based on journal entry

        JE.SetConnection(m_objProp.ConnectionObject)

        JE.SetProperties(m_objProp)

        ' FromDate is the current period key, either a yyyyMM string from the logon date or the
        ' journal entry's period for it. It becomes the Period Ending default: Mid from position 5
        ' gives the month, and the first four characters the year, giving MM/yyyy. It also shows
        ' whether the user kept the current period.
        If m_objProp.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) <> 6 Then
            FromDate = Format(LogonDate, "yyyyMM")
        Else
            FromDate = JE.PeriodFromDate(LogonDate)
        End If
        If Not Reinit Then
            'Setup interface form
            Select Case m_eType
                Case eAgingReportType.eAgingReportNormal
                    rpt = "rptReceivableAgingReport.xml"
                    varSQL2 = ""
                    varTitle = "Accounts Receivable Aging Report"
                Case eAgingReportType.eAgingReportTransaction
                    rpt = "rptReceivableTransaction.xml"
                    varSQL2 = ""
                    varTitle = "Accounts Receivable Transaction Report"
                ' Only this type fills varSQL2, with notes for customers that still have an unpaid
                ' receivable, ordered by customer and then by date.
                Case eAgingReportType.eAgingReportCollection
                    rpt = "rptReceivableCollection.xml"
                    ' add sql statement for notes subreport
                    varSQL2 = "SELECT Collectn.CustNo, [Date] AS ActionDate, [Note], [Action], [FollowUp] " & _
                               "FROM Collectn INNER JOIN Receivab ON Collectn.CustNo = Receivab.CustNo WHERE PaidOff is null ORDER BY Collectn.CustNo, [Date]"
                    varTitle = "Aging Report with Collection Notes"
                Case eAgingReportType.eAgingOpenInvoice
                    rpt = "rptReceivableOpenInvoice.xml"
                    varSQL2 = ""
                    varTitle = "Open Invoice Report"
            End Select
            Dim varInitSQL As String
            ' The open invoice variant also joins Sales for PO number, terms and the sales invoice
            ' date, so Receivab.InvDate is renamed DueDate to keep the two apart. Both variants
            ' sum RecLed amounts per customer and invoice up to the Period Ending token and also
            ' return amounts times 100 as whole numbers.
            If m_eType = eAgingReportType.eAgingOpenInvoice Then
                varInitSQL = "SELECT (LastName+Receivab.CustNo) as SortKey, Receivab.Invoice, Receivab.InvDate AS DueDate, InvAmt, " & _
                               "CAST((InvAmt * 100) AS NUMERIC(12,0)) as InvAmtBig, [Type] AS InvType, " & _
                               "Receivab.LastPaid as RecLastPaid, Receivab.CustNo, LastName, FirstName, Customer.Phone1, Customer.LastPaid as CustLastPaid, " & _
                               "Receivab.Period AS RecPeriod, PaidOff, Sales.InvDate, Sales.PONum, Sales.SlTerms, (SELECT SUM(Amount) FROM RecLed " & _
                               "WHERE RecLed.CustNo = Receivab.CustNo and RecLed.Invoice = Receivab.Invoice and RecLed.Period <= [TOKENFROM:Period Ending]) AS Amount, " & _
                               "CAST((SELECT SUM(Amount) * 100 FROM RecLed WHERE RecLed.CustNo = Receivab.CustNo and RecLed.Invoice = Receivab.Invoice and RecLed.Period <= [TOKENFROM:Period Ending]) AS NUMERIC(12,0)) AS AmountBig "
                varInitSQL = varInitSQL & "FROM ((Receivab LEFT JOIN Customer ON Receivab.CustNo = Customer.CustNo) LEFT JOIN Location ON Receivab.CustNo = Location.CustNo " & _
                                "AND Receivab.LocNo = Location.LocNo)  LEFT JOIN Sales ON Receivab.Invoice = Sales.Invoice and Receivab.CustNo = Sales.CustNo"
            Else
                varInitSQL = "SELECT (LastName+Receivab.CustNo) as SortKey, Invoice, InvDate, InvAmt, " & _
                                "CAST((InvAmt * 100) AS NUMERIC(12,0)) as InvAmtBig, [Type] AS InvType, " & _
                                "Receivab.LastPaid as RecLastPaid, Receivab.CustNo, LastName, FirstName, Customer.Phone1, Customer.LastPaid as CustLastPaid, " & _
                                "Period AS RecPeriod, PaidOff, (SELECT SUM(Amount) FROM RecLed WHERE RecLed.CustNo = Receivab.CustNo and RecLed.Invoice = Receivab.Invoice" & _
                                " and RecLed.Period <= [TOKENFROM:Period Ending]) AS Amount, " & _
                                "CAST((SELECT SUM(Amount) * 100 FROM RecLed WHERE RecLed.CustNo = Receivab.CustNo and RecLed.Invoice = Receivab.Invoice" & _
                                " and RecLed.Period <= [TOKENFROM:Period Ending]) AS NUMERIC(12,0)) AS AmountBig " & _
                                "FROM (Receivab LEFT JOIN Customer ON Receivab.CustNo = Customer.CustNo) LEFT JOIN Location ON Receivab.CustNo = Location.CustNo " & _
                                "AND Receivab.LocNo = Location.LocNo"
            End If
            ' The default order is SortKey (last name followed by customer number) and then
            ' invoice, and the base filter limits receivables to periods up to the chosen Period
            ' Ending.
            Init(varInitSQL, "Aging Reports", rpt, "SortKey, Receivab.Invoice", varTitle, "Receivab.Period <= [TOKENFROM:Period Ending]", "")

            ' This expression is true when the invoice amount in cents differs from the ledger
            ' total in cents, or when a nonzero invoice has no ledger rows. For example, InvAmt
            ' 125.50 gives 12550; a ledger total of 125.50 also gives 12550, so the expression is
            ' false, while a total of 100.00 gives 10000 and makes it true.
            FilterAfterOpen = "InvAmtBig <> AmountBig or (InvAmtBig <> 0 and AmountBig is null)"

            'NewField(varFieldName, varFriendly, eFieldType, strFormat, eSearchType, ShowFilter, Len(varMaxLen), varDefault, [DefaultCombo])
            NewField("", "Period Ending", ReportViewFilterModel.FieldTypeEnum.ePeriod, "", ViewStructure.eSearchType.None, False, 7, Mid(FromDate, 5) & "/" & Mid(FromDate, 1, 4), True)
            ' The choices follow the label in the pipe-separated friendly name, and the loop below
            ' matches this exact string, so both places must change together.
            NewField("", "Aging Period|Current|Over 30|Over 60|Over 90|", ReportViewFilterModel.FieldTypeEnum.eCharacter, "", ViewStructure.eSearchType.None, False, 7, "", False)
            NewField("Receivab.Dept", "Department", ReportViewFilterModel.FieldTypeEnum.eCharacter, "00", ViewStructure.eSearchType.Equal, False, 2, "", False)
            NewField("Receivab.CustNo", "Customer Num", ReportViewFilterModel.FieldTypeEnum.eCharacter, "0000000", ViewStructure.eSearchType.From, True, 7, "", False)
            NewField("Location.SalesRef", "Sales Reference", ReportViewFilterModel.FieldTypeEnum.eCharacter, "", ViewStructure.eSearchType.None, True, 10, "", False)
            NewField("Receivab.InvDate", "Due Date", ReportViewFilterModel.FieldTypeEnum.eDate, "", ViewStructure.eSearchType.None, True, 10, "", False)
            NewField("Receivab.InvAmt", "Invoice Amount", ReportViewFilterModel.FieldTypeEnum.eNumeric, "######0.00", ViewStructure.eSearchType.None, True, 10, "", False)
            NewField("Receivab.JobNumber", "Job", ReportViewFilterModel.FieldTypeEnum.eCharacter, "", ViewStructure.eSearchType.ToFrom, False, 41, "", False)


            'Set sort columns (User-Friendly)
            m_bFirst = True
            m_szSortOrderCombo = ""

            LoadFilters()
        End If
        Do
            'show the form
            objForm = New ReportInterfaceForm
            With objForm
                .ReportInterfaceObject = Me
                .SetConnectionObject(m_objProp.ConnectionObject)
                .SetPropertiesObject(m_objProp)
                .SetLogonDate(LogonDate)
                .SetLogonName(LogonName)
                InitializeInterface(objForm, m_bFirst, m_szSortOrderCombo)
                .ShowDialog()
                ReturnValuesAfterInterface(objForm, m_szSortOrderCombo)
            End With  'objForm
            Cancelled = Me.Cancelled
            If Not Cancelled Then
                'Build SQL
                varSQL = SQL(varFieldList, varWhereClause, varOrderByClause, False)

                Filters = SQL("", "", "", True)


                'Loop thru each field
                For fldIndex = 0 To objForm.FieldCount
                    'Find where clause field
                    objForm.ReturnField(fldIndex, Nothing, varFieldName, varFriendly, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, varDefaultValue, varFunction, Nothing)
                    ' Period Ending arrives as MM/yyyy, and the next line reorders it to yyyyMM
                    ' (Mid from position 4 gives the year, the first two characters the month) so
                    ' that it can be compared with FromDate.
                    If varFriendly = "Period Ending" Then

                        varDefaultValue = Mid(varDefaultValue, 4) & Mid(varDefaultValue, 1, 2)

                        ' If the current period was kept, invoices are aged against the logon date
                        ' itself; any other period is aged against that period's last day.
                        If FromDate = varDefaultValue Then
                            varReportDate = LogonDate 'set the compare date
                        Else
                            If m_objProp.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) <> 6 Then
                                ' For a calendar month end, the year comes from characters 1-4 and
                                ' the month from 5-6, with the day from GetLastDayofMonth.
                                varReportDate = New Date(CInt(Mid(varDefaultValue, 1, 4)), CInt(Mid(varDefaultValue, 5, 2)), _
                                    GetLastDayofMonth(CInt(Mid(varDefaultValue, 1, 4)), CInt(Mid(varDefaultValue, 5, 2))))
                            Else
                                varReportDate = JE.EndDateFromPeriodID(varDefaultValue) 'get the enddate of the period id
                            End If
                        End If

                        'Parse aging string into SQL statement
                    ElseIf varFriendly = "Aging Period|Current|Over 30|Over 60|Over 90|" Then
                        ' This relies on Period Ending being met earlier in the loop, as the
                        ' fields are registered in that order; otherwise the cutoff would use a
                        ' compare date left from a previous pass.
                        Dim varMaxDate As String
                        varMaxDate = ""
                        'Add SQL to restrict to selected aging period
                        Select Case varDefaultValue
                            ' Each bucket puts an upper bound on the due date. Current keeps
                            ' invoices due before the day after the compare date, that is on or
                            ' before it. Over 30, 60 or 90 keep those due more than that many days
                            ' earlier, and any other value adds nothing.
                            Case "Current"
                                varMaxDate = Format(DateAdd("d", 1, varReportDate), "short date")
                            Case "Over 30"
                                varMaxDate = Format(DateAdd("d", -30, varReportDate), "short date")
                            Case "Over 60"
                                varMaxDate = Format(DateAdd("d", -60, varReportDate), "short date")
                            Case "Over 90"
                                varMaxDate = Format(DateAdd("d", -90, varReportDate), "short date")
                        End Select
                        If Len(varMaxDate) > 0 Then
                            If Len(varWhereClause) > 0 Then varWhereClause = varWhereClause & " and "
                            ' The cutoff date is converted for the connection by ConvertADODate,
                            ' and the choice is also added to Filters so the printed filter
                            ' summary shows it.
                            varWhereClause = varWhereClause & "Receivab.InvDate < " & _
                                                ConvertADODate(m_objProp.ConnectionObject, varMaxDate)
                            If Len(Filters) > 0 Then Filters = Filters & ", "
                            Filters = Filters & "Aging Select = " & varDefaultValue
                        End If


                    End If

                Next

                'replace sql statement with new field and table list
                varSQL = varFieldList
                'add where clause "[Where Clause]"
                If Len(varWhereClause) > 0 Then varSQL = varSQL & " WHERE " & varWhereClause
                'add order by clause [Sort Order]
                If Len(varOrderByClause) > 0 Then varSQL = varSQL & " ORDER BY " & varOrderByClause


                'Use SQL to open recordset
                If m_rsRecSet.State <> 0 Then m_rsRecSet.Close()
                ' Both recordsets are closed before reuse, and the second is reopened only when
                ' this type has a notes query.
                If m_rsRecSet2.State <> 0 Then m_rsRecSet2.Close()
                m_rsRecSet.Open(varSQL, m_objProp.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                If Len(varSQL2) > 0 Then m_rsRecSet2.Open(varSQL2, m_objProp.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                'Set rpt parameters
                Me.Filters = Filters
                Me.CompareDate = varReportDate
                Me.FilterString = varWhereClause
                ' The notes recordset is attached as a named subtable only when a notes query
                ' exists.
                If Len(varSQL2) > 0 Then
                    Me.BeginSubTables()
                    Me.AddSubTable("Receivable Collection Subreport", m_rsRecSet2)
                End If


                'Set rpt parameters
                Dim varT As String
                Dim varTitleLong As String
                varT = objForm.ReportTitle
                ' The dated title is used only for this output and is set back to the plain form
                ' title afterwards, so a following pass does not start from the dated text.
                varTitleLong = objForm.ReportTitle & " as of " & Format(varReportDate, "short date")
                Me.Title = varTitleLong
                Me.Sort = objForm.SortOrder
                Me.Report = objForm.Report
                If objForm.PrintMode = IReportInterfaceForm.ePrintMode.Preview Then
                    Me.PreviewReport(False, True)
                    ' Preview ends the loop, while after a print the dialog is shown again.
                    Cancelled = True
                Else
                    Me.PrintReport(False)
                End If
                'reset the report to original for this class
                Me.Title = varT
            Else
                MyBase.Dispose()
            End If

            objForm.Dispose()
            objForm = Nothing
        Loop Until Cancelled
        ' The journal entry object is released only after the loop, since every pass may ask it
        ' for a period end date.
        JE.Dispose()

    End Sub

    ''' <summary>
    ''' Closes the notes recordset, a field of this class, before the base cleanup runs.
    ''' </summary>
    Public Overrides Sub Dispose()
        If m_rsRecSet2.State <> 0 Then m_rsRecSet2.Close()
        MyBase.Dispose()
    End Sub
End Class
