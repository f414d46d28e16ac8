Partial Class DispatchBoards
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tsmItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.pSidePanel = New System.Windows.Forms.Panel()
        Me.tsmItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmItem18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPlotRoute = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmItem17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmItem16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmItem15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.vsAssigned = New Infragistics.Win.UltraWinScrollBar.UltraScrollBar()
        Me.tsmItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.pUnassigned = New System.Windows.Forms.Panel()
        Me.hsAssigned = New Infragistics.Win.UltraWinScrollBar.UltraScrollBar()
        Me.pUnassignHeader = New System.Windows.Forms.Panel()
        Me.vsUnassigned = New Infragistics.Win.UltraWinScrollBar.UltraScrollBar()
        Me.pAssigned = New System.Windows.Forms.Panel()
        Me.timerHover = New System.Timers.Timer()
        Me.pHeader = New System.Windows.Forms.Panel()
        Me.cms = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmZoomToDispatch = New System.Windows.Forms.ToolStripMenuItem()
        Me.hsUnassigned = New Infragistics.Win.UltraWinScrollBar.UltraScrollBar()
        Me.splBoard = New System.Windows.Forms.Splitter()
        Me.pFooter = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pnlRight = New System.Windows.Forms.Panel()
        Me.pnlLeft = New System.Windows.Forms.Panel()
        Me.pUnassignFooter = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        CType(Me.vsAssigned, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.hsAssigned, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vsUnassigned, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.timerHover, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cms.SuspendLayout()
        CType(Me.hsUnassigned, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pFooter.SuspendLayout()
        Me.pnlRight.SuspendLayout()
        Me.pnlLeft.SuspendLayout()
        Me.pUnassignFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsmItem10
        '
        Me.tsmItem10.Name = "tsmItem10"
        Me.tsmItem10.Size = New System.Drawing.Size(169, 22)
        Me.tsmItem10.Text = "Item 10"
        '
        'pSidePanel
        '
        Me.pSidePanel.BackColor = System.Drawing.SystemColors.Control
        Me.pSidePanel.Dock = System.Windows.Forms.DockStyle.Left
        Me.pSidePanel.Location = New System.Drawing.Point(0, 0)
        Me.pSidePanel.Name = "pSidePanel"
        Me.pSidePanel.Size = New System.Drawing.Size(SIDE_PANEL_WIDTH_GHANT, 393)
        Me.pSidePanel.TabIndex = 9
        '
        'tsmItem9
        '
        Me.tsmItem9.Name = "tsmItem9"
        Me.tsmItem9.Size = New System.Drawing.Size(169, 22)
        Me.tsmItem9.Text = "Item 9"
        '
        'tsmItem11
        '
        Me.tsmItem11.Name = "tsmItem11"
        Me.tsmItem11.Size = New System.Drawing.Size(169, 22)
        Me.tsmItem11.Text = "Item 11"
        '
        'tsmItem8
        '
        Me.tsmItem8.Name = "tsmItem8"
        Me.tsmItem8.Size = New System.Drawing.Size(169, 22)
        Me.tsmItem8.Text = "Item 8"
        '
        'tsmItem5
        '
        Me.tsmItem5.Name = "tsmItem5"
        Me.tsmItem5.Size = New System.Drawing.Size(169, 22)
        Me.tsmItem5.Text = "Item 5"
        '
        'tsmItem7
        '
        Me.tsmItem7.Name = "tsmItem7"
        Me.tsmItem7.Size = New System.Drawing.Size(169, 22)
        Me.tsmItem7.Text = "Item 7"
        '
        'tsmItem12
        '
        Me.tsmItem12.Name = "tsmItem12"
        Me.tsmItem12.Size = New System.Drawing.Size(169, 22)
        Me.tsmItem12.Text = "Item 12"
        '
        'tsmItem6
        '
        Me.tsmItem6.Name = "tsmItem6"
        Me.tsmItem6.Size = New System.Drawing.Size(169, 22)
        Me.tsmItem6.Text = "Item 6"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(166, 6)
        '
        'tsmItem13
        '
        Me.tsmItem13.Name = "tsmItem13"
        Me.tsmItem13.Size = New System.Drawing.Size(169, 22)
        Me.tsmItem13.Text = "Item 13"
        '
        'tsmItem18
        '
        Me.tsmItem18.Name = "tsmItem18"
        Me.tsmItem18.Size = New System.Drawing.Size(169, 22)
        Me.tsmItem18.Text = "Item 18"
        '
        'tsmPlotRoute
        '
        Me.tsmPlotRoute.Name = "tsmPlotRoute"
        Me.tsmPlotRoute.Size = New System.Drawing.Size(169, 22)
        Me.tsmPlotRoute.Text = "Plot Route"
        '
        'tsmItem17
        '
        Me.tsmItem17.Name = "tsmItem17"
        Me.tsmItem17.Size = New System.Drawing.Size(169, 22)
        Me.tsmItem17.Text = "Item 17"
        '
        'tsmItem14
        '
        Me.tsmItem14.Name = "tsmItem14"
        Me.tsmItem14.Size = New System.Drawing.Size(169, 22)
        Me.tsmItem14.Text = "Item 14"
        '
        'tsmItem16
        '
        Me.tsmItem16.Name = "tsmItem16"
        Me.tsmItem16.Size = New System.Drawing.Size(169, 22)
        Me.tsmItem16.Text = "Item 16"
        '
        'tsmItem4
        '
        Me.tsmItem4.Name = "tsmItem4"
        Me.tsmItem4.Size = New System.Drawing.Size(169, 22)
        Me.tsmItem4.Text = "Item 4"
        '
        'tsmItem15
        '
        Me.tsmItem15.Name = "tsmItem15"
        Me.tsmItem15.Size = New System.Drawing.Size(169, 22)
        Me.tsmItem15.Text = "Item 15"
        '
        'tsmItem3
        '
        Me.tsmItem3.Name = "tsmItem3"
        Me.tsmItem3.Size = New System.Drawing.Size(169, 22)
        Me.tsmItem3.Text = "Item 3"
        '
        'vsAssigned
        '
        Me.vsAssigned.Dock = System.Windows.Forms.DockStyle.Right
        Me.vsAssigned.Location = New System.Drawing.Point(509, 0)
        Me.vsAssigned.Name = "vsAssigned"
        Me.vsAssigned.NonAutoSize = New System.Drawing.Size(16, 360)
        Me.vsAssigned.ScrollBarInfo.Enabled = True
        Me.vsAssigned.ScrollBarInfo.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.vsAssigned.ScrollBarInfo.SetFocusOnClick = True
        Me.vsAssigned.Size = New System.Drawing.Size(16, 393)
        Me.vsAssigned.TabIndex = 16
        '
        'tsmItem2
        '
        Me.tsmItem2.Name = "tsmItem2"
        Me.tsmItem2.Size = New System.Drawing.Size(169, 22)
        Me.tsmItem2.Text = "Item 2"
        '
        'pUnassigned
        '
        Me.pUnassigned.AllowDrop = True
        Me.pUnassigned.BackColor = System.Drawing.SystemColors.Control
        Me.pUnassigned.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pUnassigned.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pUnassigned.Location = New System.Drawing.Point(0, 24)
        Me.pUnassigned.Name = "pUnassigned"
        Me.pUnassigned.Size = New System.Drawing.Size(116, 369)
        Me.pUnassigned.TabIndex = 0
        '
        'hsAssigned
        '
        Me.hsAssigned.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hsAssigned.Location = New System.Drawing.Point(0, 0)
        Me.hsAssigned.Name = "hsAssigned"
        Me.hsAssigned.NonAutoSize = New System.Drawing.Size(352, 16)
        Me.hsAssigned.Size = New System.Drawing.Size(509, 16)
        Me.hsAssigned.TabIndex = 17
        '
        'pUnassignHeader
        '
        Me.pUnassignHeader.BackColor = System.Drawing.SystemColors.Control
        Me.pUnassignHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pUnassignHeader.Location = New System.Drawing.Point(0, 0)
        Me.pUnassignHeader.Name = "pUnassignHeader"
        Me.pUnassignHeader.Size = New System.Drawing.Size(116, 24)
        Me.pUnassignHeader.TabIndex = 14
        '
        'vsUnassigned
        '
        Me.vsUnassigned.Dock = System.Windows.Forms.DockStyle.Right
        Me.vsUnassigned.Location = New System.Drawing.Point(116, 0)
        Me.vsUnassigned.Name = "vsUnassigned"
        Me.vsUnassigned.NonAutoSize = New System.Drawing.Size(16, 360)
        Me.vsUnassigned.ScrollBarInfo.Enabled = True
        Me.vsUnassigned.ScrollBarInfo.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.vsUnassigned.ScrollBarInfo.SetFocusOnClick = True
        Me.vsUnassigned.Size = New System.Drawing.Size(16, 393)
        Me.vsUnassigned.TabIndex = 15
        '
        'pAssigned
        '
        Me.pAssigned.AllowDrop = True
        Me.pAssigned.BackColor = System.Drawing.SystemColors.Control
        Me.pAssigned.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pAssigned.Location = New System.Drawing.Point(SIDE_PANEL_WIDTH_GHANT, 24)
        Me.pAssigned.Name = "pAssigned"
        Me.pAssigned.Size = New System.Drawing.Size(421, 369)
        Me.pAssigned.TabIndex = 0
        '
        'timerHover
        '
        Me.timerHover.Interval = 300.0R
        Me.timerHover.SynchronizingObject = Me
        '
        'pHeader
        '
        Me.pHeader.BackColor = System.Drawing.SystemColors.Control
        Me.pHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pHeader.Location = New System.Drawing.Point(SIDE_PANEL_WIDTH_GHANT, 0)
        Me.pHeader.Name = "pHeader"
        Me.pHeader.Size = New System.Drawing.Size(421, 24)
        Me.pHeader.TabIndex = 8
        '
        'cms
        '
        Me.cms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmItem1, Me.tsmItem2, Me.tsmItem3, Me.tsmItem4, Me.tsmItem5, Me.tsmItem6, Me.tsmItem7, Me.tsmItem8, Me.tsmItem9, Me.tsmItem10, Me.tsmItem11, Me.tsmItem12, Me.tsmItem13, Me.tsmItem14, Me.tsmItem15, Me.tsmItem16, Me.tsmItem17, Me.tsmItem18, Me.ToolStripSeparator1, Me.tsmPlotRoute, Me.tsmZoomToDispatch})
        Me.cms.Name = "ContextMenuStrip1"
        Me.cms.Size = New System.Drawing.Size(170, 450)
        '
        'tsmItem1
        '
        Me.tsmItem1.Name = "tsmItem1"
        Me.tsmItem1.Size = New System.Drawing.Size(169, 22)
        Me.tsmItem1.Text = "Item 1"
        '
        'tsmZoomToDispatch
        '
        Me.tsmZoomToDispatch.Name = "tsmZoomToDispatch"
        Me.tsmZoomToDispatch.Size = New System.Drawing.Size(169, 22)
        Me.tsmZoomToDispatch.Text = "Zoom to Dispatch"
        '
        'hsUnassigned
        '
        Me.hsUnassigned.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hsUnassigned.Location = New System.Drawing.Point(0, 0)
        Me.hsUnassigned.Name = "hsUnassigned"
        Me.hsUnassigned.NonAutoSize = New System.Drawing.Size(352, 16)
        Me.hsUnassigned.Size = New System.Drawing.Size(116, 16)
        Me.hsUnassigned.TabIndex = 18
        '
        'splBoard
        '
        Me.splBoard.Location = New System.Drawing.Point(136, 0)
        Me.splBoard.Name = "splBoard"
        Me.splBoard.Size = New System.Drawing.Size(8, 413)
        Me.splBoard.TabIndex = 28
        Me.splBoard.TabStop = False
        '
        'pFooter
        '
        Me.pFooter.BackColor = System.Drawing.SystemColors.Control
        Me.pFooter.Controls.Add(Me.hsAssigned)
        Me.pFooter.Controls.Add(Me.Panel1)
        Me.pFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pFooter.Location = New System.Drawing.Point(0, 393)
        Me.pFooter.Name = "pFooter"
        Me.pFooter.Size = New System.Drawing.Size(525, 16)
        Me.pFooter.TabIndex = 18
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(509, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(16, 16)
        Me.Panel1.TabIndex = 18
        '
        'pnlRight
        '
        Me.pnlRight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlRight.Controls.Add(Me.pAssigned)
        Me.pnlRight.Controls.Add(Me.pHeader)
        Me.pnlRight.Controls.Add(Me.vsAssigned)
        Me.pnlRight.Controls.Add(Me.pSidePanel)
        Me.pnlRight.Controls.Add(Me.pFooter)
        Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRight.Location = New System.Drawing.Point(144, 0)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(529, 413)
        Me.pnlRight.TabIndex = 27
        '
        'pnlLeft
        '
        Me.pnlLeft.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlLeft.Controls.Add(Me.pUnassigned)
        Me.pnlLeft.Controls.Add(Me.pUnassignHeader)
        Me.pnlLeft.Controls.Add(Me.vsUnassigned)
        Me.pnlLeft.Controls.Add(Me.pUnassignFooter)
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(136, 413)
        Me.pnlLeft.TabIndex = 26
        '
        'pUnassignFooter
        '
        Me.pUnassignFooter.BackColor = System.Drawing.SystemColors.Control
        Me.pUnassignFooter.Controls.Add(Me.hsUnassigned)
        Me.pUnassignFooter.Controls.Add(Me.Panel2)
        Me.pUnassignFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pUnassignFooter.Location = New System.Drawing.Point(0, 393)
        Me.pUnassignFooter.Name = "pUnassignFooter"
        Me.pUnassignFooter.Size = New System.Drawing.Size(132, 16)
        Me.pUnassignFooter.TabIndex = 16
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(116, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(16, 16)
        Me.Panel2.TabIndex = 19
        '
        'DispatchBoards
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlRight)
        Me.Controls.Add(Me.splBoard)
        Me.Controls.Add(Me.pnlLeft)
        Me.Name = "DispatchBoards"
        Me.Size = New System.Drawing.Size(673, 413)
        CType(Me.vsAssigned, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.hsAssigned, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vsUnassigned, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.timerHover, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cms.ResumeLayout(False)
        CType(Me.hsUnassigned, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pFooter.ResumeLayout(False)
        Me.pnlRight.ResumeLayout(False)
        Me.pnlLeft.ResumeLayout(False)
        Me.pUnassignFooter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tsmItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pSidePanel As System.Windows.Forms.Panel
    Friend WithEvents tsmItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmItem18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPlotRoute As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmItem17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmItem16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents vsAssigned As Infragistics.Win.UltraWinScrollBar.UltraScrollBar
End Class
