<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmC1ReportPreviewNew
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        If m_objProgress IsNot Nothing Then
            m_objProgress.Close()
            m_objProgress.Dispose()
            m_objProgress = Nothing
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmC1ReportPreviewNew))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Toolbar")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Export")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Refresh")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Search for text")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Filters")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("First")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Previous")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Next")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Last")
        Dim TextBoxTool1 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("Zoom")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Actual Size")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Full Page")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Page Width")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Two Pages")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Page Setup")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export to Excel")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool2_56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Refresh")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim TextBoxTool2_56 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("Zoom")
        Dim ValueList1 As Infragistics.Win.ValueList = New Infragistics.Win.ValueList(0)
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem7 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem8 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem9 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem10 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem11 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem12 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem13 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem14 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem15 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem16 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem17 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem5_56 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem6_56 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem7_56 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem8_56 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ButtonTool4_56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("First")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool5_56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Previous")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool6_56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Next")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool7_56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Last")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool8_56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Actual Size")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool9_56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Full Page")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool10_56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Page Width")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool11_56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Two Pages")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool12_56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Search for text")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Export")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool15_56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export to Excel")
        Dim ButtonTool16_56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export to PDF")
        Dim ButtonTool1_56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export to XML")
        Dim ButtonTool3_56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export to tab delimited ASCII")
        Dim ButtonTool14_54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export to PDF")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool13_54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export to XML")
        Dim ButtonTool11_54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export to tab delimited ASCII")
        Dim ButtonTool13_3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Filters")
        Dim Appearance13_3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.objPrintPreview = New C1.Win.C1Preview.C1PrintPreviewControl
        Me.tb = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.objPrintPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.objPrintPreview.PreviewPane, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.objPrintPreview.SuspendLayout()
        CType(Me.tb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'objPrintPreview
        '
        Me.objPrintPreview.AvailablePreviewActions = CType(0, C1.Win.C1Preview.C1PreviewActionFlags)
        Me.objPrintPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.objPrintPreview.Location = New System.Drawing.Point(0, 28)
        Me.objPrintPreview.Name = "objPrintPreview"
        Me.objPrintPreview.NavigationPanelVisible = False
        Me.objPrintPreview.PreviewOutlineView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.objPrintPreview.PreviewOutlineView.Location = New System.Drawing.Point(0, 0)
        Me.objPrintPreview.PreviewOutlineView.Name = "OutlineView"
        Me.objPrintPreview.PreviewOutlineView.Size = New System.Drawing.Size(165, 427)
        Me.objPrintPreview.PreviewOutlineView.TabIndex = 0
        Me.objPrintPreview.PreviewPane.IntegrateExternalTools = True
        Me.objPrintPreview.PreviewPane.ShowRulers = CType(0, C1.Win.C1Preview.ShowRulersFlags)
        Me.objPrintPreview.PreviewPane.TabIndex = 0
        Me.objPrintPreview.PreviewTextSearchPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.objPrintPreview.PreviewTextSearchPanel.Location = New System.Drawing.Point(550, 0)
        Me.objPrintPreview.PreviewTextSearchPanel.MinimumSize = New System.Drawing.Size(180, 240)
        Me.objPrintPreview.PreviewTextSearchPanel.Name = "PreviewTextSearchPanel"
        Me.objPrintPreview.PreviewTextSearchPanel.Size = New System.Drawing.Size(180, 453)
        Me.objPrintPreview.PreviewTextSearchPanel.TabIndex = 0
        Me.objPrintPreview.PreviewTextSearchPanel.Visible = False
        Me.objPrintPreview.PreviewThumbnailView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.objPrintPreview.PreviewThumbnailView.Location = New System.Drawing.Point(0, 0)
        Me.objPrintPreview.PreviewThumbnailView.Name = "ThumbnailView"
        Me.objPrintPreview.PreviewThumbnailView.Size = New System.Drawing.Size(165, 427)
        Me.objPrintPreview.PreviewThumbnailView.TabIndex = 0
        Me.objPrintPreview.PreviewThumbnailView.UseImageAsThumbnail = False
        Me.objPrintPreview.Size = New System.Drawing.Size(708, 302)
        Me.objPrintPreview.TabIndex = 0
        Me.objPrintPreview.Text = "C1PrintPreviewControl1"
        '
        'objPrintPreview.ToolBars
        '
        Me.objPrintPreview.ToolBars.File.Open.Image = CType(resources.GetObject("objPrintPreview.ToolBars.File.Open.Image"), System.Drawing.Image)
        Me.objPrintPreview.ToolBars.File.Open.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.objPrintPreview.ToolBars.File.Open.Name = "btnFileOpen"
        Me.objPrintPreview.ToolBars.File.Open.Size = New System.Drawing.Size(32, 22)
        Me.objPrintPreview.ToolBars.File.Open.Tag = "C1PreviewActionEnum.FileOpen"
        Me.objPrintPreview.ToolBars.File.Open.ToolTipText = "Open File"
        Me.objPrintPreview.ToolBars.File.Open.Visible = False
        Me.objPrintPreview.ToolBars.File.PageSetup.Image = CType(resources.GetObject("objPrintPreview.ToolBars.File.PageSetup.Image"), System.Drawing.Image)
        Me.objPrintPreview.ToolBars.File.PageSetup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.objPrintPreview.ToolBars.File.PageSetup.Name = "btnPageSetup"
        Me.objPrintPreview.ToolBars.File.PageSetup.Size = New System.Drawing.Size(23, 22)
        Me.objPrintPreview.ToolBars.File.PageSetup.Tag = "C1PreviewActionEnum.PageSetup"
        Me.objPrintPreview.ToolBars.File.PageSetup.ToolTipText = "Page Setup"
        Me.objPrintPreview.ToolBars.File.PageSetup.Visible = False
        Me.objPrintPreview.ToolBars.File.Print.Image = CType(resources.GetObject("objPrintPreview.ToolBars.File.Print.Image"), System.Drawing.Image)
        Me.objPrintPreview.ToolBars.File.Print.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.objPrintPreview.ToolBars.File.Print.Name = "btnPrint"
        Me.objPrintPreview.ToolBars.File.Print.Size = New System.Drawing.Size(23, 22)
        Me.objPrintPreview.ToolBars.File.Print.Tag = "C1PreviewActionEnum.Print"
        Me.objPrintPreview.ToolBars.File.Print.ToolTipText = "Print"
        Me.objPrintPreview.ToolBars.File.Print.Visible = False
        Me.objPrintPreview.ToolBars.File.Reflow.Image = CType(resources.GetObject("objPrintPreview.ToolBars.File.Reflow.Image"), System.Drawing.Image)
        Me.objPrintPreview.ToolBars.File.Reflow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.objPrintPreview.ToolBars.File.Reflow.Name = "btnReflow"
        Me.objPrintPreview.ToolBars.File.Reflow.Size = New System.Drawing.Size(23, 22)
        Me.objPrintPreview.ToolBars.File.Reflow.Tag = "C1PreviewActionEnum.Reflow"
        Me.objPrintPreview.ToolBars.File.Reflow.ToolTipText = "Reflow"
        Me.objPrintPreview.ToolBars.File.Reflow.Visible = False
        Me.objPrintPreview.ToolBars.File.Save.Image = CType(resources.GetObject("objPrintPreview.ToolBars.File.Save.Image"), System.Drawing.Image)
        Me.objPrintPreview.ToolBars.File.Save.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.objPrintPreview.ToolBars.File.Save.Name = "btnFileSave"
        Me.objPrintPreview.ToolBars.File.Save.Size = New System.Drawing.Size(23, 22)
        Me.objPrintPreview.ToolBars.File.Save.Tag = "C1PreviewActionEnum.FileSave"
        Me.objPrintPreview.ToolBars.File.Save.ToolTipText = "Save File"
        Me.objPrintPreview.ToolBars.File.Save.Visible = False
        Me.objPrintPreview.ToolBars.Navigation.GoFirst.Image = CType(resources.GetObject("objPrintPreview.ToolBars.Navigation.GoFirst.Image"), System.Drawing.Image)
        Me.objPrintPreview.ToolBars.Navigation.GoFirst.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.objPrintPreview.ToolBars.Navigation.GoFirst.Name = "btnGoFirst"
        Me.objPrintPreview.ToolBars.Navigation.GoFirst.Size = New System.Drawing.Size(23, 22)
        Me.objPrintPreview.ToolBars.Navigation.GoFirst.Tag = "C1PreviewActionEnum.GoFirst"
        Me.objPrintPreview.ToolBars.Navigation.GoFirst.ToolTipText = "Go To First Page"
        Me.objPrintPreview.ToolBars.Navigation.GoFirst.Visible = False
        Me.objPrintPreview.ToolBars.Navigation.GoLast.Image = CType(resources.GetObject("objPrintPreview.ToolBars.Navigation.GoLast.Image"), System.Drawing.Image)
        Me.objPrintPreview.ToolBars.Navigation.GoLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.objPrintPreview.ToolBars.Navigation.GoLast.Name = "btnGoLast"
        Me.objPrintPreview.ToolBars.Navigation.GoLast.Size = New System.Drawing.Size(23, 22)
        Me.objPrintPreview.ToolBars.Navigation.GoLast.Tag = "C1PreviewActionEnum.GoLast"
        Me.objPrintPreview.ToolBars.Navigation.GoLast.ToolTipText = "Go To Last Page"
        Me.objPrintPreview.ToolBars.Navigation.GoLast.Visible = False
        Me.objPrintPreview.ToolBars.Navigation.GoNext.Image = CType(resources.GetObject("objPrintPreview.ToolBars.Navigation.GoNext.Image"), System.Drawing.Image)
        Me.objPrintPreview.ToolBars.Navigation.GoNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.objPrintPreview.ToolBars.Navigation.GoNext.Name = "btnGoNext"
        Me.objPrintPreview.ToolBars.Navigation.GoNext.Size = New System.Drawing.Size(23, 22)
        Me.objPrintPreview.ToolBars.Navigation.GoNext.Tag = "C1PreviewActionEnum.GoNext"
        Me.objPrintPreview.ToolBars.Navigation.GoNext.ToolTipText = "Go To Next Page"
        Me.objPrintPreview.ToolBars.Navigation.GoNext.Visible = False
        Me.objPrintPreview.ToolBars.Navigation.GoPrev.Image = CType(resources.GetObject("objPrintPreview.ToolBars.Navigation.GoPrev.Image"), System.Drawing.Image)
        Me.objPrintPreview.ToolBars.Navigation.GoPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.objPrintPreview.ToolBars.Navigation.GoPrev.Name = "btnGoPrev"
        Me.objPrintPreview.ToolBars.Navigation.GoPrev.Size = New System.Drawing.Size(23, 22)
        Me.objPrintPreview.ToolBars.Navigation.GoPrev.Tag = "C1PreviewActionEnum.GoPrev"
        Me.objPrintPreview.ToolBars.Navigation.GoPrev.ToolTipText = "Go To Previous Page"
        Me.objPrintPreview.ToolBars.Navigation.GoPrev.Visible = False
        Me.objPrintPreview.ToolBars.Navigation.HistoryNext.Image = CType(resources.GetObject("objPrintPreview.ToolBars.Navigation.HistoryNext.Image"), System.Drawing.Image)
        Me.objPrintPreview.ToolBars.Navigation.HistoryNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.objPrintPreview.ToolBars.Navigation.HistoryNext.Name = "btnHistoryNext"
        Me.objPrintPreview.ToolBars.Navigation.HistoryNext.Size = New System.Drawing.Size(32, 22)
        Me.objPrintPreview.ToolBars.Navigation.HistoryNext.Tag = "C1PreviewActionEnum.HistoryNext"
        Me.objPrintPreview.ToolBars.Navigation.HistoryNext.ToolTipText = "Next View"
        Me.objPrintPreview.ToolBars.Navigation.HistoryNext.Visible = False
        Me.objPrintPreview.ToolBars.Navigation.HistoryPrev.Image = CType(resources.GetObject("objPrintPreview.ToolBars.Navigation.HistoryPrev.Image"), System.Drawing.Image)
        Me.objPrintPreview.ToolBars.Navigation.HistoryPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.objPrintPreview.ToolBars.Navigation.HistoryPrev.Name = "btnHistoryPrev"
        Me.objPrintPreview.ToolBars.Navigation.HistoryPrev.Size = New System.Drawing.Size(32, 22)
        Me.objPrintPreview.ToolBars.Navigation.HistoryPrev.Tag = "C1PreviewActionEnum.HistoryPrev"
        Me.objPrintPreview.ToolBars.Navigation.HistoryPrev.ToolTipText = "Previous View"
        Me.objPrintPreview.ToolBars.Navigation.HistoryPrev.Visible = False
        Me.objPrintPreview.ToolBars.Navigation.LblOfPages.Name = "lblOfPages"
        Me.objPrintPreview.ToolBars.Navigation.LblOfPages.Size = New System.Drawing.Size(27, 22)
        Me.objPrintPreview.ToolBars.Navigation.LblOfPages.Tag = "C1PreviewActionEnum.GoPageCount"
        Me.objPrintPreview.ToolBars.Navigation.LblOfPages.Text = "of 0"
        Me.objPrintPreview.ToolBars.Navigation.LblOfPages.Visible = False
        Me.objPrintPreview.ToolBars.Navigation.LblPage.Name = "lblPage"
        Me.objPrintPreview.ToolBars.Navigation.LblPage.Size = New System.Drawing.Size(33, 22)
        Me.objPrintPreview.ToolBars.Navigation.LblPage.Tag = "C1PreviewActionEnum.GoPageLabel"
        Me.objPrintPreview.ToolBars.Navigation.LblPage.Text = "Page"
        Me.objPrintPreview.ToolBars.Navigation.LblPage.Visible = False
        Me.objPrintPreview.ToolBars.Navigation.PageNo.Name = "txtPageNo"
        Me.objPrintPreview.ToolBars.Navigation.PageNo.Size = New System.Drawing.Size(34, 25)
        Me.objPrintPreview.ToolBars.Navigation.PageNo.Tag = "C1PreviewActionEnum.GoPageNumber"
        Me.objPrintPreview.ToolBars.Navigation.PageNo.Text = "1"
        Me.objPrintPreview.ToolBars.Navigation.PageNo.Visible = False
        Me.objPrintPreview.ToolBars.Navigation.ToolTipPageNo = Nothing
        Me.objPrintPreview.ToolBars.Page.Continuous.Checked = True
        Me.objPrintPreview.ToolBars.Page.Continuous.CheckState = System.Windows.Forms.CheckState.Checked
        Me.objPrintPreview.ToolBars.Page.Continuous.Image = CType(resources.GetObject("objPrintPreview.ToolBars.Page.Continuous.Image"), System.Drawing.Image)
        Me.objPrintPreview.ToolBars.Page.Continuous.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.objPrintPreview.ToolBars.Page.Continuous.Name = "btnPageContinuous"
        Me.objPrintPreview.ToolBars.Page.Continuous.Size = New System.Drawing.Size(23, 22)
        Me.objPrintPreview.ToolBars.Page.Continuous.Tag = "C1PreviewActionEnum.PageContinuous"
        Me.objPrintPreview.ToolBars.Page.Continuous.ToolTipText = "Continuous View"
        Me.objPrintPreview.ToolBars.Page.Continuous.Visible = False
        Me.objPrintPreview.ToolBars.Page.Facing.Image = CType(resources.GetObject("objPrintPreview.ToolBars.Page.Facing.Image"), System.Drawing.Image)
        Me.objPrintPreview.ToolBars.Page.Facing.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.objPrintPreview.ToolBars.Page.Facing.Name = "btnPageFacing"
        Me.objPrintPreview.ToolBars.Page.Facing.Size = New System.Drawing.Size(23, 22)
        Me.objPrintPreview.ToolBars.Page.Facing.Tag = "C1PreviewActionEnum.PageFacing"
        Me.objPrintPreview.ToolBars.Page.Facing.ToolTipText = "Pages Facing View"
        Me.objPrintPreview.ToolBars.Page.Facing.Visible = False
        Me.objPrintPreview.ToolBars.Page.FacingContinuous.Image = CType(resources.GetObject("objPrintPreview.ToolBars.Page.FacingContinuous.Image"), System.Drawing.Image)
        Me.objPrintPreview.ToolBars.Page.FacingContinuous.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.objPrintPreview.ToolBars.Page.FacingContinuous.Name = "btnPageFacingContinuous"
        Me.objPrintPreview.ToolBars.Page.FacingContinuous.Size = New System.Drawing.Size(23, 22)
        Me.objPrintPreview.ToolBars.Page.FacingContinuous.Tag = "C1PreviewActionEnum.PageFacingContinuous"
        Me.objPrintPreview.ToolBars.Page.FacingContinuous.ToolTipText = "Pages Facing Continuous View"
        Me.objPrintPreview.ToolBars.Page.FacingContinuous.Visible = False
        Me.objPrintPreview.ToolBars.Page.Single.Image = CType(resources.GetObject("objPrintPreview.ToolBars.Page.Single.Image"), System.Drawing.Image)
        Me.objPrintPreview.ToolBars.Page.Single.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.objPrintPreview.ToolBars.Page.Single.Name = "btnPageSingle"
        Me.objPrintPreview.ToolBars.Page.Single.Size = New System.Drawing.Size(23, 22)
        Me.objPrintPreview.ToolBars.Page.Single.Tag = "C1PreviewActionEnum.PageSingle"
        Me.objPrintPreview.ToolBars.Page.Single.ToolTipText = "Single Page View"
        Me.objPrintPreview.ToolBars.Page.Single.Visible = False
        Me.objPrintPreview.ToolBars.Text.Find.Image = CType(resources.GetObject("objPrintPreview.ToolBars.Text.Find.Image"), System.Drawing.Image)
        Me.objPrintPreview.ToolBars.Text.Find.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.objPrintPreview.ToolBars.Text.Find.Name = "btnFind"
        Me.objPrintPreview.ToolBars.Text.Find.Size = New System.Drawing.Size(23, 22)
        Me.objPrintPreview.ToolBars.Text.Find.Tag = "C1PreviewActionEnum.Find"
        Me.objPrintPreview.ToolBars.Text.Find.ToolTipText = "Find Text"
        Me.objPrintPreview.ToolBars.Text.Find.Visible = False
        Me.objPrintPreview.ToolBars.Text.Hand.Checked = True
        Me.objPrintPreview.ToolBars.Text.Hand.CheckState = System.Windows.Forms.CheckState.Checked
        Me.objPrintPreview.ToolBars.Text.Hand.Image = CType(resources.GetObject("objPrintPreview.ToolBars.Text.Hand.Image"), System.Drawing.Image)
        Me.objPrintPreview.ToolBars.Text.Hand.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.objPrintPreview.ToolBars.Text.Hand.Name = "btnHandTool"
        Me.objPrintPreview.ToolBars.Text.Hand.Size = New System.Drawing.Size(23, 22)
        Me.objPrintPreview.ToolBars.Text.Hand.Tag = "C1PreviewActionEnum.HandTool"
        Me.objPrintPreview.ToolBars.Text.Hand.ToolTipText = "Hand Tool"
        Me.objPrintPreview.ToolBars.Text.Hand.Visible = False
        Me.objPrintPreview.ToolBars.Text.SelectText.Image = CType(resources.GetObject("objPrintPreview.ToolBars.Text.SelectText.Image"), System.Drawing.Image)
        Me.objPrintPreview.ToolBars.Text.SelectText.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.objPrintPreview.ToolBars.Text.SelectText.Name = "btnSelectTextTool"
        Me.objPrintPreview.ToolBars.Text.SelectText.Size = New System.Drawing.Size(23, 22)
        Me.objPrintPreview.ToolBars.Text.SelectText.Tag = "C1PreviewActionEnum.SelectTextTool"
        Me.objPrintPreview.ToolBars.Text.SelectText.ToolTipText = "Text Select Tool"
        Me.objPrintPreview.ToolBars.Text.SelectText.Visible = False
        Me.objPrintPreview.ToolBars.Zoom.DropZoomFactor.Name = "dropZoomFactor"
        Me.objPrintPreview.ToolBars.Zoom.DropZoomFactor.Size = New System.Drawing.Size(13, 22)
        Me.objPrintPreview.ToolBars.Zoom.DropZoomFactor.Tag = "C1PreviewActionEnum.ZoomFactor"
        Me.objPrintPreview.ToolBars.Zoom.DropZoomFactor.Visible = False
        Me.objPrintPreview.ToolBars.Zoom.ToolTipToolZoomIn = Nothing
        Me.objPrintPreview.ToolBars.Zoom.ToolTipToolZoomOut = Nothing
        Me.objPrintPreview.ToolBars.Zoom.ToolTipZoomFactor = Nothing
        Me.objPrintPreview.ToolBars.Zoom.ZoomFactor.Name = "txtZoomFactor"
        Me.objPrintPreview.ToolBars.Zoom.ZoomFactor.Size = New System.Drawing.Size(34, 25)
        Me.objPrintPreview.ToolBars.Zoom.ZoomFactor.Tag = "C1PreviewActionEnum.ZoomFactor"
        Me.objPrintPreview.ToolBars.Zoom.ZoomFactor.Text = "100%"
        Me.objPrintPreview.ToolBars.Zoom.ZoomFactor.Visible = False
        Me.objPrintPreview.ToolBars.Zoom.ZoomIn.Image = CType(resources.GetObject("objPrintPreview.ToolBars.Zoom.ZoomIn.Image"), System.Drawing.Image)
        Me.objPrintPreview.ToolBars.Zoom.ZoomIn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.objPrintPreview.ToolBars.Zoom.ZoomIn.Name = "btnZoomIn"
        Me.objPrintPreview.ToolBars.Zoom.ZoomIn.Size = New System.Drawing.Size(23, 22)
        Me.objPrintPreview.ToolBars.Zoom.ZoomIn.Tag = "C1PreviewActionEnum.ZoomIn"
        Me.objPrintPreview.ToolBars.Zoom.ZoomIn.ToolTipText = "Zoom In"
        Me.objPrintPreview.ToolBars.Zoom.ZoomIn.Visible = False
        Me.objPrintPreview.ToolBars.Zoom.ZoomInTool.Name = "itemZoomInTool"
        Me.objPrintPreview.ToolBars.Zoom.ZoomInTool.Size = New System.Drawing.Size(67, 22)
        Me.objPrintPreview.ToolBars.Zoom.ZoomOut.Image = CType(resources.GetObject("objPrintPreview.ToolBars.Zoom.ZoomOut.Image"), System.Drawing.Image)
        Me.objPrintPreview.ToolBars.Zoom.ZoomOut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.objPrintPreview.ToolBars.Zoom.ZoomOut.Name = "btnZoomOut"
        Me.objPrintPreview.ToolBars.Zoom.ZoomOut.Size = New System.Drawing.Size(23, 22)
        Me.objPrintPreview.ToolBars.Zoom.ZoomOut.Tag = "C1PreviewActionEnum.ZoomOut"
        Me.objPrintPreview.ToolBars.Zoom.ZoomOut.ToolTipText = "Zoom Out"
        Me.objPrintPreview.ToolBars.Zoom.ZoomOut.Visible = False
        Me.objPrintPreview.ToolBars.Zoom.ZoomOutTool.Name = "itemZoomOutTool"
        Me.objPrintPreview.ToolBars.Zoom.ZoomOutTool.Size = New System.Drawing.Size(67, 22)
        Me.objPrintPreview.ToolBars.Zoom.ZoomTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objPrintPreview.ToolBars.Zoom.ZoomInTool, Me.objPrintPreview.ToolBars.Zoom.ZoomOutTool})
        Me.objPrintPreview.ToolBars.Zoom.ZoomTool.Image = CType(resources.GetObject("objPrintPreview.ToolBars.Zoom.ZoomTool.Image"), System.Drawing.Image)
        Me.objPrintPreview.ToolBars.Zoom.ZoomTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.objPrintPreview.ToolBars.Zoom.ZoomTool.Name = "btnZoomTool"
        Me.objPrintPreview.ToolBars.Zoom.ZoomTool.Size = New System.Drawing.Size(32, 22)
        Me.objPrintPreview.ToolBars.Zoom.ZoomTool.Tag = "C1PreviewActionEnum.ZoomInTool"
        Me.objPrintPreview.ToolBars.Zoom.ZoomTool.ToolTipText = "Zoom In Tool"
        Me.objPrintPreview.ToolBars.Zoom.ZoomTool.Visible = False
        '
        'tb
        '
        Me.tb.DesignerFlags = 1
        Me.tb.DockWithinContainer = Me
        Me.tb.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.tb.LockToolbars = True
        Me.tb.MenuSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Me.tb.ShowFullMenusDelay = 500
        Me.tb.ShowQuickCustomizeButton = False
        Me.tb.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        TextBoxTool1.InstanceProps.IsFirstInGroup = True
        TextBoxTool1.InstanceProps.Width = 82
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool13, PopupMenuTool1, ButtonTool1, ButtonTool16, ButtonTool5, ButtonTool3, ButtonTool4, ButtonTool6, ButtonTool7, TextBoxTool1, ButtonTool10, ButtonTool11, ButtonTool8, ButtonTool9})
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "Reports Toolbar"
        Me.tb.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        ButtonTool12.SharedPropsInternal.Caption = "Close"
        ButtonTool2.SharedPropsInternal.Caption = "Page Setup"
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        ButtonTool14.SharedPropsInternal.AppearancesSmall.Appearance = Appearance1
        ButtonTool14.SharedPropsInternal.Caption = "Print"
        ButtonTool14.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool15.SharedPropsInternal.AppearancesSmall.Appearance = Appearance2
        ButtonTool15.SharedPropsInternal.Caption = "Export to Excel"
        ButtonTool15.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool2_56.SharedPropsInternal.AppearancesSmall.Appearance = Appearance3
        ButtonTool2_56.SharedPropsInternal.Caption = "Refresh"
        ButtonTool2_56.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        TextBoxTool2_56.SharedPropsInternal.Caption = "Zoom"
        TextBoxTool2_56.Text = "Full Page"
        ValueListItem1.DataValue = "ValueListItem0"
        ValueListItem1.DisplayText = "5%"
        ValueListItem2.DataValue = "ValueListItem1"
        ValueListItem2.DisplayText = "10%"
        ValueListItem3.DataValue = "ValueListItem2"
        ValueListItem3.DisplayText = "25%"
        ValueListItem4.DataValue = "ValueListItem3"
        ValueListItem4.DisplayText = "33%"
        ValueListItem5.DataValue = "ValueListItem4"
        ValueListItem5.DisplayText = "50%"
        ValueListItem6.DataValue = "ValueListItem5"
        ValueListItem6.DisplayText = "66%"
        ValueListItem7.DataValue = "ValueListItem6"
        ValueListItem7.DisplayText = "75%"
        ValueListItem8.DataValue = "ValueListItem7"
        ValueListItem8.DisplayText = "100%"
        ValueListItem9.DataValue = "ValueListItem8"
        ValueListItem9.DisplayText = "125%"
        ValueListItem10.DataValue = "ValueListItem9"
        ValueListItem10.DisplayText = "150%"
        ValueListItem11.DataValue = "ValueListItem10"
        ValueListItem11.DisplayText = "200%"
        ValueListItem12.DataValue = "ValueListItem11"
        ValueListItem12.DisplayText = "300%"
        ValueListItem13.DataValue = "ValueListItem12"
        ValueListItem13.DisplayText = "400%"
        ValueListItem14.DataValue = "ValueListItem13"
        ValueListItem14.DisplayText = "500%"
        ValueListItem15.DataValue = "ValueListItem14"
        ValueListItem15.DisplayText = "600%"
        ValueListItem16.DataValue = "ValueListItem15"
        ValueListItem16.DisplayText = "800%"
        ValueListItem17.DataValue = "ValueListItem16"
        ValueListItem17.DisplayText = "1000%"
        ValueListItem5_56.DataValue = "ValueListItem17"
        ValueListItem5_56.DisplayText = "Actual Size"
        ValueListItem6_56.DataValue = "ValueListItem18"
        ValueListItem6_56.DisplayText = "Full Page"
        ValueListItem7_56.DataValue = "ValueListItem21"
        ValueListItem7_56.DisplayText = "Page Width"
        ValueListItem8_56.DataValue = "ValueListItem19"
        ValueListItem8_56.DisplayText = "Two Pages"
        ValueList1.ValueListItems.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3, ValueListItem4, ValueListItem5, ValueListItem6, ValueListItem7, ValueListItem8, ValueListItem9, ValueListItem10, ValueListItem11, ValueListItem12, ValueListItem13, ValueListItem14, ValueListItem15, ValueListItem16, ValueListItem17, ValueListItem5_56, ValueListItem6_56, ValueListItem7_56, ValueListItem8_56})
        TextBoxTool2_56.ValueList = ValueList1
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool4_56.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
        ButtonTool4_56.SharedPropsInternal.Caption = "First Page"
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool5_56.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5
        ButtonTool5_56.SharedPropsInternal.Caption = "Previous Page"
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool6_56.SharedPropsInternal.AppearancesSmall.Appearance = Appearance6
        ButtonTool6_56.SharedPropsInternal.Caption = "Next Page"
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool7_56.SharedPropsInternal.AppearancesSmall.Appearance = Appearance7
        ButtonTool7_56.SharedPropsInternal.Caption = "Last Page"
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool8_56.SharedPropsInternal.AppearancesSmall.Appearance = Appearance8
        ButtonTool8_56.SharedPropsInternal.Caption = "Actual Size"
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool9_56.SharedPropsInternal.AppearancesSmall.Appearance = Appearance9
        ButtonTool9_56.SharedPropsInternal.Caption = "Full Page"
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool10_56.SharedPropsInternal.AppearancesSmall.Appearance = Appearance10
        ButtonTool10_56.SharedPropsInternal.Caption = "Page Width"
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool11_56.SharedPropsInternal.AppearancesSmall.Appearance = Appearance11
        ButtonTool11_56.SharedPropsInternal.Caption = "Two Pages"
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool12_56.SharedPropsInternal.AppearancesSmall.Appearance = Appearance12
        ButtonTool12_56.SharedPropsInternal.Caption = "Find"
        ButtonTool12_56.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        PopupMenuTool2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance13
        PopupMenuTool2.SharedPropsInternal.Caption = "Export"
        PopupMenuTool2.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        PopupMenuTool2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool15_56, ButtonTool16_56, ButtonTool1_56, ButtonTool3_56})
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        ButtonTool14_54.SharedPropsInternal.AppearancesSmall.Appearance = Appearance14
        ButtonTool14_54.SharedPropsInternal.Caption = "Export to PDF"
        ButtonTool13_54.SharedPropsInternal.Caption = "Export to XML"
        ButtonTool11_54.SharedPropsInternal.Caption = "Export to tab delimited ASCII"
        Appearance13_3.Image = My.Resources.Resources.XP_Filter
        ButtonTool13_3.SharedPropsInternal.AppearancesSmall.Appearance = Appearance13_3
        ButtonTool13_3.SharedPropsInternal.Caption = "Filters"
        ButtonTool13_3.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        ButtonTool13_3.SharedPropsInternal.Visible = False
        Me.tb.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool12, ButtonTool2, ButtonTool14, ButtonTool15, ButtonTool2_56, TextBoxTool2_56, ButtonTool4_56, ButtonTool5_56, ButtonTool6_56, ButtonTool7_56, ButtonTool8_56, ButtonTool9_56, ButtonTool10_56, ButtonTool11_56, ButtonTool12_56, PopupMenuTool2, ButtonTool14_54, ButtonTool13_54, ButtonTool11_54, ButtonTool13_3})
        '
        '_frmC1ReportPreviewNew_Toolbars_Dock_Area_Left
        '
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 28)
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Left.Name = "_frmC1ReportPreviewNew_Toolbars_Dock_Area_Left"
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 302)
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tb
        '
        '_frmC1ReportPreviewNew_Toolbars_Dock_Area_Right
        '
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(708, 28)
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Right.Name = "_frmC1ReportPreviewNew_Toolbars_Dock_Area_Right"
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 302)
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Right.ToolbarsManager = Me.tb
        '
        '_frmC1ReportPreviewNew_Toolbars_Dock_Area_Top
        '
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Top.Name = "_frmC1ReportPreviewNew_Toolbars_Dock_Area_Top"
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(708, 28)
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tb
        '
        '_frmC1ReportPreviewNew_Toolbars_Dock_Area_Bottom
        '
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 330)
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Bottom.Name = "_frmC1ReportPreviewNew_Toolbars_Dock_Area_Bottom"
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(708, 0)
        Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.tb
        '
        'frmC1ReportPreviewNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(708, 330)
        Me.Controls.Add(Me.objPrintPreview)
        Me.Controls.Add(Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmC1ReportPreviewNew_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmC1ReportPreviewNew"
        Me.Text = "Preview"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.objPrintPreview.PreviewPane, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.objPrintPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.objPrintPreview.ResumeLayout(False)
        Me.objPrintPreview.PerformLayout()
        CType(Me.tb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents objPrintPreview As C1.Win.C1Preview.C1PrintPreviewControl
    Friend WithEvents tb As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmC1ReportPreviewNew_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmC1ReportPreviewNew_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmC1ReportPreviewNew_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmC1ReportPreviewNew_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
End Class
