<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmPurchaseOrderFlow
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
        Me.fgParts = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        CType(Me.fgParts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fgParts
        '
        Me.fgParts.Location = New System.Drawing.Point(12, 12)
        Me.fgParts.Size = New System.Drawing.Size(456, 300)
        Me.fgParts.TabIndex = 0
        Me.fgParts.AllowAddNew = True
        Me.fgParts.AllowDelete = True
        Me.fgParts.ColumnInfo = "11,1,0,0,0,85,Columns:0{Width:10;}" & vbTab & "1{Name:""Order"";Caption:""Order"";Width:45;Style:""DataType:System.Boolean;"";}" & vbTab & "2{Name:""Part"";Caption:""Part"";Width:110;AllowEditing:False;}" & vbTab & "3{Name:""ItemID"";Caption:""ItemID"";Width:30;Visible:False;}" & vbTab & "4{Name:""Desc"";Caption:""Description"";Width:170;AllowEditing:False;}" & vbTab & "5{Name:""Quantity"";Caption:""Quantity"";Width:60;Style:""DataType:System.Double;TextAlign:RightCenter;"";}" & vbTab & "6{Name:""WH"";Caption:""Warehouse"";Width:70;}" & vbTab & "7{Name:""Vendor"";Caption:""Vendor"";Width:110;}" & vbTab & "8{Name:""JobID"";Caption:""JobID"";Width:30;Visible:False;}" & vbTab & "9{Name:""JobClassID"";Caption:""JobClassID"";Width:30;Visible:False;}" & vbTab & "10{Name:""DeptID"";Caption:""DeptID"";Width:30;Visible:False;}"
        Me.fgParts.Rows.Count = 1
        Me.fgParts.Name = "fgParts"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(312, 330)
        Me.btnOK.Size = New System.Drawing.Size(75, 27)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "&Create Orders"
        Me.btnOK.UseVisualStyleBackColor = True
        Me.btnOK.Name = "btnOK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(393, 330)
        Me.btnCancel.Size = New System.Drawing.Size(75, 27)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        '
        'frmPurchaseOrderFlow
        '
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 370)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.fgParts)
        Me.Name = "frmPurchaseOrderFlow"
        Me.Text = "Order Parts"
        CType(Me.fgParts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fgParts As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
