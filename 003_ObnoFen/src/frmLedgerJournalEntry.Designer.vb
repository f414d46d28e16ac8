<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmLedgerJournalEntry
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLedgerJournalEntry))
        Me.lblDate = New System.Windows.Forms.Label
        Me.dtpDate = New ObnoFen.ctlDateEditor
        Me.lblRef = New System.Windows.Forms.Label
        Me.txtRef = New System.Windows.Forms.TextBox
        Me.lblBank = New System.Windows.Forms.Label
        Me.cbBank = New ObnoFen.ctlADOFillCombo
        Me.lblDesc = New System.Windows.Forms.Label
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.lblVendor = New System.Windows.Forms.Label
        Me.cbVendor = New ObnoFen.ctlADOFillCombo
        Me.lblDue = New System.Windows.Forms.Label
        Me.dtpDue = New ObnoFen.ctlDateEditor
        Me.fgLines = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lblTotals = New System.Windows.Forms.Label
        Me.btnMemorize = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        CType(Me.dtpDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpDue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgLines, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDate
        '
        Me.lblDate.Location = New System.Drawing.Point(8, 12)
        Me.lblDate.Size = New System.Drawing.Size(80, 20)
        Me.lblDate.TabIndex = 0
        Me.lblDate.Text = "Date"
        Me.lblDate.Name = "lblDate"
        '
        'dtpDate
        '
        Me.dtpDate.Location = New System.Drawing.Point(92, 12)
        Me.dtpDate.Size = New System.Drawing.Size(110, 21)
        Me.dtpDate.TabIndex = 1
        Me.dtpDate.Name = "dtpDate"
        '
        'lblRef
        '
        Me.lblRef.Location = New System.Drawing.Point(220, 12)
        Me.lblRef.Size = New System.Drawing.Size(80, 20)
        Me.lblRef.TabIndex = 2
        Me.lblRef.Text = "Reference"
        Me.lblRef.Name = "lblRef"
        '
        'txtRef
        '
        Me.txtRef.Location = New System.Drawing.Point(304, 12)
        Me.txtRef.Size = New System.Drawing.Size(120, 20)
        Me.txtRef.TabIndex = 3
        Me.txtRef.Name = "txtRef"
        '
        'lblBank
        '
        Me.lblBank.Location = New System.Drawing.Point(440, 12)
        Me.lblBank.Size = New System.Drawing.Size(70, 20)
        Me.lblBank.TabIndex = 4
        Me.lblBank.Text = "Account"
        Me.lblBank.Name = "lblBank"
        '
        'cbBank
        '
        Me.cbBank.Location = New System.Drawing.Point(514, 12)
        Me.cbBank.Size = New System.Drawing.Size(176, 21)
        Me.cbBank.TabIndex = 5
        Me.cbBank.Name = "cbBank"
        '
        'lblDesc
        '
        Me.lblDesc.Location = New System.Drawing.Point(8, 40)
        Me.lblDesc.Size = New System.Drawing.Size(80, 20)
        Me.lblDesc.TabIndex = 6
        Me.lblDesc.Text = "Description"
        Me.lblDesc.Name = "lblDesc"
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(92, 40)
        Me.txtDesc.Size = New System.Drawing.Size(332, 20)
        Me.txtDesc.TabIndex = 7
        Me.txtDesc.Name = "txtDesc"
        '
        'lblVendor
        '
        Me.lblVendor.Location = New System.Drawing.Point(440, 40)
        Me.lblVendor.Size = New System.Drawing.Size(70, 20)
        Me.lblVendor.TabIndex = 8
        Me.lblVendor.Text = "Vendor"
        Me.lblVendor.Name = "lblVendor"
        '
        'cbVendor
        '
        Me.cbVendor.Location = New System.Drawing.Point(514, 40)
        Me.cbVendor.Size = New System.Drawing.Size(176, 21)
        Me.cbVendor.TabIndex = 9
        Me.cbVendor.Name = "cbVendor"
        '
        'lblDue
        '
        Me.lblDue.Location = New System.Drawing.Point(440, 68)
        Me.lblDue.Size = New System.Drawing.Size(70, 20)
        Me.lblDue.TabIndex = 10
        Me.lblDue.Text = "Due date"
        Me.lblDue.Name = "lblDue"
        '
        'dtpDue
        '
        Me.dtpDue.Location = New System.Drawing.Point(514, 68)
        Me.dtpDue.Size = New System.Drawing.Size(110, 21)
        Me.dtpDue.TabIndex = 11
        Me.dtpDue.Name = "dtpDue"
        '
        'fgLines
        '
        Me.fgLines.Location = New System.Drawing.Point(8, 98)
        Me.fgLines.Size = New System.Drawing.Size(682, 262)
        Me.fgLines.TabIndex = 12
        Me.fgLines.AllowAddNew = True
        Me.fgLines.ColumnInfo = resources.GetString("fgLines.ColumnInfo")
        Me.fgLines.Rows.Count = 1
        Me.fgLines.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgLines.Name = "fgLines"
        '
        'lblTotals
        '
        Me.lblTotals.Location = New System.Drawing.Point(8, 372)
        Me.lblTotals.Size = New System.Drawing.Size(400, 20)
        Me.lblTotals.TabIndex = 13
        Me.lblTotals.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotals.Name = "lblTotals"
        '
        'btnMemorize
        '
        Me.btnMemorize.Location = New System.Drawing.Point(450, 382)
        Me.btnMemorize.Size = New System.Drawing.Size(75, 27)
        Me.btnMemorize.TabIndex = 14
        Me.btnMemorize.Text = "&Memorize"
        Me.btnMemorize.UseVisualStyleBackColor = True
        Me.btnMemorize.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMemorize.Name = "btnMemorize"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(533, 382)
        Me.btnSave.Size = New System.Drawing.Size(75, 27)
        Me.btnSave.TabIndex = 15
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = True
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Name = "btnSave"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(615, 382)
        Me.btnCancel.Size = New System.Drawing.Size(75, 27)
        Me.btnCancel.TabIndex = 16
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Name = "btnCancel"
        '
        'frmLedgerJournalEntry
        '
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.KeyPreview = True
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 420)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnMemorize)
        Me.Controls.Add(Me.lblTotals)
        Me.Controls.Add(Me.fgLines)
        Me.Controls.Add(Me.dtpDue)
        Me.Controls.Add(Me.lblDue)
        Me.Controls.Add(Me.cbVendor)
        Me.Controls.Add(Me.lblVendor)
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.lblDesc)
        Me.Controls.Add(Me.cbBank)
        Me.Controls.Add(Me.lblBank)
        Me.Controls.Add(Me.txtRef)
        Me.Controls.Add(Me.lblRef)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.lblDate)
        Me.Name = "frmLedgerJournalEntry"
        Me.Text = "General Journal Entry"
        CType(Me.dtpDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpDue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgLines, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpDate As ObnoFen.ctlDateEditor
    Friend WithEvents lblRef As System.Windows.Forms.Label
    Friend WithEvents txtRef As System.Windows.Forms.TextBox
    Friend WithEvents lblBank As System.Windows.Forms.Label
    Friend WithEvents cbBank As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents lblVendor As System.Windows.Forms.Label
    Friend WithEvents cbVendor As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblDue As System.Windows.Forms.Label
    Friend WithEvents dtpDue As ObnoFen.ctlDateEditor
    Friend WithEvents fgLines As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblTotals As System.Windows.Forms.Label
    Friend WithEvents btnMemorize As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
