<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlWizardWelcome
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlWizardWelcome))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CtlProductLogo1 = New ObnoFen.ctlProductLogo()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(13, 237)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(497, 123)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'CtlProductLogo1
        '
        Me.CtlProductLogo1.Location = New System.Drawing.Point(85, 33)
        Me.CtlProductLogo1.Name = "CtlProductLogo1"
        Me.CtlProductLogo1.Size = New System.Drawing.Size(349, 188)
        Me.CtlProductLogo1.TabIndex = 2
        '
        'ctlWizardWelcome
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CtlProductLogo1)
        Me.Name = "ctlWizardWelcome"
        Me.Size = New System.Drawing.Size(528, 421)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CtlProductLogo1 As ObnoFen.ctlProductLogo

End Class
