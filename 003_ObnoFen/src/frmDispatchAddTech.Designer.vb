<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDispatchAddTech
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDispatchAddTech))
      Me.Panel1 = New System.Windows.Forms.Panel()
      Me.lblSkill = New System.Windows.Forms.Label()
      Me.Label1 = New System.Windows.Forms.Label()
      Me.Panel2 = New System.Windows.Forms.Panel()
      Me.cmdClose = New System.Windows.Forms.Button()
      Me.cmdAdd = New System.Windows.Forms.Button()
      Me.fg = New C1.Win.C1FlexGrid.C1FlexGrid()
      Me.chkInactive = New System.Windows.Forms.CheckBox()
      Me.Panel1.SuspendLayout()
      Me.Panel2.SuspendLayout()
      CType(Me.fg, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'Panel1
      '
      Me.Panel1.Controls.Add(Me.lblSkill)
      Me.Panel1.Controls.Add(Me.Label1)
      Me.Panel1.Controls.Add(Me.Panel2)
      Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
      Me.Panel1.Location = New System.Drawing.Point(0, 332)
      Me.Panel1.Name = "Panel1"
      Me.Panel1.Size = New System.Drawing.Size(666, 32)
      Me.Panel1.TabIndex = 0
      '
      'lblSkill
      '
      Me.lblSkill.AutoSize = True
      Me.lblSkill.Location = New System.Drawing.Point(82, 10)
      Me.lblSkill.Name = "lblSkill"
      Me.lblSkill.Size = New System.Drawing.Size(31, 13)
      Me.lblSkill.TabIndex = 2
      Me.lblSkill.Text = "9999"
      '
      'Label1
      '
      Me.Label1.AutoSize = True
      Me.Label1.Location = New System.Drawing.Point(3, 10)
      Me.Label1.Name = "Label1"
      Me.Label1.Size = New System.Drawing.Size(72, 13)
      Me.Label1.TabIndex = 1
      Me.Label1.Text = "Skill Required"
      '
      'Panel2
      '
      Me.Panel2.Controls.Add(Me.chkInactive)
      Me.Panel2.Controls.Add(Me.cmdClose)
      Me.Panel2.Controls.Add(Me.cmdAdd)
      Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
      Me.Panel2.Location = New System.Drawing.Point(362, 0)
      Me.Panel2.Name = "Panel2"
      Me.Panel2.Size = New System.Drawing.Size(304, 32)
      Me.Panel2.TabIndex = 0
      '
      'cmdClose
      '
      Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.cmdClose.Location = New System.Drawing.Point(226, 5)
      Me.cmdClose.Name = "cmdClose"
      Me.cmdClose.Size = New System.Drawing.Size(75, 23)
      Me.cmdClose.TabIndex = 1
      Me.cmdClose.Text = "Close"
      Me.cmdClose.UseVisualStyleBackColor = True
      '
      'cmdAdd
      '
      Me.cmdAdd.Location = New System.Drawing.Point(145, 5)
      Me.cmdAdd.Name = "cmdAdd"
      Me.cmdAdd.Size = New System.Drawing.Size(75, 23)
      Me.cmdAdd.TabIndex = 0
      Me.cmdAdd.Text = "Add"
      Me.cmdAdd.UseVisualStyleBackColor = True
      '
      'fg
      '
      Me.fg.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
      Me.fg.AllowEditing = False
      Me.fg.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
      Me.fg.ColumnInfo = resources.GetString("fg.ColumnInfo")
      Me.fg.Dock = System.Windows.Forms.DockStyle.Fill
      Me.fg.ExtendLastCol = True
      Me.fg.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
      Me.fg.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
      Me.fg.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
      Me.fg.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
      Me.fg.Location = New System.Drawing.Point(0, 0)
      Me.fg.Name = "fg"
      Me.fg.Rows.Count = 1
      Me.fg.Rows.DefaultSize = 17
      Me.fg.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
      Me.fg.Size = New System.Drawing.Size(666, 332)
      Me.fg.StyleInfo = resources.GetString("fg.StyleInfo")
      Me.fg.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
      Me.fg.TabIndex = 43
      '
      'chkInactive
      '
      Me.chkInactive.AutoSize = True
      Me.chkInactive.Location = New System.Drawing.Point(3, 8)
      Me.chkInactive.Name = "chkInactive"
      Me.chkInactive.Size = New System.Drawing.Size(127, 17)
      Me.chkInactive.TabIndex = 3
      Me.chkInactive.Text = "Show Inactive Techs"
      Me.chkInactive.UseVisualStyleBackColor = True
      '
      'frmDispatchAddTech
      '
      Me.AcceptButton = Me.cmdAdd
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.CancelButton = Me.cmdClose
      Me.ClientSize = New System.Drawing.Size(666, 364)
      Me.Controls.Add(Me.fg)
      Me.Controls.Add(Me.Panel1)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
      Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
      Me.Name = "frmDispatchAddTech"
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
      Me.Text = "Add Techs to the Dispatch"
      Me.Panel1.ResumeLayout(False)
      Me.Panel1.PerformLayout()
      Me.Panel2.ResumeLayout(False)
      Me.Panel2.PerformLayout()
      CType(Me.fg, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)

    End Sub
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents cmdAdd As System.Windows.Forms.Button
  Friend WithEvents cmdClose As System.Windows.Forms.Button
  Friend WithEvents Panel2 As System.Windows.Forms.Panel
  Friend WithEvents lblSkill As System.Windows.Forms.Label
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents fg As C1.Win.C1FlexGrid.C1FlexGrid
  Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
End Class
