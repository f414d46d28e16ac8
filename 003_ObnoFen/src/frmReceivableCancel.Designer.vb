<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReceivableCancel
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReceivableCancel))
		Me.cmdHelp = New System.Windows.Forms.Button()
		Me.cmdCancelCredit = New System.Windows.Forms.Button()
		Me.cmdCancelCheck = New System.Windows.Forms.Button()
		Me.cmdExit = New System.Windows.Forms.Button()
		Me.cmdClear = New System.Windows.Forms.Button()
		Me._lbl_2 = New System.Windows.Forms.Label()
		Me._lbl_1 = New System.Windows.Forms.Label()
		Me.gridCheck = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.gridCredit = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me._lbl_0 = New System.Windows.Forms.Label()
		Me.txtCustNo = New ObnoFen.AutoFillCustomer()
		Me.objAddressFrame = New ObnoFen.ctlAddressFrame()
		CType(Me.gridCheck, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.gridCredit, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'cmdHelp
		'
		Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
		Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdHelp.Location = New System.Drawing.Point(12, 360)
		Me.cmdHelp.Name = "cmdHelp"
		Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdHelp.Size = New System.Drawing.Size(65, 25)
		Me.cmdHelp.TabIndex = 5
		Me.cmdHelp.TabStop = False
		Me.cmdHelp.Text = "Help"
		Me.cmdHelp.UseVisualStyleBackColor = False
		'
		'cmdCancelCredit
		'
		Me.cmdCancelCredit.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancelCredit.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancelCredit.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdCancelCredit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancelCredit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancelCredit.Location = New System.Drawing.Point(259, 312)
		Me.cmdCancelCredit.Name = "cmdCancelCredit"
		Me.cmdCancelCredit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancelCredit.Size = New System.Drawing.Size(233, 24)
		Me.cmdCancelCredit.TabIndex = 4
		Me.cmdCancelCredit.Text = "Cancel Selected Credit"
		Me.cmdCancelCredit.UseVisualStyleBackColor = False
		'
		'cmdCancelCheck
		'
		Me.cmdCancelCheck.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancelCheck.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancelCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdCancelCheck.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancelCheck.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancelCheck.Location = New System.Drawing.Point(12, 312)
		Me.cmdCancelCheck.Name = "cmdCancelCheck"
		Me.cmdCancelCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancelCheck.Size = New System.Drawing.Size(232, 24)
		Me.cmdCancelCheck.TabIndex = 3
		Me.cmdCancelCheck.Text = "Cancel Selected Check"
		Me.cmdCancelCheck.UseVisualStyleBackColor = False
		'
		'cmdExit
		'
		Me.cmdExit.BackColor = System.Drawing.SystemColors.Control
		Me.cmdExit.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdExit.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdExit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdExit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExit.Location = New System.Drawing.Point(425, 360)
		Me.cmdExit.Name = "cmdExit"
		Me.cmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExit.Size = New System.Drawing.Size(65, 25)
		Me.cmdExit.TabIndex = 7
		Me.cmdExit.Text = "E&xit"
		Me.cmdExit.UseVisualStyleBackColor = False
		'
		'cmdClear
		'
		Me.cmdClear.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClear.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClear.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdClear.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdClear.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClear.Location = New System.Drawing.Point(353, 360)
		Me.cmdClear.Name = "cmdClear"
		Me.cmdClear.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClear.Size = New System.Drawing.Size(65, 25)
		Me.cmdClear.TabIndex = 6
		Me.cmdClear.Text = "&Clear"
		Me.cmdClear.UseVisualStyleBackColor = False
		'
		'_lbl_2
		'
		Me._lbl_2.BackColor = System.Drawing.Color.Transparent
		Me._lbl_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(213, Byte), Integer))
		Me._lbl_2.Location = New System.Drawing.Point(259, 110)
		Me._lbl_2.Name = "_lbl_2"
		Me._lbl_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_2.Size = New System.Drawing.Size(233, 21)
		Me._lbl_2.TabIndex = 19
		Me._lbl_2.Text = "Credits"
		Me._lbl_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lbl_1
		'
		Me._lbl_1.BackColor = System.Drawing.Color.Transparent
		Me._lbl_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(213, Byte), Integer))
		Me._lbl_1.Location = New System.Drawing.Point(12, 110)
		Me._lbl_1.Name = "_lbl_1"
		Me._lbl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_1.Size = New System.Drawing.Size(232, 21)
		Me._lbl_1.TabIndex = 18
		Me._lbl_1.Text = "Checks"
		Me._lbl_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'gridCheck
		'
		Me.gridCheck.AllowEditing = False
		Me.gridCheck.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
		Me.gridCheck.ColumnInfo = resources.GetString("gridCheck.ColumnInfo")
		Me.gridCheck.ExtendLastCol = True
		Me.gridCheck.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
		Me.gridCheck.Location = New System.Drawing.Point(12, 125)
		Me.gridCheck.Name = "gridCheck"
		Me.gridCheck.Rows.Count = 2
		Me.gridCheck.Rows.DefaultSize = 17
		Me.gridCheck.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.gridCheck.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
		Me.gridCheck.Size = New System.Drawing.Size(232, 181)
		Me.gridCheck.StyleInfo = resources.GetString("gridCheck.StyleInfo")
		Me.gridCheck.TabIndex = 1
		'
		'gridCredit
		'
		Me.gridCredit.AllowEditing = False
		Me.gridCredit.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
		Me.gridCredit.ColumnInfo = resources.GetString("gridCredit.ColumnInfo")
		Me.gridCredit.ExtendLastCol = True
		Me.gridCredit.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
		Me.gridCredit.Location = New System.Drawing.Point(259, 125)
		Me.gridCredit.Name = "gridCredit"
		Me.gridCredit.Rows.Count = 2
		Me.gridCredit.Rows.DefaultSize = 17
		Me.gridCredit.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.gridCredit.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
		Me.gridCredit.Size = New System.Drawing.Size(232, 181)
		Me.gridCredit.StyleInfo = resources.GetString("gridCredit.StyleInfo")
		Me.gridCredit.TabIndex = 2
		'
		'_lbl_0
		'
		Me._lbl_0.BackColor = System.Drawing.Color.Transparent
		Me._lbl_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_0.Location = New System.Drawing.Point(12, 9)
		Me._lbl_0.Name = "_lbl_0"
		Me._lbl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_0.Size = New System.Drawing.Size(65, 21)
		Me._lbl_0.TabIndex = 24
		Me._lbl_0.Text = "Customer"
		'
		'txtCustNo
		'
		Me.txtCustNo.AcceptsReturn = False
		Me.txtCustNo.AcceptsTab = False
		Me.txtCustNo.AutoFillCustomerSearchType = ObnoFen.CustSearch.CustSearchTypeEnum.CustomerLocation
		Me.txtCustNo.AutoLockNumber = False
		Me.txtCustNo.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
		Me.txtCustNo.DefaultSearch = 2
		Me.txtCustNo.DisconnectedMode = False
		Me.txtCustNo.HideSelection = True
		Me.txtCustNo.Lines = New String(-1) {}
		Me.txtCustNo.Location = New System.Drawing.Point(12, 28)
		Me.txtCustNo.MaxLength = 32767
		Me.txtCustNo.Name = "txtCustNo"
		Me.txtCustNo.Number = ""
		Me.txtCustNo.ReadOnly = False
		Me.txtCustNo.SelectedText = ""
		Me.txtCustNo.SelectionLength = 0
		Me.txtCustNo.SelectionStart = 0
		Me.txtCustNo.Size = New System.Drawing.Size(479, 20)
		Me.txtCustNo.TabIndex = 0
		Me.txtCustNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtCustNo.Value = Nothing
		'
		'objAddressFrame
		'
		Me.objAddressFrame.BackColor = System.Drawing.SystemColors.ControlLight
		Me.objAddressFrame.Location = New System.Drawing.Point(12, 54)
		Me.objAddressFrame.Name = "objAddressFrame"
		Me.objAddressFrame.Size = New System.Drawing.Size(479, 48)
		Me.objAddressFrame.TabIndex = 0
		Me.objAddressFrame.TabStop = False
		'
		'frmReceivableCancel
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(503, 395)
		Me.Controls.Add(Me.txtCustNo)
		Me.Controls.Add(Me._lbl_0)
		Me.Controls.Add(Me.gridCredit)
		Me.Controls.Add(Me.gridCheck)
		Me.Controls.Add(Me.cmdHelp)
		Me.Controls.Add(Me.cmdCancelCredit)
		Me.Controls.Add(Me.cmdCancelCheck)
		Me.Controls.Add(Me.cmdExit)
		Me.Controls.Add(Me.cmdClear)
		Me.Controls.Add(Me._lbl_2)
		Me.Controls.Add(Me._lbl_1)
		Me.Controls.Add(Me.objAddressFrame)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "frmReceivableCancel"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Cancel Payments/Credits"
		CType(Me.gridCheck, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.gridCredit, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents objAddressFrame As ctlAddressFrame
	Public WithEvents cmdHelp As System.Windows.Forms.Button
	Public WithEvents cmdCancelCredit As System.Windows.Forms.Button
	Public WithEvents cmdCancelCheck As System.Windows.Forms.Button
	Public WithEvents cmdExit As System.Windows.Forms.Button
	Public WithEvents cmdClear As System.Windows.Forms.Button
	Public WithEvents _lbl_2 As System.Windows.Forms.Label
	Public WithEvents _lbl_1 As System.Windows.Forms.Label
	Friend WithEvents gridCheck As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents gridCredit As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents txtCustNo As AutoFillCustomer
	Public WithEvents _lbl_0 As System.Windows.Forms.Label
#End Region 
End Class
