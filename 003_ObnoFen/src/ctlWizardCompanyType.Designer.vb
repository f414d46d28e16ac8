<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlWizardCompanyType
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlWizardCompanyType))
        Me.lstCompanyType = New System.Windows.Forms.ListBox()
        Me._lbl_39 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstCompanyType
        '
        Me.lstCompanyType.BackColor = System.Drawing.SystemColors.Window
        Me.lstCompanyType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstCompanyType.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstCompanyType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstCompanyType.ItemHeight = 14
        Me.lstCompanyType.Items.AddRange(New Object() {"HVAC", "Plumbing", "Locksmith", "Pool & Spa", "Computer", "Copier", "Pest Control", "Appliance", "Telecommunications", "Other"})
        Me.lstCompanyType.Location = New System.Drawing.Point(159, 98)
        Me.lstCompanyType.Name = "lstCompanyType"
        Me.lstCompanyType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstCompanyType.Size = New System.Drawing.Size(129, 158)
        Me.lstCompanyType.TabIndex = 526
        '
        '_lbl_39
        '
        Me._lbl_39.BackColor = System.Drawing.Color.Transparent
        Me._lbl_39.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_39.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_39.ForeColor = System.Drawing.Color.Black
        Me._lbl_39.Location = New System.Drawing.Point(3, 16)
        Me._lbl_39.Name = "_lbl_39"
        Me._lbl_39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_39.Size = New System.Drawing.Size(500, 79)
        Me._lbl_39.TabIndex = 527
        Me._lbl_39.Text = resources.GetString("_lbl_39.Text")
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.InitialImage = Nothing
        Me.PictureBox4.Location = New System.Drawing.Point(351, 261)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(174, 157)
        Me.PictureBox4.TabIndex = 528
        Me.PictureBox4.TabStop = False
        '
        'ctlWizardCompanyType
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.lstCompanyType)
        Me.Controls.Add(Me._lbl_39)
        Me.Name = "ctlWizardCompanyType"
        Me.Size = New System.Drawing.Size(528, 421)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Public WithEvents lstCompanyType As System.Windows.Forms.ListBox
    Public WithEvents _lbl_39 As System.Windows.Forms.Label

End Class
