<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmReceivablesDeposit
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
        Me.lblDeposit = New System.Windows.Forms.Label
        Me.txtDeposit = New System.Windows.Forms.TextBox
        Me.lblDate = New System.Windows.Forms.Label
        Me.dtpDate = New ObnoFen.ctlDateEditor
        Me.btnSelect = New System.Windows.Forms.Button
        Me.lvPayments = New System.Windows.Forms.ListView
        Me.colCustomer = New System.Windows.Forms.ColumnHeader
        Me.colInvoice = New System.Windows.Forms.ColumnHeader
        Me.colCheck = New System.Windows.Forms.ColumnHeader
        Me.colDate = New System.Windows.Forms.ColumnHeader
        Me.colMethod = New System.Windows.Forms.ColumnHeader
        Me.colAmount = New System.Windows.Forms.ColumnHeader
        Me.lblTotal = New System.Windows.Forms.Label
        Me.chkPrint = New System.Windows.Forms.CheckBox
        Me.btnDeposit = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        CType(Me.dtpDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.lblDeposit.Location = New System.Drawing.Point(12, 14)
        Me.lblDeposit.Size = New System.Drawing.Size(60, 18)
        Me.lblDeposit.Text = "Deposit #"
        Me.txtDeposit.Location = New System.Drawing.Point(76, 10)
        Me.txtDeposit.Name = "txtDeposit"
        Me.txtDeposit.Size = New System.Drawing.Size(90, 20)
        Me.lblDate.Location = New System.Drawing.Point(180, 14)
        Me.lblDate.Size = New System.Drawing.Size(40, 18)
        Me.lblDate.Text = "Date"
        Me.dtpDate.Location = New System.Drawing.Point(222, 10)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(100, 21)
        Me.btnSelect.Location = New System.Drawing.Point(340, 8)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(110, 24)
        Me.btnSelect.Text = "Select Payments..."
        Me.lvPayments.CheckBoxes = True
        Me.lvPayments.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colCustomer, Me.colInvoice, Me.colCheck, Me.colDate, Me.colMethod, Me.colAmount})
        Me.lvPayments.FullRowSelect = True
        Me.lvPayments.Location = New System.Drawing.Point(12, 40)
        Me.lvPayments.Name = "lvPayments"
        Me.lvPayments.Size = New System.Drawing.Size(560, 260)
        Me.lvPayments.View = System.Windows.Forms.View.Details
        Me.colCustomer.Text = "Customer"
        Me.colCustomer.Width = 150
        Me.colInvoice.Text = "Invoice"
        Me.colInvoice.Width = 80
        Me.colCheck.Text = "Check #"
        Me.colCheck.Width = 70
        Me.colDate.Text = "Date"
        Me.colDate.Width = 80
        Me.colMethod.Text = "Paid by"
        Me.colMethod.Width = 80
        Me.colAmount.Text = "Amount"
        Me.colAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colAmount.Width = 80
        Me.lblTotal.Location = New System.Drawing.Point(12, 310)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(200, 18)
        Me.chkPrint.Checked = True
        Me.chkPrint.Location = New System.Drawing.Point(220, 308)
        Me.chkPrint.Name = "chkPrint"
        Me.chkPrint.Size = New System.Drawing.Size(150, 20)
        Me.chkPrint.Text = "Print deposit slip"
        Me.btnDeposit.Location = New System.Drawing.Point(416, 306)
        Me.btnDeposit.Name = "btnDeposit"
        Me.btnDeposit.Size = New System.Drawing.Size(72, 24)
        Me.btnDeposit.Text = "Deposit"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(500, 306)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.Text = "Cancel"
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(584, 340)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblDeposit, Me.txtDeposit, Me.lblDate, Me.dtpDate, Me.btnSelect, Me.lvPayments, Me.lblTotal, Me.chkPrint, Me.btnDeposit, Me.btnCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReceivablesDeposit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Make a Deposit"
        CType(Me.dtpDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents lblDeposit As System.Windows.Forms.Label
    Friend WithEvents txtDeposit As System.Windows.Forms.TextBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpDate As ObnoFen.ctlDateEditor
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents lvPayments As System.Windows.Forms.ListView
    Friend WithEvents colCustomer As System.Windows.Forms.ColumnHeader
    Friend WithEvents colInvoice As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCheck As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents colMethod As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAmount As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents chkPrint As System.Windows.Forms.CheckBox
    Friend WithEvents btnDeposit As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
