<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DashboardWebView
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DashboardWebView))
        Me.web = New System.Windows.Forms.WebBrowser()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlLoading = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.FancySide2 = New ObnoFen.DashboardSide()
        Me.FancySide1 = New ObnoFen.DashboardSide()
        Me.FancyFrameTop1 = New ObnoFen.DashboardFrameTop()
        Me.FancyFrameBottom1 = New ObnoFen.DashboardFrameBottom()
        Me.pnlLoading.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'web
        '
        Me.web.Dock = System.Windows.Forms.DockStyle.Fill
        Me.web.Location = New System.Drawing.Point(15, 31)
        Me.web.MinimumSize = New System.Drawing.Size(20, 20)
        Me.web.Name = "web"
        Me.web.ScriptErrorsSuppressed = True
        Me.web.Size = New System.Drawing.Size(297, 232)
        Me.web.TabIndex = 4
        Me.web.TabStop = False
        Me.web.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(275, 17)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Please wait while the contents are updated..."
        '
        'pnlLoading
        '
        Me.pnlLoading.BackColor = System.Drawing.Color.White
        Me.pnlLoading.Controls.Add(Me.PictureBox1)
        Me.pnlLoading.Controls.Add(Me.Label1)
        Me.pnlLoading.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLoading.Location = New System.Drawing.Point(15, 31)
        Me.pnlLoading.Name = "pnlLoading"
        Me.pnlLoading.Size = New System.Drawing.Size(297, 232)
        Me.pnlLoading.TabIndex = 9
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(6, 20)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(39, 38)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'FancySide2
        '
        Me.FancySide2.BackColor = System.Drawing.Color.White
        Me.FancySide2.Dock = System.Windows.Forms.DockStyle.Right
        Me.FancySide2.GraphicDirection = ObnoFen.DashboardSide.Direction.Right
        Me.FancySide2.Location = New System.Drawing.Point(312, 31)
        Me.FancySide2.Name = "FancySide2"
        Me.FancySide2.Size = New System.Drawing.Size(15, 232)
        Me.FancySide2.TabIndex = 3
        Me.FancySide2.TabStop = False
        '
        'FancySide1
        '
        Me.FancySide1.BackColor = System.Drawing.Color.White
        Me.FancySide1.Dock = System.Windows.Forms.DockStyle.Left
        Me.FancySide1.GraphicDirection = ObnoFen.DashboardSide.Direction.Left
        Me.FancySide1.Location = New System.Drawing.Point(0, 31)
        Me.FancySide1.Name = "FancySide1"
        Me.FancySide1.Size = New System.Drawing.Size(15, 232)
        Me.FancySide1.TabIndex = 2
        Me.FancySide1.TabStop = False
        '
        'FancyFrameTop1
        '
        Me.FancyFrameTop1.BackColor = System.Drawing.Color.White
        Me.FancyFrameTop1.Dock = System.Windows.Forms.DockStyle.Top
        Me.FancyFrameTop1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FancyFrameTop1.ForeColor = System.Drawing.Color.White
        Me.FancyFrameTop1.Label = "Welcome"
        Me.FancyFrameTop1.Location = New System.Drawing.Point(0, 0)
        Me.FancyFrameTop1.Name = "FancyFrameTop1"
        Me.FancyFrameTop1.RefreshVisible = False
        Me.FancyFrameTop1.Size = New System.Drawing.Size(327, 31)
        Me.FancyFrameTop1.TabIndex = 1
        Me.FancyFrameTop1.TabStop = False
        '
        'FancyFrameBottom1
        '
        Me.FancyFrameBottom1.BackColor = System.Drawing.Color.White
        Me.FancyFrameBottom1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FancyFrameBottom1.Location = New System.Drawing.Point(0, 263)
        Me.FancyFrameBottom1.Name = "FancyFrameBottom1"
        Me.FancyFrameBottom1.Size = New System.Drawing.Size(327, 14)
        Me.FancyFrameBottom1.TabIndex = 0
        Me.FancyFrameBottom1.TabStop = False
        '
        'DashboardWebView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.pnlLoading)
        Me.Controls.Add(Me.web)
        Me.Controls.Add(Me.FancySide2)
        Me.Controls.Add(Me.FancySide1)
        Me.Controls.Add(Me.FancyFrameTop1)
        Me.Controls.Add(Me.FancyFrameBottom1)
        Me.Name = "DashboardWebView"
        Me.Size = New System.Drawing.Size(327, 277)
        Me.pnlLoading.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FancyFrameBottom1 As ObnoFen.DashboardFrameBottom
    Friend WithEvents FancyFrameTop1 As ObnoFen.DashboardFrameTop
    Friend WithEvents FancySide1 As ObnoFen.DashboardSide
    Friend WithEvents FancySide2 As ObnoFen.DashboardSide
    Friend WithEvents web As System.Windows.Forms.WebBrowser
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlLoading As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

End Class
