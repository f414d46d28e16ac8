<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEDBOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEDBOptions))
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Frame = New System.Windows.Forms.GroupBox()
        Me.cbPriority = New ObnoFen.ctlADOFillCombo()
        Me.cbType = New ObnoFen.ctlADOFillCombo()
        Me.chkDispDisplayMode = New System.Windows.Forms.CheckBox()
        Me.lblSelectedBoard = New System.Windows.Forms.Label()
        Me.chkAutoLoad = New System.Windows.Forms.CheckBox()
        Me.LabelDispType = New System.Windows.Forms.Label()
        Me.tbBeginZone = New System.Windows.Forms.TextBox()
        Me.LabelDateSort = New System.Windows.Forms.Label()
        Me.tbEndZone = New System.Windows.Forms.TextBox()
        Me.LabelDisplay = New System.Windows.Forms.Label()
        Me.LabelBeginPriority = New System.Windows.Forms.Label()
        Me.cbDisplayMode = New System.Windows.Forms.ComboBox()
        Me.LabelEndZone = New System.Windows.Forms.Label()
        Me.cbDateSort = New System.Windows.Forms.ComboBox()
        Me.LabelBeginZone = New System.Windows.Forms.Label()
        Me.cbBoardList = New System.Windows.Forms.ListBox()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.Frame.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdExit
        '
        Me.cmdExit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdExit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExit.Location = New System.Drawing.Point(316, 302)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExit.Size = New System.Drawing.Size(65, 25)
        Me.cmdExit.TabIndex = 4
        Me.cmdExit.Text = "E&xit"
        Me.cmdExit.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Location = New System.Drawing.Point(245, 302)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(65, 25)
        Me.cmdSave.TabIndex = 3
        Me.cmdSave.Text = "&Save"
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'Frame
        '
        Me.Frame.BackColor = System.Drawing.SystemColors.Control
        Me.Frame.Controls.Add(Me.cbPriority)
        Me.Frame.Controls.Add(Me.cbType)
        Me.Frame.Controls.Add(Me.chkDispDisplayMode)
        Me.Frame.Controls.Add(Me.lblSelectedBoard)
        Me.Frame.Controls.Add(Me.chkAutoLoad)
        Me.Frame.Controls.Add(Me.LabelDispType)
        Me.Frame.Controls.Add(Me.tbBeginZone)
        Me.Frame.Controls.Add(Me.LabelDateSort)
        Me.Frame.Controls.Add(Me.tbEndZone)
        Me.Frame.Controls.Add(Me.LabelDisplay)
        Me.Frame.Controls.Add(Me.LabelBeginPriority)
        Me.Frame.Controls.Add(Me.cbDisplayMode)
        Me.Frame.Controls.Add(Me.LabelEndZone)
        Me.Frame.Controls.Add(Me.cbDateSort)
        Me.Frame.Controls.Add(Me.LabelBeginZone)
        Me.Frame.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame.Location = New System.Drawing.Point(98, 6)
        Me.Frame.Name = "Frame"
        Me.Frame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame.Size = New System.Drawing.Size(283, 290)
        Me.Frame.TabIndex = 1
        Me.Frame.TabStop = False
        '
        'cbPriority
        '
        Me.cbPriority.Colors = False
        Me.cbPriority.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbPriority.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPriority.FormattingEnabled = True
        Me.cbPriority.Location = New System.Drawing.Point(81, 76)
        Me.cbPriority.Name = "cbPriority"
        Me.cbPriority.RequireListEntry = False
        Me.cbPriority.Size = New System.Drawing.Size(131, 21)
        Me.cbPriority.TabIndex = 2
        Me.cbPriority.Value = ""
        '
        'cbType
        '
        Me.cbType.Colors = False
        Me.cbType.FormattingEnabled = True
        Me.cbType.Location = New System.Drawing.Point(81, 159)
        Me.cbType.Name = "cbType"
        Me.cbType.RequireListEntry = False
        Me.cbType.Size = New System.Drawing.Size(131, 22)
        Me.cbType.TabIndex = 5
        Me.cbType.Value = ""
        '
        'chkDispDisplayMode
        '
        Me.chkDispDisplayMode.BackColor = System.Drawing.SystemColors.Control
        Me.chkDispDisplayMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDispDisplayMode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDispDisplayMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDispDisplayMode.Location = New System.Drawing.Point(9, 210)
        Me.chkDispDisplayMode.Name = "chkDispDisplayMode"
        Me.chkDispDisplayMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDispDisplayMode.Size = New System.Drawing.Size(266, 34)
        Me.chkDispDisplayMode.TabIndex = 6
        Me.chkDispDisplayMode.Text = "Display total call duration for each day on dispatch view."
        Me.chkDispDisplayMode.UseVisualStyleBackColor = False
        '
        'lblSelectedBoard
        '
        Me.lblSelectedBoard.BackColor = System.Drawing.Color.Transparent
        Me.lblSelectedBoard.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelectedBoard.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectedBoard.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSelectedBoard.Location = New System.Drawing.Point(6, 16)
        Me.lblSelectedBoard.Name = "lblSelectedBoard"
        Me.lblSelectedBoard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelectedBoard.Size = New System.Drawing.Size(269, 25)
        Me.lblSelectedBoard.TabIndex = 21
        Me.lblSelectedBoard.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'chkAutoLoad
        '
        Me.chkAutoLoad.BackColor = System.Drawing.SystemColors.Control
        Me.chkAutoLoad.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutoLoad.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoLoad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAutoLoad.Location = New System.Drawing.Point(9, 250)
        Me.chkAutoLoad.Name = "chkAutoLoad"
        Me.chkAutoLoad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutoLoad.Size = New System.Drawing.Size(266, 34)
        Me.chkAutoLoad.TabIndex = 7
        Me.chkAutoLoad.Text = "Automatically load dispatches when selected on the dispatch board."
        Me.chkAutoLoad.UseVisualStyleBackColor = False
        '
        'LabelDispType
        '
        Me.LabelDispType.BackColor = System.Drawing.Color.Transparent
        Me.LabelDispType.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelDispType.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDispType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelDispType.Location = New System.Drawing.Point(9, 162)
        Me.LabelDispType.Name = "LabelDispType"
        Me.LabelDispType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelDispType.Size = New System.Drawing.Size(71, 15)
        Me.LabelDispType.TabIndex = 14
        Me.LabelDispType.Text = "Type"
        '
        'tbBeginZone
        '
        Me.tbBeginZone.AcceptsReturn = True
        Me.tbBeginZone.BackColor = System.Drawing.SystemColors.Window
        Me.tbBeginZone.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tbBeginZone.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbBeginZone.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tbBeginZone.Location = New System.Drawing.Point(81, 50)
        Me.tbBeginZone.MaxLength = 7
        Me.tbBeginZone.Name = "tbBeginZone"
        Me.tbBeginZone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tbBeginZone.Size = New System.Drawing.Size(47, 20)
        Me.tbBeginZone.TabIndex = 0
        '
        'LabelDateSort
        '
        Me.LabelDateSort.BackColor = System.Drawing.Color.Transparent
        Me.LabelDateSort.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelDateSort.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDateSort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelDateSort.Location = New System.Drawing.Point(9, 106)
        Me.LabelDateSort.Name = "LabelDateSort"
        Me.LabelDateSort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelDateSort.Size = New System.Drawing.Size(71, 15)
        Me.LabelDateSort.TabIndex = 15
        Me.LabelDateSort.Text = "Date Mode"
        '
        'tbEndZone
        '
        Me.tbEndZone.AcceptsReturn = True
        Me.tbEndZone.BackColor = System.Drawing.SystemColors.Window
        Me.tbEndZone.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tbEndZone.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbEndZone.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tbEndZone.Location = New System.Drawing.Point(165, 50)
        Me.tbEndZone.MaxLength = 7
        Me.tbEndZone.Name = "tbEndZone"
        Me.tbEndZone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tbEndZone.Size = New System.Drawing.Size(47, 20)
        Me.tbEndZone.TabIndex = 1
        '
        'LabelDisplay
        '
        Me.LabelDisplay.BackColor = System.Drawing.Color.Transparent
        Me.LabelDisplay.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelDisplay.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelDisplay.Location = New System.Drawing.Point(9, 134)
        Me.LabelDisplay.Name = "LabelDisplay"
        Me.LabelDisplay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelDisplay.Size = New System.Drawing.Size(71, 15)
        Me.LabelDisplay.TabIndex = 16
        Me.LabelDisplay.Text = "Display Mode"
        '
        'LabelBeginPriority
        '
        Me.LabelBeginPriority.BackColor = System.Drawing.Color.Transparent
        Me.LabelBeginPriority.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelBeginPriority.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelBeginPriority.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelBeginPriority.Location = New System.Drawing.Point(9, 79)
        Me.LabelBeginPriority.Name = "LabelBeginPriority"
        Me.LabelBeginPriority.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelBeginPriority.Size = New System.Drawing.Size(71, 15)
        Me.LabelBeginPriority.TabIndex = 18
        Me.LabelBeginPriority.Text = "Priority"
        '
        'cbDisplayMode
        '
        Me.cbDisplayMode.BackColor = System.Drawing.SystemColors.Window
        Me.cbDisplayMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbDisplayMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDisplayMode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDisplayMode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbDisplayMode.Items.AddRange(New Object() {"Zone and Priority", "City and Priority", "Address", "Priority and Est Time", "Prom Time and Est Time", "City, Priority, Est Time", "Prom Time, Est, Zone", "City and State"})
        Me.cbDisplayMode.Location = New System.Drawing.Point(81, 131)
        Me.cbDisplayMode.Name = "cbDisplayMode"
        Me.cbDisplayMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbDisplayMode.Size = New System.Drawing.Size(131, 22)
        Me.cbDisplayMode.TabIndex = 4
        '
        'LabelEndZone
        '
        Me.LabelEndZone.BackColor = System.Drawing.Color.Transparent
        Me.LabelEndZone.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelEndZone.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelEndZone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelEndZone.Location = New System.Drawing.Point(132, 50)
        Me.LabelEndZone.Name = "LabelEndZone"
        Me.LabelEndZone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelEndZone.Size = New System.Drawing.Size(26, 20)
        Me.LabelEndZone.TabIndex = 19
        Me.LabelEndZone.Text = "To"
        Me.LabelEndZone.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cbDateSort
        '
        Me.cbDateSort.BackColor = System.Drawing.SystemColors.Window
        Me.cbDateSort.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbDateSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDateSort.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDateSort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbDateSort.Items.AddRange(New Object() {"Current and Previous", "Current Only", "All Dispatches"})
        Me.cbDateSort.Location = New System.Drawing.Point(81, 103)
        Me.cbDateSort.Name = "cbDateSort"
        Me.cbDateSort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbDateSort.Size = New System.Drawing.Size(131, 22)
        Me.cbDateSort.TabIndex = 3
        '
        'LabelBeginZone
        '
        Me.LabelBeginZone.BackColor = System.Drawing.Color.Transparent
        Me.LabelBeginZone.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelBeginZone.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelBeginZone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelBeginZone.Location = New System.Drawing.Point(9, 50)
        Me.LabelBeginZone.Name = "LabelBeginZone"
        Me.LabelBeginZone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelBeginZone.Size = New System.Drawing.Size(71, 15)
        Me.LabelBeginZone.TabIndex = 20
        Me.LabelBeginZone.Text = "From Zone"
        '
        'cbBoardList
        '
        Me.cbBoardList.BackColor = System.Drawing.SystemColors.Window
        Me.cbBoardList.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbBoardList.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbBoardList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbBoardList.ItemHeight = 14
        Me.cbBoardList.Location = New System.Drawing.Point(12, 12)
        Me.cbBoardList.Name = "cbBoardList"
        Me.cbBoardList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbBoardList.Size = New System.Drawing.Size(80, 284)
        Me.cbBoardList.TabIndex = 0
        Me.cbBoardList.TabStop = False
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(12, 302)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(75, 23)
        Me.cmdHelp.TabIndex = 2
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'frmEDBOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdExit
        Me.ClientSize = New System.Drawing.Size(387, 334)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Frame)
        Me.Controls.Add(Me.cbBoardList)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEDBOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Electronic Dispatch Options"
        Me.Frame.ResumeLayout(False)
        Me.Frame.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents cmdExit As System.Windows.Forms.Button
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents Frame As System.Windows.Forms.GroupBox
    Public WithEvents chkDispDisplayMode As System.Windows.Forms.CheckBox
    Public WithEvents lblSelectedBoard As System.Windows.Forms.Label
    Public WithEvents chkAutoLoad As System.Windows.Forms.CheckBox
    Public WithEvents LabelDispType As System.Windows.Forms.Label
    Public WithEvents tbBeginZone As System.Windows.Forms.TextBox
    Public WithEvents LabelDateSort As System.Windows.Forms.Label
    Public WithEvents tbEndZone As System.Windows.Forms.TextBox
    Public WithEvents LabelDisplay As System.Windows.Forms.Label
    Public WithEvents LabelBeginPriority As System.Windows.Forms.Label
    Public WithEvents cbDisplayMode As System.Windows.Forms.ComboBox
    Public WithEvents LabelEndZone As System.Windows.Forms.Label
    Public WithEvents cbDateSort As System.Windows.Forms.ComboBox
    Public WithEvents LabelBeginZone As System.Windows.Forms.Label
    Public WithEvents cbBoardList As System.Windows.Forms.ListBox
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents cbType As ObnoFen.ctlADOFillCombo
    Friend WithEvents cbPriority As ObnoFen.ctlADOFillCombo
End Class
