<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmPayrollTimeEntryFlow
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
        Me.lblStart = New System.Windows.Forms.Label
        Me.dtStart = New ObnoFen.ctlDateEditor
        Me.lblEnd = New System.Windows.Forms.Label
        Me.dtEnd = New ObnoFen.ctlDateEditor
        Me.fgTime = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        CType(Me.dtStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblStart
        '
        Me.lblStart.Location = New System.Drawing.Point(12, 14)
        Me.lblStart.Size = New System.Drawing.Size(115, 20)
        Me.lblStart.TabIndex = 0
        Me.lblStart.Text = "From"
        Me.lblStart.Name = "lblStart"
        '
        'dtStart
        '
        Me.dtStart.Location = New System.Drawing.Point(130, 12)
        Me.dtStart.Size = New System.Drawing.Size(110, 21)
        Me.dtStart.TabIndex = 1
        Me.dtStart.Name = "dtStart"
        '
        'lblEnd
        '
        Me.lblEnd.Location = New System.Drawing.Point(12, 42)
        Me.lblEnd.Size = New System.Drawing.Size(115, 20)
        Me.lblEnd.TabIndex = 2
        Me.lblEnd.Text = "To"
        Me.lblEnd.Name = "lblEnd"
        '
        'dtEnd
        '
        Me.dtEnd.Location = New System.Drawing.Point(130, 40)
        Me.dtEnd.Size = New System.Drawing.Size(110, 21)
        Me.dtEnd.TabIndex = 3
        Me.dtEnd.Name = "dtEnd"
        '
        'fgTime
        '
        Me.fgTime.Location = New System.Drawing.Point(12, 68)
        Me.fgTime.Size = New System.Drawing.Size(456, 240)
        Me.fgTime.TabIndex = 4
        Me.fgTime.AllowAddNew = True
        Me.fgTime.AllowDelete = True
        Me.fgTime.ColumnInfo = "8,1,0,0,0,85,Columns:0{Width:10;}" & vbTab & "1{Name:""Create"";Caption:""Create"";Width:50;Style:""DataType:System.Boolean;"";}" & vbTab & "2{Name:""EmpNo"";Caption:""Employee"";Width:80;AllowEditing:False;}" & vbTab & "3{Name:""Date"";Caption:""Date"";Width:90;Style:""DataType:System.DateTime;"";AllowEditing:False;}" & vbTab & "4{Name:""Dispatch"";Caption:""Dispatch"";Width:80;AllowEditing:False;}" & vbTab & "5{Name:""Hours"";Caption:""Hours"";Width:60;Style:""DataType:System.Double;TextAlign:RightCenter;"";}" & vbTab & "6{Name:""PayItemID"";Caption:""PayItemID"";Width:30;Visible:False;}" & vbTab & "7{Name:""Desc"";Caption:""Description"";Width:150;AllowEditing:False;}"
        Me.fgTime.Rows.Count = 1
        Me.fgTime.Name = "fgTime"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(312, 326)
        Me.btnOK.Size = New System.Drawing.Size(75, 27)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        Me.btnOK.Name = "btnOK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(393, 326)
        Me.btnCancel.Size = New System.Drawing.Size(75, 27)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        '
        'frmPayrollTimeEntryFlow
        '
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 366)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.fgTime)
        Me.Controls.Add(Me.dtEnd)
        Me.Controls.Add(Me.lblEnd)
        Me.Controls.Add(Me.dtStart)
        Me.Controls.Add(Me.lblStart)
        Me.Name = "frmPayrollTimeEntryFlow"
        Me.Text = "Time from Dispatches"
        CType(Me.dtStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents dtStart As ObnoFen.ctlDateEditor
    Friend WithEvents lblEnd As System.Windows.Forms.Label
    Friend WithEvents dtEnd As ObnoFen.ctlDateEditor
    Friend WithEvents fgTime As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
