<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPostSA
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPostSA))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblCustomer = New System.Windows.Forms.Label()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.lblAgreement = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.lblRenewDate = New System.Windows.Forms.Label()
        Me.lblContractDate = New System.Windows.Forms.Label()
        Me.lblExpireDate = New System.Windows.Forms.Label()
        Me.lblTask = New System.Windows.Forms.Label()
        Me.ctlAddress = New ObnoFen.ctlAddressFrame()
        Me.fgContacts = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.lblShortDesc = New System.Windows.Forms.Label()
        Me.txtLongDesc = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.dePromDate = New ObnoFen.ctlDateEditor()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtPromTime = New System.Windows.Forms.TextBox()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmdPost = New System.Windows.Forms.Button()
        Me.cmdSkip = New System.Windows.Forms.Button()
        Me.cmdAbort = New System.Windows.Forms.Button()
        Me.lblExpired = New System.Windows.Forms.Label()
        CType(Me.fgContacts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dePromDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Customer"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Location"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 57)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Agreement"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Type"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 103)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(75, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Renewal Date"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 125)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Contract Date"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 148)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(79, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Expiration Date"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 170)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 13)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Task"
        '
        'lblCustomer
        '
        Me.lblCustomer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustomer.Location = New System.Drawing.Point(100, 13)
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Size = New System.Drawing.Size(120, 23)
        Me.lblCustomer.TabIndex = 8
        Me.lblCustomer.Text = "lblCustomer"
        '
        'lblLocation
        '
        Me.lblLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocation.Location = New System.Drawing.Point(100, 36)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(120, 23)
        Me.lblLocation.TabIndex = 9
        Me.lblLocation.Text = "lblLocation"
        '
        'lblAgreement
        '
        Me.lblAgreement.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAgreement.Location = New System.Drawing.Point(100, 59)
        Me.lblAgreement.Name = "lblAgreement"
        Me.lblAgreement.Size = New System.Drawing.Size(120, 23)
        Me.lblAgreement.TabIndex = 10
        Me.lblAgreement.Text = "lblAgreement"
        '
        'lblType
        '
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.Location = New System.Drawing.Point(100, 80)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(120, 23)
        Me.lblType.TabIndex = 11
        Me.lblType.Text = "lblType"
        '
        'lblRenewDate
        '
        Me.lblRenewDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRenewDate.Location = New System.Drawing.Point(100, 103)
        Me.lblRenewDate.Name = "lblRenewDate"
        Me.lblRenewDate.Size = New System.Drawing.Size(120, 23)
        Me.lblRenewDate.TabIndex = 12
        Me.lblRenewDate.Text = "lblRenewDate"
        '
        'lblContractDate
        '
        Me.lblContractDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContractDate.Location = New System.Drawing.Point(100, 125)
        Me.lblContractDate.Name = "lblContractDate"
        Me.lblContractDate.Size = New System.Drawing.Size(120, 23)
        Me.lblContractDate.TabIndex = 13
        Me.lblContractDate.Text = "lblContractDate"
        '
        'lblExpireDate
        '
        Me.lblExpireDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpireDate.Location = New System.Drawing.Point(100, 148)
        Me.lblExpireDate.Name = "lblExpireDate"
        Me.lblExpireDate.Size = New System.Drawing.Size(120, 23)
        Me.lblExpireDate.TabIndex = 14
        Me.lblExpireDate.Text = "lblExpireDate"
        '
        'lblTask
        '
        Me.lblTask.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTask.Location = New System.Drawing.Point(100, 170)
        Me.lblTask.Name = "lblTask"
        Me.lblTask.Size = New System.Drawing.Size(120, 23)
        Me.lblTask.TabIndex = 15
        Me.lblTask.Text = "lblTask"
        '
        'ctlAddress
        '
        Me.ctlAddress.Location = New System.Drawing.Point(225, 13)
        Me.ctlAddress.Name = "ctlAddress"
        Me.ctlAddress.Size = New System.Drawing.Size(534, 64)
        Me.ctlAddress.TabIndex = 16
        Me.ctlAddress.TabStop = False
        '
        'fgContacts
        '
        Me.fgContacts.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgContacts.AllowEditing = False
        Me.fgContacts.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgContacts.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.fgContacts.ColumnInfo = resources.GetString("fgContacts.ColumnInfo")
        Me.fgContacts.ExtendLastCol = True
        Me.fgContacts.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgContacts.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.fgContacts.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgContacts.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fgContacts.Location = New System.Drawing.Point(224, 80)
        Me.fgContacts.Name = "fgContacts"
        Me.fgContacts.Rows.Count = 6
        Me.fgContacts.Rows.DefaultSize = 17
        Me.fgContacts.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgContacts.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.WithFocus
        Me.fgContacts.Size = New System.Drawing.Size(333, 141)
        Me.fgContacts.StyleInfo = resources.GetString("fgContacts.StyleInfo")
        Me.fgContacts.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.fgContacts.TabIndex = 70
        Me.fgContacts.TabStop = False
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(568, 80)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(195, 144)
        Me.txtNotes.TabIndex = 71
        Me.txtNotes.TabStop = False
        '
        'lblShortDesc
        '
        Me.lblShortDesc.AutoSize = True
        Me.lblShortDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShortDesc.Location = New System.Drawing.Point(9, 232)
        Me.lblShortDesc.Name = "lblShortDesc"
        Me.lblShortDesc.Size = New System.Drawing.Size(105, 13)
        Me.lblShortDesc.TabIndex = 72
        Me.lblShortDesc.Text = "Short Description"
        '
        'txtLongDesc
        '
        Me.txtLongDesc.AcceptsReturn = True
        Me.txtLongDesc.Location = New System.Drawing.Point(8, 248)
        Me.txtLongDesc.Multiline = True
        Me.txtLongDesc.Name = "txtLongDesc"
        Me.txtLongDesc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLongDesc.Size = New System.Drawing.Size(749, 131)
        Me.txtLongDesc.TabIndex = 100
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 396)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 13)
        Me.Label9.TabIndex = 74
        Me.Label9.Text = "Promise Date"
        '
        'dePromDate
        '
        Me.dePromDate.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
        Me.dePromDate.GridObject = Nothing
        Me.dePromDate.Location = New System.Drawing.Point(104, 392)
        Me.dePromDate.MaskInput = ""
        Me.dePromDate.Name = "dePromDate"
        Me.dePromDate.Size = New System.Drawing.Size(89, 21)
        Me.dePromDate.TabIndex = 200
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(204, 396)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(70, 13)
        Me.Label10.TabIndex = 76
        Me.Label10.Text = "Promise Time"
        '
        'txtPromTime
        '
        Me.txtPromTime.Location = New System.Drawing.Point(296, 392)
        Me.txtPromTime.MaxLength = 8
        Me.txtPromTime.Name = "txtPromTime"
        Me.txtPromTime.Size = New System.Drawing.Size(103, 20)
        Me.txtPromTime.TabIndex = 300
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(8, 424)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(75, 23)
        Me.cmdHelp.TabIndex = 78
        Me.cmdHelp.TabStop = False
        Me.cmdHelp.Text = "&Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdPost
        '
        Me.cmdPost.Location = New System.Drawing.Point(518, 424)
        Me.cmdPost.Name = "cmdPost"
        Me.cmdPost.Size = New System.Drawing.Size(75, 23)
        Me.cmdPost.TabIndex = 400
        Me.cmdPost.Text = "&Post"
        Me.cmdPost.UseVisualStyleBackColor = True
        '
        'cmdSkip
        '
        Me.cmdSkip.Location = New System.Drawing.Point(599, 424)
        Me.cmdSkip.Name = "cmdSkip"
        Me.cmdSkip.Size = New System.Drawing.Size(75, 23)
        Me.cmdSkip.TabIndex = 500
        Me.cmdSkip.Text = "&Skip"
        Me.cmdSkip.UseVisualStyleBackColor = True
        '
        'cmdAbort
        '
        Me.cmdAbort.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAbort.Location = New System.Drawing.Point(680, 424)
        Me.cmdAbort.Name = "cmdAbort"
        Me.cmdAbort.Size = New System.Drawing.Size(75, 23)
        Me.cmdAbort.TabIndex = 600
        Me.cmdAbort.Text = "&Abort"
        Me.cmdAbort.UseVisualStyleBackColor = True
        '
        'lblExpired
        '
        Me.lblExpired.AutoSize = True
        Me.lblExpired.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpired.ForeColor = System.Drawing.Color.Red
        Me.lblExpired.Location = New System.Drawing.Point(56, 208)
        Me.lblExpired.Name = "lblExpired"
        Me.lblExpired.Size = New System.Drawing.Size(87, 13)
        Me.lblExpired.TabIndex = 82
        Me.lblExpired.Text = "*** Expired ***"
        Me.lblExpired.Visible = False
        '
        'frmPostSA
        '
        Me.AcceptButton = Me.cmdPost
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdAbort
        Me.ClientSize = New System.Drawing.Size(767, 452)
        Me.Controls.Add(Me.lblExpired)
        Me.Controls.Add(Me.cmdAbort)
        Me.Controls.Add(Me.cmdSkip)
        Me.Controls.Add(Me.cmdPost)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.txtPromTime)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.dePromDate)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtLongDesc)
        Me.Controls.Add(Me.lblShortDesc)
        Me.Controls.Add(Me.txtNotes)
        Me.Controls.Add(Me.fgContacts)
        Me.Controls.Add(Me.ctlAddress)
        Me.Controls.Add(Me.lblTask)
        Me.Controls.Add(Me.lblExpireDate)
        Me.Controls.Add(Me.lblContractDate)
        Me.Controls.Add(Me.lblRenewDate)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.lblAgreement)
        Me.Controls.Add(Me.lblLocation)
        Me.Controls.Add(Me.lblCustomer)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPostSA"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Post Schedule to Dispatch"
        CType(Me.fgContacts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dePromDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblCustomer As System.Windows.Forms.Label
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents lblAgreement As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents lblRenewDate As System.Windows.Forms.Label
    Friend WithEvents lblContractDate As System.Windows.Forms.Label
    Friend WithEvents lblExpireDate As System.Windows.Forms.Label
    Friend WithEvents lblTask As System.Windows.Forms.Label
    Friend WithEvents ctlAddress As ObnoFen.ctlAddressFrame
    Friend WithEvents fgContacts As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents lblShortDesc As System.Windows.Forms.Label
    Friend WithEvents txtLongDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents dePromDate As ObnoFen.ctlDateEditor
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtPromTime As System.Windows.Forms.TextBox
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents cmdPost As System.Windows.Forms.Button
    Friend WithEvents cmdSkip As System.Windows.Forms.Button
    Friend WithEvents cmdAbort As System.Windows.Forms.Button
    Friend WithEvents lblExpired As System.Windows.Forms.Label
#End Region
End Class
