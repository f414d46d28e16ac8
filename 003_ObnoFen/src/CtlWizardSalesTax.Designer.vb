<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlWizardSalesTax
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlWizardSalesTax))
        Me.txtName1 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtName0 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTaxDesc1 = New System.Windows.Forms.TextBox()
        Me.txtTaxDesc0 = New System.Windows.Forms.TextBox()
        Me.chkTaxSA1 = New System.Windows.Forms.CheckBox()
        Me.chkTaxMat1 = New System.Windows.Forms.CheckBox()
        Me.chkTaxLabor1 = New System.Windows.Forms.CheckBox()
        Me.txtTaxPerc1 = New System.Windows.Forms.TextBox()
        Me.txtTaxAccount1 = New System.Windows.Forms.TextBox()
        Me.chkTaxSA0 = New System.Windows.Forms.CheckBox()
        Me.chkTaxMat0 = New System.Windows.Forms.CheckBox()
        Me.chkTaxLabor0 = New System.Windows.Forms.CheckBox()
        Me.txtTaxPerc0 = New System.Windows.Forms.TextBox()
        Me.txtTaxAccount0 = New System.Windows.Forms.TextBox()
        Me._lbl_22 = New System.Windows.Forms.Label()
        Me._lbl_30 = New System.Windows.Forms.Label()
        Me._lbl_29 = New System.Windows.Forms.Label()
        Me._lbl_28 = New System.Windows.Forms.Label()
        Me._lbl_27 = New System.Windows.Forms.Label()
        Me._lbl_26 = New System.Windows.Forms.Label()
        Me._lbl_25 = New System.Windows.Forms.Label()
        Me._lbl_24 = New System.Windows.Forms.Label()
        Me._lbl_23 = New System.Windows.Forms.Label()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtName1
        '
        Me.txtName1.AcceptsReturn = True
        Me.txtName1.BackColor = System.Drawing.SystemColors.Window
        Me.txtName1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtName1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtName1.Location = New System.Drawing.Point(125, 270)
        Me.txtName1.MaxLength = 10
        Me.txtName1.Name = "txtName1"
        Me.txtName1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtName1.Size = New System.Drawing.Size(169, 20)
        Me.txtName1.TabIndex = 536
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(4, 273)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(89, 17)
        Me.Label6.TabIndex = 554
        Me.Label6.Text = "Name"
        '
        'txtName0
        '
        Me.txtName0.AcceptsReturn = True
        Me.txtName0.BackColor = System.Drawing.SystemColors.Window
        Me.txtName0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtName0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtName0.Location = New System.Drawing.Point(125, 145)
        Me.txtName0.MaxLength = 10
        Me.txtName0.Name = "txtName0"
        Me.txtName0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtName0.Size = New System.Drawing.Size(169, 20)
        Me.txtName0.TabIndex = 529
        Me.txtName0.Text = "State Tax"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(4, 148)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(89, 17)
        Me.Label5.TabIndex = 553
        Me.Label5.Text = "Name"
        '
        'txtTaxDesc1
        '
        Me.txtTaxDesc1.AcceptsReturn = True
        Me.txtTaxDesc1.BackColor = System.Drawing.SystemColors.Window
        Me.txtTaxDesc1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTaxDesc1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaxDesc1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTaxDesc1.Location = New System.Drawing.Point(181, 296)
        Me.txtTaxDesc1.MaxLength = 20
        Me.txtTaxDesc1.Name = "txtTaxDesc1"
        Me.txtTaxDesc1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTaxDesc1.Size = New System.Drawing.Size(113, 20)
        Me.txtTaxDesc1.TabIndex = 538
        '
        'txtTaxDesc0
        '
        Me.txtTaxDesc0.AcceptsReturn = True
        Me.txtTaxDesc0.BackColor = System.Drawing.SystemColors.Window
        Me.txtTaxDesc0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTaxDesc0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaxDesc0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTaxDesc0.Location = New System.Drawing.Point(181, 171)
        Me.txtTaxDesc0.MaxLength = 20
        Me.txtTaxDesc0.Name = "txtTaxDesc0"
        Me.txtTaxDesc0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTaxDesc0.Size = New System.Drawing.Size(113, 20)
        Me.txtTaxDesc0.TabIndex = 531
        Me.txtTaxDesc0.Text = "Sales Tax Payable"
        '
        'chkTaxSA1
        '
        Me.chkTaxSA1.BackColor = System.Drawing.Color.Transparent
        Me.chkTaxSA1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTaxSA1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTaxSA1.ForeColor = System.Drawing.Color.Black
        Me.chkTaxSA1.Location = New System.Drawing.Point(243, 348)
        Me.chkTaxSA1.Name = "chkTaxSA1"
        Me.chkTaxSA1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTaxSA1.Size = New System.Drawing.Size(117, 17)
        Me.chkTaxSA1.TabIndex = 544
        Me.chkTaxSA1.Text = "Service Contracts"
        Me.chkTaxSA1.UseVisualStyleBackColor = False
        '
        'chkTaxMat1
        '
        Me.chkTaxMat1.BackColor = System.Drawing.Color.Transparent
        Me.chkTaxMat1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTaxMat1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTaxMat1.ForeColor = System.Drawing.Color.Black
        Me.chkTaxMat1.Location = New System.Drawing.Point(181, 348)
        Me.chkTaxMat1.Name = "chkTaxMat1"
        Me.chkTaxMat1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTaxMat1.Size = New System.Drawing.Size(65, 17)
        Me.chkTaxMat1.TabIndex = 542
        Me.chkTaxMat1.Text = "Material"
        Me.chkTaxMat1.UseVisualStyleBackColor = False
        '
        'chkTaxLabor1
        '
        Me.chkTaxLabor1.BackColor = System.Drawing.Color.Transparent
        Me.chkTaxLabor1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTaxLabor1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTaxLabor1.ForeColor = System.Drawing.Color.Black
        Me.chkTaxLabor1.Location = New System.Drawing.Point(125, 348)
        Me.chkTaxLabor1.Name = "chkTaxLabor1"
        Me.chkTaxLabor1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTaxLabor1.Size = New System.Drawing.Size(65, 17)
        Me.chkTaxLabor1.TabIndex = 540
        Me.chkTaxLabor1.Text = "Labor"
        Me.chkTaxLabor1.UseVisualStyleBackColor = False
        '
        'txtTaxPerc1
        '
        Me.txtTaxPerc1.AcceptsReturn = True
        Me.txtTaxPerc1.AcceptsTab = True
        Me.txtTaxPerc1.BackColor = System.Drawing.SystemColors.Window
        Me.txtTaxPerc1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTaxPerc1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaxPerc1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTaxPerc1.Location = New System.Drawing.Point(125, 322)
        Me.txtTaxPerc1.MaxLength = 7
        Me.txtTaxPerc1.Name = "txtTaxPerc1"
        Me.txtTaxPerc1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTaxPerc1.Size = New System.Drawing.Size(49, 20)
        Me.txtTaxPerc1.TabIndex = 539
        '
        'txtTaxAccount1
        '
        Me.txtTaxAccount1.AcceptsReturn = True
        Me.txtTaxAccount1.BackColor = System.Drawing.SystemColors.Window
        Me.txtTaxAccount1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTaxAccount1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTaxAccount1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaxAccount1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTaxAccount1.Location = New System.Drawing.Point(125, 296)
        Me.txtTaxAccount1.MaxLength = 10
        Me.txtTaxAccount1.Name = "txtTaxAccount1"
        Me.txtTaxAccount1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTaxAccount1.Size = New System.Drawing.Size(49, 20)
        Me.txtTaxAccount1.TabIndex = 537
        '
        'chkTaxSA0
        '
        Me.chkTaxSA0.BackColor = System.Drawing.Color.Transparent
        Me.chkTaxSA0.Checked = True
        Me.chkTaxSA0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTaxSA0.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTaxSA0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTaxSA0.ForeColor = System.Drawing.Color.Black
        Me.chkTaxSA0.Location = New System.Drawing.Point(243, 222)
        Me.chkTaxSA0.Name = "chkTaxSA0"
        Me.chkTaxSA0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTaxSA0.Size = New System.Drawing.Size(129, 17)
        Me.chkTaxSA0.TabIndex = 535
        Me.chkTaxSA0.Text = "Service Contracts"
        Me.chkTaxSA0.UseVisualStyleBackColor = False
        '
        'chkTaxMat0
        '
        Me.chkTaxMat0.BackColor = System.Drawing.Color.Transparent
        Me.chkTaxMat0.Checked = True
        Me.chkTaxMat0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTaxMat0.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTaxMat0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTaxMat0.ForeColor = System.Drawing.Color.Black
        Me.chkTaxMat0.Location = New System.Drawing.Point(181, 222)
        Me.chkTaxMat0.Name = "chkTaxMat0"
        Me.chkTaxMat0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTaxMat0.Size = New System.Drawing.Size(65, 18)
        Me.chkTaxMat0.TabIndex = 534
        Me.chkTaxMat0.Text = "Material"
        Me.chkTaxMat0.UseVisualStyleBackColor = False
        '
        'chkTaxLabor0
        '
        Me.chkTaxLabor0.BackColor = System.Drawing.Color.Transparent
        Me.chkTaxLabor0.Checked = True
        Me.chkTaxLabor0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTaxLabor0.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTaxLabor0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTaxLabor0.ForeColor = System.Drawing.Color.Black
        Me.chkTaxLabor0.Location = New System.Drawing.Point(125, 222)
        Me.chkTaxLabor0.Name = "chkTaxLabor0"
        Me.chkTaxLabor0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTaxLabor0.Size = New System.Drawing.Size(64, 18)
        Me.chkTaxLabor0.TabIndex = 533
        Me.chkTaxLabor0.Text = "Labor"
        Me.chkTaxLabor0.UseVisualStyleBackColor = False
        '
        'txtTaxPerc0
        '
        Me.txtTaxPerc0.AcceptsReturn = True
        Me.txtTaxPerc0.BackColor = System.Drawing.SystemColors.Window
        Me.txtTaxPerc0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTaxPerc0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaxPerc0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTaxPerc0.Location = New System.Drawing.Point(125, 196)
        Me.txtTaxPerc0.MaxLength = 7
        Me.txtTaxPerc0.Name = "txtTaxPerc0"
        Me.txtTaxPerc0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTaxPerc0.Size = New System.Drawing.Size(49, 20)
        Me.txtTaxPerc0.TabIndex = 532
        Me.txtTaxPerc0.Text = "6.000"
        '
        'txtTaxAccount0
        '
        Me.txtTaxAccount0.AcceptsReturn = True
        Me.txtTaxAccount0.BackColor = System.Drawing.SystemColors.Window
        Me.txtTaxAccount0.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTaxAccount0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTaxAccount0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaxAccount0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTaxAccount0.Location = New System.Drawing.Point(125, 171)
        Me.txtTaxAccount0.MaxLength = 10
        Me.txtTaxAccount0.Name = "txtTaxAccount0"
        Me.txtTaxAccount0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTaxAccount0.Size = New System.Drawing.Size(49, 20)
        Me.txtTaxAccount0.TabIndex = 530
        Me.txtTaxAccount0.Text = "215000"
        '
        '_lbl_22
        '
        Me._lbl_22.BackColor = System.Drawing.Color.Transparent
        Me._lbl_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_22.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_22.ForeColor = System.Drawing.Color.Black
        Me._lbl_22.Location = New System.Drawing.Point(5, 3)
        Me._lbl_22.Name = "_lbl_22"
        Me._lbl_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_22.Size = New System.Drawing.Size(500, 107)
        Me._lbl_22.TabIndex = 543
        Me._lbl_22.Text = resources.GetString("_lbl_22.Text")
        '
        '_lbl_30
        '
        Me._lbl_30.BackColor = System.Drawing.Color.Transparent
        Me._lbl_30.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_30.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_30.ForeColor = System.Drawing.Color.Black
        Me._lbl_30.Location = New System.Drawing.Point(4, 348)
        Me._lbl_30.Name = "_lbl_30"
        Me._lbl_30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_30.Size = New System.Drawing.Size(114, 17)
        Me._lbl_30.TabIndex = 551
        Me._lbl_30.Text = "Taxable Components"
        '
        '_lbl_29
        '
        Me._lbl_29.BackColor = System.Drawing.Color.Transparent
        Me._lbl_29.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_29.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_29.ForeColor = System.Drawing.Color.Black
        Me._lbl_29.Location = New System.Drawing.Point(4, 325)
        Me._lbl_29.Name = "_lbl_29"
        Me._lbl_29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_29.Size = New System.Drawing.Size(89, 17)
        Me._lbl_29.TabIndex = 550
        Me._lbl_29.Text = "Tax Percentage"
        '
        '_lbl_28
        '
        Me._lbl_28.BackColor = System.Drawing.Color.Transparent
        Me._lbl_28.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_28.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_28.ForeColor = System.Drawing.Color.Black
        Me._lbl_28.Location = New System.Drawing.Point(4, 299)
        Me._lbl_28.Name = "_lbl_28"
        Me._lbl_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_28.Size = New System.Drawing.Size(89, 17)
        Me._lbl_28.TabIndex = 549
        Me._lbl_28.Text = "Account Number"
        '
        '_lbl_27
        '
        Me._lbl_27.BackColor = System.Drawing.Color.Transparent
        Me._lbl_27.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_27.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_27.ForeColor = System.Drawing.Color.Black
        Me._lbl_27.Location = New System.Drawing.Point(4, 224)
        Me._lbl_27.Name = "_lbl_27"
        Me._lbl_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_27.Size = New System.Drawing.Size(114, 20)
        Me._lbl_27.TabIndex = 548
        Me._lbl_27.Text = "Taxable Components"
        '
        '_lbl_26
        '
        Me._lbl_26.BackColor = System.Drawing.Color.Transparent
        Me._lbl_26.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_26.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_26.ForeColor = System.Drawing.Color.Black
        Me._lbl_26.Location = New System.Drawing.Point(4, 199)
        Me._lbl_26.Name = "_lbl_26"
        Me._lbl_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_26.Size = New System.Drawing.Size(89, 17)
        Me._lbl_26.TabIndex = 547
        Me._lbl_26.Text = "Tax Percentage"
        '
        '_lbl_25
        '
        Me._lbl_25.BackColor = System.Drawing.Color.Transparent
        Me._lbl_25.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_25.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_25.ForeColor = System.Drawing.Color.Black
        Me._lbl_25.Location = New System.Drawing.Point(4, 174)
        Me._lbl_25.Name = "_lbl_25"
        Me._lbl_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_25.Size = New System.Drawing.Size(89, 17)
        Me._lbl_25.TabIndex = 546
        Me._lbl_25.Text = "Account Number"
        '
        '_lbl_24
        '
        Me._lbl_24.BackColor = System.Drawing.Color.Transparent
        Me._lbl_24.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_24.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_24.ForeColor = System.Drawing.Color.RoyalBlue
        Me._lbl_24.Location = New System.Drawing.Point(4, 250)
        Me._lbl_24.Name = "_lbl_24"
        Me._lbl_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_24.Size = New System.Drawing.Size(273, 17)
        Me._lbl_24.TabIndex = 541
        Me._lbl_24.Text = "Sales Taxing Authority 2 (optional)"
        Me._lbl_24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_lbl_23
        '
        Me._lbl_23.BackColor = System.Drawing.Color.Transparent
        Me._lbl_23.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_23.ForeColor = System.Drawing.Color.RoyalBlue
        Me._lbl_23.Location = New System.Drawing.Point(4, 125)
        Me._lbl_23.Name = "_lbl_23"
        Me._lbl_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_23.Size = New System.Drawing.Size(273, 17)
        Me._lbl_23.TabIndex = 545
        Me._lbl_23.Text = "Sales Taxing Authority 1"
        Me._lbl_23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.InitialImage = Nothing
        Me.PictureBox8.Location = New System.Drawing.Point(351, 261)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(174, 157)
        Me.PictureBox8.TabIndex = 552
        Me.PictureBox8.TabStop = False
        '
        'ctlWizardSalesTax
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Controls.Add(Me.txtName1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtName0)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtTaxDesc1)
        Me.Controls.Add(Me.txtTaxDesc0)
        Me.Controls.Add(Me.chkTaxSA1)
        Me.Controls.Add(Me.chkTaxMat1)
        Me.Controls.Add(Me.chkTaxLabor1)
        Me.Controls.Add(Me.txtTaxPerc1)
        Me.Controls.Add(Me.txtTaxAccount1)
        Me.Controls.Add(Me.chkTaxSA0)
        Me.Controls.Add(Me.chkTaxMat0)
        Me.Controls.Add(Me.chkTaxLabor0)
        Me.Controls.Add(Me.txtTaxPerc0)
        Me.Controls.Add(Me.txtTaxAccount0)
        Me.Controls.Add(Me._lbl_22)
        Me.Controls.Add(Me._lbl_30)
        Me.Controls.Add(Me._lbl_29)
        Me.Controls.Add(Me._lbl_28)
        Me.Controls.Add(Me._lbl_27)
        Me.Controls.Add(Me._lbl_26)
        Me.Controls.Add(Me._lbl_25)
        Me.Controls.Add(Me._lbl_24)
        Me.Controls.Add(Me._lbl_23)
        Me.Controls.Add(Me.PictureBox8)
        Me.Name = "ctlWizardSalesTax"
        Me.Size = New System.Drawing.Size(528, 421)
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents txtName1 As System.Windows.Forms.TextBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents txtName0 As System.Windows.Forms.TextBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents txtTaxDesc1 As System.Windows.Forms.TextBox
    Public WithEvents txtTaxDesc0 As System.Windows.Forms.TextBox
    Public WithEvents chkTaxSA1 As System.Windows.Forms.CheckBox
    Public WithEvents chkTaxMat1 As System.Windows.Forms.CheckBox
    Public WithEvents chkTaxLabor1 As System.Windows.Forms.CheckBox
    Public WithEvents txtTaxPerc1 As System.Windows.Forms.TextBox
    Public WithEvents txtTaxAccount1 As System.Windows.Forms.TextBox
    Public WithEvents chkTaxSA0 As System.Windows.Forms.CheckBox
    Public WithEvents chkTaxMat0 As System.Windows.Forms.CheckBox
    Public WithEvents chkTaxLabor0 As System.Windows.Forms.CheckBox
    Public WithEvents txtTaxPerc0 As System.Windows.Forms.TextBox
    Public WithEvents txtTaxAccount0 As System.Windows.Forms.TextBox
    Public WithEvents _lbl_22 As System.Windows.Forms.Label
    Public WithEvents _lbl_30 As System.Windows.Forms.Label
    Public WithEvents _lbl_29 As System.Windows.Forms.Label
    Public WithEvents _lbl_28 As System.Windows.Forms.Label
    Public WithEvents _lbl_27 As System.Windows.Forms.Label
    Public WithEvents _lbl_26 As System.Windows.Forms.Label
    Public WithEvents _lbl_25 As System.Windows.Forms.Label
    Public WithEvents _lbl_24 As System.Windows.Forms.Label
    Public WithEvents _lbl_23 As System.Windows.Forms.Label
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox

End Class
