<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TableDlg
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

    Friend WithEvents lblRows As System.Windows.Forms.Label
    Friend WithEvents nudRows As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblColumns As System.Windows.Forms.Label
    Friend WithEvents nudColumns As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblRows = New System.Windows.Forms.Label()
        Me.nudRows = New System.Windows.Forms.NumericUpDown()
        Me.lblColumns = New System.Windows.Forms.Label()
        Me.nudColumns = New System.Windows.Forms.NumericUpDown()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblRows
        '
        Me.lblRows.Text = "Rows"
        Me.lblRows.Location = New System.Drawing.Point(8, 12)
        Me.lblRows.Name = "lblRows"
        Me.lblRows.Size = New System.Drawing.Size(96, 16)
        Me.lblRows.TabIndex = 0
        '
        'nudRows
        '
        Me.nudRows.Minimum = 1
        Me.nudRows.Maximum = 99
        Me.nudRows.Value = 2
        Me.nudRows.Location = New System.Drawing.Point(112, 8)
        Me.nudRows.Name = "nudRows"
        Me.nudRows.Size = New System.Drawing.Size(64, 20)
        Me.nudRows.TabIndex = 1
        '
        'lblColumns
        '
        Me.lblColumns.Text = "Columns"
        Me.lblColumns.Location = New System.Drawing.Point(8, 40)
        Me.lblColumns.Name = "lblColumns"
        Me.lblColumns.Size = New System.Drawing.Size(96, 16)
        Me.lblColumns.TabIndex = 2
        '
        'nudColumns
        '
        Me.nudColumns.Minimum = 1
        Me.nudColumns.Maximum = 20
        Me.nudColumns.Value = 2
        Me.nudColumns.Location = New System.Drawing.Point(112, 36)
        Me.nudColumns.Name = "nudColumns"
        Me.nudColumns.Size = New System.Drawing.Size(64, 20)
        Me.nudColumns.TabIndex = 3
        '
        'btnOK
        '
        Me.btnOK.Text = "OK"
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(88, 72)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(64, 24)
        Me.btnOK.TabIndex = 4
        '
        'btnCancel
        '
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(160, 72)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 24)
        Me.btnCancel.TabIndex = 5
        '
        'TableDlg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(232, 104)
        Me.Controls.Add(Me.lblRows)
        Me.Controls.Add(Me.nudRows)
        Me.Controls.Add(Me.lblColumns)
        Me.Controls.Add(Me.nudColumns)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TableDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Insert Table"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
