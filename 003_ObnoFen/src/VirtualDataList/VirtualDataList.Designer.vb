Namespace VirtualDataList

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class VirtualDataList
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
            Me.grid = New System.Windows.Forms.DataGridView()
            CType(Me.grid, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'grid
            '
            Me.grid.AllowUserToAddRows = False
            Me.grid.AllowUserToDeleteRows = False
            Me.grid.AllowUserToResizeRows = False
            Me.grid.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.grid.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
            Me.grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            Me.grid.Dock = System.Windows.Forms.DockStyle.Fill
            Me.grid.EnableHeadersVisualStyles = False
            Me.grid.MultiSelect = False
            Me.grid.Name = "grid"
            Me.grid.ReadOnly = True
            Me.grid.RowHeadersVisible = False
            Me.grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.grid.StandardTab = True
            Me.grid.TabIndex = 0
            Me.grid.VirtualMode = True
            '
            'VirtualDataList
            '
            Me.Controls.Add(Me.grid)
            Me.Name = "VirtualDataList"
            Me.Size = New System.Drawing.Size(300, 200)
            CType(Me.grid, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)

        End Sub

        Friend WithEvents grid As System.Windows.Forms.DataGridView

    End Class

End Namespace
