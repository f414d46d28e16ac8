<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPriceBook
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtPriceBook As System.Windows.Forms.TextBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPriceBook))
		Me.txtDescription = New System.Windows.Forms.TextBox
		Me.txtPriceBook = New System.Windows.Forms.TextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.btnHelp = New System.Windows.Forms.Button
		Me.btnCancel = New System.Windows.Forms.Button
		Me.btnOK = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'txtDescription
		'
		Me.txtDescription.Location = New System.Drawing.Point(72, 24)
		Me.txtDescription.MaxLength = 25
		Me.txtDescription.Name = "txtDescription"
		Me.txtDescription.Size = New System.Drawing.Size(280, 20)
		Me.txtDescription.TabIndex = 11
		'
		'txtPriceBook
		'
		Me.txtPriceBook.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.txtPriceBook.Location = New System.Drawing.Point(8, 24)
		Me.txtPriceBook.MaxLength = 4
		Me.txtPriceBook.Name = "txtPriceBook"
		Me.txtPriceBook.Size = New System.Drawing.Size(56, 20)
		Me.txtPriceBook.TabIndex = 9
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(72, 8)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(100, 23)
		Me.Label2.TabIndex = 10
		Me.Label2.Text = "Description"
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(8, 8)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(64, 23)
		Me.Label1.TabIndex = 8
		Me.Label1.Text = "Price Book"
		'
		'btnHelp
		'
		Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnHelp.Location = New System.Drawing.Point(8, 56)
		Me.btnHelp.Name = "btnHelp"
		Me.btnHelp.Size = New System.Drawing.Size(64, 24)
		Me.btnHelp.TabIndex = 12
		Me.btnHelp.TabStop = False
		Me.btnHelp.Text = "Help"
		'
		'btnCancel
		'
		Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnCancel.Location = New System.Drawing.Point(288, 56)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(64, 24)
		Me.btnCancel.TabIndex = 14
		Me.btnCancel.Text = "Cancel"
		'
		'btnOK
		'
		Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOK.Location = New System.Drawing.Point(216, 56)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(64, 24)
		Me.btnOK.TabIndex = 13
		Me.btnOK.Text = "OK"
		'
		'frmPriceBook
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(360, 86)
		Me.Controls.Add(Me.txtDescription)
		Me.Controls.Add(Me.txtPriceBook)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.btnHelp)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnOK)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "frmPriceBook"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "frmPriceBook"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

End Class
