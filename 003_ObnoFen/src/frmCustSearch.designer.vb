<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustSearch
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then components.Dispose()
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents picRel As System.Windows.Forms.Panel
	Public WithEvents vsbRel As System.Windows.Forms.VScrollBar
    Public WithEvents _lbl_0 As System.Windows.Forms.Label
    Public WithEvents txtLocSearch As System.Windows.Forms.TextBox
    Friend WithEvents cbSearch As ctlAutoFillCombo
    Public WithEvents tbSearch As System.Windows.Forms.TextBox
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents pnlContain As System.Windows.Forms.Panel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents lstCust As VirtualDataList.VirtualDataList
    Public WithEvents tbLastName As System.Windows.Forms.TextBox
    Friend WithEvents picWait As System.Windows.Forms.PictureBox
    Friend WithEvents lblNoLocation As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustSearch))
        Me.picRel = New System.Windows.Forms.Panel()
        Me.lblNoLocation = New System.Windows.Forms.Label()
        Me.vsbRel = New System.Windows.Forms.VScrollBar()
        Me._lbl_0 = New System.Windows.Forms.Label()
        Me.txtLocSearch = New System.Windows.Forms.TextBox()
        Me.tbSearch = New System.Windows.Forms.TextBox()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.pnlContain = New System.Windows.Forms.Panel()
        Me.picWait = New System.Windows.Forms.PictureBox()
        Me.lstCust = New ObnoFen.VirtualDataList.VirtualDataList()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.tbLastName = New System.Windows.Forms.TextBox()
        Me.cbSearch = New ctlAutoFillCombo()
        Me.picRel.SuspendLayout()
        Me.pnlContain.SuspendLayout()
        CType(Me.picWait, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'picRel
        '
        Me.picRel.BackColor = System.Drawing.Color.White
        Me.picRel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picRel.Controls.Add(Me.lblNoLocation)
        Me.picRel.Controls.Add(Me.vsbRel)
        Me.picRel.Cursor = System.Windows.Forms.Cursors.Default
        Me.picRel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.picRel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picRel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picRel.Location = New System.Drawing.Point(10, 283)
        Me.picRel.Name = "picRel"
        Me.picRel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picRel.Size = New System.Drawing.Size(731, 154)
        Me.picRel.TabIndex = 1
        Me.picRel.TabStop = True
        '
        'lblNoLocation
        '
        Me.lblNoLocation.AutoSize = True
        Me.lblNoLocation.Location = New System.Drawing.Point(4, 23)
        Me.lblNoLocation.Name = "lblNoLocation"
        Me.lblNoLocation.Size = New System.Drawing.Size(274, 14)
        Me.lblNoLocation.TabIndex = 14
        Me.lblNoLocation.Text = "There are no active locations for the selected customer"
        Me.lblNoLocation.Visible = False
        '
        'vsbRel
        '
        Me.vsbRel.Cursor = System.Windows.Forms.Cursors.Default
        Me.vsbRel.Dock = System.Windows.Forms.DockStyle.Right
        Me.vsbRel.LargeChange = 1
        Me.vsbRel.Location = New System.Drawing.Point(712, 0)
        Me.vsbRel.Maximum = 0
        Me.vsbRel.Name = "vsbRel"
        Me.vsbRel.Size = New System.Drawing.Size(17, 152)
        Me.vsbRel.TabIndex = 13
        '
        '_lbl_0
        '
        Me._lbl_0.AutoSize = True
        Me._lbl_0.BackColor = System.Drawing.Color.Transparent
        Me._lbl_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_0.ForeColor = System.Drawing.Color.Black
        Me._lbl_0.Location = New System.Drawing.Point(13, 6)
        Me._lbl_0.Name = "_lbl_0"
        Me._lbl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_0.Size = New System.Drawing.Size(58, 14)
        Me._lbl_0.TabIndex = 26
        Me._lbl_0.Text = "Last Name"
        '
        'txtLocSearch
        '
        Me.txtLocSearch.AcceptsReturn = True
        Me.txtLocSearch.BackColor = System.Drawing.SystemColors.Window
        Me.txtLocSearch.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLocSearch.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLocSearch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLocSearch.Location = New System.Drawing.Point(542, 26)
        Me.txtLocSearch.MaxLength = 0
        Me.txtLocSearch.Name = "txtLocSearch"
        Me.txtLocSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLocSearch.Size = New System.Drawing.Size(81, 20)
        Me.txtLocSearch.TabIndex = 4
        '
        'tbSearch
        '
        Me.tbSearch.AcceptsReturn = True
        Me.tbSearch.BackColor = System.Drawing.SystemColors.Window
        Me.tbSearch.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tbSearch.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbSearch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tbSearch.Location = New System.Drawing.Point(413, 3)
        Me.tbSearch.MaxLength = 0
        Me.tbSearch.Name = "tbSearch"
        Me.tbSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tbSearch.Size = New System.Drawing.Size(209, 20)
        Me.tbSearch.TabIndex = 2
        '
        'chkInactive
        '
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(88, 29)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(138, 17)
        Me.chkInactive.TabIndex = 3
        Me.chkInactive.Text = "Display inactive records"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'pnlContain
        '
        Me.pnlContain.Controls.Add(Me.picWait)
        Me.pnlContain.Controls.Add(Me.lstCust)
        Me.pnlContain.Controls.Add(Me.picRel)
        Me.pnlContain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContain.Location = New System.Drawing.Point(0, 0)
        Me.pnlContain.Name = "pnlContain"
        Me.pnlContain.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlContain.Size = New System.Drawing.Size(751, 447)
        Me.pnlContain.TabIndex = 0
        '
        'picWait
        '
        Me.picWait.BackColor = System.Drawing.SystemColors.Window
        Me.picWait.Image = CType(resources.GetObject("picWait.Image"), System.Drawing.Image)
        Me.picWait.Location = New System.Drawing.Point(11, 31)
        Me.picWait.Name = "picWait"
        Me.picWait.Size = New System.Drawing.Size(32, 32)
        Me.picWait.TabIndex = 3
        Me.picWait.TabStop = False
        Me.picWait.Visible = False
        '
        'lstCust
        '
        Me.lstCust.BackColor = System.Drawing.SystemColors.Window
        Me.lstCust.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstCust.DataSource = Nothing
        Me.lstCust.DataView = Nothing
        Me.lstCust.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstCust.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstCust.HeaderBackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.lstCust.HeaderFont = New System.Drawing.Font("Arial", 8.0!)
        Me.lstCust.HeaderForeColor = System.Drawing.Color.Black
        Me.lstCust.HorizontalLine = False
        Me.lstCust.HorizontalLineColor = System.Drawing.Color.LightGray
        Me.lstCust.ImageResourceObj = Nothing
        Me.lstCust.ListIndex = 0
        Me.lstCust.Location = New System.Drawing.Point(10, 10)
        Me.lstCust.Name = "lstCust"
        Me.lstCust.SelectedBackColor = System.Drawing.SystemColors.Highlight
        Me.lstCust.SelectedForeColor = System.Drawing.SystemColors.HighlightText
        Me.lstCust.SelFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstCust.Size = New System.Drawing.Size(731, 273)
        Me.lstCust.TabIndex = 2
        Me.lstCust.TabStop = False
        Me.lstCust.VerticalLine = False
        Me.lstCust.VerticalLineColor = System.Drawing.Color.LightGray
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.tbLastName)
        Me.pnlBottom.Controls.Add(Me.tbSearch)
        Me.pnlBottom.Controls.Add(Me.chkInactive)
        Me.pnlBottom.Controls.Add(Me.txtLocSearch)
        Me.pnlBottom.Controls.Add(Me.cbSearch)
        Me.pnlBottom.Controls.Add(Me._lbl_0)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 447)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(751, 54)
        Me.pnlBottom.TabIndex = 0
        '
        'tbLastName
        '
        Me.tbLastName.AcceptsReturn = True
        Me.tbLastName.BackColor = System.Drawing.SystemColors.Window
        Me.tbLastName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tbLastName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbLastName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tbLastName.Location = New System.Drawing.Point(88, 3)
        Me.tbLastName.MaxLength = 0
        Me.tbLastName.Name = "tbLastName"
        Me.tbLastName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tbLastName.Size = New System.Drawing.Size(174, 20)
        Me.tbLastName.TabIndex = 0
        '
        'cbSearch
        '
        Me.cbSearch.Colors = False
        Me.cbSearch.FormattingEnabled = True
        Me.cbSearch.Items.AddRange(New Object() {"Location name", "Address", "Street", "Phone", "Serial number", "Email", "Equipment ID", "Contact"})
        Me.cbSearch.Location = New System.Drawing.Point(280, 3)
        Me.cbSearch.Name = "cbSearch"
        Me.cbSearch.RequireListEntry = False
        Me.cbSearch.Size = New System.Drawing.Size(127, 21)
        Me.cbSearch.TabIndex = 1
        Me.cbSearch.Value = ""
        '
        'frmCustSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(751, 501)
        Me.Controls.Add(Me.pnlContain)
        Me.Controls.Add(Me.pnlBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCustSearch"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Search for Customer"
        Me.picRel.ResumeLayout(False)
        Me.picRel.PerformLayout()
        Me.pnlContain.ResumeLayout(False)
        CType(Me.picWait, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
