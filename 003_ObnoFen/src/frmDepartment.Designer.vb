<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDepartment
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDepartment))
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.tbDept = New ObnoFen.ctlFloatingText()
        Me._lbl_35 = New System.Windows.Forms.Label()
        Me.tbDesc = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkActive = New System.Windows.Forms.CheckBox()
        Me.cbCredit = New ObnoFen.ctlADOFillCombo()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkDefault = New System.Windows.Forms.CheckBox()
        Me.lbDivision = New System.Windows.Forms.Label()
        Me.cbDivision = New ObnoFen.ctlADOFillCombo()
        Me.SuspendLayout()
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(9, 231)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(75, 23)
        Me.cmdHelp.TabIndex = 7
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdExit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExit.Location = New System.Drawing.Point(305, 229)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExit.Size = New System.Drawing.Size(65, 25)
        Me.cmdExit.TabIndex = 9
        Me.cmdExit.Text = "Cancel"
        Me.cmdExit.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Location = New System.Drawing.Point(234, 229)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(65, 25)
        Me.cmdSave.TabIndex = 8
        Me.cmdSave.Text = "&OK"
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'tbDept
        '
        Me.tbDept.AcceptsReturn = True
        Me.tbDept.BackColor = System.Drawing.SystemColors.Window
        Me.tbDept.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tbDept.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tbDept.Digits = 0
        Me.tbDept.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbDept.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tbDept.FormatString = "00"
        Me.tbDept.Location = New System.Drawing.Point(103, 12)
        Me.tbDept.MaxLength = 2
        Me.tbDept.Name = "tbDept"
        Me.tbDept.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tbDept.Size = New System.Drawing.Size(45, 20)
        Me.tbDept.TabIndex = 0
        Me.tbDept.Text = "00"
        Me.tbDept.Value = 0.0R
        '
        '_lbl_35
        '
        Me._lbl_35.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_35.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_35.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_35.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_35.Location = New System.Drawing.Point(12, 12)
        Me._lbl_35.Name = "_lbl_35"
        Me._lbl_35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_35.Size = New System.Drawing.Size(89, 20)
        Me._lbl_35.TabIndex = 19
        Me._lbl_35.Text = "Department"
        Me._lbl_35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbDesc
        '
        Me.tbDesc.AcceptsReturn = True
        Me.tbDesc.BackColor = System.Drawing.SystemColors.Window
        Me.tbDesc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tbDesc.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbDesc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tbDesc.Location = New System.Drawing.Point(103, 38)
        Me.tbDesc.MaxLength = 20
        Me.tbDesc.Name = "tbDesc"
        Me.tbDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tbDesc.Size = New System.Drawing.Size(263, 20)
        Me.tbDesc.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(12, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(89, 20)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Description"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkActive
        '
        Me.chkActive.BackColor = System.Drawing.SystemColors.Control
        Me.chkActive.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkActive.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkActive.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkActive.Location = New System.Drawing.Point(103, 169)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkActive.Size = New System.Drawing.Size(263, 18)
        Me.chkActive.TabIndex = 6
        Me.chkActive.Text = "Active"
        Me.chkActive.UseVisualStyleBackColor = False
        '
        'cbCredit
        '
        Me.cbCredit.Colors = False
        Me.cbCredit.FormattingEnabled = True
        Me.cbCredit.Location = New System.Drawing.Point(103, 64)
        Me.cbCredit.Name = "cbCredit"
        Me.cbCredit.RequireListEntry = False
        Me.cbCredit.Size = New System.Drawing.Size(263, 21)
        Me.cbCredit.TabIndex = 2
        Me.cbCredit.Value = ""
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(12, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(89, 20)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Income Account"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkDefault
        '
        Me.chkDefault.BackColor = System.Drawing.SystemColors.Control
        Me.chkDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDefault.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDefault.Location = New System.Drawing.Point(103, 145)
        Me.chkDefault.Name = "chkDefault"
        Me.chkDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDefault.Size = New System.Drawing.Size(263, 18)
        Me.chkDefault.TabIndex = 5
        Me.chkDefault.Text = "Set as default department"
        Me.chkDefault.UseVisualStyleBackColor = False
        '
        'lbDivision
        '
        Me.lbDivision.BackColor = System.Drawing.SystemColors.Control
        Me.lbDivision.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbDivision.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDivision.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbDivision.Location = New System.Drawing.Point(12, 92)
        Me.lbDivision.Name = "lbDivision"
        Me.lbDivision.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbDivision.Size = New System.Drawing.Size(89, 20)
        Me.lbDivision.TabIndex = 27
        Me.lbDivision.Text = "Division"
        Me.lbDivision.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbDivision.Visible = False
        '
        'cbDivision
        '
        Me.cbDivision.Colors = False
        Me.cbDivision.FormattingEnabled = True
        Me.cbDivision.Location = New System.Drawing.Point(103, 91)
        Me.cbDivision.Name = "cbDivision"
        Me.cbDivision.RequireListEntry = False
        Me.cbDivision.Size = New System.Drawing.Size(263, 21)
        Me.cbDivision.TabIndex = 3
        Me.cbDivision.Value = ""
        Me.cbDivision.Visible = False
        '
        'frmDepartment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdExit
        Me.ClientSize = New System.Drawing.Size(378, 262)
        Me.Controls.Add(Me.lbDivision)
        Me.Controls.Add(Me.cbDivision)
        Me.Controls.Add(Me.chkDefault)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbCredit)
        Me.Controls.Add(Me.chkActive)
        Me.Controls.Add(Me.tbDesc)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tbDept)
        Me.Controls.Add(Me._lbl_35)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDepartment"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit Department"
        Me.ResumeLayout(False)
        Me.PerformLayout

End Sub
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Public WithEvents cmdExit As System.Windows.Forms.Button
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents tbDept As ctlFloatingText
    Public WithEvents _lbl_35 As System.Windows.Forms.Label
    Public WithEvents tbDesc As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents cbCredit As ctlADOFillCombo
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents chkDefault As System.Windows.Forms.CheckBox
    Public WithEvents lbDivision As System.Windows.Forms.Label
    Friend WithEvents cbDivision As ctlADOFillCombo
End Class
