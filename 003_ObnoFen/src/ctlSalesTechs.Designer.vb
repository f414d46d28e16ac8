<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlSalesTechs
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.fgTechs = New C1.Win.C1FlexGrid.C1FlexGrid
        CType(Me.fgTechs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fgTechs
        '
        Me.fgTechs.AllowAddNew = True
        Me.fgTechs.AllowDelete = True
        Me.fgTechs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgTechs.Name = "fgTechs"
        Me.fgTechs.Rows.Count = 1
        Me.fgTechs.Cols.Count = 7
        Me.fgTechs.Cols.Fixed = 0
        Me.fgTechs.TabIndex = 0
        '
        'ctlSalesTechs
        '
        Me.Controls.Add(Me.fgTechs)
        Me.Name = "ctlSalesTechs"
        Me.Size = New System.Drawing.Size(600, 200)
        CType(Me.fgTechs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents fgTechs As C1.Win.C1FlexGrid.C1FlexGrid
End Class
