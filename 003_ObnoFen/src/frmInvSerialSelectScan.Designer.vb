<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmInvSerialSelectScan
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.lblPart = New System.Windows.Forms.Label
        Me.tbScan = New System.Windows.Forms.TextBox
        Me.lvSerials = New System.Windows.Forms.ListView
        Me.colSerial = New System.Windows.Forms.ColumnHeader
        Me.colDate = New System.Windows.Forms.ColumnHeader
        Me.colCost = New System.Windows.Forms.ColumnHeader
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblPart
        '
        Me.lblPart.Location = New System.Drawing.Point(12, 9)
        Me.lblPart.Name = "lblPart"
        Me.lblPart.Size = New System.Drawing.Size(360, 20)
        Me.lblPart.TabIndex = 0
        '
        'lvSerials
        '
        Me.lvSerials.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colSerial, Me.colDate, Me.colCost})
        Me.lvSerials.FullRowSelect = True
        Me.lvSerials.HideSelection = False
        Me.lvSerials.Location = New System.Drawing.Point(12, 58)
        Me.lvSerials.MultiSelect = False
        Me.lvSerials.Name = "lvSerials"
        Me.lvSerials.Size = New System.Drawing.Size(360, 174)
        Me.lvSerials.TabIndex = 1
        Me.lvSerials.View = System.Windows.Forms.View.Details
        Me.colSerial.Text = "Serial Number"
        Me.colSerial.Width = 160
        Me.colDate.Text = "Date"
        Me.colDate.Width = 90
        Me.colCost.Text = "Cost"
        Me.colCost.Width = 80
        '
        'tbScan
        '
        Me.tbScan.Location = New System.Drawing.Point(12, 32)
        Me.tbScan.Name = "tbScan"
        Me.tbScan.Size = New System.Drawing.Size(360, 20)
        Me.tbScan.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(216, 240)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 24)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(300, 240)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'frmInvSerialSelectScan
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(384, 273)
        Me.Controls.Add(Me.lblPart)
        Me.Controls.Add(Me.tbScan)
        Me.Controls.Add(Me.lvSerials)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInvSerialSelectScan"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Scan Serial Number"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents lblPart As System.Windows.Forms.Label
    Friend WithEvents tbScan As System.Windows.Forms.TextBox
    Friend WithEvents lvSerials As System.Windows.Forms.ListView
    Friend WithEvents colSerial As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCost As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
