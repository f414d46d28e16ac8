<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlWizardInventory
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlWizardInventory))
        Me.optInvenValWA = New System.Windows.Forms.RadioButton()
        Me.optInvenValFIFO = New System.Windows.Forms.RadioButton()
        Me._lbl_21 = New System.Windows.Forms.Label()
        Me._lbl_20 = New System.Windows.Forms.Label()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'optInvenValWA
        '
        Me.optInvenValWA.BackColor = System.Drawing.Color.Transparent
        Me.optInvenValWA.Checked = True
        Me.optInvenValWA.Cursor = System.Windows.Forms.Cursors.Default
        Me.optInvenValWA.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optInvenValWA.ForeColor = System.Drawing.Color.Black
        Me.optInvenValWA.Location = New System.Drawing.Point(161, 144)
        Me.optInvenValWA.Name = "optInvenValWA"
        Me.optInvenValWA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optInvenValWA.Size = New System.Drawing.Size(153, 18)
        Me.optInvenValWA.TabIndex = 526
        Me.optInvenValWA.TabStop = True
        Me.optInvenValWA.Text = "Weighted Average"
        Me.optInvenValWA.UseVisualStyleBackColor = False
        '
        'optInvenValFIFO
        '
        Me.optInvenValFIFO.BackColor = System.Drawing.Color.Transparent
        Me.optInvenValFIFO.Cursor = System.Windows.Forms.Cursors.Default
        Me.optInvenValFIFO.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optInvenValFIFO.ForeColor = System.Drawing.Color.Black
        Me.optInvenValFIFO.Location = New System.Drawing.Point(161, 168)
        Me.optInvenValFIFO.Name = "optInvenValFIFO"
        Me.optInvenValFIFO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optInvenValFIFO.Size = New System.Drawing.Size(153, 17)
        Me.optInvenValFIFO.TabIndex = 527
        Me.optInvenValFIFO.Text = "FIFO (First In First Out)"
        Me.optInvenValFIFO.UseVisualStyleBackColor = False
        '
        '_lbl_21
        '
        Me._lbl_21.BackColor = System.Drawing.Color.Transparent
        Me._lbl_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_21.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_21.ForeColor = System.Drawing.Color.Black
        Me._lbl_21.Location = New System.Drawing.Point(8, 19)
        Me._lbl_21.Name = "_lbl_21"
        Me._lbl_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_21.Size = New System.Drawing.Size(500, 97)
        Me._lbl_21.TabIndex = 529
        Me._lbl_21.Text = "When inventory is used, this setting will determine how the cost of inventory ite" &
    "ms is recorded."
        '
        '_lbl_20
        '
        Me._lbl_20.BackColor = System.Drawing.Color.Transparent
        Me._lbl_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_20.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_20.ForeColor = System.Drawing.Color.Black
        Me._lbl_20.Location = New System.Drawing.Point(161, 122)
        Me._lbl_20.Name = "_lbl_20"
        Me._lbl_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_20.Size = New System.Drawing.Size(161, 17)
        Me._lbl_20.TabIndex = 528
        Me._lbl_20.Text = "Inventory Valuation Type"
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.InitialImage = Nothing
        Me.PictureBox7.Location = New System.Drawing.Point(351, 261)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(174, 157)
        Me.PictureBox7.TabIndex = 530
        Me.PictureBox7.TabStop = False
        '
        'ctlWizardInventory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Controls.Add(Me.PictureBox7)
        Me.Controls.Add(Me.optInvenValWA)
        Me.Controls.Add(Me.optInvenValFIFO)
        Me.Controls.Add(Me._lbl_21)
        Me.Controls.Add(Me._lbl_20)
        Me.Name = "ctlWizardInventory"
        Me.Size = New System.Drawing.Size(528, 421)
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Public WithEvents optInvenValWA As System.Windows.Forms.RadioButton
    Public WithEvents optInvenValFIFO As System.Windows.Forms.RadioButton
    Public WithEvents _lbl_21 As System.Windows.Forms.Label
    Public WithEvents _lbl_20 As System.Windows.Forms.Label

End Class
