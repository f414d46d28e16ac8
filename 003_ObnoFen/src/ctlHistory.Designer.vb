<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlHistory
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.tsHistory = New System.Windows.Forms.ToolStrip()
        Me.tsbAdd = New System.Windows.Forms.ToolStripButton()
        Me.fgHistory = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tsHistory.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsHistory
        '
        Me.tsHistory.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsHistory.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbAdd})
        Me.tsHistory.Name = "tsHistory"
        Me.tsHistory.TabIndex = 1
        '
        'tsbAdd
        '
        Me.tsbAdd.Name = "tsbAdd"
        Me.tsbAdd.Text = "Add note"
        '
        'fgHistory
        '
        Me.fgHistory.AllowEditing = False
        Me.fgHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgHistory.ExtendLastCol = True
        Me.fgHistory.Name = "fgHistory"
        Me.fgHistory.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgHistory.TabIndex = 0
        '
        'ctlHistory
        '
        Me.Controls.Add(Me.fgHistory)
        Me.Controls.Add(Me.tsHistory)
        Me.Name = "ctlHistory"
        Me.Size = New System.Drawing.Size(600, 300)
        Me.tsHistory.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tsHistory As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents fgHistory As C1.Win.C1FlexGrid.C1FlexGrid

End Class
