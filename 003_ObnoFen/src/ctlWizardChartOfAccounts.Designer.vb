<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlWizardChartOfAccounts
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Window Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlWizardChartOfAccounts))
        Me.txtAccount5 = New System.Windows.Forms.TextBox()
        Me.txtAccount8 = New System.Windows.Forms.TextBox()
        Me.txtAccount7 = New System.Windows.Forms.TextBox()
        Me.txtAccount6 = New System.Windows.Forms.TextBox()
        Me.txtAccount4 = New System.Windows.Forms.TextBox()
        Me.txtAccount3 = New System.Windows.Forms.TextBox()
        Me.txtAccount2 = New System.Windows.Forms.TextBox()
        Me.txtAccount1 = New System.Windows.Forms.TextBox()
        Me.txtAccount0 = New System.Windows.Forms.TextBox()
        Me._lbl_38 = New System.Windows.Forms.Label()
        Me._lbl_19 = New System.Windows.Forms.Label()
        Me._lbl_18 = New System.Windows.Forms.Label()
        Me._lbl_17 = New System.Windows.Forms.Label()
        Me._lbl_16 = New System.Windows.Forms.Label()
        Me._lbl_15 = New System.Windows.Forms.Label()
        Me._lbl_14 = New System.Windows.Forms.Label()
        Me._lbl_13 = New System.Windows.Forms.Label()
        Me._lbl_12 = New System.Windows.Forms.Label()
        Me._lbl_11 = New System.Windows.Forms.Label()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtAccount5
        '
        Me.txtAccount5.AcceptsReturn = True
        Me.txtAccount5.BackColor = System.Drawing.SystemColors.Window
        Me.txtAccount5.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAccount5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAccount5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccount5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAccount5.Location = New System.Drawing.Point(271, 199)
        Me.txtAccount5.MaxLength = 10
        Me.txtAccount5.Name = "txtAccount5"
        Me.txtAccount5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAccount5.Size = New System.Drawing.Size(73, 20)
        Me.txtAccount5.TabIndex = 531
        Me.txtAccount5.Text = "401000"
        '
        'txtAccount8
        '
        Me.txtAccount8.AcceptsReturn = True
        Me.txtAccount8.BackColor = System.Drawing.SystemColors.Window
        Me.txtAccount8.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAccount8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAccount8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccount8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAccount8.Location = New System.Drawing.Point(271, 271)
        Me.txtAccount8.MaxLength = 10
        Me.txtAccount8.Name = "txtAccount8"
        Me.txtAccount8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAccount8.Size = New System.Drawing.Size(73, 20)
        Me.txtAccount8.TabIndex = 534
        Me.txtAccount8.Text = "301000"
        '
        'txtAccount7
        '
        Me.txtAccount7.AcceptsReturn = True
        Me.txtAccount7.BackColor = System.Drawing.SystemColors.Window
        Me.txtAccount7.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAccount7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAccount7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccount7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAccount7.Location = New System.Drawing.Point(271, 247)
        Me.txtAccount7.MaxLength = 10
        Me.txtAccount7.Name = "txtAccount7"
        Me.txtAccount7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAccount7.Size = New System.Drawing.Size(73, 20)
        Me.txtAccount7.TabIndex = 533
        Me.txtAccount7.Text = "609100"
        '
        'txtAccount6
        '
        Me.txtAccount6.AcceptsReturn = True
        Me.txtAccount6.BackColor = System.Drawing.SystemColors.Window
        Me.txtAccount6.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAccount6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAccount6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccount6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAccount6.Location = New System.Drawing.Point(271, 223)
        Me.txtAccount6.MaxLength = 10
        Me.txtAccount6.Name = "txtAccount6"
        Me.txtAccount6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAccount6.Size = New System.Drawing.Size(73, 20)
        Me.txtAccount6.TabIndex = 532
        Me.txtAccount6.Text = "201000"
        '
        'txtAccount4
        '
        Me.txtAccount4.AcceptsReturn = True
        Me.txtAccount4.BackColor = System.Drawing.SystemColors.Window
        Me.txtAccount4.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAccount4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAccount4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccount4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAccount4.Location = New System.Drawing.Point(271, 175)
        Me.txtAccount4.MaxLength = 10
        Me.txtAccount4.Name = "txtAccount4"
        Me.txtAccount4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAccount4.Size = New System.Drawing.Size(73, 20)
        Me.txtAccount4.TabIndex = 530
        Me.txtAccount4.Text = "121000"
        '
        'txtAccount3
        '
        Me.txtAccount3.AcceptsReturn = True
        Me.txtAccount3.BackColor = System.Drawing.SystemColors.Window
        Me.txtAccount3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAccount3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAccount3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccount3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAccount3.Location = New System.Drawing.Point(271, 151)
        Me.txtAccount3.MaxLength = 10
        Me.txtAccount3.Name = "txtAccount3"
        Me.txtAccount3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAccount3.Size = New System.Drawing.Size(73, 20)
        Me.txtAccount3.TabIndex = 529
        Me.txtAccount3.Text = "701000"
        '
        'txtAccount2
        '
        Me.txtAccount2.AcceptsReturn = True
        Me.txtAccount2.BackColor = System.Drawing.SystemColors.Window
        Me.txtAccount2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAccount2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAccount2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccount2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAccount2.Location = New System.Drawing.Point(271, 127)
        Me.txtAccount2.MaxLength = 10
        Me.txtAccount2.Name = "txtAccount2"
        Me.txtAccount2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAccount2.Size = New System.Drawing.Size(73, 20)
        Me.txtAccount2.TabIndex = 528
        Me.txtAccount2.Text = "318000"
        '
        'txtAccount1
        '
        Me.txtAccount1.AcceptsReturn = True
        Me.txtAccount1.BackColor = System.Drawing.SystemColors.Window
        Me.txtAccount1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAccount1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAccount1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccount1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAccount1.Location = New System.Drawing.Point(271, 75)
        Me.txtAccount1.MaxLength = 10
        Me.txtAccount1.Name = "txtAccount1"
        Me.txtAccount1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAccount1.Size = New System.Drawing.Size(73, 20)
        Me.txtAccount1.TabIndex = 526
        Me.txtAccount1.Text = "110000"
        '
        'txtAccount0
        '
        Me.txtAccount0.AcceptsReturn = True
        Me.txtAccount0.BackColor = System.Drawing.SystemColors.Window
        Me.txtAccount0.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAccount0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAccount0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccount0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAccount0.Location = New System.Drawing.Point(271, 101)
        Me.txtAccount0.MaxLength = 10
        Me.txtAccount0.Name = "txtAccount0"
        Me.txtAccount0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAccount0.Size = New System.Drawing.Size(73, 20)
        Me.txtAccount0.TabIndex = 527
        Me.txtAccount0.Text = "103000"
        '
        '_lbl_38
        '
        Me._lbl_38.BackColor = System.Drawing.Color.Transparent
        Me._lbl_38.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_38.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_38.ForeColor = System.Drawing.Color.Black
        Me._lbl_38.Location = New System.Drawing.Point(85, 199)
        Me._lbl_38.Name = "_lbl_38"
        Me._lbl_38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_38.Size = New System.Drawing.Size(201, 17)
        Me._lbl_38.TabIndex = 544
        Me._lbl_38.Text = "Inventory Cost Account"
        '
        '_lbl_19
        '
        Me._lbl_19.BackColor = System.Drawing.Color.Transparent
        Me._lbl_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_19.ForeColor = System.Drawing.Color.Black
        Me._lbl_19.Location = New System.Drawing.Point(85, 271)
        Me._lbl_19.Name = "_lbl_19"
        Me._lbl_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_19.Size = New System.Drawing.Size(201, 17)
        Me._lbl_19.TabIndex = 543
        Me._lbl_19.Text = "Default Sales Account"
        '
        '_lbl_18
        '
        Me._lbl_18.BackColor = System.Drawing.Color.Transparent
        Me._lbl_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_18.ForeColor = System.Drawing.Color.Black
        Me._lbl_18.Location = New System.Drawing.Point(85, 247)
        Me._lbl_18.Name = "_lbl_18"
        Me._lbl_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_18.Size = New System.Drawing.Size(201, 17)
        Me._lbl_18.TabIndex = 542
        Me._lbl_18.Text = "Labor Cost Account"
        '
        '_lbl_17
        '
        Me._lbl_17.BackColor = System.Drawing.Color.Transparent
        Me._lbl_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_17.ForeColor = System.Drawing.Color.Black
        Me._lbl_17.Location = New System.Drawing.Point(85, 223)
        Me._lbl_17.Name = "_lbl_17"
        Me._lbl_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_17.Size = New System.Drawing.Size(201, 17)
        Me._lbl_17.TabIndex = 541
        Me._lbl_17.Text = "Accounts Payable"
        '
        '_lbl_16
        '
        Me._lbl_16.BackColor = System.Drawing.Color.Transparent
        Me._lbl_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_16.ForeColor = System.Drawing.Color.Black
        Me._lbl_16.Location = New System.Drawing.Point(85, 175)
        Me._lbl_16.Name = "_lbl_16"
        Me._lbl_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_16.Size = New System.Drawing.Size(201, 17)
        Me._lbl_16.TabIndex = 540
        Me._lbl_16.Text = "Inventory Account"
        '
        '_lbl_15
        '
        Me._lbl_15.BackColor = System.Drawing.Color.Transparent
        Me._lbl_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_15.ForeColor = System.Drawing.Color.Black
        Me._lbl_15.Location = New System.Drawing.Point(85, 151)
        Me._lbl_15.Name = "_lbl_15"
        Me._lbl_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_15.Size = New System.Drawing.Size(201, 17)
        Me._lbl_15.TabIndex = 539
        Me._lbl_15.Text = "Credit Account for Late Charges"
        '
        '_lbl_14
        '
        Me._lbl_14.BackColor = System.Drawing.Color.Transparent
        Me._lbl_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_14.ForeColor = System.Drawing.Color.Black
        Me._lbl_14.Location = New System.Drawing.Point(85, 127)
        Me._lbl_14.Name = "_lbl_14"
        Me._lbl_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_14.Size = New System.Drawing.Size(201, 17)
        Me._lbl_14.TabIndex = 538
        Me._lbl_14.Text = "Debit Account for Trade Discounts"
        '
        '_lbl_13
        '
        Me._lbl_13.BackColor = System.Drawing.Color.Transparent
        Me._lbl_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_13.ForeColor = System.Drawing.Color.Black
        Me._lbl_13.Location = New System.Drawing.Point(85, 75)
        Me._lbl_13.Name = "_lbl_13"
        Me._lbl_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_13.Size = New System.Drawing.Size(201, 17)
        Me._lbl_13.TabIndex = 537
        Me._lbl_13.Text = "Accounts Receivable"
        '
        '_lbl_12
        '
        Me._lbl_12.BackColor = System.Drawing.Color.Transparent
        Me._lbl_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_12.ForeColor = System.Drawing.Color.Black
        Me._lbl_12.Location = New System.Drawing.Point(85, 101)
        Me._lbl_12.Name = "_lbl_12"
        Me._lbl_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_12.Size = New System.Drawing.Size(201, 17)
        Me._lbl_12.TabIndex = 536
        Me._lbl_12.Text = "Undeposited Funds Account"
        '
        '_lbl_11
        '
        Me._lbl_11.BackColor = System.Drawing.Color.Transparent
        Me._lbl_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_11.ForeColor = System.Drawing.Color.Black
        Me._lbl_11.Location = New System.Drawing.Point(-1, 1)
        Me._lbl_11.Name = "_lbl_11"
        Me._lbl_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_11.Size = New System.Drawing.Size(500, 74)
        Me._lbl_11.TabIndex = 535
        Me._lbl_11.Text = "This screen is used to set up a basic chart of accounts which will be used to per" &
    "form transactions within the software.  The rest of your chart of accounts can be" &
    " entered at a later time."
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.InitialImage = Nothing
        Me.PictureBox6.Location = New System.Drawing.Point(350, 261)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(174, 157)
        Me.PictureBox6.TabIndex = 545
        Me.PictureBox6.TabStop = False
        '
        'ctlWizardChartOfAccounts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Controls.Add(Me.txtAccount5)
        Me.Controls.Add(Me.txtAccount8)
        Me.Controls.Add(Me.txtAccount7)
        Me.Controls.Add(Me.txtAccount6)
        Me.Controls.Add(Me.txtAccount4)
        Me.Controls.Add(Me.txtAccount3)
        Me.Controls.Add(Me.txtAccount2)
        Me.Controls.Add(Me.txtAccount1)
        Me.Controls.Add(Me.txtAccount0)
        Me.Controls.Add(Me._lbl_38)
        Me.Controls.Add(Me._lbl_19)
        Me.Controls.Add(Me._lbl_18)
        Me.Controls.Add(Me._lbl_17)
        Me.Controls.Add(Me._lbl_16)
        Me.Controls.Add(Me._lbl_15)
        Me.Controls.Add(Me._lbl_14)
        Me.Controls.Add(Me._lbl_13)
        Me.Controls.Add(Me._lbl_12)
        Me.Controls.Add(Me._lbl_11)
        Me.Controls.Add(Me.PictureBox6)
        Me.Name = "ctlWizardChartOfAccounts"
        Me.Size = New System.Drawing.Size(528, 421)
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents txtAccount5 As TextBox
    Public WithEvents txtAccount8 As TextBox
    Public WithEvents txtAccount7 As TextBox
    Public WithEvents txtAccount6 As TextBox
    Public WithEvents txtAccount4 As TextBox
    Public WithEvents txtAccount3 As TextBox
    Public WithEvents txtAccount2 As TextBox
    Public WithEvents txtAccount1 As TextBox
    Public WithEvents txtAccount0 As TextBox
    Public WithEvents _lbl_38 As Label
    Public WithEvents _lbl_19 As Label
    Public WithEvents _lbl_18 As Label
    Public WithEvents _lbl_17 As Label
    Public WithEvents _lbl_16 As Label
    Public WithEvents _lbl_15 As Label
    Public WithEvents _lbl_14 As Label
    Public WithEvents _lbl_13 As Label
    Public WithEvents _lbl_12 As Label
    Public WithEvents _lbl_11 As Label
    Friend WithEvents PictureBox6 As PictureBox
End Class
