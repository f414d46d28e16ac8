<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlWizardComplete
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlWizardComplete))
        Me._lbl_37 = New System.Windows.Forms.Label()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_lbl_37
        '
        Me._lbl_37.BackColor = System.Drawing.Color.Transparent
        Me._lbl_37.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_37.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_37.ForeColor = System.Drawing.Color.Black
        Me._lbl_37.Location = New System.Drawing.Point(5, 11)
        Me._lbl_37.Name = "_lbl_37"
        Me._lbl_37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_37.Size = New System.Drawing.Size(500, 107)
        Me._lbl_37.TabIndex = 527
        Me._lbl_37.Text = "You are now ready to use the software.  Please review the getting started guide i" & _
            "n the on-line help for more information about customizing your company and back " & _
            "loading existing information."
        '
        'PictureBox11
        '
        Me.PictureBox11.Image = CType(resources.GetObject("PictureBox11.Image"), System.Drawing.Image)
        Me.PictureBox11.InitialImage = Nothing
        Me.PictureBox11.Location = New System.Drawing.Point(351, 261)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(174, 157)
        Me.PictureBox11.TabIndex = 528
        Me.PictureBox11.TabStop = False
        '
        'ctlWizardComplete
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Controls.Add(Me.PictureBox11)
        Me.Controls.Add(Me._lbl_37)
        Me.Name = "ctlWizardComplete"
        Me.Size = New System.Drawing.Size(528, 421)
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Public WithEvents _lbl_37 As System.Windows.Forms.Label

End Class
