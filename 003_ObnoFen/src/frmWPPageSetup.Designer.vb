<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWPPageSetup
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblPaper As System.Windows.Forms.Label
    Friend WithEvents cboPaper As System.Windows.Forms.ComboBox
    Friend WithEvents chkLandscape As System.Windows.Forms.CheckBox
    Friend WithEvents lblTop As System.Windows.Forms.Label
    Friend WithEvents nudTop As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents nudBottom As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblLeft As System.Windows.Forms.Label
    Friend WithEvents nudLeft As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblRight As System.Windows.Forms.Label
    Friend WithEvents nudRight As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblPaper = New System.Windows.Forms.Label()
        Me.cboPaper = New System.Windows.Forms.ComboBox()
        Me.chkLandscape = New System.Windows.Forms.CheckBox()
        Me.lblTop = New System.Windows.Forms.Label()
        Me.nudTop = New System.Windows.Forms.NumericUpDown()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.nudBottom = New System.Windows.Forms.NumericUpDown()
        Me.lblLeft = New System.Windows.Forms.Label()
        Me.nudLeft = New System.Windows.Forms.NumericUpDown()
        Me.lblRight = New System.Windows.Forms.Label()
        Me.nudRight = New System.Windows.Forms.NumericUpDown()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblPaper
        '
        Me.lblPaper.Text = "Paper"
        Me.lblPaper.Location = New System.Drawing.Point(8, 12)
        Me.lblPaper.Name = "lblPaper"
        Me.lblPaper.Size = New System.Drawing.Size(96, 16)
        Me.lblPaper.TabIndex = 0
        '
        'cboPaper
        '
        Me.cboPaper.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPaper.Location = New System.Drawing.Point(112, 8)
        Me.cboPaper.Name = "cboPaper"
        Me.cboPaper.Size = New System.Drawing.Size(192, 21)
        Me.cboPaper.TabIndex = 1
        '
        'chkLandscape
        '
        Me.chkLandscape.Text = "Landscape"
        Me.chkLandscape.Location = New System.Drawing.Point(112, 36)
        Me.chkLandscape.Name = "chkLandscape"
        Me.chkLandscape.Size = New System.Drawing.Size(192, 20)
        Me.chkLandscape.TabIndex = 2
        '
        'lblTop
        '
        Me.lblTop.Text = "Top margin (in)"
        Me.lblTop.Location = New System.Drawing.Point(8, 68)
        Me.lblTop.Name = "lblTop"
        Me.lblTop.Size = New System.Drawing.Size(96, 16)
        Me.lblTop.TabIndex = 3
        '
        'nudTop
        '
        Me.nudTop.DecimalPlaces = 2
        Me.nudTop.Increment = 0.25D
        Me.nudTop.Maximum = 5
        Me.nudTop.Location = New System.Drawing.Point(112, 64)
        Me.nudTop.Name = "nudTop"
        Me.nudTop.Size = New System.Drawing.Size(64, 20)
        Me.nudTop.TabIndex = 4
        '
        'lblBottom
        '
        Me.lblBottom.Text = "Bottom margin"
        Me.lblBottom.Location = New System.Drawing.Point(8, 96)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(96, 16)
        Me.lblBottom.TabIndex = 5
        '
        'nudBottom
        '
        Me.nudBottom.DecimalPlaces = 2
        Me.nudBottom.Increment = 0.25D
        Me.nudBottom.Maximum = 5
        Me.nudBottom.Location = New System.Drawing.Point(112, 92)
        Me.nudBottom.Name = "nudBottom"
        Me.nudBottom.Size = New System.Drawing.Size(64, 20)
        Me.nudBottom.TabIndex = 6
        '
        'lblLeft
        '
        Me.lblLeft.Text = "Left margin"
        Me.lblLeft.Location = New System.Drawing.Point(8, 124)
        Me.lblLeft.Name = "lblLeft"
        Me.lblLeft.Size = New System.Drawing.Size(96, 16)
        Me.lblLeft.TabIndex = 7
        '
        'nudLeft
        '
        Me.nudLeft.DecimalPlaces = 2
        Me.nudLeft.Increment = 0.25D
        Me.nudLeft.Maximum = 5
        Me.nudLeft.Location = New System.Drawing.Point(112, 120)
        Me.nudLeft.Name = "nudLeft"
        Me.nudLeft.Size = New System.Drawing.Size(64, 20)
        Me.nudLeft.TabIndex = 8
        '
        'lblRight
        '
        Me.lblRight.Text = "Right margin"
        Me.lblRight.Location = New System.Drawing.Point(8, 152)
        Me.lblRight.Name = "lblRight"
        Me.lblRight.Size = New System.Drawing.Size(96, 16)
        Me.lblRight.TabIndex = 9
        '
        'nudRight
        '
        Me.nudRight.DecimalPlaces = 2
        Me.nudRight.Increment = 0.25D
        Me.nudRight.Maximum = 5
        Me.nudRight.Location = New System.Drawing.Point(112, 148)
        Me.nudRight.Name = "nudRight"
        Me.nudRight.Size = New System.Drawing.Size(64, 20)
        Me.nudRight.TabIndex = 10
        '
        'btnOK
        '
        Me.btnOK.Text = "OK"
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(160, 176)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(64, 24)
        Me.btnOK.TabIndex = 11
        '
        'btnCancel
        '
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(240, 176)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 24)
        Me.btnCancel.TabIndex = 12
        '
        'frmWPPageSetup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(312, 208)
        Me.Controls.Add(Me.lblPaper)
        Me.Controls.Add(Me.cboPaper)
        Me.Controls.Add(Me.chkLandscape)
        Me.Controls.Add(Me.lblTop)
        Me.Controls.Add(Me.nudTop)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.nudBottom)
        Me.Controls.Add(Me.lblLeft)
        Me.Controls.Add(Me.nudLeft)
        Me.Controls.Add(Me.lblRight)
        Me.Controls.Add(Me.nudRight)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWPPageSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Page Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
