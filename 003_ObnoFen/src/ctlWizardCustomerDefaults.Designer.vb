<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlWizardCustomerDefaults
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlWizardCustomerDefaults))
        Me.txtCustDef3 = New System.Windows.Forms.TextBox()
        Me.txtCustDef2 = New System.Windows.Forms.TextBox()
        Me.txtCustDef1 = New System.Windows.Forms.TextBox()
        Me.txtCustDef0 = New System.Windows.Forms.TextBox()
        Me._lbl_35 = New System.Windows.Forms.Label()
        Me._lbl_34 = New System.Windows.Forms.Label()
        Me._lbl_33 = New System.Windows.Forms.Label()
        Me._lbl_32 = New System.Windows.Forms.Label()
        Me._lbl_31 = New System.Windows.Forms.Label()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtCustDef3
        '
        Me.txtCustDef3.AcceptsReturn = True
        Me.txtCustDef3.BackColor = System.Drawing.SystemColors.Window
        Me.txtCustDef3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCustDef3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCustDef3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCustDef3.Location = New System.Drawing.Point(239, 166)
        Me.txtCustDef3.MaxLength = 0
        Me.txtCustDef3.Name = "txtCustDef3"
        Me.txtCustDef3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCustDef3.Size = New System.Drawing.Size(49, 20)
        Me.txtCustDef3.TabIndex = 529
        Me.txtCustDef3.Text = "15.00"
        '
        'txtCustDef2
        '
        Me.txtCustDef2.AcceptsReturn = True
        Me.txtCustDef2.BackColor = System.Drawing.SystemColors.Window
        Me.txtCustDef2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCustDef2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCustDef2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCustDef2.Location = New System.Drawing.Point(239, 142)
        Me.txtCustDef2.MaxLength = 0
        Me.txtCustDef2.Name = "txtCustDef2"
        Me.txtCustDef2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCustDef2.Size = New System.Drawing.Size(49, 20)
        Me.txtCustDef2.TabIndex = 528
        Me.txtCustDef2.Text = "30.00"
        '
        'txtCustDef1
        '
        Me.txtCustDef1.AcceptsReturn = True
        Me.txtCustDef1.BackColor = System.Drawing.SystemColors.Window
        Me.txtCustDef1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCustDef1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCustDef1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCustDef1.Location = New System.Drawing.Point(239, 118)
        Me.txtCustDef1.MaxLength = 0
        Me.txtCustDef1.Name = "txtCustDef1"
        Me.txtCustDef1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCustDef1.Size = New System.Drawing.Size(49, 20)
        Me.txtCustDef1.TabIndex = 527
        Me.txtCustDef1.Text = "40.00"
        '
        'txtCustDef0
        '
        Me.txtCustDef0.AcceptsReturn = True
        Me.txtCustDef0.BackColor = System.Drawing.SystemColors.Window
        Me.txtCustDef0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCustDef0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCustDef0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCustDef0.Location = New System.Drawing.Point(239, 94)
        Me.txtCustDef0.MaxLength = 0
        Me.txtCustDef0.Name = "txtCustDef0"
        Me.txtCustDef0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCustDef0.Size = New System.Drawing.Size(49, 20)
        Me.txtCustDef0.TabIndex = 526
        Me.txtCustDef0.Text = "1.50"
        '
        '_lbl_35
        '
        Me._lbl_35.BackColor = System.Drawing.Color.Transparent
        Me._lbl_35.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_35.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_35.ForeColor = System.Drawing.Color.Black
        Me._lbl_35.Location = New System.Drawing.Point(143, 166)
        Me._lbl_35.Name = "_lbl_35"
        Me._lbl_35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_35.Size = New System.Drawing.Size(81, 17)
        Me._lbl_35.TabIndex = 534
        Me._lbl_35.Text = "Trip Charge"
        '
        '_lbl_34
        '
        Me._lbl_34.BackColor = System.Drawing.Color.Transparent
        Me._lbl_34.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_34.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_34.ForeColor = System.Drawing.Color.Black
        Me._lbl_34.Location = New System.Drawing.Point(143, 142)
        Me._lbl_34.Name = "_lbl_34"
        Me._lbl_34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_34.Size = New System.Drawing.Size(97, 17)
        Me._lbl_34.TabIndex = 533
        Me._lbl_34.Text = "Helper Labor Rate"
        '
        '_lbl_33
        '
        Me._lbl_33.BackColor = System.Drawing.Color.Transparent
        Me._lbl_33.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_33.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_33.ForeColor = System.Drawing.Color.Black
        Me._lbl_33.Location = New System.Drawing.Point(143, 118)
        Me._lbl_33.Name = "_lbl_33"
        Me._lbl_33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_33.Size = New System.Drawing.Size(81, 17)
        Me._lbl_33.TabIndex = 532
        Me._lbl_33.Text = "Labor Rate"
        '
        '_lbl_32
        '
        Me._lbl_32.BackColor = System.Drawing.Color.Transparent
        Me._lbl_32.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_32.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_32.ForeColor = System.Drawing.Color.Black
        Me._lbl_32.Location = New System.Drawing.Point(143, 94)
        Me._lbl_32.Name = "_lbl_32"
        Me._lbl_32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_32.Size = New System.Drawing.Size(81, 17)
        Me._lbl_32.TabIndex = 531
        Me._lbl_32.Text = "Late Charge %"
        '
        '_lbl_31
        '
        Me._lbl_31.BackColor = System.Drawing.Color.Transparent
        Me._lbl_31.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_31.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_31.ForeColor = System.Drawing.Color.Black
        Me._lbl_31.Location = New System.Drawing.Point(5, 11)
        Me._lbl_31.Name = "_lbl_31"
        Me._lbl_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_31.Size = New System.Drawing.Size(500, 65)
        Me._lbl_31.TabIndex = 530
        Me._lbl_31.Text = "These settings will determine what the default values are when a new customer is a" & _
    "dded."
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
        Me.PictureBox9.InitialImage = Nothing
        Me.PictureBox9.Location = New System.Drawing.Point(351, 254)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(174, 164)
        Me.PictureBox9.TabIndex = 535
        Me.PictureBox9.TabStop = False
        '
        'ctlWizardCustomerDefaults
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Controls.Add(Me.PictureBox9)
        Me.Controls.Add(Me.txtCustDef3)
        Me.Controls.Add(Me.txtCustDef2)
        Me.Controls.Add(Me.txtCustDef1)
        Me.Controls.Add(Me.txtCustDef0)
        Me.Controls.Add(Me._lbl_35)
        Me.Controls.Add(Me._lbl_34)
        Me.Controls.Add(Me._lbl_33)
        Me.Controls.Add(Me._lbl_32)
        Me.Controls.Add(Me._lbl_31)
        Me.Name = "ctlWizardCustomerDefaults"
        Me.Size = New System.Drawing.Size(528, 421)
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox9 As PictureBox
    Public WithEvents txtCustDef3 As TextBox
    Public WithEvents txtCustDef2 As TextBox
    Public WithEvents txtCustDef1 As TextBox
    Public WithEvents txtCustDef0 As TextBox
    Public WithEvents _lbl_35 As Label
    Public WithEvents _lbl_34 As Label
    Public WithEvents _lbl_33 As Label
    Public WithEvents _lbl_32 As Label
    Public WithEvents _lbl_31 As Label
End Class
