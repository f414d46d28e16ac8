Partial Class frmDesignInvFrame
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDesignInvFrame))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboThickness = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cboStyle = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.dlgColor = New System.Windows.Forms.ColorDialog
        Me.cboBackColor = New ObnoFen.ColorPicker
        Me.cboBorderColor = New ObnoFen.ColorPicker
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(272, 36)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(272, 12)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(17, 36)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 23)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "Background"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(17, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 23)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "Border Color"
        '
        'cboThickness
        '
        Me.cboThickness.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.cboThickness.Location = New System.Drawing.Point(97, 84)
        Me.cboThickness.Name = "cboThickness"
        Me.cboThickness.Size = New System.Drawing.Size(148, 21)
        Me.cboThickness.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(17, 84)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 23)
        Me.Label7.TabIndex = 29
        Me.Label7.Text = "Thickness"
        '
        'cboStyle
        '
        Me.cboStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStyle.Items.AddRange(New Object() {"Square", "Rounded", "None"})
        Me.cboStyle.Location = New System.Drawing.Point(97, 60)
        Me.cboStyle.Name = "cboStyle"
        Me.cboStyle.Size = New System.Drawing.Size(148, 21)
        Me.cboStyle.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(17, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 23)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "Border Style"
        '
        'cboBackColor
        '
        Me.cboBackColor.Color = 0
        Me.cboBackColor.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboBackColor.DropDownHeight = 212
        Me.cboBackColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBackColor.FormattingEnabled = True
        Me.cboBackColor.IntegralHeight = False
        Me.cboBackColor.Location = New System.Drawing.Point(97, 36)
        Me.cboBackColor.Name = "cboBackColor"
        Me.cboBackColor.Size = New System.Drawing.Size(148, 21)
        Me.cboBackColor.TabIndex = 1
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
        Me.cboBorderColor.Location = New System.Drawing.Point(97, 12)
        Me.cboBorderColor.Name = "cboBorderColor"
        Me.cboBorderColor.Size = New System.Drawing.Size(148, 21)
        Me.cboBorderColor.TabIndex = 0
        Me.cboBorderColor.Value = ""
        '
        'frmDesignInvFrame
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(361, 121)
        Me.Controls.Add(Me.cboBackColor)
        Me.Controls.Add(Me.cboBorderColor)
        Me.Controls.Add(Me.cboThickness)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cboStyle)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDesignInvFrame"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Frame Properties"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboThickness As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboStyle As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboBackColor As ObnoFen.ColorPicker
    Friend WithEvents cboBorderColor As ObnoFen.ColorPicker
    Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog
End Class
