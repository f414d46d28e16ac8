<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmInventoryAdjustment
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInventoryAdjustment))
        Me.lblDate = New System.Windows.Forms.Label
        Me.dtpDate = New ObnoFen.ctlDateEditor
        Me.lblAccount = New System.Windows.Forms.Label
        Me.cbAccount = New ObnoFen.ctlADOFillCombo
        Me.lblDept = New System.Windows.Forms.Label
        Me.cbDept = New ObnoFen.ctlADOFillCombo
        Me.fgItems = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.btnAdjust = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        CType(Me.dtpDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDate
        '
        Me.lblDate.Location = New System.Drawing.Point(8, 12)
        Me.lblDate.Size = New System.Drawing.Size(60, 20)
        Me.lblDate.TabIndex = 0
        Me.lblDate.Text = "Date"
        Me.lblDate.Name = "lblDate"
        '
        'dtpDate
        '
        Me.dtpDate.Location = New System.Drawing.Point(70, 10)
        Me.dtpDate.Size = New System.Drawing.Size(110, 21)
        Me.dtpDate.TabIndex = 1
        Me.dtpDate.Name = "dtpDate"
        '
        'lblAccount
        '
        Me.lblAccount.Location = New System.Drawing.Point(196, 12)
        Me.lblAccount.Size = New System.Drawing.Size(80, 20)
        Me.lblAccount.TabIndex = 2
        Me.lblAccount.Text = "Cost account"
        Me.lblAccount.Name = "lblAccount"
        '
        'cbAccount
        '
        Me.cbAccount.Location = New System.Drawing.Point(278, 10)
        Me.cbAccount.Size = New System.Drawing.Size(200, 21)
        Me.cbAccount.TabIndex = 3
        Me.cbAccount.Name = "cbAccount"
        '
        'lblDept
        '
        Me.lblDept.Location = New System.Drawing.Point(492, 12)
        Me.lblDept.Size = New System.Drawing.Size(70, 20)
        Me.lblDept.TabIndex = 4
        Me.lblDept.Text = "Department"
        Me.lblDept.Name = "lblDept"
        '
        'cbDept
        '
        Me.cbDept.Location = New System.Drawing.Point(564, 10)
        Me.cbDept.Size = New System.Drawing.Size(148, 21)
        Me.cbDept.TabIndex = 5
        Me.cbDept.Name = "cbDept"
        '
        'fgItems
        '
        Me.fgItems.Location = New System.Drawing.Point(8, 40)
        Me.fgItems.Size = New System.Drawing.Size(704, 330)
        Me.fgItems.TabIndex = 6
        Me.fgItems.AllowAddNew = True
        Me.fgItems.ColumnInfo = resources.GetString("fgItems.ColumnInfo")
        Me.fgItems.Rows.Count = 1
        Me.fgItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgItems.Name = "fgItems"
        '
        'btnAdjust
        '
        Me.btnAdjust.Location = New System.Drawing.Point(556, 382)
        Me.btnAdjust.Size = New System.Drawing.Size(75, 27)
        Me.btnAdjust.TabIndex = 7
        Me.btnAdjust.Text = "&Adjust"
        Me.btnAdjust.UseVisualStyleBackColor = True
        Me.btnAdjust.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdjust.Name = "btnAdjust"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(637, 382)
        Me.btnCancel.Size = New System.Drawing.Size(75, 27)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Name = "btnCancel"
        '
        'frmInventoryAdjustment
        '
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(720, 420)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnAdjust)
        Me.Controls.Add(Me.fgItems)
        Me.Controls.Add(Me.cbDept)
        Me.Controls.Add(Me.lblDept)
        Me.Controls.Add(Me.cbAccount)
        Me.Controls.Add(Me.lblAccount)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.lblDate)
        Me.Name = "frmInventoryAdjustment"
        Me.Text = "Inventory Adjustment"
        CType(Me.dtpDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpDate As ObnoFen.ctlDateEditor
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents cbAccount As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblDept As System.Windows.Forms.Label
    Friend WithEvents cbDept As ObnoFen.ctlADOFillCombo
    Friend WithEvents fgItems As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnAdjust As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
