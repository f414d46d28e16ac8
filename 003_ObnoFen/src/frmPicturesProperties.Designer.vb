<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPicturesProperties
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents optThumbs As System.Windows.Forms.RadioButton
    Public WithEvents optFile As System.Windows.Forms.RadioButton
    Public WithEvents cboThumbsize As System.Windows.Forms.ComboBox
    Public WithEvents _lbl_4 As System.Windows.Forms.Label
    Public WithEvents Picture3 As System.Windows.Forms.Panel
    Public WithEvents frameStyle As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPicturesProperties))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.frameStyle = New System.Windows.Forms.GroupBox()
        Me.Picture3 = New System.Windows.Forms.Panel()
        Me.optThumbs = New System.Windows.Forms.RadioButton()
        Me.optFile = New System.Windows.Forms.RadioButton()
        Me.cboThumbsize = New System.Windows.Forms.ComboBox()
        Me._lbl_4 = New System.Windows.Forms.Label()
        Me.dlgFilesOpen = New System.Windows.Forms.OpenFileDialog()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdImport = New System.Windows.Forms.Button()
        Me.frameSize = New System.Windows.Forms.GroupBox()
        Me.Picture2 = New System.Windows.Forms.Panel()
        Me.PicWidthComb = New System.Windows.Forms.TextBox()
        Me.PicWidth = New System.Windows.Forms.TextBox()
        Me._OptionSize_1 = New System.Windows.Forms.RadioButton()
        Me._OptionSize_0 = New System.Windows.Forms.RadioButton()
        Me._lbl_1 = New System.Windows.Forms.Label()
        Me._lbl_2 = New System.Windows.Forms.Label()
        Me._lbl_3 = New System.Windows.Forms.Label()
        Me.frameStyle.SuspendLayout()
        Me.Picture3.SuspendLayout()
        Me.frameSize.SuspendLayout()
        Me.Picture2.SuspendLayout()
        Me.SuspendLayout()
        '
        'frameStyle
        '
        Me.frameStyle.BackColor = System.Drawing.SystemColors.Control
        Me.frameStyle.Controls.Add(Me.Picture3)
        Me.frameStyle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameStyle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameStyle.Location = New System.Drawing.Point(12, 100)
        Me.frameStyle.Name = "frameStyle"
        Me.frameStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameStyle.Size = New System.Drawing.Size(297, 65)
        Me.frameStyle.TabIndex = 17
        Me.frameStyle.TabStop = False
        Me.frameStyle.Text = "Display Style"
        '
        'Picture3
        '
        Me.Picture3.BackColor = System.Drawing.SystemColors.Control
        Me.Picture3.Controls.Add(Me.optThumbs)
        Me.Picture3.Controls.Add(Me.optFile)
        Me.Picture3.Controls.Add(Me.cboThumbsize)
        Me.Picture3.Controls.Add(Me._lbl_4)
        Me.Picture3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture3.Location = New System.Drawing.Point(8, 16)
        Me.Picture3.Name = "Picture3"
        Me.Picture3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture3.Size = New System.Drawing.Size(281, 41)
        Me.Picture3.TabIndex = 23
        '
        'optThumbs
        '
        Me.optThumbs.BackColor = System.Drawing.SystemColors.Control
        Me.optThumbs.Checked = True
        Me.optThumbs.Cursor = System.Windows.Forms.Cursors.Default
        Me.optThumbs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optThumbs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optThumbs.Location = New System.Drawing.Point(0, 2)
        Me.optThumbs.Name = "optThumbs"
        Me.optThumbs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optThumbs.Size = New System.Drawing.Size(87, 17)
        Me.optThumbs.TabIndex = 7
        Me.optThumbs.TabStop = True
        Me.optThumbs.Text = "Thumbnail"
        Me.optThumbs.UseVisualStyleBackColor = False
        '
        'optFile
        '
        Me.optFile.BackColor = System.Drawing.SystemColors.Control
        Me.optFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFile.Location = New System.Drawing.Point(0, 24)
        Me.optFile.Name = "optFile"
        Me.optFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFile.Size = New System.Drawing.Size(103, 17)
        Me.optFile.TabIndex = 8
        Me.optFile.TabStop = True
        Me.optFile.Text = "Filename"
        Me.optFile.UseVisualStyleBackColor = False
        '
        'cboThumbsize
        '
        Me.cboThumbsize.BackColor = System.Drawing.SystemColors.Window
        Me.cboThumbsize.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboThumbsize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboThumbsize.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboThumbsize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboThumbsize.Items.AddRange(New Object() {"Small", "Medium", "Large", "Huge"})
        Me.cboThumbsize.Location = New System.Drawing.Point(192, 0)
        Me.cboThumbsize.Name = "cboThumbsize"
        Me.cboThumbsize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboThumbsize.Size = New System.Drawing.Size(73, 22)
        Me.cboThumbsize.TabIndex = 9
        '
        '_lbl_4
        '
        Me._lbl_4.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_4.Location = New System.Drawing.Point(96, 2)
        Me._lbl_4.Name = "_lbl_4"
        Me._lbl_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_4.Size = New System.Drawing.Size(97, 17)
        Me._lbl_4.TabIndex = 24
        Me._lbl_4.Text = "Size of thumbnails"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(245, 171)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(64, 25)
        Me.cmdCancel.TabIndex = 12
        Me.cmdCancel.TabStop = False
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdImport
        '
        Me.cmdImport.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImport.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdImport.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImport.Location = New System.Drawing.Point(173, 171)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImport.Size = New System.Drawing.Size(64, 25)
        Me.cmdImport.TabIndex = 11
        Me.cmdImport.TabStop = False
        Me.cmdImport.Text = "OK"
        Me.cmdImport.UseVisualStyleBackColor = False
        '
        'frameSize
        '
        Me.frameSize.BackColor = System.Drawing.SystemColors.Control
        Me.frameSize.Controls.Add(Me.Picture2)
        Me.frameSize.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameSize.Location = New System.Drawing.Point(12, 12)
        Me.frameSize.Name = "frameSize"
        Me.frameSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameSize.Size = New System.Drawing.Size(297, 81)
        Me.frameSize.TabIndex = 14
        Me.frameSize.TabStop = False
        Me.frameSize.Text = "Default Image Size"
        '
        'Picture2
        '
        Me.Picture2.BackColor = System.Drawing.SystemColors.Control
        Me.Picture2.Controls.Add(Me.PicWidthComb)
        Me.Picture2.Controls.Add(Me.PicWidth)
        Me.Picture2.Controls.Add(Me._OptionSize_1)
        Me.Picture2.Controls.Add(Me._OptionSize_0)
        Me.Picture2.Controls.Add(Me._lbl_1)
        Me.Picture2.Controls.Add(Me._lbl_2)
        Me.Picture2.Controls.Add(Me._lbl_3)
        Me.Picture2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture2.Location = New System.Drawing.Point(8, 16)
        Me.Picture2.Name = "Picture2"
        Me.Picture2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture2.Size = New System.Drawing.Size(281, 57)
        Me.Picture2.TabIndex = 19
        '
        'PicWidthComb
        '
        Me.PicWidthComb.AcceptsReturn = True
        Me.PicWidthComb.BackColor = System.Drawing.SystemColors.Window
        Me.PicWidthComb.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PicWidthComb.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PicWidthComb.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PicWidthComb.Location = New System.Drawing.Point(136, 32)
        Me.PicWidthComb.MaxLength = 0
        Me.PicWidthComb.Name = "PicWidthComb"
        Me.PicWidthComb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PicWidthComb.Size = New System.Drawing.Size(33, 20)
        Me.PicWidthComb.TabIndex = 6
        '
        'PicWidth
        '
        Me.PicWidth.AcceptsReturn = True
        Me.PicWidth.BackColor = System.Drawing.SystemColors.Window
        Me.PicWidth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PicWidth.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PicWidth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PicWidth.Location = New System.Drawing.Point(136, 8)
        Me.PicWidth.MaxLength = 0
        Me.PicWidth.Name = "PicWidth"
        Me.PicWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PicWidth.Size = New System.Drawing.Size(33, 20)
        Me.PicWidth.TabIndex = 5
        '
        '_OptionSize_1
        '
        Me._OptionSize_1.BackColor = System.Drawing.SystemColors.Control
        Me._OptionSize_1.Checked = True
        Me._OptionSize_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionSize_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._OptionSize_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptionSize_1.Location = New System.Drawing.Point(72, 8)
        Me._OptionSize_1.Name = "_OptionSize_1"
        Me._OptionSize_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionSize_1.Size = New System.Drawing.Size(65, 17)
        Me._OptionSize_1.TabIndex = 4
        Me._OptionSize_1.TabStop = True
        Me._OptionSize_1.Text = "Width"
        Me._OptionSize_1.UseVisualStyleBackColor = False
        '
        '_OptionSize_0
        '
        Me._OptionSize_0.BackColor = System.Drawing.SystemColors.Control
        Me._OptionSize_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptionSize_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._OptionSize_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptionSize_0.Location = New System.Drawing.Point(0, 8)
        Me._OptionSize_0.Name = "_OptionSize_0"
        Me._OptionSize_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._OptionSize_0.Size = New System.Drawing.Size(65, 17)
        Me._OptionSize_0.TabIndex = 3
        Me._OptionSize_0.TabStop = True
        Me._OptionSize_0.Text = "Full Size"
        Me._OptionSize_0.UseVisualStyleBackColor = False
        '
        '_lbl_1
        '
        Me._lbl_1.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_1.Location = New System.Drawing.Point(176, 8)
        Me._lbl_1.Name = "_lbl_1"
        Me._lbl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_1.Size = New System.Drawing.Size(41, 17)
        Me._lbl_1.TabIndex = 22
        Me._lbl_1.Text = "Inches"
        '
        '_lbl_2
        '
        Me._lbl_2.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_2.Location = New System.Drawing.Point(176, 32)
        Me._lbl_2.Name = "_lbl_2"
        Me._lbl_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_2.Size = New System.Drawing.Size(41, 17)
        Me._lbl_2.TabIndex = 21
        Me._lbl_2.Text = "Inches"
        '
        '_lbl_3
        '
        Me._lbl_3.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_3.Location = New System.Drawing.Point(0, 32)
        Me._lbl_3.Name = "_lbl_3"
        Me._lbl_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_3.Size = New System.Drawing.Size(137, 17)
        Me._lbl_3.TabIndex = 20
        Me._lbl_3.Text = "Size for combined images"
        '
        'frmPicturesProperties
        '
        Me.AcceptButton = Me.cmdImport
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(321, 209)
        Me.Controls.Add(Me.frameStyle)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdImport)
        Me.Controls.Add(Me.frameSize)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 19)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPicturesProperties"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Image Import Properties"
        Me.frameStyle.ResumeLayout(False)
        Me.Picture3.ResumeLayout(False)
        Me.frameSize.ResumeLayout(False)
        Me.Picture2.ResumeLayout(False)
        Me.Picture2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public dlgFilesOpen As System.Windows.Forms.OpenFileDialog
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdImport As System.Windows.Forms.Button
    Public WithEvents PicWidthComb As System.Windows.Forms.TextBox
    Public WithEvents PicWidth As System.Windows.Forms.TextBox
    Public WithEvents _OptionSize_1 As System.Windows.Forms.RadioButton
    Public WithEvents _OptionSize_0 As System.Windows.Forms.RadioButton
    Public WithEvents _lbl_1 As System.Windows.Forms.Label
    Public WithEvents _lbl_2 As System.Windows.Forms.Label
    Public WithEvents _lbl_3 As System.Windows.Forms.Label
    Public WithEvents Picture2 As System.Windows.Forms.Panel
    Public WithEvents frameSize As System.Windows.Forms.GroupBox
#End Region 
End Class
