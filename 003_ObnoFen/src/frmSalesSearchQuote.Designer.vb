<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSalesSearchQuote
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Column1 As ObnoFen.VirtualDataList.Column = New ObnoFen.VirtualDataList.Column
        Dim Column2 As ObnoFen.VirtualDataList.Column = New ObnoFen.VirtualDataList.Column
        Dim Column3 As ObnoFen.VirtualDataList.Column = New ObnoFen.VirtualDataList.Column
        Dim Column4 As ObnoFen.VirtualDataList.Column = New ObnoFen.VirtualDataList.Column
        Dim Column5 As ObnoFen.VirtualDataList.Column = New ObnoFen.VirtualDataList.Column
        Dim Column6 As ObnoFen.VirtualDataList.Column = New ObnoFen.VirtualDataList.Column
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSalesSearchQuote))
        Me.btnOK = New System.Windows.Forms.Button
        Me.ctlList = New ObnoFen.VirtualDataList.VirtualDataList
        Me.pnlSearch = New System.Windows.Forms.Panel
        Me.tbCustomer = New ObnoFen.AutoFillCustomer
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.pnlButtons = New System.Windows.Forms.Panel
        Me.pnlSearch.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(493, 6)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(65, 28)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'ctlList
        '
        Me.ctlList.BackColor = System.Drawing.SystemColors.Window
        Column1.Caption = "Date"
        Column1.Name = "InvDate"
        Column1.StringFormat = "short date"
        Column1.Width = 60
        Column2.Caption = "Quote"
        Column2.Name = "Invoice"
        Column2.StringFormat = ""
        Column2.Width = 100
        Column3.Caption = "Customer"
        Column3.Name = "Name"
        Column3.StringFormat = ""
        Column3.Width = 140
        Column4.Caption = "Job"
        Column4.Name = "JobNumber"
        Column4.StringFormat = ""
        Column4.Width = 130
        Column5.Caption = "Status"
        Column5.Name = "Status"
        Column5.StringFormat = "Translate:0=Pending|100=Accepted|200=Rejected|"
        Column5.Width = 100
        Column6.Caption = "Amount"
        Column6.Name = "InvAmount"
        Column6.StringFormat = "######0.00"
        Column6.Width = 10
        Me.ctlList.Columns.AddRange(New ObnoFen.VirtualDataList.Column() {Column1, Column2, Column3, Column4, Column5, Column6})
        Me.ctlList.DataSource = Nothing
        Me.ctlList.DataView = Nothing
        Me.ctlList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlList.HeaderBackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.ctlList.HeaderFont = New System.Drawing.Font("Arial", 8.0!)
        Me.ctlList.HeaderForeColor = System.Drawing.Color.Black
        Me.ctlList.HorizontalLine = False
        Me.ctlList.HorizontalLineColor = System.Drawing.Color.LightGray
        Me.ctlList.ImageResourceObj = Nothing
        Me.ctlList.ListIndex = 0
        Me.ctlList.Location = New System.Drawing.Point(0, 0)
        Me.ctlList.Name = "ctlList"
        Me.ctlList.SelectedBackColor = System.Drawing.SystemColors.Highlight
        Me.ctlList.SelectedForeColor = System.Drawing.SystemColors.HighlightText
        Me.ctlList.SelFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlList.Size = New System.Drawing.Size(641, 358)
        Me.ctlList.TabIndex = 0
        Me.ctlList.VerticalLine = False
        Me.ctlList.VerticalLineColor = System.Drawing.Color.LightGray
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.tbCustomer)
        Me.pnlSearch.Controls.Add(Me.Label1)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlSearch.Location = New System.Drawing.Point(0, 358)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(641, 40)
        Me.pnlSearch.TabIndex = 1
        '
        'tbCustomer
        '
        Me.tbCustomer.AcceptsReturn = False
        Me.tbCustomer.AcceptsTab = False
        Me.tbCustomer.AutoFillCustomerSearchType = CustSearch.CustSearchTypeEnum.CustomerOnly
        Me.tbCustomer.AutoLockNumber = False
        Me.tbCustomer.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.tbCustomer.DefaultSearch = 2
        Me.tbCustomer.DisconnectedMode = False
        Me.tbCustomer.HideSelection = True
        Me.tbCustomer.Lines = New String(-1) {}
        Me.tbCustomer.Location = New System.Drawing.Point(82, 11)
        Me.tbCustomer.MaxLength = 32767
        Me.tbCustomer.Name = "tbCustomer"
        Me.tbCustomer.Number = ""
        Me.tbCustomer.ReadOnly = False
        Me.tbCustomer.SelectedText = ""
        Me.tbCustomer.SelectionLength = 0
        Me.tbCustomer.SelectionStart = 0
        Me.tbCustomer.Size = New System.Drawing.Size(547, 20)
        Me.tbCustomer.TabIndex = 1
        Me.tbCustomer.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.tbCustomer.Value = Nothing
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Customer"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(564, 6)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(65, 28)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.btnOK)
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.Location = New System.Drawing.Point(0, 398)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(641, 40)
        Me.pnlButtons.TabIndex = 2
        '
        'frmSalesSearchQuote
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(641, 438)
        Me.Controls.Add(Me.ctlList)
        Me.Controls.Add(Me.pnlSearch)
        Me.Controls.Add(Me.pnlButtons)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmSalesSearchQuote"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Search"
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents ctlList As ObnoFen.VirtualDataList.VirtualDataList
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents tbCustomer As ObnoFen.AutoFillCustomer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
End Class
