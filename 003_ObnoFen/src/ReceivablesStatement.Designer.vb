<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReceivablesStatement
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
        Me.fgStatement = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lblBalance = New System.Windows.Forms.Label
        Me.lblCreditRating = New System.Windows.Forms.Label
        CType(Me.fgStatement, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fgStatement
        '
        Me.fgStatement.AllowEditing = False
        Me.fgStatement.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgStatement.Name = "fgStatement"
        Me.fgStatement.Rows.Count = 1
        Me.fgStatement.Cols.Count = 7
        Me.fgStatement.Cols.Fixed = 0
        Me.fgStatement.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgStatement.TabIndex = 0
        '
        'lblBalance
        '
        Me.lblBalance.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Size = New System.Drawing.Size(600, 20)
        Me.lblBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCreditRating
        '
        Me.lblCreditRating.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblCreditRating.Name = "lblCreditRating"
        Me.lblCreditRating.Size = New System.Drawing.Size(600, 20)
        '
        'ReceivablesStatement
        '
        Me.Controls.Add(Me.fgStatement)
        Me.Controls.Add(Me.lblBalance)
        Me.Controls.Add(Me.lblCreditRating)
        Me.Name = "ReceivablesStatement"
        Me.Size = New System.Drawing.Size(600, 300)
        CType(Me.fgStatement, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents fgStatement As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblBalance As System.Windows.Forms.Label
    Friend WithEvents lblCreditRating As System.Windows.Forms.Label
End Class
