<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMemorizedChargeTransaction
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
        Me.tlpFields = New System.Windows.Forms.TableLayoutPanel
        Me.txtName = New System.Windows.Forms.TextBox
        Me.tbCustomer = New ObnoFen.AutoFillCustomer
        Me.cbLocation = New ObnoFen.ctlADOFillCombo
        Me.txtInvoice = New System.Windows.Forms.TextBox
        Me.txtNameOnCard = New System.Windows.Forms.TextBox
        Me.txtCardNumber = New System.Windows.Forms.TextBox
        Me.dteExpire = New ObnoFen.ctlDateEditor
        Me.txtSecurityCode = New System.Windows.Forms.TextBox
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.txtZip = New System.Windows.Forms.TextBox
        Me.cbPayMethod = New ObnoFen.ctlADOFillCombo
        Me.txtAmount = New ObnoFen.ctlFloatingText
        Me.ctlChargeRecur = New ObnoFen.ctlRecur
        Me.rbNoEnd = New System.Windows.Forms.RadioButton
        Me.rbEndDate = New System.Windows.Forms.RadioButton
        Me.rbBalanceZero = New System.Windows.Forms.RadioButton
        Me.dteEndDate = New ObnoFen.ctlDateEditor
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        CType(Me.dteExpire, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteEndDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.tlpFields.ColumnCount = 2
        Me.tlpFields.Location = New System.Drawing.Point(12, 12)
        Me.tlpFields.Name = "tlpFields"
        Me.tlpFields.Size = New System.Drawing.Size(420, 340)
        Me.tlpFields.AutoSize = True
        Me.txtName.Width = 250
        Me.tbCustomer.Size = New System.Drawing.Size(280, 23)
        Me.tbCustomer.Enabled = False
        Me.cbLocation.Width = 250
        Me.txtInvoice.Width = 100
        Me.txtNameOnCard.Width = 250
        Me.txtCardNumber.Width = 180
        Me.dteExpire.Size = New System.Drawing.Size(100, 21)
        Me.txtSecurityCode.Width = 60
        Me.txtAddress.Width = 250
        Me.txtZip.Width = 80
        Me.cbPayMethod.Width = 150
        Me.txtAmount.Width = 100
        Me.txtAmount.Digits = 2
        Me.ctlChargeRecur.Location = New System.Drawing.Point(440, 12)
        Me.ctlChargeRecur.Name = "ctlChargeRecur"
        Me.ctlChargeRecur.Size = New System.Drawing.Size(522, 158)
        Me.rbNoEnd.Checked = True
        Me.rbNoEnd.Location = New System.Drawing.Point(440, 180)
        Me.rbNoEnd.Size = New System.Drawing.Size(200, 20)
        Me.rbNoEnd.Text = "No end date"
        Me.rbEndDate.Location = New System.Drawing.Point(440, 204)
        Me.rbEndDate.Size = New System.Drawing.Size(100, 20)
        Me.rbEndDate.Text = "End by"
        Me.dteEndDate.Location = New System.Drawing.Point(544, 202)
        Me.dteEndDate.Size = New System.Drawing.Size(100, 21)
        Me.rbBalanceZero.Location = New System.Drawing.Point(440, 228)
        Me.rbBalanceZero.Size = New System.Drawing.Size(260, 20)
        Me.rbBalanceZero.Text = "End when the invoice is paid"
        Me.btnOK.Location = New System.Drawing.Point(806, 330)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 24)
        Me.btnOK.Text = "OK"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(890, 330)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.Text = "Cancel"
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(974, 366)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.tlpFields, Me.ctlChargeRecur, Me.rbNoEnd, Me.rbEndDate, Me.dteEndDate, Me.rbBalanceZero, Me.btnOK, Me.btnCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMemorizedChargeTransaction"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Memorized Credit Card Charge"
        CType(Me.dteExpire, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteEndDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents tlpFields As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents tbCustomer As ObnoFen.AutoFillCustomer
    Friend WithEvents cbLocation As ObnoFen.ctlADOFillCombo
    Friend WithEvents txtInvoice As System.Windows.Forms.TextBox
    Friend WithEvents txtNameOnCard As System.Windows.Forms.TextBox
    Friend WithEvents txtCardNumber As System.Windows.Forms.TextBox
    Friend WithEvents dteExpire As ObnoFen.ctlDateEditor
    Friend WithEvents txtSecurityCode As System.Windows.Forms.TextBox
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtZip As System.Windows.Forms.TextBox
    Friend WithEvents cbPayMethod As ObnoFen.ctlADOFillCombo
    Friend WithEvents txtAmount As ObnoFen.ctlFloatingText
    Friend WithEvents ctlChargeRecur As ObnoFen.ctlRecur
    Friend WithEvents rbNoEnd As System.Windows.Forms.RadioButton
    Friend WithEvents rbEndDate As System.Windows.Forms.RadioButton
    Friend WithEvents rbBalanceZero As System.Windows.Forms.RadioButton
    Friend WithEvents dteEndDate As ObnoFen.ctlDateEditor
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
