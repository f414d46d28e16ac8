<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMemorizedChargeTransactionRun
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
        Me.lblDetails = New System.Windows.Forms.Label
        Me.lblAmount = New System.Windows.Forms.Label
        Me.txtAmount = New ObnoFen.ctlFloatingText
        Me.lblDate = New System.Windows.Forms.Label
        Me.dteDate = New ObnoFen.ctlDateEditor
        Me.lblResult = New System.Windows.Forms.Label
        Me.btnCharge = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        CType(Me.dteDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.lblDetails.Location = New System.Drawing.Point(12, 12)
        Me.lblDetails.Name = "lblDetails"
        Me.lblDetails.Size = New System.Drawing.Size(360, 70)
        Me.lblAmount.Location = New System.Drawing.Point(12, 92)
        Me.lblAmount.Size = New System.Drawing.Size(80, 18)
        Me.lblAmount.Text = "Amount"
        Me.txtAmount.Location = New System.Drawing.Point(100, 88)
        Me.txtAmount.Digits = 2
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(100, 20)
        Me.lblDate.Location = New System.Drawing.Point(12, 120)
        Me.lblDate.Size = New System.Drawing.Size(80, 18)
        Me.lblDate.Text = "Date"
        Me.dteDate.Location = New System.Drawing.Point(100, 116)
        Me.dteDate.Name = "dteDate"
        Me.dteDate.Size = New System.Drawing.Size(100, 21)
        Me.lblResult.Location = New System.Drawing.Point(12, 148)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(360, 36)
        Me.btnCharge.Location = New System.Drawing.Point(216, 192)
        Me.btnCharge.Name = "btnCharge"
        Me.btnCharge.Size = New System.Drawing.Size(72, 24)
        Me.btnCharge.Text = "Charge"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(300, 192)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.Text = "Close"
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(384, 226)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblDetails, Me.lblAmount, Me.txtAmount, Me.lblDate, Me.dteDate, Me.lblResult, Me.btnCharge, Me.btnCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMemorizedChargeTransactionRun"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Charge Credit Card"
        CType(Me.dteDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents lblDetails As System.Windows.Forms.Label
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents txtAmount As ObnoFen.ctlFloatingText
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dteDate As ObnoFen.ctlDateEditor
    Friend WithEvents lblResult As System.Windows.Forms.Label
    Friend WithEvents btnCharge As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
