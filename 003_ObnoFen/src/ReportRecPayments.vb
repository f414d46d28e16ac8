' Builds the receivable payments and credits report from ledger rows joined to customer,
' receivable, sales and location data. ShowForm registers date, period, department and customer
' filters, a report type choice and two sort options. It then loops over the options dialog,
' building the query and adding a point-of-sale exclusion unless All Payments is chosen. Each pass
' opens a read-only recordset and previews or prints. A preview or a cancel ends the loop, while a
' print shows the dialog again.
Imports System.Runtime.InteropServices
Imports SolveTia.Models

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ReportRecPayments
    Inherits ReportInterface

    'The following method shows the form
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
        Dim fldIndex As Integer
        Dim Filters As String = ""
        Dim Cancelled As Boolean

        ' With Reinit true, the fields, sorts and filters set up by an earlier call are kept as
        ' they are.
        If Not Reinit Then
            'Setup interface form
            Init("SELECT RecLed.CustNo, RecLed.Amount, CkNo, CkDate, RecLed.Type, EntryDate, LastName, FirstName, Receivab.Invoice, PayMethod FROM (((RecLed LEFT JOIN Customer ON RecLed.CustNo = Customer.CustNo) LEFT JOIN Receivab ON RecLed.CustNo = Receivab.CustNo AND RecLed.Invoice = Receivab.Invoice) LEFT JOIN Sales ON RecLed.Invoice = Sales.Invoice) LEFT JOIN Location ON Receivab.CustNo = Location.CustNo and Receivab.LocNo = Location.LocNo", _
            "Payments Report", "rptReceivablePayments.xml", "RecLed.CustNo, CkDate, CkNo", "Receivables Payments and Credit Report", "", "")

            'NewField(varFieldName, varFriendly, eFieldType, strFormat, eSearchType, ShowFilter, Len(varMaxLen), varDefault, [DefaultCombo])
            NewField("RecLed.CkDate", "Date", ReportViewFilterModel.FieldTypeEnum.eDate, "", ViewStructure.eSearchType.None, True, 10, "", False)

            NewField("RecLed.Period", "Accounting Period", ReportViewFilterModel.FieldTypeEnum.ePeriod, "", ViewStructure.eSearchType.None, True, 7, "", False)
            NewField("Receivab.[Dept]", "Department", ReportViewFilterModel.FieldTypeEnum.eCharacter, "00", ViewStructure.eSearchType.Equal, True, 2, "", False)
            NewField("RecLed.CustNo", "Customer Num", ReportViewFilterModel.FieldTypeEnum.eCharacter, "0000000", ViewStructure.eSearchType.From, True, 7, "", False)

            ' This defaults to Non-Point of Sale Payments Only, so the exclusion below applies
            ' unless the user picks All Payments.
            NewField("", "Report Type|All Payments|Non-Point of Sale Payments Only|", ReportViewFilterModel.FieldTypeEnum.eCharacter, "", ViewStructure.eSearchType.None, False, 31, "Non-Point of Sale Payments Only", False)

            'Set sort columns (User-Friendly)
            NewSort("Date", "CkDate, CkNo, RecLed.CustNo", "rptReceivablePaymentsByDate.xml", "", "")
            ' Each sort option names its own layout file, and the layout actually used is read
            ' back from the form as objForm.Report after the dialog rather than taken from Init.
            NewSort("Customer", "RecLed.CustNo, CkDate, CkNo", "rptReceivablePayments.xml", "", "")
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
            End With
            Cancelled = Me.Cancelled
            If Not Cancelled Then
                'Build SQL
                varSQL = SQL(varFieldList, varWhereClause, varOrderByClause, False)

                Filters = SQL("", "", "", True)
                'Add report type sql statement
                For fldIndex = 0 To objForm.FieldCount
                    objForm.ReturnField(fldIndex, Nothing, varFieldName, varFriendly, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, varDefaultValue, varFunction, Nothing)
                    ' Only the report type field matters here, and it is matched on the whole
                    ' pipe-separated friendly name, so this text must stay identical to the
                    ' NewField text.
                    If varFriendly = "Report Type|All Payments|Non-Point of Sale Payments Only|" Then
                        If Not varDefaultValue = "All Payments" Then
                            If Not varWhereClause = "" Then varWhereClause = varWhereClause & " and "
                            ' Sales is left-joined, so a ledger row with no matching sale has a
                            ' null InvType, and both comparisons with the POS values are then not
                            ' true. Such a row, like one from a POS or Credit POS sale, is kept
                            ' only when its Source is 'R'.
                            varWhereClause = varWhereClause & "((Sales.InvType <> 'POS' and Sales.InvType <> 'Credit POS') or RecLed.Source = 'R')"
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
                ' The recordset is opened read-only and forward-only after any earlier one is
                ' closed, so the same object can be reused on every pass.
                m_rsRecSet.Open(varSQL, m_objProp.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                'Set rpt parameters

                Me.Filters = Filters
                Me.Title = objForm.ReportTitle
                Me.FilterString = varWhereClause

                'Set rpt parameters
                Me.Sort = objForm.SortOrder
                Me.Report = objForm.Report
                If objForm.PrintMode = IReportInterfaceForm.ePrintMode.Preview Then
                    Me.PreviewReport(False, True)
                    ' Preview ends the loop, while after a print the dialog is shown again.
                    Cancelled = True
                Else
                    Me.PrintReport(False)
                End If
            Else
                ' A cancel releases the base resources, and since Cancelled stays true the loop
                ' ends.
                MyBase.Dispose()
            End If


            objForm.Dispose()
            objForm = Nothing
        Loop Until Cancelled

    End Sub

End Class
