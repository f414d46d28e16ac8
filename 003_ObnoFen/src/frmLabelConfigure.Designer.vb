<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLabelConfigure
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

    Friend WithEvents lstLabels As System.Windows.Forms.ListBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents chkLandscape As System.Windows.Forms.CheckBox
    Friend WithEvents lblAcross As System.Windows.Forms.Label
    Friend WithEvents nudAcross As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDown As System.Windows.Forms.Label
    Friend WithEvents nudDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblWidth As System.Windows.Forms.Label
    Friend WithEvents nudWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblHeight As System.Windows.Forms.Label
    Friend WithEvents nudHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblLeft As System.Windows.Forms.Label
    Friend WithEvents nudLeft As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTop As System.Windows.Forms.Label
    Friend WithEvents nudTop As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lstLabels = New System.Windows.Forms.ListBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.chkLandscape = New System.Windows.Forms.CheckBox()
        Me.lblAcross = New System.Windows.Forms.Label()
        Me.nudAcross = New System.Windows.Forms.NumericUpDown()
        Me.lblDown = New System.Windows.Forms.Label()
        Me.nudDown = New System.Windows.Forms.NumericUpDown()
        Me.lblWidth = New System.Windows.Forms.Label()
        Me.nudWidth = New System.Windows.Forms.NumericUpDown()
        Me.lblHeight = New System.Windows.Forms.Label()
        Me.nudHeight = New System.Windows.Forms.NumericUpDown()
        Me.lblLeft = New System.Windows.Forms.Label()
        Me.nudLeft = New System.Windows.Forms.NumericUpDown()
        Me.lblTop = New System.Windows.Forms.Label()
        Me.nudTop = New System.Windows.Forms.NumericUpDown()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lstLabels
        '
        Me.lstLabels.Location = New System.Drawing.Point(8, 8)
        Me.lstLabels.Name = "lstLabels"
        Me.lstLabels.Size = New System.Drawing.Size(160, 224)
        Me.lstLabels.TabIndex = 0
        '
        'lblName
        '
        Me.lblName.Text = "Name"
        Me.lblName.Location = New System.Drawing.Point(176, 12)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(96, 16)
        Me.lblName.TabIndex = 1
        '
        'txtName
        '
        Me.txtName.MaxLength = 50
        Me.txtName.Location = New System.Drawing.Point(280, 8)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(136, 20)
        Me.txtName.TabIndex = 2
        '
        'chkLandscape
        '
        Me.chkLandscape.Text = "Landscape"
        Me.chkLandscape.Location = New System.Drawing.Point(280, 34)
        Me.chkLandscape.Name = "chkLandscape"
        Me.chkLandscape.Size = New System.Drawing.Size(136, 20)
        Me.chkLandscape.TabIndex = 3
        '
        'lblAcross
        '
        Me.lblAcross.Text = "Labels across"
        Me.lblAcross.Location = New System.Drawing.Point(176, 64)
        Me.lblAcross.Name = "lblAcross"
        Me.lblAcross.Size = New System.Drawing.Size(96, 16)
        Me.lblAcross.TabIndex = 4
        '
        'nudAcross
        '
        Me.nudAcross.Minimum = 1
        Me.nudAcross.Maximum = 20
        Me.nudAcross.Value = 3
        Me.nudAcross.Location = New System.Drawing.Point(280, 60)
        Me.nudAcross.Name = "nudAcross"
        Me.nudAcross.Size = New System.Drawing.Size(64, 20)
        Me.nudAcross.TabIndex = 5
        '
        'lblDown
        '
        Me.lblDown.Text = "Labels down"
        Me.lblDown.Location = New System.Drawing.Point(176, 92)
        Me.lblDown.Name = "lblDown"
        Me.lblDown.Size = New System.Drawing.Size(96, 16)
        Me.lblDown.TabIndex = 6
        '
        'nudDown
        '
        Me.nudDown.Minimum = 1
        Me.nudDown.Maximum = 50
        Me.nudDown.Value = 10
        Me.nudDown.Location = New System.Drawing.Point(280, 88)
        Me.nudDown.Name = "nudDown"
        Me.nudDown.Size = New System.Drawing.Size(64, 20)
        Me.nudDown.TabIndex = 7
        '
        'lblWidth
        '
        Me.lblWidth.Text = "Label width (in)"
        Me.lblWidth.Location = New System.Drawing.Point(176, 120)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(96, 16)
        Me.lblWidth.TabIndex = 8
        '
        'nudWidth
        '
        Me.nudWidth.DecimalPlaces = 3
        Me.nudWidth.Increment = 0.125D
        Me.nudWidth.Maximum = 20
        Me.nudWidth.Value = 2.625D
        Me.nudWidth.Location = New System.Drawing.Point(280, 116)
        Me.nudWidth.Name = "nudWidth"
        Me.nudWidth.Size = New System.Drawing.Size(64, 20)
        Me.nudWidth.TabIndex = 9
        '
        'lblHeight
        '
        Me.lblHeight.Text = "Label height (in)"
        Me.lblHeight.Location = New System.Drawing.Point(176, 148)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.Size = New System.Drawing.Size(96, 16)
        Me.lblHeight.TabIndex = 10
        '
        'nudHeight
        '
        Me.nudHeight.DecimalPlaces = 3
        Me.nudHeight.Increment = 0.125D
        Me.nudHeight.Maximum = 20
        Me.nudHeight.Value = 1
        Me.nudHeight.Location = New System.Drawing.Point(280, 144)
        Me.nudHeight.Name = "nudHeight"
        Me.nudHeight.Size = New System.Drawing.Size(64, 20)
        Me.nudHeight.TabIndex = 11
        '
        'lblLeft
        '
        Me.lblLeft.Text = "Left margin (in)"
        Me.lblLeft.Location = New System.Drawing.Point(176, 176)
        Me.lblLeft.Name = "lblLeft"
        Me.lblLeft.Size = New System.Drawing.Size(96, 16)
        Me.lblLeft.TabIndex = 12
        '
        'nudLeft
        '
        Me.nudLeft.DecimalPlaces = 3
        Me.nudLeft.Increment = 0.125D
        Me.nudLeft.Maximum = 5
        Me.nudLeft.Value = 0.1875D
        Me.nudLeft.Location = New System.Drawing.Point(280, 172)
        Me.nudLeft.Name = "nudLeft"
        Me.nudLeft.Size = New System.Drawing.Size(64, 20)
        Me.nudLeft.TabIndex = 13
        '
        'lblTop
        '
        Me.lblTop.Text = "Top margin (in)"
        Me.lblTop.Location = New System.Drawing.Point(176, 204)
        Me.lblTop.Name = "lblTop"
        Me.lblTop.Size = New System.Drawing.Size(96, 16)
        Me.lblTop.TabIndex = 14
        '
        'nudTop
        '
        Me.nudTop.DecimalPlaces = 3
        Me.nudTop.Increment = 0.125D
        Me.nudTop.Maximum = 5
        Me.nudTop.Value = 0.5D
        Me.nudTop.Location = New System.Drawing.Point(280, 200)
        Me.nudTop.Name = "nudTop"
        Me.nudTop.Size = New System.Drawing.Size(64, 20)
        Me.nudTop.TabIndex = 15
        '
        'btnNew
        '
        Me.btnNew.Text = "New"
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNew.Location = New System.Drawing.Point(8, 240)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(64, 24)
        Me.btnNew.TabIndex = 16
        '
        'btnDelete
        '
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Location = New System.Drawing.Point(80, 240)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(64, 24)
        Me.btnDelete.TabIndex = 17
        '
        'btnSave
        '
        Me.btnSave.Text = "Save"
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSave.Location = New System.Drawing.Point(272, 240)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(64, 24)
        Me.btnSave.TabIndex = 18
        '
        'btnClose
        '
        Me.btnClose.Text = "Close"
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(352, 240)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(64, 24)
        Me.btnClose.TabIndex = 19
        '
        'frmLabelConfigure
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(424, 272)
        Me.Controls.Add(Me.lstLabels)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.chkLandscape)
        Me.Controls.Add(Me.lblAcross)
        Me.Controls.Add(Me.nudAcross)
        Me.Controls.Add(Me.lblDown)
        Me.Controls.Add(Me.nudDown)
        Me.Controls.Add(Me.lblWidth)
        Me.Controls.Add(Me.nudWidth)
        Me.Controls.Add(Me.lblHeight)
        Me.Controls.Add(Me.nudHeight)
        Me.Controls.Add(Me.lblLeft)
        Me.Controls.Add(Me.nudLeft)
        Me.Controls.Add(Me.lblTop)
        Me.Controls.Add(Me.nudTop)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLabelConfigure"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Label Layouts"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
