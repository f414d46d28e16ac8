<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DashboardDeptSales
    Inherits ObnoFen.DashboardPanel

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DashboardDeptSales))
        Me.SplitContainer = New System.Windows.Forms.SplitContainer()
        Me.Chart = New C1.Win.C1Chart.C1Chart()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Grid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.linkSalesByDepartment = New ObnoFen.ActiveLabel()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.Panel2.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        CType(Me.Chart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer
        '
        Me.SplitContainer.BackColor = System.Drawing.Color.White
        Me.SplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer.Location = New System.Drawing.Point(15, 31)
        Me.SplitContainer.Name = "SplitContainer"
        '
        'SplitContainer.Panel1
        '
        Me.SplitContainer.Panel1.Controls.Add(Me.Chart)
        '
        'SplitContainer.Panel2
        '
        Me.SplitContainer.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer.Panel2.Controls.Add(Me.Grid)
        Me.SplitContainer.Size = New System.Drawing.Size(574, 230)
        Me.SplitContainer.SplitterDistance = 191
        Me.SplitContainer.SplitterWidth = 2
        Me.SplitContainer.TabIndex = 19
        '
        'Chart
        '
        Me.Chart.BackColor = System.Drawing.Color.White
        Me.Chart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Chart.ForeColor = System.Drawing.Color.LightBlue
        Me.Chart.Location = New System.Drawing.Point(0, 0)
        Me.Chart.Margin = New System.Windows.Forms.Padding(0)
        Me.Chart.Name = "Chart"
        Me.Chart.PropBag = resources.GetString("Chart.PropBag")
        Me.Chart.Size = New System.Drawing.Size(191, 230)
        Me.Chart.TabIndex = 9
        Me.Chart.UseDoubleBuffer = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(5, 230)
        Me.Panel2.TabIndex = 12
        '
        'Grid
        '
        Me.Grid.AllowEditing = False
        Me.Grid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.Grid.BackColor = System.Drawing.Color.White
        Me.Grid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.Grid.ColumnInfo = "2,0,0,0,0,85,Columns:0{Width:141;Caption:""Column 1"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Caption" & _
            ":""Column 2"";}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.Grid.Cursor = System.Windows.Forms.Cursors.Default
        Me.Grid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid.ExtendLastCol = True
        Me.Grid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.Grid.Location = New System.Drawing.Point(0, 0)
        Me.Grid.Name = "Grid"
        Me.Grid.Rows.Count = 2
        Me.Grid.Rows.DefaultSize = 17
        Me.Grid.Size = New System.Drawing.Size(381, 230)
        Me.Grid.StyleInfo = resources.GetString("Grid.StyleInfo")
        Me.Grid.TabIndex = 10
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.linkSalesByDepartment)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(15, 261)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(574, 21)
        Me.Panel1.TabIndex = 18
        '
        'linkSalesByDepartment
        '
        Me.linkSalesByDepartment.AutoSize = True
        Me.linkSalesByDepartment.Cursor = System.Windows.Forms.Cursors.Hand
        Me.linkSalesByDepartment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.linkSalesByDepartment.ForeColor = System.Drawing.Color.Blue
        Me.linkSalesByDepartment.HoverColor = System.Drawing.Color.DarkBlue
        Me.linkSalesByDepartment.Location = New System.Drawing.Point(0, 3)
        Me.linkSalesByDepartment.Name = "linkSalesByDepartment"
        Me.linkSalesByDepartment.Size = New System.Drawing.Size(167, 13)
        Me.linkSalesByDepartment.TabIndex = 13
        Me.linkSalesByDepartment.Text = "View Sales By Department Report"
        '
        'DashboardDeptSales
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "DashboardDeptSales"
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Controls.SetChildIndex(Me.SplitContainer, 0)
        Me.SplitContainer.Panel1.ResumeLayout(False)
        Me.SplitContainer.Panel2.ResumeLayout(False)
        Me.SplitContainer.ResumeLayout(False)
        CType(Me.Chart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents Chart As C1.Win.C1Chart.C1Chart
    Friend WithEvents Grid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents linkSalesByDepartment As ObnoFen.ActiveLabel

End Class
