<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMonthlyMaintenance
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lvAreas As System.Windows.Forms.ListView
    Friend WithEvents btnPurge As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lvAreas = New System.Windows.Forms.ListView()
        Me.btnPurge = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Text = "Records older than the months kept for each area (System Setup, File Maintenance) are removed.  Areas kept 999 months are left as they are."
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(444, 30)
        Me.Label1.TabIndex = 0
        '
        'lvAreas
        '
        Me.lvAreas.View = System.Windows.Forms.View.Details
        Me.lvAreas.FullRowSelect = True
        Me.lvAreas.Location = New System.Drawing.Point(8, 42)
        Me.lvAreas.Name = "lvAreas"
        Me.lvAreas.Size = New System.Drawing.Size(444, 168)
        Me.lvAreas.TabIndex = 1
        '
        'btnPurge
        '
        Me.btnPurge.Text = "Remove"
        Me.btnPurge.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPurge.Location = New System.Drawing.Point(276, 218)
        Me.btnPurge.Name = "btnPurge"
        Me.btnPurge.Size = New System.Drawing.Size(84, 24)
        Me.btnPurge.TabIndex = 2
        '
        'btnClose
        '
        Me.btnClose.Text = "Close"
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(368, 218)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(84, 24)
        Me.btnClose.TabIndex = 3
        '
        'frmMonthlyMaintenance
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(460, 250)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lvAreas)
        Me.Controls.Add(Me.btnPurge)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMonthlyMaintenance"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Monthly Maintenance"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
