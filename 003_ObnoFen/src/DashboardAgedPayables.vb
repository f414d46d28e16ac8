' Builds a dashboard panel that ages unpaid accounts-payable balances into five overdue buckets
' and shows them as a 3D pie chart beside a legend grid. BeforeThreadStart calls CreateChart to
' lay out the grid columns. LoadThread then queries the ledger and sums each open item's remaining
' balance into the six Double fields. ThreadComplete reads those fields to build one pie series
' and one grid row per bucket, plus a total row. The fields are the only state passed between
' loading and display, and LoadThread resets them at its start.
Imports SolveTia
Imports C1.Win.C1Chart
Imports C1.Win.C1FlexGrid

Public Class DashboardAgedPayables

    ''' <summary>
    ''' Running bucket sums filled by LoadThread and read by ThreadComplete; each starts at zero and
    ''' is reset before every load.
    ''' </summary>
    Private m_dblCurrent As Double = 0
    Private m_dblUnder30 As Double = 0
    Private m_dblOver30 As Double = 0
    Private m_dblOver60 As Double = 0
    Private m_dblOver90 As Double = 0
    Private m_dblTotal As Double = 0

    ''' <summary>
    ''' Hides the chart and grid area while data reloads; ThreadComplete shows it again once the
    ''' rows are filled.
    ''' </summary>
    Protected Overrides Sub HideContents()

        SplitContainer.Visible = False

        MyBase.HideContents()
    End Sub

    ''' <summary>
    ''' The grid columns must exist before ThreadComplete writes to them by name, so they are built
    ''' before the base start logic runs.
    ''' </summary>
    Protected Overrides Sub BeforeThreadStart()
        CreateChart()
        MyBase.BeforeThreadStart()
    End Sub

    ''' <summary>
    ''' Each qualifying entry's unpaid remainder is added to exactly one aging bucket and to the
    ''' total. Because LoadComplete sits after the Try block, it runs even when the query or a field
    ''' read fails.
    ''' </summary>
    Protected Overrides Sub LoadThread()

        Try

            m_dblCurrent = 0
            m_dblUnder30 = 0
            m_dblOver30 = 0
            m_dblOver60 = 0
            m_dblOver90 = 0
            m_dblTotal = 0

            ' 100, "Recording AP invoice
            ' 250, "Recording AP debit memo

            Dim strSQL As String

            ' Amounts are multiplied by 100 and cast to whole numbers, so sums are done in
            ' hundredths. The correlated subquery totals the non-voided ledger rows linked to each
            ' entry through AccrualLinkEntryID, which gives the amount already paid against it.
            strSQL = "SELECT TransID, " & _
                        "EntryID, " & _
                        "AccrualVendor, " & _
                        "VendorFirstName, " & _
                        "VendorCompany, " & _
                        "TransTypeName, " & _
                        "TransDate, " & _
                        "DocNum, " & _
                        "Reference, " & _
                        "DueDate, " & _
                        "CAST((Amount * 100) AS NUMERIC(12,0)) as AmountBig, " & _
                        "(SELECT CAST(-SUM(Amount * 100) AS NUMERIC(12,0)) AS SumAmount " & _
                        "FROM FinLedger " & _
                        "WHERE AccrualLinkEntryID = ViewGeneralJournal_1.EntryID and Voided = 0"

                        ' The cutoff is midnight at the start of tomorrow, so payments dated any
                        ' time today still count.
                        strSQL = strSQL & " AND TransDate < " & modADOLib.ConvertADODate(m_objProperties.ConnectionObject, New Date(Now.Year, Now.Month, Now.Day, 0, 0, 0).AddDays(1))

                        strSQL = strSQL & ") AS AccrualPaidAmountBig " & _
                   "FROM ViewGeneralJournal AS ViewGeneralJournal_1 " & _
                   "WHERE (AccrualType = 100 or AccrualType = 250) and Voided = 0"

            ' The same cutoff limits the entries themselves to those dated today or earlier.
            strSQL = strSQL & " AND TransDate < " & modADOLib.ConvertADODate(m_objProperties.ConnectionObject, New Date(Now.Year, Now.Month, Now.Day, 0, 0, 0).AddDays(1))

            Dim rstTrans As New Recordset
            With rstTrans
                .QuietMode = True
                .Open(strSQL, m_objProperties.ConnectionObject)

                Dim lngDaysOverdue As Integer

                While Not .EOF

                    ' An entry with no due date gets zero days overdue, which places it in
                    ' Current.
                    If .Fields("DueDate").Value Is System.DBNull.Value Then
                        lngDaysOverdue = 0
                    Else
                        ' Counts whole days from the due date to now. A due date 45 days ago gives
                        ' 45 and lands in 31 - 60. A future due date gives a negative count and
                        ' lands in Current.
                        lngDaysOverdue = DateDiff(DateInterval.Day, CDate(.Fields("DueDate").Value), Now)
                    End If

                    Dim dblAccrualAmount As Double
                    Dim dblAccrualPaidAmount As Double
                    Dim dblAmount As Double

                    ' DBNull amounts become zero. The subquery yields DBNull when no linked
                    ' payments exist.
                    dblAccrualAmount = IIf(.Fields("AmountBig").Value Is System.DBNull.Value, 0, .Fields("AmountBig").Value)
                    dblAccrualPaidAmount = IIf(.Fields("AccrualPaidAmountBig").Value Is System.DBNull.Value, 0, .Fields("AccrualPaidAmountBig").Value)
                    ' Converts back from hundredths and flips the sign. For example, AmountBig
                    ' -50000 and AccrualPaidAmountBig -20000 give -((-500) - (-200)) = 300.
                    dblAmount = -((dblAccrualAmount / 100) - (dblAccrualPaidAmount / 100))


                    ' The ranges are contiguous: <=0, 1-30, 31-60, 61-90 and >90. Every entry
                    ' therefore hits one branch, and the five buckets add up to m_dblTotal.
                    If lngDaysOverdue <= 0 Then
                        m_dblCurrent = m_dblCurrent + dblAmount
                    ElseIf lngDaysOverdue > 0 And lngDaysOverdue < 31 Then
                        m_dblUnder30 = m_dblUnder30 + dblAmount
                    ElseIf lngDaysOverdue > 30 And lngDaysOverdue < 61 Then
                        m_dblOver30 = m_dblOver30 + dblAmount
                    ElseIf lngDaysOverdue > 60 And lngDaysOverdue < 91 Then
                        m_dblOver60 = m_dblOver60 + dblAmount
                    ElseIf lngDaysOverdue > 90 Then
                        m_dblOver90 = m_dblOver90 + dblAmount
                    End If

                    m_dblTotal = m_dblTotal + dblAmount

                    .MoveNext()
                End While

                .Close()

            End With
            rstTrans = Nothing


        Catch ex As Exception
            ErrorReport(ex.Message)

        End Try

        LoadComplete()

    End Sub

    ''' <summary>
    ''' Turns the bucket sums into five single-point pie series and matching grid rows. Series and
    ''' row share the same color index so the grid's Key cell acts as the legend swatch.
    ''' </summary>
    Protected Overrides Sub ThreadComplete()

        Try

            Dim objDashboardColorList As New clsDashboardColorList
            Dim objSeries As ChartDataSeries

            Chart.ChartArea.PlotArea.View3D.Elevation = 75

            Chart.UseAntiAliasedGraphics = True
            Chart.UseAntiAliasedText = True

            'set color of labels name and % identification tag's label
            Chart.ForeColor = objDashboardColorList.PieChartForeColor

            With Chart.ChartGroups(0)
                .ChartType = Chart2DTypeEnum.Pie

                .Pie.OtherOffset = -200
                .ShowOutline = True

                .Use3D = True

                Dim objC1ChartData As ChartData
                objC1ChartData = .ChartData

                objC1ChartData.SeriesList.Clear()

                Dim grdRow As Row
                Dim grdStyle As CellStyle

                ' Sum used as the denominator for each row's percentage. The zero check below
                ' avoids dividing by zero when nothing is owed.
                Dim dblBalanceSum As Double = m_dblCurrent + m_dblUnder30 + m_dblOver30 + m_dblOver60 + m_dblOver90

                objSeries = objC1ChartData.SeriesList.AddNewSeries()

                With objSeries

                    ' Each bucket is its own series holding one point, and the pie takes each
                    ' slice's size from that point's Y value.
                    .PointData.Length = 1
                    .PointData(0) = New PointF(1, m_dblCurrent)
                    .LineStyle.Color = objDashboardColorList.Item(0)
                    .Label = "Current"

                    ' Rows are added in the same order as the series. The fixed row indexes in the
                    ' SetCellStyle calls (1 to 5) depend on this order and on CreateChart leaving
                    ' only the header at row 0.
                    grdRow = Grid.Rows.Add
                    grdRow("Key") = ""
                    grdRow("DaysOverdue") = "Current"

                    grdRow("Amount") = m_dblCurrent

                    ' Stored as a fraction; the "P" column format displays it as a percentage, so
                    ' 0.25 shows as 25%.
                    grdRow("Percent") = IIf(dblBalanceSum = 0, 0, m_dblCurrent / dblBalanceSum)

                    'Add style
                    grdStyle = Grid.Styles.Add("Current")
                    grdStyle.BackColor = objDashboardColorList.Item(0)
                    ' Column 0 is the Key column, so only that cell takes the bucket's color.
                    Grid.SetCellStyle(1, 0, grdStyle)
                End With

                objSeries = objC1ChartData.SeriesList.AddNewSeries()

                With objSeries

                    .PointData.Length = 1
                    .PointData(0) = New PointF(1, m_dblUnder30)
                    .LineStyle.Color = objDashboardColorList.Item(1)
                    .Label = "1 - 30"

                    grdRow = Grid.Rows.Add
                    grdRow("Key") = ""
                    grdRow("DaysOverdue") = "1 - 30"

                    grdRow("Amount") = m_dblUnder30

                    grdRow("Percent") = IIf(dblBalanceSum = 0, 0, m_dblUnder30 / dblBalanceSum)

                    'Add style
                    grdStyle = Grid.Styles.Add("1to30")
                    grdStyle.BackColor = objDashboardColorList.Item(1)
                    Grid.SetCellStyle(2, 0, grdStyle)
                End With

                objSeries = objC1ChartData.SeriesList.AddNewSeries()

                With objSeries

                    .PointData.Length = 1
                    .PointData(0) = New PointF(1, m_dblOver30)
                    .LineStyle.Color = objDashboardColorList.Item(2)
                    .Label = "31 - 60"

                    grdRow = Grid.Rows.Add
                    grdRow("Key") = ""
                    grdRow("DaysOverdue") = "31 - 60"

                    grdRow("Amount") = m_dblOver30

                    grdRow("Percent") = IIf(dblBalanceSum = 0, 0, m_dblOver30 / dblBalanceSum)

                    'Add style
                    grdStyle = Grid.Styles.Add("31to60")
                    grdStyle.BackColor = objDashboardColorList.Item(2)
                    Grid.SetCellStyle(3, 0, grdStyle)
                End With

                objSeries = objC1ChartData.SeriesList.AddNewSeries()

                With objSeries

                    .PointData.Length = 1
                    .PointData(0) = New PointF(1, m_dblOver60)
                    .LineStyle.Color = objDashboardColorList.Item(3)
                    .Label = "61 - 90"

                    grdRow = Grid.Rows.Add
                    grdRow("Key") = ""
                    grdRow("DaysOverdue") = "61 - 90"

                    grdRow("Amount") = m_dblOver60

                    grdRow("Percent") = IIf(dblBalanceSum = 0, 0, m_dblOver60 / dblBalanceSum)

                    'Add style
                    grdStyle = Grid.Styles.Add("61to90")
                    grdStyle.BackColor = objDashboardColorList.Item(3)
                    Grid.SetCellStyle(4, 0, grdStyle)
                End With

                objSeries = objC1ChartData.SeriesList.AddNewSeries()

                With objSeries

                    .PointData.Length = 1
                    .PointData(0) = New PointF(1, m_dblOver90)
                    .LineStyle.Color = objDashboardColorList.Item(4)
                    .Label = "Over 90"

                    grdRow = Grid.Rows.Add
                    grdRow("Key") = ""
                    grdRow("DaysOverdue") = "Over 90"

                    grdRow("Amount") = m_dblOver90

                    grdRow("Percent") = IIf(dblBalanceSum = 0, 0, m_dblOver90 / dblBalanceSum)

                    'Add style
                    grdStyle = Grid.Styles.Add("Over90")
                    grdStyle.BackColor = objDashboardColorList.Item(4)
                    Grid.SetCellStyle(5, 0, grdStyle)
                End With

                ' The total row has no Percent value and no color style, so it reads as a summary
                ' rather than a slice.
                grdRow = Grid.Rows.Add
                grdRow("Key") = ""
                grdRow("DaysOverdue") = "Total"
                grdRow("Amount") = m_dblTotal

                ' Reveals the area that HideContents hid during loading.
                SplitContainer.Visible = True

            End With


        Catch ex As Exception
            ErrorReport(ex.Message)
        End Try

        ' The base completion logic runs whether or not building the chart and grid succeeded.
        MyBase.ThreadComplete()

    End Sub

    ''' <summary>
    ''' Despite its name, this configures the legend grid rather than the chart. It clears all
    ''' columns and leaves only the fixed header row, so data rows start at index 1. It then adds
    ''' four named columns that ThreadComplete fills by name.
    ''' </summary>
    Private Sub CreateChart()

        With Grid
            .Cols.Count = 0
            .Rows.Count = 1
            ' Stretches the last column (Percent) to fill any leftover width.
            .ExtendLastCol = True

            Dim Col1 As C1.Win.C1FlexGrid.Column

            Col1 = .Cols.Add
            Col1.Name = "Key"
            Col1.Caption = ""
            Col1.Width = 25
            Col1.TextAlignFixed = TextAlignEnum.LeftCenter


            Col1 = .Cols.Add
            Col1.Name = "DaysOverdue"
            Col1.Caption = "Days Overdue"
            Col1.Width = 80
            Col1.TextAlignFixed = TextAlignEnum.LeftCenter

            Col1 = .Cols.Add
            Col1.Name = "Amount"
            Col1.Caption = "Amount"
            ' Currency format applied to the Double amounts placed in this column.
            Col1.Format = "c"
            Col1.Width = 75
            Col1.TextAlignFixed = TextAlignEnum.RightCenter

            Col1 = .Cols.Add
            Col1.Name = "Percent"
            Col1.Caption = "Percent"
            Col1.Format = "P"
            Col1.Width = 50
            Col1.TextAlignFixed = TextAlignEnum.RightCenter


        End With

    End Sub

    ''' <summary>
    ''' Opens the vendor list report through the dashboard's drill-down command string.
    ''' </summary>
    Private Sub linkVendorListReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linkVendorListReport.Click
        DoDrillDown("RunCommand:ID_VendorListReport")
    End Sub

    ''' <summary>
    ''' Opens the detailed payables aging report, the itemized form of the buckets shown here.
    ''' </summary>
    Private Sub linkPayablesAgingReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linkPayablesAgingReport.Click
        DoDrillDown("RunCommand:ID_APAgingDetail")
    End Sub
End Class
