<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDesignInvField
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents cboThickness As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboStyle As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboAlign As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdFont As System.Windows.Forms.Button
    Friend WithEvents lblFontName As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents diagFont As System.Windows.Forms.FontDialog
    Friend WithEvents cboBackColor As ObnoFen.ColorPicker
    Friend WithEvents cboBorderColor As ObnoFen.ColorPicker
    Friend WithEvents tbTextSpacing As ObnoFen.ctlFloatingText
    Friend WithEvents lbTextSpacing As System.Windows.Forms.Label
    Friend WithEvents chkCanGrow As System.Windows.Forms.CheckBox
    Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDesignInvField))
        Me.cboThickness = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboStyle = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboAlign = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdFont = New System.Windows.Forms.Button()
        Me.lblFontName = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.diagFont = New System.Windows.Forms.FontDialog()
        Me.dlgColor = New System.Windows.Forms.ColorDialog()
        Me.cboBackColor = New ObnoFen.ColorPicker()
        Me.cboBorderColor = New ObnoFen.ColorPicker()
        Me.tbTextSpacing = New ObnoFen.ctlFloatingText()
        Me.lbTextSpacing = New System.Windows.Forms.Label()
        Me.chkCanGrow = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'cboThickness
        '
        Me.cboThickness.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.cboThickness.Location = New System.Drawing.Point(90, 132)
        Me.cboThickness.Name = "cboThickness"
        Me.cboThickness.Size = New System.Drawing.Size(168, 21)
        Me.cboThickness.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(10, 132)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 23)
        Me.Label7.TabIndex = 38
        Me.Label7.Text = "Thickness"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(10, 108)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 23)
        Me.Label6.TabIndex = 37
        Me.Label6.Text = "Background"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(10, 84)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 23)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "Border Color"
        '
        'cboStyle
        '
        Me.cboStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStyle.Items.AddRange(New Object() {"Square", "None"})
        Me.cboStyle.Location = New System.Drawing.Point(90, 60)
        Me.cboStyle.Name = "cboStyle"
        Me.cboStyle.Size = New System.Drawing.Size(168, 21)
        Me.cboStyle.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(10, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 23)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "Border Style"
        '
        'cboAlign
        '
        Me.cboAlign.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlign.Items.AddRange(New Object() {"Left", "Right", "Center"})
        Me.cboAlign.Location = New System.Drawing.Point(90, 36)
        Me.cboAlign.Name = "cboAlign"
        Me.cboAlign.Size = New System.Drawing.Size(168, 21)
        Me.cboAlign.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(10, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 23)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Align"
        '
        'cmdFont
        '
        Me.cmdFont.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdFont.Location = New System.Drawing.Point(236, 12)
        Me.cmdFont.Name = "cmdFont"
        Me.cmdFont.Size = New System.Drawing.Size(24, 21)
        Me.cmdFont.TabIndex = 27
        Me.cmdFont.Text = "..."
        '
        'lblFontName
        '
        Me.lblFontName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFontName.Location = New System.Drawing.Point(90, 12)
        Me.lblFontName.Name = "lblFontName"
        Me.lblFontName.Size = New System.Drawing.Size(145, 21)
        Me.lblFontName.TabIndex = 26
        Me.lblFontName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 23)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Font"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(266, 36)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(266, 12)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 7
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
        Me.cboBackColor.Location = New System.Drawing.Point(90, 108)
        Me.cboBackColor.Name = "cboBackColor"
        Me.cboBackColor.Size = New System.Drawing.Size(168, 21)
        Me.cboBackColor.TabIndex = 3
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
        Me.cboBorderColor.Location = New System.Drawing.Point(90, 84)
        Me.cboBorderColor.Name = "cboBorderColor"
        Me.cboBorderColor.Size = New System.Drawing.Size(168, 21)
        Me.cboBorderColor.TabIndex = 2
        Me.cboBorderColor.Value = ""
        '
        'tbTextSpacing
        '
        Me.tbTextSpacing.Digits = 2
        Me.tbTextSpacing.FormatString = ""
        Me.tbTextSpacing.Location = New System.Drawing.Point(90, 156)
        Me.tbTextSpacing.Name = "tbTextSpacing"
        Me.tbTextSpacing.Size = New System.Drawing.Size(168, 20)
        Me.tbTextSpacing.TabIndex = 5
        Me.tbTextSpacing.Text = "0.00"
        Me.tbTextSpacing.Value = 0R
        '
        'lbTextSpacing
        '
        Me.lbTextSpacing.Location = New System.Drawing.Point(12, 156)
        Me.lbTextSpacing.Name = "lbTextSpacing"
        Me.lbTextSpacing.Size = New System.Drawing.Size(72, 23)
        Me.lbTextSpacing.TabIndex = 39
        Me.lbTextSpacing.Text = "Spacing"
        '
        'chkCanGrow
        '
        Me.chkCanGrow.AutoSize = True
        Me.chkCanGrow.Location = New System.Drawing.Point(90, 182)
        Me.chkCanGrow.Name = "chkCanGrow"
        Me.chkCanGrow.Size = New System.Drawing.Size(73, 17)
        Me.chkCanGrow.TabIndex = 6
        Me.chkCanGrow.Text = "Can Grow"
        Me.chkCanGrow.UseVisualStyleBackColor = True
        Me.chkCanGrow.Visible = False
        '
        'frmDesignInvField
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(349, 205)
        Me.Controls.Add(Me.chkCanGrow)
        Me.Controls.Add(Me.lbTextSpacing)
        Me.Controls.Add(Me.tbTextSpacing)
        Me.Controls.Add(Me.cboBackColor)
        Me.Controls.Add(Me.cboBorderColor)
        Me.Controls.Add(Me.cboThickness)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cboStyle)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cboAlign)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdFont)
        Me.Controls.Add(Me.lblFontName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDesignInvField"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Field Properties"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
