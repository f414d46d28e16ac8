' Builds the GPS activity report. It registers technician, date and idle-only filters, then loops
' on the options dialog. On confirmation it reads those filter values by caption and turns them
' into a readable summary. It then writes two queries by hand: one over MobHist position history,
' and one over DispTech dispatch assignments joined to customer, location and employee rows. Both
' queries go to a BuildGPSActivityReport object, which generates the data view that becomes the
' report's virtual data source before preview or print. A preview or a cancel ends the loop, while
' printing reopens the dialog.
Imports SolveTia
Imports SolveTia.Models

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ReportGPSActivity
    Inherits ReportInterface

    Const Pi As Double = 3.14159265358979
    Public Overrides Sub ShowForm(Optional ByRef Reinit As Boolean = False, Optional ByVal CustNo As String = "", Optional ByVal LocNo As String = "", Optional ByVal AgrmtNo As String = "")
        Dim Result As Boolean, SQLS As String, WhereString As String
        Dim SQLString As String, WString As String, FieldSQL As String, FieldName As String, FieldCaption As String, InterfaceObj As IReportInterfaceForm
        Dim i As Integer, Field4 As String, SQLCr As String, StartDate As String, EndDate As String, Field2 As String, Field3 As String, idleonly As Boolean
        Dim VirtualObj As IVirtualReportData, Field1 As String
        If Reinit = False Then
            Init("SELECT MobReport.Tech, MobReport.CapDate, MobReport.CapTime, MobReport.Latitude, MobReport.Longitude, MobReport.Course, MobReport.Speed, MobReport.Location, MobReport.Dispatch, MobReport.Status, MobReport.Distance, Employee.EmpName FROM MobReport LEFT JOIN Employee on MobReport.Tech = Employee.EmpNo", "GPS Activity Report", "rptGPSActivityReport.xml", "Tech,CapDate,CapTime", "GPS Activity Report", "", "")
            ' These fields have empty field names; the loop below finds them by caption and turns
            ' their values into explicit conditions.
            NewField("", "Technician", ReportViewFilterModel.FieldTypeEnum.Text, "0000", ViewStructure.eSearchType.Exact, False, 4, "", False)
            NewField("", "Date", ReportViewFilterModel.FieldTypeEnum.dtpType, "mm/dd/yy", ViewStructure.eSearchType.All, True, 8, "", False)
            NewField("", "Idle Only", ReportViewFilterModel.FieldTypeEnum.[Boolean], "", ViewStructure.eSearchType.All, False, 3, "No", False)
            m_bFirst = True : m_szSortOrderCombo = ""
        End If
' GoTo target: each pass builds and disposes a new dialog, and m_bFirst and m_szSortOrderCombo
' keep its state between passes.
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
            SQLCr = ""
            SQLS = SQL(SQLString, WString, FieldSQL, False)
            WhereString = SQL("", "", "", True)
            ' Field2 and Field3 receive each field's first and second values. A blank second date
            ' gives the single-date wording in the summary, but only a lower bound in the query.
            For i = 0 To InterfaceObj.FieldCount
                InterfaceObj.ReturnField(i, 0, FieldName, FieldCaption, 0, "", 0, 0, "", "", False, Field2, Field3, False)
                Select Case FieldCaption
                    Case "Technician"
                        Field1 = Field2
                        If Len(Field1) > 0 Then
                            ' Technician and Idle Only are put in front of the summary and Date is
                            ' added after it. So with all three set, and fields returned in
                            ' registration order, it reads 'Idle times only, Technician = T, Date
                            ' is between S and E'.
                            If Len(WhereString) > 0 Then WhereString = ", " & WhereString
                            WhereString = "Technician = " & Field2 & WhereString
                        End If
                    Case "Date"
                        StartDate = Trim(Field2)
                        EndDate = Trim(Field3)
                        If Len(StartDate) > 0 Or Len(Field3) > 0 Then
                            If Len(WhereString) > 0 Then WhereString += ", "
                            If Len(EndDate) = 0 Then
                                WhereString += "Date = " & StartDate
                            Else
                                WhereString += "Date is between " & StartDate & " and " & Field3
                            End If
                        End If
                    Case "Idle Only"
                        ' Any trimmed value other than 'No', including an empty one, turns the
                        ' idle filter on.
                        If Trim(Field2) = "No" Then
                            idleonly = False
                        Else
                            idleonly = True
                        End If
                        If idleonly = True Then
                            If Len(WhereString) > 0 Then WhereString = ", " & WhereString
                            WhereString = "Idle times only" & WhereString
                        End If
                End Select
            Next i
            ' Field4 first holds the MobHist WHERE clause. It matches the technician with single
            ' quotes doubled (A'B becomes 'A''B'), bounds CapDate by the reformatted dates, and
            ' adds IdleTime > 0 when the idle filter is on. ' and ' is added only after an earlier
            ' condition exists.
            Field4 = ""
            If Len(Field1) > 0 Then Field4 = Field4 & "[Tech] = '" & Replace(Field1, "'", "''") & "'"
            If Len(StartDate) > 0 Then
                If Len(Field4) > 0 Then Field4 = Field4 & " and "
                ' CDate raises an error if the entered date text cannot be parsed.
                Field4 = Field4 & "CapDate >= '" & Format(CDate(StartDate), "short date") & "'"
            End If
            If Len(EndDate) > 0 Then
                If Len(Field4) > 0 Then Field4 = Field4 & " and "
                Field4 = Field4 & "CapDate <= '" & Format(CDate(EndDate), "short date") & "'"
            End If
            If idleonly = True Then
                If Len(Field4) > 0 Then
                    Field4 = Field4 & " and "
                End If
                Field4 = Field4 & "IdleTime > 0"
            End If
            If Len(Field4) > 0 Then Field4 = " WHERE " & Field4
            ' Sorting by technician, date and time keeps each technician's positions in the order
            ' they were captured.
            SQLS = "SELECT [MobHist].*, [Employee].[EmpName] FROM [MobHist] LEFT JOIN [Employee] ON [MobHist].[Tech] = [Employee].[EmpNo]" & Field4 & " ORDER BY [Tech], [CapDate], [CapTime]"
            ' Field4 is cleared and rebuilt for DispTech with the same technician and date limits,
            ' applied to Serviceman and DispDate. The idle condition applies only to the MobHist
            ' query.
            Field4 = ""
            If Len(Field1) > 0 Then Field4 = Field4 & "[Serviceman] = '" & Replace(Field1, "'", "''") & "'"
            If Len(StartDate) > 0 Then
                If Len(Field4) > 0 Then Field4 = Field4 & " and "
                Field4 = Field4 & "DispDate >= '" & Format(CDate(StartDate), "short date") & "'"
            End If
            If Len(EndDate) > 0 Then
                If Len(Field4) > 0 Then Field4 = Field4 & " and "
                Field4 = Field4 & "DispDate <= '" & Format(CDate(EndDate), "short date") & "'"
            End If
            If Len(Field4) > 0 Then Field4 = " WHERE " & Field4
            SQLCr = "SELECT [Location].[Add1], [Location].[Add2], [Location].[City], [Location].[State], [Location].[Zip], [Customer].[LastName], [Customer].[FirstName], [DispTech].[Serviceman], [Employee].[EmpName], [DispTech].[DispDate], [DispTech].[DispTime], [DispTech].[Dispatch], [DispTech].[Status], [DispTech].[TimeOn], [DispTech].[TimeOff], [DispTech].[DateOff] FROM [DispTech] LEFT JOIN [Dispatch] ON [DispTech].[Dispatch] = [Dispatch].[Dispatch] LEFT JOIN [Customer] ON [Customer].[CustNo] = [Dispatch].[CustNo] LEFT JOIN [Location] ON [Location].[CustNo] = [Dispatch].[CustNo] AND [Location].[LocNo] = [Dispatch].[LocNo] LEFT JOIN [Employee] ON [Employee].[EmpNo] = [DispTech].[ServiceMan]" & Field4
            ' The builder gets both query strings on its connection, and the remaining five
            ' arguments are passed empty.
            VirtualObj = New BuildGPSActivityReport
            With VirtualObj
                .SetConnection(m_objProp.ConnectionObject)
                .GenerateDataView(SQLS, SQLCr, "", "", "", "", "")
                SetVirtualDataObject(VirtualObj)
            End With
            ' Filters gets the readable summary built in the loop; FilterString is not assigned in
            ' this report.
            Filters = WhereString
            Me.Title = InterfaceObj.ReportTitle
            Sort = InterfaceObj.SortOrder
            Report = InterfaceObj.Report
            ' Only a preview sets Result to True, so after printing the dialog is shown again.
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
