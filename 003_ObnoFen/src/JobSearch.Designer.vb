<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class JobSearch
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
        Me.lblFind = New System.Windows.Forms.Label
        Me.txtFind = New System.Windows.Forms.TextBox
        Me.btnSearch = New System.Windows.Forms.Button
        Me.fgJobs = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        CType(Me.fgJobs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblFind
        '
        Me.lblFind.Location = New System.Drawing.Point(8, 12)
        Me.lblFind.Size = New System.Drawing.Size(70, 20)
        Me.lblFind.TabIndex = 0
        Me.lblFind.Text = "Job name"
        Me.lblFind.Name = "lblFind"
        '
        'txtFind
        '
        Me.txtFind.Location = New System.Drawing.Point(80, 12)
        Me.txtFind.Size = New System.Drawing.Size(320, 20)
        Me.txtFind.TabIndex = 1
        Me.txtFind.Name = "txtFind"
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(410, 9)
        Me.btnSearch.Size = New System.Drawing.Size(100, 25)
        Me.btnSearch.TabIndex = 2
        Me.btnSearch.Text = "&Search"
        Me.btnSearch.UseVisualStyleBackColor = True
        Me.btnSearch.Name = "btnSearch"
        '
        'fgJobs
        '
        Me.fgJobs.Location = New System.Drawing.Point(8, 42)
        Me.fgJobs.Size = New System.Drawing.Size(502, 240)
        Me.fgJobs.TabIndex = 3
        Me.fgJobs.AllowEditing = False
        Me.fgJobs.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgJobs.ColumnInfo = "4,1,0,0,0,85,Columns:0{Width:10;}" & vbTab & "1{Name:""JobID"";Caption:""Job ID"";Width:80;}" & vbTab & "2{Name:""Name"";Caption:""Job"";Width:250;}" & vbTab & "3{Name:""CustNo"";Caption:""Customer"";Width:100;}"
        Me.fgJobs.Rows.Count = 1
        Me.fgJobs.Name = "fgJobs"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(354, 292)
        Me.btnOK.Size = New System.Drawing.Size(75, 27)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        Me.btnOK.Name = "btnOK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(435, 292)
        Me.btnCancel.Size = New System.Drawing.Size(75, 27)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        '
        'JobSearch
        '
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(520, 330)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.fgJobs)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.txtFind)
        Me.Controls.Add(Me.lblFind)
        Me.Name = "JobSearch"
        Me.Text = "Job Search"
        CType(Me.fgJobs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFind As System.Windows.Forms.Label
    Friend WithEvents txtFind As System.Windows.Forms.TextBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents fgJobs As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
