<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlWizardDepartments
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlWizardDepartments))
        Me.cmdRemoveDept = New System.Windows.Forms.Button()
        Me.cmdAddDept = New System.Windows.Forms.Button()
        Me.lstDepartments = New System.Windows.Forms.ListBox()
        Me._lbl_10 = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdRemoveDept
        '
        Me.cmdRemoveDept.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRemoveDept.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRemoveDept.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdRemoveDept.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRemoveDept.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRemoveDept.Location = New System.Drawing.Point(281, 131)
        Me.cmdRemoveDept.Name = "cmdRemoveDept"
        Me.cmdRemoveDept.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRemoveDept.Size = New System.Drawing.Size(113, 27)
        Me.cmdRemoveDept.TabIndex = 528
        Me.cmdRemoveDept.Text = "&Remove Department"
        Me.cmdRemoveDept.UseVisualStyleBackColor = False
        '
        'cmdAddDept
        '
        Me.cmdAddDept.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddDept.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddDept.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAddDept.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddDept.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddDept.Location = New System.Drawing.Point(281, 99)
        Me.cmdAddDept.Name = "cmdAddDept"
        Me.cmdAddDept.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddDept.Size = New System.Drawing.Size(113, 27)
        Me.cmdAddDept.TabIndex = 527
        Me.cmdAddDept.Text = "&Add Department"
        Me.cmdAddDept.UseVisualStyleBackColor = False
        '
        'lstDepartments
        '
        Me.lstDepartments.BackColor = System.Drawing.SystemColors.Window
        Me.lstDepartments.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstDepartments.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDepartments.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstDepartments.ItemHeight = 14
        Me.lstDepartments.Items.AddRange(New Object() {"Residential Install", "Commercial Install", "Service", "Replacement", "Service Contracts"})
        Me.lstDepartments.Location = New System.Drawing.Point(153, 99)
        Me.lstDepartments.Name = "lstDepartments"
        Me.lstDepartments.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstDepartments.Size = New System.Drawing.Size(113, 158)
        Me.lstDepartments.TabIndex = 526
        '
        '_lbl_10
        '
        Me._lbl_10.BackColor = System.Drawing.Color.Transparent
        Me._lbl_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_10.ForeColor = System.Drawing.Color.Black
        Me._lbl_10.Location = New System.Drawing.Point(3, 17)
        Me._lbl_10.Name = "_lbl_10"
        Me._lbl_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_10.Size = New System.Drawing.Size(500, 83)
        Me._lbl_10.TabIndex = 529
        Me._lbl_10.Text = resources.GetString("_lbl_10.Text")
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.InitialImage = Nothing
        Me.PictureBox5.Location = New System.Drawing.Point(351, 256)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(174, 162)
        Me.PictureBox5.TabIndex = 530
        Me.PictureBox5.TabStop = False
        '
        'ctlWizardDepartments
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.cmdRemoveDept)
        Me.Controls.Add(Me.cmdAddDept)
        Me.Controls.Add(Me.lstDepartments)
        Me.Controls.Add(Me._lbl_10)
        Me.Name = "ctlWizardDepartments"
        Me.Size = New System.Drawing.Size(528, 421)
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Public WithEvents cmdRemoveDept As System.Windows.Forms.Button
    Public WithEvents cmdAddDept As System.Windows.Forms.Button
    Public WithEvents lstDepartments As System.Windows.Forms.ListBox
    Public WithEvents _lbl_10 As System.Windows.Forms.Label

End Class
