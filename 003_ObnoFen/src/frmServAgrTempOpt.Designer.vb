<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmServAgrTempOpt
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmServAgrTempOpt))
    Me.lblInst = New System.Windows.Forms.Label()
    Me.chkDefault = New System.Windows.Forms.CheckBox()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.chkTaskSched = New System.Windows.Forms.CheckBox()
    Me.chkEstimate = New System.Windows.Forms.CheckBox()
    Me.chkInvSched = New System.Windows.Forms.CheckBox()
    Me.btnHelp = New System.Windows.Forms.Button()
    Me.btnCancel = New System.Windows.Forms.Button()
    Me.btnOK = New System.Windows.Forms.Button()
    Me.SuspendLayout()
    '
    'lblInst
    '
    Me.lblInst.AutoSize = True
    Me.lblInst.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblInst.Location = New System.Drawing.Point(12, 9)
    Me.lblInst.Name = "lblInst"
    Me.lblInst.Size = New System.Drawing.Size(242, 13)
    Me.lblInst.TabIndex = 0
    Me.lblInst.Text = "Select options to include in your template"
    '
    'chkDefault
    '
    Me.chkDefault.AutoSize = True
    Me.chkDefault.Location = New System.Drawing.Point(15, 35)
    Me.chkDefault.Name = "chkDefault"
    Me.chkDefault.Size = New System.Drawing.Size(145, 17)
    Me.chkDefault.TabIndex = 1
    Me.chkDefault.Text = "Default values, including:"
    Me.chkDefault.UseVisualStyleBackColor = True
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(31, 50)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(81, 13)
    Me.Label1.TabIndex = 2
    Me.Label1.Text = "Agreement type"
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(31, 63)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(35, 13)
    Me.Label2.TabIndex = 3
    Me.Label2.Text = "Notes"
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(31, 76)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(79, 13)
    Me.Label3.TabIndex = 4
    Me.Label3.Text = "Contract period"
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(31, 89)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(72, 13)
    Me.Label4.TabIndex = 5
    Me.Label4.Text = "Usage values"
    '
    'chkTaskSched
    '
    Me.chkTaskSched.AutoSize = True
    Me.chkTaskSched.Location = New System.Drawing.Point(15, 106)
    Me.chkTaskSched.Name = "chkTaskSched"
    Me.chkTaskSched.Size = New System.Drawing.Size(112, 17)
    Me.chkTaskSched.TabIndex = 6
    Me.chkTaskSched.Text = "Tasking Schedule"
    Me.chkTaskSched.UseVisualStyleBackColor = True
    '
    'chkEstimate
    '
    Me.chkEstimate.AutoSize = True
    Me.chkEstimate.Location = New System.Drawing.Point(15, 130)
    Me.chkEstimate.Name = "chkEstimate"
    Me.chkEstimate.Size = New System.Drawing.Size(66, 17)
    Me.chkEstimate.TabIndex = 7
    Me.chkEstimate.Text = "Estimate"
    Me.chkEstimate.UseVisualStyleBackColor = True
    '
    'chkInvSched
    '
    Me.chkInvSched.AutoSize = True
    Me.chkInvSched.Location = New System.Drawing.Point(15, 154)
    Me.chkInvSched.Name = "chkInvSched"
    Me.chkInvSched.Size = New System.Drawing.Size(109, 17)
    Me.chkInvSched.TabIndex = 8
    Me.chkInvSched.Text = "Invoice Schedule"
    Me.chkInvSched.UseVisualStyleBackColor = True
    '
    'btnHelp
    '
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(9, 187)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(64, 24)
    Me.btnHelp.TabIndex = 121
    Me.btnHelp.TabStop = False
    Me.btnHelp.Text = "Help"
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(190, 187)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(64, 24)
    Me.btnCancel.TabIndex = 123
    Me.btnCancel.Text = "Cancel"
    '
    'btnOK
    '
    Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnOK.Location = New System.Drawing.Point(113, 187)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(64, 24)
    Me.btnOK.TabIndex = 122
    Me.btnOK.Text = "OK"
    '
    'frmServAgrTempOpt
    '
    Me.AcceptButton = Me.btnOK
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(266, 221)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnOK)
    Me.Controls.Add(Me.chkInvSched)
    Me.Controls.Add(Me.chkEstimate)
    Me.Controls.Add(Me.chkTaskSched)
    Me.Controls.Add(Me.Label4)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.chkDefault)
    Me.Controls.Add(Me.lblInst)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Name = "frmServAgrTempOpt"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Memorize Template"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents lblInst As System.Windows.Forms.Label
  Friend WithEvents chkDefault As System.Windows.Forms.CheckBox
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents chkTaskSched As System.Windows.Forms.CheckBox
  Friend WithEvents chkEstimate As System.Windows.Forms.CheckBox
  Friend WithEvents chkInvSched As System.Windows.Forms.CheckBox
  Friend WithEvents btnHelp As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
