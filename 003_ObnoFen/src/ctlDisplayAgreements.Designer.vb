<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlDisplayAgreements
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.lvAgreements = New System.Windows.Forms.ListView
        Me.colAgreement = New System.Windows.Forms.ColumnHeader
        Me.colType = New System.Windows.Forms.ColumnHeader
        Me.colContract = New System.Windows.Forms.ColumnHeader
        Me.colRenew = New System.Windows.Forms.ColumnHeader
        Me.colExpire = New System.Windows.Forms.ColumnHeader
        Me.colServiced = New System.Windows.Forms.ColumnHeader
        Me.colNextVisit = New System.Windows.Forms.ColumnHeader
        Me.colStatus = New System.Windows.Forms.ColumnHeader
        Me.SuspendLayout()
        Me.lvAgreements.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colAgreement, Me.colType, Me.colContract, Me.colRenew, Me.colExpire, Me.colServiced, Me.colNextVisit, Me.colStatus})
        Me.lvAgreements.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvAgreements.FullRowSelect = True
        Me.lvAgreements.Name = "lvAgreements"
        Me.lvAgreements.View = System.Windows.Forms.View.Details
        Me.colAgreement.Text = "Agreement"
        Me.colAgreement.Width = 80
        Me.colType.Text = "Type"
        Me.colType.Width = 50
        Me.colContract.Text = "Contract"
        Me.colContract.Width = 80
        Me.colRenew.Text = "Renewed"
        Me.colRenew.Width = 80
        Me.colExpire.Text = "Expires"
        Me.colExpire.Width = 80
        Me.colServiced.Text = "Last Serviced"
        Me.colServiced.Width = 90
        Me.colNextVisit.Text = "Next Visit"
        Me.colNextVisit.Width = 90
        Me.colStatus.Text = "Status"
        Me.colStatus.Width = 70
        Me.Controls.Add(Me.lvAgreements)
        Me.Name = "ctlDisplayAgreements"
        Me.Size = New System.Drawing.Size(640, 200)
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents lvAgreements As System.Windows.Forms.ListView
    Friend WithEvents colAgreement As System.Windows.Forms.ColumnHeader
    Friend WithEvents colType As System.Windows.Forms.ColumnHeader
    Friend WithEvents colContract As System.Windows.Forms.ColumnHeader
    Friend WithEvents colRenew As System.Windows.Forms.ColumnHeader
    Friend WithEvents colExpire As System.Windows.Forms.ColumnHeader
    Friend WithEvents colServiced As System.Windows.Forms.ColumnHeader
    Friend WithEvents colNextVisit As System.Windows.Forms.ColumnHeader
    Friend WithEvents colStatus As System.Windows.Forms.ColumnHeader
End Class
