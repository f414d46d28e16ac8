<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImageSelect
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		InitializeInterface()
		'Add any initialization after the InitializeComponent() call
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			objThumbs.Dispose()
			objThumbs = Nothing
			imgCurrent.Dispose()
			imgCurrent = Nothing
		Catch ex As Exception
            'Ignore error
		End Try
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
	Public WithEvents picEdit As System.Windows.Forms.PictureBox
    Public WithEvents txtCaption As System.Windows.Forms.TextBox
    Public WithEvents txtGrid As System.Windows.Forms.TextBox
	Public WithEvents lblCaption As System.Windows.Forms.Label
	Public WithEvents lblGrid As System.Windows.Forms.Label
    Public WithEvents imgGridDown As System.Windows.Forms.PictureBox
    Public WithEvents imgGridUp As System.Windows.Forms.PictureBox
	Public WithEvents frameViewBottom As System.Windows.Forms.Panel
    Public WithEvents picThumbNails As System.Windows.Forms.Panel
    Public WithEvents chkShowCurrent As System.Windows.Forms.CheckBox
    Public WithEvents chkNoMarked As System.Windows.Forms.CheckBox
    Public WithEvents picLeftRight As System.Windows.Forms.PictureBox
    Public WithEvents picTopDown As System.Windows.Forms.PictureBox
	Public WithEvents frameBrowseBottom As System.Windows.Forms.Panel
    Public WithEvents txtInches As System.Windows.Forms.TextBox
    Public WithEvents optSizeFull As System.Windows.Forms.RadioButton
    Public WithEvents optSizeInches As System.Windows.Forms.RadioButton
	Public WithEvents lblSize As System.Windows.Forms.Label
    Public WithEvents imgUp As System.Windows.Forms.PictureBox
    Public WithEvents imgDown As System.Windows.Forms.PictureBox
	Public WithEvents frameOptions As System.Windows.Forms.Panel
    Public WithEvents timerDblClick As System.Windows.Forms.Timer
	Public HlpDiagOpen As System.Windows.Forms.OpenFileDialog
	Public HlpDiagSave As System.Windows.Forms.SaveFileDialog
	Public HlpDiagFont As System.Windows.Forms.FontDialog
	Public HlpDiagColor As System.Windows.Forms.ColorDialog
	Public HlpDiagPrint As System.Windows.Forms.PrintDialog
    Public WithEvents timerRedraw As System.Windows.Forms.Timer
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdRemove As System.Windows.Forms.Button
	Public WithEvents frameButtons As System.Windows.Forms.Panel
    Public WithEvents mnuSetOptions As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuConfigure As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImageSelect))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.picLeftRight = New System.Windows.Forms.PictureBox()
        Me.picTopDown = New System.Windows.Forms.PictureBox()
        Me.picEdit = New System.Windows.Forms.PictureBox()
        Me.frameViewBottom = New System.Windows.Forms.Panel()
        Me.txtCaption = New System.Windows.Forms.TextBox()
        Me.txtGrid = New System.Windows.Forms.TextBox()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.lblGrid = New System.Windows.Forms.Label()
        Me.imgGridDown = New System.Windows.Forms.PictureBox()
        Me.imgGridUp = New System.Windows.Forms.PictureBox()
        Me.picThumbNails = New System.Windows.Forms.Panel()
        Me.frameBrowseBottom = New System.Windows.Forms.Panel()
        Me.pnlDirection = New System.Windows.Forms.Panel()
        Me.dtDate = New ObnoFen.ctlDateEditor()
        Me.chkShowCurrent = New System.Windows.Forms.CheckBox()
        Me.chkNoMarked = New System.Windows.Forms.CheckBox()
        Me.frameOptions = New System.Windows.Forms.Panel()
        Me.txtInches = New System.Windows.Forms.TextBox()
        Me.optSizeFull = New System.Windows.Forms.RadioButton()
        Me.optSizeInches = New System.Windows.Forms.RadioButton()
        Me.lblSize = New System.Windows.Forms.Label()
        Me.imgUp = New System.Windows.Forms.PictureBox()
        Me.imgDown = New System.Windows.Forms.PictureBox()
        Me.timerDblClick = New System.Windows.Forms.Timer(Me.components)
        Me.HlpDiagOpen = New System.Windows.Forms.OpenFileDialog()
        Me.HlpDiagSave = New System.Windows.Forms.SaveFileDialog()
        Me.HlpDiagFont = New System.Windows.Forms.FontDialog()
        Me.HlpDiagColor = New System.Windows.Forms.ColorDialog()
        Me.HlpDiagPrint = New System.Windows.Forms.PrintDialog()
        Me.timerRedraw = New System.Windows.Forms.Timer(Me.components)
        Me.frameButtons = New System.Windows.Forms.Panel()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdRemove = New System.Windows.Forms.Button()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnuConfigure = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSetOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.tabImage = New System.Windows.Forms.TabControl()
        Me.tpBrowse = New System.Windows.Forms.TabPage()
        Me.tpView = New System.Windows.Forms.TabPage()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        CType(Me.picLeftRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTopDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frameViewBottom.SuspendLayout()
        CType(Me.imgGridDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgGridUp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frameBrowseBottom.SuspendLayout()
        Me.pnlDirection.SuspendLayout()
        CType(Me.dtDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frameOptions.SuspendLayout()
        CType(Me.imgUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frameButtons.SuspendLayout()
        Me.MainMenu1.SuspendLayout()
        Me.tabImage.SuspendLayout()
        Me.tpBrowse.SuspendLayout()
        Me.tpView.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'picLeftRight
        '
        Me.picLeftRight.BackColor = System.Drawing.Color.Red
        Me.picLeftRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.picLeftRight.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picLeftRight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picLeftRight.Image = CType(resources.GetObject("picLeftRight.Image"), System.Drawing.Image)
        Me.picLeftRight.Location = New System.Drawing.Point(12, 4)
        Me.picLeftRight.Name = "picLeftRight"
        Me.picLeftRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picLeftRight.Size = New System.Drawing.Size(16, 16)
        Me.picLeftRight.TabIndex = 18
        Me.picLeftRight.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picLeftRight, "Combine images from left to right")
        Me.picLeftRight.Visible = False
        '
        'picTopDown
        '
        Me.picTopDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.picTopDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.picTopDown.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picTopDown.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picTopDown.Image = CType(resources.GetObject("picTopDown.Image"), System.Drawing.Image)
        Me.picTopDown.Location = New System.Drawing.Point(29, 4)
        Me.picTopDown.Name = "picTopDown"
        Me.picTopDown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picTopDown.Size = New System.Drawing.Size(16, 16)
        Me.picTopDown.TabIndex = 17
        Me.picTopDown.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picTopDown, "Combine images from top to bottom")
        Me.picTopDown.Visible = False
        '
        'picEdit
        '
        Me.picEdit.BackColor = System.Drawing.SystemColors.Control
        Me.picEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.picEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picEdit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picEdit.Location = New System.Drawing.Point(3, 3)
        Me.picEdit.Name = "picEdit"
        Me.picEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picEdit.Size = New System.Drawing.Size(601, 257)
        Me.picEdit.TabIndex = 30
        Me.picEdit.TabStop = False
        '
        'frameViewBottom
        '
        Me.frameViewBottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.frameViewBottom.Controls.Add(Me.txtCaption)
        Me.frameViewBottom.Controls.Add(Me.txtGrid)
        Me.frameViewBottom.Controls.Add(Me.lblCaption)
        Me.frameViewBottom.Controls.Add(Me.lblGrid)
        Me.frameViewBottom.Controls.Add(Me.imgGridDown)
        Me.frameViewBottom.Controls.Add(Me.imgGridUp)
        Me.frameViewBottom.Cursor = System.Windows.Forms.Cursors.Default
        Me.frameViewBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.frameViewBottom.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameViewBottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameViewBottom.Location = New System.Drawing.Point(3, 260)
        Me.frameViewBottom.Name = "frameViewBottom"
        Me.frameViewBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameViewBottom.Size = New System.Drawing.Size(601, 33)
        Me.frameViewBottom.TabIndex = 13
        '
        'txtCaption
        '
        Me.txtCaption.AcceptsReturn = True
        Me.txtCaption.BackColor = System.Drawing.SystemColors.Window
        Me.txtCaption.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCaption.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCaption.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCaption.Location = New System.Drawing.Point(56, 8)
        Me.txtCaption.MaxLength = 42
        Me.txtCaption.Name = "txtCaption"
        Me.txtCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCaption.Size = New System.Drawing.Size(185, 20)
        Me.txtCaption.TabIndex = 1
        '
        'txtGrid
        '
        Me.txtGrid.AcceptsReturn = True
        Me.txtGrid.BackColor = System.Drawing.SystemColors.Window
        Me.txtGrid.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGrid.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGrid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGrid.Location = New System.Drawing.Point(317, 8)
        Me.txtGrid.MaxLength = 2
        Me.txtGrid.Name = "txtGrid"
        Me.txtGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGrid.Size = New System.Drawing.Size(25, 20)
        Me.txtGrid.TabIndex = 2
        '
        'lblCaption
        '
        Me.lblCaption.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCaption.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaption.ForeColor = System.Drawing.Color.Black
        Me.lblCaption.Location = New System.Drawing.Point(8, 8)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCaption.Size = New System.Drawing.Size(57, 17)
        Me.lblCaption.TabIndex = 15
        Me.lblCaption.Text = "Caption"
        '
        'lblGrid
        '
        Me.lblGrid.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGrid.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrid.ForeColor = System.Drawing.Color.Black
        Me.lblGrid.Location = New System.Drawing.Point(248, 8)
        Me.lblGrid.Name = "lblGrid"
        Me.lblGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGrid.Size = New System.Drawing.Size(74, 17)
        Me.lblGrid.TabIndex = 14
        Me.lblGrid.Text = "Grid Density"
        '
        'imgGridDown
        '
        Me.imgGridDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgGridDown.Image = CType(resources.GetObject("imgGridDown.Image"), System.Drawing.Image)
        Me.imgGridDown.Location = New System.Drawing.Point(343, 18)
        Me.imgGridDown.Name = "imgGridDown"
        Me.imgGridDown.Size = New System.Drawing.Size(9, 9)
        Me.imgGridDown.TabIndex = 16
        Me.imgGridDown.TabStop = False
        '
        'imgGridUp
        '
        Me.imgGridUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgGridUp.Image = CType(resources.GetObject("imgGridUp.Image"), System.Drawing.Image)
        Me.imgGridUp.Location = New System.Drawing.Point(343, 8)
        Me.imgGridUp.Name = "imgGridUp"
        Me.imgGridUp.Size = New System.Drawing.Size(9, 9)
        Me.imgGridUp.TabIndex = 17
        Me.imgGridUp.TabStop = False
        '
        'picThumbNails
        '
        Me.picThumbNails.BackColor = System.Drawing.SystemColors.Window
        Me.picThumbNails.Cursor = System.Windows.Forms.Cursors.Default
        Me.picThumbNails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picThumbNails.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picThumbNails.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picThumbNails.Location = New System.Drawing.Point(3, 3)
        Me.picThumbNails.Name = "picThumbNails"
        Me.picThumbNails.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picThumbNails.Size = New System.Drawing.Size(601, 257)
        Me.picThumbNails.TabIndex = 0
        Me.picThumbNails.Visible = False
        '
        'frameBrowseBottom
        '
        Me.frameBrowseBottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.frameBrowseBottom.Controls.Add(Me.pnlDirection)
        Me.frameBrowseBottom.Controls.Add(Me.dtDate)
        Me.frameBrowseBottom.Controls.Add(Me.chkShowCurrent)
        Me.frameBrowseBottom.Controls.Add(Me.chkNoMarked)
        Me.frameBrowseBottom.Cursor = System.Windows.Forms.Cursors.Default
        Me.frameBrowseBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.frameBrowseBottom.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameBrowseBottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameBrowseBottom.Location = New System.Drawing.Point(3, 260)
        Me.frameBrowseBottom.Name = "frameBrowseBottom"
        Me.frameBrowseBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameBrowseBottom.Size = New System.Drawing.Size(601, 33)
        Me.frameBrowseBottom.TabIndex = 16
        '
        'pnlDirection
        '
        Me.pnlDirection.Controls.Add(Me.picLeftRight)
        Me.pnlDirection.Controls.Add(Me.picTopDown)
        Me.pnlDirection.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlDirection.Location = New System.Drawing.Point(552, 0)
        Me.pnlDirection.Name = "pnlDirection"
        Me.pnlDirection.Size = New System.Drawing.Size(49, 33)
        Me.pnlDirection.TabIndex = 24
        '
        'dtDate
        '
        Me.dtDate.FormatString = ""
        Me.dtDate.Location = New System.Drawing.Point(370, 3)
        Me.dtDate.Name = "dtDate"
        Me.dtDate.Size = New System.Drawing.Size(87, 21)
        Me.dtDate.TabIndex = 23
        '
        'chkShowCurrent
        '
        Me.chkShowCurrent.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.chkShowCurrent.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowCurrent.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowCurrent.ForeColor = System.Drawing.Color.Black
        Me.chkShowCurrent.Location = New System.Drawing.Point(160, 4)
        Me.chkShowCurrent.Name = "chkShowCurrent"
        Me.chkShowCurrent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowCurrent.Size = New System.Drawing.Size(204, 17)
        Me.chkShowCurrent.TabIndex = 22
        Me.chkShowCurrent.TabStop = False
        Me.chkShowCurrent.Text = "Only show files created on or after:"
        Me.chkShowCurrent.UseVisualStyleBackColor = False
        '
        'chkNoMarked
        '
        Me.chkNoMarked.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.chkNoMarked.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNoMarked.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNoMarked.ForeColor = System.Drawing.Color.Black
        Me.chkNoMarked.Location = New System.Drawing.Point(8, 4)
        Me.chkNoMarked.Name = "chkNoMarked"
        Me.chkNoMarked.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNoMarked.Size = New System.Drawing.Size(145, 17)
        Me.chkNoMarked.TabIndex = 19
        Me.chkNoMarked.TabStop = False
        Me.chkNoMarked.Text = "Don't show imported files"
        Me.chkNoMarked.UseVisualStyleBackColor = False
        '
        'frameOptions
        '
        Me.frameOptions.BackColor = System.Drawing.SystemColors.Control
        Me.frameOptions.Controls.Add(Me.txtInches)
        Me.frameOptions.Controls.Add(Me.optSizeFull)
        Me.frameOptions.Controls.Add(Me.optSizeInches)
        Me.frameOptions.Controls.Add(Me.lblSize)
        Me.frameOptions.Controls.Add(Me.imgUp)
        Me.frameOptions.Controls.Add(Me.imgDown)
        Me.frameOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.frameOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frameOptions.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameOptions.Location = New System.Drawing.Point(0, 0)
        Me.frameOptions.Name = "frameOptions"
        Me.frameOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameOptions.Size = New System.Drawing.Size(368, 42)
        Me.frameOptions.TabIndex = 0
        '
        'txtInches
        '
        Me.txtInches.AcceptsReturn = True
        Me.txtInches.BackColor = System.Drawing.SystemColors.Window
        Me.txtInches.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInches.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInches.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInches.Location = New System.Drawing.Point(156, 9)
        Me.txtInches.MaxLength = 5
        Me.txtInches.Name = "txtInches"
        Me.txtInches.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInches.Size = New System.Drawing.Size(33, 20)
        Me.txtInches.TabIndex = 6
        Me.txtInches.Text = "11.00"
        '
        'optSizeFull
        '
        Me.optSizeFull.BackColor = System.Drawing.SystemColors.Control
        Me.optSizeFull.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSizeFull.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSizeFull.ForeColor = System.Drawing.Color.Black
        Me.optSizeFull.Location = New System.Drawing.Point(45, 10)
        Me.optSizeFull.Name = "optSizeFull"
        Me.optSizeFull.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSizeFull.Size = New System.Drawing.Size(49, 18)
        Me.optSizeFull.TabIndex = 4
        Me.optSizeFull.TabStop = True
        Me.optSizeFull.Text = "Full Size"
        Me.optSizeFull.UseVisualStyleBackColor = False
        '
        'optSizeInches
        '
        Me.optSizeInches.BackColor = System.Drawing.SystemColors.Control
        Me.optSizeInches.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSizeInches.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSizeInches.ForeColor = System.Drawing.Color.Black
        Me.optSizeInches.Location = New System.Drawing.Point(100, 9)
        Me.optSizeInches.Name = "optSizeInches"
        Me.optSizeInches.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSizeInches.Size = New System.Drawing.Size(65, 17)
        Me.optSizeInches.TabIndex = 5
        Me.optSizeInches.TabStop = True
        Me.optSizeInches.Text = "Inches:"
        Me.optSizeInches.UseVisualStyleBackColor = False
        '
        'lblSize
        '
        Me.lblSize.BackColor = System.Drawing.SystemColors.Control
        Me.lblSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSize.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSize.Location = New System.Drawing.Point(4, 12)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSize.Size = New System.Drawing.Size(35, 17)
        Me.lblSize.TabIndex = 25
        Me.lblSize.Text = "Size"
        '
        'imgUp
        '
        Me.imgUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgUp.Image = CType(resources.GetObject("imgUp.Image"), System.Drawing.Image)
        Me.imgUp.Location = New System.Drawing.Point(191, 9)
        Me.imgUp.Name = "imgUp"
        Me.imgUp.Size = New System.Drawing.Size(9, 9)
        Me.imgUp.TabIndex = 26
        Me.imgUp.TabStop = False
        '
        'imgDown
        '
        Me.imgDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgDown.Image = CType(resources.GetObject("imgDown.Image"), System.Drawing.Image)
        Me.imgDown.Location = New System.Drawing.Point(191, 19)
        Me.imgDown.Name = "imgDown"
        Me.imgDown.Size = New System.Drawing.Size(9, 9)
        Me.imgDown.TabIndex = 27
        Me.imgDown.TabStop = False
        '
        'timerDblClick
        '
        Me.timerDblClick.Interval = 50
        '
        'timerRedraw
        '
        Me.timerRedraw.Interval = 2000
        '
        'frameButtons
        '
        Me.frameButtons.BackColor = System.Drawing.SystemColors.Control
        Me.frameButtons.Controls.Add(Me.cmdOK)
        Me.frameButtons.Controls.Add(Me.cmdCancel)
        Me.frameButtons.Controls.Add(Me.cmdRemove)
        Me.frameButtons.Cursor = System.Windows.Forms.Cursors.Default
        Me.frameButtons.Dock = System.Windows.Forms.DockStyle.Right
        Me.frameButtons.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameButtons.Location = New System.Drawing.Point(368, 0)
        Me.frameButtons.Name = "frameButtons"
        Me.frameButtons.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameButtons.Size = New System.Drawing.Size(247, 42)
        Me.frameButtons.TabIndex = 1
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(101, 8)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(65, 25)
        Me.cmdOK.TabIndex = 8
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(172, 7)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(65, 25)
        Me.cmdCancel.TabIndex = 9
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdRemove
        '
        Me.cmdRemove.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRemove.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdRemove.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRemove.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRemove.Location = New System.Drawing.Point(6, 8)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRemove.Size = New System.Drawing.Size(65, 25)
        Me.cmdRemove.TabIndex = 7
        Me.cmdRemove.Text = "&Remove"
        Me.cmdRemove.UseVisualStyleBackColor = False
        Me.cmdRemove.Visible = False
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuConfigure})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(615, 24)
        Me.MainMenu1.TabIndex = 31
        '
        'mnuConfigure
        '
        Me.mnuConfigure.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSetOptions})
        Me.mnuConfigure.Name = "mnuConfigure"
        Me.mnuConfigure.Size = New System.Drawing.Size(66, 20)
        Me.mnuConfigure.Text = "Configure"
        '
        'mnuSetOptions
        '
        Me.mnuSetOptions.Name = "mnuSetOptions"
        Me.mnuSetOptions.Size = New System.Drawing.Size(167, 22)
        Me.mnuSetOptions.Text = "Image Properties"
        '
        'tabImage
        '
        Me.tabImage.Controls.Add(Me.tpBrowse)
        Me.tabImage.Controls.Add(Me.tpView)
        Me.tabImage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabImage.Location = New System.Drawing.Point(0, 24)
        Me.tabImage.Name = "tabImage"
        Me.tabImage.SelectedIndex = 0
        Me.tabImage.Size = New System.Drawing.Size(615, 323)
        Me.tabImage.TabIndex = 0
        '
        'tpBrowse
        '
        Me.tpBrowse.Controls.Add(Me.picThumbNails)
        Me.tpBrowse.Controls.Add(Me.frameBrowseBottom)
        Me.tpBrowse.Location = New System.Drawing.Point(4, 23)
        Me.tpBrowse.Name = "tpBrowse"
        Me.tpBrowse.Padding = New System.Windows.Forms.Padding(3)
        Me.tpBrowse.Size = New System.Drawing.Size(607, 296)
        Me.tpBrowse.TabIndex = 0
        Me.tpBrowse.Text = "Browse Images"
        Me.tpBrowse.UseVisualStyleBackColor = True
        '
        'tpView
        '
        Me.tpView.Controls.Add(Me.picEdit)
        Me.tpView.Controls.Add(Me.frameViewBottom)
        Me.tpView.Location = New System.Drawing.Point(4, 23)
        Me.tpView.Name = "tpView"
        Me.tpView.Padding = New System.Windows.Forms.Padding(3)
        Me.tpView.Size = New System.Drawing.Size(607, 296)
        Me.tpView.TabIndex = 1
        Me.tpView.Text = "View and edit selected images"
        Me.tpView.UseVisualStyleBackColor = True
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.frameOptions)
        Me.pnlBottom.Controls.Add(Me.frameButtons)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 347)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(615, 42)
        Me.pnlBottom.TabIndex = 1
        '
        'frmImageSelect
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(615, 389)
        Me.Controls.Add(Me.tabImage)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(11, 37)
        Me.MinimizeBox = False
        Me.Name = "frmImageSelect"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Picture to Import"
        CType(Me.picLeftRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTopDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frameViewBottom.ResumeLayout(False)
        Me.frameViewBottom.PerformLayout()
        CType(Me.imgGridDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgGridUp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frameBrowseBottom.ResumeLayout(False)
        Me.pnlDirection.ResumeLayout(False)
        CType(Me.dtDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frameOptions.ResumeLayout(False)
        Me.frameOptions.PerformLayout()
        CType(Me.imgUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frameButtons.ResumeLayout(False)
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.tabImage.ResumeLayout(False)
        Me.tpBrowse.ResumeLayout(False)
        Me.tpView.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tabImage As System.Windows.Forms.TabControl
    Friend WithEvents tpBrowse As System.Windows.Forms.TabPage
    Friend WithEvents tpView As System.Windows.Forms.TabPage
    Friend WithEvents dtDate As ctlDateEditor
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlDirection As System.Windows.Forms.Panel
#End Region
End Class
