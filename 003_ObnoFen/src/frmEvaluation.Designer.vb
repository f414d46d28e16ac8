Partial Class frmEvaluation
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEvaluation))
		Me.pnlExit = New System.Windows.Forms.Panel
		Me.pnlLicense = New System.Windows.Forms.Panel
		Me.pnlWebsite = New System.Windows.Forms.Panel
		Me.pnlPurchase = New System.Windows.Forms.Panel
		Me.pnlTryNow = New System.Windows.Forms.Panel
		Me.lblTrialExpired = New System.Windows.Forms.Label
		Me.lblTrialBottom = New System.Windows.Forms.Label
		Me.lblTrial = New System.Windows.Forms.Label
		Me.lblTrialTop = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'pnlExit
		'
		Me.pnlExit.BackColor = System.Drawing.Color.Transparent
		Me.pnlExit.Cursor = System.Windows.Forms.Cursors.Hand
		Me.pnlExit.Location = New System.Drawing.Point(326, 412)
		Me.pnlExit.Name = "pnlExit"
		Me.pnlExit.Size = New System.Drawing.Size(130, 50)
		Me.pnlExit.TabIndex = 9
		'
		'pnlLicense
		'
		Me.pnlLicense.BackColor = System.Drawing.Color.Transparent
		Me.pnlLicense.Cursor = System.Windows.Forms.Cursors.Hand
		Me.pnlLicense.Location = New System.Drawing.Point(30, 314)
		Me.pnlLicense.Name = "pnlLicense"
		Me.pnlLicense.Size = New System.Drawing.Size(130, 50)
		Me.pnlLicense.TabIndex = 8
		'
		'pnlWebsite
		'
		Me.pnlWebsite.BackColor = System.Drawing.Color.Transparent
		Me.pnlWebsite.Cursor = System.Windows.Forms.Cursors.Hand
		Me.pnlWebsite.Location = New System.Drawing.Point(30, 222)
		Me.pnlWebsite.Name = "pnlWebsite"
		Me.pnlWebsite.Size = New System.Drawing.Size(130, 50)
		Me.pnlWebsite.TabIndex = 7
		'
		'pnlPurchase
		'
		Me.pnlPurchase.BackColor = System.Drawing.Color.Transparent
		Me.pnlPurchase.Cursor = System.Windows.Forms.Cursors.Hand
		Me.pnlPurchase.Location = New System.Drawing.Point(30, 128)
		Me.pnlPurchase.Name = "pnlPurchase"
		Me.pnlPurchase.Size = New System.Drawing.Size(130, 50)
		Me.pnlPurchase.TabIndex = 6
		'
		'pnlTryNow
		'
		Me.pnlTryNow.BackColor = System.Drawing.Color.Transparent
		Me.pnlTryNow.Cursor = System.Windows.Forms.Cursors.Hand
		Me.pnlTryNow.Location = New System.Drawing.Point(30, 39)
		Me.pnlTryNow.Name = "pnlTryNow"
		Me.pnlTryNow.Size = New System.Drawing.Size(130, 50)
		Me.pnlTryNow.TabIndex = 5
		'
		'lblTrialExpired
		'
		Me.lblTrialExpired.BackColor = System.Drawing.Color.Transparent
		Me.lblTrialExpired.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTrialExpired.ForeColor = System.Drawing.Color.MediumBlue
		Me.lblTrialExpired.Location = New System.Drawing.Point(175, 95)
		Me.lblTrialExpired.Name = "lblTrialExpired"
		Me.lblTrialExpired.Size = New System.Drawing.Size(312, 50)
		Me.lblTrialExpired.TabIndex = 19
		Me.lblTrialExpired.Text = "Your evaluation period has expired"
		Me.lblTrialExpired.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblTrialBottom
		'
		Me.lblTrialBottom.BackColor = System.Drawing.Color.Transparent
		Me.lblTrialBottom.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTrialBottom.ForeColor = System.Drawing.Color.MediumBlue
		Me.lblTrialBottom.Location = New System.Drawing.Point(175, 244)
		Me.lblTrialBottom.Name = "lblTrialBottom"
		Me.lblTrialBottom.Size = New System.Drawing.Size(312, 23)
		Me.lblTrialBottom.TabIndex = 18
		Me.lblTrialBottom.Text = "days left on your trial."
		Me.lblTrialBottom.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblTrial
		'
		Me.lblTrial.BackColor = System.Drawing.Color.Transparent
		Me.lblTrial.Font = New System.Drawing.Font("Arial", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTrial.ForeColor = System.Drawing.Color.MediumBlue
		Me.lblTrial.Location = New System.Drawing.Point(175, 188)
		Me.lblTrial.Name = "lblTrial"
		Me.lblTrial.Size = New System.Drawing.Size(312, 53)
		Me.lblTrial.TabIndex = 17
		Me.lblTrial.Text = "14"
		Me.lblTrial.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblTrialTop
		'
		Me.lblTrialTop.BackColor = System.Drawing.Color.Transparent
		Me.lblTrialTop.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTrialTop.ForeColor = System.Drawing.Color.MediumBlue
		Me.lblTrialTop.Location = New System.Drawing.Point(175, 162)
		Me.lblTrialTop.Name = "lblTrialTop"
		Me.lblTrialTop.Size = New System.Drawing.Size(312, 23)
		Me.lblTrialTop.TabIndex = 16
		Me.lblTrialTop.Text = "You have"
		Me.lblTrialTop.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.Color.MediumBlue
		Me.Label1.Location = New System.Drawing.Point(176, 47)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(312, 39)
		Me.Label1.TabIndex = 15
		Me.Label1.Text = "By clicking the ""Try ESC Now"" button you will automatically be taken into the ESC " & _
			"Sample Company."
		'
		'frmEvaluation
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(500, 500)
		Me.Controls.Add(Me.lblTrialExpired)
		Me.Controls.Add(Me.lblTrialBottom)
		Me.Controls.Add(Me.lblTrial)
		Me.Controls.Add(Me.lblTrialTop)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.pnlExit)
		Me.Controls.Add(Me.pnlLicense)
		Me.Controls.Add(Me.pnlWebsite)
		Me.Controls.Add(Me.pnlPurchase)
		Me.Controls.Add(Me.pnlTryNow)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmEvaluation"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "frmEvaluation"
		Me.ResumeLayout(False)

	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Friend WithEvents pnlExit As System.Windows.Forms.Panel
	Friend WithEvents pnlLicense As System.Windows.Forms.Panel
	Friend WithEvents pnlWebsite As System.Windows.Forms.Panel
	Friend WithEvents pnlPurchase As System.Windows.Forms.Panel
	Friend WithEvents lblTrialExpired As System.Windows.Forms.Label
	Friend WithEvents lblTrialBottom As System.Windows.Forms.Label
	Friend WithEvents lblTrial As System.Windows.Forms.Label
	Friend WithEvents lblTrialTop As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents pnlTryNow As System.Windows.Forms.Panel
#End Region
End Class
