<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EquipmentEdit
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.cbCustom8 = New ObnoFen.ctlADOFillCombo()
        Me.lblCustom8 = New System.Windows.Forms.Label()
        Me.cbCustom7 = New ObnoFen.ctlADOFillCombo()
        Me.lblCustom7 = New System.Windows.Forms.Label()
        Me.cbCustom6 = New ObnoFen.ctlADOFillCombo()
        Me.lblCustom6 = New System.Windows.Forms.Label()
        Me.cbCustom5 = New ObnoFen.ctlADOFillCombo()
        Me.lblCustom5 = New System.Windows.Forms.Label()
        Me.cbCustom4 = New ObnoFen.ctlADOFillCombo()
        Me.lblCustom4 = New System.Windows.Forms.Label()
        Me.cbCustom3 = New ObnoFen.ctlADOFillCombo()
        Me.lblCustom3 = New System.Windows.Forms.Label()
        Me.cbCustom2 = New ObnoFen.ctlADOFillCombo()
        Me.lblCustom2 = New System.Windows.Forms.Label()
        Me.cbCustom1 = New ObnoFen.ctlADOFillCombo()
        Me.lblCustom1 = New System.Windows.Forms.Label()
        Me.cbEquipLoc = New ObnoFen.ctlADOFillCombo()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.deWarrExpDate = New ObnoFen.ctlDateEditor()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtSortCode = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cbAgreement = New System.Windows.Forms.ComboBox()
        Me.cbEqType = New ObnoFen.ctlADOFillCombo()
        Me.cbMfg = New ObnoFen.ctlADOFillCombo()
        Me.lblAgreement = New System.Windows.Forms.Label()
        Me.deInstallDate = New ObnoFen.ctlDateEditor()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtSerialNo = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkMaster = New System.Windows.Forms.CheckBox()
        Me.txtID = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtModel = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.deWarrExpDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.deInstallDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 253)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(30, 13)
        Me.Label12.TabIndex = 83
        Me.Label12.Text = "Note"
        '
        'txtNotes
        '
        Me.txtNotes.AcceptsReturn = True
        Me.txtNotes.Location = New System.Drawing.Point(83, 250)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(583, 127)
        Me.txtNotes.TabIndex = 73
        '
        'cbCustom8
        '
        Me.cbCustom8.Colors = False
        Me.cbCustom8.FormattingEnabled = True
        Me.cbCustom8.Location = New System.Drawing.Point(356, 223)
        Me.cbCustom8.MaxLength = 40
        Me.cbCustom8.Name = "cbCustom8"
        Me.cbCustom8.RequireListEntry = False
        Me.cbCustom8.Size = New System.Drawing.Size(180, 21)
        Me.cbCustom8.TabIndex = 71
        Me.cbCustom8.Value = ""
        '
        'lblCustom8
        '
        Me.lblCustom8.AutoSize = True
        Me.lblCustom8.Location = New System.Drawing.Point(279, 227)
        Me.lblCustom8.Name = "lblCustom8"
        Me.lblCustom8.Size = New System.Drawing.Size(51, 13)
        Me.lblCustom8.TabIndex = 82
        Me.lblCustom8.Text = "Custom 8"
        '
        'cbCustom7
        '
        Me.cbCustom7.Colors = False
        Me.cbCustom7.FormattingEnabled = True
        Me.cbCustom7.Location = New System.Drawing.Point(83, 223)
        Me.cbCustom7.MaxLength = 40
        Me.cbCustom7.Name = "cbCustom7"
        Me.cbCustom7.RequireListEntry = False
        Me.cbCustom7.Size = New System.Drawing.Size(180, 21)
        Me.cbCustom7.TabIndex = 70
        Me.cbCustom7.Value = ""
        '
        'lblCustom7
        '
        Me.lblCustom7.AutoSize = True
        Me.lblCustom7.Location = New System.Drawing.Point(6, 227)
        Me.lblCustom7.Name = "lblCustom7"
        Me.lblCustom7.Size = New System.Drawing.Size(51, 13)
        Me.lblCustom7.TabIndex = 81
        Me.lblCustom7.Text = "Custom 7"
        '
        'cbCustom6
        '
        Me.cbCustom6.Colors = False
        Me.cbCustom6.FormattingEnabled = True
        Me.cbCustom6.Location = New System.Drawing.Point(356, 196)
        Me.cbCustom6.MaxLength = 40
        Me.cbCustom6.Name = "cbCustom6"
        Me.cbCustom6.RequireListEntry = False
        Me.cbCustom6.Size = New System.Drawing.Size(180, 21)
        Me.cbCustom6.TabIndex = 68
        Me.cbCustom6.Value = ""
        '
        'lblCustom6
        '
        Me.lblCustom6.AutoSize = True
        Me.lblCustom6.Location = New System.Drawing.Point(279, 200)
        Me.lblCustom6.Name = "lblCustom6"
        Me.lblCustom6.Size = New System.Drawing.Size(51, 13)
        Me.lblCustom6.TabIndex = 80
        Me.lblCustom6.Text = "Custom 6"
        '
        'cbCustom5
        '
        Me.cbCustom5.Colors = False
        Me.cbCustom5.FormattingEnabled = True
        Me.cbCustom5.Location = New System.Drawing.Point(83, 196)
        Me.cbCustom5.MaxLength = 40
        Me.cbCustom5.Name = "cbCustom5"
        Me.cbCustom5.RequireListEntry = False
        Me.cbCustom5.Size = New System.Drawing.Size(180, 21)
        Me.cbCustom5.TabIndex = 67
        Me.cbCustom5.Value = ""
        '
        'lblCustom5
        '
        Me.lblCustom5.AutoSize = True
        Me.lblCustom5.Location = New System.Drawing.Point(6, 200)
        Me.lblCustom5.Name = "lblCustom5"
        Me.lblCustom5.Size = New System.Drawing.Size(51, 13)
        Me.lblCustom5.TabIndex = 79
        Me.lblCustom5.Text = "Custom 5"
        '
        'cbCustom4
        '
        Me.cbCustom4.Colors = False
        Me.cbCustom4.FormattingEnabled = True
        Me.cbCustom4.Location = New System.Drawing.Point(356, 169)
        Me.cbCustom4.MaxLength = 40
        Me.cbCustom4.Name = "cbCustom4"
        Me.cbCustom4.RequireListEntry = False
        Me.cbCustom4.Size = New System.Drawing.Size(180, 21)
        Me.cbCustom4.TabIndex = 66
        Me.cbCustom4.Value = ""
        '
        'lblCustom4
        '
        Me.lblCustom4.AutoSize = True
        Me.lblCustom4.Location = New System.Drawing.Point(279, 173)
        Me.lblCustom4.Name = "lblCustom4"
        Me.lblCustom4.Size = New System.Drawing.Size(51, 13)
        Me.lblCustom4.TabIndex = 78
        Me.lblCustom4.Text = "Custom 4"
        '
        'cbCustom3
        '
        Me.cbCustom3.Colors = False
        Me.cbCustom3.FormattingEnabled = True
        Me.cbCustom3.Location = New System.Drawing.Point(83, 169)
        Me.cbCustom3.MaxLength = 40
        Me.cbCustom3.Name = "cbCustom3"
        Me.cbCustom3.RequireListEntry = False
        Me.cbCustom3.Size = New System.Drawing.Size(180, 21)
        Me.cbCustom3.TabIndex = 64
        Me.cbCustom3.Value = ""
        '
        'lblCustom3
        '
        Me.lblCustom3.AutoSize = True
        Me.lblCustom3.Location = New System.Drawing.Point(6, 173)
        Me.lblCustom3.Name = "lblCustom3"
        Me.lblCustom3.Size = New System.Drawing.Size(51, 13)
        Me.lblCustom3.TabIndex = 77
        Me.lblCustom3.Text = "Custom 3"
        '
        'cbCustom2
        '
        Me.cbCustom2.Colors = False
        Me.cbCustom2.FormattingEnabled = True
        Me.cbCustom2.Location = New System.Drawing.Point(356, 142)
        Me.cbCustom2.MaxLength = 40
        Me.cbCustom2.Name = "cbCustom2"
        Me.cbCustom2.RequireListEntry = False
        Me.cbCustom2.Size = New System.Drawing.Size(180, 21)
        Me.cbCustom2.TabIndex = 62
        Me.cbCustom2.Value = ""
        '
        'lblCustom2
        '
        Me.lblCustom2.AutoSize = True
        Me.lblCustom2.Location = New System.Drawing.Point(279, 146)
        Me.lblCustom2.Name = "lblCustom2"
        Me.lblCustom2.Size = New System.Drawing.Size(51, 13)
        Me.lblCustom2.TabIndex = 76
        Me.lblCustom2.Text = "Custom 2"
        '
        'cbCustom1
        '
        Me.cbCustom1.Colors = False
        Me.cbCustom1.FormattingEnabled = True
        Me.cbCustom1.Location = New System.Drawing.Point(83, 142)
        Me.cbCustom1.MaxLength = 40
        Me.cbCustom1.Name = "cbCustom1"
        Me.cbCustom1.RequireListEntry = False
        Me.cbCustom1.Size = New System.Drawing.Size(180, 21)
        Me.cbCustom1.TabIndex = 61
        Me.cbCustom1.Value = ""
        '
        'lblCustom1
        '
        Me.lblCustom1.AutoSize = True
        Me.lblCustom1.Location = New System.Drawing.Point(6, 146)
        Me.lblCustom1.Name = "lblCustom1"
        Me.lblCustom1.Size = New System.Drawing.Size(51, 13)
        Me.lblCustom1.TabIndex = 75
        Me.lblCustom1.Text = "Custom 1"
        '
        'cbEquipLoc
        '
        Me.cbEquipLoc.Colors = False
        Me.cbEquipLoc.FormattingEnabled = True
        Me.cbEquipLoc.Location = New System.Drawing.Point(523, 108)
        Me.cbEquipLoc.MaxLength = 10
        Me.cbEquipLoc.Name = "cbEquipLoc"
        Me.cbEquipLoc.RequireListEntry = False
        Me.cbEquipLoc.Size = New System.Drawing.Size(143, 21)
        Me.cbEquipLoc.TabIndex = 59
        Me.cbEquipLoc.Value = ""
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(458, 112)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(55, 13)
        Me.Label11.TabIndex = 74
        Me.Label11.Text = "Equip Loc"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'deWarrExpDate
        '
        Me.deWarrExpDate.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.None
        Me.deWarrExpDate.GridObject = Nothing
        Me.deWarrExpDate.Location = New System.Drawing.Point(356, 108)
        Me.deWarrExpDate.MaskInput = ""
        Me.deWarrExpDate.Name = "deWarrExpDate"
        Me.deWarrExpDate.Size = New System.Drawing.Size(89, 21)
        Me.deWarrExpDate.TabIndex = 58
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(279, 112)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(50, 13)
        Me.Label10.TabIndex = 72
        Me.Label10.Text = "Warranty"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCode
        '
        Me.txtCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCode.Location = New System.Drawing.Point(83, 109)
        Me.txtCode.MaxLength = 25
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(180, 20)
        Me.txtCode.TabIndex = 56
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 112)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 13)
        Me.Label9.TabIndex = 69
        Me.Label9.Text = "Mfg Code"
        '
        'txtSortCode
        '
        Me.txtSortCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSortCode.Location = New System.Drawing.Point(631, 81)
        Me.txtSortCode.MaxLength = 3
        Me.txtSortCode.Name = "txtSortCode"
        Me.txtSortCode.Size = New System.Drawing.Size(35, 20)
        Me.txtSortCode.TabIndex = 55
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(595, 86)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 13)
        Me.Label8.TabIndex = 65
        Me.Label8.Text = "Sort"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbAgreement
        '
        Me.cbAgreement.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAgreement.FormattingEnabled = True
        Me.cbAgreement.Location = New System.Drawing.Point(523, 83)
        Me.cbAgreement.Name = "cbAgreement"
        Me.cbAgreement.Size = New System.Drawing.Size(61, 21)
        Me.cbAgreement.TabIndex = 54
        '
        'cbEqType
        '
        Me.cbEqType.Colors = False
        Me.cbEqType.FormattingEnabled = True
        Me.cbEqType.Location = New System.Drawing.Point(451, 23)
        Me.cbEqType.MaxLength = 15
        Me.cbEqType.Name = "cbEqType"
        Me.cbEqType.RequireListEntry = False
        Me.cbEqType.Size = New System.Drawing.Size(215, 21)
        Me.cbEqType.TabIndex = 48
        Me.cbEqType.Value = ""
        '
        'cbMfg
        '
        Me.cbMfg.Colors = False
        Me.cbMfg.FormattingEnabled = True
        Me.cbMfg.Location = New System.Drawing.Point(7, 23)
        Me.cbMfg.MaxLength = 20
        Me.cbMfg.Name = "cbMfg"
        Me.cbMfg.RequireListEntry = False
        Me.cbMfg.Size = New System.Drawing.Size(215, 21)
        Me.cbMfg.TabIndex = 44
        Me.cbMfg.Value = ""
        '
        'lblAgreement
        '
        Me.lblAgreement.AutoSize = True
        Me.lblAgreement.Location = New System.Drawing.Point(458, 86)
        Me.lblAgreement.Name = "lblAgreement"
        Me.lblAgreement.Size = New System.Drawing.Size(58, 13)
        Me.lblAgreement.TabIndex = 63
        Me.lblAgreement.Text = "Agreement"
        Me.lblAgreement.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'deInstallDate
        '
        Me.deInstallDate.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.None
        Me.deInstallDate.GridObject = Nothing
        Me.deInstallDate.Location = New System.Drawing.Point(356, 81)
        Me.deInstallDate.MaskInput = ""
        Me.deInstallDate.Name = "deInstallDate"
        Me.deInstallDate.Size = New System.Drawing.Size(89, 21)
        Me.deInstallDate.TabIndex = 53
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(279, 86)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 13)
        Me.Label6.TabIndex = 60
        Me.Label6.Text = "Install Date"
        '
        'txtSerialNo
        '
        Me.txtSerialNo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSerialNo.Location = New System.Drawing.Point(83, 82)
        Me.txtSerialNo.MaxLength = 25
        Me.txtSerialNo.Name = "txtSerialNo"
        Me.txtSerialNo.Size = New System.Drawing.Size(180, 20)
        Me.txtSerialNo.TabIndex = 51
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 86)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 13)
        Me.Label5.TabIndex = 57
        Me.Label5.Text = "Serial Number"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkMaster
        '
        Me.chkMaster.AutoSize = True
        Me.chkMaster.Location = New System.Drawing.Point(288, 59)
        Me.chkMaster.Name = "chkMaster"
        Me.chkMaster.Size = New System.Drawing.Size(333, 17)
        Me.chkMaster.TabIndex = 50
        Me.chkMaster.Text = "Set as master record on the service agreement for meter readings"
        Me.chkMaster.UseVisualStyleBackColor = True
        '
        'txtID
        '
        Me.txtID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtID.Location = New System.Drawing.Point(83, 56)
        Me.txtID.MaxLength = 15
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(180, 20)
        Me.txtID.TabIndex = 49
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 59)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 13)
        Me.Label4.TabIndex = 52
        Me.Label4.Text = "Equipment ID"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtModel
        '
        Me.txtModel.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtModel.Location = New System.Drawing.Point(230, 24)
        Me.txtModel.MaxLength = 30
        Me.txtModel.Name = "txtModel"
        Me.txtModel.Size = New System.Drawing.Size(215, 20)
        Me.txtModel.TabIndex = 46
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(448, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 13)
        Me.Label3.TabIndex = 47
        Me.Label3.Text = "Type"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(227, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 13)
        Me.Label2.TabIndex = 45
        Me.Label2.Text = "Model"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 13)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "Manufacturer"
        '
        'EquipmentEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtNotes)
        Me.Controls.Add(Me.cbCustom8)
        Me.Controls.Add(Me.cbCustom7)
        Me.Controls.Add(Me.cbCustom6)
        Me.Controls.Add(Me.cbCustom5)
        Me.Controls.Add(Me.cbCustom4)
        Me.Controls.Add(Me.cbCustom3)
        Me.Controls.Add(Me.cbCustom2)
        Me.Controls.Add(Me.cbCustom1)
        Me.Controls.Add(Me.cbEquipLoc)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.deWarrExpDate)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtSortCode)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cbAgreement)
        Me.Controls.Add(Me.cbEqType)
        Me.Controls.Add(Me.cbMfg)
        Me.Controls.Add(Me.lblAgreement)
        Me.Controls.Add(Me.deInstallDate)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtSerialNo)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.chkMaster)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtModel)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblCustom8)
        Me.Controls.Add(Me.lblCustom7)
        Me.Controls.Add(Me.lblCustom6)
        Me.Controls.Add(Me.lblCustom5)
        Me.Controls.Add(Me.lblCustom4)
        Me.Controls.Add(Me.lblCustom3)
        Me.Controls.Add(Me.lblCustom2)
        Me.Controls.Add(Me.lblCustom1)
        Me.Name = "EquipmentEdit"
        Me.Size = New System.Drawing.Size(674, 384)
        CType(Me.deWarrExpDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.deInstallDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents cbCustom8 As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblCustom8 As System.Windows.Forms.Label
    Friend WithEvents cbCustom7 As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblCustom7 As System.Windows.Forms.Label
    Friend WithEvents cbCustom6 As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblCustom6 As System.Windows.Forms.Label
    Friend WithEvents cbCustom5 As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblCustom5 As System.Windows.Forms.Label
    Friend WithEvents cbCustom4 As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblCustom4 As System.Windows.Forms.Label
    Friend WithEvents cbCustom3 As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblCustom3 As System.Windows.Forms.Label
    Friend WithEvents cbCustom2 As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblCustom2 As System.Windows.Forms.Label
    Friend WithEvents cbCustom1 As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblCustom1 As System.Windows.Forms.Label
    Friend WithEvents cbEquipLoc As ObnoFen.ctlADOFillCombo
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents deWarrExpDate As ObnoFen.ctlDateEditor
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtSortCode As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cbAgreement As System.Windows.Forms.ComboBox
    Friend WithEvents cbEqType As ObnoFen.ctlADOFillCombo
    Friend WithEvents cbMfg As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblAgreement As System.Windows.Forms.Label
    Friend WithEvents deInstallDate As ObnoFen.ctlDateEditor
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSerialNo As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkMaster As System.Windows.Forms.CheckBox
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtModel As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
