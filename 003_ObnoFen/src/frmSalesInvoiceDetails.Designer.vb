<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSalesInvoiceDetails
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
        Me.lvDetails = New System.Windows.Forms.ListView
        Me.colName = New System.Windows.Forms.ColumnHeader
        Me.colValue = New System.Windows.Forms.ColumnHeader
        Me.SuspendLayout()
        '
        'lvDetails
        '
        Me.lvDetails.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colValue})
        Me.lvDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvDetails.FullRowSelect = True
        Me.lvDetails.Name = "lvDetails"
        Me.lvDetails.View = System.Windows.Forms.View.Details
        Me.colName.Text = "Detail"
        Me.colName.Width = 180
        Me.colValue.Text = "Value"
        Me.colValue.Width = 260
        '
        'frmSalesInvoiceDetails
        '
        Me.ClientSize = New System.Drawing.Size(460, 420)
        Me.Controls.Add(Me.lvDetails)
        Me.Name = "frmSalesInvoiceDetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Invoice Details"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents lvDetails As System.Windows.Forms.ListView
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colValue As System.Windows.Forms.ColumnHeader
End Class
