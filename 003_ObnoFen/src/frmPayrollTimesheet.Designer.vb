<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmPayrollTimesheet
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
        Me.lblWeek = New System.Windows.Forms.Label
        Me.dtWeek = New ObnoFen.ctlDateEditor
        Me.fgEntries = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        CType(Me.dtWeek, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgEntries, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'lblWeek
        '
        Me.lblWeek.Location = New System.Drawing.Point(12, 42)
        Me.lblWeek.Size = New System.Drawing.Size(115, 20)
        Me.lblWeek.TabIndex = 2
        Me.lblWeek.Text = "Week starting"
        Me.lblWeek.Name = "lblWeek"
        '
        'dtWeek
        '
        Me.dtWeek.Location = New System.Drawing.Point(130, 40)
        Me.dtWeek.Size = New System.Drawing.Size(110, 21)
        Me.dtWeek.TabIndex = 3
        Me.dtWeek.Name = "dtWeek"
        '
        'fgEntries
        '
        Me.fgEntries.Location = New System.Drawing.Point(12, 68)
        Me.fgEntries.Size = New System.Drawing.Size(456, 220)
        Me.fgEntries.TabIndex = 4
        Me.fgEntries.AllowAddNew = True
        Me.fgEntries.AllowDelete = True
        Me.fgEntries.ColumnInfo = "7,1,0,0,0,85,Columns:0{Width:10;}" & vbTab & "1{Name:""Date"";Caption:""Date"";Width:90;Style:""DataType:System.DateTime;"";}" & vbTab & "2{Name:""PayItem"";Caption:""Wage item"";Width:140;}" & vbTab & "3{Name:""PayItemID"";Caption:""PayItemID"";Width:30;Visible:False;}" & vbTab & "4{Name:""Hours"";Caption:""Hours"";Width:60;Style:""DataType:System.Double;TextAlign:RightCenter;"";}" & vbTab & "5{Name:""Dispatch"";Caption:""Dispatch"";Width:70;}" & vbTab & "6{Name:""Desc"";Caption:""Description"";Width:160;}"
        Me.fgEntries.Rows.Count = 1
        Me.fgEntries.Name = "fgEntries"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(312, 306)
        Me.btnOK.Size = New System.Drawing.Size(75, 27)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        Me.btnOK.Name = "btnOK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(393, 306)
        Me.btnCancel.Size = New System.Drawing.Size(75, 27)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        '
        'frmPayrollTimesheet
        '
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 346)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.fgEntries)
        Me.Controls.Add(Me.dtWeek)
        Me.Controls.Add(Me.lblWeek)
        Me.Controls.Add(Me.cbEmployee)
        Me.Controls.Add(Me.lblEmployee)
        Me.Name = "frmPayrollTimesheet"
        Me.Text = "Timesheet"
        CType(Me.dtWeek, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgEntries, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblEmployee As System.Windows.Forms.Label
    Friend WithEvents cbEmployee As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblWeek As System.Windows.Forms.Label
    Friend WithEvents dtWeek As ObnoFen.ctlDateEditor
    Friend WithEvents fgEntries As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
