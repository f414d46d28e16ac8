<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEDBsetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEDBsetup))
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtBoardName = New System.Windows.Forms.TextBox
        Me.chkMaster = New System.Windows.Forms.CheckBox
        Me.fgLeft = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtSchedFrom = New System.Windows.Forms.TextBox
        Me.txtSchedTo = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cbSchedIncrement = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.cbIncrementSize = New System.Windows.Forms.ComboBox
        Me.fgRight = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cmdMoveRight = New System.Windows.Forms.Button
        Me.cmdMoveLeft = New System.Windows.Forms.Button
        CType(Me.fgLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgRight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Board Name"
        '
        'txtBoardName
        '
        Me.txtBoardName.Location = New System.Drawing.Point(89, 12)
        Me.txtBoardName.MaxLength = 8
        Me.txtBoardName.Name = "txtBoardName"
        Me.txtBoardName.Size = New System.Drawing.Size(163, 20)
        Me.txtBoardName.TabIndex = 1
        '
        'chkMaster
        '
        Me.chkMaster.AutoSize = True
        Me.chkMaster.Location = New System.Drawing.Point(272, 14)
        Me.chkMaster.Name = "chkMaster"
        Me.chkMaster.Size = New System.Drawing.Size(122, 17)
        Me.chkMaster.TabIndex = 2
        Me.chkMaster.Text = "Set as Master Board"
        Me.chkMaster.UseVisualStyleBackColor = True
        '
        'fgLeft
        '
        Me.fgLeft.AllowAddNew = True
        Me.fgLeft.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.Rows
        Me.fgLeft.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgLeft.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Flat
        Me.fgLeft.ColumnInfo = resources.GetString("fgLeft.ColumnInfo")
        Me.fgLeft.EditOptions = CType(125, C1.Win.C1FlexGrid.EditFlags)
        Me.fgLeft.ExtendLastCol = True
        Me.fgLeft.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgLeft.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgLeft.KeyActionTab = CType(3, C1.Win.C1FlexGrid.KeyActionEnum)
        Me.fgLeft.Location = New System.Drawing.Point(15, 38)
        Me.fgLeft.Name = "fgLeft"
        Me.fgLeft.Rows.Count = 1
        Me.fgLeft.Rows.DefaultSize = 17
        Me.fgLeft.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgLeft.Size = New System.Drawing.Size(237, 360)
        Me.fgLeft.StyleInfo = resources.GetString("fgLeft.StyleInfo")
        Me.fgLeft.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.fgLeft.TabIndex = 3
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(12, 458)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(64, 24)
        Me.btnHelp.TabIndex = 41
        Me.btnHelp.TabStop = False
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(464, 458)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 24)
        Me.btnCancel.TabIndex = 43
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(394, 458)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(64, 24)
        Me.btnOK.TabIndex = 42
        Me.btnOK.Text = "OK"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 411)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Schedule display from"
        '
        'txtSchedFrom
        '
        Me.txtSchedFrom.Location = New System.Drawing.Point(129, 407)
        Me.txtSchedFrom.Name = "txtSchedFrom"
        Me.txtSchedFrom.Size = New System.Drawing.Size(55, 20)
        Me.txtSchedFrom.TabIndex = 8
        Me.txtSchedFrom.Text = "08:00 AM"
        '
        'txtSchedTo
        '
        Me.txtSchedTo.Location = New System.Drawing.Point(210, 407)
        Me.txtSchedTo.Name = "txtSchedTo"
        Me.txtSchedTo.Size = New System.Drawing.Size(55, 20)
        Me.txtSchedTo.TabIndex = 9
        Me.txtSchedTo.Text = "08:00 AM"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(188, 411)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 13)
        Me.Label3.TabIndex = 46
        Me.Label3.Text = "to"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(269, 411)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(16, 13)
        Me.Label4.TabIndex = 48
        Me.Label4.Text = "at"
        '
        'cbSchedIncrement
        '
        Me.cbSchedIncrement.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSchedIncrement.FormattingEnabled = True
        Me.cbSchedIncrement.Items.AddRange(New Object() {"hour", "half hour", "15 minute"})
        Me.cbSchedIncrement.Location = New System.Drawing.Point(291, 407)
        Me.cbSchedIncrement.Name = "cbSchedIncrement"
        Me.cbSchedIncrement.Size = New System.Drawing.Size(67, 21)
        Me.cbSchedIncrement.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(364, 410)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 13)
        Me.Label5.TabIndex = 50
        Me.Label5.Text = "intervals"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 433)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 13)
        Me.Label6.TabIndex = 51
        Me.Label6.Text = "Increment Size"
        '
        'cbIncrementSize
        '
        Me.cbIncrementSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbIncrementSize.FormattingEnabled = True
        Me.cbIncrementSize.Items.AddRange(New Object() {"100%", "150%", "200%", "300%"})
        Me.cbIncrementSize.Location = New System.Drawing.Point(129, 430)
        Me.cbIncrementSize.Name = "cbIncrementSize"
        Me.cbIncrementSize.Size = New System.Drawing.Size(57, 21)
        Me.cbIncrementSize.TabIndex = 11
        '
        'fgRight
        '
        Me.fgRight.AllowAddNew = True
        Me.fgRight.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.Rows
        Me.fgRight.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgRight.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Flat
        Me.fgRight.ColumnInfo = resources.GetString("fgRight.ColumnInfo")
        Me.fgRight.EditOptions = CType(125, C1.Win.C1FlexGrid.EditFlags)
        Me.fgRight.ExtendLastCol = True
        Me.fgRight.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgRight.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgRight.KeyActionTab = CType(3, C1.Win.C1FlexGrid.KeyActionEnum)
        Me.fgRight.Location = New System.Drawing.Point(291, 39)
        Me.fgRight.Name = "fgRight"
        Me.fgRight.Rows.Count = 1
        Me.fgRight.Rows.DefaultSize = 17
        Me.fgRight.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgRight.Size = New System.Drawing.Size(237, 360)
        Me.fgRight.StyleInfo = resources.GetString("fgRight.StyleInfo")
        Me.fgRight.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.fgRight.TabIndex = 6
        '
        'cmdMoveRight
        '
        Me.cmdMoveRight.Location = New System.Drawing.Point(258, 166)
        Me.cmdMoveRight.Name = "cmdMoveRight"
        Me.cmdMoveRight.Size = New System.Drawing.Size(27, 23)
        Me.cmdMoveRight.TabIndex = 4
        Me.cmdMoveRight.Text = ">>"
        Me.cmdMoveRight.UseVisualStyleBackColor = True
        '
        'cmdMoveLeft
        '
        Me.cmdMoveLeft.Location = New System.Drawing.Point(258, 195)
        Me.cmdMoveLeft.Name = "cmdMoveLeft"
        Me.cmdMoveLeft.Size = New System.Drawing.Size(27, 23)
        Me.cmdMoveLeft.TabIndex = 5
        Me.cmdMoveLeft.Text = "<<"
        Me.cmdMoveLeft.UseVisualStyleBackColor = True
        '
        'frmEDBsetup
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(537, 492)
        Me.Controls.Add(Me.cmdMoveLeft)
        Me.Controls.Add(Me.cmdMoveRight)
        Me.Controls.Add(Me.fgRight)
        Me.Controls.Add(Me.cbIncrementSize)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cbSchedIncrement)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtSchedTo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtSchedFrom)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.fgLeft)
        Me.Controls.Add(Me.chkMaster)
        Me.Controls.Add(Me.txtBoardName)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEDBsetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Setup Dispatch Boards"
        CType(Me.fgLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgRight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtBoardName As System.Windows.Forms.TextBox
    Friend WithEvents chkMaster As System.Windows.Forms.CheckBox
    Friend WithEvents fgLeft As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSchedFrom As System.Windows.Forms.TextBox
    Friend WithEvents txtSchedTo As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbSchedIncrement As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cbIncrementSize As System.Windows.Forms.ComboBox
    Friend WithEvents fgRight As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdMoveRight As System.Windows.Forms.Button
    Friend WithEvents cmdMoveLeft As System.Windows.Forms.Button
End Class
