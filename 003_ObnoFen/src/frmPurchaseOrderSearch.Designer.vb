<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPurchaseOrderSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPurchaseOrderSearch))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPOStart = New System.Windows.Forms.TextBox
        Me.txtPOEnd = New System.Windows.Forms.TextBox
        Me.txtDispatch = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.calPODateStart = New ObnoFen.ctlDateEditor
        Me.calPODateEnd = New ObnoFen.ctlDateEditor
        Me.calReqDateStart = New ObnoFen.ctlDateEditor
        Me.calReqDateEnd = New ObnoFen.ctlDateEditor
        Me.Label12 = New System.Windows.Forms.Label
        Me.btnSearch = New System.Windows.Forms.Button
        Me.Job = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.gridSearch = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label16 = New System.Windows.Forms.Label
        Me.cbVendor = New ObnoFen.ctlADOFillCombo
        Me.txJob = New ObnoFen.ctlAutoFillText
        Me.cbOrderPlaced = New ObnoFen.ctlAutoFillCombo
        Me.Label15 = New System.Windows.Forms.Label
        Me.cbBilled = New ObnoFen.ctlADOFillCombo
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtMemo = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.cboStatus = New ObnoFen.ctlADOFillCombo
        Me.cboBuyer = New ObnoFen.ctlADOFillCombo
        CType(Me.calPODateStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.calPODateEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.calReqDateStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.calReqDateEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Purchase order #"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(106, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "From"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(106, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "To"
        '
        'txtPOStart
        '
        Me.txtPOStart.Location = New System.Drawing.Point(142, 35)
        Me.txtPOStart.Name = "txtPOStart"
        Me.txtPOStart.Size = New System.Drawing.Size(101, 20)
        Me.txtPOStart.TabIndex = 1
        Me.txtPOStart.Text = "123451234512345"
        '
        'txtPOEnd
        '
        Me.txtPOEnd.Location = New System.Drawing.Point(142, 61)
        Me.txtPOEnd.Name = "txtPOEnd"
        Me.txtPOEnd.Size = New System.Drawing.Size(101, 20)
        Me.txtPOEnd.TabIndex = 2
        Me.txtPOEnd.Text = "123451234512345"
        '
        'txtDispatch
        '
        Me.txtDispatch.Location = New System.Drawing.Point(142, 114)
        Me.txtDispatch.Name = "txtDispatch"
        Me.txtDispatch.Size = New System.Drawing.Size(101, 20)
        Me.txtDispatch.TabIndex = 4
        Me.txtDispatch.Text = "123451234512345"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 90)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Buyer"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 117)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Dispatch"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(249, 38)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Entry date"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(319, 38)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(30, 13)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "From"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(319, 64)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(20, 13)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "To"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(249, 90)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(71, 13)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Request date"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(319, 116)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(20, 13)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "To"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(319, 90)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(30, 13)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "From"
        '
        'calPODateStart
        '
        Me.calPODateStart.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
        Me.calPODateStart.GridObject = Nothing
        Me.calPODateStart.Location = New System.Drawing.Point(355, 35)
        Me.calPODateStart.MaskInput = ""
        Me.calPODateStart.Name = "calPODateStart"
        Me.calPODateStart.Size = New System.Drawing.Size(136, 21)
        Me.calPODateStart.TabIndex = 8
        '
        'calPODateEnd
        '
        Me.calPODateEnd.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
        Me.calPODateEnd.GridObject = Nothing
        Me.calPODateEnd.Location = New System.Drawing.Point(355, 61)
        Me.calPODateEnd.MaskInput = ""
        Me.calPODateEnd.Name = "calPODateEnd"
        Me.calPODateEnd.Size = New System.Drawing.Size(136, 21)
        Me.calPODateEnd.TabIndex = 9
        '
        'calReqDateStart
        '
        Me.calReqDateStart.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
        Me.calReqDateStart.GridObject = Nothing
        Me.calReqDateStart.Location = New System.Drawing.Point(355, 87)
        Me.calReqDateStart.MaskInput = ""
        Me.calReqDateStart.Name = "calReqDateStart"
        Me.calReqDateStart.Size = New System.Drawing.Size(136, 21)
        Me.calReqDateStart.TabIndex = 10
        '
        'calReqDateEnd
        '
        Me.calReqDateEnd.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
        Me.calReqDateEnd.GridObject = Nothing
        Me.calReqDateEnd.Location = New System.Drawing.Point(355, 114)
        Me.calReqDateEnd.MaskInput = ""
        Me.calReqDateEnd.Name = "calReqDateEnd"
        Me.calReqDateEnd.Size = New System.Drawing.Size(136, 21)
        Me.calReqDateEnd.TabIndex = 11
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(13, 143)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(37, 13)
        Me.Label12.TabIndex = 20
        Me.Label12.Text = "Status"
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(355, 214)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(136, 25)
        Me.btnSearch.TabIndex = 14
        Me.btnSearch.Text = "Search"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'Job
        '
        Me.Job.AutoSize = True
        Me.Job.Location = New System.Drawing.Point(249, 144)
        Me.Job.Name = "Job"
        Me.Job.Size = New System.Drawing.Size(24, 13)
        Me.Job.TabIndex = 23
        Me.Job.Text = "Job"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(17, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(86, 22)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(109, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(86, 22)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'gridSearch
        '
        Me.gridSearch.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.gridSearch.AllowEditing = False
        Me.gridSearch.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.gridSearch.ColumnInfo = resources.GetString("gridSearch.ColumnInfo")
        Me.gridSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridSearch.ExtendLastCol = True
        Me.gridSearch.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.gridSearch.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.gridSearch.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.gridSearch.Location = New System.Drawing.Point(0, 250)
        Me.gridSearch.Name = "gridSearch"
        Me.gridSearch.Rows.Count = 1
        Me.gridSearch.Rows.DefaultSize = 17
        Me.gridSearch.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.gridSearch.Size = New System.Drawing.Size(504, 184)
        Me.gridSearch.StyleInfo = resources.GetString("gridSearch.StyleInfo")
        Me.gridSearch.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 434)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(504, 31)
        Me.Panel1.TabIndex = 2
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnOK)
        Me.Panel2.Controls.Add(Me.btnCancel)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(306, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(198, 31)
        Me.Panel2.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label16)
        Me.Panel3.Controls.Add(Me.cbVendor)
        Me.Panel3.Controls.Add(Me.txJob)
        Me.Panel3.Controls.Add(Me.cbOrderPlaced)
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Panel3.Controls.Add(Me.cbBilled)
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Controls.Add(Me.txtMemo)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.cboStatus)
        Me.Panel3.Controls.Add(Me.cboBuyer)
        Me.Panel3.Controls.Add(Me.calPODateStart)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.Job)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.txtPOStart)
        Me.Panel3.Controls.Add(Me.btnSearch)
        Me.Panel3.Controls.Add(Me.txtPOEnd)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.txtDispatch)
        Me.Panel3.Controls.Add(Me.calReqDateEnd)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.calReqDateStart)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.calPODateEnd)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(504, 250)
        Me.Panel3.TabIndex = 0
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(11, 9)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(41, 13)
        Me.Label16.TabIndex = 30
        Me.Label16.Text = "Vendor"
        '
        'cbVendor
        '
        Me.cbVendor.Colors = False
        Me.cbVendor.FormattingEnabled = True
        Me.cbVendor.Location = New System.Drawing.Point(142, 6)
        Me.cbVendor.Name = "cbVendor"
        Me.cbVendor.RequireListEntry = False
        Me.cbVendor.Size = New System.Drawing.Size(350, 21)
        Me.cbVendor.TabIndex = 0
        Me.cbVendor.Value = ""
        '
        'txJob
        '
        Me.txJob.AcceptsReturn = False
        Me.txJob.AcceptsTab = False
        Me.txJob.AutoFillFilter = ""
        Me.txJob.AutoFillFilterField = ""
        Me.txJob.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.txJob.DisconnectedMode = False
        Me.txJob.GridObject = Nothing
        Me.txJob.HideSelection = True
        Me.txJob.HighlightOnMouseDown = True
        Me.txJob.Lines = New String(-1) {}
        Me.txJob.Location = New System.Drawing.Point(355, 140)
        Me.txJob.MaxLength = 32767
        Me.txJob.Name = "txJob"
        Me.txJob.ReadOnly = False
        Me.txJob.RequireListEntry = False
        Me.txJob.SelectedText = ""
        Me.txJob.SelectionLength = 0
        Me.txJob.SelectionStart = 0
        Me.txJob.Size = New System.Drawing.Size(136, 20)
        Me.txJob.TabIndex = 12
        Me.txJob.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txJob.Value = Nothing
        '
        'cbOrderPlaced
        '
        Me.cbOrderPlaced.Colors = False
        Me.cbOrderPlaced.FormattingEnabled = True
        Me.cbOrderPlaced.Location = New System.Drawing.Point(142, 193)
        Me.cbOrderPlaced.Name = "cbOrderPlaced"
        Me.cbOrderPlaced.RequireListEntry = False
        Me.cbOrderPlaced.Size = New System.Drawing.Size(101, 21)
        Me.cbOrderPlaced.TabIndex = 7
        Me.cbOrderPlaced.Value = ""
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(11, 197)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(69, 13)
        Me.Label15.TabIndex = 28
        Me.Label15.Text = "Order Placed"
        '
        'cbBilled
        '
        Me.cbBilled.Colors = False
        Me.cbBilled.FormattingEnabled = True
        Me.cbBilled.Location = New System.Drawing.Point(355, 166)
        Me.cbBilled.Name = "cbBilled"
        Me.cbBilled.RequireListEntry = False
        Me.cbBilled.Size = New System.Drawing.Size(136, 21)
        Me.cbBilled.TabIndex = 13
        Me.cbBilled.Value = ""
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(249, 170)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(65, 13)
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "Billed Status"
        '
        'txtMemo
        '
        Me.txtMemo.Location = New System.Drawing.Point(142, 167)
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(101, 20)
        Me.txtMemo.TabIndex = 6
        Me.txtMemo.Text = "123451234512345"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(13, 170)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(65, 13)
        Me.Label13.TabIndex = 25
        Me.Label13.Text = "Memo/RMA"
        '
        'cboStatus
        '
        Me.cboStatus.Colors = False
        Me.cboStatus.FormattingEnabled = True
        Me.cboStatus.Location = New System.Drawing.Point(142, 140)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.RequireListEntry = False
        Me.cboStatus.Size = New System.Drawing.Size(101, 21)
        Me.cboStatus.TabIndex = 5
        Me.cboStatus.Value = ""
        '
        'cboBuyer
        '
        Me.cboBuyer.Colors = False
        Me.cboBuyer.FormattingEnabled = True
        Me.cboBuyer.Location = New System.Drawing.Point(142, 87)
        Me.cboBuyer.Name = "cboBuyer"
        Me.cboBuyer.RequireListEntry = False
        Me.cboBuyer.Size = New System.Drawing.Size(101, 21)
        Me.cboBuyer.TabIndex = 3
        Me.cboBuyer.Value = ""
        '
        'frmPurchaseOrderSearch
        '
        Me.AcceptButton = Me.btnSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(504, 465)
        Me.Controls.Add(Me.gridSearch)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPurchaseOrderSearch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Search for purchase order"
        CType(Me.calPODateStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.calPODateEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.calReqDateStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.calReqDateEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPOStart As System.Windows.Forms.TextBox
    Friend WithEvents txtPOEnd As System.Windows.Forms.TextBox
    Friend WithEvents txtDispatch As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents calPODateStart As ObnoFen.ctlDateEditor
    Friend WithEvents calPODateEnd As ObnoFen.ctlDateEditor
    Friend WithEvents calReqDateStart As ObnoFen.ctlDateEditor
    Friend WithEvents calReqDateEnd As ObnoFen.ctlDateEditor
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents Job As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents gridSearch As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cboStatus As ObnoFen.ctlADOFillCombo
    Friend WithEvents cboBuyer As ObnoFen.ctlADOFillCombo
    Friend WithEvents txtMemo As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cbBilled As ObnoFen.ctlADOFillCombo
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cbOrderPlaced As ObnoFen.ctlAutoFillCombo
    Friend WithEvents txJob As ObnoFen.ctlAutoFillText
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cbVendor As ObnoFen.ctlADOFillCombo
End Class
