<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmLedgerBudget
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblFiscal = New System.Windows.Forms.Label
        Me.cbFiscal = New System.Windows.Forms.ComboBox
        Me.lblDept = New System.Windows.Forms.Label
        Me.cbDept = New ObnoFen.ctlADOFillCombo
        Me.fgBudget = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        CType(Me.fgBudget, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblFiscal
        '
        Me.lblFiscal.Location = New System.Drawing.Point(8, 12)
        Me.lblFiscal.Size = New System.Drawing.Size(80, 20)
        Me.lblFiscal.TabIndex = 0
        Me.lblFiscal.Text = "Fiscal year"
        Me.lblFiscal.Name = "lblFiscal"
        '
        'cbFiscal
        '
        Me.cbFiscal.Location = New System.Drawing.Point(92, 10)
        Me.cbFiscal.Size = New System.Drawing.Size(140, 21)
        Me.cbFiscal.TabIndex = 1
        Me.cbFiscal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFiscal.Name = "cbFiscal"
        '
        'lblDept
        '
        Me.lblDept.Location = New System.Drawing.Point(250, 12)
        Me.lblDept.Size = New System.Drawing.Size(80, 20)
        Me.lblDept.TabIndex = 2
        Me.lblDept.Text = "Department"
        Me.lblDept.Name = "lblDept"
        '
        'cbDept
        '
        Me.cbDept.Location = New System.Drawing.Point(334, 10)
        Me.cbDept.Size = New System.Drawing.Size(200, 21)
        Me.cbDept.TabIndex = 3
        Me.cbDept.Name = "cbDept"
        '
        'fgBudget
        '
        Me.fgBudget.Location = New System.Drawing.Point(8, 40)
        Me.fgBudget.Size = New System.Drawing.Size(744, 350)
        Me.fgBudget.TabIndex = 4
        Me.fgBudget.Rows.Count = 1
        Me.fgBudget.Cols.Count = 1
        Me.fgBudget.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgBudget.Name = "fgBudget"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(596, 402)
        Me.btnSave.Size = New System.Drawing.Size(75, 27)
        Me.btnSave.TabIndex = 5
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = True
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Name = "btnSave"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(677, 402)
        Me.btnCancel.Size = New System.Drawing.Size(75, 27)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Name = "btnCancel"
        '
        'frmLedgerBudget
        '
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 440)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.fgBudget)
        Me.Controls.Add(Me.cbDept)
        Me.Controls.Add(Me.lblDept)
        Me.Controls.Add(Me.cbFiscal)
        Me.Controls.Add(Me.lblFiscal)
        Me.Name = "frmLedgerBudget"
        Me.Text = "Budgets"
        CType(Me.fgBudget, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFiscal As System.Windows.Forms.Label
    Friend WithEvents cbFiscal As System.Windows.Forms.ComboBox
    Friend WithEvents lblDept As System.Windows.Forms.Label
    Friend WithEvents cbDept As ObnoFen.ctlADOFillCombo
    Friend WithEvents fgBudget As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
