<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlEquipmentGrid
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
        Me.tsEquipment = New System.Windows.Forms.ToolStrip()
        Me.tsbAdd = New System.Windows.Forms.ToolStripButton()
        Me.tsbEdit = New System.Windows.Forms.ToolStripButton()
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.tsbDispatch = New System.Windows.Forms.ToolStripButton()
        Me.tsbInvoice = New System.Windows.Forms.ToolStripButton()
        Me.fgEquipment = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tsEquipment.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsEquipment
        '
        Me.tsEquipment.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsEquipment.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbAdd, Me.tsbEdit, Me.tsbDelete, Me.tsbDispatch, Me.tsbInvoice})
        Me.tsEquipment.Name = "tsEquipment"
        Me.tsEquipment.TabIndex = 1
        '
        'tsbAdd
        '
        Me.tsbAdd.Name = "tsbAdd"
        Me.tsbAdd.Text = "Add"
        '
        'tsbEdit
        '
        Me.tsbEdit.Name = "tsbEdit"
        Me.tsbEdit.Text = "Edit"
        '
        'tsbDelete
        '
        Me.tsbDelete.Name = "tsbDelete"
        Me.tsbDelete.Text = "Delete"
        '
        'tsbDispatch
        '
        Me.tsbDispatch.Name = "tsbDispatch"
        Me.tsbDispatch.Text = "Dispatch"
        Me.tsbDispatch.Visible = False
        '
        'tsbInvoice
        '
        Me.tsbInvoice.Name = "tsbInvoice"
        Me.tsbInvoice.Text = "Invoice"
        Me.tsbInvoice.Visible = False
        '
        'fgEquipment
        '
        Me.fgEquipment.AllowEditing = False
        Me.fgEquipment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgEquipment.ExtendLastCol = True
        Me.fgEquipment.Name = "fgEquipment"
        Me.fgEquipment.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgEquipment.TabIndex = 0
        '
        'ctlEquipmentGrid
        '
        Me.Controls.Add(Me.fgEquipment)
        Me.Controls.Add(Me.tsEquipment)
        Me.Name = "ctlEquipmentGrid"
        Me.Size = New System.Drawing.Size(600, 300)
        Me.tsEquipment.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tsEquipment As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDispatch As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbInvoice As System.Windows.Forms.ToolStripButton
    Friend WithEvents fgEquipment As C1.Win.C1FlexGrid.C1FlexGrid

End Class
