<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmInventoryJobTransfer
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
        Me.lblAccount = New System.Windows.Forms.Label
        Me.cbAccount = New ObnoFen.ctlADOFillCombo
        Me.fgItems = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        CType(Me.fgItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblAccount
        '
        Me.lblAccount.Location = New System.Drawing.Point(8, 12)
        Me.lblAccount.Size = New System.Drawing.Size(100, 20)
        Me.lblAccount.TabIndex = 0
        Me.lblAccount.Text = "Cost account"
        Me.lblAccount.Name = "lblAccount"
        '
        'cbAccount
        '
        Me.cbAccount.Location = New System.Drawing.Point(110, 10)
        Me.cbAccount.Size = New System.Drawing.Size(260, 21)
        Me.cbAccount.TabIndex = 1
        Me.cbAccount.Name = "cbAccount"
        '
        'fgItems
        '
        Me.fgItems.Location = New System.Drawing.Point(8, 40)
        Me.fgItems.Size = New System.Drawing.Size(504, 230)
        Me.fgItems.TabIndex = 2
        Me.fgItems.AllowEditing = False
        Me.fgItems.ColumnInfo = "5,1,0,0,0,85,Columns:0{Width:10;}" & vbTab & "1{Name:""Job"";Caption:""Job"";Width:140;}" & vbTab & "2{Name:""Item"";Caption:""Item"";Width:140;}" & vbTab & "3{Name:""Warehouse"";Caption:""Warehouse"";Width:90;}" & vbTab & "4{Name:""Quantity"";Caption:""Quantity"";Width:70;}"
        Me.fgItems.Rows.Count = 1
        Me.fgItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgItems.Name = "fgItems"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(356, 282)
        Me.btnOK.Size = New System.Drawing.Size(75, 27)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "&Transfer"
        Me.btnOK.UseVisualStyleBackColor = True
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Name = "btnOK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(437, 282)
        Me.btnCancel.Size = New System.Drawing.Size(75, 27)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Name = "btnCancel"
        '
        'frmInventoryJobTransfer
        '
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(520, 320)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.fgItems)
        Me.Controls.Add(Me.cbAccount)
        Me.Controls.Add(Me.lblAccount)
        Me.Name = "frmInventoryJobTransfer"
        Me.Text = "Inventory Job Transfer"
        CType(Me.fgItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents cbAccount As ObnoFen.ctlADOFillCombo
    Friend WithEvents fgItems As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
