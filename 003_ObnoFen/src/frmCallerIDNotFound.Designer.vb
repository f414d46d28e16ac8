<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCallerIDNotFound
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCallerIDNotFound))
		Me.Panel1 = New System.Windows.Forms.Panel()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.txtName = New System.Windows.Forms.TextBox()
		Me.txtPhone = New System.Windows.Forms.TextBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.txtSearch = New System.Windows.Forms.TextBox()
		Me.vsBrowse = New Infragistics.Win.UltraWinScrollBar.UltraScrollBar()
		Me.pnlBrowse = New System.Windows.Forms.Panel()
		Me.txtFocus = New System.Windows.Forms.TextBox()
		Me.btnMatch = New System.Windows.Forms.Button()
		Me.btnAdd = New System.Windows.Forms.Button()
		Me.btnCancel = New System.Windows.Forms.Button()
		Me.TabControl1 = New System.Windows.Forms.TabControl()
		Me.tabSelect = New System.Windows.Forms.TabPage()
		Me.tabMatch = New System.Windows.Forms.TabPage()
		Me.txtLabel = New System.Windows.Forms.TextBox()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.cboLabel = New System.Windows.Forms.ComboBox()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.txtLocPhone6 = New System.Windows.Forms.TextBox()
		Me.txtLocPhone5 = New System.Windows.Forms.TextBox()
		Me.txtLocPhoneLabel6 = New System.Windows.Forms.Label()
		Me.txtLocPhoneLabel5 = New System.Windows.Forms.Label()
		Me.txtLocPhone4 = New System.Windows.Forms.TextBox()
		Me.txtLocPhone3 = New System.Windows.Forms.TextBox()
		Me.txtLocPhone2 = New System.Windows.Forms.TextBox()
		Me.txtLocPhone1 = New System.Windows.Forms.TextBox()
		Me.txtLocPhoneLabel4 = New System.Windows.Forms.Label()
		Me.txtLocPhoneLabel3 = New System.Windows.Forms.Label()
		Me.txtLocPhoneLabel2 = New System.Windows.Forms.Label()
		Me.txtLocPhoneLabel1 = New System.Windows.Forms.Label()
		Me.txtCustPhone4 = New System.Windows.Forms.TextBox()
		Me.txtCustPhone3 = New System.Windows.Forms.TextBox()
		Me.txtCustPhone2 = New System.Windows.Forms.TextBox()
		Me.txtCustPhone1 = New System.Windows.Forms.TextBox()
		Me.Label17 = New System.Windows.Forms.Label()
		Me.Label16 = New System.Windows.Forms.Label()
		Me.txtCustPhoneLabel4 = New System.Windows.Forms.Label()
		Me.txtCustPhoneLabel3 = New System.Windows.Forms.Label()
		Me.txtCustPhoneLabel2 = New System.Windows.Forms.Label()
		Me.txtCustPhoneLabel1 = New System.Windows.Forms.Label()
		Me.Panel1.SuspendLayout()
		CType(Me.vsBrowse, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnlBrowse.SuspendLayout()
		Me.TabControl1.SuspendLayout()
		Me.tabSelect.SuspendLayout()
		Me.tabMatch.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'Panel1
		'
		Me.Panel1.BackColor = System.Drawing.Color.White
		Me.Panel1.Controls.Add(Me.Label1)
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel1.Location = New System.Drawing.Point(0, 0)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(482, 48)
		Me.Panel1.TabIndex = 0
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.ForeColor = System.Drawing.Color.Black
		Me.Label1.Location = New System.Drawing.Point(8, 8)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(440, 32)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "You may either match the phone number to an existing customer/location or add a new customer."
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(8, 56)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(48, 16)
		Me.Label2.TabIndex = 1
		Me.Label2.Text = "Name"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'txtName
		'
		Me.txtName.BackColor = System.Drawing.Color.Gainsboro
		Me.txtName.ForeColor = System.Drawing.Color.Black
		Me.txtName.Location = New System.Drawing.Point(64, 56)
		Me.txtName.Name = "txtName"
		Me.txtName.ReadOnly = True
		Me.txtName.Size = New System.Drawing.Size(200, 20)
		Me.txtName.TabIndex = 2
		Me.txtName.TabStop = False
		Me.txtName.Text = "SAMPLE"
		'
		'txtPhone
		'
		Me.txtPhone.BackColor = System.Drawing.Color.Gainsboro
		Me.txtPhone.ForeColor = System.Drawing.Color.Black
		Me.txtPhone.Location = New System.Drawing.Point(360, 56)
		Me.txtPhone.Name = "txtPhone"
		Me.txtPhone.ReadOnly = True
		Me.txtPhone.Size = New System.Drawing.Size(112, 20)
		Me.txtPhone.TabIndex = 4
		Me.txtPhone.TabStop = False
		Me.txtPhone.Text = "800-555-0100"
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(304, 56)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(48, 16)
		Me.Label3.TabIndex = 3
		Me.Label3.Text = "Phone"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.Color.Transparent
		Me.Label4.ForeColor = System.Drawing.Color.Black
		Me.Label4.Location = New System.Drawing.Point(0, 8)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(56, 16)
		Me.Label4.TabIndex = 5
		Me.Label4.Text = "Search for"
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'txtSearch
		'
		Me.txtSearch.Location = New System.Drawing.Point(56, 8)
		Me.txtSearch.Name = "txtSearch"
		Me.txtSearch.Size = New System.Drawing.Size(416, 20)
		Me.txtSearch.TabIndex = 0
		Me.txtSearch.Text = "SAMPLE"
		'
		'vsBrowse
		'
		Me.vsBrowse.Location = New System.Drawing.Point(456, 32)
		Me.vsBrowse.Name = "vsBrowse"
		Me.vsBrowse.NonAutoSize = New System.Drawing.Size(16, 432)
		Me.vsBrowse.ScrollBarInfo.Enabled = True
		Me.vsBrowse.ScrollBarInfo.Orientation = System.Windows.Forms.Orientation.Vertical
		Me.vsBrowse.ScrollBarInfo.SetFocusOnClick = True
		Me.vsBrowse.Size = New System.Drawing.Size(16, 174)
		Me.vsBrowse.TabIndex = 2
		'
		'pnlBrowse
		'
		Me.pnlBrowse.BackColor = System.Drawing.SystemColors.Window
		Me.pnlBrowse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pnlBrowse.Controls.Add(Me.txtFocus)
		Me.pnlBrowse.Location = New System.Drawing.Point(0, 32)
		Me.pnlBrowse.Name = "pnlBrowse"
		Me.pnlBrowse.Size = New System.Drawing.Size(456, 174)
		Me.pnlBrowse.TabIndex = 1
		Me.pnlBrowse.TabStop = True
		'
		'txtFocus
		'
		Me.txtFocus.Location = New System.Drawing.Point(8, 8)
		Me.txtFocus.Name = "txtFocus"
		Me.txtFocus.Size = New System.Drawing.Size(200, 20)
		Me.txtFocus.TabIndex = 0
		Me.txtFocus.Text = "TextBox1"
		'
		'btnMatch
		'
		Me.btnMatch.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnMatch.Location = New System.Drawing.Point(8, 328)
		Me.btnMatch.Name = "btnMatch"
		Me.btnMatch.Size = New System.Drawing.Size(176, 24)
		Me.btnMatch.TabIndex = 1
		Me.btnMatch.Text = "Match to the selected location"
		'
		'btnAdd
		'
		Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnAdd.Location = New System.Drawing.Point(192, 328)
		Me.btnAdd.Name = "btnAdd"
		Me.btnAdd.Size = New System.Drawing.Size(152, 24)
		Me.btnAdd.TabIndex = 2
		Me.btnAdd.Text = "Add as a new customer"
		'
		'btnCancel
		'
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnCancel.Location = New System.Drawing.Point(400, 328)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(72, 24)
		Me.btnCancel.TabIndex = 3
		Me.btnCancel.Text = "Cancel"
		'
		'TabControl1
		'
		Me.TabControl1.Controls.Add(Me.tabSelect)
		Me.TabControl1.Controls.Add(Me.tabMatch)
		Me.TabControl1.Location = New System.Drawing.Point(0, 88)
		Me.TabControl1.Name = "TabControl1"
		Me.TabControl1.SelectedIndex = 0
		Me.TabControl1.Size = New System.Drawing.Size(480, 232)
		Me.TabControl1.TabIndex = 0
		'
		'tabSelect
		'
		Me.tabSelect.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.tabSelect.Controls.Add(Me.vsBrowse)
		Me.tabSelect.Controls.Add(Me.pnlBrowse)
		Me.tabSelect.Controls.Add(Me.Label4)
		Me.tabSelect.Controls.Add(Me.txtSearch)
		Me.tabSelect.Location = New System.Drawing.Point(4, 22)
		Me.tabSelect.Name = "tabSelect"
		Me.tabSelect.Size = New System.Drawing.Size(472, 206)
		Me.tabSelect.TabIndex = 0
		Me.tabSelect.Text = "Select"
		'
		'tabMatch
		'
		Me.tabMatch.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.tabMatch.Controls.Add(Me.txtLabel)
		Me.tabMatch.Controls.Add(Me.Label7)
		Me.tabMatch.Controls.Add(Me.cboLabel)
		Me.tabMatch.Controls.Add(Me.Label6)
		Me.tabMatch.Controls.Add(Me.GroupBox1)
		Me.tabMatch.Location = New System.Drawing.Point(4, 22)
		Me.tabMatch.Name = "tabMatch"
		Me.tabMatch.Size = New System.Drawing.Size(472, 206)
		Me.tabMatch.TabIndex = 1
		Me.tabMatch.Text = "Match options"
		'
		'txtLabel
		'
		Me.txtLabel.Enabled = False
		Me.txtLabel.Location = New System.Drawing.Point(144, 176)
		Me.txtLabel.Name = "txtLabel"
		Me.txtLabel.Size = New System.Drawing.Size(144, 20)
		Me.txtLabel.TabIndex = 1
		Me.txtLabel.Text = "Phone"
		'
		'Label7
		'
		Me.Label7.Location = New System.Drawing.Point(8, 176)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(136, 16)
		Me.Label7.TabIndex = 4
		Me.Label7.Text = "Label for phone number:"
		Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'cboLabel
		'
		Me.cboLabel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboLabel.Items.AddRange(New Object() {"Alternate Phone Number", "Customer Phone 1", "Customer Phone 2", "Customer Phone 3", "Customer Phone 4", "Location Phone 1", "Location Phone 2", "Location Phone 3", "Location Phone 4", "Location Phone 5", "Location Phone 6"})
		Me.cboLabel.Location = New System.Drawing.Point(144, 152)
		Me.cboLabel.Name = "cboLabel"
		Me.cboLabel.Size = New System.Drawing.Size(144, 21)
		Me.cboLabel.TabIndex = 0
		'
		'Label6
		'
		Me.Label6.Location = New System.Drawing.Point(8, 152)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(144, 16)
		Me.Label6.TabIndex = 2
		Me.Label6.Text = "Match phone number to:"
		Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'GroupBox1
		'
		Me.GroupBox1.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.GroupBox1.Controls.Add(Me.txtLocPhone6)
		Me.GroupBox1.Controls.Add(Me.txtLocPhone5)
		Me.GroupBox1.Controls.Add(Me.txtLocPhoneLabel6)
		Me.GroupBox1.Controls.Add(Me.txtLocPhoneLabel5)
		Me.GroupBox1.Controls.Add(Me.txtLocPhone4)
		Me.GroupBox1.Controls.Add(Me.txtLocPhone3)
		Me.GroupBox1.Controls.Add(Me.txtLocPhone2)
		Me.GroupBox1.Controls.Add(Me.txtLocPhone1)
		Me.GroupBox1.Controls.Add(Me.txtLocPhoneLabel4)
		Me.GroupBox1.Controls.Add(Me.txtLocPhoneLabel3)
		Me.GroupBox1.Controls.Add(Me.txtLocPhoneLabel2)
		Me.GroupBox1.Controls.Add(Me.txtLocPhoneLabel1)
		Me.GroupBox1.Controls.Add(Me.txtCustPhone4)
		Me.GroupBox1.Controls.Add(Me.txtCustPhone3)
		Me.GroupBox1.Controls.Add(Me.txtCustPhone2)
		Me.GroupBox1.Controls.Add(Me.txtCustPhone1)
		Me.GroupBox1.Controls.Add(Me.Label17)
		Me.GroupBox1.Controls.Add(Me.Label16)
		Me.GroupBox1.Controls.Add(Me.txtCustPhoneLabel4)
		Me.GroupBox1.Controls.Add(Me.txtCustPhoneLabel3)
		Me.GroupBox1.Controls.Add(Me.txtCustPhoneLabel2)
		Me.GroupBox1.Controls.Add(Me.txtCustPhoneLabel1)
		Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(456, 136)
		Me.GroupBox1.TabIndex = 0
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Phone numbers for selected customer/location"
		'
		'txtLocPhone6
		'
		Me.txtLocPhone6.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.txtLocPhone6.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtLocPhone6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtLocPhone6.Location = New System.Drawing.Point(357, 113)
		Me.txtLocPhone6.Name = "txtLocPhone6"
		Me.txtLocPhone6.ReadOnly = True
		Me.txtLocPhone6.Size = New System.Drawing.Size(80, 13)
		Me.txtLocPhone6.TabIndex = 44
		Me.txtLocPhone6.TabStop = False
		'
		'txtLocPhone5
		'
		Me.txtLocPhone5.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.txtLocPhone5.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtLocPhone5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtLocPhone5.Location = New System.Drawing.Point(357, 97)
		Me.txtLocPhone5.Name = "txtLocPhone5"
		Me.txtLocPhone5.ReadOnly = True
		Me.txtLocPhone5.Size = New System.Drawing.Size(80, 13)
		Me.txtLocPhone5.TabIndex = 43
		Me.txtLocPhone5.TabStop = False
		'
		'txtLocPhoneLabel6
		'
		Me.txtLocPhoneLabel6.ForeColor = System.Drawing.Color.MediumBlue
		Me.txtLocPhoneLabel6.Location = New System.Drawing.Point(232, 113)
		Me.txtLocPhoneLabel6.Name = "txtLocPhoneLabel6"
		Me.txtLocPhoneLabel6.Size = New System.Drawing.Size(119, 13)
		Me.txtLocPhoneLabel6.TabIndex = 42
		Me.txtLocPhoneLabel6.Text = "Phone 6"
		'
		'txtLocPhoneLabel5
		'
		Me.txtLocPhoneLabel5.ForeColor = System.Drawing.Color.MediumBlue
		Me.txtLocPhoneLabel5.Location = New System.Drawing.Point(232, 97)
		Me.txtLocPhoneLabel5.Name = "txtLocPhoneLabel5"
		Me.txtLocPhoneLabel5.Size = New System.Drawing.Size(119, 13)
		Me.txtLocPhoneLabel5.TabIndex = 41
		Me.txtLocPhoneLabel5.Text = "Phone 5"
		'
		'txtLocPhone4
		'
		Me.txtLocPhone4.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.txtLocPhone4.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtLocPhone4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtLocPhone4.Location = New System.Drawing.Point(357, 81)
		Me.txtLocPhone4.Name = "txtLocPhone4"
		Me.txtLocPhone4.ReadOnly = True
		Me.txtLocPhone4.Size = New System.Drawing.Size(80, 13)
		Me.txtLocPhone4.TabIndex = 40
		Me.txtLocPhone4.TabStop = False
		'
		'txtLocPhone3
		'
		Me.txtLocPhone3.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.txtLocPhone3.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtLocPhone3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtLocPhone3.Location = New System.Drawing.Point(357, 65)
		Me.txtLocPhone3.Name = "txtLocPhone3"
		Me.txtLocPhone3.ReadOnly = True
		Me.txtLocPhone3.Size = New System.Drawing.Size(80, 13)
		Me.txtLocPhone3.TabIndex = 39
		Me.txtLocPhone3.TabStop = False
		'
		'txtLocPhone2
		'
		Me.txtLocPhone2.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.txtLocPhone2.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtLocPhone2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtLocPhone2.Location = New System.Drawing.Point(357, 49)
		Me.txtLocPhone2.Name = "txtLocPhone2"
		Me.txtLocPhone2.ReadOnly = True
		Me.txtLocPhone2.Size = New System.Drawing.Size(80, 13)
		Me.txtLocPhone2.TabIndex = 38
		Me.txtLocPhone2.TabStop = False
		'
		'txtLocPhone1
		'
		Me.txtLocPhone1.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.txtLocPhone1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtLocPhone1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtLocPhone1.Location = New System.Drawing.Point(357, 33)
		Me.txtLocPhone1.Name = "txtLocPhone1"
		Me.txtLocPhone1.ReadOnly = True
		Me.txtLocPhone1.Size = New System.Drawing.Size(80, 13)
		Me.txtLocPhone1.TabIndex = 37
		Me.txtLocPhone1.TabStop = False
		'
		'txtLocPhoneLabel4
		'
		Me.txtLocPhoneLabel4.ForeColor = System.Drawing.Color.MediumBlue
		Me.txtLocPhoneLabel4.Location = New System.Drawing.Point(232, 81)
		Me.txtLocPhoneLabel4.Name = "txtLocPhoneLabel4"
		Me.txtLocPhoneLabel4.Size = New System.Drawing.Size(119, 13)
		Me.txtLocPhoneLabel4.TabIndex = 36
		Me.txtLocPhoneLabel4.Text = "Phone 4"
		'
		'txtLocPhoneLabel3
		'
		Me.txtLocPhoneLabel3.ForeColor = System.Drawing.Color.MediumBlue
		Me.txtLocPhoneLabel3.Location = New System.Drawing.Point(232, 65)
		Me.txtLocPhoneLabel3.Name = "txtLocPhoneLabel3"
		Me.txtLocPhoneLabel3.Size = New System.Drawing.Size(119, 13)
		Me.txtLocPhoneLabel3.TabIndex = 35
		Me.txtLocPhoneLabel3.Text = "Phone 3"
		'
		'txtLocPhoneLabel2
		'
		Me.txtLocPhoneLabel2.ForeColor = System.Drawing.Color.MediumBlue
		Me.txtLocPhoneLabel2.Location = New System.Drawing.Point(232, 49)
		Me.txtLocPhoneLabel2.Name = "txtLocPhoneLabel2"
		Me.txtLocPhoneLabel2.Size = New System.Drawing.Size(119, 13)
		Me.txtLocPhoneLabel2.TabIndex = 34
		Me.txtLocPhoneLabel2.Text = "Phone 2"
		'
		'txtLocPhoneLabel1
		'
		Me.txtLocPhoneLabel1.ForeColor = System.Drawing.Color.MediumBlue
		Me.txtLocPhoneLabel1.Location = New System.Drawing.Point(232, 33)
		Me.txtLocPhoneLabel1.Name = "txtLocPhoneLabel1"
		Me.txtLocPhoneLabel1.Size = New System.Drawing.Size(119, 13)
		Me.txtLocPhoneLabel1.TabIndex = 33
		Me.txtLocPhoneLabel1.Text = "Phone 1"
		'
		'txtCustPhone4
		'
		Me.txtCustPhone4.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.txtCustPhone4.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtCustPhone4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtCustPhone4.Location = New System.Drawing.Point(133, 81)
		Me.txtCustPhone4.Name = "txtCustPhone4"
		Me.txtCustPhone4.ReadOnly = True
		Me.txtCustPhone4.Size = New System.Drawing.Size(80, 13)
		Me.txtCustPhone4.TabIndex = 16
		Me.txtCustPhone4.TabStop = False
		'
		'txtCustPhone3
		'
		Me.txtCustPhone3.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.txtCustPhone3.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtCustPhone3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtCustPhone3.Location = New System.Drawing.Point(133, 65)
		Me.txtCustPhone3.Name = "txtCustPhone3"
		Me.txtCustPhone3.ReadOnly = True
		Me.txtCustPhone3.Size = New System.Drawing.Size(80, 13)
		Me.txtCustPhone3.TabIndex = 15
		Me.txtCustPhone3.TabStop = False
		'
		'txtCustPhone2
		'
		Me.txtCustPhone2.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.txtCustPhone2.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtCustPhone2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtCustPhone2.Location = New System.Drawing.Point(133, 49)
		Me.txtCustPhone2.Name = "txtCustPhone2"
		Me.txtCustPhone2.ReadOnly = True
		Me.txtCustPhone2.Size = New System.Drawing.Size(80, 13)
		Me.txtCustPhone2.TabIndex = 14
		Me.txtCustPhone2.TabStop = False
		'
		'txtCustPhone1
		'
		Me.txtCustPhone1.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.txtCustPhone1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtCustPhone1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtCustPhone1.Location = New System.Drawing.Point(133, 33)
		Me.txtCustPhone1.Name = "txtCustPhone1"
		Me.txtCustPhone1.ReadOnly = True
		Me.txtCustPhone1.Size = New System.Drawing.Size(80, 13)
		Me.txtCustPhone1.TabIndex = 13
		Me.txtCustPhone1.TabStop = False
		'
		'Label17
		'
		Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label17.Location = New System.Drawing.Point(232, 16)
		Me.Label17.Name = "Label17"
		Me.Label17.Size = New System.Drawing.Size(64, 13)
		Me.Label17.TabIndex = 12
		Me.Label17.Text = "Location"
		Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label16
		'
		Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label16.Location = New System.Drawing.Point(8, 16)
		Me.Label16.Name = "Label16"
		Me.Label16.Size = New System.Drawing.Size(119, 13)
		Me.Label16.TabIndex = 11
		Me.Label16.Text = "Customer"
		Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'txtCustPhoneLabel4
		'
		Me.txtCustPhoneLabel4.ForeColor = System.Drawing.Color.MediumBlue
		Me.txtCustPhoneLabel4.Location = New System.Drawing.Point(8, 81)
		Me.txtCustPhoneLabel4.Name = "txtCustPhoneLabel4"
		Me.txtCustPhoneLabel4.Size = New System.Drawing.Size(119, 13)
		Me.txtCustPhoneLabel4.TabIndex = 6
		Me.txtCustPhoneLabel4.Text = "Phone 4"
		'
		'txtCustPhoneLabel3
		'
		Me.txtCustPhoneLabel3.ForeColor = System.Drawing.Color.MediumBlue
		Me.txtCustPhoneLabel3.Location = New System.Drawing.Point(8, 65)
		Me.txtCustPhoneLabel3.Name = "txtCustPhoneLabel3"
		Me.txtCustPhoneLabel3.Size = New System.Drawing.Size(119, 13)
		Me.txtCustPhoneLabel3.TabIndex = 5
		Me.txtCustPhoneLabel3.Text = "Phone 3"
		'
		'txtCustPhoneLabel2
		'
		Me.txtCustPhoneLabel2.ForeColor = System.Drawing.Color.MediumBlue
		Me.txtCustPhoneLabel2.Location = New System.Drawing.Point(8, 49)
		Me.txtCustPhoneLabel2.Name = "txtCustPhoneLabel2"
		Me.txtCustPhoneLabel2.Size = New System.Drawing.Size(119, 13)
		Me.txtCustPhoneLabel2.TabIndex = 4
		Me.txtCustPhoneLabel2.Text = "Phone 2"
		'
		'txtCustPhoneLabel1
		'
		Me.txtCustPhoneLabel1.ForeColor = System.Drawing.Color.MediumBlue
		Me.txtCustPhoneLabel1.Location = New System.Drawing.Point(8, 33)
		Me.txtCustPhoneLabel1.Name = "txtCustPhoneLabel1"
		Me.txtCustPhoneLabel1.Size = New System.Drawing.Size(119, 13)
		Me.txtCustPhoneLabel1.TabIndex = 3
		Me.txtCustPhoneLabel1.Text = "Phone 1"
		'
		'frmCallerIDNotFound
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(482, 360)
		Me.Controls.Add(Me.TabControl1)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnAdd)
		Me.Controls.Add(Me.btnMatch)
		Me.Controls.Add(Me.txtPhone)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.txtName)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Panel1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "frmCallerIDNotFound"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Incoming phone number not found"
		Me.Panel1.ResumeLayout(False)
		CType(Me.vsBrowse, System.ComponentModel.ISupportInitialize).EndInit()
		Me.pnlBrowse.ResumeLayout(False)
		Me.pnlBrowse.PerformLayout()
		Me.TabControl1.ResumeLayout(False)
		Me.tabSelect.ResumeLayout(False)
		Me.tabSelect.PerformLayout()
		Me.tabMatch.ResumeLayout(False)
		Me.tabMatch.PerformLayout()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents vsBrowse As Infragistics.Win.UltraWinScrollBar.UltraScrollBar
	Friend WithEvents pnlBrowse As System.Windows.Forms.Panel
	Friend WithEvents btnMatch As System.Windows.Forms.Button
	Friend WithEvents btnAdd As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabSelect As System.Windows.Forms.TabPage
	Friend WithEvents tabMatch As System.Windows.Forms.TabPage
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboLabel As System.Windows.Forms.ComboBox
	Friend WithEvents txtLabel As System.Windows.Forms.TextBox
	Friend WithEvents txtCustPhoneLabel1 As System.Windows.Forms.Label
	Friend WithEvents txtCustPhoneLabel2 As System.Windows.Forms.Label
	Friend WithEvents txtCustPhoneLabel3 As System.Windows.Forms.Label
    Friend WithEvents txtCustPhoneLabel4 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
	Friend WithEvents Label17 As System.Windows.Forms.Label
	Friend WithEvents txtName As System.Windows.Forms.TextBox
	Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtCustPhone1 As System.Windows.Forms.TextBox
    Friend WithEvents txtCustPhone2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCustPhone3 As System.Windows.Forms.TextBox
    Friend WithEvents txtCustPhone4 As System.Windows.Forms.TextBox
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
	Friend WithEvents txtLocPhone6 As System.Windows.Forms.TextBox
	Friend WithEvents txtLocPhone5 As System.Windows.Forms.TextBox
	Friend WithEvents txtLocPhoneLabel6 As System.Windows.Forms.Label
	Friend WithEvents txtLocPhoneLabel5 As System.Windows.Forms.Label
	Friend WithEvents txtLocPhone4 As System.Windows.Forms.TextBox
	Friend WithEvents txtLocPhone3 As System.Windows.Forms.TextBox
	Friend WithEvents txtLocPhone2 As System.Windows.Forms.TextBox
	Friend WithEvents txtLocPhone1 As System.Windows.Forms.TextBox
	Friend WithEvents txtLocPhoneLabel4 As System.Windows.Forms.Label
	Friend WithEvents txtLocPhoneLabel3 As System.Windows.Forms.Label
	Friend WithEvents txtLocPhoneLabel2 As System.Windows.Forms.Label
	Friend WithEvents txtLocPhoneLabel1 As System.Windows.Forms.Label
	Friend WithEvents txtFocus As System.Windows.Forms.TextBox
End Class
