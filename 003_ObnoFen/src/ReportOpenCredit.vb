' Lists receivables that are open credits for the Open Credit report. It sets up the base query
' and a customer filter once, then shows the report options dialog in a loop. Each pass turns the
' chosen options into a read-only query and sends the result to preview or print. Setup is skipped
' when Reinit is true, so earlier settings are kept. The loop ends on a preview or a cancel; after
' a print the dialog opens again.
Imports System.Runtime.InteropServices
Imports SolveTia.Models

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ReportOpenCredit
    Inherits ReportInterface


    Public Overrides Sub ShowForm(Optional ByRef Reinit As Boolean = False, Optional ByVal CustNo As String = "", Optional ByVal LocNo As String = "", _
        Optional ByVal AgrmtNo As String = "")

        Dim objForm As IReportInterfaceForm
        Dim varSQL As String = ""
        Dim varFieldList As String = ""
        Dim varWhereClause As String = ""
        Dim varOrderByClause As String = ""


        Dim Cancelled As Boolean
        Dim Filters As String = ""

        ' The base filter keeps rows whose Type is O or P or whose amount is negative, and only
        ' while PaidOff is null, so a credit drops out of the report once it is marked paid off.
        If Not Reinit Then
            'Setup interface form
            Init("SELECT Receivab.CustNo, Invoice, InvDate, Paid, LastName, FirstName, InvAmt FROM Receivab INNER JOIN " & _
                        "Customer ON Receivab.CustNo = Customer.CustNo", "Open Credit Report", "rptReceivableOpenCredit.xml", "LastName, " & _
                      "FirstName, Receivab.CustNo", "Accounts Receivable Open Credit Report", "([Type] = 'O' or [Type] = 'P' or InvAmt < 0) and [PaidOff] is null", "")

            'NewField(varFieldName, varFriendly, eFieldType, strFormat, eSearchType, ShowFilter, Len(varMaxLen), varDefault, [DefaultCombo])
            NewField("Receivab.CustNo", "Customer Num", ReportViewFilterModel.FieldTypeEnum.eCharacter, "0000000", ViewStructure.eSearchType.From, True, 7, "", False)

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
            End With

            Cancelled = Me.Cancelled
            If Not Cancelled Then
                'Build SQL
                varSQL = SQL(varFieldList, varWhereClause, varOrderByClause, False)

                ' The call with True produces the readable filter text later assigned to
                ' Me.Filters, while the call above fills the field list, where and order-by pieces
                ' through its arguments.
                Filters = SQL("", "", "", True)

                varSQL = varFieldList
                'add where clause "[Where Clause]"
                If Len(varWhereClause) > 0 Then varSQL = varSQL & " WHERE " & varWhereClause
                'add order by clause [Sort Order]
                If Len(varOrderByClause) > 0 Then varSQL = varSQL & " ORDER BY " & varOrderByClause

                'Use SQL to open recordset
                If m_rsRecSet.State <> 0 Then m_rsRecSet.Close()
                ' A forward-only, read-only cursor is enough because the report reads the rows
                ' once in order, and any recordset left open by an earlier pass is closed just
                ' before.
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
                    ' Preview ends the loop, while a print falls through so the dialog comes back
                    ' for another run.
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
