Partial Class frmCallerID
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents gridPhoneCalls As C1.Win.C1FlexGrid.C1FlexGrid
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCallerID))
        Me.gridPhoneCalls = New C1.Win.C1FlexGrid.C1FlexGrid()
        CType(Me.gridPhoneCalls, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gridPhoneCalls
        '
        Me.gridPhoneCalls.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.gridPhoneCalls.AllowEditing = False
        Me.gridPhoneCalls.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.gridPhoneCalls.BackColor = System.Drawing.Color.White
        Me.gridPhoneCalls.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.gridPhoneCalls.ColumnInfo = resources.GetString("gridPhoneCalls.ColumnInfo")
        Me.gridPhoneCalls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridPhoneCalls.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.gridPhoneCalls.ExtendLastCol = True
        Me.gridPhoneCalls.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.gridPhoneCalls.ForeColor = System.Drawing.Color.Black
        Me.gridPhoneCalls.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.gridPhoneCalls.Location = New System.Drawing.Point(0, 0)
        Me.gridPhoneCalls.Name = "gridPhoneCalls"
        Me.gridPhoneCalls.Rows.Count = 1
        Me.gridPhoneCalls.Rows.DefaultSize = 17
        Me.gridPhoneCalls.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.gridPhoneCalls.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.gridPhoneCalls.Size = New System.Drawing.Size(496, 262)
        Me.gridPhoneCalls.StyleInfo = resources.GetString("gridPhoneCalls.StyleInfo")
        Me.gridPhoneCalls.TabIndex = 1
        Me.gridPhoneCalls.Tree.Column = 0
        Me.gridPhoneCalls.Tree.LineColor = System.Drawing.Color.DarkBlue
        Me.gridPhoneCalls.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.SimpleLeaf
        '
        'frmCallerID
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(496, 262)
        Me.Controls.Add(Me.gridPhoneCalls)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCallerID"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Incoming Phone Calls"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        CType(Me.gridPhoneCalls, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
