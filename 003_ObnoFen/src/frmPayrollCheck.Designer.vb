<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmPayrollCheck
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
        Me.lblEmployee = New System.Windows.Forms.Label
        Me.cbEmployee = New ObnoFen.ctlADOFillCombo
        Me.lblFrom = New System.Windows.Forms.Label
        Me.dtFrom = New ObnoFen.ctlDateEditor
        Me.fgEarnings = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.fgTaxes = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lbllblTotals = New System.Windows.Forms.Label
        Me.lblTotals = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        CType(Me.dtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgEarnings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgTaxes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblEmployee
        '
        Me.lblEmployee.Location = New System.Drawing.Point(12, 14)
        Me.lblEmployee.Size = New System.Drawing.Size(115, 20)
        Me.lblEmployee.TabIndex = 0
        Me.lblEmployee.Text = "Employee"
        Me.lblEmployee.Name = "lblEmployee"
        '
        'cbEmployee
        '
        Me.cbEmployee.Location = New System.Drawing.Point(130, 12)
        Me.cbEmployee.Size = New System.Drawing.Size(250, 21)
        Me.cbEmployee.TabIndex = 1
        Me.cbEmployee.Name = "cbEmployee"
        '
        'lblFrom
        '
        Me.lblFrom.Location = New System.Drawing.Point(12, 42)
        Me.lblFrom.Size = New System.Drawing.Size(115, 20)
        Me.lblFrom.TabIndex = 2
        Me.lblFrom.Text = "Pay period from"
        Me.lblFrom.Name = "lblFrom"
        '
        'dtFrom
        '
        Me.dtFrom.Location = New System.Drawing.Point(130, 40)
        Me.dtFrom.Size = New System.Drawing.Size(110, 21)
        Me.dtFrom.TabIndex = 3
        Me.dtFrom.Name = "dtFrom"
        '
        'fgEarnings
        '
        Me.fgEarnings.Location = New System.Drawing.Point(12, 68)
        Me.fgEarnings.Size = New System.Drawing.Size(456, 130)
        Me.fgEarnings.TabIndex = 4
        Me.fgEarnings.AllowAddNew = True
        Me.fgEarnings.AllowDelete = True
        Me.fgEarnings.ColumnInfo = "5,1,0,0,0,85,Columns:0{Width:10;}" & vbTab & "1{Name:""PayItemName"";Caption:""Pay item"";Width:160;AllowEditing:False;}" & vbTab & "2{Name:""Quantity"";Caption:""Hours"";Width:70;Style:""DataType:System.Double;TextAlign:RightCenter;"";}" & vbTab & "3{Name:""Rate"";Caption:""Rate"";Width:70;Style:""DataType:System.Double;TextAlign:RightCenter;"";}" & vbTab & "4{Name:""Amount"";Caption:""Amount"";Width:90;Style:""DataType:System.Double;TextAlign:RightCenter;"";}"
        Me.fgEarnings.Rows.Count = 1
        Me.fgEarnings.Name = "fgEarnings"
        '
        'fgTaxes
        '
        Me.fgTaxes.Location = New System.Drawing.Point(12, 206)
        Me.fgTaxes.Size = New System.Drawing.Size(456, 110)
        Me.fgTaxes.TabIndex = 5
        Me.fgTaxes.AllowAddNew = True
        Me.fgTaxes.AllowDelete = True
        Me.fgTaxes.ColumnInfo = "3,1,0,0,0,85,Columns:0{Width:10;}" & vbTab & "1{Name:""PayItemName"";Caption:""Tax / deduction"";Width:200;AllowEditing:False;}" & vbTab & "2{Name:""Amount"";Caption:""Amount"";Width:90;Style:""DataType:System.Double;TextAlign:RightCenter;"";}"
        Me.fgTaxes.Rows.Count = 1
        Me.fgTaxes.Name = "fgTaxes"
        '
        'lbllblTotals
        '
        Me.lbllblTotals.Location = New System.Drawing.Point(12, 326)
        Me.lbllblTotals.Size = New System.Drawing.Size(115, 20)
        Me.lbllblTotals.TabIndex = 6
        Me.lbllblTotals.Text = "Net pay"
        Me.lbllblTotals.Name = "lbllblTotals"
        '
        'lblTotals
        '
        Me.lblTotals.Location = New System.Drawing.Point(130, 324)
        Me.lblTotals.Size = New System.Drawing.Size(250, 21)
        Me.lblTotals.TabIndex = 7
        Me.lblTotals.Name = "lblTotals"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(312, 362)
        Me.btnOK.Size = New System.Drawing.Size(75, 27)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        Me.btnOK.Name = "btnOK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(393, 362)
        Me.btnCancel.Size = New System.Drawing.Size(75, 27)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        '
        'frmPayrollCheck
        '
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 402)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblTotals)
        Me.Controls.Add(Me.lbllblTotals)
        Me.Controls.Add(Me.fgTaxes)
        Me.Controls.Add(Me.fgEarnings)
        Me.Controls.Add(Me.dtFrom)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.cbEmployee)
        Me.Controls.Add(Me.lblEmployee)
        Me.Name = "frmPayrollCheck"
        Me.Text = "Payroll Check"
        CType(Me.dtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgEarnings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgTaxes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblEmployee As System.Windows.Forms.Label
    Friend WithEvents cbEmployee As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents dtFrom As ObnoFen.ctlDateEditor
    Friend WithEvents fgEarnings As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents fgTaxes As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lbllblTotals As System.Windows.Forms.Label
    Friend WithEvents lblTotals As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
