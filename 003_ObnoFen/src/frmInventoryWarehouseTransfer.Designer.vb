<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmInventoryWarehouseTransfer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInventoryWarehouseTransfer))
        Me.lblDate = New System.Windows.Forms.Label
        Me.dtpDate = New ObnoFen.ctlDateEditor
        Me.lblFrom = New System.Windows.Forms.Label
        Me.cbFrom = New ObnoFen.ctlADOFillCombo
        Me.lblTo = New System.Windows.Forms.Label
        Me.cbTo = New ObnoFen.ctlADOFillCombo
        Me.fgItems = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.btnFill = New System.Windows.Forms.Button
        Me.btnTransfer = New System.Windows.Forms.Button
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
        'lblFrom
        '
        Me.lblFrom.Location = New System.Drawing.Point(196, 12)
        Me.lblFrom.Size = New System.Drawing.Size(80, 20)
        Me.lblFrom.TabIndex = 2
        Me.lblFrom.Text = "From"
        Me.lblFrom.Name = "lblFrom"
        '
        'cbFrom
        '
        Me.cbFrom.Location = New System.Drawing.Point(278, 10)
        Me.cbFrom.Size = New System.Drawing.Size(200, 21)
        Me.cbFrom.TabIndex = 3
        Me.cbFrom.Name = "cbFrom"
        '
        'lblTo
        '
        Me.lblTo.Location = New System.Drawing.Point(492, 12)
        Me.lblTo.Size = New System.Drawing.Size(70, 20)
        Me.lblTo.TabIndex = 4
        Me.lblTo.Text = "To"
        Me.lblTo.Name = "lblTo"
        '
        'cbTo
        '
        Me.cbTo.Location = New System.Drawing.Point(564, 10)
        Me.cbTo.Size = New System.Drawing.Size(148, 21)
        Me.cbTo.TabIndex = 5
        Me.cbTo.Name = "cbTo"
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
        'btnFill
        '
        Me.btnFill.Location = New System.Drawing.Point(8, 382)
        Me.btnFill.Size = New System.Drawing.Size(90, 27)
        Me.btnFill.TabIndex = 9
        Me.btnFill.Text = "&Fill from..."
        Me.btnFill.UseVisualStyleBackColor = True
        Me.btnFill.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFill.Name = "btnFill"
        '
        'btnTransfer
        '
        Me.btnTransfer.Location = New System.Drawing.Point(556, 382)
        Me.btnTransfer.Size = New System.Drawing.Size(75, 27)
        Me.btnTransfer.TabIndex = 7
        Me.btnTransfer.Text = "&Transfer"
        Me.btnTransfer.UseVisualStyleBackColor = True
        Me.btnTransfer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTransfer.Name = "btnTransfer"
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
        'frmInventoryWarehouseTransfer
        '
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(720, 420)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnTransfer)
        Me.Controls.Add(Me.btnFill)
        Me.Controls.Add(Me.fgItems)
        Me.Controls.Add(Me.cbTo)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.cbFrom)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.lblDate)
        Me.Name = "frmInventoryWarehouseTransfer"
        Me.Text = "Warehouse Transfer"
        CType(Me.dtpDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpDate As ObnoFen.ctlDateEditor
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents cbFrom As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents cbTo As ObnoFen.ctlADOFillCombo
    Friend WithEvents fgItems As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnFill As System.Windows.Forms.Button
    Friend WithEvents btnTransfer As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
