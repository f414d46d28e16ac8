<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInput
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
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.CommandSave = New System.Windows.Forms.Button
		Me.TextUser = New System.Windows.Forms.TextBox
		Me.LabelText = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'CommandSave
		'
		Me.CommandSave.BackColor = System.Drawing.SystemColors.Control
		Me.CommandSave.Cursor = System.Windows.Forms.Cursors.Default
		Me.CommandSave.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.CommandSave.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CommandSave.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CommandSave.Location = New System.Drawing.Point(96, 65)
		Me.CommandSave.Name = "CommandSave"
		Me.CommandSave.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CommandSave.Size = New System.Drawing.Size(65, 25)
		Me.CommandSave.TabIndex = 5
		Me.CommandSave.Text = "OK"
		Me.CommandSave.UseVisualStyleBackColor = False
		'
		'TextUser
		'
		Me.TextUser.AcceptsReturn = True
		Me.TextUser.BackColor = System.Drawing.SystemColors.Window
		Me.TextUser.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextUser.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TextUser.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextUser.Location = New System.Drawing.Point(27, 33)
		Me.TextUser.MaxLength = 0
		Me.TextUser.Name = "TextUser"
		Me.TextUser.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextUser.Size = New System.Drawing.Size(202, 20)
		Me.TextUser.TabIndex = 4
		'
		'LabelText
		'
		Me.LabelText.BackColor = System.Drawing.Color.Transparent
		Me.LabelText.Cursor = System.Windows.Forms.Cursors.Default
		Me.LabelText.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelText.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LabelText.Location = New System.Drawing.Point(0, 6)
		Me.LabelText.Name = "LabelText"
		Me.LabelText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LabelText.Size = New System.Drawing.Size(258, 29)
		Me.LabelText.TabIndex = 3
		Me.LabelText.Text = "Text"
		Me.LabelText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.LabelText.UseMnemonic = False
		'
		'frmInput
		'
		Me.AcceptButton = Me.CommandSave
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(256, 99)
		Me.ControlBox = False
		Me.Controls.Add(Me.CommandSave)
		Me.Controls.Add(Me.TextUser)
		Me.Controls.Add(Me.LabelText)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmInput"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Public WithEvents CommandSave As System.Windows.Forms.Button
	Public WithEvents TextUser As System.Windows.Forms.TextBox
	Public WithEvents LabelText As System.Windows.Forms.Label
#End Region 
End Class
