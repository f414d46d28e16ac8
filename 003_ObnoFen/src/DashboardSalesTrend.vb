''' <summary>
''' Shows a monthly sales trend panel. LoadThread queries invoice totals grouped by year and month
''' into m_arraySalesByDate. ThreadComplete then turns that list into grid rows, a closing total row
''' and one chart point per month. The list is the only state passed between the two methods, and
''' ThreadComplete clears it after display, so it must run after LoadThread has filled it.
''' CreateChart resets the grid before loading starts, and the resize handler keeps the split
''' between grid and chart proportional.
''' </summary>
Public Class DashboardSalesTrend
    Inherits DashboardPanel
    ''' <summary>
    ''' Holds clsSalesByDate items in query order, oldest month first; LoadThread fills it, and
    ''' ThreadComplete reads it and then empties it.
    ''' </summary>
    Private m_arraySalesByDate As New ArrayList

    ''' <summary>
    ''' One aggregated result row: a calendar month, its year and the summed sale amount for that
    ''' month.
    ''' </summary>
    Private Class clsSalesByDate
        Private m_Month As Integer
        Private m_Year As Integer
        Private m_dblAmount As Double = 0

        Friend Property Month As Integer
            Get
                Return m_Month
            End Get
            Set(value As Integer)
                m_Month = value
            End Set
        End Property

        Friend Property Year As Integer
            Get
                Return m_Year
            End Get
            Set(value As Integer)
                m_Year = value
            End Set
        End Property

        ''' <summary>
        ''' Maps 1 to 12 to a three-letter month abbreviation; any other value gives an empty
        ''' string.
        ''' </summary>
        Friend ReadOnly Property MonthByName As String
            Get
                Select Case m_Month
                    Case 1 : Return "Jan"
                    Case 2 : Return "Feb"
                    Case 3 : Return "Mar"
                    Case 4 : Return "Apr"
                    Case 5 : Return "May"
                    Case 6 : Return "Jun"
                    Case 7 : Return "Jul"
                    Case 8 : Return "Aug"
                    Case 9 : Return "Sep"
                    Case 10 : Return "Oct"
                    Case 11 : Return "Nov"
                    Case 12 : Return "Dec"
                    Case Else : Return ""
                End Select
            End Get
        End Property

        Friend Property Amount As Double
            Get
                Return m_dblAmount
            End Get
            Set(value As Double)
                m_dblAmount = value
            End Set
        End Property

    End Class

    Protected Overrides Sub HideContents()

        Me.SplitContainer.Visible = False

        MyBase.HideContents()
    End Sub

    Protected Overrides Sub BeforeThreadStart()
        ' Cuts the grid back to one row before the load runs, so rows from an earlier load don't
        ' remain.
        CreateChart()
        MyBase.BeforeThreadStart()
    End Sub

    Protected Overrides Sub LoadThread()
        Try
            ' Starts at the first day of the month twelve months back. For example, 15 March gives
            ' 1 March of the previous year, so up to 13 months are returned, the current one
            ' partial.
            Dim dtFrom As Date = Now.Date.AddMonths(-12)
            dtFrom = New Date(dtFrom.Year, dtFrom.Month, 1)

            Dim strSQL As String = "SELECT YEAR(InvDate) AS [Year], MONTH(InvDate) as [Month], " & _
                                    "Sum(SalesLed.Amount) as Amount, Sum(SalesLed.Cost) as Cost " & _
                                    "FROM (Sales INNER JOIN SalesLed ON Sales.Invoice = SalesLed.Invoice) INNER JOIN SlDept ON Sales.Dept = SlDept.Dept " & _
                                    "WHERE (Sales.InvType <> 'Quote' and SalesLed.Prod <> 'SUB') and Sales.Hold = 0 "

            ' Both bounds are inclusive, the upper one being today, and each date is formatted for
            ' the connection through ConvertADODate.
            strSQL = strSQL & " AND [InvDate] >= " & ConvertADODate(m_objProperties.ConnectionObject, dtFrom.ToShortDateString)
            strSQL = strSQL & " AND [InvDate] <= " & ConvertADODate(m_objProperties.ConnectionObject, Now.Date.ToShortDateString)

            ' Ordering by year then month keeps the list chronological, which the chart's X
            ' positions depend on.
            strSQL = strSQL & " GROUP BY YEAR(InvDate), MONTH(InvDate) ORDER BY YEAR(InvDate), MONTH(InvDate)"

            Dim rsSales As New SolveTia.Recordset()
            With rsSales
                .QuietMode = True
                .Open(strSQL, m_objProperties.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
                ' Clearing here makes a reload replace the earlier results rather than append to
                ' them.
                m_arraySalesByDate.Clear()
                While Not (.EOF())
                    ' A row whose fields can't be converted is skipped and the loop moves on, so
                    ' one bad row doesn't end the load.
                    Try
                        Dim objClass As New clsSalesByDate
                        objClass.Year = .Fields("Year").Value
                        objClass.Month = .Fields("Month").Value

                        Dim dblSale As Double
                        dblSale = .Fields("Amount").Value

                        objClass.Amount = dblSale
                        m_arraySalesByDate.Add(objClass)

                    Catch ex As Exception
                        '//Worry not
                    End Try
                    .MoveNext()
                End While
                .Close()
            End With

        Catch ex As Exception
            ' The error is reported, but LoadComplete below is still called, so the panel finishes
            ' its load cycle either way.
            ErrorReport(ex.Message)
        End Try

        LoadComplete()


    End Sub

    Protected Overrides Sub ThreadComplete()
        Try

            Chart.UseAntiAliasedGraphics = True
            Chart.UseAntiAliasedText = True

            ' The X axis is fixed at 0 to 12, which is thirteen slots and matches the up to 13
            ' months the query returns.
            Chart.ChartArea.AxisX.AutoMax = False
            Chart.ChartArea.AxisX.AutoMin = False

            Chart.ChartArea.AxisX.Min = 0.0R
            'Fixed, 12 months.
            Chart.ChartArea.AxisX.Max = 12.0R
            Chart.ChartArea.AxisY.AnnoFormat = C1.Win.C1Chart.FormatEnum.NumericCurrency

            Chart.ChartArea.Axes(0).Visible = True


            Dim cg As C1.Win.C1Chart.ChartGroup = Chart.ChartGroups(0)

            cg.ShowOutline = False

            Dim dblTotal As Double = 0
            With cg.ChartData
                .SeriesList.Clear()
                Dim dashboardColorList As New clsDashboardColorList
                Dim cs As C1.Win.C1Chart.ChartDataSeries

                cs = .SeriesList.AddNewSeries


                cs.FillStyle.Color1 = dashboardColorList(0)
                cs.SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.Box
                cs.SymbolStyle.Color = Color.CornflowerBlue

                Chart.ChartArea.AxisX.ValueLabels.Clear()

                Dim intcount As Integer = 0

                ' Each month adds one grid row and one chart point at X equal to its position in
                ' the list, labelled with the short month name.
                For Each objSales As clsSalesByDate In m_arraySalesByDate
                    Try
                        Dim objRow As C1.Win.C1FlexGrid.Row = Grid.Rows.Add

                        objRow("Month") = Format(New Date(objSales.Year, objSales.Month, 1), "MMMM")
                        objRow("Amount") = objRow("Amount") + objSales.Amount

                        dblTotal += objSales.Amount

                        Try
                            Dim vl As C1.Win.C1Chart.ValueLabel
                            vl = Chart.ChartArea.AxisX.ValueLabels.AddNewLabel
                            vl.NumericValue = intcount
                            vl.Text = Format(New Date(objSales.Year, objSales.Month, 1), "MMM")

                            cs.PointData.Add(New PointF(intcount, objSales.Amount))
                            ' intcount only advances after the point is added, so a failed label
                            ' or point leaves no gap in the X positions.
                            intcount += 1
                        Catch ex As Exception

                        End Try

                    Catch ex As Exception
                        '//Worry not
                    End Try
                Next

            End With

            '//The row that stores the total of the listed months
            Dim objTotalRow As C1.Win.C1FlexGrid.Row = Grid.Rows.Add
            objTotalRow("Month") = "Total Sales"
            objTotalRow("Amount") = dblTotal

            ' Scrolls so the total row sits near the bottom with up to three rows above it. For
            ' example, a total at index 14 gives TopRow 11, while small grids stay at 0.
            Grid.TopRow = IIf(objTotalRow.Index - 3 <= 0, 0, objTotalRow.Index - 3)

            Me.SplitContainer.Visible = True
            ' The list is emptied once it is shown; the next LoadThread refills it.
            m_arraySalesByDate.Clear()

        Catch ex As Exception
            ErrorReport(ex.Message)

        End Try

        MyBase.ThreadComplete()
    End Sub

    Private Sub CreateChart()
        Grid.Rows.Count = 1

        Grid.ExtendLastCol = True


    End Sub

    Private Sub DashboardSalesTrend_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            ' Keeps the grid side at 55% of the panel width, so 800 pixels gives 440; any error
            ' from setting it is ignored.
            Me.SplitContainer.SplitterDistance = 0.55 * Me.Width
        Catch ex As Exception

        End Try
    End Sub

    Private Sub linkSalesReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linkSalesReport.Click
        ' Opens the sales report through the panel's drill-down command string.
        DoDrillDown("RunCommand:ID_SalesReport")
    End Sub
End Class
