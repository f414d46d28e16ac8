<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmInvMarkupCodes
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
        Me.lblName = New System.Windows.Forms.Label
        Me.tbName = New System.Windows.Forms.TextBox
        Me.fgRanges = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        CType(Me.fgRanges, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(12, 14)
        Me.lblName.Size = New System.Drawing.Size(115, 20)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Markup code"
        Me.lblName.Name = "lblName"
        '
        'tbName
        '
        Me.tbName.Location = New System.Drawing.Point(130, 12)
        Me.tbName.Size = New System.Drawing.Size(150, 21)
        Me.tbName.TabIndex = 1
        Me.tbName.Name = "tbName"
        '
        'fgRanges
        '
        Me.fgRanges.Location = New System.Drawing.Point(12, 40)
        Me.fgRanges.Size = New System.Drawing.Size(456, 180)
        Me.fgRanges.TabIndex = 2
        Me.fgRanges.AllowAddNew = True
        Me.fgRanges.AllowDelete = True
        Me.fgRanges.ColumnInfo = "6,1,0,0,0,85,Columns:0{Width:10;}" & vbTab & "1{Name:""MoreThan"";Caption:""If cost more than"";Width:100;Style:""DataType:System.Double;TextAlign:RightCenter;"";}" & vbTab & "2{Name:""LessThan"";Caption:""and less than"";Width:100;Style:""DataType:System.Double;TextAlign:RightCenter;"";}" & vbTab & "3{Name:""PriceA"";Caption:""Markup % A"";Width:70;Style:""DataType:System.Double;TextAlign:RightCenter;"";}" & vbTab & "4{Name:""PriceB"";Caption:""Markup % B"";Width:70;Style:""DataType:System.Double;TextAlign:RightCenter;"";}" & vbTab & "5{Name:""PriceC"";Caption:""Markup % C"";Width:70;Style:""DataType:System.Double;TextAlign:RightCenter;"";}"
        Me.fgRanges.Rows.Count = 1
        Me.fgRanges.Name = "fgRanges"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(312, 238)
        Me.btnOK.Size = New System.Drawing.Size(75, 27)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        Me.btnOK.Name = "btnOK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(393, 238)
        Me.btnCancel.Size = New System.Drawing.Size(75, 27)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        '
        'frmInvMarkupCodes
        '
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 278)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.fgRanges)
        Me.Controls.Add(Me.tbName)
        Me.Controls.Add(Me.lblName)
        Me.Name = "frmInvMarkupCodes"
        Me.Text = "Markup Code"
        CType(Me.fgRanges, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents tbName As System.Windows.Forms.TextBox
    Friend WithEvents fgRanges As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
