<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditLongDesc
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
        Me.CommandSave = New System.Windows.Forms.Button
        Me.CommandExit = New System.Windows.Forms.Button
        Me.Skill = New System.Windows.Forms.TextBox
        Me.TaskTime = New System.Windows.Forms.TextBox
        Me.LongDesc = New System.Windows.Forms.TextBox
        Me.LabelSkill = New System.Windows.Forms.Label
        Me.LabelTaskTime = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'CommandSave
        '
        Me.CommandSave.BackColor = System.Drawing.SystemColors.Control
        Me.CommandSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CommandSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CommandSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandSave.Location = New System.Drawing.Point(321, 4)
        Me.CommandSave.Name = "CommandSave"
        Me.CommandSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandSave.Size = New System.Drawing.Size(65, 25)
        Me.CommandSave.TabIndex = 0
        Me.CommandSave.Text = "OK"
        Me.CommandSave.UseVisualStyleBackColor = False
        '
        'CommandExit
        '
        Me.CommandExit.BackColor = System.Drawing.SystemColors.Control
        Me.CommandExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CommandExit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CommandExit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CommandExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandExit.Location = New System.Drawing.Point(393, 4)
        Me.CommandExit.Name = "CommandExit"
        Me.CommandExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandExit.Size = New System.Drawing.Size(65, 25)
        Me.CommandExit.TabIndex = 1
        Me.CommandExit.Text = "Cancel"
        Me.CommandExit.UseVisualStyleBackColor = False
        '
        'Skill
        '
        Me.Skill.AcceptsReturn = True
        Me.Skill.BackColor = System.Drawing.SystemColors.Window
        Me.Skill.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Skill.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Skill.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Skill.Location = New System.Drawing.Point(172, 7)
        Me.Skill.MaxLength = 0
        Me.Skill.Name = "Skill"
        Me.Skill.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Skill.Size = New System.Drawing.Size(33, 20)
        Me.Skill.TabIndex = 1
        '
        'TaskTime
        '
        Me.TaskTime.AcceptsReturn = True
        Me.TaskTime.BackColor = System.Drawing.SystemColors.Window
        Me.TaskTime.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TaskTime.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TaskTime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TaskTime.Location = New System.Drawing.Point(73, 7)
        Me.TaskTime.MaxLength = 3
        Me.TaskTime.Name = "TaskTime"
        Me.TaskTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TaskTime.Size = New System.Drawing.Size(33, 20)
        Me.TaskTime.TabIndex = 0
        '
        'LongDesc
        '
        Me.LongDesc.AcceptsReturn = True
        Me.LongDesc.BackColor = System.Drawing.SystemColors.Window
        Me.LongDesc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.LongDesc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LongDesc.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LongDesc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LongDesc.Location = New System.Drawing.Point(0, 0)
        Me.LongDesc.MaxLength = 0
        Me.LongDesc.Multiline = True
        Me.LongDesc.Name = "LongDesc"
        Me.LongDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LongDesc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.LongDesc.Size = New System.Drawing.Size(470, 193)
        Me.LongDesc.TabIndex = 0
        '
        'LabelSkill
        '
        Me.LabelSkill.AutoSize = True
        Me.LabelSkill.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSkill.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelSkill.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSkill.ForeColor = System.Drawing.Color.Black
        Me.LabelSkill.Location = New System.Drawing.Point(112, 10)
        Me.LabelSkill.Name = "LabelSkill"
        Me.LabelSkill.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelSkill.Size = New System.Drawing.Size(54, 14)
        Me.LabelSkill.TabIndex = 13
        Me.LabelSkill.Text = "Skill Level"
        '
        'LabelTaskTime
        '
        Me.LabelTaskTime.AutoSize = True
        Me.LabelTaskTime.BackColor = System.Drawing.SystemColors.Control
        Me.LabelTaskTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelTaskTime.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTaskTime.ForeColor = System.Drawing.Color.Black
        Me.LabelTaskTime.Location = New System.Drawing.Point(9, 10)
        Me.LabelTaskTime.Name = "LabelTaskTime"
        Me.LabelTaskTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelTaskTime.Size = New System.Drawing.Size(55, 14)
        Me.LabelTaskTime.TabIndex = 12
        Me.LabelTaskTime.Text = "Task Time"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CommandExit)
        Me.Panel1.Controls.Add(Me.CommandSave)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 223)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(470, 35)
        Me.Panel1.TabIndex = 2
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Skill)
        Me.Panel2.Controls.Add(Me.TaskTime)
        Me.Panel2.Controls.Add(Me.LabelTaskTime)
        Me.Panel2.Controls.Add(Me.LabelSkill)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 193)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(470, 30)
        Me.Panel2.TabIndex = 1
        '
        'frmEditLongDesc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(470, 258)
        Me.ControlBox = False
        Me.Controls.Add(Me.LongDesc)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmEditLongDesc"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Service Agreement SubTask"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents CommandSave As System.Windows.Forms.Button
    Public WithEvents CommandExit As System.Windows.Forms.Button
    Public WithEvents Skill As System.Windows.Forms.TextBox
    Public WithEvents TaskTime As System.Windows.Forms.TextBox
    Public WithEvents LongDesc As System.Windows.Forms.TextBox
    Public WithEvents LabelSkill As System.Windows.Forms.Label
    Public WithEvents LabelTaskTime As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
End Class
