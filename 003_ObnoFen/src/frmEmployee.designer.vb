Partial Class frmEmployee
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmployee))
        Me.tc = New System.Windows.Forms.TabControl()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.tbQBSalesRepName = New System.Windows.Forms.TextBox()
        Me.lblQBSalesRepName = New System.Windows.Forms.Label()
        Me.lblCommissionCode = New System.Windows.Forms.Label()
        Me.cbCommissionCode = New ObnoFen.ctlADOFillCombo()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.cbMethod = New ObnoFen.ctlAutoFillCombo()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cbRouteSource = New ObnoFen.ctlAutoFillCombo()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tbOverhead = New ObnoFen.ctlFloatingText()
        Me.cbCrew = New ObnoFen.ctlADOFillCombo()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.tbPayRate = New ObnoFen.ctlFloatingText()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cbDept = New ObnoFen.ctlADOFillCombo()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.tbSkill = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.tbEmail = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tbPager = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tbEmpNo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.teSunEnd = New ObnoFen.ctlTimeEditor()
        Me.teMonStart = New ObnoFen.ctlTimeEditor()
        Me.teWedStart = New ObnoFen.ctlTimeEditor()
        Me.teSunStart = New ObnoFen.ctlTimeEditor()
        Me.teWedEnd = New ObnoFen.ctlTimeEditor()
        Me.teTueEnd = New ObnoFen.ctlTimeEditor()
        Me.teSatEnd = New ObnoFen.ctlTimeEditor()
        Me.teThuStart = New ObnoFen.ctlTimeEditor()
        Me.teTueStart = New ObnoFen.ctlTimeEditor()
        Me.teSatStart = New ObnoFen.ctlTimeEditor()
        Me.teThuEnd = New ObnoFen.ctlTimeEditor()
        Me.teMonEnd = New ObnoFen.ctlTimeEditor()
        Me.teFriEnd = New ObnoFen.ctlTimeEditor()
        Me.teFriStart = New ObnoFen.ctlTimeEditor()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.tabPersonnel = New System.Windows.Forms.TabPage()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.tbTerminationReason = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.tbTitle = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.tbEmergencyRelation = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.tbEmergencyPhones = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.tbEmergencyContact = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.tbAltPhone = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.tbCellPhone = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.tbCountry = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.tbSuffix = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.tbEmpFax = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.tbEmpPhone = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.tbBranch = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.tbLicense = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.tbSSN = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.tbZip = New ObnoFen.CityZipTextBox()
        Me.tbCity = New ObnoFen.CityZipTextBox()
        Me.tbState = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.tbAdd2 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.tbAdd1 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cbEthnicGroup = New ObnoFen.ctlAutoFillCombo()
        Me.dteTerminationDate = New ObnoFen.ctlDateEditor()
        Me.dteEmployDate = New ObnoFen.ctlDateEditor()
        Me.dteBirthDate = New ObnoFen.ctlDateEditor()
        Me.cbSex = New ObnoFen.ctlAutoFillCombo()
        Me.tabPayroll = New System.Windows.Forms.TabPage()
        Me.tbVacationUsed = New ObnoFen.ctlFloatingText()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.btnCopyEmployee = New System.Windows.Forms.Button()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.gridTax = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.gridAddDed = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.gridWage = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.tbVacationAllowed = New ObnoFen.ctlFloatingText()
        Me.cbWorkmansComp = New ObnoFen.ctlADOFillCombo()
        Me.cbPayPeriod = New ObnoFen.ctlAutoFillCombo()
        Me.cbMarital = New ObnoFen.ctlAutoFillCombo()
        Me.tabDirectDeposit = New System.Windows.Forms.TabPage()
        Me.btnPrenote = New System.Windows.Forms.Button()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.gridDDAllocations = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.chkDDActive = New System.Windows.Forms.CheckBox()
        Me.tbDDName = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.tabRaises = New System.Windows.Forms.TabPage()
        Me.gridRaises = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tabNotes = New System.Windows.Forms.TabPage()
        Me.tbNotes = New ObnoFen.SpellCheckNotes()
        Me.tabPhoto = New System.Windows.Forms.TabPage()
        Me.pnlPhoto = New System.Windows.Forms.Panel()
        Me.btnPhoto = New System.Windows.Forms.Button()
        Me.tabDocuments = New System.Windows.Forms.TabPage()
        Me.ctlDocs = New ObnoFen.ctlAttachedDocuments()
        Me.chkActive = New System.Windows.Forms.CheckBox()
        Me.tbName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.tbMiddleName = New System.Windows.Forms.TextBox()
        Me.tbLastName = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.tbFirstName = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.tc.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        CType(Me.teSunEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.teMonStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.teWedStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.teSunStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.teWedEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.teTueEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.teSatEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.teThuStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.teTueStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.teSatStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.teThuEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.teMonEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.teFriEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.teFriStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPersonnel.SuspendLayout()
        CType(Me.dteTerminationDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteEmployDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteBirthDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPayroll.SuspendLayout()
        CType(Me.gridTax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridAddDed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridWage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDirectDeposit.SuspendLayout()
        CType(Me.gridDDAllocations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabRaises.SuspendLayout()
        CType(Me.gridRaises, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabNotes.SuspendLayout()
        Me.tabPhoto.SuspendLayout()
        Me.tabDocuments.SuspendLayout()
        Me.SuspendLayout()
        '
        'tc
        '
        Me.tc.Controls.Add(Me.tabGeneral)
        Me.tc.Controls.Add(Me.tabPersonnel)
        Me.tc.Controls.Add(Me.tabPayroll)
        Me.tc.Controls.Add(Me.tabDirectDeposit)
        Me.tc.Controls.Add(Me.tabRaises)
        Me.tc.Controls.Add(Me.tabNotes)
        Me.tc.Controls.Add(Me.tabPhoto)
        Me.tc.Controls.Add(Me.tabDocuments)
        Me.tc.Location = New System.Drawing.Point(5, 56)
        Me.tc.Name = "tc"
        Me.tc.SelectedIndex = 0
        Me.tc.Size = New System.Drawing.Size(677, 454)
        Me.tc.TabIndex = 5
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.tbQBSalesRepName)
        Me.tabGeneral.Controls.Add(Me.lblQBSalesRepName)
        Me.tabGeneral.Controls.Add(Me.lblCommissionCode)
        Me.tabGeneral.Controls.Add(Me.cbCommissionCode)
        Me.tabGeneral.Controls.Add(Me.Label58)
        Me.tabGeneral.Controls.Add(Me.Label57)
        Me.tabGeneral.Controls.Add(Me.cbMethod)
        Me.tabGeneral.Controls.Add(Me.Label29)
        Me.tabGeneral.Controls.Add(Me.Label20)
        Me.tabGeneral.Controls.Add(Me.Label28)
        Me.tabGeneral.Controls.Add(Me.Label19)
        Me.tabGeneral.Controls.Add(Me.Label9)
        Me.tabGeneral.Controls.Add(Me.cbRouteSource)
        Me.tabGeneral.Controls.Add(Me.Label18)
        Me.tabGeneral.Controls.Add(Me.Label27)
        Me.tabGeneral.Controls.Add(Me.Label8)
        Me.tabGeneral.Controls.Add(Me.tbOverhead)
        Me.tabGeneral.Controls.Add(Me.cbCrew)
        Me.tabGeneral.Controls.Add(Me.Label26)
        Me.tabGeneral.Controls.Add(Me.tbPayRate)
        Me.tabGeneral.Controls.Add(Me.Label7)
        Me.tabGeneral.Controls.Add(Me.cbDept)
        Me.tabGeneral.Controls.Add(Me.Label25)
        Me.tabGeneral.Controls.Add(Me.Label24)
        Me.tabGeneral.Controls.Add(Me.tbSkill)
        Me.tabGeneral.Controls.Add(Me.Label5)
        Me.tabGeneral.Controls.Add(Me.Label23)
        Me.tabGeneral.Controls.Add(Me.tbEmail)
        Me.tabGeneral.Controls.Add(Me.Label4)
        Me.tabGeneral.Controls.Add(Me.tbPager)
        Me.tabGeneral.Controls.Add(Me.Label3)
        Me.tabGeneral.Controls.Add(Me.tbEmpNo)
        Me.tabGeneral.Controls.Add(Me.Label2)
        Me.tabGeneral.Controls.Add(Me.teSunEnd)
        Me.tabGeneral.Controls.Add(Me.teMonStart)
        Me.tabGeneral.Controls.Add(Me.teWedStart)
        Me.tabGeneral.Controls.Add(Me.teSunStart)
        Me.tabGeneral.Controls.Add(Me.teWedEnd)
        Me.tabGeneral.Controls.Add(Me.teTueEnd)
        Me.tabGeneral.Controls.Add(Me.teSatEnd)
        Me.tabGeneral.Controls.Add(Me.teThuStart)
        Me.tabGeneral.Controls.Add(Me.teTueStart)
        Me.tabGeneral.Controls.Add(Me.teSatStart)
        Me.tabGeneral.Controls.Add(Me.teThuEnd)
        Me.tabGeneral.Controls.Add(Me.teMonEnd)
        Me.tabGeneral.Controls.Add(Me.teFriEnd)
        Me.tabGeneral.Controls.Add(Me.teFriStart)
        Me.tabGeneral.Controls.Add(Me.Label22)
        Me.tabGeneral.Controls.Add(Me.Label21)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeneral.Size = New System.Drawing.Size(669, 428)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "General"
        Me.tabGeneral.UseVisualStyleBackColor = True
        '
        'tbQBSalesRepName
        '
        Me.tbQBSalesRepName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tbQBSalesRepName.Location = New System.Drawing.Point(148, 219)
        Me.tbQBSalesRepName.MaxLength = 5
        Me.tbQBSalesRepName.Name = "tbQBSalesRepName"
        Me.tbQBSalesRepName.Size = New System.Drawing.Size(51, 20)
        Me.tbQBSalesRepName.TabIndex = 45
        '
        'lblQBSalesRepName
        '
        Me.lblQBSalesRepName.AutoSize = True
        Me.lblQBSalesRepName.Location = New System.Drawing.Point(15, 222)
        Me.lblQBSalesRepName.Name = "lblQBSalesRepName"
        Me.lblQBSalesRepName.Size = New System.Drawing.Size(120, 17)
        Me.lblQBSalesRepName.TabIndex = 46
        Me.lblQBSalesRepName.Text = "QuickBooks Sales Rep"
        Me.lblQBSalesRepName.UseCompatibleTextRendering = True
        '
        'lblCommissionCode
        '
        Me.lblCommissionCode.AutoSize = True
        Me.lblCommissionCode.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCommissionCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommissionCode.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblCommissionCode.Location = New System.Drawing.Point(12, 195)
        Me.lblCommissionCode.Name = "lblCommissionCode"
        Me.lblCommissionCode.Size = New System.Drawing.Size(90, 13)
        Me.lblCommissionCode.TabIndex = 44
        Me.lblCommissionCode.Text = "Commission Code"
        '
        'cbCommissionCode
        '
        Me.cbCommissionCode.Colors = False
        Me.cbCommissionCode.FormattingEnabled = True
        Me.cbCommissionCode.Location = New System.Drawing.Point(148, 192)
        Me.cbCommissionCode.Name = "cbCommissionCode"
        Me.cbCommissionCode.RequireListEntry = False
        Me.cbCommissionCode.Size = New System.Drawing.Size(439, 21)
        Me.cbCommissionCode.TabIndex = 9
        Me.cbCommissionCode.Value = ""
        '
        'Label58
        '
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.Location = New System.Drawing.Point(148, 256)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(137, 19)
        Me.Label58.TabIndex = 28
        Me.Label58.Text = "Overhead reporting"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label58.UseCompatibleTextRendering = True
        '
        'Label57
        '
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(378, 240)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(208, 17)
        Me.Label57.TabIndex = 27
        Me.Label57.Text = "Schedule"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label57.UseCompatibleTextRendering = True
        '
        'cbMethod
        '
        Me.cbMethod.Colors = False
        Me.cbMethod.FormattingEnabled = True
        Me.cbMethod.Location = New System.Drawing.Point(148, 330)
        Me.cbMethod.Name = "cbMethod"
        Me.cbMethod.RequireListEntry = False
        Me.cbMethod.Size = New System.Drawing.Size(137, 21)
        Me.cbMethod.TabIndex = 12
        Me.cbMethod.Value = ""
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(308, 398)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(43, 17)
        Me.Label29.TabIndex = 23
        Me.Label29.Text = "Sunday"
        Me.Label29.UseCompatibleTextRendering = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(12, 333)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(101, 17)
        Me.Label20.TabIndex = 25
        Me.Label20.Text = "Base Overhead On"
        Me.Label20.UseCompatibleTextRendering = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(308, 378)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(50, 17)
        Me.Label28.TabIndex = 22
        Me.Label28.Text = "Saturday"
        Me.Label28.UseCompatibleTextRendering = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(12, 307)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(86, 17)
        Me.Label19.TabIndex = 22
        Me.Label19.Text = "Overhead Value"
        Me.Label19.UseCompatibleTextRendering = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 167)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(121, 17)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Route Optimize Source"
        Me.Label9.UseCompatibleTextRendering = True
        '
        'cbRouteSource
        '
        Me.cbRouteSource.Colors = False
        Me.cbRouteSource.FormattingEnabled = True
        Me.cbRouteSource.Location = New System.Drawing.Point(148, 164)
        Me.cbRouteSource.Name = "cbRouteSource"
        Me.cbRouteSource.RequireListEntry = False
        Me.cbRouteSource.Size = New System.Drawing.Size(439, 21)
        Me.cbRouteSource.TabIndex = 8
        Me.cbRouteSource.Value = ""
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(12, 281)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(51, 17)
        Me.Label18.TabIndex = 20
        Me.Label18.Text = "Pay Rate"
        Me.Label18.UseCompatibleTextRendering = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(308, 358)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(36, 17)
        Me.Label27.TabIndex = 21
        Me.Label27.Text = "Friday"
        Me.Label27.UseCompatibleTextRendering = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 140)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(90, 17)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Member Of Crew"
        Me.Label8.UseCompatibleTextRendering = True
        '
        'tbOverhead
        '
        Me.tbOverhead.Digits = 2
        Me.tbOverhead.FormatString = ""
        Me.tbOverhead.Location = New System.Drawing.Point(148, 304)
        Me.tbOverhead.Name = "tbOverhead"
        Me.tbOverhead.Size = New System.Drawing.Size(85, 20)
        Me.tbOverhead.TabIndex = 11
        Me.tbOverhead.Text = "0.00"
        Me.tbOverhead.Value = 0.0R
        '
        'cbCrew
        '
        Me.cbCrew.Colors = False
        Me.cbCrew.FormattingEnabled = True
        Me.cbCrew.Location = New System.Drawing.Point(148, 137)
        Me.cbCrew.Name = "cbCrew"
        Me.cbCrew.RequireListEntry = False
        Me.cbCrew.Size = New System.Drawing.Size(439, 21)
        Me.cbCrew.TabIndex = 7
        Me.cbCrew.Value = ""
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(308, 338)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(51, 17)
        Me.Label26.TabIndex = 20
        Me.Label26.Text = "Thursday"
        Me.Label26.UseCompatibleTextRendering = True
        '
        'tbPayRate
        '
        Me.tbPayRate.Digits = 2
        Me.tbPayRate.FormatString = ""
        Me.tbPayRate.Location = New System.Drawing.Point(148, 278)
        Me.tbPayRate.Name = "tbPayRate"
        Me.tbPayRate.Size = New System.Drawing.Size(85, 20)
        Me.tbPayRate.TabIndex = 10
        Me.tbPayRate.Text = "0.00"
        Me.tbPayRate.Value = 0.0R
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 113)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(102, 17)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Default Department"
        Me.Label7.UseCompatibleTextRendering = True
        '
        'cbDept
        '
        Me.cbDept.Colors = False
        Me.cbDept.FormattingEnabled = True
        Me.cbDept.Location = New System.Drawing.Point(148, 110)
        Me.cbDept.Name = "cbDept"
        Me.cbDept.RequireListEntry = False
        Me.cbDept.Size = New System.Drawing.Size(439, 21)
        Me.cbDept.TabIndex = 6
        Me.cbDept.Value = ""
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(308, 318)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(64, 17)
        Me.Label25.TabIndex = 19
        Me.Label25.Text = "Wednesday"
        Me.Label25.UseCompatibleTextRendering = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(308, 298)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(48, 17)
        Me.Label24.TabIndex = 18
        Me.Label24.Text = "Tuesday"
        Me.Label24.UseCompatibleTextRendering = True
        '
        'tbSkill
        '
        Me.tbSkill.Location = New System.Drawing.Point(148, 84)
        Me.tbSkill.MaxLength = 3
        Me.tbSkill.Name = "tbSkill"
        Me.tbSkill.Size = New System.Drawing.Size(51, 20)
        Me.tbSkill.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 87)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 17)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Skill Level"
        Me.Label5.UseCompatibleTextRendering = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(308, 278)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(44, 17)
        Me.Label23.TabIndex = 17
        Me.Label23.Text = "Monday"
        Me.Label23.UseCompatibleTextRendering = True
        '
        'tbEmail
        '
        Me.tbEmail.Location = New System.Drawing.Point(148, 58)
        Me.tbEmail.MaxLength = 60
        Me.tbEmail.Name = "tbEmail"
        Me.tbEmail.Size = New System.Drawing.Size(439, 20)
        Me.tbEmail.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 61)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 17)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Email Address"
        Me.Label4.UseCompatibleTextRendering = True
        '
        'tbPager
        '
        Me.tbPager.Location = New System.Drawing.Point(148, 32)
        Me.tbPager.MaxLength = 12
        Me.tbPager.Name = "tbPager"
        Me.tbPager.Size = New System.Drawing.Size(439, 20)
        Me.tbPager.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(106, 17)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Tech Pager Number"
        Me.Label3.UseCompatibleTextRendering = True
        '
        'tbEmpNo
        '
        Me.tbEmpNo.Location = New System.Drawing.Point(148, 6)
        Me.tbEmpNo.MaxLength = 4
        Me.tbEmpNo.Name = "tbEmpNo"
        Me.tbEmpNo.Size = New System.Drawing.Size(51, 20)
        Me.tbEmpNo.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Employee Number"
        Me.Label2.UseCompatibleTextRendering = True
        '
        'teSunEnd
        '
        Me.teSunEnd.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Never
        Me.teSunEnd.Location = New System.Drawing.Point(496, 398)
        Me.teSunEnd.MaskInput = "{LOC}hh:mm tt"
        Me.teSunEnd.Name = "teSunEnd"
        Me.teSunEnd.Size = New System.Drawing.Size(90, 21)
        Me.teSunEnd.SpinButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.teSunEnd.TabIndex = 26
        Me.teSunEnd.TabNavigation = Infragistics.Win.UltraWinMaskedEdit.MaskedEditTabNavigation.NextControl
        '
        'teMonStart
        '
        Me.teMonStart.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Never
        Me.teMonStart.Location = New System.Drawing.Point(378, 278)
        Me.teMonStart.MaskInput = "{LOC}hh:mm tt"
        Me.teMonStart.Name = "teMonStart"
        Me.teMonStart.Size = New System.Drawing.Size(90, 21)
        Me.teMonStart.SpinButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.teMonStart.TabIndex = 13
        Me.teMonStart.TabNavigation = Infragistics.Win.UltraWinMaskedEdit.MaskedEditTabNavigation.NextControl
        '
        'teWedStart
        '
        Me.teWedStart.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Never
        Me.teWedStart.Location = New System.Drawing.Point(378, 318)
        Me.teWedStart.MaskInput = "{LOC}hh:mm tt"
        Me.teWedStart.Name = "teWedStart"
        Me.teWedStart.Size = New System.Drawing.Size(90, 21)
        Me.teWedStart.SpinButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.teWedStart.TabIndex = 17
        Me.teWedStart.TabNavigation = Infragistics.Win.UltraWinMaskedEdit.MaskedEditTabNavigation.NextControl
        '
        'teSunStart
        '
        Me.teSunStart.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Never
        Me.teSunStart.Location = New System.Drawing.Point(378, 398)
        Me.teSunStart.MaskInput = "{LOC}hh:mm tt"
        Me.teSunStart.Name = "teSunStart"
        Me.teSunStart.Size = New System.Drawing.Size(90, 21)
        Me.teSunStart.SpinButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.teSunStart.TabIndex = 25
        Me.teSunStart.TabNavigation = Infragistics.Win.UltraWinMaskedEdit.MaskedEditTabNavigation.NextControl
        '
        'teWedEnd
        '
        Me.teWedEnd.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Never
        Me.teWedEnd.Location = New System.Drawing.Point(496, 318)
        Me.teWedEnd.MaskInput = "{LOC}hh:mm tt"
        Me.teWedEnd.Name = "teWedEnd"
        Me.teWedEnd.Size = New System.Drawing.Size(90, 21)
        Me.teWedEnd.SpinButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.teWedEnd.TabIndex = 18
        Me.teWedEnd.TabNavigation = Infragistics.Win.UltraWinMaskedEdit.MaskedEditTabNavigation.NextControl
        '
        'teTueEnd
        '
        Me.teTueEnd.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Never
        Me.teTueEnd.Location = New System.Drawing.Point(496, 298)
        Me.teTueEnd.MaskInput = "{LOC}hh:mm tt"
        Me.teTueEnd.Name = "teTueEnd"
        Me.teTueEnd.Size = New System.Drawing.Size(90, 21)
        Me.teTueEnd.SpinButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.teTueEnd.TabIndex = 16
        Me.teTueEnd.TabNavigation = Infragistics.Win.UltraWinMaskedEdit.MaskedEditTabNavigation.NextControl
        '
        'teSatEnd
        '
        Me.teSatEnd.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Never
        Me.teSatEnd.Location = New System.Drawing.Point(496, 378)
        Me.teSatEnd.MaskInput = "{LOC}hh:mm tt"
        Me.teSatEnd.Name = "teSatEnd"
        Me.teSatEnd.Size = New System.Drawing.Size(90, 21)
        Me.teSatEnd.SpinButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.teSatEnd.TabIndex = 24
        Me.teSatEnd.TabNavigation = Infragistics.Win.UltraWinMaskedEdit.MaskedEditTabNavigation.NextControl
        '
        'teThuStart
        '
        Me.teThuStart.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Never
        Me.teThuStart.Location = New System.Drawing.Point(378, 338)
        Me.teThuStart.MaskInput = "{LOC}hh:mm tt"
        Me.teThuStart.Name = "teThuStart"
        Me.teThuStart.Size = New System.Drawing.Size(90, 21)
        Me.teThuStart.SpinButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.teThuStart.TabIndex = 19
        Me.teThuStart.TabNavigation = Infragistics.Win.UltraWinMaskedEdit.MaskedEditTabNavigation.NextControl
        '
        'teTueStart
        '
        Me.teTueStart.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Never
        Me.teTueStart.Location = New System.Drawing.Point(378, 298)
        Me.teTueStart.MaskInput = "{LOC}hh:mm tt"
        Me.teTueStart.Name = "teTueStart"
        Me.teTueStart.Size = New System.Drawing.Size(90, 21)
        Me.teTueStart.SpinButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.teTueStart.TabIndex = 15
        Me.teTueStart.TabNavigation = Infragistics.Win.UltraWinMaskedEdit.MaskedEditTabNavigation.NextControl
        '
        'teSatStart
        '
        Me.teSatStart.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Never
        Me.teSatStart.Location = New System.Drawing.Point(378, 378)
        Me.teSatStart.MaskInput = "{LOC}hh:mm tt"
        Me.teSatStart.Name = "teSatStart"
        Me.teSatStart.Size = New System.Drawing.Size(90, 21)
        Me.teSatStart.SpinButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.teSatStart.TabIndex = 23
        Me.teSatStart.TabNavigation = Infragistics.Win.UltraWinMaskedEdit.MaskedEditTabNavigation.NextControl
        '
        'teThuEnd
        '
        Me.teThuEnd.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Never
        Me.teThuEnd.Location = New System.Drawing.Point(496, 338)
        Me.teThuEnd.MaskInput = "{LOC}hh:mm tt"
        Me.teThuEnd.Name = "teThuEnd"
        Me.teThuEnd.Size = New System.Drawing.Size(90, 21)
        Me.teThuEnd.SpinButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.teThuEnd.TabIndex = 20
        Me.teThuEnd.TabNavigation = Infragistics.Win.UltraWinMaskedEdit.MaskedEditTabNavigation.NextControl
        '
        'teMonEnd
        '
        Me.teMonEnd.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Never
        Me.teMonEnd.Location = New System.Drawing.Point(496, 278)
        Me.teMonEnd.MaskInput = "{LOC}hh:mm tt"
        Me.teMonEnd.Name = "teMonEnd"
        Me.teMonEnd.Size = New System.Drawing.Size(90, 21)
        Me.teMonEnd.SpinButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.teMonEnd.TabIndex = 14
        Me.teMonEnd.TabNavigation = Infragistics.Win.UltraWinMaskedEdit.MaskedEditTabNavigation.NextControl
        '
        'teFriEnd
        '
        Me.teFriEnd.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Never
        Me.teFriEnd.Location = New System.Drawing.Point(496, 358)
        Me.teFriEnd.MaskInput = "{LOC}hh:mm tt"
        Me.teFriEnd.Name = "teFriEnd"
        Me.teFriEnd.Size = New System.Drawing.Size(90, 21)
        Me.teFriEnd.SpinButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.teFriEnd.TabIndex = 22
        Me.teFriEnd.TabNavigation = Infragistics.Win.UltraWinMaskedEdit.MaskedEditTabNavigation.NextControl
        '
        'teFriStart
        '
        Me.teFriStart.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Never
        Me.teFriStart.Location = New System.Drawing.Point(378, 358)
        Me.teFriStart.MaskInput = "{LOC}hh:mm tt"
        Me.teFriStart.Name = "teFriStart"
        Me.teFriStart.Size = New System.Drawing.Size(90, 21)
        Me.teFriStart.SpinButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.teFriStart.TabIndex = 21
        Me.teFriStart.TabNavigation = Infragistics.Win.UltraWinMaskedEdit.MaskedEditTabNavigation.NextControl
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(496, 262)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(49, 17)
        Me.Label22.TabIndex = 2
        Me.Label22.Text = "End time"
        Me.Label22.UseCompatibleTextRendering = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(378, 262)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(53, 17)
        Me.Label21.TabIndex = 1
        Me.Label21.Text = "Start time"
        Me.Label21.UseCompatibleTextRendering = True
        '
        'tabPersonnel
        '
        Me.tabPersonnel.Controls.Add(Me.Label54)
        Me.tabPersonnel.Controls.Add(Me.tbTerminationReason)
        Me.tabPersonnel.Controls.Add(Me.Label53)
        Me.tabPersonnel.Controls.Add(Me.tbTitle)
        Me.tabPersonnel.Controls.Add(Me.Label52)
        Me.tabPersonnel.Controls.Add(Me.Label51)
        Me.tabPersonnel.Controls.Add(Me.Label50)
        Me.tabPersonnel.Controls.Add(Me.Label49)
        Me.tabPersonnel.Controls.Add(Me.Label48)
        Me.tabPersonnel.Controls.Add(Me.tbEmergencyRelation)
        Me.tabPersonnel.Controls.Add(Me.Label47)
        Me.tabPersonnel.Controls.Add(Me.tbEmergencyPhones)
        Me.tabPersonnel.Controls.Add(Me.Label46)
        Me.tabPersonnel.Controls.Add(Me.tbEmergencyContact)
        Me.tabPersonnel.Controls.Add(Me.Label45)
        Me.tabPersonnel.Controls.Add(Me.tbAltPhone)
        Me.tabPersonnel.Controls.Add(Me.Label43)
        Me.tabPersonnel.Controls.Add(Me.tbCellPhone)
        Me.tabPersonnel.Controls.Add(Me.Label44)
        Me.tabPersonnel.Controls.Add(Me.tbCountry)
        Me.tabPersonnel.Controls.Add(Me.Label42)
        Me.tabPersonnel.Controls.Add(Me.Label41)
        Me.tabPersonnel.Controls.Add(Me.Label40)
        Me.tabPersonnel.Controls.Add(Me.tbSuffix)
        Me.tabPersonnel.Controls.Add(Me.Label36)
        Me.tabPersonnel.Controls.Add(Me.tbEmpFax)
        Me.tabPersonnel.Controls.Add(Me.Label35)
        Me.tabPersonnel.Controls.Add(Me.tbEmpPhone)
        Me.tabPersonnel.Controls.Add(Me.Label34)
        Me.tabPersonnel.Controls.Add(Me.tbBranch)
        Me.tabPersonnel.Controls.Add(Me.Label17)
        Me.tabPersonnel.Controls.Add(Me.tbLicense)
        Me.tabPersonnel.Controls.Add(Me.Label16)
        Me.tabPersonnel.Controls.Add(Me.tbSSN)
        Me.tabPersonnel.Controls.Add(Me.Label15)
        Me.tabPersonnel.Controls.Add(Me.tbZip)
        Me.tabPersonnel.Controls.Add(Me.tbState)
        Me.tabPersonnel.Controls.Add(Me.tbCity)
        Me.tabPersonnel.Controls.Add(Me.Label14)
        Me.tabPersonnel.Controls.Add(Me.tbAdd2)
        Me.tabPersonnel.Controls.Add(Me.Label12)
        Me.tabPersonnel.Controls.Add(Me.tbAdd1)
        Me.tabPersonnel.Controls.Add(Me.Label13)
        Me.tabPersonnel.Controls.Add(Me.cbEthnicGroup)
        Me.tabPersonnel.Controls.Add(Me.dteTerminationDate)
        Me.tabPersonnel.Controls.Add(Me.dteEmployDate)
        Me.tabPersonnel.Controls.Add(Me.dteBirthDate)
        Me.tabPersonnel.Controls.Add(Me.cbSex)
        Me.tabPersonnel.Location = New System.Drawing.Point(4, 22)
        Me.tabPersonnel.Name = "tabPersonnel"
        Me.tabPersonnel.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPersonnel.Size = New System.Drawing.Size(669, 428)
        Me.tabPersonnel.TabIndex = 1
        Me.tabPersonnel.Text = "Personnel"
        Me.tabPersonnel.UseVisualStyleBackColor = True
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(259, 321)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(47, 17)
        Me.Label54.TabIndex = 53
        Me.Label54.Text = "Ethnicity"
        Me.Label54.UseCompatibleTextRendering = True
        '
        'tbTerminationReason
        '
        Me.tbTerminationReason.Location = New System.Drawing.Point(147, 372)
        Me.tbTerminationReason.MaxLength = 255
        Me.tbTerminationReason.Name = "tbTerminationReason"
        Me.tbTerminationReason.Size = New System.Drawing.Size(499, 20)
        Me.tbTerminationReason.TabIndex = 26
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(11, 375)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(126, 17)
        Me.Label53.TabIndex = 51
        Me.Label53.Text = "Reason For Termination"
        Me.Label53.UseCompatibleTextRendering = True
        '
        'tbTitle
        '
        Me.tbTitle.Location = New System.Drawing.Point(369, 6)
        Me.tbTitle.MaxLength = 40
        Me.tbTitle.Name = "tbTitle"
        Me.tbTitle.Size = New System.Drawing.Size(277, 20)
        Me.tbTitle.TabIndex = 4
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(305, 9)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(26, 17)
        Me.Label52.TabIndex = 48
        Me.Label52.Text = "Title"
        Me.Label52.UseCompatibleTextRendering = True
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(450, 349)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(91, 17)
        Me.Label51.TabIndex = 47
        Me.Label51.Text = "Termination Date"
        Me.Label51.UseCompatibleTextRendering = True
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(259, 349)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(52, 17)
        Me.Label50.TabIndex = 45
        Me.Label50.Text = "Hire Date"
        Me.Label50.UseCompatibleTextRendering = True
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(11, 349)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(68, 17)
        Me.Label49.TabIndex = 43
        Me.Label49.Text = "Date Of birth"
        Me.Label49.UseCompatibleTextRendering = True
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(11, 321)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(42, 17)
        Me.Label48.TabIndex = 41
        Me.Label48.Text = "Gender"
        Me.Label48.UseCompatibleTextRendering = True
        '
        'tbEmergencyRelation
        '
        Me.tbEmergencyRelation.Location = New System.Drawing.Point(147, 292)
        Me.tbEmergencyRelation.MaxLength = 20
        Me.tbEmergencyRelation.Name = "tbEmergencyRelation"
        Me.tbEmergencyRelation.Size = New System.Drawing.Size(101, 20)
        Me.tbEmergencyRelation.TabIndex = 20
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(11, 295)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(112, 17)
        Me.Label47.TabIndex = 39
        Me.Label47.Text = "Relation to Employee"
        Me.Label47.UseCompatibleTextRendering = True
        '
        'tbEmergencyPhones
        '
        Me.tbEmergencyPhones.Location = New System.Drawing.Point(147, 266)
        Me.tbEmergencyPhones.MaxLength = 255
        Me.tbEmergencyPhones.Name = "tbEmergencyPhones"
        Me.tbEmergencyPhones.Size = New System.Drawing.Size(499, 20)
        Me.tbEmergencyPhones.TabIndex = 19
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(11, 269)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(103, 17)
        Me.Label46.TabIndex = 37
        Me.Label46.Text = "Emergency Phones"
        Me.Label46.UseCompatibleTextRendering = True
        '
        'tbEmergencyContact
        '
        Me.tbEmergencyContact.Location = New System.Drawing.Point(147, 240)
        Me.tbEmergencyContact.MaxLength = 40
        Me.tbEmergencyContact.Name = "tbEmergencyContact"
        Me.tbEmergencyContact.Size = New System.Drawing.Size(499, 20)
        Me.tbEmergencyContact.TabIndex = 18
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(11, 243)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(104, 17)
        Me.Label45.TabIndex = 35
        Me.Label45.Text = "Emergency Contact"
        Me.Label45.UseCompatibleTextRendering = True
        '
        'tbAltPhone
        '
        Me.tbAltPhone.Location = New System.Drawing.Point(330, 214)
        Me.tbAltPhone.MaxLength = 12
        Me.tbAltPhone.Name = "tbAltPhone"
        Me.tbAltPhone.Size = New System.Drawing.Size(101, 20)
        Me.tbAltPhone.TabIndex = 17
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(259, 217)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(52, 17)
        Me.Label43.TabIndex = 33
        Me.Label43.Text = "Alt phone"
        Me.Label43.UseCompatibleTextRendering = True
        '
        'tbCellPhone
        '
        Me.tbCellPhone.Location = New System.Drawing.Point(330, 188)
        Me.tbCellPhone.MaxLength = 12
        Me.tbCellPhone.Name = "tbCellPhone"
        Me.tbCellPhone.Size = New System.Drawing.Size(101, 20)
        Me.tbCellPhone.TabIndex = 16
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(259, 191)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(58, 17)
        Me.Label44.TabIndex = 32
        Me.Label44.Text = "Cell phone"
        Me.Label44.UseCompatibleTextRendering = True
        '
        'tbCountry
        '
        Me.tbCountry.Location = New System.Drawing.Point(538, 84)
        Me.tbCountry.MaxLength = 20
        Me.tbCountry.Name = "tbCountry"
        Me.tbCountry.Size = New System.Drawing.Size(108, 20)
        Me.tbCountry.TabIndex = 10
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(488, 87)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(44, 17)
        Me.Label42.TabIndex = 29
        Me.Label42.Text = "Country"
        Me.Label42.UseCompatibleTextRendering = True
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(383, 87)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(20, 17)
        Me.Label41.TabIndex = 28
        Me.Label41.Text = "Zip"
        Me.Label41.UseCompatibleTextRendering = True
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(305, 87)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(31, 17)
        Me.Label40.TabIndex = 27
        Me.Label40.Text = "State"
        Me.Label40.UseCompatibleTextRendering = True
        '
        'tbSuffix
        '
        Me.tbSuffix.Location = New System.Drawing.Point(147, 6)
        Me.tbSuffix.MaxLength = 5
        Me.tbSuffix.Name = "tbSuffix"
        Me.tbSuffix.Size = New System.Drawing.Size(101, 20)
        Me.tbSuffix.TabIndex = 3
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(11, 9)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(33, 17)
        Me.Label36.TabIndex = 24
        Me.Label36.Text = "Suffix"
        Me.Label36.UseCompatibleTextRendering = True
        '
        'tbEmpFax
        '
        Me.tbEmpFax.Location = New System.Drawing.Point(147, 214)
        Me.tbEmpFax.MaxLength = 12
        Me.tbEmpFax.Name = "tbEmpFax"
        Me.tbEmpFax.Size = New System.Drawing.Size(101, 20)
        Me.tbEmpFax.TabIndex = 15
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(11, 217)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(23, 17)
        Me.Label35.TabIndex = 22
        Me.Label35.Text = "Fax"
        Me.Label35.UseCompatibleTextRendering = True
        '
        'tbEmpPhone
        '
        Me.tbEmpPhone.Location = New System.Drawing.Point(147, 188)
        Me.tbEmpPhone.MaxLength = 12
        Me.tbEmpPhone.Name = "tbEmpPhone"
        Me.tbEmpPhone.Size = New System.Drawing.Size(101, 20)
        Me.tbEmpPhone.TabIndex = 14
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(11, 191)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(37, 17)
        Me.Label34.TabIndex = 20
        Me.Label34.Text = "Phone"
        Me.Label34.UseCompatibleTextRendering = True
        '
        'tbBranch
        '
        Me.tbBranch.Location = New System.Drawing.Point(147, 162)
        Me.tbBranch.MaxLength = 15
        Me.tbBranch.Name = "tbBranch"
        Me.tbBranch.Size = New System.Drawing.Size(101, 20)
        Me.tbBranch.TabIndex = 13
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(11, 165)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(40, 17)
        Me.Label17.TabIndex = 18
        Me.Label17.Text = "Branch"
        Me.Label17.UseCompatibleTextRendering = True
        '
        'tbLicense
        '
        Me.tbLicense.Location = New System.Drawing.Point(147, 136)
        Me.tbLicense.MaxLength = 20
        Me.tbLicense.Name = "tbLicense"
        Me.tbLicense.Size = New System.Drawing.Size(499, 20)
        Me.tbLicense.TabIndex = 12
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(11, 139)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(126, 17)
        Me.Label16.TabIndex = 16
        Me.Label16.Text = "Drivers License Number"
        Me.Label16.UseCompatibleTextRendering = True
        '
        'tbSSN
        '
        Me.tbSSN.Location = New System.Drawing.Point(147, 110)
        Me.tbSSN.MaxLength = 11
        Me.tbSSN.Name = "tbSSN"
        Me.tbSSN.Size = New System.Drawing.Size(499, 20)
        Me.tbSSN.TabIndex = 11
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(11, 113)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(122, 17)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Social Security Number"
        Me.Label15.UseCompatibleTextRendering = True
        '
        'tbZip
        '
        Me.tbZip.CityControl = Me.tbCity
        Me.tbZip.Location = New System.Drawing.Point(409, 84)
        Me.tbZip.MaxLength = 10
        Me.tbZip.Name = "tbZip"
        Me.tbZip.Size = New System.Drawing.Size(73, 20)
        Me.tbZip.StateControl = Me.tbState
        Me.tbZip.TabIndex = 9
        Me.tbZip.ZipControl = Me.tbZip
        '
        'tbCity
        '
        Me.tbCity.CityControl = Me.tbCity
        Me.tbCity.Location = New System.Drawing.Point(147, 84)
        Me.tbCity.MaxLength = 25
        Me.tbCity.Name = "tbCity"
        Me.tbCity.Size = New System.Drawing.Size(152, 20)
        Me.tbCity.StateControl = Me.tbState
        Me.tbCity.TabIndex = 7
        Me.tbCity.ZipControl = Me.tbZip
        '
        'tbState
        '
        Me.tbState.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tbState.Location = New System.Drawing.Point(342, 84)
        Me.tbState.MaxLength = 2
        Me.tbState.Name = "tbState"
        Me.tbState.Size = New System.Drawing.Size(35, 20)
        Me.tbState.TabIndex = 8
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(11, 87)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(78, 17)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "City, State, Zip"
        Me.Label14.UseCompatibleTextRendering = True
        '
        'tbAdd2
        '
        Me.tbAdd2.Location = New System.Drawing.Point(147, 58)
        Me.tbAdd2.MaxLength = 30
        Me.tbAdd2.Name = "tbAdd2"
        Me.tbAdd2.Size = New System.Drawing.Size(499, 20)
        Me.tbAdd2.TabIndex = 6
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(11, 61)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(55, 17)
        Me.Label12.TabIndex = 8
        Me.Label12.Text = "Address 2"
        Me.Label12.UseCompatibleTextRendering = True
        '
        'tbAdd1
        '
        Me.tbAdd1.Location = New System.Drawing.Point(147, 32)
        Me.tbAdd1.MaxLength = 30
        Me.tbAdd1.Name = "tbAdd1"
        Me.tbAdd1.Size = New System.Drawing.Size(499, 20)
        Me.tbAdd1.TabIndex = 5
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(11, 35)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(55, 17)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "Address 1"
        Me.Label13.UseCompatibleTextRendering = True
        '
        'cbEthnicGroup
        '
        Me.cbEthnicGroup.Colors = False
        Me.cbEthnicGroup.FormattingEnabled = True
        Me.cbEthnicGroup.Location = New System.Drawing.Point(330, 317)
        Me.cbEthnicGroup.Name = "cbEthnicGroup"
        Me.cbEthnicGroup.RequireListEntry = False
        Me.cbEthnicGroup.Size = New System.Drawing.Size(316, 21)
        Me.cbEthnicGroup.TabIndex = 22
        Me.cbEthnicGroup.Value = ""
        '
        'dteTerminationDate
        '
        Me.dteTerminationDate.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
        Me.dteTerminationDate.GridObject = Nothing
        Me.dteTerminationDate.Location = New System.Drawing.Point(545, 345)
        Me.dteTerminationDate.MaskInput = ""
        Me.dteTerminationDate.Name = "dteTerminationDate"
        Me.dteTerminationDate.Size = New System.Drawing.Size(101, 21)
        Me.dteTerminationDate.TabIndex = 25
        '
        'dteEmployDate
        '
        Me.dteEmployDate.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
        Me.dteEmployDate.GridObject = Nothing
        Me.dteEmployDate.Location = New System.Drawing.Point(330, 345)
        Me.dteEmployDate.MaskInput = ""
        Me.dteEmployDate.Name = "dteEmployDate"
        Me.dteEmployDate.Size = New System.Drawing.Size(101, 21)
        Me.dteEmployDate.TabIndex = 24
        '
        'dteBirthDate
        '
        Me.dteBirthDate.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
        Me.dteBirthDate.GridObject = Nothing
        Me.dteBirthDate.Location = New System.Drawing.Point(147, 345)
        Me.dteBirthDate.MaskInput = ""
        Me.dteBirthDate.Name = "dteBirthDate"
        Me.dteBirthDate.Size = New System.Drawing.Size(101, 21)
        Me.dteBirthDate.TabIndex = 23
        '
        'cbSex
        '
        Me.cbSex.Colors = False
        Me.cbSex.FormattingEnabled = True
        Me.cbSex.Location = New System.Drawing.Point(147, 318)
        Me.cbSex.Name = "cbSex"
        Me.cbSex.RequireListEntry = False
        Me.cbSex.Size = New System.Drawing.Size(101, 21)
        Me.cbSex.TabIndex = 21
        Me.cbSex.Value = ""
        '
        'tabPayroll
        '
        Me.tabPayroll.Controls.Add(Me.tbVacationUsed)
        Me.tabPayroll.Controls.Add(Me.Label56)
        Me.tabPayroll.Controls.Add(Me.Label55)
        Me.tabPayroll.Controls.Add(Me.btnCopyEmployee)
        Me.tabPayroll.Controls.Add(Me.Label32)
        Me.tabPayroll.Controls.Add(Me.Label30)
        Me.tabPayroll.Controls.Add(Me.gridTax)
        Me.tabPayroll.Controls.Add(Me.gridAddDed)
        Me.tabPayroll.Controls.Add(Me.gridWage)
        Me.tabPayroll.Controls.Add(Me.Label31)
        Me.tabPayroll.Controls.Add(Me.tbVacationAllowed)
        Me.tabPayroll.Controls.Add(Me.cbWorkmansComp)
        Me.tabPayroll.Controls.Add(Me.cbPayPeriod)
        Me.tabPayroll.Controls.Add(Me.cbMarital)
        Me.tabPayroll.Location = New System.Drawing.Point(4, 22)
        Me.tabPayroll.Name = "tabPayroll"
        Me.tabPayroll.Size = New System.Drawing.Size(669, 428)
        Me.tabPayroll.TabIndex = 3
        Me.tabPayroll.Text = "Payroll"
        Me.tabPayroll.UseVisualStyleBackColor = True
        '
        'tbVacationUsed
        '
        Me.tbVacationUsed.Digits = 2
        Me.tbVacationUsed.FormatString = ""
        Me.tbVacationUsed.Location = New System.Drawing.Point(471, 62)
        Me.tbVacationUsed.Name = "tbVacationUsed"
        Me.tbVacationUsed.ReadOnly = True
        Me.tbVacationUsed.Size = New System.Drawing.Size(85, 20)
        Me.tbVacationUsed.TabIndex = 4
        Me.tbVacationUsed.TabStop = False
        Me.tbVacationUsed.Text = "0.00"
        Me.tbVacationUsed.Value = 0.0R
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(327, 64)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(111, 17)
        Me.Label56.TabIndex = 34
        Me.Label56.Text = "Vacation Hours Used"
        Me.Label56.UseCompatibleTextRendering = True
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(327, 38)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(124, 17)
        Me.Label55.TabIndex = 32
        Me.Label55.Text = "Vacation Hours Allowed"
        Me.Label55.UseCompatibleTextRendering = True
        '
        'btnCopyEmployee
        '
        Me.btnCopyEmployee.Location = New System.Drawing.Point(327, 9)
        Me.btnCopyEmployee.Name = "btnCopyEmployee"
        Me.btnCopyEmployee.Size = New System.Drawing.Size(328, 21)
        Me.btnCopyEmployee.TabIndex = 31
        Me.btnCopyEmployee.TabStop = False
        Me.btnCopyEmployee.Text = "Copy payroll settings from another employee"
        Me.btnCopyEmployee.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(17, 65)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(122, 17)
        Me.Label32.TabIndex = 30
        Me.Label32.Text = "Workmans Comp Code"
        Me.Label32.UseCompatibleTextRendering = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(17, 38)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(60, 17)
        Me.Label30.TabIndex = 28
        Me.Label30.Text = "Pay Period"
        Me.Label30.UseCompatibleTextRendering = True
        '
        'gridTax
        '
        Me.gridTax.AllowAddNew = True
        Me.gridTax.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.gridTax.ColumnInfo = resources.GetString("gridTax.ColumnInfo")
        Me.gridTax.ExtendLastCol = True
        Me.gridTax.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.gridTax.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.gridTax.Location = New System.Drawing.Point(17, 255)
        Me.gridTax.Name = "gridTax"
        Me.gridTax.Rows.Count = 2
        Me.gridTax.Rows.DefaultSize = 17
        Me.gridTax.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.AlwaysVisible
        Me.gridTax.Size = New System.Drawing.Size(638, 161)
        Me.gridTax.StyleInfo = resources.GetString("gridTax.StyleInfo")
        Me.gridTax.TabIndex = 7
        '
        'gridAddDed
        '
        Me.gridAddDed.AllowAddNew = True
        Me.gridAddDed.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.gridAddDed.ColumnInfo = resources.GetString("gridAddDed.ColumnInfo")
        Me.gridAddDed.ExtendLastCol = True
        Me.gridAddDed.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.gridAddDed.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.gridAddDed.Location = New System.Drawing.Point(327, 89)
        Me.gridAddDed.Name = "gridAddDed"
        Me.gridAddDed.Rows.Count = 2
        Me.gridAddDed.Rows.DefaultSize = 17
        Me.gridAddDed.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.AlwaysVisible
        Me.gridAddDed.Size = New System.Drawing.Size(328, 160)
        Me.gridAddDed.StyleInfo = resources.GetString("gridAddDed.StyleInfo")
        Me.gridAddDed.TabIndex = 6
        '
        'gridWage
        '
        Me.gridWage.AllowAddNew = True
        Me.gridWage.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.gridWage.ColumnInfo = resources.GetString("gridWage.ColumnInfo")
        Me.gridWage.ExtendLastCol = True
        Me.gridWage.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.gridWage.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.gridWage.Location = New System.Drawing.Point(17, 89)
        Me.gridWage.Name = "gridWage"
        Me.gridWage.Rows.Count = 2
        Me.gridWage.Rows.DefaultSize = 17
        Me.gridWage.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.AlwaysVisible
        Me.gridWage.Size = New System.Drawing.Size(304, 160)
        Me.gridWage.StyleInfo = resources.GetString("gridWage.StyleInfo")
        Me.gridWage.TabIndex = 5
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(17, 12)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(73, 17)
        Me.Label31.TabIndex = 24
        Me.Label31.Text = "Marital Status"
        Me.Label31.UseCompatibleTextRendering = True
        '
        'tbVacationAllowed
        '
        Me.tbVacationAllowed.Digits = 0
        Me.tbVacationAllowed.FormatString = ""
        Me.tbVacationAllowed.Location = New System.Drawing.Point(471, 36)
        Me.tbVacationAllowed.Name = "tbVacationAllowed"
        Me.tbVacationAllowed.Size = New System.Drawing.Size(85, 20)
        Me.tbVacationAllowed.TabIndex = 3
        Me.tbVacationAllowed.Text = "0"
        Me.tbVacationAllowed.Value = 0.0R
        '
        'cbWorkmansComp
        '
        Me.cbWorkmansComp.Colors = False
        Me.cbWorkmansComp.FormattingEnabled = True
        Me.cbWorkmansComp.Location = New System.Drawing.Point(145, 62)
        Me.cbWorkmansComp.Name = "cbWorkmansComp"
        Me.cbWorkmansComp.RequireListEntry = False
        Me.cbWorkmansComp.Size = New System.Drawing.Size(176, 21)
        Me.cbWorkmansComp.TabIndex = 2
        Me.cbWorkmansComp.Value = ""
        '
        'cbPayPeriod
        '
        Me.cbPayPeriod.Colors = False
        Me.cbPayPeriod.FormattingEnabled = True
        Me.cbPayPeriod.Location = New System.Drawing.Point(145, 35)
        Me.cbPayPeriod.Name = "cbPayPeriod"
        Me.cbPayPeriod.RequireListEntry = False
        Me.cbPayPeriod.Size = New System.Drawing.Size(176, 21)
        Me.cbPayPeriod.TabIndex = 1
        Me.cbPayPeriod.Value = ""
        '
        'cbMarital
        '
        Me.cbMarital.Colors = False
        Me.cbMarital.FormattingEnabled = True
        Me.cbMarital.Location = New System.Drawing.Point(145, 9)
        Me.cbMarital.Name = "cbMarital"
        Me.cbMarital.RequireListEntry = False
        Me.cbMarital.Size = New System.Drawing.Size(176, 21)
        Me.cbMarital.TabIndex = 0
        Me.cbMarital.Value = ""
        '
        'tabDirectDeposit
        '
        Me.tabDirectDeposit.Controls.Add(Me.btnPrenote)
        Me.tabDirectDeposit.Controls.Add(Me.Label38)
        Me.tabDirectDeposit.Controls.Add(Me.gridDDAllocations)
        Me.tabDirectDeposit.Controls.Add(Me.chkDDActive)
        Me.tabDirectDeposit.Controls.Add(Me.tbDDName)
        Me.tabDirectDeposit.Controls.Add(Me.Label37)
        Me.tabDirectDeposit.Location = New System.Drawing.Point(4, 22)
        Me.tabDirectDeposit.Name = "tabDirectDeposit"
        Me.tabDirectDeposit.Size = New System.Drawing.Size(669, 428)
        Me.tabDirectDeposit.TabIndex = 5
        Me.tabDirectDeposit.Text = "Direct Deposit"
        Me.tabDirectDeposit.UseVisualStyleBackColor = True
        '
        'btnPrenote
        '
        Me.btnPrenote.Location = New System.Drawing.Point(17, 395)
        Me.btnPrenote.Name = "btnPrenote"
        Me.btnPrenote.Size = New System.Drawing.Size(328, 21)
        Me.btnPrenote.TabIndex = 32
        Me.btnPrenote.TabStop = False
        Me.btnPrenote.Text = "Create a prenotification"
        Me.btnPrenote.UseVisualStyleBackColor = True
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(17, 69)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(173, 17)
        Me.Label38.TabIndex = 21
        Me.Label38.Text = "Direct deposit account allocations"
        Me.Label38.UseCompatibleTextRendering = True
        '
        'gridDDAllocations
        '
        Me.gridDDAllocations.AllowAddNew = True
        Me.gridDDAllocations.AllowDelete = True
        Me.gridDDAllocations.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.gridDDAllocations.ColumnInfo = resources.GetString("gridDDAllocations.ColumnInfo")
        Me.gridDDAllocations.ExtendLastCol = True
        Me.gridDDAllocations.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.gridDDAllocations.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.gridDDAllocations.Location = New System.Drawing.Point(17, 92)
        Me.gridDDAllocations.Name = "gridDDAllocations"
        Me.gridDDAllocations.Rows.Count = 2
        Me.gridDDAllocations.Rows.DefaultSize = 17
        Me.gridDDAllocations.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.AlwaysVisible
        Me.gridDDAllocations.Size = New System.Drawing.Size(637, 297)
        Me.gridDDAllocations.StyleInfo = resources.GetString("gridDDAllocations.StyleInfo")
        Me.gridDDAllocations.TabIndex = 20
        '
        'chkDDActive
        '
        Me.chkDDActive.AutoSize = True
        Me.chkDDActive.Location = New System.Drawing.Point(153, 35)
        Me.chkDDActive.Name = "chkDDActive"
        Me.chkDDActive.Size = New System.Drawing.Size(205, 17)
        Me.chkDDActive.TabIndex = 19
        Me.chkDDActive.Text = "Direct deposit active for this employee"
        Me.chkDDActive.UseVisualStyleBackColor = True
        '
        'tbDDName
        '
        Me.tbDDName.Location = New System.Drawing.Point(153, 9)
        Me.tbDDName.MaxLength = 22
        Me.tbDDName.Name = "tbDDName"
        Me.tbDDName.Size = New System.Drawing.Size(501, 20)
        Me.tbDDName.TabIndex = 3
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(17, 12)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(88, 17)
        Me.Label37.TabIndex = 2
        Me.Label37.Text = "Name In Deposit"
        Me.Label37.UseCompatibleTextRendering = True
        '
        'tabRaises
        '
        Me.tabRaises.Controls.Add(Me.gridRaises)
        Me.tabRaises.Location = New System.Drawing.Point(4, 22)
        Me.tabRaises.Name = "tabRaises"
        Me.tabRaises.Size = New System.Drawing.Size(669, 428)
        Me.tabRaises.TabIndex = 7
        Me.tabRaises.Text = "Raises"
        Me.tabRaises.UseVisualStyleBackColor = True
        '
        'gridRaises
        '
        Me.gridRaises.AllowAddNew = True
        Me.gridRaises.AllowDelete = True
        Me.gridRaises.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.gridRaises.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.gridRaises.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.gridRaises.ColumnInfo = resources.GetString("gridRaises.ColumnInfo")
        Me.gridRaises.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridRaises.ExtendLastCol = True
        Me.gridRaises.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.gridRaises.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.gridRaises.Location = New System.Drawing.Point(0, 0)
        Me.gridRaises.Name = "gridRaises"
        Me.gridRaises.Rows.Count = 2
        Me.gridRaises.Rows.DefaultSize = 17
        Me.gridRaises.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.AlwaysVisible
        Me.gridRaises.Size = New System.Drawing.Size(669, 428)
        Me.gridRaises.StyleInfo = resources.GetString("gridRaises.StyleInfo")
        Me.gridRaises.TabIndex = 6
        '
        'tabNotes
        '
        Me.tabNotes.Controls.Add(Me.tbNotes)
        Me.tabNotes.Location = New System.Drawing.Point(4, 22)
        Me.tabNotes.Name = "tabNotes"
        Me.tabNotes.Size = New System.Drawing.Size(669, 428)
        Me.tabNotes.TabIndex = 6
        Me.tabNotes.Text = "Notes"
        Me.tabNotes.UseVisualStyleBackColor = True
        '
        'tbNotes
        '
        Me.tbNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbNotes.Label = ""
        Me.tbNotes.Location = New System.Drawing.Point(0, 0)
        Me.tbNotes.Name = "tbNotes"
        Me.tbNotes.SelectedText = ""
        Me.tbNotes.SelectionLength = 0
        Me.tbNotes.SelectionStart = 0
        Me.tbNotes.Size = New System.Drawing.Size(669, 428)
        Me.tbNotes.TabIndex = 0
        '
        'tabPhoto
        '
        Me.tabPhoto.Controls.Add(Me.pnlPhoto)
        Me.tabPhoto.Controls.Add(Me.btnPhoto)
        Me.tabPhoto.Location = New System.Drawing.Point(4, 22)
        Me.tabPhoto.Name = "tabPhoto"
        Me.tabPhoto.Size = New System.Drawing.Size(669, 428)
        Me.tabPhoto.TabIndex = 8
        Me.tabPhoto.Text = "Photo"
        Me.tabPhoto.UseVisualStyleBackColor = True
        '
        'pnlPhoto
        '
        Me.pnlPhoto.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlPhoto.Location = New System.Drawing.Point(183, 47)
        Me.pnlPhoto.Name = "pnlPhoto"
        Me.pnlPhoto.Size = New System.Drawing.Size(300, 300)
        Me.pnlPhoto.TabIndex = 20
        '
        'btnPhoto
        '
        Me.btnPhoto.Location = New System.Drawing.Point(270, 353)
        Me.btnPhoto.Name = "btnPhoto"
        Me.btnPhoto.Size = New System.Drawing.Size(132, 23)
        Me.btnPhoto.TabIndex = 13
        Me.btnPhoto.Text = "Select photo"
        Me.btnPhoto.UseVisualStyleBackColor = True
        '
        'tabDocuments
        '
        Me.tabDocuments.Controls.Add(Me.ctlDocs)
        Me.tabDocuments.Location = New System.Drawing.Point(4, 22)
        Me.tabDocuments.Name = "tabDocuments"
        Me.tabDocuments.Size = New System.Drawing.Size(669, 428)
        Me.tabDocuments.TabIndex = 9
        Me.tabDocuments.Text = "Documents"
        Me.tabDocuments.UseVisualStyleBackColor = True
        '
        'ctlDocs
        '
        Me.ctlDocs.AgrmtNo = ""
        Me.ctlDocs.AllowDrop = True
        Me.ctlDocs.CanAddDocuments = True
        Me.ctlDocs.CanDeleteDocuments = True
        Me.ctlDocs.CanEditDocuments = True
        Me.ctlDocs.CanModifyDocuments = True
        Me.ctlDocs.CanOpenDocuments = True
        Me.ctlDocs.CustNo = ""
        Me.ctlDocs.CustomDocumentTypes = CType(resources.GetObject("ctlDocs.CustomDocumentTypes"), System.Collections.ArrayList)
        Me.ctlDocs.Dispatch = ""
        Me.ctlDocs.DisplayButtons = True
        Me.ctlDocs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlDocs.EmpNo = ""
        Me.ctlDocs.EquipCounter = ""
        Me.ctlDocs.Invoice = ""
        Me.ctlDocs.Location = New System.Drawing.Point(0, 0)
        Me.ctlDocs.LocNo = ""
        Me.ctlDocs.Name = "ctlDocs"
        Me.ctlDocs.PropertiesObject = Nothing
        Me.ctlDocs.Size = New System.Drawing.Size(669, 428)
        Me.ctlDocs.Source = ObnoFen.ctlAttachedDocuments.AttachedSource.Location
        Me.ctlDocs.SourceText = ""
        Me.ctlDocs.TabIndex = 1
        Me.ctlDocs.User = ""
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.Location = New System.Drawing.Point(607, 31)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(56, 17)
        Me.chkActive.TabIndex = 4
        Me.chkActive.Text = "Active"
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'tbName
        '
        Me.tbName.Location = New System.Drawing.Point(143, 29)
        Me.tbName.MaxLength = 25
        Me.tbName.Name = "tbName"
        Me.tbName.Size = New System.Drawing.Size(453, 20)
        Me.tbName.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Dispatch name"
        Me.Label1.UseCompatibleTextRendering = True
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(491, 8)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(38, 17)
        Me.Label39.TabIndex = 26
        Me.Label39.Text = "Middle"
        Me.Label39.UseCompatibleTextRendering = True
        '
        'tbMiddleName
        '
        Me.tbMiddleName.Location = New System.Drawing.Point(535, 5)
        Me.tbMiddleName.MaxLength = 20
        Me.tbMiddleName.Name = "tbMiddleName"
        Me.tbMiddleName.Size = New System.Drawing.Size(61, 20)
        Me.tbMiddleName.TabIndex = 2
        '
        'tbLastName
        '
        Me.tbLastName.Location = New System.Drawing.Point(143, 5)
        Me.tbLastName.MaxLength = 20
        Me.tbLastName.Name = "tbLastName"
        Me.tbLastName.Size = New System.Drawing.Size(139, 20)
        Me.tbLastName.TabIndex = 0
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(286, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(58, 17)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "First name"
        Me.Label11.UseCompatibleTextRendering = True
        '
        'tbFirstName
        '
        Me.tbFirstName.Location = New System.Drawing.Point(350, 5)
        Me.tbFirstName.MaxLength = 20
        Me.tbFirstName.Name = "tbFirstName"
        Me.tbFirstName.Size = New System.Drawing.Size(135, 20)
        Me.tbFirstName.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(7, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(57, 17)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Last name"
        Me.Label10.UseCompatibleTextRendering = True
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(9, 514)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(64, 24)
        Me.btnHelp.TabIndex = 5
        Me.btnHelp.TabStop = False
        Me.btnHelp.Text = "Help"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(607, 514)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(526, 514)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'frmEmployee
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(688, 541)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.chkActive)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.tc)
        Me.Controls.Add(Me.tbName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tbLastName)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.tbFirstName)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.tbMiddleName)
        Me.Controls.Add(Me.Label39)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmEmployee"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Employee"
        Me.tc.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.tabGeneral.PerformLayout()
        CType(Me.teSunEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.teMonStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.teWedStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.teSunStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.teWedEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.teTueEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.teSatEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.teThuStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.teTueStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.teSatStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.teThuEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.teMonEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.teFriEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.teFriStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPersonnel.ResumeLayout(False)
        Me.tabPersonnel.PerformLayout()
        CType(Me.dteTerminationDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteEmployDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteBirthDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPayroll.ResumeLayout(False)
        Me.tabPayroll.PerformLayout()
        CType(Me.gridTax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridAddDed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridWage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDirectDeposit.ResumeLayout(False)
        Me.tabDirectDeposit.PerformLayout()
        CType(Me.gridDDAllocations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabRaises.ResumeLayout(False)
        CType(Me.gridRaises, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabNotes.ResumeLayout(False)
        Me.tabPhoto.ResumeLayout(False)
        Me.tabDocuments.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
