<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlWizardTechs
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlWizardTechs))
        Me.cmdAddTech = New System.Windows.Forms.Button()
        Me.cmdRemoveTech = New System.Windows.Forms.Button()
        Me.lstTechs = New System.Windows.Forms.ListBox()
        Me._lbl_36 = New System.Windows.Forms.Label()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdAddTech
        '
        Me.cmdAddTech.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddTech.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddTech.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAddTech.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddTech.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddTech.Location = New System.Drawing.Point(318, 74)
        Me.cmdAddTech.Name = "cmdAddTech"
        Me.cmdAddTech.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddTech.Size = New System.Drawing.Size(113, 25)
        Me.cmdAddTech.TabIndex = 527
        Me.cmdAddTech.Text = "&Add Technician"
        Me.cmdAddTech.UseVisualStyleBackColor = False
        '
        'cmdRemoveTech
        '
        Me.cmdRemoveTech.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRemoveTech.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRemoveTech.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdRemoveTech.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRemoveTech.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRemoveTech.Location = New System.Drawing.Point(318, 106)
        Me.cmdRemoveTech.Name = "cmdRemoveTech"
        Me.cmdRemoveTech.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRemoveTech.Size = New System.Drawing.Size(113, 25)
        Me.cmdRemoveTech.TabIndex = 528
        Me.cmdRemoveTech.Text = "&Remove Technician"
        Me.cmdRemoveTech.UseVisualStyleBackColor = False
        '
        'lstTechs
        '
        Me.lstTechs.BackColor = System.Drawing.SystemColors.Window
        Me.lstTechs.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstTechs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstTechs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstTechs.ItemHeight = 14
        Me.lstTechs.Location = New System.Drawing.Point(130, 74)
        Me.lstTechs.Name = "lstTechs"
        Me.lstTechs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstTechs.Size = New System.Drawing.Size(182, 214)
        Me.lstTechs.Sorted = True
        Me.lstTechs.TabIndex = 526
        '
        '_lbl_36
        '
        Me._lbl_36.BackColor = System.Drawing.Color.Transparent
        Me._lbl_36.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_36.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_36.ForeColor = System.Drawing.Color.Black
        Me._lbl_36.Location = New System.Drawing.Point(5, 11)
        Me._lbl_36.Name = "_lbl_36"
        Me._lbl_36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_36.Size = New System.Drawing.Size(500, 60)
        Me._lbl_36.TabIndex = 529
        Me._lbl_36.Text = "Adding Technicians will allow the wizard to setup the dispatching capabilities.  " & _
    "Each Technician is required to have an employee identification number. "
        '
        'PictureBox10
        '
        Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
        Me.PictureBox10.InitialImage = Nothing
        Me.PictureBox10.Location = New System.Drawing.Point(351, 261)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(174, 157)
        Me.PictureBox10.TabIndex = 530
        Me.PictureBox10.TabStop = False
        '
        'ctlWizardTechs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Controls.Add(Me.PictureBox10)
        Me.Controls.Add(Me.cmdAddTech)
        Me.Controls.Add(Me.cmdRemoveTech)
        Me.Controls.Add(Me.lstTechs)
        Me.Controls.Add(Me._lbl_36)
        Me.Name = "ctlWizardTechs"
        Me.Size = New System.Drawing.Size(528, 421)
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Public WithEvents cmdAddTech As System.Windows.Forms.Button
    Public WithEvents cmdRemoveTech As System.Windows.Forms.Button
    Public WithEvents lstTechs As System.Windows.Forms.ListBox
    Public WithEvents _lbl_36 As System.Windows.Forms.Label

End Class
