<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRecordListView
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
        Me.components = New System.ComponentModel.Container()
        Me.lvRecords = New System.Windows.Forms.ListView()
        Me.cmsRecords = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SuspendLayout()
        '
        'lvRecords
        '
        Me.lvRecords.ContextMenuStrip = Me.cmsRecords
        Me.lvRecords.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvRecords.FullRowSelect = True
        Me.lvRecords.HideSelection = False
        Me.lvRecords.MultiSelect = False
        Me.lvRecords.Name = "lvRecords"
        Me.lvRecords.TabIndex = 0
        Me.lvRecords.View = System.Windows.Forms.View.Details
        '
        'cmsRecords
        '
        Me.cmsRecords.Name = "cmsRecords"
        '
        'frmRecordListView
        '
        Me.ClientSize = New System.Drawing.Size(600, 300)
        Me.Controls.Add(Me.lvRecords)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmRecordListView"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lvRecords As System.Windows.Forms.ListView
    Friend WithEvents cmsRecords As System.Windows.Forms.ContextMenuStrip

End Class
