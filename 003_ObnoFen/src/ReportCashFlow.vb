''' <summary>
''' Runs the cash flow report for one period. The first call registers a base query and a Period
''' Ending filter seeded with the open period. Each confirmed dialog converts the chosen period back
''' to its stored form and hands it to BuildCashFlowReport, whose generated view is set as the
''' report data. Preview or cancel ends the dialog loop, while printing shows the dialog again.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ReportCashFlow

	Inherits ObnoFen.ReportInterface

	Overrides Public Overloads Sub ShowForm(Optional ByRef Reinit As Boolean = False, Optional ByVal CustNo As String = "", Optional ByVal LocNo As String = "", Optional ByVal AgrmtNo As String = "")
        Dim szFields As String = ""
        Dim szSQL As String = ""
        Dim szFilterString As String = ""
        Dim szSort As String = ""
        Dim szSrcTable As String = ""
        Dim szFilters As String = ""
        Dim szFieldName As String = ""
        Dim szFieldValue As String = ""
        Dim i As Integer
        Dim szFilterOrgFields As String = ""

        Dim bCancelled As Boolean
        Dim ReportInterface As IReportInterfaceForm

        ' Get the open period
        Dim Period As String = ""

        If Reinit = False Then

            Period = modAccounting.OpenPeriod(m_objProp.ConnectionObject)

            ' Rearranges the open period for display by moving the first four characters after the
            ' rest with a slash, so "ABCDEF" becomes "EF/ABCD"; the Period Ending branch below
            ' reverses this.
            Period = Mid(Period, 5) & "/" & Mid(Period, 1, 4)

            Init("SELECT * FROM ViewGeneralJournal", _
                "Cash Flow Report", "rptCashFlowReport.xml", _
                 "", "Cash Flow Report", "", "")

            'Make a filter for the period ID
            NewField("", "Period Ending", SolveTia.Models.ReportViewFilterModel.FieldTypeEnum.FieldTypePeriod, "", SolveTia.Models.ViewStructure.eSearchType.NoSearch, False, 8, Period, False)
            m_bFirst = True
            m_szSortOrderCombo = ""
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
                szSQL = SQL(szFields, szFilterString, szSort, False)

                szFilterOrgFields = SQL("", "", "", True)

                ' Period keeps its earlier value unless a Period Ending field is returned; with
                ' Reinit True it starts empty.
                For i = 0 To ReportInterface.FieldCount
                    Call ReportInterface.ReturnField(i, 0, szFieldName, szSrcTable, 0, "", 0, 0, "", "", False, szFilters, szFieldValue, False)
                    If szSrcTable = "Period Ending" Then
                        ' Undoes the display form: for "EF/ABCD", Mid from position 4 gives
                        ' "ABCD", followed by the first two characters "EF", giving "ABCDEF".
                        Period = Mid(szFilters, 4) & Mid(szFilters, 1, 2)
                    End If
                Next
                ' The data builder receives only the period; its other arguments are passed empty.
                Dim theVirtualDataObject As ObnoFen.IVirtualReportData = New ObnoFen.BuildCashFlowReport
                theVirtualDataObject.SetProperties(m_objProp)
                theVirtualDataObject.GenerateDataView(Period, "", "", "", "", "", "")
                ' Set the virtual view in the report.
                SetVirtualDataObject(theVirtualDataObject)
                Me.Filters = szFilterOrgFields
                Me.Title = ReportInterface.ReportTitle
                Me.FilterString = szFilterString
                Me.Sort = ReportInterface.SortOrder
                Me.Report = ReportInterface.Report
                If ReportInterface.PrintMode = IReportInterfaceForm.ePrintMode.Preview Then
                    PreviewReport(False, True)
                    bCancelled = True
                Else
                    PrintReport(False)
                End If
            Else
                ' Cancelling disposes the report object through the base class before the loop
                ' ends.
                MyBase.Dispose()
            End If
            ReportInterface.Dispose()
            ReportInterface = Nothing
        Loop Until bCancelled = True
    End Sub

End Class
