<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlDispatchList
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlDispatchList))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.fg = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabNotes = New System.Windows.Forms.TabPage()
        Me.txtDispatchNotes = New System.Windows.Forms.TextBox()
        Me.tabTechs = New System.Windows.Forms.TabPage()
        Me.fgSchedule = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.fg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tabNotes.SuspendLayout()
        Me.tabTechs.SuspendLayout()
        CType(Me.fgSchedule, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.fg)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Size = New System.Drawing.Size(931, 665)
        Me.SplitContainer1.SplitterDistance = 310
        Me.SplitContainer1.TabIndex = 0
        '
        'fg
        '
        Me.fg.AllowEditing = False
        Me.fg.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.fg.ColumnInfo = "13,1,0,0,0,85,Columns:0{Width:10;}" & vbTab & "1{Name:""Dispatch"";Caption:""Dispatch"";Width:70;}" & vbTab & "2{Name:""CustNo"";Caption:""Customer"";Width:70;}" & vbTab & "3{Name:""LocNo"";Caption:""Location no."";Width:50;}" & vbTab & "4{Name:""Location"";Caption:""Location"";Width:160;}" & vbTab & "5{Name:""Promised"";Caption:""Promised"";Width:90;Style:""DataType:System.DateTime;"";}" & vbTab & "6{Name:""Tech"";Caption:""Technician"";Width:140;}" & vbTab & "7{Name:""Received"";Caption:""Received"";Width:120;Style:""DataType:System.DateTime;"";}" & vbTab & "8{Name:""Job"";Caption:""Job"";Width:70;}" & vbTab & "9{Name:""Invoice"";Caption:""Invoice"";Width:70;}" & vbTab & "10{Name:""PO"";Caption:""PO"";Width:70;}" & vbTab & "11{Name:""Complete"";Caption:""Complete"";Width:50;}" & vbTab & "12{Name:""Notes"";Caption:""Notes"";Width:250;}"
        Me.fg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fg.ExtendLastCol = True
        Me.fg.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fg.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fg.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fg.Location = New System.Drawing.Point(0, 0)
        Me.fg.Name = "fg"
        Me.fg.Rows.Count = 1
        Me.fg.Rows.DefaultSize = 17
        Me.fg.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fg.Size = New System.Drawing.Size(931, 310)
        Me.fg.StyleInfo = resources.GetString("fg.StyleInfo")
        Me.fg.TabIndex = 44
        Me.fg.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Complete
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabNotes)
        Me.TabControl1.Controls.Add(Me.tabTechs)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(931, 351)
        Me.TabControl1.TabIndex = 0
        '
        'tabNotes
        '
        Me.tabNotes.Controls.Add(Me.txtDispatchNotes)
        Me.tabNotes.Location = New System.Drawing.Point(4, 22)
        Me.tabNotes.Name = "tabNotes"
        Me.tabNotes.Padding = New System.Windows.Forms.Padding(3)
        Me.tabNotes.Size = New System.Drawing.Size(923, 325)
        Me.tabNotes.TabIndex = 0
        Me.tabNotes.Text = "Notes"
        Me.tabNotes.UseVisualStyleBackColor = True
        '
        'txtDispatchNotes
        '
        Me.txtDispatchNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDispatchNotes.Location = New System.Drawing.Point(3, 3)
        Me.txtDispatchNotes.Multiline = True
        Me.txtDispatchNotes.Name = "txtDispatchNotes"
        Me.txtDispatchNotes.ReadOnly = True
        Me.txtDispatchNotes.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtDispatchNotes.Size = New System.Drawing.Size(917, 319)
        Me.txtDispatchNotes.TabIndex = 0
        '
        'tabTechs
        '
        Me.tabTechs.Controls.Add(Me.fgSchedule)
        Me.tabTechs.Location = New System.Drawing.Point(4, 22)
        Me.tabTechs.Name = "tabTechs"
        Me.tabTechs.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTechs.Size = New System.Drawing.Size(923, 325)
        Me.tabTechs.TabIndex = 1
        Me.tabTechs.Text = "Techs"
        Me.tabTechs.UseVisualStyleBackColor = True
        '
        'fgSchedule
        '
        Me.fgSchedule.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgSchedule.AllowEditing = False
        Me.fgSchedule.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgSchedule.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.fgSchedule.ColumnInfo = "20,1,0,0,0,85,Columns:0{Width:10;}" & vbTab & "1{Name:""Counter"";Caption:""Counter"";Width:40;}" & vbTab & "2{Name:""TechID"";Caption:""Tech ID"";Width:50;}" & vbTab & "3{Name:""Technician"";Caption:""Technician"";Width:140;}" & vbTab & "4{Name:""DatePromised"";Caption:""Promised"";Width:80;Style:""DataType:System.DateTime;"";}" & vbTab & "5{Name:""TimePromised"";Caption:""Time"";Width:60;}" & vbTab & "6{Name:""TPromDate"";Caption:""True promised"";Width:80;}" & vbTab & "7{Name:""EstimatedHours"";Caption:""Hours"";Width:50;}" & vbTab & "8{Name:""Status"";Caption:""Status"";Width:90;}" & vbTab & "9{Name:""DispatchDate"";Caption:""Dispatched"";Width:80;}" & vbTab & "10{Name:""DispatchTime"";Caption:""Time"";Width:60;}" & vbTab & "11{Name:""Dispatcher"";Caption:""Dispatcher"";Width:80;}" & vbTab & "12{Name:""TimeOn"";Caption:""Time on"";Width:60;}" & vbTab & "13{Name:""DateOff"";Caption:""Date off"";Width:80;}" & vbTab & "14{Name:""TimeOff"";Caption:""Time off"";Width:60;}" & vbTab & "15{Name:""Complete"";Caption:""Complete"";Width:50;}" & vbTab & "16{Name:""Unassign"";Caption:""Unassign"";Width:50;}" & vbTab & "17{Name:""Mobile"";Caption:""Mobile"";Width:50;}" & vbTab & "18{Name:""TimeCreated"";Caption:""Time entry"";Width:60;}" & vbTab & "19{Name:""HoursPayed"";Caption:""Hours paid"";Width:60;}"
        Me.fgSchedule.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgSchedule.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgSchedule.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.fgSchedule.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgSchedule.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fgSchedule.Location = New System.Drawing.Point(3, 3)
        Me.fgSchedule.Name = "fgSchedule"
        Me.fgSchedule.Rows.Count = 1
        Me.fgSchedule.Rows.DefaultSize = 17
        Me.fgSchedule.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgSchedule.Size = New System.Drawing.Size(917, 319)
        Me.fgSchedule.StyleInfo = resources.GetString("fgSchedule.StyleInfo")
        Me.fgSchedule.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.fgSchedule.TabIndex = 41
        '
        'ctlDispatchList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "ctlDispatchList"
        Me.Size = New System.Drawing.Size(931, 665)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.fg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tabNotes.ResumeLayout(False)
        Me.tabNotes.PerformLayout()
        Me.tabTechs.ResumeLayout(False)
        CType(Me.fgSchedule, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabNotes As System.Windows.Forms.TabPage
    Friend WithEvents tabTechs As System.Windows.Forms.TabPage
    Friend WithEvents fg As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtDispatchNotes As System.Windows.Forms.TextBox
    Friend WithEvents fgSchedule As C1.Win.C1FlexGrid.C1FlexGrid

End Class
