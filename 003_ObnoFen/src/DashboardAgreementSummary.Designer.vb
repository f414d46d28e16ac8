<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DashboardAgreementSummary
    Inherits DashboardPanel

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DashboardAgreementSummary))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.linkServiceAgreementReport = New ActiveLabel()
        Me.Grid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel1.SuspendLayout()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.linkServiceAgreementReport)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(15, 261)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(574, 21)
        Me.Panel1.TabIndex = 17
        '
        'linkServiceAgreementReport
        '
        Me.linkServiceAgreementReport.AutoSize = True
        Me.linkServiceAgreementReport.Cursor = System.Windows.Forms.Cursors.Hand
        Me.linkServiceAgreementReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.linkServiceAgreementReport.ForeColor = System.Drawing.Color.Blue
        Me.linkServiceAgreementReport.HoverColor = System.Drawing.Color.DarkBlue
        Me.linkServiceAgreementReport.Location = New System.Drawing.Point(0, 3)
        Me.linkServiceAgreementReport.Name = "linkServiceAgreementReport"
        Me.linkServiceAgreementReport.Size = New System.Drawing.Size(158, 13)
        Me.linkServiceAgreementReport.TabIndex = 13
        Me.linkServiceAgreementReport.Text = "View Service Agreement Report"
        '
        'Grid
        '
        Me.Grid.AllowEditing = False
        Me.Grid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.Grid.BackColor = System.Drawing.Color.White
        Me.Grid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.Grid.ColumnInfo = "2,0,0,0,0,85,Columns:0{Width:141;Caption:""Column 1"";}" & vbTab & "1{Caption:""Column 2"";}" & vbTab
        Me.Grid.Cursor = System.Windows.Forms.Cursors.Default
        Me.Grid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid.ExtendLastCol = True
        Me.Grid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.Grid.Location = New System.Drawing.Point(15, 31)
        Me.Grid.Name = "Grid"
        Me.Grid.Rows.Count = 2
        Me.Grid.Rows.DefaultSize = 17
        Me.Grid.Size = New System.Drawing.Size(574, 230)
        Me.Grid.StyleInfo = resources.GetString("Grid.StyleInfo")
        Me.Grid.TabIndex = 18
        Me.Grid.Visible = False
        '
        'DashboardAgreementSummary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "DashboardAgreementSummary"
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Controls.SetChildIndex(Me.Grid, 0)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Grid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents linkServiceAgreementReport As ActiveLabel

End Class
