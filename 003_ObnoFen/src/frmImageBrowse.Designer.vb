<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImageBrowse
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents imageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ultraTree1 As Infragistics.Win.UltraWinTree.UltraTree
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents pnlThumbnails As System.Windows.Forms.Panel
    Friend WithEvents timerDrawRemaining As System.Timers.Timer
    Friend WithEvents vsScroll As System.Windows.Forms.VScrollBar
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblFiles As System.Windows.Forms.Label
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuAddToList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImport As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuProperties As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNoImported As System.Windows.Forms.MenuItem
    Friend WithEvents mnuYesterday As System.Windows.Forms.MenuItem
    Friend WithEvents mnuToday As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRefresh As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRotateClockwise As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRotateCounter As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMarkAsImported As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSepMark As System.Windows.Forms.MenuItem
    Friend WithEvents timerScrollDown As System.Windows.Forms.Timer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmImageBrowse))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.imageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ultraTree1 = New Infragistics.Win.UltraWinTree.UltraTree()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.pnlThumbnails = New System.Windows.Forms.Panel()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.mnuAddToList = New System.Windows.Forms.MenuItem()
        Me.mnuImport = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuNoImported = New System.Windows.Forms.MenuItem()
        Me.mnuYesterday = New System.Windows.Forms.MenuItem()
        Me.mnuToday = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.mnuProperties = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.mnuRefresh = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.mnuRotateClockwise = New System.Windows.Forms.MenuItem()
        Me.mnuRotateCounter = New System.Windows.Forms.MenuItem()
        Me.mnuSepMark = New System.Windows.Forms.MenuItem()
        Me.mnuMarkAsImported = New System.Windows.Forms.MenuItem()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.timerDrawRemaining = New System.Timers.Timer()
        Me.vsScroll = New System.Windows.Forms.VScrollBar()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblFiles = New System.Windows.Forms.Label()
        Me.timerScrollDown = New System.Windows.Forms.Timer(Me.components)
        CType(Me.ultraTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlThumbnails.SuspendLayout()
        CType(Me.timerDrawRemaining, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'imageList1
        '
        Me.imageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.imageList1.ImageStream = CType(resources.GetObject("imageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ultraTree1
        '
        Appearance1.BackColor = System.Drawing.SystemColors.Window
        Appearance1.BackColor2 = System.Drawing.SystemColors.Window
        Appearance1.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance1.BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
        Appearance1.ForeColor = System.Drawing.Color.Black
        Me.ultraTree1.Appearance = Appearance1
        Me.ultraTree1.BorderStyle = CType(8, Infragistics.Win.UIElementBorderStyle)
        Me.ultraTree1.Dock = System.Windows.Forms.DockStyle.Left
        Me.ultraTree1.HideSelection = False
        Me.ultraTree1.ImageList = Me.imageList1
        Me.ultraTree1.Location = New System.Drawing.Point(0, 0)
        Me.ultraTree1.Name = "ultraTree1"
        Me.ultraTree1.Size = New System.Drawing.Size(160, 250)
        Me.ultraTree1.TabIndex = 1
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.SystemColors.Control
        Me.Splitter1.Location = New System.Drawing.Point(160, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(7, 250)
        Me.Splitter1.TabIndex = 2
        Me.Splitter1.TabStop = False
        '
        'pnlThumbnails
        '
        Me.pnlThumbnails.BackColor = System.Drawing.Color.White
        Me.pnlThumbnails.ContextMenu = Me.ContextMenu1
        Me.pnlThumbnails.Controls.Add(Me.TextBox1)
        Me.pnlThumbnails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlThumbnails.Location = New System.Drawing.Point(167, 0)
        Me.pnlThumbnails.Name = "pnlThumbnails"
        Me.pnlThumbnails.Size = New System.Drawing.Size(233, 250)
        Me.pnlThumbnails.TabIndex = 3
        Me.pnlThumbnails.TabStop = True
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAddToList, Me.mnuImport, Me.MenuItem3, Me.MenuItem1, Me.MenuItem2, Me.mnuProperties, Me.MenuItem5, Me.mnuRefresh, Me.MenuItem7, Me.mnuRotateClockwise, Me.mnuRotateCounter, Me.mnuSepMark, Me.mnuMarkAsImported})
        '
        'mnuAddToList
        '
        Me.mnuAddToList.Index = 0
        Me.mnuAddToList.Text = "Add Image to Selected List"
        '
        'mnuImport
        '
        Me.mnuImport.Index = 1
        Me.mnuImport.Text = "Import Selected Image(s)"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "-"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 3
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNoImported, Me.mnuYesterday, Me.mnuToday})
        Me.MenuItem1.Text = "Filters"
        '
        'mnuNoImported
        '
        Me.mnuNoImported.Index = 0
        Me.mnuNoImported.Text = "Don't show imported images"
        '
        'mnuYesterday
        '
        Me.mnuYesterday.Index = 1
        Me.mnuYesterday.Text = "Only show images from yesterday and today"
        '
        'mnuToday
        '
        Me.mnuToday.Index = 2
        Me.mnuToday.Text = "Only show images from today"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 4
        Me.MenuItem2.Text = "-"
        '
        'mnuProperties
        '
        Me.mnuProperties.Index = 5
        Me.mnuProperties.Text = "Image Properties"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 6
        Me.MenuItem5.Text = "-"
        '
        'mnuRefresh
        '
        Me.mnuRefresh.Index = 7
        Me.mnuRefresh.Text = "Refresh"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 8
        Me.MenuItem7.Text = "-"
        '
        'mnuRotateClockwise
        '
        Me.mnuRotateClockwise.Index = 9
        Me.mnuRotateClockwise.Text = "Rotate clockwise"
        '
        'mnuRotateCounter
        '
        Me.mnuRotateCounter.Index = 10
        Me.mnuRotateCounter.Text = "Rotate counter clockwise"
        '
        'mnuSepMark
        '
        Me.mnuSepMark.Index = 11
        Me.mnuSepMark.Text = "-"
        Me.mnuSepMark.Visible = False
        '
        'mnuMarkAsImported
        '
        Me.mnuMarkAsImported.Index = 12
        Me.mnuMarkAsImported.Text = "Mark as Imported"
        Me.mnuMarkAsImported.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(8, 8)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(80, 20)
        Me.TextBox1.TabIndex = 0
        Me.TextBox1.TabStop = False
        Me.TextBox1.Text = "TextBox1"
        '
        'timerDrawRemaining
        '
        Me.timerDrawRemaining.Interval = 1000.0R
        Me.timerDrawRemaining.SynchronizingObject = Me
        '
        'vsScroll
        '
        Me.vsScroll.Dock = System.Windows.Forms.DockStyle.Right
        Me.vsScroll.Location = New System.Drawing.Point(400, 0)
        Me.vsScroll.Name = "vsScroll"
        Me.vsScroll.Size = New System.Drawing.Size(16, 250)
        Me.vsScroll.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Panel1.Controls.Add(Me.lblFiles)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 250)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(416, 16)
        Me.Panel1.TabIndex = 6
        '
        'lblFiles
        '
        Me.lblFiles.BackColor = System.Drawing.Color.Transparent
        Me.lblFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFiles.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFiles.Location = New System.Drawing.Point(0, 0)
        Me.lblFiles.Name = "lblFiles"
        Me.lblFiles.Size = New System.Drawing.Size(416, 16)
        Me.lblFiles.TabIndex = 6
        Me.lblFiles.Text = "lblFiles"
        '
        'timerScrollDown
        '
        Me.timerScrollDown.Interval = 200
        '
        'frmImageBrowse
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(416, 266)
        Me.Controls.Add(Me.pnlThumbnails)
        Me.Controls.Add(Me.vsScroll)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.ultraTree1)
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = True
        Me.Name = "frmImageBrowse"
        Me.Text = "Form1"
        CType(Me.ultraTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlThumbnails.ResumeLayout(False)
        CType(Me.timerDrawRemaining, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
