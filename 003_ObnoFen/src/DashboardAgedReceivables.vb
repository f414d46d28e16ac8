''' <summary>
''' Totals open receivables into four aging buckets and shows them as a 3D pie chart next to a grid
''' of amounts and percentages. The base panel sets the call order. BeforeThreadStart builds the
''' grid columns on the calling thread. LoadThread then reads unpaid invoices with their ledger
''' entries and adds into the bucket fields. ThreadComplete turns those fields into chart series and
''' grid rows and shows the split container. The five Double fields are the only state passed from
''' the loading step to the completion step, and two link handlers pass report commands to
''' DoDrillDown.
''' </summary>
Public Class DashboardAgedReceivables
    Inherits ObnoFen.DashboardPanel

    ''' <summary>
    ''' Running sums of balances. The four bucket fields skip invoices of type "F", but m_dblTotal
    ''' counts every invoice, so the grid's Total row can be larger than the sum of the bucket rows.
    ''' </summary>
    Private m_dblCurrent As Double = 0
    Private m_dblOver30 As Double = 0
    Private m_dblOver60 As Double = 0
    Private m_dblOver90 As Double = 0
    Private m_dblTotal As Double = 0

    Protected Overrides Sub HideContents()

        ' The split container stays hidden until ThreadComplete sets it visible again.
        SplitContainer.Visible = False

        MyBase.HideContents()

    End Sub


    Protected Overrides Sub BeforeThreadStart()

        'Make sure the chart is configured before starting the background loading thread
        'so the control has been created on the primary thread.
        CreateChart()
        MyBase.BeforeThreadStart()

    End Sub


    Protected Overrides Sub LoadThread()

        Try

            'Clear values
            m_dblCurrent = 0
            m_dblOver30 = 0
            m_dblOver60 = 0
            m_dblOver90 = 0
            m_dblTotal = 0

            'Load Invoice Aging values here.
            Dim rsTemp As New SolveTia.Recordset

            ' A forward-only, read-only cursor is enough because each row is read once, in order.
            With rsTemp
                .QuietMode = True
                ' The LEFT JOIN gives one row per ledger entry of each unpaid invoice, or a single
                ' row with null ledger fields if the invoice has none. Ordering by Counter within
                ' each invoice puts entry "001" first.
                .Open("SELECT Receivab.CustNo, Receivab.Invoice, InvDate, InvAmt, Dept, LocNo, JobNumber, AgrmtNo, Receivab.[Type] AS InvType, Receivab.Period AS InvPeriod, PaidOff, LastPaid, [Source], [Counter], [Amount], CkNo, CkDate, DepNo, RecLed.Period AS PayPeriod, Debit, Credit, RecLed.[Type] AS PayType, EntryDate, PayMethod " & _
                      "FROM Receivab LEFT JOIN RecLed ON Receivab.CustNo = RecLed.CustNo and Receivab.Invoice = RecLed.Invoice " & _
                      "WHERE PaidOff is null " & _
                      "ORDER BY Receivab.CustNo, Receivab.Invoice, RecLed.[Counter]", _
                      m_objProperties.ConnectionObject, _
                      ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                Dim invDate As Date
                Dim days As Integer
                Dim invAmt As Double
                Dim recAmt As Double
                Dim recCtr As String
                Dim balance As Double

                'Load initial receivables values

                Do While .EOF = False

                    invDate = .Fields("InvDate").Value
                    ' Age is counted up to the current moment. An invoice dated in the future
                    ' gives a negative day count and lands in Current.
                    days = DateDiff(DateInterval.Day, invDate, Now)
                    invAmt = .Fields("InvAmt").Value
                    ' When the left join finds no ledger entry, the null ledger fields become 0
                    ' and "" so the balance formula below still works.
                    recAmt = IIf(.Fields("Amount").Value Is System.DBNull.Value, 0.0, .Fields("Amount").Value)
                    recCtr = IIf(.Fields("Counter").Value Is System.DBNull.Value, "", .Fields("Counter").Value)

                    ' Only the first row of an invoice carries the invoice amount, and every
                    ' ledger row subtracts its payment. Example: an invoice of 500 with entries
                    ' 001 for 200 and 002 for 100 gives 300 and then -100, a net of 200. An
                    ' invoice with no entries adds its full amount.
                    balance = IIf(Len(recCtr) = 0 Or recCtr = "001", invAmt, 0) - IIf(Len(recCtr) > 0, recAmt, 0)

                    ' Every row of an invoice shares the same InvDate, so all of its rows fall
                    ' into the same bucket.
                    If .Fields("InvType").Value <> "F" Then

                        ' Buckets by age: up to 30 days is Current, 31 to 60, 61 to 90, and 91 or
                        ' more. Example: 45 days goes to m_dblOver30.
                        If days < 31 Then
                            m_dblCurrent += balance
                        ElseIf days > 30 And days < 61 Then
                            m_dblOver30 += balance
                        ElseIf days > 60 And days < 91 Then
                            m_dblOver60 += balance
                        ElseIf days > 90 Then
                            m_dblOver90 += balance
                        End If

                    End If

                    m_dblTotal += balance

                    .MoveNext()

                Loop

                .Close()
                rsTemp = Nothing

            End With

        Catch ex As Exception

            ' On failure the fields keep whatever partial sums were reached, and LoadComplete
            ' below still runs.
            modDrateVexNet.SendDebug("Issue loading aged receivables in LoadThread: " & ex.Message)

        End Try

        ' Called whether or not the load succeeded, so the panel always moves on to
        ' ThreadComplete.
        LoadComplete()

    End Sub

    Protected Overrides Sub ThreadComplete()

        Try

            Dim color As New clsDashboardColorList
            Dim ser As C1.Win.C1Chart.ChartDataSeries
            Dim pgData As C1.Win.C1Chart.ChartData
            Dim row As C1.Win.C1FlexGrid.Row
            Dim style As C1.Win.C1FlexGrid.CellStyle
            Dim pg As C1.Win.C1Chart.ChartGroup
            Dim total As Double

            'Adjust the pie to allow the labels to show
            With Chart
                .ChartArea.PlotArea.View3D.Elevation = 75
                .UseAntiAliasedGraphics = True
                .UseAntiAliasedText = True
                .ForeColor = color.PieChartForeColor
            End With

            'Configure the pie chart
            pg = Chart.ChartGroups(0)
            pg.ChartType = C1.Win.C1Chart.Chart2DTypeEnum.Pie
            pg.Pie.OtherOffset = -200
            pg.ShowOutline = True
            pg.Use3D = True

            'Populate the chart data
            pgData = pg.ChartData
            ' Existing series are removed first, so each load ends with exactly the four bucket
            ' series added below.
            pgData.SeriesList.Clear()

            'Figure out the total
            total = m_dblCurrent + _
                    m_dblOver30 + _
                    m_dblOver60 + _
                    m_dblOver90

            'Current
            ser = pgData.SeriesList.AddNewSeries
            ' Each series holds one point, so each bucket becomes one pie slice sized by its
            ' amount.
            ser.PointData.Length = 1
            ser.PointData(0) = New System.Drawing.PointF(1, m_dblCurrent)
            ser.LineStyle.Color = color(0)
            ser.Label = "Current"

            row = Grid.Rows.Add()
            row.Item("Key") = ""
            row.Item("DaysOverdue") = "Current"
            row.Item("Amount") = m_dblCurrent
            row.Item("Percent") = IIf(total = 0, 0, m_dblCurrent / total)

            style = Grid.Styles.Add("Current")
            style.BackColor = color(0)

            ' Row 0 is the header row left by CreateChart, so the first added row is row 1. This
            ' colors that row's Key cell to match its slice, and rows 2 to 4 follow in the same
            ' order.
            Grid.SetCellStyle(1, 0, style)

            '30 Days
            ser = pgData.SeriesList.AddNewSeries
            ser.PointData.Length = 1
            ser.PointData(0) = New System.Drawing.PointF(1, m_dblOver30)
            ser.LineStyle.Color = color(1)
            ser.Label = "31 - 60"

            row = Grid.Rows.Add()
            row.Item("Key") = ""
            row.Item("DaysOverdue") = "31 - 60"
            row.Item("Amount") = m_dblOver30
            row.Item("Percent") = IIf(total = 0, 0, m_dblOver30 / total)

            style = Grid.Styles.Add("31to60")
            style.BackColor = color(1)

            Grid.SetCellStyle(2, 0, style)

            '60 Days
            ser = pgData.SeriesList.AddNewSeries
            ser.PointData.Length = 1
            ser.PointData(0) = New System.Drawing.PointF(1, m_dblOver60)
            ser.LineStyle.Color = color(2)
            ser.Label = "61 - 90"

            row = Grid.Rows.Add()
            row.Item("Key") = ""
            row.Item("DaysOverdue") = "61 - 90"
            row.Item("Amount") = m_dblOver60
            row.Item("Percent") = IIf(total = 0, 0, m_dblOver60 / total)

            style = Grid.Styles.Add("61to90")
            style.BackColor = color(2)

            Grid.SetCellStyle(3, 0, style)

            '90 Days
            ser = pgData.SeriesList.AddNewSeries
            ser.PointData.Length = 1
            ser.PointData(0) = New System.Drawing.PointF(1, m_dblOver90)
            ser.LineStyle.Color = color(3)
            ser.Label = "Over 90"

            row = Grid.Rows.Add()
            row.Item("Key") = ""
            row.Item("DaysOverdue") = "Over 90"
            row.Item("Amount") = m_dblOver90
            row.Item("Percent") = IIf(total = 0, 0, m_dblOver90 / total)

            style = Grid.Styles.Add("Over90")
            style.BackColor = color(3)

            Grid.SetCellStyle(4, 0, style)

            'Total
            row = Grid.Rows.Add()
            row.Item("Key") = ""
            row.Item("DaysOverdue") = "Total"
            row.Item("Amount") = m_dblTotal

        Catch ex As Exception
            modDrateVexNet.SendDebug("Error loading aged receivables in ThreadComplete: " & ex.Message)
        End Try

        ' Runs even if building the chart failed, so the panel is always shown again and the base
        ' completion always runs.
        SplitContainer.Visible = True
        MyBase.ThreadComplete()

    End Sub


    Private Sub CreateChart()

        Try

            Dim col As C1.Win.C1FlexGrid.Column

            With Grid
                ' Resets the grid to no columns and only header row 0. ThreadComplete's hard-coded
                ' row indices in SetCellStyle depend on this layout.
                .Cols.Count = 0
                .Rows.Count = 1
                .ExtendLastCol = True

                col = .Cols.Add
                col.Name = "Key"
                col.Caption = ""
                col.Width = 25
                col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

                col = .Cols.Add
                col.Name = "DaysOverdue"
                col.Caption = "Days Overdue"
                col.Width = 83
                col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

                col = .Cols.Add
                col.Name = "Amount"
                col.Caption = "Amount"
                ' "c" shows currency. The "P" format on Percent shows fractions such as 0.25 as a
                ' percentage.
                col.Format = "c"
                col.Width = 80
                col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

                col = .Cols.Add
                col.Name = "Percent"
                col.Caption = "Percent"
                col.Format = "P"
                col.Width = 50
                col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

            End With

        Catch ex As Exception
            modDrateVexNet.SendDebug("Error loading aged receivables in CreateChart: " & ex.Message)
        End Try

    End Sub

    Private Sub linkCustomerListReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linkCustomerListReport.Click
        ' Each link passes a command string to DoDrillDown to open the matching report.
        DoDrillDown("RunCommand:ID_CustomerListReport")
    End Sub

    Private Sub linkARAgingReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linkARAgingReport.Click
        DoDrillDown("RunCommand:ID_AgingReport")
    End Sub
End Class
