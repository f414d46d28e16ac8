<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPostMonthlyInvoices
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPostMonthlyInvoices))
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Me.tabOptions = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tbType = New System.Windows.Forms.TextBox()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdPost = New System.Windows.Forms.Button()
        Me.chkOnHold = New System.Windows.Forms.CheckBox()
        Me.cbInvoiceForm = New ObnoFen.ctlADOFillCombo()
        Me.linkInvoice = New System.Windows.Forms.LinkLabel()
        Me.tabPost = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblTax = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.fg = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.objLocationAddress = New ObnoFen.ctlAddressFrame()
        Me.objBillingAddress = New ObnoFen.ctlAddressFrame()
        Me.cmdFinish = New System.Windows.Forms.Button()
        Me.cmdSaveAll = New System.Windows.Forms.Button()
        Me.cmdSkip = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblInvoiceDate = New System.Windows.Forms.Label()
        Me.tcWizard = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.pb = New System.Windows.Forms.ProgressBar()
        Me.tabOptions.SuspendLayout()
        Me.tabPost.SuspendLayout()
        CType(Me.fg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcWizard, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcWizard.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabOptions
        '
        Me.tabOptions.Controls.Add(Me.Label4)
        Me.tabOptions.Controls.Add(Me.tbType)
        Me.tabOptions.Controls.Add(Me.cmdHelp)
        Me.tabOptions.Controls.Add(Me.cmdCancel)
        Me.tabOptions.Controls.Add(Me.cmdPost)
        Me.tabOptions.Controls.Add(Me.chkOnHold)
        Me.tabOptions.Controls.Add(Me.cbInvoiceForm)
        Me.tabOptions.Controls.Add(Me.linkInvoice)
        Me.tabOptions.Location = New System.Drawing.Point(-10000, -10000)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.Size = New System.Drawing.Size(609, 420)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(152, 175)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(119, 13)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "Service agreement type"
        '
        'tbType
        '
        Me.tbType.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tbType.Location = New System.Drawing.Point(278, 172)
        Me.tbType.Name = "tbType"
        Me.tbType.Size = New System.Drawing.Size(156, 20)
        Me.tbType.TabIndex = 1
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(12, 386)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(64, 23)
        Me.cmdHelp.TabIndex = 3
        Me.cmdHelp.TabStop = False
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(512, 386)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdPost
        '
        Me.cmdPost.Location = New System.Drawing.Point(393, 386)
        Me.cmdPost.Name = "cmdPost"
        Me.cmdPost.Size = New System.Drawing.Size(112, 23)
        Me.cmdPost.TabIndex = 4
        Me.cmdPost.Text = "Begin &Posting"
        Me.cmdPost.UseVisualStyleBackColor = True
        '
        'chkOnHold
        '
        Me.chkOnHold.AutoSize = True
        Me.chkOnHold.Location = New System.Drawing.Point(278, 198)
        Me.chkOnHold.Name = "chkOnHold"
        Me.chkOnHold.Size = New System.Drawing.Size(138, 17)
        Me.chkOnHold.TabIndex = 2
        Me.chkOnHold.Text = "Place Hold On Invoices"
        Me.chkOnHold.UseVisualStyleBackColor = True
        '
        'cbInvoiceForm
        '
        Me.cbInvoiceForm.Colors = False
        Me.cbInvoiceForm.FormattingEnabled = True
        Me.cbInvoiceForm.Location = New System.Drawing.Point(278, 145)
        Me.cbInvoiceForm.Name = "cbInvoiceForm"
        Me.cbInvoiceForm.RequireListEntry = False
        Me.cbInvoiceForm.Size = New System.Drawing.Size(156, 21)
        Me.cbInvoiceForm.TabIndex = 0
        Me.cbInvoiceForm.Value = ""
        '
        'linkInvoice
        '
        Me.linkInvoice.AutoSize = True
        Me.linkInvoice.Location = New System.Drawing.Point(152, 148)
        Me.linkInvoice.Name = "linkInvoice"
        Me.linkInvoice.Size = New System.Drawing.Size(68, 13)
        Me.linkInvoice.TabIndex = 5
        Me.linkInvoice.TabStop = True
        Me.linkInvoice.Text = "Invoice Form"
        '
        'tabPost
        '
        Me.tabPost.Controls.Add(Me.pb)
        Me.tabPost.Controls.Add(Me.lblTotal)
        Me.tabPost.Controls.Add(Me.Label6)
        Me.tabPost.Controls.Add(Me.lblTax)
        Me.tabPost.Controls.Add(Me.Label3)
        Me.tabPost.Controls.Add(Me.fg)
        Me.tabPost.Controls.Add(Me.objLocationAddress)
        Me.tabPost.Controls.Add(Me.objBillingAddress)
        Me.tabPost.Controls.Add(Me.cmdFinish)
        Me.tabPost.Controls.Add(Me.cmdSaveAll)
        Me.tabPost.Controls.Add(Me.cmdSkip)
        Me.tabPost.Controls.Add(Me.cmdSave)
        Me.tabPost.Controls.Add(Me.Label2)
        Me.tabPost.Controls.Add(Me.Label1)
        Me.tabPost.Controls.Add(Me.lblInvoiceDate)
        Me.tabPost.Location = New System.Drawing.Point(0, 0)
        Me.tabPost.Name = "tabPost"
        Me.tabPost.Size = New System.Drawing.Size(609, 420)
        '
        'lblTotal
        '
        Me.lblTotal.Location = New System.Drawing.Point(513, 365)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(75, 13)
        Me.lblTotal.TabIndex = 36
        Me.lblTotal.Text = "0.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(437, 367)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 13)
        Me.Label6.TabIndex = 35
        Me.Label6.Text = "Total"
        '
        'lblTax
        '
        Me.lblTax.Location = New System.Drawing.Point(488, 349)
        Me.lblTax.Name = "lblTax"
        Me.lblTax.Size = New System.Drawing.Size(100, 13)
        Me.lblTax.TabIndex = 34
        Me.lblTax.Text = "0.00"
        Me.lblTax.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(437, 349)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(25, 13)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "Tax"
        '
        'fg
        '
        Me.fg.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fg.AllowEditing = False
        Me.fg.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fg.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.fg.ColumnInfo = resources.GetString("fg.ColumnInfo")
        Me.fg.ExtendLastCol = True
        Me.fg.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fg.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.fg.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fg.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fg.Location = New System.Drawing.Point(12, 147)
        Me.fg.Name = "fg"
        Me.fg.Rows.Count = 34
        Me.fg.Rows.DefaultSize = 17
        Me.fg.Size = New System.Drawing.Size(575, 195)
        Me.fg.StyleInfo = resources.GetString("fg.StyleInfo")
        Me.fg.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.fg.TabIndex = 32
        '
        'objLocationAddress
        '
        Me.objLocationAddress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.objLocationAddress.Location = New System.Drawing.Point(311, 50)
        Me.objLocationAddress.Name = "objLocationAddress"
        Me.objLocationAddress.Size = New System.Drawing.Size(276, 91)
        Me.objLocationAddress.TabIndex = 31
        Me.objLocationAddress.TabStop = False
        '
        'objBillingAddress
        '
        Me.objBillingAddress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.objBillingAddress.Location = New System.Drawing.Point(11, 49)
        Me.objBillingAddress.Name = "objBillingAddress"
        Me.objBillingAddress.Size = New System.Drawing.Size(276, 91)
        Me.objBillingAddress.TabIndex = 30
        Me.objBillingAddress.TabStop = False
        '
        'cmdFinish
        '
        Me.cmdFinish.Location = New System.Drawing.Point(512, 386)
        Me.cmdFinish.Name = "cmdFinish"
        Me.cmdFinish.Size = New System.Drawing.Size(75, 23)
        Me.cmdFinish.TabIndex = 29
        Me.cmdFinish.Text = "Finish"
        Me.cmdFinish.UseVisualStyleBackColor = True
        '
        'cmdSaveAll
        '
        Me.cmdSaveAll.Location = New System.Drawing.Point(431, 386)
        Me.cmdSaveAll.Name = "cmdSaveAll"
        Me.cmdSaveAll.Size = New System.Drawing.Size(75, 23)
        Me.cmdSaveAll.TabIndex = 28
        Me.cmdSaveAll.Text = "Post All"
        Me.cmdSaveAll.UseVisualStyleBackColor = True
        '
        'cmdSkip
        '
        Me.cmdSkip.Location = New System.Drawing.Point(350, 386)
        Me.cmdSkip.Name = "cmdSkip"
        Me.cmdSkip.Size = New System.Drawing.Size(75, 23)
        Me.cmdSkip.TabIndex = 26
        Me.cmdSkip.Text = "S&kip"
        Me.cmdSkip.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(268, 386)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 25
        Me.cmdSave.Text = "&Post"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label2.Location = New System.Drawing.Point(308, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 13)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Location Address"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label1.Location = New System.Drawing.Point(9, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 13)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Billing Address"
        '
        'lblInvoiceDate
        '
        Me.lblInvoiceDate.AutoSize = True
        Me.lblInvoiceDate.Location = New System.Drawing.Point(461, 7)
        Me.lblInvoiceDate.Name = "lblInvoiceDate"
        Me.lblInvoiceDate.Size = New System.Drawing.Size(65, 13)
        Me.lblInvoiceDate.TabIndex = 22
        Me.lblInvoiceDate.Text = "12/31/9999"
        '
        'tcWizard
        '
        Me.tcWizard.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tcWizard.Controls.Add(Me.tabOptions)
        Me.tcWizard.Controls.Add(Me.tabPost)
        Me.tcWizard.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcWizard.Location = New System.Drawing.Point(0, 0)
        Me.tcWizard.Name = "tcWizard"
        Me.tcWizard.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tcWizard.Size = New System.Drawing.Size(609, 420)
        Me.tcWizard.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Wizard
        Me.tcWizard.TabIndex = 0
        UltraTab1.TabPage = Me.tabOptions
        UltraTab1.Text = "Options"
        UltraTab2.TabPage = Me.tabPost
        UltraTab2.Text = "Post"
        Me.tcWizard.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(609, 420)
        '
        'pb
        '
        Me.pb.Location = New System.Drawing.Point(12, 388)
        Me.pb.Name = "pb"
        Me.pb.Size = New System.Drawing.Size(218, 20)
        Me.pb.TabIndex = 37
        '
        'frmPostMonthlyInvoices
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(609, 420)
        Me.Controls.Add(Me.tcWizard)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPostMonthlyInvoices"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Post Monthly Invoices"
        Me.tabOptions.ResumeLayout(False)
        Me.tabOptions.PerformLayout()
        Me.tabPost.ResumeLayout(False)
        Me.tabPost.PerformLayout()
        CType(Me.fg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcWizard, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcWizard.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tcWizard As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tabOptions As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tabPost As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblTax As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents fg As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents objLocationAddress As ObnoFen.ctlAddressFrame
    Friend WithEvents objBillingAddress As ObnoFen.ctlAddressFrame
    Friend WithEvents cmdFinish As System.Windows.Forms.Button
    Friend WithEvents cmdSaveAll As System.Windows.Forms.Button
    Friend WithEvents cmdSkip As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblInvoiceDate As System.Windows.Forms.Label
    Friend WithEvents chkOnHold As System.Windows.Forms.CheckBox
    Friend WithEvents cbInvoiceForm As ObnoFen.ctlADOFillCombo
    Friend WithEvents linkInvoice As System.Windows.Forms.LinkLabel
    Friend WithEvents cmdPost As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tbType As System.Windows.Forms.TextBox
    Friend WithEvents pb As System.Windows.Forms.ProgressBar
End Class
