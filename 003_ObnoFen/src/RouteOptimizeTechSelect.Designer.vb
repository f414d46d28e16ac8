<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RouteOptimizeTechSelect
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.clbTechs = New System.Windows.Forms.CheckedListBox()
        Me.lblEndPoint = New System.Windows.Forms.Label()
        Me.cbEndPoint = New System.Windows.Forms.ComboBox()
        Me.cmdOptimize = New System.Windows.Forms.Button()
        Me.cmdOptimizePrint = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(12, 15)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Text = "Date:"
        '
        'dtpDate
        '
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.Location = New System.Drawing.Point(80, 12)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(110, 20)
        Me.dtpDate.TabIndex = 0
        '
        'clbTechs
        '
        Me.clbTechs.CheckOnClick = True
        Me.clbTechs.Location = New System.Drawing.Point(12, 40)
        Me.clbTechs.Name = "clbTechs"
        Me.clbTechs.Size = New System.Drawing.Size(300, 184)
        Me.clbTechs.TabIndex = 1
        '
        'lblEndPoint
        '
        Me.lblEndPoint.AutoSize = True
        Me.lblEndPoint.Location = New System.Drawing.Point(12, 235)
        Me.lblEndPoint.Name = "lblEndPoint"
        Me.lblEndPoint.Text = "End at:"
        '
        'cbEndPoint
        '
        Me.cbEndPoint.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbEndPoint.Items.AddRange(New Object() {"The company", "The technician's home", "The last call"})
        Me.cbEndPoint.Location = New System.Drawing.Point(80, 232)
        Me.cbEndPoint.Name = "cbEndPoint"
        Me.cbEndPoint.Size = New System.Drawing.Size(232, 21)
        Me.cbEndPoint.TabIndex = 2
        '
        'cmdOptimize
        '
        Me.cmdOptimize.Location = New System.Drawing.Point(12, 266)
        Me.cmdOptimize.Name = "cmdOptimize"
        Me.cmdOptimize.Size = New System.Drawing.Size(90, 23)
        Me.cmdOptimize.TabIndex = 3
        Me.cmdOptimize.Text = "Optimize"
        '
        'cmdOptimizePrint
        '
        Me.cmdOptimizePrint.Location = New System.Drawing.Point(108, 266)
        Me.cmdOptimizePrint.Name = "cmdOptimizePrint"
        Me.cmdOptimizePrint.Size = New System.Drawing.Size(110, 23)
        Me.cmdOptimizePrint.TabIndex = 4
        Me.cmdOptimizePrint.Text = "Optimize && Print"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(237, 266)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "Cancel"
        '
        'RouteOptimizeTechSelect
        '
        Me.AcceptButton = Me.cmdOptimize
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(324, 300)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.clbTechs)
        Me.Controls.Add(Me.lblEndPoint)
        Me.Controls.Add(Me.cbEndPoint)
        Me.Controls.Add(Me.cmdOptimize)
        Me.Controls.Add(Me.cmdOptimizePrint)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RouteOptimizeTechSelect"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Technicians"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents clbTechs As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblEndPoint As System.Windows.Forms.Label
    Friend WithEvents cbEndPoint As System.Windows.Forms.ComboBox
    Friend WithEvents cmdOptimize As System.Windows.Forms.Button
    Friend WithEvents cmdOptimizePrint As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

End Class
