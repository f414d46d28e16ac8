<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAgreementReserveBackload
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
        Me.lblInfo = New System.Windows.Forms.Label
        Me.lvAgreements = New System.Windows.Forms.ListView
        Me.colCustomer = New System.Windows.Forms.ColumnHeader
        Me.colLocation = New System.Windows.Forms.ColumnHeader
        Me.colAgreement = New System.Windows.Forms.ColumnHeader
        Me.colType = New System.Windows.Forms.ColumnHeader
        Me.colAmount = New System.Windows.Forms.ColumnHeader
        Me.colResult = New System.Windows.Forms.ColumnHeader
        Me.btnCreate = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblInfo.Location = New System.Drawing.Point(12, 8)
        Me.lblInfo.Size = New System.Drawing.Size(560, 32)
        Me.lblInfo.Text = "Active agreements without a reserve. A reserve is created for each one checked, for the contract amount still to be earned."
        Me.lvAgreements.CheckBoxes = True
        Me.lvAgreements.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colCustomer, Me.colLocation, Me.colAgreement, Me.colType, Me.colAmount, Me.colResult})
        Me.lvAgreements.FullRowSelect = True
        Me.lvAgreements.Location = New System.Drawing.Point(12, 44)
        Me.lvAgreements.Name = "lvAgreements"
        Me.lvAgreements.Size = New System.Drawing.Size(560, 250)
        Me.lvAgreements.View = System.Windows.Forms.View.Details
        Me.colCustomer.Text = "Customer"
        Me.colCustomer.Width = 80
        Me.colLocation.Text = "Location"
        Me.colLocation.Width = 60
        Me.colAgreement.Text = "Agreement"
        Me.colAgreement.Width = 80
        Me.colType.Text = "Type"
        Me.colType.Width = 50
        Me.colAmount.Text = "Contract"
        Me.colAmount.Width = 80
        Me.colResult.Text = "Result"
        Me.colResult.Width = 200
        Me.btnCreate.Location = New System.Drawing.Point(396, 304)
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.Size = New System.Drawing.Size(88, 24)
        Me.btnCreate.Text = "Create"
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(500, 304)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(72, 24)
        Me.btnClose.Text = "Close"
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(584, 338)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblInfo, Me.lvAgreements, Me.btnCreate, Me.btnClose})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAgreementReserveBackload"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Back-load Agreement Reserves"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents lvAgreements As System.Windows.Forms.ListView
    Friend WithEvents colCustomer As System.Windows.Forms.ColumnHeader
    Friend WithEvents colLocation As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAgreement As System.Windows.Forms.ColumnHeader
    Friend WithEvents colType As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAmount As System.Windows.Forms.ColumnHeader
    Friend WithEvents colResult As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnCreate As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
