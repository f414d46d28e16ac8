<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmQualSetup
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents optEquipID As System.Windows.Forms.RadioButton
	Public WithEvents optLocName As System.Windows.Forms.RadioButton
	Public WithEvents optSerial As System.Windows.Forms.RadioButton
	Public WithEvents cmdExit As System.Windows.Forms.Button
	Public WithEvents cmdSave As System.Windows.Forms.Button
	Public WithEvents optPhone As System.Windows.Forms.RadioButton
	Public WithEvents optStreet As System.Windows.Forms.RadioButton
	Public WithEvents optAddress As System.Windows.Forms.RadioButton
	Public WithEvents optCustName As System.Windows.Forms.RadioButton
    Public WithEvents optEmail As System.Windows.Forms.RadioButton
    Public WithEvents optContact As System.Windows.Forms.RadioButton
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQualSetup))
        Me.optEquipID = New System.Windows.Forms.RadioButton()
        Me.optLocName = New System.Windows.Forms.RadioButton()
        Me.optSerial = New System.Windows.Forms.RadioButton()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.optPhone = New System.Windows.Forms.RadioButton()
        Me.optStreet = New System.Windows.Forms.RadioButton()
        Me.optAddress = New System.Windows.Forms.RadioButton()
        Me.optCustName = New System.Windows.Forms.RadioButton()
        Me.optEmail = New System.Windows.Forms.RadioButton()
        Me.optContact = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'optEquipID
        '
        Me.optEquipID.BackColor = System.Drawing.SystemColors.Control
        Me.optEquipID.Cursor = System.Windows.Forms.Cursors.Default
        Me.optEquipID.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optEquipID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optEquipID.Location = New System.Drawing.Point(135, 59)
        Me.optEquipID.Name = "optEquipID"
        Me.optEquipID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optEquipID.Size = New System.Drawing.Size(122, 21)
        Me.optEquipID.TabIndex = 16
        Me.optEquipID.Text = "Equipment ID"
        Me.optEquipID.UseVisualStyleBackColor = False
        '
        'optLocName
        '
        Me.optLocName.BackColor = System.Drawing.SystemColors.Control
        Me.optLocName.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLocName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optLocName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLocName.Location = New System.Drawing.Point(7, 32)
        Me.optLocName.Name = "optLocName"
        Me.optLocName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLocName.Size = New System.Drawing.Size(122, 21)
        Me.optLocName.TabIndex = 15
        Me.optLocName.Text = "Location name"
        Me.optLocName.UseVisualStyleBackColor = False
        '
        'optSerial
        '
        Me.optSerial.BackColor = System.Drawing.SystemColors.Control
        Me.optSerial.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSerial.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSerial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSerial.Location = New System.Drawing.Point(135, 5)
        Me.optSerial.Name = "optSerial"
        Me.optSerial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSerial.Size = New System.Drawing.Size(122, 21)
        Me.optSerial.TabIndex = 14
        Me.optSerial.Text = "Serial number"
        Me.optSerial.UseVisualStyleBackColor = False
        '
        'cmdExit
        '
        Me.cmdExit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdExit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExit.Location = New System.Drawing.Point(192, 154)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExit.Size = New System.Drawing.Size(65, 25)
        Me.cmdExit.TabIndex = 18
        Me.cmdExit.Text = "E&xit"
        Me.cmdExit.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Location = New System.Drawing.Point(121, 154)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(65, 25)
        Me.cmdSave.TabIndex = 17
        Me.cmdSave.Text = "&Save"
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'optPhone
        '
        Me.optPhone.BackColor = System.Drawing.SystemColors.Control
        Me.optPhone.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPhone.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPhone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPhone.Location = New System.Drawing.Point(7, 113)
        Me.optPhone.Name = "optPhone"
        Me.optPhone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPhone.Size = New System.Drawing.Size(122, 21)
        Me.optPhone.TabIndex = 13
        Me.optPhone.Text = "Phone number"
        Me.optPhone.UseVisualStyleBackColor = False
        '
        'optStreet
        '
        Me.optStreet.BackColor = System.Drawing.SystemColors.Control
        Me.optStreet.Cursor = System.Windows.Forms.Cursors.Default
        Me.optStreet.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optStreet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optStreet.Location = New System.Drawing.Point(7, 86)
        Me.optStreet.Name = "optStreet"
        Me.optStreet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optStreet.Size = New System.Drawing.Size(122, 21)
        Me.optStreet.TabIndex = 12
        Me.optStreet.Text = "Street name"
        Me.optStreet.UseVisualStyleBackColor = False
        '
        'optAddress
        '
        Me.optAddress.BackColor = System.Drawing.SystemColors.Control
        Me.optAddress.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAddress.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAddress.Location = New System.Drawing.Point(7, 59)
        Me.optAddress.Name = "optAddress"
        Me.optAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAddress.Size = New System.Drawing.Size(122, 21)
        Me.optAddress.TabIndex = 11
        Me.optAddress.Text = "Address"
        Me.optAddress.UseVisualStyleBackColor = False
        '
        'optCustName
        '
        Me.optCustName.BackColor = System.Drawing.SystemColors.Control
        Me.optCustName.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCustName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCustName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCustName.Location = New System.Drawing.Point(7, 5)
        Me.optCustName.Name = "optCustName"
        Me.optCustName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCustName.Size = New System.Drawing.Size(122, 21)
        Me.optCustName.TabIndex = 10
        Me.optCustName.Text = "Customer name"
        Me.optCustName.UseVisualStyleBackColor = False
        '
        'optEmail
        '
        Me.optEmail.BackColor = System.Drawing.SystemColors.Control
        Me.optEmail.Cursor = System.Windows.Forms.Cursors.Default
        Me.optEmail.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optEmail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optEmail.Location = New System.Drawing.Point(135, 32)
        Me.optEmail.Name = "optEmail"
        Me.optEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optEmail.Size = New System.Drawing.Size(122, 21)
        Me.optEmail.TabIndex = 19
        Me.optEmail.Text = "Email address"
        Me.optEmail.UseVisualStyleBackColor = False
        '
        'optContact
        '
        Me.optContact.BackColor = System.Drawing.SystemColors.Control
        Me.optContact.Cursor = System.Windows.Forms.Cursors.Default
        Me.optContact.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optContact.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optContact.Location = New System.Drawing.Point(135, 86)
        Me.optContact.Name = "optContact"
        Me.optContact.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optContact.Size = New System.Drawing.Size(122, 21)
        Me.optContact.TabIndex = 20
        Me.optContact.Text = "Contact"
        Me.optContact.UseVisualStyleBackColor = False
        '
        'frmQualSetup
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdExit
        Me.ClientSize = New System.Drawing.Size(267, 192)
        Me.Controls.Add(Me.optContact)
        Me.Controls.Add(Me.optEmail)
        Me.Controls.Add(Me.optEquipID)
        Me.Controls.Add(Me.optLocName)
        Me.Controls.Add(Me.optSerial)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.optPhone)
        Me.Controls.Add(Me.optStreet)
        Me.Controls.Add(Me.optAddress)
        Me.Controls.Add(Me.optCustName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmQualSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Qualification Default Search"
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
