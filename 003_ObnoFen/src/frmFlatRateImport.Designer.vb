<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFlatRateImport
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
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab8 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFlatRateImport))
        Me.tpType = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lstImportType = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdPrev = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.txtDirectory = New System.Windows.Forms.TextBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.cmdDirBrowse = New System.Windows.Forms.Button()
        Me.lblDirPrompt = New System.Windows.Forms.Label()
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.tbColLabel8 = New System.Windows.Forms.TextBox()
        Me.lblColLabel8 = New System.Windows.Forms.Label()
        Me.tbColLabel7 = New System.Windows.Forms.TextBox()
        Me.lblColLabel7 = New System.Windows.Forms.Label()
        Me.tbColLabel5 = New System.Windows.Forms.TextBox()
        Me.tbColLabel4 = New System.Windows.Forms.TextBox()
        Me.tbColLabel1 = New System.Windows.Forms.TextBox()
        Me.lblColLabel1 = New System.Windows.Forms.Label()
        Me.tbColLabel6 = New System.Windows.Forms.TextBox()
        Me.lblColLabel6 = New System.Windows.Forms.Label()
        Me.lblColLabel5 = New System.Windows.Forms.Label()
        Me.tbColLabel2 = New System.Windows.Forms.TextBox()
        Me.lblColLabel4 = New System.Windows.Forms.Label()
        Me.tbColLabel3 = New System.Windows.Forms.TextBox()
        Me.lblColLabel3 = New System.Windows.Forms.Label()
        Me.lblColLabel2 = New System.Windows.Forms.Label()
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.chkImportParts = New System.Windows.Forms.CheckBox()
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cbCostDebit = New ObnoFen.ctlADOFillCombo()
        Me.cbCostCredit = New ObnoFen.ctlADOFillCombo()
        Me.UltraTabPageControl5 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.txtSummary = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.UltraTabPageControl6 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.UltraTabPageControl7 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lbResults = New System.Windows.Forms.ListBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.UltraTabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.dlgFolderBrowser = New System.Windows.Forms.FolderBrowserDialog()
        Me.tpType.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.UltraTabPageControl2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.UltraTabPageControl3.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.UltraTabPageControl4.SuspendLayout()
        Me.UltraTabPageControl1.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.UltraTabPageControl5.SuspendLayout()
        Me.UltraTabPageControl6.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.UltraTabPageControl7.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabControl1.SuspendLayout()
        Me.UltraTabSharedControlsPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tpType
        '
        Me.tpType.Controls.Add(Me.Panel3)
        Me.tpType.Controls.Add(Me.Panel1)
        Me.tpType.Location = New System.Drawing.Point(0, 0)
        Me.tpType.Name = "tpType"
        Me.tpType.Size = New System.Drawing.Size(428, 384)
        Me.tpType.Tag = "Type"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.lstImportType)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(15)
        Me.Panel3.Size = New System.Drawing.Size(428, 348)
        Me.Panel3.TabIndex = 212
        '
        'lstImportType
        '
        Me.lstImportType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstImportType.FormattingEnabled = True
        Me.lstImportType.Items.AddRange(New Object() {"Callahan & Roach", "Clark", "Collier", "Flat Rate Plus", "Maio", "Profit Strategies"})
        Me.lstImportType.Location = New System.Drawing.Point(15, 35)
        Me.lstImportType.Name = "lstImportType"
        Me.lstImportType.ScrollAlwaysVisible = True
        Me.lstImportType.Size = New System.Drawing.Size(398, 298)
        Me.lstImportType.Sorted = True
        Me.lstImportType.TabIndex = 210
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(15, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(398, 20)
        Me.Label1.TabIndex = 211
        Me.Label1.Text = "Select type of Flat Rate Import to perform"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.btnHelp)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 348)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(428, 36)
        Me.Panel1.TabIndex = 209
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cmdPrev)
        Me.Panel2.Controls.Add(Me.cmdCancel)
        Me.Panel2.Controls.Add(Me.cmdNext)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(180, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(248, 36)
        Me.Panel2.TabIndex = 208
        '
        'cmdPrev
        '
        Me.cmdPrev.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdPrev.Location = New System.Drawing.Point(9, 6)
        Me.cmdPrev.Name = "cmdPrev"
        Me.cmdPrev.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrev.TabIndex = 0
        Me.cmdPrev.Text = "Previous"
        '
        'cmdCancel
        '
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(170, 6)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdNext
        '
        Me.cmdNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdNext.Location = New System.Drawing.Point(90, 6)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(75, 23)
        Me.cmdNext.TabIndex = 1
        Me.cmdNext.Text = "Next"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(3, 6)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(64, 24)
        Me.btnHelp.TabIndex = 207
        Me.btnHelp.TabStop = False
        Me.btnHelp.Text = "Help"
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.Panel5)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(428, 384)
        '
        'Panel5
        '
        Me.Panel5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel5.Controls.Add(Me.Panel6)
        Me.Panel5.Controls.Add(Me.lblDirPrompt)
        Me.Panel5.Location = New System.Drawing.Point(12, 145)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(404, 46)
        Me.Panel5.TabIndex = 213
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.txtDirectory)
        Me.Panel6.Controls.Add(Me.Panel7)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(0, 17)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(404, 29)
        Me.Panel6.TabIndex = 0
        '
        'txtDirectory
        '
        Me.txtDirectory.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtDirectory.Location = New System.Drawing.Point(0, 0)
        Me.txtDirectory.Name = "txtDirectory"
        Me.txtDirectory.Size = New System.Drawing.Size(382, 20)
        Me.txtDirectory.TabIndex = 211
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.cmdDirBrowse)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel7.Location = New System.Drawing.Point(382, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(22, 29)
        Me.Panel7.TabIndex = 0
        '
        'cmdDirBrowse
        '
        Me.cmdDirBrowse.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmdDirBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdDirBrowse.Location = New System.Drawing.Point(0, 0)
        Me.cmdDirBrowse.Name = "cmdDirBrowse"
        Me.cmdDirBrowse.Size = New System.Drawing.Size(22, 20)
        Me.cmdDirBrowse.TabIndex = 212
        Me.cmdDirBrowse.Text = "..."
        '
        'lblDirPrompt
        '
        Me.lblDirPrompt.AutoSize = True
        Me.lblDirPrompt.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDirPrompt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDirPrompt.Location = New System.Drawing.Point(0, 0)
        Me.lblDirPrompt.Name = "lblDirPrompt"
        Me.lblDirPrompt.Size = New System.Drawing.Size(183, 17)
        Me.lblDirPrompt.TabIndex = 210
        Me.lblDirPrompt.Text = "Select location of KIMMONS1.DAT "
        Me.lblDirPrompt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDirPrompt.UseCompatibleTextRendering = True
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.Panel8)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(428, 384)
        '
        'Panel8
        '
        Me.Panel8.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel8.Controls.Add(Me.tbColLabel8)
        Me.Panel8.Controls.Add(Me.lblColLabel8)
        Me.Panel8.Controls.Add(Me.tbColLabel7)
        Me.Panel8.Controls.Add(Me.lblColLabel7)
        Me.Panel8.Controls.Add(Me.tbColLabel5)
        Me.Panel8.Controls.Add(Me.tbColLabel4)
        Me.Panel8.Controls.Add(Me.tbColLabel1)
        Me.Panel8.Controls.Add(Me.lblColLabel1)
        Me.Panel8.Controls.Add(Me.tbColLabel6)
        Me.Panel8.Controls.Add(Me.lblColLabel6)
        Me.Panel8.Controls.Add(Me.lblColLabel5)
        Me.Panel8.Controls.Add(Me.tbColLabel2)
        Me.Panel8.Controls.Add(Me.lblColLabel4)
        Me.Panel8.Controls.Add(Me.tbColLabel3)
        Me.Panel8.Controls.Add(Me.lblColLabel3)
        Me.Panel8.Controls.Add(Me.lblColLabel2)
        Me.Panel8.Location = New System.Drawing.Point(2, 59)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(423, 220)
        Me.Panel8.TabIndex = 222
        '
        'tbColLabel8
        '
        Me.tbColLabel8.Location = New System.Drawing.Point(220, 184)
        Me.tbColLabel8.MaxLength = 15
        Me.tbColLabel8.Name = "tbColLabel8"
        Me.tbColLabel8.Size = New System.Drawing.Size(197, 20)
        Me.tbColLabel8.TabIndex = 224
        '
        'lblColLabel8
        '
        Me.lblColLabel8.Location = New System.Drawing.Point(220, 168)
        Me.lblColLabel8.Name = "lblColLabel8"
        Me.lblColLabel8.Size = New System.Drawing.Size(100, 23)
        Me.lblColLabel8.TabIndex = 225
        Me.lblColLabel8.Text = "Column 8 Label"
        '
        'tbColLabel7
        '
        Me.tbColLabel7.Location = New System.Drawing.Point(8, 184)
        Me.tbColLabel7.MaxLength = 15
        Me.tbColLabel7.Name = "tbColLabel7"
        Me.tbColLabel7.Size = New System.Drawing.Size(197, 20)
        Me.tbColLabel7.TabIndex = 222
        '
        'lblColLabel7
        '
        Me.lblColLabel7.Location = New System.Drawing.Point(8, 168)
        Me.lblColLabel7.Name = "lblColLabel7"
        Me.lblColLabel7.Size = New System.Drawing.Size(100, 23)
        Me.lblColLabel7.TabIndex = 223
        Me.lblColLabel7.Text = "Column 7 Label"
        '
        'tbColLabel5
        '
        Me.tbColLabel5.Location = New System.Drawing.Point(8, 135)
        Me.tbColLabel5.MaxLength = 15
        Me.tbColLabel5.Name = "tbColLabel5"
        Me.tbColLabel5.Size = New System.Drawing.Size(197, 20)
        Me.tbColLabel5.TabIndex = 214
        '
        'tbColLabel4
        '
        Me.tbColLabel4.Location = New System.Drawing.Point(217, 80)
        Me.tbColLabel4.MaxLength = 15
        Me.tbColLabel4.Name = "tbColLabel4"
        Me.tbColLabel4.Size = New System.Drawing.Size(197, 20)
        Me.tbColLabel4.TabIndex = 213
        '
        'tbColLabel1
        '
        Me.tbColLabel1.Location = New System.Drawing.Point(8, 25)
        Me.tbColLabel1.MaxLength = 15
        Me.tbColLabel1.Name = "tbColLabel1"
        Me.tbColLabel1.Size = New System.Drawing.Size(197, 20)
        Me.tbColLabel1.TabIndex = 210
        '
        'lblColLabel1
        '
        Me.lblColLabel1.Location = New System.Drawing.Point(8, 9)
        Me.lblColLabel1.Name = "lblColLabel1"
        Me.lblColLabel1.Size = New System.Drawing.Size(100, 23)
        Me.lblColLabel1.TabIndex = 216
        Me.lblColLabel1.Text = "Column 1 Label"
        '
        'tbColLabel6
        '
        Me.tbColLabel6.Location = New System.Drawing.Point(217, 135)
        Me.tbColLabel6.MaxLength = 15
        Me.tbColLabel6.Name = "tbColLabel6"
        Me.tbColLabel6.Size = New System.Drawing.Size(197, 20)
        Me.tbColLabel6.TabIndex = 215
        '
        'lblColLabel6
        '
        Me.lblColLabel6.Location = New System.Drawing.Point(217, 119)
        Me.lblColLabel6.Name = "lblColLabel6"
        Me.lblColLabel6.Size = New System.Drawing.Size(100, 23)
        Me.lblColLabel6.TabIndex = 221
        Me.lblColLabel6.Text = "Column 6 Label"
        '
        'lblColLabel5
        '
        Me.lblColLabel5.Location = New System.Drawing.Point(8, 119)
        Me.lblColLabel5.Name = "lblColLabel5"
        Me.lblColLabel5.Size = New System.Drawing.Size(100, 23)
        Me.lblColLabel5.TabIndex = 220
        Me.lblColLabel5.Text = "Column 5 Label"
        '
        'tbColLabel2
        '
        Me.tbColLabel2.Location = New System.Drawing.Point(217, 25)
        Me.tbColLabel2.MaxLength = 15
        Me.tbColLabel2.Name = "tbColLabel2"
        Me.tbColLabel2.Size = New System.Drawing.Size(197, 20)
        Me.tbColLabel2.TabIndex = 211
        '
        'lblColLabel4
        '
        Me.lblColLabel4.Location = New System.Drawing.Point(217, 64)
        Me.lblColLabel4.Name = "lblColLabel4"
        Me.lblColLabel4.Size = New System.Drawing.Size(100, 23)
        Me.lblColLabel4.TabIndex = 219
        Me.lblColLabel4.Text = "Column 4 Label"
        '
        'tbColLabel3
        '
        Me.tbColLabel3.Location = New System.Drawing.Point(8, 80)
        Me.tbColLabel3.MaxLength = 15
        Me.tbColLabel3.Name = "tbColLabel3"
        Me.tbColLabel3.Size = New System.Drawing.Size(197, 20)
        Me.tbColLabel3.TabIndex = 212
        '
        'lblColLabel3
        '
        Me.lblColLabel3.Location = New System.Drawing.Point(8, 64)
        Me.lblColLabel3.Name = "lblColLabel3"
        Me.lblColLabel3.Size = New System.Drawing.Size(100, 23)
        Me.lblColLabel3.TabIndex = 218
        Me.lblColLabel3.Text = "Column 3 Label"
        '
        'lblColLabel2
        '
        Me.lblColLabel2.Location = New System.Drawing.Point(217, 9)
        Me.lblColLabel2.Name = "lblColLabel2"
        Me.lblColLabel2.Size = New System.Drawing.Size(100, 23)
        Me.lblColLabel2.TabIndex = 217
        Me.lblColLabel2.Text = "Column 2 Label"
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.chkImportParts)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(428, 384)
        '
        'chkImportParts
        '
        Me.chkImportParts.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkImportParts.AutoSize = True
        Me.chkImportParts.Checked = True
        Me.chkImportParts.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkImportParts.Location = New System.Drawing.Point(110, 164)
        Me.chkImportParts.Name = "chkImportParts"
        Me.chkImportParts.Size = New System.Drawing.Size(235, 17)
        Me.chkImportParts.TabIndex = 210
        Me.chkImportParts.Text = "Import inventory items as assembly sub-items"
        Me.chkImportParts.UseVisualStyleBackColor = True
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.Panel9)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(428, 384)
        '
        'Panel9
        '
        Me.Panel9.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel9.Controls.Add(Me.Label8)
        Me.Panel9.Controls.Add(Me.Label9)
        Me.Panel9.Controls.Add(Me.cbCostDebit)
        Me.Panel9.Controls.Add(Me.cbCostCredit)
        Me.Panel9.Location = New System.Drawing.Point(68, 99)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(289, 107)
        Me.Panel9.TabIndex = 214
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(181, 13)
        Me.Label8.TabIndex = 211
        Me.Label8.Text = "Cost Debit for Miscellaneous Material"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 61)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(183, 13)
        Me.Label9.TabIndex = 213
        Me.Label9.Text = "Cost Credit for Miscellaneous Material"
        '
        'cbCostDebit
        '
        Me.cbCostDebit.Colors = False
        Me.cbCostDebit.FormattingEnabled = True
        Me.cbCostDebit.Location = New System.Drawing.Point(3, 25)
        Me.cbCostDebit.Name = "cbCostDebit"
        Me.cbCostDebit.RequireListEntry = False
        Me.cbCostDebit.Size = New System.Drawing.Size(271, 21)
        Me.cbCostDebit.TabIndex = 210
        Me.cbCostDebit.Value = ""
        '
        'cbCostCredit
        '
        Me.cbCostCredit.Colors = False
        Me.cbCostCredit.FormattingEnabled = True
        Me.cbCostCredit.Location = New System.Drawing.Point(3, 77)
        Me.cbCostCredit.Name = "cbCostCredit"
        Me.cbCostCredit.RequireListEntry = False
        Me.cbCostCredit.Size = New System.Drawing.Size(271, 21)
        Me.cbCostCredit.TabIndex = 212
        Me.cbCostCredit.Value = ""
        '
        'UltraTabPageControl5
        '
        Me.UltraTabPageControl5.Controls.Add(Me.txtSummary)
        Me.UltraTabPageControl5.Controls.Add(Me.Label11)
        Me.UltraTabPageControl5.Controls.Add(Me.Label10)
        Me.UltraTabPageControl5.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl5.Name = "UltraTabPageControl5"
        Me.UltraTabPageControl5.Size = New System.Drawing.Size(428, 384)
        '
        'txtSummary
        '
        Me.txtSummary.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSummary.Location = New System.Drawing.Point(0, 13)
        Me.txtSummary.Multiline = True
        Me.txtSummary.Name = "txtSummary"
        Me.txtSummary.ReadOnly = True
        Me.txtSummary.Size = New System.Drawing.Size(428, 358)
        Me.txtSummary.TabIndex = 212
        '
        'Label11
        '
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label11.Location = New System.Drawing.Point(0, 371)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(428, 13)
        Me.Label11.TabIndex = 211
        Me.Label11.Text = "Click 'Next' below to start importing"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(0, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(428, 13)
        Me.Label10.TabIndex = 210
        Me.Label10.Text = "Summary"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UltraTabPageControl6
        '
        Me.UltraTabPageControl6.Controls.Add(Me.Panel10)
        Me.UltraTabPageControl6.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl6.Name = "UltraTabPageControl6"
        Me.UltraTabPageControl6.Size = New System.Drawing.Size(428, 384)
        '
        'Panel10
        '
        Me.Panel10.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel10.Controls.Add(Me.ProgressBar1)
        Me.Panel10.Controls.Add(Me.lblStatus)
        Me.Panel10.Location = New System.Drawing.Point(10, 129)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(406, 50)
        Me.Panel10.TabIndex = 212
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 23)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(406, 23)
        Me.ProgressBar1.TabIndex = 210
        '
        'lblStatus
        '
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblStatus.Location = New System.Drawing.Point(0, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(406, 23)
        Me.lblStatus.TabIndex = 211
        Me.lblStatus.Text = "status report goes here"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'UltraTabPageControl7
        '
        Me.UltraTabPageControl7.Controls.Add(Me.Panel4)
        Me.UltraTabPageControl7.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl7.Name = "UltraTabPageControl7"
        Me.UltraTabPageControl7.Size = New System.Drawing.Size(428, 384)
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.lbResults)
        Me.Panel4.Controls.Add(Me.Label12)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel4.Size = New System.Drawing.Size(428, 384)
        Me.Panel4.TabIndex = 212
        '
        'lbResults
        '
        Me.lbResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbResults.FormattingEnabled = True
        Me.lbResults.Location = New System.Drawing.Point(10, 25)
        Me.lbResults.Name = "lbResults"
        Me.lbResults.Size = New System.Drawing.Size(408, 349)
        Me.lbResults.TabIndex = 211
        '
        'Label12
        '
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(10, 10)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(408, 15)
        Me.Label12.TabIndex = 210
        Me.Label12.Text = "Import Completed"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'UltraTabControl1
        '
        Me.UltraTabControl1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.UltraTabControl1.Controls.Add(Me.tpType)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl2)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl3)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl4)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl5)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl6)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl7)
        Me.UltraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraTabControl1.Location = New System.Drawing.Point(0, 0)
        Me.UltraTabControl1.Name = "UltraTabControl1"
        Me.UltraTabControl1.SharedControls.AddRange(New System.Windows.Forms.Control() {Me.Panel1})
        Me.UltraTabControl1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.UltraTabControl1.Size = New System.Drawing.Size(428, 384)
        Me.UltraTabControl1.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Wizard
        Me.UltraTabControl1.TabIndex = 0
        UltraTab1.TabPage = Me.tpType
        UltraTab1.Text = "tab1"
        UltraTab2.TabPage = Me.UltraTabPageControl2
        UltraTab2.Text = "tab2"
        UltraTab3.TabPage = Me.UltraTabPageControl3
        UltraTab3.Text = "tab3"
        UltraTab4.TabPage = Me.UltraTabPageControl4
        UltraTab4.Text = "tab4"
        UltraTab5.TabPage = Me.UltraTabPageControl1
        UltraTab5.Text = "tab5"
        UltraTab6.TabPage = Me.UltraTabPageControl5
        UltraTab6.Text = "tab6"
        UltraTab7.TabPage = Me.UltraTabPageControl6
        UltraTab7.Text = "tab7"
        UltraTab8.TabPage = Me.UltraTabPageControl7
        UltraTab8.Text = "tab8"
        Me.UltraTabControl1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4, UltraTab5, UltraTab6, UltraTab7, UltraTab8})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Controls.Add(Me.Panel1)
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(428, 384)
        '
        'dlgFolderBrowser
        '
        Me.dlgFolderBrowser.Description = "Select folder with KIMMONS1.DAT"
        Me.dlgFolderBrowser.ShowNewFolderButton = False
        '
        'frmFlatRateImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(428, 384)
        Me.ControlBox = False
        Me.Controls.Add(Me.UltraTabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmFlatRateImport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Flat Rate Part Import"
        Me.tpType.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.UltraTabPageControl3.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.UltraTabPageControl4.ResumeLayout(False)
        Me.UltraTabPageControl4.PerformLayout()
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.UltraTabPageControl5.ResumeLayout(False)
        Me.UltraTabPageControl5.PerformLayout()
        Me.UltraTabPageControl6.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.UltraTabPageControl7.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabControl1.ResumeLayout(False)
        Me.UltraTabSharedControlsPage1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraTabControl1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpType As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl4 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdPrev As Button
    Friend WithEvents cmdCancel As Button
    Friend WithEvents cmdNext As Button
    Friend WithEvents btnHelp As Button
    Friend WithEvents lstImportType As ListBox
    Friend WithEvents Label1 As Label
    Friend WithEvents cmdDirBrowse As Button
    Friend WithEvents txtDirectory As TextBox
    Friend WithEvents lblDirPrompt As Label
    Friend WithEvents dlgFolderBrowser As FolderBrowserDialog
    Friend WithEvents tbColLabel6 As TextBox
    Friend WithEvents tbColLabel1 As TextBox
    Friend WithEvents tbColLabel2 As TextBox
    Friend WithEvents tbColLabel3 As TextBox
    Friend WithEvents tbColLabel4 As TextBox
    Friend WithEvents tbColLabel5 As TextBox
    Friend WithEvents lblColLabel1 As Label
    Friend WithEvents lblColLabel2 As Label
    Friend WithEvents lblColLabel3 As Label
    Friend WithEvents lblColLabel4 As Label
    Friend WithEvents lblColLabel5 As Label
    Friend WithEvents lblColLabel6 As Label
    Friend WithEvents chkImportParts As CheckBox
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl5 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents Label9 As Label
    Friend WithEvents cbCostCredit As ctlADOFillCombo
    Friend WithEvents Label8 As Label
    Friend WithEvents cbCostDebit As ctlADOFillCombo
    Friend WithEvents txtSummary As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents UltraTabPageControl6 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl7 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents lblStatus As Label
    Friend WithEvents lbResults As ListBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Panel8 As Panel
    Friend WithEvents Panel9 As Panel
    Friend WithEvents Panel10 As Panel
    Friend WithEvents tbColLabel8 As TextBox
    Friend WithEvents lblColLabel8 As Label
    Friend WithEvents tbColLabel7 As TextBox
    Friend WithEvents lblColLabel7 As Label
End Class
