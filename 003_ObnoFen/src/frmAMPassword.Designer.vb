Partial Class frmAMPassword
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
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
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents chkAdmin As System.Windows.Forms.CheckBox
	Friend WithEvents btnDisable As System.Windows.Forms.Button
	Friend WithEvents btnChangePassword As System.Windows.Forms.Button
	Friend WithEvents btnSendPassword As System.Windows.Forms.Button
	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents txtEmail As System.Windows.Forms.TextBox
	Friend WithEvents txtPassword As System.Windows.Forms.TextBox
	Friend WithEvents btnHelp As Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAMPassword))
		Me.Label1 = New System.Windows.Forms.Label()
		Me.txtEmail = New System.Windows.Forms.TextBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.txtPassword = New System.Windows.Forms.TextBox()
		Me.chkAdmin = New System.Windows.Forms.CheckBox()
		Me.btnDisable = New System.Windows.Forms.Button()
		Me.btnChangePassword = New System.Windows.Forms.Button()
		Me.btnSendPassword = New System.Windows.Forms.Button()
		Me.btnOK = New System.Windows.Forms.Button()
		Me.btnCancel = New System.Windows.Forms.Button()
		Me.btnHelp = New System.Windows.Forms.Button()
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(24, 24)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(104, 20)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Email Address"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'txtEmail
		'
		Me.txtEmail.Location = New System.Drawing.Point(136, 24)
		Me.txtEmail.Name = "txtEmail"
		Me.txtEmail.ReadOnly = True
		Me.txtEmail.Size = New System.Drawing.Size(248, 20)
		Me.txtEmail.TabIndex = 0
		Me.txtEmail.TabStop = False
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(24, 56)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(104, 20)
		Me.Label2.TabIndex = 2
		Me.Label2.Text = "Password"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'txtPassword
		'
		Me.txtPassword.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPassword.Location = New System.Drawing.Point(136, 56)
		Me.txtPassword.Name = "txtPassword"
		Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		Me.txtPassword.ReadOnly = True
		Me.txtPassword.Size = New System.Drawing.Size(248, 20)
		Me.txtPassword.TabIndex = 1
		'
		'chkAdmin
		'
		Me.chkAdmin.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkAdmin.Location = New System.Drawing.Point(136, 88)
		Me.chkAdmin.Name = "chkAdmin"
		Me.chkAdmin.Size = New System.Drawing.Size(216, 20)
		Me.chkAdmin.TabIndex = 2
		Me.chkAdmin.Text = "Set as Administrator"
		'
		'btnDisable
		'
		Me.btnDisable.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnDisable.Location = New System.Drawing.Point(24, 128)
		Me.btnDisable.Name = "btnDisable"
		Me.btnDisable.Size = New System.Drawing.Size(104, 24)
		Me.btnDisable.TabIndex = 5
		Me.btnDisable.Text = "Disable User"
		'
		'btnChangePassword
		'
		Me.btnChangePassword.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnChangePassword.Location = New System.Drawing.Point(136, 128)
		Me.btnChangePassword.Name = "btnChangePassword"
		Me.btnChangePassword.Size = New System.Drawing.Size(120, 24)
		Me.btnChangePassword.TabIndex = 6
		Me.btnChangePassword.Text = "Generate Password"
		'
		'btnSendPassword
		'
		Me.btnSendPassword.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnSendPassword.Location = New System.Drawing.Point(264, 128)
		Me.btnSendPassword.Name = "btnSendPassword"
		Me.btnSendPassword.Size = New System.Drawing.Size(120, 24)
		Me.btnSendPassword.TabIndex = 7
		Me.btnSendPassword.Text = "Send Password"
		'
		'btnOK
		'
		Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.btnOK.Enabled = False
		Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOK.Location = New System.Drawing.Point(408, 24)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(72, 24)
		Me.btnOK.TabIndex = 3
		Me.btnOK.Text = "OK"
		'
		'btnCancel
		'
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnCancel.Location = New System.Drawing.Point(408, 56)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(72, 24)
		Me.btnCancel.TabIndex = 4
		Me.btnCancel.Text = "Cancel"
		'
		'btnHelp
		'
		Me.btnHelp.BackColor = System.Drawing.SystemColors.ControlLight
		Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnHelp.Location = New System.Drawing.Point(408, 128)
		Me.btnHelp.Name = "btnHelp"
		Me.btnHelp.Size = New System.Drawing.Size(75, 23)
		Me.btnHelp.TabIndex = 8
		Me.btnHelp.TabStop = False
		Me.btnHelp.Text = "Help"
		Me.btnHelp.UseVisualStyleBackColor = False
		'
		'frmAMPassword
		'
		Me.AcceptButton = Me.btnOK
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(490, 168)
		Me.Controls.Add(Me.btnHelp)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.btnSendPassword)
		Me.Controls.Add(Me.btnChangePassword)
		Me.Controls.Add(Me.btnDisable)
		Me.Controls.Add(Me.chkAdmin)
		Me.Controls.Add(Me.txtPassword)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.txtEmail)
		Me.Controls.Add(Me.Label1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "frmAMPassword"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Setup User for Front Office"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
End Class
