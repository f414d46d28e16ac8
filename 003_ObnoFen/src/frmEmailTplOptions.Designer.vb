<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmailTplOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmailTplOptions))
        Me.optUser = New System.Windows.Forms.RadioButton()
        Me.optPublic = New System.Windows.Forms.RadioButton()
        Me.chkDefault = New System.Windows.Forms.CheckBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'optUser
        '
        Me.optUser.AutoSize = True
        Me.optUser.Location = New System.Drawing.Point(47, 22)
        Me.optUser.Name = "optUser"
        Me.optUser.Size = New System.Drawing.Size(198, 17)
        Me.optUser.TabIndex = 0
        Me.optUser.TabStop = True
        Me.optUser.Text = "Save for use by the current user only"
        Me.optUser.UseVisualStyleBackColor = True
        '
        'optPublic
        '
        Me.optPublic.AutoSize = True
        Me.optPublic.Location = New System.Drawing.Point(47, 45)
        Me.optPublic.Name = "optPublic"
        Me.optPublic.Size = New System.Drawing.Size(203, 17)
        Me.optPublic.TabIndex = 1
        Me.optPublic.TabStop = True
        Me.optPublic.Text = "Save as a public template for all users"
        Me.optPublic.UseVisualStyleBackColor = True
        '
        'chkDefault
        '
        Me.chkDefault.AutoSize = True
        Me.chkDefault.Location = New System.Drawing.Point(47, 82)
        Me.chkDefault.Name = "chkDefault"
        Me.chkDefault.Size = New System.Drawing.Size(247, 17)
        Me.chkDefault.TabIndex = 2
        Me.chkDefault.Text = "Use as the default template for the current user"
        Me.chkDefault.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(254, 123)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'frmEmailTplOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(348, 157)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.chkDefault)
        Me.Controls.Add(Me.optPublic)
        Me.Controls.Add(Me.optUser)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEmailTplOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Save Template"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents optUser As System.Windows.Forms.RadioButton
    Friend WithEvents optPublic As System.Windows.Forms.RadioButton
    Friend WithEvents chkDefault As System.Windows.Forms.CheckBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
End Class
