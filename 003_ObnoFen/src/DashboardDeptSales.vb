' Loads each department's sales for the current calendar year on a background thread, then shows
' them as a 3D pie chart and a grid with a colour key. BeforeThreadStart builds the grid columns
' through CreateChart. LoadThread fills m_arrayDepartments and m_dblTotalSales. ThreadComplete
' then reads both to add one chart series and one grid row per department. The link opens the
' departmental summary command.
Imports C1.Win.C1Chart
Imports C1.Win.C1FlexGrid
Imports SolveTia

Public Class DashboardDeptSales
    ''' <summary>
    ''' One department's description and summed ledger amount, with Amount left at 0 when the query
    ''' returns null.
    ''' </summary>
    Private Class DeptSales
        Private m_szName As String = ""
        Private m_dblAmount As Double = 0
        Public Sub New()
        End Sub
        Public Property Name() As String
            Get
                Return m_szName
            End Get
            Set(ByVal value As String)
                m_szName = value
            End Set
        End Property

        Public Property Amount() As Double
            Get
                Return m_dblAmount
            End Get
            Set(ByVal value As Double)
                m_dblAmount = value
            End Set
        End Property
    End Class
#Region " Private "
	'members
	Private m_arrayDepartments As New ArrayList
	''' <summary>
	''' Total of every department's amount, used as the denominator for the Percent column.
	''' </summary>
	Private m_dblTotalSales As Double = 0
	Private m_arrayColors As New clsDashboardColorList

#End Region

#Region " Constructors / Destructors "

	Public Sub New()

		' This call is required by the Windows Form Designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.

	End Sub

#End Region


#Region " Methods / Functions "

	Protected Overrides Sub HideContents()
		SplitContainer.Visible = False
		MyBase.HideContents()

	End Sub

	Protected Overrides Sub BeforeThreadStart()

		Call CreateChart()
		MyBase.BeforeThreadStart()

	End Sub

	Protected Overrides Sub LoadThread()
		Try
			' Both the list and the total are reset so a reload does not add to the previous
			' results.
			Call m_arrayDepartments.Clear()
			m_dblTotalSales = 0
			Dim rs As New Recordset
			Dim szSQL As String = "SELECT Sales.Dept, SLDept.[Desc], SUM(SalesLed.Amount) AS Amount FROM " & _
									"(Sales INNER JOIN SalesLed ON Sales.Invoice = SalesLed.Invoice) " & _
									"INNER JOIN SlDept ON Sales.Dept = SlDept.Dept WHERE " & _
										   "(Sales.InvType <> 'Quote' and SalesLed.Prod <> 'SUB') and Sales.Hold = 0 "
			' The range runs from 1 January of the current year (inclusive) to 1 January of the
			' next year (exclusive), so every invoice date in the current year is included.
			szSQL += " AND [InvDate] >= " & modADOLib.ConvertADODate(m_objProperties.ConnectionObject, Now.Year & "/" & 1 & "/" & 1)
			szSQL += " AND [InvDate] < " & modADOLib.ConvertADODate(m_objProperties.ConnectionObject, Now.Year + 1 & "/" & 1 & "/" & 1)
			szSQL += " GROUP BY [Sales].[Dept], [SLDept].[Desc]"

			With rs
				.QuietMode = True
				.Open(szSQL, m_objProperties.ConnectionObject)
				Do While Not .EOF
					Dim dep As New DeptSales
					dep.Name = .Fields.Item("Desc").Value
					' A null sum leaves the amount at 0, so the total and the percentages still
					' compute.
					If .Fields.Item("Amount").Value IsNot System.DBNull.Value Then
						dep.Amount = .Fields.Item("Amount").Value
					End If
					m_dblTotalSales += dep.Amount

					Call m_arrayDepartments.Add(dep)
					.MoveNext()
				Loop
				.Close()
			End With
		Catch ex As Exception
			Call ErrorReport(ex.Message)
		End Try

		' LoadComplete runs even after an error, so the completion step still proceeds.
		Call LoadComplete()
	End Sub

	Protected Overrides Sub ThreadComplete()
		Try
			Dim idx As Integer
			Dim objColors As New clsDashboardColorList

			Chart.ChartArea.PlotArea.View3D.Elevation = 75
			Chart.UseAntiAliasedGraphics = True
			Chart.UseAntiAliasedText = True
			Chart.ForeColor = objColors.PieChartForeColor
			With Chart.ChartGroups(0)
				.ChartType = Chart2DTypeEnum.Pie
				.Pie.OtherOffset = -200
				.ShowOutline = True
				.Use3D = True
				Dim objList As ChartData = .ChartData
				Call objList.SeriesList.Clear()
				idx = 1
				For Each dept As DeptSales In m_arrayDepartments
					Dim color As System.Drawing.Color = Nothing
					'Version 15.01 T3402(if the number of series is equal to the number of colors, reuse colors)
					color = m_arrayColors(IIf(idx < m_arrayColors.Count - 1, idx - 1, 0))
					With objList.SeriesList.AddNewSeries()
						.PointData.Length = 1
						.PointData(0) = New System.Drawing.PointF(1, dept.Amount)
						.LineStyle.Color = color
						.Label = dept.Name
					End With

					Dim row As Row = Me.Grid.Rows.Add
					row.Item("Key") = ""
					row.Item("Department") = dept.Name
					row.Item("Amount") = dept.Amount
					' Stored as a fraction that the "P" format shows as a percentage, so 250 of
					' 1000 displays as 25%. A zero total gives 0 instead of dividing by zero.
					row.Item("Percent") = IIf(m_dblTotalSales > 0, dept.Amount / m_dblTotalSales, 0)
					Dim style As CellStyle = Me.Grid.Styles.Add(color.ToString)
					style.BackColor = color
					' Row 0 is the header row, so idx starting at 1 matches the new data row, and
					' column 0 is the Key column tinted with the slice colour.
					Me.Grid.SetCellStyle(idx, 0, style)
					idx += 1
				Next
			End With
			' HideContents hides the container, and it is shown again only when the chart and grid
			' are filled without an exception.
			SplitContainer.Visible = True
		Catch ex As Exception
			Call ErrorReport(ex.Message)
		End Try
		MyBase.ThreadComplete()
	End Sub

	Private Sub CreateChart()
		Me.Grid.Cols.Count = 0
		' Only the fixed header row is kept, so rows added in ThreadComplete start at index 1.
		Me.Grid.Rows.Count = 1
		Me.Grid.ExtendLastCol = True
		' create the key column
		Dim col As Column
		col = Me.Grid.Cols.Add
		col.Name = "Key"
		col.Caption = ""
		col.Width = 25
		col.TextAlignFixed = TextAlignEnum.LeftCenter

		' create the type column
		col = Me.Grid.Cols.Add
		col.Name = "Department"
		col.Caption = "Department"
		col.Width = 95
		col.TextAlignFixed = TextAlignEnum.LeftCenter

		' create the amount column
		col = Me.Grid.Cols.Add
		col.Name = "Amount"
		col.Caption = "Amount"
		col.Format = "c"
		col.Width = 90
		col.TextAlignFixed = TextAlignEnum.RightCenter

		' create the percent column
		col = Me.Grid.Cols.Add
		col.Name = "Percent"
		col.Caption = "Percent"
		col.Format = "P"
		col.Width = 50
		col.TextAlignFixed = TextAlignEnum.RightCenter
	End Sub

	Private Sub linkSalesByDepartment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linkSalesByDepartment.Click
		Call DoDrillDown("RunCommand:ID_SalesDepartmentalSummary")
	End Sub

#End Region

End Class
