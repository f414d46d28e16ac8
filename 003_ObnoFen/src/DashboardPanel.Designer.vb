<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DashboardPanel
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DashboardPanel))
        Me.pnlLoading = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ControlRight = New ObnoFen.DashboardSide()
        Me.ControlLeft = New ObnoFen.DashboardSide()
        Me.ControlBottom = New ObnoFen.DashboardFrameBottom()
        Me.ControlTop = New ObnoFen.DashboardFrameTop()
        Me.pnlLoading.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlLoading
        '
        Me.pnlLoading.BackColor = System.Drawing.Color.White
        Me.pnlLoading.Controls.Add(Me.PictureBox1)
        Me.pnlLoading.Location = New System.Drawing.Point(21, 37)
        Me.pnlLoading.Name = "pnlLoading"
        Me.pnlLoading.Size = New System.Drawing.Size(89, 69)
        Me.pnlLoading.TabIndex = 8
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(39, 38)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'ControlRight
        '
        Me.ControlRight.BackColor = System.Drawing.Color.White
        Me.ControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.ControlRight.GraphicDirection = ObnoFen.DashboardSide.Direction.Right
        Me.ControlRight.Location = New System.Drawing.Point(589, 31)
        Me.ControlRight.Name = "ControlRight"
        Me.ControlRight.Size = New System.Drawing.Size(15, 251)
        Me.ControlRight.TabIndex = 7
        Me.ControlRight.TabStop = False
        '
        'ControlLeft
        '
        Me.ControlLeft.BackColor = System.Drawing.Color.White
        Me.ControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.ControlLeft.GraphicDirection = ObnoFen.DashboardSide.Direction.Left
        Me.ControlLeft.Location = New System.Drawing.Point(0, 31)
        Me.ControlLeft.Name = "ControlLeft"
        Me.ControlLeft.Size = New System.Drawing.Size(15, 251)
        Me.ControlLeft.TabIndex = 6
        Me.ControlLeft.TabStop = False
        '
        'ControlBottom
        '
        Me.ControlBottom.BackColor = System.Drawing.Color.White
        Me.ControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ControlBottom.Location = New System.Drawing.Point(0, 282)
        Me.ControlBottom.Name = "ControlBottom"
        Me.ControlBottom.Size = New System.Drawing.Size(604, 14)
        Me.ControlBottom.TabIndex = 5
        Me.ControlBottom.TabStop = False
        '
        'ControlTop
        '
        Me.ControlTop.BackColor = System.Drawing.Color.White
        Me.ControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.ControlTop.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ControlTop.ForeColor = System.Drawing.Color.White
        Me.ControlTop.Label = "Label"
        Me.ControlTop.Location = New System.Drawing.Point(0, 0)
        Me.ControlTop.Name = "ControlTop"
        Me.ControlTop.RefreshVisible = False
        Me.ControlTop.Size = New System.Drawing.Size(604, 31)
        Me.ControlTop.TabIndex = 4
        Me.ControlTop.TabStop = False
        '
        'DashboardPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.pnlLoading)
        Me.Controls.Add(Me.ControlRight)
        Me.Controls.Add(Me.ControlLeft)
        Me.Controls.Add(Me.ControlBottom)
        Me.Controls.Add(Me.ControlTop)
        Me.Name = "DashboardPanel"
        Me.Size = New System.Drawing.Size(604, 296)
        Me.pnlLoading.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ControlRight As ObnoFen.DashboardSide
    Friend WithEvents ControlLeft As ObnoFen.DashboardSide
    Friend WithEvents ControlBottom As ObnoFen.DashboardFrameBottom
    Friend WithEvents ControlTop As ObnoFen.DashboardFrameTop
    Friend WithEvents pnlLoading As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
