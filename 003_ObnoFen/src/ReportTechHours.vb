' Builds the technician hours report from dispatch technician rows joined to their dispatch,
' employee and customer, then loops showing the report options form. Each confirmed pass takes the
' generated select, where and order parts and adds a completion condition from the "Dispatches"
' choice, which has no column of its own. It then opens a forward-only, read-only recordset with
' the result and previews or prints. Preview or cancel ends the loop; printing shows the form
' again.
Imports System.Runtime.InteropServices
Imports SolveTia
Imports SolveTia.Models

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ReportTechHours
    Inherits ReportInterface

    ''' <summary>
    ''' Holds the layout file name given at setup; the layout actually used on each pass comes from
    ''' the form's Report.
    ''' </summary>
    Dim rpt As String = ""

    Public Overrides Sub ShowForm(Optional ByRef Reinit As Boolean = False, Optional CustNo As String = "", Optional LocNo As String = "", Optional AgrmtNo As String = "")
        Dim SQLStatement As String = ""
        Dim WhereClause As String = ""
        Dim OrderClause As String = ""
        Dim GroupClause As String = ""
        Dim data As String = ""
        Dim Header As String = ""
        Dim fld As String = ""
        Dim StrTemp As String = ""
        Dim FieldLoop As Integer
        Dim Filters As String = ""

        'Set the report
        If Not Reinit Then

            rpt = "rptTechnicianHours.xml"
            Dim strFrom As String
            ' INNER JOINs drop dispatch technician rows whose dispatch, employee or customer has
            ' no match.
            strFrom = "SELECT DispTech.Dispatch, DispTech.[Counter], ServiceMan, Status, DispDate, DispTime, TimeOn, TimeOff, DateOff, EmpName, Customer.LastName, Customer.FirstName, TPromDate, TPromTime FROM ((DispTech INNER JOIN Dispatch ON DispTech.Dispatch = Dispatch.Dispatch) INNER JOIN Employee ON DispTech.ServiceMan = Employee.EmpNo) INNER JOIN Customer ON Dispatch.CustNo = Customer.CustNo"
            Me.Init(strFrom, "Tech Hours Report", rpt, "DispTech.ServiceMan, DispTech.DispDate, DispTech.DispTime, DispTech.Dispatch, DispTech.[Counter]", "Technician Hours Report", "", "")

            NewField("DispTech.DispDate", "Dispatch Date", ReportViewFilterModel.FieldTypeEnum.eFieldDateStr, "", ViewStructure.eSearchType.eSearchTypeNone, True, 10, "", False)
            NewField("DispTech.Serviceman", "Technician", ReportViewFilterModel.FieldTypeEnum.eFieldTextStr, "0000", ViewStructure.eSearchType.eSearchTypeEmployee, True, 4, "", False)
            ' An empty column name keeps this choice out of the generated SQL. Its caption lists
            ' the options between pipes, it defaults to Completed, and the loop below turns it
            ' into a condition by hand.
            NewField("", "Dispatches|Completed|Active|All|", ReportViewFilterModel.FieldTypeEnum.eFieldTextStr, "", ViewStructure.eSearchType.eSearchTypeNone, False, 15, "Completed", False)
            NewField("Dispatch.CustNo", "Customer Num", ReportViewFilterModel.FieldTypeEnum.eFieldTextStr, "0000000", ViewStructure.eSearchType.eSearchTypeCustomer, True, 7, "", False)

            Me.SortCaption = "Type"
            ' Both layouts share one order (technician, date, time, dispatch, counter) and the
            ' same query; "With Stats" only selects another report file.
            NewSort("Normal", "DispTech.ServiceMan, DispTech.DispDate, DispTech.DispTime, DispTech.Dispatch, DispTech.[Counter]", _
                    "rptTechnicianHours.xml", strFrom, "")
            NewSort("With Stats", "DispTech.ServiceMan, DispTech.DispDate, DispTech.DispTime, DispTech.Dispatch, DispTech.[Counter]", _
                    "rptTechnicianHoursWithStats.xml", strFrom, "")

            m_bFirst = True
            m_szSortOrderCombo = ""
            LoadFilters()
        End If

        Dim bCancelled As Boolean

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

            bCancelled = Me.Cancelled
            If bCancelled <> True Then

                Dim JoinClause As Boolean = False
                SQLStatement = Me.SQL(GroupClause, WhereClause, OrderClause, JoinClause)
                Dim szHeader As String = ""
                Dim TechHeader As String = ""
                Dim SortHeader As String = ""
                JoinClause = True
                ' The first call fills the select, where and order parts by reference. The second,
                ' with the flag set, is kept only for its returned filter description.
                Filters = Me.SQL(szHeader, TechHeader, SortHeader, JoinClause)

                ' Each field's caption and value are read back and matched by caption rather than
                ' by position, so the checks below do not depend on field order.
                For FieldLoop = 0 To frmRIF.FieldCount
                    ' build up the constraints string
                    frmRIF.ReturnField(FieldLoop, 0, data, Header, ReportViewFilterModel.FieldTypeEnum.eFieldTextStr, "", ViewStructure.eSearchType.eSearchTypeNone, 0, _
                           "", "", False, fld, StrTemp, False)

                    ' Completed keeps dispatches that have a Complete value, Active keeps those
                    ' with none, and All adds no condition. Each condition is ANDed onto whatever
                    ' the framework produced, and the choice is also appended to the filter
                    ' description, e.g. ", Selected = Active".
                    If Header = "Dispatches|Completed|Active|All|" Then

                        Select Case fld
                            Case "Completed"
                                If WhereClause <> "" Then
                                    WhereClause = WhereClause + " and "
                                End If
                                WhereClause = WhereClause + "NOT (Dispatch.Complete is null)"
                            Case "Active"
                                If WhereClause <> "" Then
                                    WhereClause = WhereClause + " and "
                                End If
                                WhereClause = WhereClause + "Dispatch.Complete is null"
                        End Select

                        If Len(Filters) > 0 Then
                            Filters = Filters + ", "
                        End If
                        Filters = Filters + "Selected = " + fld

                    ElseIf Header = "Report Type|Normal|With Stats|" Then
                        ' Wraps the value in double quote characters, so Normal becomes "Normal"
                        ' with the quotes included.
                        Pref1 = Chr(34) & fld & Chr(34)
                    End If
                Next

                ' GroupClause carries the leading select here; WHERE and then ORDER BY are
                ' appended in the order SQL requires.
                SQLStatement = GroupClause

                If Len(WhereClause) > 0 Then
                    SQLStatement = SQLStatement & " WHERE " & WhereClause
                End If

                'only need this next bit if the report includes any subreports
                'as the overall sort order may be different from the report sort order
                If Len(OrderClause) > 0 Then
                    SQLStatement = SQLStatement & " ORDER BY " & OrderClause
                End If
                ' An ADO recordset cannot be opened while it is already open, so the one left from
                ' an earlier print pass is closed first.
                If (m_rsRecSet.State <> 0) Then
                    ' close the recordset if it is already open
                    m_rsRecSet.Close()
                End If
                m_rsRecSet.Open(SQLStatement, m_objProp.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                Me.Filters = Filters
                Me.Title = frmRIF.ReportTitle
                Me.FilterString = WhereClause
                Me.Sort = frmRIF.SortOrder
                Me.Report = frmRIF.Report

                ' Preview ends the loop. A printed run keeps bCancelled False, and the form is
                ' shown again.
                If frmRIF.PrintMode = IReportInterfaceForm.ePrintMode.Preview Then
                    Me.PreviewReport(False, True)
                    bCancelled = True
                Else
                    Me.PrintReport(False)
                End If
            Else
                MyBase.Dispose()
            End If
            frmRIF.Dispose()
            frmRIF = Nothing
            If bCancelled Then Exit Do
        Loop

    End Sub

End Class
