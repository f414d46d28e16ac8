<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSalesPrintInvoiceProcess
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
        Me.lvInvoices = New System.Windows.Forms.ListView
        Me.colInvoice = New System.Windows.Forms.ColumnHeader
        Me.colCustomer = New System.Windows.Forms.ColumnHeader
        Me.colAmount = New System.Windows.Forms.ColumnHeader
        Me.colEmail = New System.Windows.Forms.ColumnHeader
        Me.colResult = New System.Windows.Forms.ColumnHeader
        Me.rbPrint = New System.Windows.Forms.RadioButton
        Me.rbEmail = New System.Windows.Forms.RadioButton
        Me.rbEmailOrPrint = New System.Windows.Forms.RadioButton
        Me.btnProcess = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lvInvoices
        '
        Me.lvInvoices.CheckBoxes = True
        Me.lvInvoices.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colInvoice, Me.colCustomer, Me.colAmount, Me.colEmail, Me.colResult})
        Me.lvInvoices.FullRowSelect = True
        Me.lvInvoices.Location = New System.Drawing.Point(12, 12)
        Me.lvInvoices.Name = "lvInvoices"
        Me.lvInvoices.Size = New System.Drawing.Size(600, 260)
        Me.lvInvoices.View = System.Windows.Forms.View.Details
        Me.colInvoice.Text = "Invoice"
        Me.colInvoice.Width = 80
        Me.colCustomer.Text = "Customer"
        Me.colCustomer.Width = 170
        Me.colAmount.Text = "Amount"
        Me.colAmount.Width = 80
        Me.colEmail.Text = "E-mail"
        Me.colEmail.Width = 130
        Me.colResult.Text = "Result"
        Me.colResult.Width = 130
        '
        'rbPrint
        '
        Me.rbPrint.Checked = True
        Me.rbPrint.Location = New System.Drawing.Point(12, 282)
        Me.rbPrint.Name = "rbPrint"
        Me.rbPrint.Size = New System.Drawing.Size(100, 20)
        Me.rbPrint.Text = "Print"
        '
        'rbEmail
        '
        Me.rbEmail.Location = New System.Drawing.Point(120, 282)
        Me.rbEmail.Name = "rbEmail"
        Me.rbEmail.Size = New System.Drawing.Size(100, 20)
        Me.rbEmail.Text = "E-mail"
        '
        'rbEmailOrPrint
        '
        Me.rbEmailOrPrint.Location = New System.Drawing.Point(228, 282)
        Me.rbEmailOrPrint.Name = "rbEmailOrPrint"
        Me.rbEmailOrPrint.Size = New System.Drawing.Size(220, 20)
        Me.rbEmailOrPrint.Text = "E-mail, or print when no address"
        '
        'btnProcess
        '
        Me.btnProcess.Location = New System.Drawing.Point(456, 280)
        Me.btnProcess.Name = "btnProcess"
        Me.btnProcess.Size = New System.Drawing.Size(72, 24)
        Me.btnProcess.Text = "Process"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(540, 280)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(72, 24)
        Me.btnClose.Text = "Close"
        '
        'frmSalesPrintInvoiceProcess
        '
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(624, 316)
        Me.Controls.Add(Me.lvInvoices)
        Me.Controls.Add(Me.rbPrint)
        Me.Controls.Add(Me.rbEmail)
        Me.Controls.Add(Me.rbEmailOrPrint)
        Me.Controls.Add(Me.btnProcess)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSalesPrintInvoiceProcess"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Print and E-mail Invoices"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents lvInvoices As System.Windows.Forms.ListView
    Friend WithEvents colInvoice As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCustomer As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAmount As System.Windows.Forms.ColumnHeader
    Friend WithEvents colEmail As System.Windows.Forms.ColumnHeader
    Friend WithEvents colResult As System.Windows.Forms.ColumnHeader
    Friend WithEvents rbPrint As System.Windows.Forms.RadioButton
    Friend WithEvents rbEmail As System.Windows.Forms.RadioButton
    Friend WithEvents rbEmailOrPrint As System.Windows.Forms.RadioButton
    Friend WithEvents btnProcess As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
