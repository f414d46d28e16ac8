<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmInvProgBill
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
        Me.tlpAmounts = New System.Windows.Forms.TableLayoutPanel
        Me.lblLines = New System.Windows.Forms.Label
        Me.clbLines = New System.Windows.Forms.CheckedListBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'tlpAmounts
        '
        Me.tlpAmounts.ColumnCount = 4
        Me.tlpAmounts.Location = New System.Drawing.Point(12, 12)
        Me.tlpAmounts.Name = "tlpAmounts"
        Me.tlpAmounts.Size = New System.Drawing.Size(560, 200)
        Me.tlpAmounts.AutoSize = True
        '
        'lblLines
        '
        Me.lblLines.Location = New System.Drawing.Point(12, 220)
        Me.lblLines.Name = "lblLines"
        Me.lblLines.Size = New System.Drawing.Size(560, 18)
        Me.lblLines.Text = "Quote lines to bill with this draw"
        '
        'clbLines
        '
        Me.clbLines.CheckOnClick = True
        Me.clbLines.Location = New System.Drawing.Point(12, 240)
        Me.clbLines.Name = "clbLines"
        Me.clbLines.Size = New System.Drawing.Size(560, 140)
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(416, 390)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 24)
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(500, 390)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.Text = "Cancel"
        '
        'frmInvProgBill
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(584, 424)
        Me.Controls.Add(Me.tlpAmounts)
        Me.Controls.Add(Me.lblLines)
        Me.Controls.Add(Me.clbLines)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInvProgBill"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Progressive Billing Draw Request"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents tlpAmounts As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblLines As System.Windows.Forms.Label
    Friend WithEvents clbLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
