<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDashboard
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
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab(True)
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDashboard))
        UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.panelSplitter = New System.Windows.Forms.SplitContainer()
        Me.pnlScroll = New System.Windows.Forms.Panel()
        Me.fp = New System.Windows.Forms.Panel()
        Me.dwvWeb = New ObnoFen.DashboardWebView()
        Me.pnlSpaceRight = New System.Windows.Forms.Panel()
        Me.pnlSpaceTop = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.llCustomize = New ObnoFen.ActiveLabel()
        UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.NavDispatch = New System.Windows.Forms.WebBrowser()
        UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.NavAgreement = New System.Windows.Forms.WebBrowser()
        UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.NavInventory = New System.Windows.Forms.WebBrowser()
        UltraTabPageControl5 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.NavJobs = New System.Windows.Forms.WebBrowser()
        UltraTabPageControl6 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.NavHelp = New System.Windows.Forms.WebBrowser()
        Me.UltraTabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        UltraTabPageControl1.SuspendLayout()
        CType(Me.panelSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSplitter.Panel1.SuspendLayout()
        Me.panelSplitter.Panel2.SuspendLayout()
        Me.panelSplitter.SuspendLayout()
        Me.pnlScroll.SuspendLayout()
        Me.Panel1.SuspendLayout()
        UltraTabPageControl2.SuspendLayout()
        UltraTabPageControl3.SuspendLayout()
        UltraTabPageControl4.SuspendLayout()
        UltraTabPageControl5.SuspendLayout()
        UltraTabPageControl6.SuspendLayout()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        UltraTabPageControl1.Controls.Add(Me.panelSplitter)
        UltraTabPageControl1.Controls.Add(Me.Panel1)
        UltraTabPageControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        UltraTabPageControl1.Name = "UltraTabPageControl1"
        UltraTabPageControl1.Size = New System.Drawing.Size(776, 504)
        '
        'panelSplitter
        '
        Me.panelSplitter.BackColor = System.Drawing.Color.Transparent
        Me.panelSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelSplitter.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.panelSplitter.Location = New System.Drawing.Point(0, 0)
        Me.panelSplitter.Name = "panelSplitter"
        '
        'panelSplitter.Panel1
        '
        Me.panelSplitter.Panel1.Controls.Add(Me.pnlScroll)
        Me.panelSplitter.Panel1MinSize = 350
        '
        'panelSplitter.Panel2
        '
        Me.panelSplitter.Panel2.Controls.Add(Me.dwvWeb)
        Me.panelSplitter.Panel2.Controls.Add(Me.pnlSpaceRight)
        Me.panelSplitter.Panel2.Controls.Add(Me.pnlSpaceTop)
        Me.panelSplitter.Size = New System.Drawing.Size(776, 485)
        Me.panelSplitter.SplitterDistance = 350
        Me.panelSplitter.SplitterWidth = 9
        Me.panelSplitter.TabIndex = 2
        Me.panelSplitter.TabStop = False
        '
        'pnlScroll
        '
        Me.pnlScroll.AutoScroll = True
        Me.pnlScroll.BackColor = System.Drawing.Color.Transparent
        Me.pnlScroll.Controls.Add(Me.fp)
        Me.pnlScroll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlScroll.Location = New System.Drawing.Point(0, 0)
        Me.pnlScroll.Name = "pnlScroll"
        Me.pnlScroll.Size = New System.Drawing.Size(350, 485)
        Me.pnlScroll.TabIndex = 1
        '
        'fp
        '
        Me.fp.Dock = System.Windows.Forms.DockStyle.Top
        Me.fp.Location = New System.Drawing.Point(0, 0)
        Me.fp.Name = "fp"
        Me.fp.Size = New System.Drawing.Size(350, 109)
        Me.fp.TabIndex = 2
        '
        'dwvWeb
        '
        Me.dwvWeb.BackColor = System.Drawing.Color.Transparent
        Me.dwvWeb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dwvWeb.Label = "Welcome"
        Me.dwvWeb.LocalURL = Nothing
        Me.dwvWeb.Location = New System.Drawing.Point(0, 5)
        Me.dwvWeb.Name = "dwvWeb"
        Me.dwvWeb.Padding = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.dwvWeb.RemoteURL = ""
        Me.dwvWeb.Size = New System.Drawing.Size(414, 480)
        Me.dwvWeb.TabIndex = 0
        Me.dwvWeb.TabStop = False
        '
        'pnlSpaceRight
        '
        Me.pnlSpaceRight.BackColor = System.Drawing.Color.Transparent
        Me.pnlSpaceRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlSpaceRight.Location = New System.Drawing.Point(414, 5)
        Me.pnlSpaceRight.Name = "pnlSpaceRight"
        Me.pnlSpaceRight.Size = New System.Drawing.Size(8, 480)
        Me.pnlSpaceRight.TabIndex = 3
        '
        'pnlSpaceTop
        '
        Me.pnlSpaceTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlSpaceTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSpaceTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlSpaceTop.Name = "pnlSpaceTop"
        Me.pnlSpaceTop.Size = New System.Drawing.Size(422, 5)
        Me.pnlSpaceTop.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.llCustomize)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 485)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(776, 19)
        Me.Panel1.TabIndex = 3
        '
        'llCustomize
        '
        Me.llCustomize.AutoSize = True
        Me.llCustomize.Cursor = System.Windows.Forms.Cursors.Hand
        Me.llCustomize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.llCustomize.ForeColor = System.Drawing.Color.Blue
        Me.llCustomize.HoverColor = System.Drawing.Color.DarkBlue
        Me.llCustomize.Location = New System.Drawing.Point(3, 2)
        Me.llCustomize.Name = "llCustomize"
        Me.llCustomize.Size = New System.Drawing.Size(110, 13)
        Me.llCustomize.TabIndex = 0
        Me.llCustomize.Text = "Customize Dashboard"
        '
        'UltraTabPageControl2
        '
        UltraTabPageControl2.Controls.Add(Me.NavDispatch)
        UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        UltraTabPageControl2.Name = "UltraTabPageControl2"
        UltraTabPageControl2.Size = New System.Drawing.Size(776, 504)
        '
        'NavDispatch
        '
        Me.NavDispatch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavDispatch.Location = New System.Drawing.Point(0, 0)
        Me.NavDispatch.MinimumSize = New System.Drawing.Size(20, 20)
        Me.NavDispatch.Name = "NavDispatch"
        Me.NavDispatch.Size = New System.Drawing.Size(776, 504)
        Me.NavDispatch.TabIndex = 0
        '
        'UltraTabPageControl3
        '
        UltraTabPageControl3.Controls.Add(Me.NavAgreement)
        UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        UltraTabPageControl3.Name = "UltraTabPageControl3"
        UltraTabPageControl3.Size = New System.Drawing.Size(776, 504)
        '
        'NavAgreement
        '
        Me.NavAgreement.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavAgreement.Location = New System.Drawing.Point(0, 0)
        Me.NavAgreement.MinimumSize = New System.Drawing.Size(20, 20)
        Me.NavAgreement.Name = "NavAgreement"
        Me.NavAgreement.Size = New System.Drawing.Size(776, 504)
        Me.NavAgreement.TabIndex = 1
        '
        'UltraTabPageControl4
        '
        UltraTabPageControl4.Controls.Add(Me.NavInventory)
        UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        UltraTabPageControl4.Name = "UltraTabPageControl4"
        UltraTabPageControl4.Size = New System.Drawing.Size(776, 504)
        '
        'NavInventory
        '
        Me.NavInventory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavInventory.Location = New System.Drawing.Point(0, 0)
        Me.NavInventory.MinimumSize = New System.Drawing.Size(20, 20)
        Me.NavInventory.Name = "NavInventory"
        Me.NavInventory.Size = New System.Drawing.Size(776, 504)
        Me.NavInventory.TabIndex = 2
        '
        'UltraTabPageControl5
        '
        UltraTabPageControl5.Controls.Add(Me.NavJobs)
        UltraTabPageControl5.Location = New System.Drawing.Point(-10000, -10000)
        UltraTabPageControl5.Name = "UltraTabPageControl5"
        UltraTabPageControl5.Size = New System.Drawing.Size(776, 504)
        '
        'NavJobs
        '
        Me.NavJobs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavJobs.Location = New System.Drawing.Point(0, 0)
        Me.NavJobs.MinimumSize = New System.Drawing.Size(20, 20)
        Me.NavJobs.Name = "NavJobs"
        Me.NavJobs.Size = New System.Drawing.Size(776, 504)
        Me.NavJobs.TabIndex = 3
        '
        'UltraTabPageControl6
        '
        UltraTabPageControl6.Controls.Add(Me.NavHelp)
        UltraTabPageControl6.Location = New System.Drawing.Point(151, 1)
        UltraTabPageControl6.Name = "UltraTabPageControl6"
        UltraTabPageControl6.Size = New System.Drawing.Size(776, 504)
        '
        'NavHelp
        '
        Me.NavHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavHelp.Location = New System.Drawing.Point(0, 0)
        Me.NavHelp.MinimumSize = New System.Drawing.Size(20, 20)
        Me.NavHelp.Name = "NavHelp"
        Me.NavHelp.Size = New System.Drawing.Size(776, 504)
        Me.NavHelp.TabIndex = 4
        '
        'UltraTabControl1
        '
        Appearance4.ImageHAlign = Infragistics.Win.HAlign.Left
        Appearance4.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance4.TextHAlignAsString = "Left"
        Me.UltraTabControl1.Appearance = Appearance4
        Me.UltraTabControl1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.UltraTabControl1.Controls.Add(UltraTabPageControl1)
        Me.UltraTabControl1.Controls.Add(UltraTabPageControl2)
        Me.UltraTabControl1.Controls.Add(UltraTabPageControl3)
        Me.UltraTabControl1.Controls.Add(UltraTabPageControl4)
        Me.UltraTabControl1.Controls.Add(UltraTabPageControl5)
        Me.UltraTabControl1.Controls.Add(UltraTabPageControl6)
        Me.UltraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraTabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraTabControl1.ImageSize = New System.Drawing.Size(32, 32)
        Me.UltraTabControl1.Location = New System.Drawing.Point(0, 0)
        Me.UltraTabControl1.MinTabWidth = 50
        Me.UltraTabControl1.Name = "UltraTabControl1"
        Me.UltraTabControl1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.UltraTabControl1.Size = New System.Drawing.Size(928, 506)
        Me.UltraTabControl1.TabIndex = 4
        Me.UltraTabControl1.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.LeftTop
        Appearance3.Image = My.Resources.Resources.XP_Home_32x32
        UltraTab1.Appearance = Appearance3
        UltraTab1.Key = "tabHome"
        UltraTab1.TabPage = UltraTabPageControl1
        UltraTab1.Text = "Home"
        Appearance5.Image = My.Resources.Resources.Dispatch_2_32x32
        UltraTab2.Appearance = Appearance5
        UltraTab2.Key = "tabDispatch"
        UltraTab2.TabPage = UltraTabPageControl2
        UltraTab2.Text = "Dispatching"
        Appearance6.Image = My.Resources.Resources.Agreement_48x48
        UltraTab3.Appearance = Appearance6
        UltraTab3.Key = "tabAgreement"
        UltraTab3.TabPage = UltraTabPageControl3
        UltraTab3.Text = "Agreements"
        Appearance8.Image = My.Resources.Resources.Inventory_48x48
        UltraTab4.Appearance = Appearance8
        UltraTab4.Key = "tabInventory"
        UltraTab4.TabPage = UltraTabPageControl4
        UltraTab4.Text = "Inventory"
        Appearance7.Image = My.Resources.Resources.Job_48x48
        UltraTab5.Appearance = Appearance7
        UltraTab5.Key = "tabJobs"
        UltraTab5.TabPage = UltraTabPageControl5
        UltraTab5.Text = "Jobs"
        Appearance2.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        UltraTab6.Appearance = Appearance2
        UltraTab6.Key = "tabHelp"
        UltraTab6.TabPage = UltraTabPageControl6
        UltraTab6.Text = "Help"
        Me.UltraTabControl1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4, UltraTab5, UltraTab6})
        Me.UltraTabControl1.TabSize = New System.Drawing.Size(0, 150)
        Me.UltraTabControl1.TextOrientation = Infragistics.Win.UltraWinTabs.TextOrientation.Horizontal
        Me.UltraTabControl1.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2007
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(776, 504)
        '
        'frmDashboard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(928, 506)
        Me.Controls.Add(Me.UltraTabControl1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDashboard"
        Me.Text = "Dashboard"
        UltraTabPageControl1.ResumeLayout(False)
        Me.panelSplitter.Panel1.ResumeLayout(False)
        Me.panelSplitter.Panel2.ResumeLayout(False)
        CType(Me.panelSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelSplitter.ResumeLayout(False)
        Me.pnlScroll.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        UltraTabPageControl2.ResumeLayout(False)
        UltraTabPageControl3.ResumeLayout(False)
        UltraTabPageControl4.ResumeLayout(False)
        UltraTabPageControl5.ResumeLayout(False)
        UltraTabPageControl6.ResumeLayout(False)
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents llCustomize As ObnoFen.ActiveLabel
    Friend WithEvents panelSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlScroll As System.Windows.Forms.Panel
    Friend WithEvents fp As System.Windows.Forms.Panel
    Friend WithEvents dwvWeb As ObnoFen.DashboardWebView
    Friend WithEvents pnlSpaceRight As System.Windows.Forms.Panel
    Friend WithEvents pnlSpaceTop As System.Windows.Forms.Panel
    Friend WithEvents UltraTabControl1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents NavDispatch As System.Windows.Forms.WebBrowser
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents NavAgreement As System.Windows.Forms.WebBrowser
    Friend WithEvents UltraTabPageControl4 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents NavInventory As System.Windows.Forms.WebBrowser
    Friend WithEvents UltraTabPageControl5 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents NavJobs As System.Windows.Forms.WebBrowser
    Friend WithEvents UltraTabPageControl6 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents NavHelp As System.Windows.Forms.WebBrowser
End Class
