''' <summary>
''' Runs the credit card expiration report over MemorizeTrans entries. The first call registers a
''' name-sorted query of names, recurrence end dates and IDs, plus an Expiration Date range filter.
''' Each confirmed dialog reads that range and passes it as text to BuildCreditCardExpireReport,
''' whose generated view is set as the report data. The dialog repeats after printing and stops on
''' preview or cancel.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ReportCreditCardExpiration

	Inherits ObnoFen.ReportInterface

	Overrides Public Overloads Sub ShowForm(Optional ByRef Reinit As Boolean = False, Optional ByVal CustNo As String = "", Optional ByVal LocNo As String = "", Optional ByVal AgrmtNo As String = "")
        Dim szFilters As String = ""
        Dim szFields As String = ""
        Dim szSQL As String = ""
        Dim szFilterString As String = ""
        Dim szFieldName As String = ""
        Dim szFieldValue As String = ""
        Dim i As Integer

        Dim bCancelled As Boolean
        Dim ReportInterface As IReportInterfaceForm
        Dim szFilterOrgFields As String = ""

        ' Get the open period
        Dim Period As String = ""

        If Reinit = False Then

            Period = modAccounting.OpenPeriod(m_objProp.ConnectionObject)

            ' Moves the first four characters after the rest, joined by a slash, so "ABCDEF"
            ' becomes "EF/ABCD".
            Period = Mid(Period, 5) & "/" & Mid(Period, 1, 4)

            szSQL = "SELECT [Name], RecurEndDate AS Expires, TransID FROM MemorizeTrans"

            Init(szSQL, _
                "Credit Card Expiration Report", "rptCreditCardExpireReport.xml", _
                 "[Name]", "Credit Card Expiration Report", "", "")

            ' Expiration Date is the only filter field registered here, so its begin and end
            ' values are what reach the data builder.
            NewField("", "Expiration Date", SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.FieldTypeDATE, "", SolveTia.Models.ViewStructure.eSearchType.NoSearch, True, 10, "", False)
            m_bFirst = True
            m_szSortOrderCombo = ""
            LoadFilters()
        End If

        Do
            ReportInterface = New ReportInterfaceForm
            With ReportInterface
                .ReportInterfaceObject = Me
                .SetConnectionObject(m_objProp.ConnectionObject)
                .SetPropertiesObject(m_objProp)

                ' Set these properties as often the properties are not up to date
                .SetLogonDate(LogonDate)
                .SetLogonName(LogonName)

                InitializeInterface(ReportInterface, m_bFirst, m_szSortOrderCombo)

                .ShowDialog()
                ReturnValuesAfterInterface(ReportInterface, m_szSortOrderCombo)
            End With
            bCancelled = Cancelled
            If bCancelled = False Then
                Dim szBeginDate As String
                Dim szEndDate As String

                szFilterOrgFields = SQL("", szFilterString, "", True)

                ' Both bounds are reset on each pass, so when no Expiration Date field is
                ' returned, GenerateDataView receives empty strings.
                szBeginDate = ""
                szEndDate = ""
                For i = 0 To ReportInterface.FieldCount
                    ' Here the fourth argument of ReturnField receives the field label compared
                    ' below; the begin value comes back in szFilters and the end value in
                    ' szFieldValue.
                    Call ReportInterface.ReturnField(i, 0, szFields, szFieldName, 0, "", 0, 0, "", "", False, szFilters, szFieldValue, False)
                    If szFieldName = "Expiration Date" Then
                        szBeginDate = szFilters
                        szEndDate = szFieldValue
                    End If
                Next
                Dim theVirtualDataObject As ObnoFen.IVirtualReportData = New ObnoFen.BuildCreditCardExpireReport
                theVirtualDataObject.SetProperties(m_objProp)
                theVirtualDataObject.GenerateDataView(szBeginDate, szEndDate, "", "", "", "", "")
                ' Set the virtual view in the report.
                SetVirtualDataObject(theVirtualDataObject)
                Me.Filters = szFilterOrgFields
                Me.Title = ReportInterface.ReportTitle
                Me.FilterString = szFilterString
                Me.Sort = ReportInterface.SortOrder
                Me.Report = ReportInterface.Report
                ' Preview sets bCancelled so the loop stops; printing leaves it False and shows
                ' the dialog again, with state kept in m_bFirst and m_szSortOrderCombo.
                If ReportInterface.PrintMode = IReportInterfaceForm.ePrintMode.Preview Then
                    PreviewReport(False, True)
                    bCancelled = True
                Else
                    PrintReport(False)
                End If
            Else
                MyBase.Dispose()
            End If
            ReportInterface.Dispose()
            ReportInterface = Nothing
        Loop Until bCancelled = True
    End Sub

End Class
