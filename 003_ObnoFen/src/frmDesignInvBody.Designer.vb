Partial Friend Class frmDesignInvBody
    Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Friend WithEvents cboThickness As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboStyle As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdFont As System.Windows.Forms.Button
    Friend WithEvents lblFontName As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents diagFont As System.Windows.Forms.FontDialog
    Friend WithEvents cboBorderColor As ColorPicker
    Friend WithEvents cboBackColor As ColorPicker
    Friend WithEvents chkCanGrow As System.Windows.Forms.CheckBox
    Friend WithEvents tbSpacing As ctlFloatingText
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDesignInvBody))
        Me.cboThickness = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboStyle = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdFont = New System.Windows.Forms.Button()
        Me.lblFontName = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.diagFont = New System.Windows.Forms.FontDialog()
        Me.dlgColor = New System.Windows.Forms.ColorDialog()
        Me.cboBackColor = New ColorPicker()
        Me.cboBorderColor = New ColorPicker()
        Me.chkCanGrow = New System.Windows.Forms.CheckBox()
        Me.tbSpacing = New ctlFloatingText()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cboThickness
        '
        Me.cboThickness.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.cboThickness.Location = New System.Drawing.Point(105, 108)
        Me.cboThickness.Name = "cboThickness"
        Me.cboThickness.Size = New System.Drawing.Size(168, 21)
        Me.cboThickness.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 111)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 13)
        Me.Label7.TabIndex = 55
        Me.Label7.Text = "Thickness"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 87)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 13)
        Me.Label6.TabIndex = 54
        Me.Label6.Text = "Background"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 63)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 13)
        Me.Label5.TabIndex = 49
        Me.Label5.Text = "Border Color"
        '
        'cboStyle
        '
        Me.cboStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStyle.Items.AddRange(New Object() {"Square", "None"})
        Me.cboStyle.Location = New System.Drawing.Point(105, 36)
        Me.cboStyle.Name = "cboStyle"
        Me.cboStyle.Size = New System.Drawing.Size(168, 21)
        Me.cboStyle.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 39)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 13)
        Me.Label4.TabIndex = 47
        Me.Label4.Text = "Border Style"
        '
        'cmdFont
        '
        Me.cmdFont.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdFont.Location = New System.Drawing.Point(251, 12)
        Me.cmdFont.Name = "cmdFont"
        Me.cmdFont.Size = New System.Drawing.Size(24, 21)
        Me.cmdFont.TabIndex = 44
        Me.cmdFont.Text = "..."
        '
        'lblFontName
        '
        Me.lblFontName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFontName.Location = New System.Drawing.Point(105, 12)
        Me.lblFontName.Name = "lblFontName"
        Me.lblFontName.Size = New System.Drawing.Size(144, 21)
        Me.lblFontName.TabIndex = 43
        Me.lblFontName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(28, 13)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "Font"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(295, 36)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(295, 12)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'cboBackColor
        '
        Me.cboBackColor.Color = 0
        Me.cboBackColor.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboBackColor.DropDownHeight = 212
        Me.cboBackColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBackColor.FormattingEnabled = True
        Me.cboBackColor.IntegralHeight = False
        Me.cboBackColor.Location = New System.Drawing.Point(105, 84)
        Me.cboBackColor.Name = "cboBackColor"
        Me.cboBackColor.Size = New System.Drawing.Size(168, 21)
        Me.cboBackColor.TabIndex = 2
        Me.cboBackColor.Value = ""
        '
        'cboBorderColor
        '
        Me.cboBorderColor.Color = 0
        Me.cboBorderColor.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboBorderColor.DropDownHeight = 212
        Me.cboBorderColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBorderColor.FormattingEnabled = True
        Me.cboBorderColor.IntegralHeight = False
        Me.cboBorderColor.Location = New System.Drawing.Point(105, 60)
        Me.cboBorderColor.Name = "cboBorderColor"
        Me.cboBorderColor.Size = New System.Drawing.Size(168, 21)
        Me.cboBorderColor.TabIndex = 1
        Me.cboBorderColor.Value = ""
        '
        'chkCanGrow
        '
        Me.chkCanGrow.AutoSize = True
        Me.chkCanGrow.Location = New System.Drawing.Point(105, 170)
        Me.chkCanGrow.Name = "chkCanGrow"
        Me.chkCanGrow.Size = New System.Drawing.Size(73, 17)
        Me.chkCanGrow.TabIndex = 5
        Me.chkCanGrow.Text = "Can Grow"
        Me.chkCanGrow.UseVisualStyleBackColor = True
        Me.chkCanGrow.Visible = False
        '
        'tbSpacing
        '
        Me.tbSpacing.Digits = 2
        Me.tbSpacing.FormatString = ""
        Me.tbSpacing.Location = New System.Drawing.Point(105, 135)
        Me.tbSpacing.Name = "tbSpacing"
        Me.tbSpacing.Size = New System.Drawing.Size(168, 20)
        Me.tbSpacing.TabIndex = 4
        Me.tbSpacing.Text = "0.00"
        Me.tbSpacing.Value = 0R
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 138)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 13)
        Me.Label1.TabIndex = 57
        Me.Label1.Text = "Spacing (inches)"
        '
        'frmDesignInvBody
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(380, 199)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tbSpacing)
        Me.Controls.Add(Me.chkCanGrow)
        Me.Controls.Add(Me.cboBackColor)
        Me.Controls.Add(Me.cboBorderColor)
        Me.Controls.Add(Me.cboThickness)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cboStyle)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdFont)
        Me.Controls.Add(Me.lblFontName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDesignInvBody"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Body of Invoice Properties"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
