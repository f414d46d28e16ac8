Partial Class frmQualification
    Inherits ObnoFen.clsFormBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQualification))
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Transparent")
        Dim OptionSet2 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Draw Tool")
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Clear")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Activities")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exit")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Clear")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exit")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Activities")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit Customer Information")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create Dispatch")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create an Agreement")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create a Quote")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create an Invoice")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create a Credit Memo")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Display Statement")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Enter Payments")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Collection Manager")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cancel Payments/Credits")
        Dim ButtonTool84 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Refresh")
        Dim PopupMenuTool21 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Layout")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit Customer Information")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create Dispatch")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create an Agreement")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Enter Equipment")
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create an Invoice")
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Display Statement")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Collection Manager")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cancel Payments/Credits")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Agreements")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Dispatch")
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool85 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Refresh")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool91 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create a Quote")
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool22 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Layout")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Unlock Layout")
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Load")
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID_USEDEFLAYOUT1")
        Dim ButtonTool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID_USEDEFLAYOUT2")
        Dim ButtonTool56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID_USEDEFLAYOUT3")
        Dim ButtonTool57 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID_USEDEFLAYOUT4")
        Dim ButtonTool58 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID_USEDEFLAYOUT5")
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Unlock Layout")
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Load")
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID_USEDEFLAYOUT1")
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID_USEDEFLAYOUT2")
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID_USEDEFLAYOUT3")
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID_USEDEFLAYOUT4")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID_USEDEFLAYOUT5")
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create a Credit Memo")
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Enter Payments")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("f7165ded-a17d-412d-8ff3-8780c298daae"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("43cfdda8-4cfa-4785-b91e-889d72ace441"), New System.Guid("8de43f29-4f30-4985-8a13-a5c08e99eaf4"), 0, New System.Guid("f7165ded-a17d-412d-8ff3-8780c298daae"), 0)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("eed42a4c-c26a-40bf-a05c-6ac7874f13f9"))
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("1b29fe00-ae7f-4fc2-b45e-2144443bfe7b"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("eed42a4c-c26a-40bf-a05c-6ac7874f13f9"), -1)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("5ba89e0e-a8f8-4431-9929-f5c49442891a"))
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("820af016-11eb-4857-90a8-5c5994818f23"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("5ba89e0e-a8f8-4431-9929-f5c49442891a"), -1)
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("836fc97c-b175-4488-a0c2-de33dd5a3906"))
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("8841aaa5-498b-4098-9991-102dafa6aa2f"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("836fc97c-b175-4488-a0c2-de33dd5a3906"), -1)
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("c23ade5e-02cd-4bd2-919c-e7e878941807"))
        Dim DockableControlPane5 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("fcd90b35-c4d4-42e1-8b2f-676995a3da47"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("c23ade5e-02cd-4bd2-919c-e7e878941807"), -1)
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("f62cb6e7-1ef2-4e45-968c-dd481b25b696"))
        Dim DockableControlPane6 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("d38905bc-1836-40d8-aaf2-5b102a38c47a"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("f62cb6e7-1ef2-4e45-968c-dd481b25b696"), -1)
        Dim DockAreaPane7 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("f3ffd3f1-32bf-448d-84a9-4a9ebea6bc0d"))
        Dim DockableControlPane7 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("11f0b0d4-281e-4a7d-a33b-97e15e7646b1"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("f3ffd3f1-32bf-448d-84a9-4a9ebea6bc0d"), -1)
        Dim DockAreaPane8 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("7ce80211-6c4a-4af2-b6a0-87dc1f4c9668"))
        Dim DockableControlPane8 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("70a8f45b-a392-4d32-9dd5-ee8a16748489"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("7ce80211-6c4a-4af2-b6a0-87dc1f4c9668"), -1)
        Dim DockAreaPane9 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("12c48247-f8fe-4e1c-bf54-750a4718285c"))
        Dim DockableControlPane9 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("0256bd15-b28c-4132-b379-f3b2f13818bb"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("12c48247-f8fe-4e1c-bf54-750a4718285c"), -1)
        Dim DockAreaPane10 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("8de43f29-4f30-4985-8a13-a5c08e99eaf4"))
        Dim DockAreaPane11 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("0189ee25-506e-443c-a2d6-846641e8ef14"))
        Dim DockableControlPane12 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("16db0d5a-9b96-440e-824a-b62c2874002c"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("0189ee25-506e-443c-a2d6-846641e8ef14"), -1)
        Dim DockAreaPane12 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedBottom, New System.Guid("54b6a1b3-9ef4-4eab-91a8-6dedbb3a2834"))
        Dim DockableControlPane13 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("9bf2798d-143b-453c-94d5-190f711c3d55"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("54b6a1b3-9ef4-4eab-91a8-6dedbb3a2834"), -1)
        Dim DockAreaPane13 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("b90c5cd2-7111-4824-a182-6bf17f1eb072"))
        Dim DockableControlPane14 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("708038ba-960c-4c22-98fd-12a9ca4c5c28"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("b90c5cd2-7111-4824-a182-6bf17f1eb072"), -1)
        Dim DockableControlPane15 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("f29d720c-072f-43a5-8e81-958132c4959c"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("b90c5cd2-7111-4824-a182-6bf17f1eb072"), 0)
        Dim DockAreaPane14 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("2abb6a4e-9771-49cd-a449-6ee62ef9827d"))
        Dim DockableControlPane16 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("45630cc2-ea78-417d-a443-f66665b5f90b"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("2abb6a4e-9771-49cd-a449-6ee62ef9827d"), 0)
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.pnlCustomer = New System.Windows.Forms.Panel()
        Me.chkLocationActive = New System.Windows.Forms.CheckBox()
        Me.chkCustomerActive = New System.Windows.Forms.CheckBox()
        Me.cbLocation = New ObnoFen.ctlADOFillCombo()
        Me.txtCustomer = New ObnoFen.AutoFillCustomer()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.fgHistory = New ObnoFen.ctlHistory()
        Me.fgInvoice = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.menuInvoice = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.menuInvoiceRecallInvoice = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctlDispatchList = New ObnoFen.ctlDispatchList()
        Me.ctlEquipmentGrid = New ObnoFen.ctlEquipmentGrid()
        Me.ctlAgreements = New ObnoFen.ctlDisplayAgreements()
        Me.fgSort = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlCustomFields = New System.Windows.Forms.Panel()
        Me.ctlCustom = New ObnoFen.ctlCustomFields()
        Me.ctlAttachedDocuments = New ObnoFen.ctlAttachedDocuments()
        Me.pnlGeneral = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblSalesperson = New System.Windows.Forms.Label()
        Me.lblZone = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTerms = New System.Windows.Forms.Label()
        Me.lblCredit = New System.Windows.Forms.Label()
        Me.lblLaborRate = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblDiscountPercentage = New System.Windows.Forms.Label()
        Me.pnlLocationNotes = New System.Windows.Forms.Panel()
        Me.txtLocNotes = New System.Windows.Forms.TextBox()
        Me.pnlAgreements = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblAgreement = New System.Windows.Forms.Label()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.lblTech = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.lblLastPaid = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lblLastServiced = New System.Windows.Forms.Label()
        Me.lblNextService = New System.Windows.Forms.Label()
        Me.lblExpires = New System.Windows.Forms.Label()
        Me.lblLastRenew = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.pnlAddressInfo = New System.Windows.Forms.Panel()
        Me.tcAddress = New System.Windows.Forms.TabControl()
        Me.tabLocation = New System.Windows.Forms.TabPage()
        Me.fgContacts = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.mnuCopyLocContact = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCopyLocContactItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblLocAddr = New System.Windows.Forms.Label()
        Me.mnuCopyLocAddr = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCopyLocAddrItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tabBilling = New System.Windows.Forms.TabPage()
        Me.fgContactsBilling = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.mnuCopyBillContact = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCopyBillContactItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblBillingAddr = New System.Windows.Forms.Label()
        Me.mnuCopyBillAddr = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlBalances = New System.Windows.Forms.Panel()
        Me.ctlBalances = New ObnoFen.ReceivablesBalanceDisplay()
        Me.menuHistory = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.menuHistoryRecallInvoice = New System.Windows.Forms.ToolStripMenuItem()
        Me._frmQualification_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.tb = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmQualification_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmQualification_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmQualification_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.udm = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._frmQualificationUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._frmQualificationUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._frmQualificationUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._frmQualificationUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._frmQualificationAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.DockableWindow6 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow8 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow9 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow12 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow11 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow13 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow7 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow10 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow14 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea8 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea9 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea10 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea11 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea12 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea13 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea14 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea15 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.Activities = New ObnoFen.ActivitiesToolbar(Me.components)
        Me.pnlCustomer.SuspendLayout()
        CType(Me.fgInvoice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.menuInvoice.SuspendLayout()
        CType(Me.fgSort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCustomFields.SuspendLayout()
        Me.pnlGeneral.SuspendLayout()
        Me.pnlLocationNotes.SuspendLayout()
        Me.pnlAgreements.SuspendLayout()
        Me.pnlAddressInfo.SuspendLayout()
        Me.tcAddress.SuspendLayout()
        Me.tabLocation.SuspendLayout()
        CType(Me.fgContacts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuCopyLocContact.SuspendLayout()
        Me.mnuCopyLocAddr.SuspendLayout()
        Me.tabBilling.SuspendLayout()
        CType(Me.fgContactsBilling, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuCopyBillContact.SuspendLayout()
        Me.mnuCopyBillAddr.SuspendLayout()
        Me.pnlBalances.SuspendLayout()
        Me.menuHistory.SuspendLayout()
        CType(Me.tb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._frmQualificationAutoHideControl.SuspendLayout()
        Me.DockableWindow6.SuspendLayout()
        Me.DockableWindow8.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.DockableWindow5.SuspendLayout()
        Me.DockableWindow9.SuspendLayout()
        Me.DockableWindow12.SuspendLayout()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow11.SuspendLayout()
        Me.DockableWindow13.SuspendLayout()
        Me.DockableWindow7.SuspendLayout()
        Me.DockableWindow10.SuspendLayout()
        Me.WindowDockingArea1.SuspendLayout()
        Me.DockableWindow14.SuspendLayout()
        Me.WindowDockingArea2.SuspendLayout()
        Me.WindowDockingArea7.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlCustomer
        '
        Me.pnlCustomer.AutoScroll = True
        Me.pnlCustomer.BackColor = System.Drawing.SystemColors.Control
        Me.pnlCustomer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCustomer.Controls.Add(Me.chkLocationActive)
        Me.pnlCustomer.Controls.Add(Me.chkCustomerActive)
        Me.pnlCustomer.Controls.Add(Me.cbLocation)
        Me.pnlCustomer.Controls.Add(Me.txtCustomer)
        Me.pnlCustomer.Controls.Add(Me.Label2)
        Me.pnlCustomer.Controls.Add(Me.Label1)
        Me.pnlCustomer.Location = New System.Drawing.Point(0, 20)
        Me.pnlCustomer.Name = "pnlCustomer"
        Me.pnlCustomer.Size = New System.Drawing.Size(788, 56)
        Me.pnlCustomer.TabIndex = 0
        '
        'chkLocationActive
        '
        Me.chkLocationActive.AutoCheck = False
        Me.chkLocationActive.AutoSize = True
        Me.chkLocationActive.Location = New System.Drawing.Point(368, 33)
        Me.chkLocationActive.Name = "chkLocationActive"
        Me.chkLocationActive.Size = New System.Drawing.Size(56, 17)
        Me.chkLocationActive.TabIndex = 76
        Me.chkLocationActive.Text = "Active"
        Me.chkLocationActive.UseVisualStyleBackColor = True
        '
        'chkCustomerActive
        '
        Me.chkCustomerActive.AutoCheck = False
        Me.chkCustomerActive.AutoSize = True
        Me.chkCustomerActive.Location = New System.Drawing.Point(368, 10)
        Me.chkCustomerActive.Name = "chkCustomerActive"
        Me.chkCustomerActive.Size = New System.Drawing.Size(56, 17)
        Me.chkCustomerActive.TabIndex = 75
        Me.chkCustomerActive.Text = "Active"
        Me.chkCustomerActive.UseVisualStyleBackColor = True
        '
        'cbLocation
        '
        Me.cbLocation.Colors = False
        Me.cbLocation.FormattingEnabled = True
        Me.cbLocation.Location = New System.Drawing.Point(66, 31)
        Me.cbLocation.Name = "cbLocation"
        Me.cbLocation.RequireListEntry = False
        Me.cbLocation.Size = New System.Drawing.Size(296, 21)
        Me.cbLocation.TabIndex = 1
        Me.cbLocation.Value = ""
        '
        'txtCustomer
        '
        Me.txtCustomer.AcceptsReturn = False
        Me.txtCustomer.AcceptsTab = False
        Me.txtCustomer.AutoFillCustomerSearchType = CustSearch.CustSearchTypeEnum.CustomerLocation
        Me.txtCustomer.AutoLockNumber = False
        Me.txtCustomer.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.txtCustomer.DefaultSearch = 2
        Me.txtCustomer.DisconnectedMode = False
        Me.txtCustomer.HideSelection = True
        Me.txtCustomer.Lines = New String(-1) {}
        Me.txtCustomer.Location = New System.Drawing.Point(66, 8)
        Me.txtCustomer.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCustomer.MaxLength = 32767
        Me.txtCustomer.Name = "txtCustomer"
        Me.txtCustomer.Number = ""
        Me.txtCustomer.ReadOnly = False
        Me.txtCustomer.SelectedText = ""
        Me.txtCustomer.SelectionLength = 0
        Me.txtCustomer.SelectionStart = 0
        Me.txtCustomer.Size = New System.Drawing.Size(296, 20)
        Me.txtCustomer.TabIndex = 0
        Me.txtCustomer.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtCustomer.Value = Nothing
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 13)
        Me.Label2.TabIndex = 63
        Me.Label2.Text = "Location"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 62
        Me.Label1.Text = "Customer"
        '
        'fgHistory
        '
        Me.fgHistory.AllowAddNew = False
        Me.fgHistory.EnableToolbar = False
        Me.fgHistory.Location = New System.Drawing.Point(0, 20)
        Me.fgHistory.Margin = New System.Windows.Forms.Padding(4)
        Me.fgHistory.Name = "fgHistory"
        Me.fgHistory.Size = New System.Drawing.Size(788, 75)
        Me.fgHistory.TabIndex = 0
        '
        'fgInvoice
        '
        Me.fgInvoice.AllowEditing = False
        Me.fgInvoice.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Inset
        Me.fgInvoice.ColumnInfo = "11,1,0,0,0,85,Columns:0{Width:10;}" & vbTab & "1{Name:""Date"";Caption:""Date"";Width:80;Style:""DataType:System.DateTime;Format:d;"";}" & vbTab & "2{Name:""Invoice"";Caption:""Invoice"";Width:70;}" & vbTab & "3{Name:""Type"";Caption:""Type"";Width:60;}" & vbTab & "4{Name:""Amount"";Caption:""Amount"";Width:80;Style:""DataType:System.Double;Format:N2;TextAlign:RightCenter;"";}" & vbTab & "5{Name:""OnHold"";Caption:""Hold"";Width:40;Style:""DataType:System.Boolean;"";}" & vbTab & "6{Name:""BilledPercent"";Caption:""Billed %"";Width:60;Style:""DataType:System.Double;Format:N0;TextAlign:RightCenter;"";}" & vbTab & "7{Name:""QuoteStatus"";Caption:""Quote status"";Width:80;}" & vbTab & "8{Name:""QuoteRef"";Caption:""Quote"";Width:70;}" & vbTab & "9{Name:""Salesperson"";Caption:""Salesperson"";Width:120;}" & vbTab & "10{Name:""FormName"";Caption:""Form"";Width:90;}"
        Me.fgInvoice.ContextMenuStrip = Me.menuInvoice
        Me.fgInvoice.ExtendLastCol = True
        Me.fgInvoice.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgInvoice.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.fgInvoice.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgInvoice.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fgInvoice.Location = New System.Drawing.Point(0, 20)
        Me.fgInvoice.Name = "fgInvoice"
        Me.fgInvoice.Rows.Count = 1
        Me.fgInvoice.Rows.DefaultSize = 19
        Me.fgInvoice.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgInvoice.Size = New System.Drawing.Size(788, 75)
        Me.fgInvoice.StyleInfo = resources.GetString("fgInvoice.StyleInfo")
        Me.fgInvoice.TabIndex = 46
        Me.fgInvoice.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.SimpleLeaf
        '
        'menuInvoice
        '
        Me.menuInvoice.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuInvoiceRecallInvoice})
        Me.menuInvoice.Name = "menuInvoice"
        Me.menuInvoice.Size = New System.Drawing.Size(147, 26)
        '
        'menuInvoiceRecallInvoice
        '
        Me.menuInvoiceRecallInvoice.Name = "menuInvoiceRecallInvoice"
        Me.menuInvoiceRecallInvoice.Size = New System.Drawing.Size(146, 22)
        Me.menuInvoiceRecallInvoice.Text = "Recall Invoice"
        '
        'ctlDispatchList
        '
        Me.ctlDispatchList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ctlDispatchList.CompleteDateEnd = New Date(CType(0, Long))
        Me.ctlDispatchList.CompleteDateStart = New Date(CType(0, Long))
        Me.ctlDispatchList.CustNo = ""
        Me.ctlDispatchList.DispatchDateEnd = New Date(CType(0, Long))
        Me.ctlDispatchList.DispatchDateStart = New Date(CType(0, Long))
        Me.ctlDispatchList.Location = New System.Drawing.Point(0, 20)
        Me.ctlDispatchList.LocNo = ""
        Me.ctlDispatchList.Margin = New System.Windows.Forms.Padding(4)
        Me.ctlDispatchList.Name = "ctlDispatchList"
        Me.ctlDispatchList.NotesFilter = ""
        Me.ctlDispatchList.OrderBy = ObnoFen.ctlDispatchList.DispatchListOrderBy.Dispatch
        Me.ctlDispatchList.PO = ""
        Me.ctlDispatchList.Priority = ""
        Me.ctlDispatchList.PromiseDateEnd = New Date(CType(0, Long))
        Me.ctlDispatchList.PromiseDateStart = New Date(CType(0, Long))
        Me.ctlDispatchList.Size = New System.Drawing.Size(788, 75)
        Me.ctlDispatchList.Status = ""
        Me.ctlDispatchList.TabIndex = 0
        Me.ctlDispatchList.TechID = ""
        Me.ctlDispatchList.Type = ""
        Me.ctlDispatchList.Zone = ""
        '
        'ctlEquipmentGrid
        '
        Me.ctlEquipmentGrid.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ctlEquipmentGrid.ContextMenuEnabled = True
        Me.ctlEquipmentGrid.CustNo = ""
        Me.ctlEquipmentGrid.DeleteEnabled = False
        Me.ctlEquipmentGrid.Equipment.BatchProcess = True
        Me.ctlEquipmentGrid.Equipment.Bookmark = -1
        Me.ctlEquipmentGrid.Equipment.Customer = ""
        Me.ctlEquipmentGrid.Equipment.EOF = True
        Me.ctlEquipmentGrid.Equipment.Location = ""
        Me.ctlEquipmentGrid.Equipment.QuietMode = False
        Me.ctlEquipmentGrid.Equipment.UpdateMaster = False
        Me.ctlEquipmentGrid.IncludeSelect = False
        Me.ctlEquipmentGrid.Location = New System.Drawing.Point(0, 20)
        Me.ctlEquipmentGrid.LocNo = ""
        Me.ctlEquipmentGrid.LogonName = ""
        Me.ctlEquipmentGrid.Margin = New System.Windows.Forms.Padding(4)
        Me.ctlEquipmentGrid.Name = "ctlEquipmentGrid"
        Me.ctlEquipmentGrid.SaveOnTheFly = True
        Me.ctlEquipmentGrid.ServAgrNo = ""
        Me.ctlEquipmentGrid.Size = New System.Drawing.Size(788, 75)
        Me.ctlEquipmentGrid.TabIndex = 0
        Me.ctlEquipmentGrid.ToolbarVisible = False
        '
        'ctlAgreements
        '
        Me.ctlAgreements.BackColor = System.Drawing.SystemColors.Control
        Me.ctlAgreements.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ctlAgreements.CustNo = ""
        Me.ctlAgreements.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlAgreements.Location = New System.Drawing.Point(0, 20)
        Me.ctlAgreements.LocNo = ""
        Me.ctlAgreements.Margin = New System.Windows.Forms.Padding(4)
        Me.ctlAgreements.Name = "ctlAgreements"
        Me.ctlAgreements.Size = New System.Drawing.Size(788, 296)
        Me.ctlAgreements.TabIndex = 0
        '
        'fgSort
        '
        Me.fgSort.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgSort.AllowEditing = False
        Me.fgSort.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgSort.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Inset
        Me.fgSort.ColumnInfo = "2,0,0,0,0,85,Columns:0{Name:""Sort"";Caption:""Sort"";Width:50;Visible:False;}" & vbTab & "1{Name:""SortDesc"";Caption:""Sort code"";Width:200;}"
        Me.fgSort.EditOptions = 125
        Me.fgSort.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.fgSort.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgSort.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fgSort.Location = New System.Drawing.Point(0, 20)
        Me.fgSort.Name = "fgSort"
        Me.fgSort.Rows.Count = 7
        Me.fgSort.Rows.DefaultSize = 19
        Me.fgSort.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.fgSort.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.fgSort.Size = New System.Drawing.Size(788, 75)
        Me.fgSort.StyleInfo = resources.GetString("fgSort.StyleInfo")
        Me.fgSort.TabIndex = 147
        '
        'pnlCustomFields
        '
        Me.pnlCustomFields.Controls.Add(Me.ctlCustom)
        Me.pnlCustomFields.Location = New System.Drawing.Point(0, 20)
        Me.pnlCustomFields.Name = "pnlCustomFields"
        Me.pnlCustomFields.Size = New System.Drawing.Size(788, 319)
        Me.pnlCustomFields.TabIndex = 2
        '
        'ctlCustom
        '
        Me.ctlCustom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlCustom.Editable = False
        Me.ctlCustom.Location = New System.Drawing.Point(0, 0)
        Me.ctlCustom.Margin = New System.Windows.Forms.Padding(4)
        Me.ctlCustom.Name = "ctlCustom"
        Me.ctlCustom.Size = New System.Drawing.Size(788, 319)
        Me.ctlCustom.TabIndex = 0
        '
        'ctlAttachedDocuments
        '
        Me.ctlAttachedDocuments.AgrmtNo = ""
        Me.ctlAttachedDocuments.AllowDrop = True
        Me.ctlAttachedDocuments.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ctlAttachedDocuments.CanAddDocuments = True
        Me.ctlAttachedDocuments.CanDeleteDocuments = True
        Me.ctlAttachedDocuments.CanEditDocuments = True
        Me.ctlAttachedDocuments.CanModifyDocuments = True
        Me.ctlAttachedDocuments.CanOpenDocuments = True
        Me.ctlAttachedDocuments.CustNo = ""
        Me.ctlAttachedDocuments.CustomDocumentTypes = CType(resources.GetObject("ctlAttachedDocuments.CustomDocumentTypes"), System.Collections.ArrayList)
        Me.ctlAttachedDocuments.Dispatch = ""
        Me.ctlAttachedDocuments.DisplayButtons = True
        Me.ctlAttachedDocuments.EmpNo = ""
        Me.ctlAttachedDocuments.EquipCounter = ""
        Me.ctlAttachedDocuments.Invoice = ""
        Me.ctlAttachedDocuments.Location = New System.Drawing.Point(0, 20)
        Me.ctlAttachedDocuments.LocNo = ""
        Me.ctlAttachedDocuments.Margin = New System.Windows.Forms.Padding(4)
        Me.ctlAttachedDocuments.Name = "ctlAttachedDocuments"
        Me.ctlAttachedDocuments.PropertiesObject = Nothing
        Me.ctlAttachedDocuments.Size = New System.Drawing.Size(788, 86)
        Me.ctlAttachedDocuments.Source = ObnoFen.ctlAttachedDocuments.AttachedSource.Customer
        Me.ctlAttachedDocuments.SourceText = ""
        Me.ctlAttachedDocuments.TabIndex = 0
        Me.ctlAttachedDocuments.User = ""
        '
        'pnlGeneral
        '
        Me.pnlGeneral.AutoScroll = True
        Me.pnlGeneral.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlGeneral.Controls.Add(Me.Label9)
        Me.pnlGeneral.Controls.Add(Me.lblSalesperson)
        Me.pnlGeneral.Controls.Add(Me.lblZone)
        Me.pnlGeneral.Controls.Add(Me.Label7)
        Me.pnlGeneral.Controls.Add(Me.Label4)
        Me.pnlGeneral.Controls.Add(Me.Label3)
        Me.pnlGeneral.Controls.Add(Me.lblTerms)
        Me.pnlGeneral.Controls.Add(Me.lblCredit)
        Me.pnlGeneral.Controls.Add(Me.lblLaborRate)
        Me.pnlGeneral.Controls.Add(Me.Label5)
        Me.pnlGeneral.Controls.Add(Me.Label8)
        Me.pnlGeneral.Controls.Add(Me.lblDiscountPercentage)
        Me.pnlGeneral.Location = New System.Drawing.Point(0, 20)
        Me.pnlGeneral.Name = "pnlGeneral"
        Me.pnlGeneral.Size = New System.Drawing.Size(788, 214)
        Me.pnlGeneral.TabIndex = 76
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(194, 56)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(65, 13)
        Me.Label9.TabIndex = 95
        Me.Label9.Text = "Salesperson"
        '
        'lblSalesperson
        '
        Me.lblSalesperson.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblSalesperson.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSalesperson.Location = New System.Drawing.Point(267, 55)
        Me.lblSalesperson.Name = "lblSalesperson"
        Me.lblSalesperson.Size = New System.Drawing.Size(110, 16)
        Me.lblSalesperson.TabIndex = 96
        Me.lblSalesperson.Text = "Jimbob"
        '
        'lblZone
        '
        Me.lblZone.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblZone.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZone.Location = New System.Drawing.Point(78, 55)
        Me.lblZone.Name = "lblZone"
        Me.lblZone.Size = New System.Drawing.Size(110, 16)
        Me.lblZone.TabIndex = 75
        Me.lblZone.Text = "My Zone"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(32, 13)
        Me.Label7.TabIndex = 74
        Me.Label7.Text = "Zone"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 13)
        Me.Label4.TabIndex = 65
        Me.Label4.Text = "Terms"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(194, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 70
        Me.Label3.Text = "Labor Rate"
        '
        'lblTerms
        '
        Me.lblTerms.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblTerms.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTerms.Location = New System.Drawing.Point(78, 7)
        Me.lblTerms.Name = "lblTerms"
        Me.lblTerms.Size = New System.Drawing.Size(110, 16)
        Me.lblTerms.TabIndex = 67
        Me.lblTerms.Text = "COD"
        '
        'lblCredit
        '
        Me.lblCredit.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblCredit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCredit.Location = New System.Drawing.Point(78, 31)
        Me.lblCredit.Name = "lblCredit"
        Me.lblCredit.Size = New System.Drawing.Size(110, 16)
        Me.lblCredit.TabIndex = 68
        Me.lblCredit.Text = "A++++++"
        '
        'lblLaborRate
        '
        Me.lblLaborRate.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblLaborRate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLaborRate.Location = New System.Drawing.Point(267, 7)
        Me.lblLaborRate.Name = "lblLaborRate"
        Me.lblLaborRate.Size = New System.Drawing.Size(110, 16)
        Me.lblLaborRate.TabIndex = 72
        Me.lblLaborRate.Text = "100.00"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 13)
        Me.Label5.TabIndex = 66
        Me.Label5.Text = "Credit"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(194, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 13)
        Me.Label8.TabIndex = 71
        Me.Label8.Text = "Discount %"
        '
        'lblDiscountPercentage
        '
        Me.lblDiscountPercentage.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblDiscountPercentage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDiscountPercentage.Location = New System.Drawing.Point(267, 31)
        Me.lblDiscountPercentage.Name = "lblDiscountPercentage"
        Me.lblDiscountPercentage.Size = New System.Drawing.Size(110, 16)
        Me.lblDiscountPercentage.TabIndex = 73
        Me.lblDiscountPercentage.Text = "10%"
        '
        'pnlLocationNotes
        '
        Me.pnlLocationNotes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlLocationNotes.Controls.Add(Me.txtLocNotes)
        Me.pnlLocationNotes.Location = New System.Drawing.Point(0, 20)
        Me.pnlLocationNotes.Name = "pnlLocationNotes"
        Me.pnlLocationNotes.Size = New System.Drawing.Size(788, 75)
        Me.pnlLocationNotes.TabIndex = 35
        '
        'txtLocNotes
        '
        Me.txtLocNotes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLocNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLocNotes.Location = New System.Drawing.Point(0, 0)
        Me.txtLocNotes.Multiline = True
        Me.txtLocNotes.Name = "txtLocNotes"
        Me.txtLocNotes.ReadOnly = True
        Me.txtLocNotes.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtLocNotes.Size = New System.Drawing.Size(786, 73)
        Me.txtLocNotes.TabIndex = 75
        Me.txtLocNotes.TabStop = False
        '
        'pnlAgreements
        '
        Me.pnlAgreements.AutoScroll = True
        Me.pnlAgreements.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlAgreements.Controls.Add(Me.Label6)
        Me.pnlAgreements.Controls.Add(Me.lblAgreement)
        Me.pnlAgreements.Controls.Add(Me.chkInactive)
        Me.pnlAgreements.Controls.Add(Me.lblTech)
        Me.pnlAgreements.Controls.Add(Me.Label24)
        Me.pnlAgreements.Controls.Add(Me.lblType)
        Me.pnlAgreements.Controls.Add(Me.lblLastPaid)
        Me.pnlAgreements.Controls.Add(Me.Label13)
        Me.pnlAgreements.Controls.Add(Me.Label20)
        Me.pnlAgreements.Controls.Add(Me.Label12)
        Me.pnlAgreements.Controls.Add(Me.Label21)
        Me.pnlAgreements.Controls.Add(Me.lblLastServiced)
        Me.pnlAgreements.Controls.Add(Me.lblNextService)
        Me.pnlAgreements.Controls.Add(Me.lblExpires)
        Me.pnlAgreements.Controls.Add(Me.lblLastRenew)
        Me.pnlAgreements.Controls.Add(Me.Label17)
        Me.pnlAgreements.Controls.Add(Me.Label16)
        Me.pnlAgreements.Location = New System.Drawing.Point(0, 20)
        Me.pnlAgreements.Name = "pnlAgreements"
        Me.pnlAgreements.Size = New System.Drawing.Size(788, 83)
        Me.pnlAgreements.TabIndex = 48
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 13)
        Me.Label6.TabIndex = 76
        Me.Label6.Text = "Agreement"
        '
        'lblAgreement
        '
        Me.lblAgreement.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblAgreement.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAgreement.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblAgreement.Location = New System.Drawing.Point(78, 11)
        Me.lblAgreement.Name = "lblAgreement"
        Me.lblAgreement.Size = New System.Drawing.Size(110, 16)
        Me.lblAgreement.TabIndex = 77
        Me.lblAgreement.Text = "Agreement"
        '
        'chkInactive
        '
        Me.chkInactive.AutoCheck = False
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(78, 107)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(118, 17)
        Me.chkInactive.TabIndex = 94
        Me.chkInactive.Text = "Agreement Inactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'lblTech
        '
        Me.lblTech.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblTech.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTech.Location = New System.Drawing.Point(267, 13)
        Me.lblTech.Name = "lblTech"
        Me.lblTech.Size = New System.Drawing.Size(110, 16)
        Me.lblTech.TabIndex = 83
        Me.lblTech.Text = "Bubba"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(194, 84)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(51, 13)
        Me.Label24.TabIndex = 92
        Me.Label24.Text = "Last Paid"
        '
        'lblType
        '
        Me.lblType.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblType.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblType.Location = New System.Drawing.Point(78, 35)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(110, 16)
        Me.lblType.TabIndex = 81
        Me.lblType.Text = "Type"
        '
        'lblLastPaid
        '
        Me.lblLastPaid.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblLastPaid.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLastPaid.Location = New System.Drawing.Point(267, 83)
        Me.lblLastPaid.Name = "lblLastPaid"
        Me.lblLastPaid.Size = New System.Drawing.Size(110, 15)
        Me.lblLastPaid.TabIndex = 93
        Me.lblLastPaid.Text = "12/31/2009"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(194, 14)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(32, 13)
        Me.Label13.TabIndex = 82
        Me.Label13.Text = "Tech"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(7, 84)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(68, 13)
        Me.Label20.TabIndex = 88
        Me.Label20.Text = "Next Service"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(7, 36)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(31, 13)
        Me.Label12.TabIndex = 80
        Me.Label12.Text = "Type"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(194, 60)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(64, 13)
        Me.Label21.TabIndex = 90
        Me.Label21.Text = "Last Renew"
        '
        'lblLastServiced
        '
        Me.lblLastServiced.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblLastServiced.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLastServiced.Location = New System.Drawing.Point(267, 35)
        Me.lblLastServiced.Name = "lblLastServiced"
        Me.lblLastServiced.Size = New System.Drawing.Size(110, 16)
        Me.lblLastServiced.TabIndex = 87
        Me.lblLastServiced.Text = "12/31/2009"
        '
        'lblNextService
        '
        Me.lblNextService.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblNextService.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNextService.Location = New System.Drawing.Point(78, 83)
        Me.lblNextService.Name = "lblNextService"
        Me.lblNextService.Size = New System.Drawing.Size(110, 16)
        Me.lblNextService.TabIndex = 89
        Me.lblNextService.Text = "12/31/2009"
        '
        'lblExpires
        '
        Me.lblExpires.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblExpires.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblExpires.Location = New System.Drawing.Point(78, 59)
        Me.lblExpires.Name = "lblExpires"
        Me.lblExpires.Size = New System.Drawing.Size(110, 16)
        Me.lblExpires.TabIndex = 85
        Me.lblExpires.Text = "12/31/2009"
        '
        'lblLastRenew
        '
        Me.lblLastRenew.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblLastRenew.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLastRenew.Location = New System.Drawing.Point(267, 59)
        Me.lblLastRenew.Name = "lblLastRenew"
        Me.lblLastRenew.Size = New System.Drawing.Size(110, 16)
        Me.lblLastRenew.TabIndex = 91
        Me.lblLastRenew.Text = "12/31/2009"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(194, 36)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(72, 13)
        Me.Label17.TabIndex = 86
        Me.Label17.Text = "Last Serviced"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(7, 60)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(41, 13)
        Me.Label16.TabIndex = 84
        Me.Label16.Text = "Expires"
        '
        'pnlAddressInfo
        '
        Me.pnlAddressInfo.AutoScroll = True
        Me.pnlAddressInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlAddressInfo.Controls.Add(Me.tcAddress)
        Me.pnlAddressInfo.Location = New System.Drawing.Point(0, 20)
        Me.pnlAddressInfo.Name = "pnlAddressInfo"
        Me.pnlAddressInfo.Size = New System.Drawing.Size(788, 181)
        Me.pnlAddressInfo.TabIndex = 41
        '
        'tcAddress
        '
        Me.tcAddress.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.tcAddress.Controls.Add(Me.tabLocation)
        Me.tcAddress.Controls.Add(Me.tabBilling)
        Me.tcAddress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcAddress.Location = New System.Drawing.Point(0, 0)
        Me.tcAddress.Name = "tcAddress"
        Me.tcAddress.SelectedIndex = 0
        Me.tcAddress.Size = New System.Drawing.Size(786, 179)
        Me.tcAddress.TabIndex = 97
        '
        'tabLocation
        '
        Me.tabLocation.AutoScroll = True
        Me.tabLocation.Controls.Add(Me.fgContacts)
        Me.tabLocation.Controls.Add(Me.lblLocAddr)
        Me.tabLocation.Location = New System.Drawing.Point(4, 25)
        Me.tabLocation.Name = "tabLocation"
        Me.tabLocation.Padding = New System.Windows.Forms.Padding(3)
        Me.tabLocation.Size = New System.Drawing.Size(778, 150)
        Me.tabLocation.TabIndex = 0
        Me.tabLocation.Text = "Location"
        Me.tabLocation.UseVisualStyleBackColor = True
        '
        'fgContacts
        '
        Me.fgContacts.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgContacts.AllowEditing = False
        Me.fgContacts.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgContacts.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Inset
        Me.fgContacts.ColumnInfo = "4,0,0,0,0,85,Columns:0{Name:""Contact"";Caption:""Contact"";Width:140;}" & vbTab & "1{Name:""Phone"";Caption:""Phone"";Width:100;}" & vbTab & "2{Name:""Extension"";Caption:""Ext."";Width:50;}" & vbTab & "3{Name:""EMail"";Caption:""E-mail"";Width:160;}"
        Me.fgContacts.ContextMenuStrip = Me.mnuCopyLocContact
        Me.fgContacts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgContacts.ExtendLastCol = True
        Me.fgContacts.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgContacts.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.fgContacts.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgContacts.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fgContacts.Location = New System.Drawing.Point(3, 95)
        Me.fgContacts.Name = "fgContacts"
        Me.fgContacts.Rows.Count = 6
        Me.fgContacts.Rows.DefaultSize = 17
        Me.fgContacts.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgContacts.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.None
        Me.fgContacts.Size = New System.Drawing.Size(772, 52)
        Me.fgContacts.StyleInfo = resources.GetString("fgContacts.StyleInfo")
        Me.fgContacts.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.fgContacts.TabIndex = 69
        Me.fgContacts.TabStop = False
        '
        'mnuCopyLocContact
        '
        Me.mnuCopyLocContact.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopyLocContactItem})
        Me.mnuCopyLocContact.Name = "mnuCopyStrip"
        Me.mnuCopyLocContact.Size = New System.Drawing.Size(103, 26)
        '
        'mnuCopyLocContactItem
        '
        Me.mnuCopyLocContactItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mnuCopyLocContactItem.Name = "mnuCopyLocContactItem"
        Me.mnuCopyLocContactItem.Size = New System.Drawing.Size(102, 22)
        Me.mnuCopyLocContactItem.Text = "Copy"
        '
        'lblLocAddr
        '
        Me.lblLocAddr.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblLocAddr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLocAddr.ContextMenuStrip = Me.mnuCopyLocAddr
        Me.lblLocAddr.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLocAddr.Location = New System.Drawing.Point(3, 3)
        Me.lblLocAddr.Name = "lblLocAddr"
        Me.lblLocAddr.Size = New System.Drawing.Size(772, 92)
        Me.lblLocAddr.TabIndex = 61
        Me.lblLocAddr.Text = "Address" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Goes" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Right" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Here" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'mnuCopyLocAddr
        '
        Me.mnuCopyLocAddr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopyLocAddrItem})
        Me.mnuCopyLocAddr.Name = "mnuCopyStrip"
        Me.mnuCopyLocAddr.Size = New System.Drawing.Size(103, 26)
        '
        'mnuCopyLocAddrItem
        '
        Me.mnuCopyLocAddrItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mnuCopyLocAddrItem.Name = "mnuCopyLocAddrItem"
        Me.mnuCopyLocAddrItem.Size = New System.Drawing.Size(102, 22)
        Me.mnuCopyLocAddrItem.Text = "Copy"
        '
        'tabBilling
        '
        Me.tabBilling.Controls.Add(Me.fgContactsBilling)
        Me.tabBilling.Controls.Add(Me.lblBillingAddr)
        Me.tabBilling.Location = New System.Drawing.Point(4, 25)
        Me.tabBilling.Name = "tabBilling"
        Me.tabBilling.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBilling.Size = New System.Drawing.Size(778, 150)
        Me.tabBilling.TabIndex = 1
        Me.tabBilling.Text = "Billing"
        Me.tabBilling.UseVisualStyleBackColor = True
        '
        'fgContactsBilling
        '
        Me.fgContactsBilling.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgContactsBilling.AllowEditing = False
        Me.fgContactsBilling.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgContactsBilling.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.fgContactsBilling.ColumnInfo = "2,0,0,0,0,85,Columns:0{Name:""Contact"";Style:""DataType:System.String;TextAlign:LeftC" & _
            "enter;"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Name:""Phone"";Style:""DataType:System.String;TextAlign:LeftCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.fgContactsBilling.ContextMenuStrip = Me.mnuCopyBillContact
        Me.fgContactsBilling.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgContactsBilling.ExtendLastCol = True
        Me.fgContactsBilling.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.fgContactsBilling.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgContactsBilling.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fgContactsBilling.Location = New System.Drawing.Point(3, 59)
        Me.fgContactsBilling.Name = "fgContactsBilling"
        Me.fgContactsBilling.Rows.Count = 6
        Me.fgContactsBilling.Rows.DefaultSize = 17
        Me.fgContactsBilling.Rows.Fixed = 0
        Me.fgContactsBilling.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.fgContactsBilling.Size = New System.Drawing.Size(772, 88)
        Me.fgContactsBilling.StyleInfo = resources.GetString("fgContactsBilling.StyleInfo")
        Me.fgContactsBilling.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.fgContactsBilling.TabIndex = 71
        Me.fgContactsBilling.TabStop = False
        '
        'mnuCopyBillContact
        '
        Me.mnuCopyBillContact.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopyBillContactItem})
        Me.mnuCopyBillContact.Name = "mnuCopyStrip"
        Me.mnuCopyBillContact.Size = New System.Drawing.Size(103, 26)
        '
        'mnuCopyBillContactItem
        '
        Me.mnuCopyBillContactItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mnuCopyBillContactItem.Name = "mnuCopyBillContactItem"
        Me.mnuCopyBillContactItem.Size = New System.Drawing.Size(102, 22)
        Me.mnuCopyBillContactItem.Text = "Copy"
        '
        'lblBillingAddr
        '
        Me.lblBillingAddr.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblBillingAddr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBillingAddr.ContextMenuStrip = Me.mnuCopyBillAddr
        Me.lblBillingAddr.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblBillingAddr.Location = New System.Drawing.Point(3, 3)
        Me.lblBillingAddr.Name = "lblBillingAddr"
        Me.lblBillingAddr.Size = New System.Drawing.Size(772, 56)
        Me.lblBillingAddr.TabIndex = 70
        Me.lblBillingAddr.Text = "Address" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Goes" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Right" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Here" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'mnuCopyBillAddr
        '
        Me.mnuCopyBillAddr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopy})
        Me.mnuCopyBillAddr.Name = "mnuCopyStrip"
        Me.mnuCopyBillAddr.Size = New System.Drawing.Size(103, 26)
        '
        'mnuCopy
        '
        Me.mnuCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mnuCopy.Name = "mnuCopy"
        Me.mnuCopy.Size = New System.Drawing.Size(102, 22)
        Me.mnuCopy.Text = "Copy"
        '
        'pnlBalances
        '
        Me.pnlBalances.AutoScroll = True
        Me.pnlBalances.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBalances.Controls.Add(Me.ctlBalances)
        Me.pnlBalances.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBalances.Location = New System.Drawing.Point(0, 20)
        Me.pnlBalances.Name = "pnlBalances"
        Me.pnlBalances.Size = New System.Drawing.Size(788, 119)
        Me.pnlBalances.TabIndex = 48
        '
        'ctlBalances
        '
        Me.ctlBalances.Balance = "1320000.00"
        Me.ctlBalances.Location = New System.Drawing.Point(12, 8)
        Me.ctlBalances.Margin = New System.Windows.Forms.Padding(4)
        Me.ctlBalances.Name = "ctlBalances"
        Me.ctlBalances.Over30 = "0.00"
        Me.ctlBalances.Over60 = "0.00"
        Me.ctlBalances.Over90 = "0.00"
        Me.ctlBalances.Size = New System.Drawing.Size(263, 34)
        Me.ctlBalances.TabIndex = 77
        '
        'menuHistory
        '
        Me.menuHistory.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuHistoryRecallInvoice})
        Me.menuHistory.Name = "menuHistory"
        Me.menuHistory.Size = New System.Drawing.Size(147, 26)
        '
        'menuHistoryRecallInvoice
        '
        Me.menuHistoryRecallInvoice.Name = "menuHistoryRecallInvoice"
        Me.menuHistoryRecallInvoice.Size = New System.Drawing.Size(146, 22)
        Me.menuHistoryRecallInvoice.Text = "Recall Invoice"
        '
        '_frmQualification_Toolbars_Dock_Area_Left
        '
        Me._frmQualification_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmQualification_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmQualification_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmQualification_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmQualification_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 24)
        Me._frmQualification_Toolbars_Dock_Area_Left.Name = "_frmQualification_Toolbars_Dock_Area_Left"
        Me._frmQualification_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 390)
        Me._frmQualification_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tb
        '
        'tb
        '
        Me.tb.DesignerFlags = 1
        Me.tb.DockWithinContainer = Me
        Me.tb.DockWithinContainerBaseType = GetType(ObnoFen.clsFormBase)
        Me.tb.LockToolbars = True
        Me.tb.MdiMergeable = False
        OptionSet1.AllowAllUp = False
        OptionSet2.AllowAllUp = False
        Me.tb.OptionSets.Add(OptionSet1)
        Me.tb.OptionSets.Add(OptionSet2)
        Me.tb.ShowFullMenusDelay = 500
        Me.tb.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        PopupMenuTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, PopupMenuTool1, ButtonTool2, ButtonTool3})
        UltraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "Standard"
        Me.tb.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance11.Image = My.Resources.Resources.XPHelp
        ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool15.SharedProps.Caption = "Help"
        Appearance12.Image = My.Resources.Resources.XPClear
        ButtonTool14.SharedProps.AppearancesSmall.Appearance = Appearance12
        ButtonTool14.SharedProps.Caption = "&Clear"
        ButtonTool14.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance2.Image = My.Resources.Resources.Exit_16x16
        ButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool4.SharedProps.Caption = "E&xit"
        ButtonTool4.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance3.Image = My.Resources.Resources.XP_Activity
        PopupMenuTool3.SharedProps.AppearancesSmall.Appearance = Appearance3
        PopupMenuTool3.SharedProps.Caption = "Activiti&es"
        PopupMenuTool3.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        ButtonTool18.InstanceProps.IsFirstInGroup = True
        ButtonTool84.InstanceProps.IsFirstInGroup = True
        PopupMenuTool21.InstanceProps.IsFirstInGroup = True
        PopupMenuTool3.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool7, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool23, ButtonTool24, ButtonTool26, ButtonTool27, ButtonTool29, ButtonTool84, PopupMenuTool21})
        Appearance17.Image = My.Resources.Resources.XP_Customer
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance17
        ButtonTool8.SharedProps.Caption = "Edit Customer Information"
        Appearance25.Image = My.Resources.Resources.Dispatch_16x16
        ButtonTool21.SharedProps.AppearancesSmall.Appearance = Appearance25
        ButtonTool21.SharedProps.Caption = "Create Dispatch"
        Appearance26.Image = My.Resources.Resources.XP_Agreement
        ButtonTool22.SharedProps.AppearancesSmall.Appearance = Appearance26
        ButtonTool22.SharedProps.Caption = "Create an Agreement"
        Appearance37.Image = My.Resources.Resources.XP_Equipment
        ButtonTool25.SharedProps.AppearancesSmall.Appearance = Appearance37
        ButtonTool25.SharedProps.Caption = "Enter Equipment"
        Appearance27.Image = My.Resources.Resources.XP_Sales
        ButtonTool28.SharedProps.AppearancesSmall.Appearance = Appearance27
        ButtonTool28.SharedProps.Caption = "Create an Invoice"
        Appearance20.Image = CType(resources.GetObject("Appearance20.Image"), Object)
        ButtonTool30.SharedProps.AppearancesLarge.Appearance = Appearance20
        Appearance1.Image = My.Resources.Resources.XP_Statement
        ButtonTool30.SharedProps.AppearancesSmall.Appearance = Appearance1
        ButtonTool30.SharedProps.Caption = "Display Statement"
        ButtonTool31.SharedProps.Caption = "Collection Manager"
        ButtonTool34.SharedProps.Caption = "Cancel Payments/Credits"
        Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        ButtonTool36.SharedProps.AppearancesSmall.Appearance = Appearance15
        ButtonTool36.SharedProps.Caption = "Agreements"
        ButtonTool36.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance35.Image = My.Resources.Resources.Dispatch_16x16
        ButtonTool43.SharedProps.AppearancesSmall.Appearance = Appearance35
        ButtonTool43.SharedProps.Caption = "Dispa&tch"
        ButtonTool43.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance5.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        ButtonTool85.SharedProps.AppearancesLarge.Appearance = Appearance5
        Appearance19.Image = My.Resources.Resources.XPRefresh
        ButtonTool85.SharedProps.AppearancesSmall.Appearance = Appearance19
        ButtonTool85.SharedProps.Caption = "Refresh"
        ButtonTool85.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        ButtonTool85.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F5
        Appearance29.Image = My.Resources.Resources.XP_Quote
        ButtonTool91.SharedProps.AppearancesSmall.Appearance = Appearance29
        ButtonTool91.SharedProps.Caption = "Create a Quote"
        PopupMenuTool22.SharedProps.Caption = "Layout"
        ButtonTool54.InstanceProps.IsFirstInGroup = True
        PopupMenuTool22.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool40, ButtonTool41, ButtonTool42, ButtonTool54, ButtonTool55, ButtonTool56, ButtonTool57, ButtonTool58})
        ButtonTool44.SharedProps.Caption = "Unlock Layout"
        ButtonTool45.SharedProps.Caption = "Load"
        ButtonTool46.SharedProps.Caption = "Save"
        ButtonTool47.SharedProps.Caption = "Tabbed Windowed Hybrid (1280 x 1024)"
        ButtonTool48.SharedProps.Caption = "Windowed (1280 x 1024)"
        ButtonTool49.SharedProps.Caption = "Tabbed Windowed Hybrid (1024 x 768)"
        ButtonTool50.SharedProps.Caption = "Tabbed (1024x768)"
        ButtonTool51.SharedProps.Caption = "Tabbed (800x600)"
        Appearance28.Image = My.Resources.Resources.XP_Credit_Memo
        ButtonTool52.SharedProps.AppearancesSmall.Appearance = Appearance28
        ButtonTool52.SharedProps.Caption = "Create a Credit Memo"
        Appearance21.Image = My.Resources.Resources.XP_Payments
        ButtonTool53.SharedProps.AppearancesSmall.Appearance = Appearance21
        ButtonTool53.SharedProps.Caption = "Enter Payments"
        Me.tb.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool15, ButtonTool14, ButtonTool4, PopupMenuTool3, ButtonTool8, ButtonTool21, ButtonTool22, ButtonTool25, ButtonTool28, ButtonTool30, ButtonTool31, ButtonTool34, ButtonTool36, ButtonTool43, ButtonTool85, ButtonTool91, PopupMenuTool22, ButtonTool44, ButtonTool45, ButtonTool46, ButtonTool47, ButtonTool48, ButtonTool49, ButtonTool50, ButtonTool51, ButtonTool52, ButtonTool53})
        '
        '_frmQualification_Toolbars_Dock_Area_Right
        '
        Me._frmQualification_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmQualification_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmQualification_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmQualification_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmQualification_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(788, 24)
        Me._frmQualification_Toolbars_Dock_Area_Right.Name = "_frmQualification_Toolbars_Dock_Area_Right"
        Me._frmQualification_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 390)
        Me._frmQualification_Toolbars_Dock_Area_Right.ToolbarsManager = Me.tb
        '
        '_frmQualification_Toolbars_Dock_Area_Top
        '
        Me._frmQualification_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmQualification_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmQualification_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmQualification_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmQualification_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmQualification_Toolbars_Dock_Area_Top.Name = "_frmQualification_Toolbars_Dock_Area_Top"
        Me._frmQualification_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(788, 24)
        Me._frmQualification_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tb
        '
        '_frmQualification_Toolbars_Dock_Area_Bottom
        '
        Me._frmQualification_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmQualification_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmQualification_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmQualification_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmQualification_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 414)
        Me._frmQualification_Toolbars_Dock_Area_Bottom.Name = "_frmQualification_Toolbars_Dock_Area_Bottom"
        Me._frmQualification_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(788, 0)
        Me._frmQualification_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.tb
        '
        'udm
        '
        Me.udm.DefaultPaneSettings.AllowClose = Infragistics.Win.DefaultableBoolean.[False]
        Me.udm.DefaultPaneSettings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        DockAreaPane1.DockedBefore = New System.Guid("eed42a4c-c26a-40bf-a05c-6ac7874f13f9")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(21, 196)
        DockableControlPane1.Control = Me.pnlCustomer
        DockableControlPane1.FlyoutSize = New System.Drawing.Size(-1, 79)
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(7, 6, 708, 60)
        DockableControlPane1.Size = New System.Drawing.Size(100, 100)
        DockableControlPane1.Text = "Customer && Location"
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1})
        DockAreaPane1.Size = New System.Drawing.Size(788, 76)
        DockAreaPane2.DockedBefore = New System.Guid("5ba89e0e-a8f8-4431-9929-f5c49442891a")
        DockableControlPane2.Control = Me.fgHistory
        DockableControlPane2.FlyoutSize = New System.Drawing.Size(-1, 95)
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(12, 551, 560, 80)
        DockableControlPane2.Size = New System.Drawing.Size(100, 100)
        DockableControlPane2.Text = "History"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane2})
        DockAreaPane2.Size = New System.Drawing.Size(788, 95)
        DockAreaPane3.DockedBefore = New System.Guid("836fc97c-b175-4488-a0c2-de33dd5a3906")
        DockableControlPane3.Control = Me.fgInvoice
        DockableControlPane3.FlyoutSize = New System.Drawing.Size(-1, 95)
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(645, 508, 540, 82)
        DockableControlPane3.Pinned = False
        DockableControlPane3.Size = New System.Drawing.Size(100, 100)
        DockableControlPane3.Text = "Invoices && Quotes"
        DockAreaPane3.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane3})
        DockAreaPane3.Size = New System.Drawing.Size(1201, 95)
        DockAreaPane4.DockedBefore = New System.Guid("c23ade5e-02cd-4bd2-919c-e7e878941807")
        DockableControlPane4.Control = Me.ctlDispatchList
        DockableControlPane4.FlyoutSize = New System.Drawing.Size(-1, 95)
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(182, 89, 595, 199)
        DockableControlPane4.Pinned = False
        DockableControlPane4.Size = New System.Drawing.Size(100, 100)
        DockableControlPane4.Text = "Dispatches"
        DockAreaPane4.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane4})
        DockAreaPane4.Size = New System.Drawing.Size(1201, 95)
        DockAreaPane5.DockedBefore = New System.Guid("f62cb6e7-1ef2-4e45-968c-dd481b25b696")
        DockableControlPane5.Control = Me.ctlEquipmentGrid
        DockableControlPane5.FlyoutSize = New System.Drawing.Size(-1, 95)
        DockableControlPane5.OriginalControlBounds = New System.Drawing.Rectangle(39, 27, 730, 293)
        DockableControlPane5.Pinned = False
        DockableControlPane5.Size = New System.Drawing.Size(100, 100)
        DockableControlPane5.Text = "Equipment"
        DockAreaPane5.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane5})
        DockAreaPane5.Size = New System.Drawing.Size(1201, 95)
        DockAreaPane6.DockedBefore = New System.Guid("f3ffd3f1-32bf-448d-84a9-4a9ebea6bc0d")
        DockableControlPane6.Control = Me.ctlAgreements
        DockableControlPane6.FlyoutSize = New System.Drawing.Size(-1, 316)
        DockableControlPane6.OriginalControlBounds = New System.Drawing.Rectangle(54, 46, 653, 335)
        DockableControlPane6.Pinned = False
        DockableControlPane6.Size = New System.Drawing.Size(100, 100)
        DockableControlPane6.Text = "Agreement Detail"
        DockAreaPane6.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane6})
        DockAreaPane6.Size = New System.Drawing.Size(1201, 384)
        DockAreaPane7.DockedBefore = New System.Guid("7ce80211-6c4a-4af2-b6a0-87dc1f4c9668")
        DockableControlPane7.Control = Me.fgSort
        DockableControlPane7.FlyoutSize = New System.Drawing.Size(-1, 95)
        DockableControlPane7.OriginalControlBounds = New System.Drawing.Rectangle(762, 331, 427, 128)
        DockableControlPane7.Pinned = False
        DockableControlPane7.Size = New System.Drawing.Size(100, 100)
        DockableControlPane7.Text = "Sort Codes"
        DockAreaPane7.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane7})
        DockAreaPane7.Size = New System.Drawing.Size(1201, 95)
        DockAreaPane8.DockedBefore = New System.Guid("12c48247-f8fe-4e1c-bf54-750a4718285c")
        DockableControlPane8.Control = Me.pnlCustomFields
        DockableControlPane8.FlyoutSize = New System.Drawing.Size(-1, 339)
        DockableControlPane8.OriginalControlBounds = New System.Drawing.Rectangle(111, 6, 668, 126)
        DockableControlPane8.Pinned = False
        DockableControlPane8.Size = New System.Drawing.Size(100, 100)
        DockableControlPane8.Text = "Custom Fields"
        DockAreaPane8.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane8})
        DockAreaPane8.Size = New System.Drawing.Size(1201, 95)
        DockAreaPane9.DockedBefore = New System.Guid("8de43f29-4f30-4985-8a13-a5c08e99eaf4")
        DockableControlPane9.Control = Me.ctlAttachedDocuments
        DockableControlPane9.FlyoutSize = New System.Drawing.Size(-1, 106)
        DockableControlPane9.OriginalControlBounds = New System.Drawing.Rectangle(425, 72, 736, 299)
        DockableControlPane9.Pinned = False
        DockableControlPane9.Size = New System.Drawing.Size(100, 100)
        DockableControlPane9.Text = "Attached Documents"
        DockAreaPane9.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane9})
        DockAreaPane9.Size = New System.Drawing.Size(1201, 95)
        DockAreaPane10.DockedBefore = New System.Guid("0189ee25-506e-443c-a2d6-846641e8ef14")
        DockAreaPane10.FloatingLocation = New System.Drawing.Point(21, 196)
        DockAreaPane10.Size = New System.Drawing.Size(744, 95)
        DockAreaPane11.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane11.DockedBefore = New System.Guid("54b6a1b3-9ef4-4eab-91a8-6dedbb3a2834")
        DockAreaPane11.FloatingLocation = New System.Drawing.Point(78, 291)
        DockableControlPane12.Control = Me.pnlGeneral
        DockableControlPane12.FlyoutSize = New System.Drawing.Size(-1, 234)
        DockableControlPane12.OriginalControlBounds = New System.Drawing.Rectangle(807, 240, 387, 208)
        DockableControlPane12.Pinned = False
        DockableControlPane12.Size = New System.Drawing.Size(100, 100)
        DockableControlPane12.Text = "General"
        DockAreaPane11.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane12})
        DockAreaPane11.Size = New System.Drawing.Size(788, 99)
        DockAreaPane12.DockedBefore = New System.Guid("b90c5cd2-7111-4824-a182-6bf17f1eb072")
        DockableControlPane13.Control = Me.pnlLocationNotes
        DockableControlPane13.FlyoutSize = New System.Drawing.Size(-1, 95)
        DockableControlPane13.OriginalControlBounds = New System.Drawing.Rectangle(153, 176, 200, 100)
        DockableControlPane13.Pinned = False
        DockableControlPane13.Size = New System.Drawing.Size(100, 100)
        DockableControlPane13.Text = "Location Notes"
        DockAreaPane12.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane13})
        DockAreaPane12.Size = New System.Drawing.Size(744, 95)
        DockAreaPane13.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane13.DockedBefore = New System.Guid("2abb6a4e-9771-49cd-a449-6ee62ef9827d")
        DockableControlPane14.Control = Me.pnlAgreements
        DockableControlPane14.FlyoutSize = New System.Drawing.Size(-1, 103)
        DockableControlPane14.OriginalControlBounds = New System.Drawing.Rectangle(208, 311, 154, 58)
        DockableControlPane14.Pinned = False
        DockableControlPane14.Size = New System.Drawing.Size(100, 100)
        DockableControlPane14.Text = "Agreement Summary"
        DockableControlPane15.Control = Me.pnlAddressInfo
        DockableControlPane15.FlyoutSize = New System.Drawing.Size(-1, 201)
        DockableControlPane15.OriginalControlBounds = New System.Drawing.Rectangle(85, 225, 539, 135)
        DockableControlPane15.Pinned = False
        DockableControlPane15.Size = New System.Drawing.Size(100, 100)
        DockableControlPane15.Text = "Address Information"
        DockAreaPane13.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane14, DockableControlPane15})
        DockAreaPane13.Size = New System.Drawing.Size(788, 103)
        DockableControlPane16.Control = Me.pnlBalances
        DockableControlPane16.FlyoutSize = New System.Drawing.Size(95, -1)
        DockableControlPane16.OriginalControlBounds = New System.Drawing.Rectangle(290, 199, 223, 86)
        DockableControlPane16.Size = New System.Drawing.Size(100, 100)
        DockableControlPane16.Text = "Aging Balance"
        DockAreaPane14.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane16})
        DockAreaPane14.Size = New System.Drawing.Size(788, 139)
        Me.udm.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5, DockAreaPane6, DockAreaPane7, DockAreaPane8, DockAreaPane9, DockAreaPane10, DockAreaPane11, DockAreaPane12, DockAreaPane13, DockAreaPane14})
        Me.udm.HostControl = Me
        Me.udm.ShowCloseButton = False
        Appearance14.BackColor = System.Drawing.Color.DarkGray
        Me.udm.SplitterBarAppearance = Appearance14
        Me.udm.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.Office2003
        '
        '_frmQualificationUnpinnedTabAreaLeft
        '
        Me._frmQualificationUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._frmQualificationUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._frmQualificationUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 24)
        Me._frmQualificationUnpinnedTabAreaLeft.Name = "_frmQualificationUnpinnedTabAreaLeft"
        Me._frmQualificationUnpinnedTabAreaLeft.Owner = Me.udm
        Me._frmQualificationUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 390)
        Me._frmQualificationUnpinnedTabAreaLeft.TabIndex = 6
        '
        '_frmQualificationUnpinnedTabAreaRight
        '
        Me._frmQualificationUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._frmQualificationUnpinnedTabAreaRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._frmQualificationUnpinnedTabAreaRight.Location = New System.Drawing.Point(788, 24)
        Me._frmQualificationUnpinnedTabAreaRight.Name = "_frmQualificationUnpinnedTabAreaRight"
        Me._frmQualificationUnpinnedTabAreaRight.Owner = Me.udm
        Me._frmQualificationUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 390)
        Me._frmQualificationUnpinnedTabAreaRight.TabIndex = 7
        '
        '_frmQualificationUnpinnedTabAreaTop
        '
        Me._frmQualificationUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._frmQualificationUnpinnedTabAreaTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._frmQualificationUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 24)
        Me._frmQualificationUnpinnedTabAreaTop.Name = "_frmQualificationUnpinnedTabAreaTop"
        Me._frmQualificationUnpinnedTabAreaTop.Owner = Me.udm
        Me._frmQualificationUnpinnedTabAreaTop.Size = New System.Drawing.Size(788, 22)
        Me._frmQualificationUnpinnedTabAreaTop.TabIndex = 8
        '
        '_frmQualificationUnpinnedTabAreaBottom
        '
        Me._frmQualificationUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._frmQualificationUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._frmQualificationUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 392)
        Me._frmQualificationUnpinnedTabAreaBottom.Name = "_frmQualificationUnpinnedTabAreaBottom"
        Me._frmQualificationUnpinnedTabAreaBottom.Owner = Me.udm
        Me._frmQualificationUnpinnedTabAreaBottom.Size = New System.Drawing.Size(788, 22)
        Me._frmQualificationUnpinnedTabAreaBottom.TabIndex = 9
        '
        '_frmQualificationAutoHideControl
        '
        Me._frmQualificationAutoHideControl.Controls.Add(Me.DockableWindow4)
        Me._frmQualificationAutoHideControl.Controls.Add(Me.DockableWindow5)
        Me._frmQualificationAutoHideControl.Controls.Add(Me.DockableWindow9)
        Me._frmQualificationAutoHideControl.Controls.Add(Me.DockableWindow12)
        Me._frmQualificationAutoHideControl.Controls.Add(Me.DockableWindow1)
        Me._frmQualificationAutoHideControl.Controls.Add(Me.DockableWindow3)
        Me._frmQualificationAutoHideControl.Controls.Add(Me.DockableWindow2)
        Me._frmQualificationAutoHideControl.Controls.Add(Me.DockableWindow11)
        Me._frmQualificationAutoHideControl.Controls.Add(Me.DockableWindow13)
        Me._frmQualificationAutoHideControl.Controls.Add(Me.DockableWindow7)
        Me._frmQualificationAutoHideControl.Controls.Add(Me.DockableWindow10)
        Me._frmQualificationAutoHideControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._frmQualificationAutoHideControl.Location = New System.Drawing.Point(0, 292)
        Me._frmQualificationAutoHideControl.Name = "_frmQualificationAutoHideControl"
        Me._frmQualificationAutoHideControl.Owner = Me.udm
        Me._frmQualificationAutoHideControl.Size = New System.Drawing.Size(788, 100)
        Me._frmQualificationAutoHideControl.TabIndex = 10
        '
        'DockableWindow6
        '
        Me.DockableWindow6.Controls.Add(Me.pnlCustomer)
        Me.DockableWindow6.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow6.Name = "DockableWindow6"
        Me.DockableWindow6.Owner = Me.udm
        Me.DockableWindow6.Size = New System.Drawing.Size(788, 76)
        Me.DockableWindow6.TabIndex = 55
        '
        'DockableWindow8
        '
        Me.DockableWindow8.Controls.Add(Me.fgHistory)
        Me.DockableWindow8.Location = New System.Drawing.Point(0, 5)
        Me.DockableWindow8.Name = "DockableWindow8"
        Me.DockableWindow8.Owner = Me.udm
        Me.DockableWindow8.Size = New System.Drawing.Size(788, 95)
        Me.DockableWindow8.TabIndex = 56
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.fgInvoice)
        Me.DockableWindow4.Location = New System.Drawing.Point(0, 5)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.udm
        Me.DockableWindow4.Size = New System.Drawing.Size(788, 95)
        Me.DockableWindow4.TabIndex = 57
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.ctlDispatchList)
        Me.DockableWindow5.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.udm
        Me.DockableWindow5.Size = New System.Drawing.Size(788, 103)
        Me.DockableWindow5.TabIndex = 58
        '
        'DockableWindow9
        '
        Me.DockableWindow9.Controls.Add(Me.ctlEquipmentGrid)
        Me.DockableWindow9.Location = New System.Drawing.Point(0, 5)
        Me.DockableWindow9.Name = "DockableWindow9"
        Me.DockableWindow9.Owner = Me.udm
        Me.DockableWindow9.Size = New System.Drawing.Size(788, 201)
        Me.DockableWindow9.TabIndex = 59
        '
        'DockableWindow12
        '
        Me.DockableWindow12.Controls.Add(Me.ctlAgreements)
        Me.DockableWindow12.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow12.Name = "DockableWindow12"
        Me.DockableWindow12.Owner = Me.udm
        Me.DockableWindow12.Size = New System.Drawing.Size(788, 76)
        Me.DockableWindow12.TabIndex = 60
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.fgSort)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 5)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.udm
        Me.DockableWindow1.Size = New System.Drawing.Size(788, 95)
        Me.DockableWindow1.TabIndex = 61
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.pnlCustomFields)
        Me.DockableWindow3.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.udm
        Me.DockableWindow3.Size = New System.Drawing.Size(788, 76)
        Me.DockableWindow3.TabIndex = 62
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.ctlAttachedDocuments)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 5)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.udm
        Me.DockableWindow2.Size = New System.Drawing.Size(788, 95)
        Me.DockableWindow2.TabIndex = 63
        '
        'DockableWindow11
        '
        Me.DockableWindow11.Controls.Add(Me.pnlGeneral)
        Me.DockableWindow11.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow11.Name = "DockableWindow11"
        Me.DockableWindow11.Owner = Me.udm
        Me.DockableWindow11.Size = New System.Drawing.Size(788, 76)
        Me.DockableWindow11.TabIndex = 64
        '
        'DockableWindow13
        '
        Me.DockableWindow13.Controls.Add(Me.pnlLocationNotes)
        Me.DockableWindow13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DockableWindow13.Location = New System.Drawing.Point(0, 5)
        Me.DockableWindow13.Name = "DockableWindow13"
        Me.DockableWindow13.Owner = Me.udm
        Me.DockableWindow13.Size = New System.Drawing.Size(788, 95)
        Me.DockableWindow13.TabIndex = 65
        '
        'DockableWindow7
        '
        Me.DockableWindow7.Controls.Add(Me.pnlAgreements)
        Me.DockableWindow7.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow7.Name = "DockableWindow7"
        Me.DockableWindow7.Owner = Me.udm
        Me.DockableWindow7.Size = New System.Drawing.Size(788, 76)
        Me.DockableWindow7.TabIndex = 66
        '
        'DockableWindow10
        '
        Me.DockableWindow10.Controls.Add(Me.pnlAddressInfo)
        Me.DockableWindow10.Location = New System.Drawing.Point(0, 5)
        Me.DockableWindow10.Name = "DockableWindow10"
        Me.DockableWindow10.Owner = Me.udm
        Me.DockableWindow10.Size = New System.Drawing.Size(788, 95)
        Me.DockableWindow10.TabIndex = 67
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow6)
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(0, 46)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.udm
        Me.WindowDockingArea1.Size = New System.Drawing.Size(788, 81)
        Me.WindowDockingArea1.TabIndex = 11
        '
        'DockableWindow14
        '
        Me.DockableWindow14.Controls.Add(Me.pnlBalances)
        Me.DockableWindow14.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow14.Name = "DockableWindow14"
        Me.DockableWindow14.Owner = Me.udm
        Me.DockableWindow14.Size = New System.Drawing.Size(788, 139)
        Me.DockableWindow14.TabIndex = 68
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Controls.Add(Me.DockableWindow8)
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(0, 292)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.udm
        Me.WindowDockingArea2.Size = New System.Drawing.Size(788, 100)
        Me.WindowDockingArea2.TabIndex = 12
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(0, 541)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.udm
        Me.WindowDockingArea6.Size = New System.Drawing.Size(1201, 100)
        Me.WindowDockingArea6.TabIndex = 16
        '
        'WindowDockingArea8
        '
        Me.WindowDockingArea8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.WindowDockingArea8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea8.Location = New System.Drawing.Point(0, 541)
        Me.WindowDockingArea8.Name = "WindowDockingArea8"
        Me.WindowDockingArea8.Owner = Me.udm
        Me.WindowDockingArea8.Size = New System.Drawing.Size(1201, 100)
        Me.WindowDockingArea8.TabIndex = 18
        '
        'WindowDockingArea9
        '
        Me.WindowDockingArea9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.WindowDockingArea9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea9.Location = New System.Drawing.Point(0, 252)
        Me.WindowDockingArea9.Name = "WindowDockingArea9"
        Me.WindowDockingArea9.Owner = Me.udm
        Me.WindowDockingArea9.Size = New System.Drawing.Size(1201, 100)
        Me.WindowDockingArea9.TabIndex = 19
        '
        'WindowDockingArea10
        '
        Me.WindowDockingArea10.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.WindowDockingArea10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea10.Location = New System.Drawing.Point(0, 541)
        Me.WindowDockingArea10.Name = "WindowDockingArea10"
        Me.WindowDockingArea10.Owner = Me.udm
        Me.WindowDockingArea10.Size = New System.Drawing.Size(1201, 389)
        Me.WindowDockingArea10.TabIndex = 20
        '
        'WindowDockingArea11
        '
        Me.WindowDockingArea11.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.WindowDockingArea11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea11.Location = New System.Drawing.Point(0, 541)
        Me.WindowDockingArea11.Name = "WindowDockingArea11"
        Me.WindowDockingArea11.Owner = Me.udm
        Me.WindowDockingArea11.Size = New System.Drawing.Size(1201, 100)
        Me.WindowDockingArea11.TabIndex = 21
        '
        'WindowDockingArea12
        '
        Me.WindowDockingArea12.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.WindowDockingArea12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea12.Location = New System.Drawing.Point(0, 541)
        Me.WindowDockingArea12.Name = "WindowDockingArea12"
        Me.WindowDockingArea12.Owner = Me.udm
        Me.WindowDockingArea12.Size = New System.Drawing.Size(1201, 100)
        Me.WindowDockingArea12.TabIndex = 22
        '
        'WindowDockingArea13
        '
        Me.WindowDockingArea13.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.WindowDockingArea13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea13.Location = New System.Drawing.Point(8, 8)
        Me.WindowDockingArea13.Name = "WindowDockingArea13"
        Me.WindowDockingArea13.Owner = Me.udm
        Me.WindowDockingArea13.Size = New System.Drawing.Size(1201, 100)
        Me.WindowDockingArea13.TabIndex = 0
        '
        'WindowDockingArea14
        '
        Me.WindowDockingArea14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea14.Location = New System.Drawing.Point(0, 28)
        Me.WindowDockingArea14.Name = "WindowDockingArea14"
        Me.WindowDockingArea14.Owner = Me.udm
        Me.WindowDockingArea14.Size = New System.Drawing.Size(744, 95)
        Me.WindowDockingArea14.TabIndex = 27
        '
        'WindowDockingArea15
        '
        Me.WindowDockingArea15.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea15.Location = New System.Drawing.Point(0, 130)
        Me.WindowDockingArea15.Name = "WindowDockingArea15"
        Me.WindowDockingArea15.Owner = Me.udm
        Me.WindowDockingArea15.Size = New System.Drawing.Size(788, 104)
        Me.WindowDockingArea15.TabIndex = 29
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(0, 293)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.udm
        Me.WindowDockingArea3.Size = New System.Drawing.Size(744, 100)
        Me.WindowDockingArea3.TabIndex = 36
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(0, 234)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.udm
        Me.WindowDockingArea5.Size = New System.Drawing.Size(788, 108)
        Me.WindowDockingArea5.TabIndex = 43
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Controls.Add(Me.DockableWindow14)
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea7.Location = New System.Drawing.Point(0, 127)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        Me.WindowDockingArea7.Owner = Me.udm
        Me.WindowDockingArea7.Size = New System.Drawing.Size(788, 144)
        Me.WindowDockingArea7.TabIndex = 50
        '
        'Activities
        '
        Me.Activities.Toolbar = Me.tb
        '
        'frmQualification
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(788, 414)
        Me.Controls.Add(Me._frmQualificationAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea6)
        Me.Controls.Add(Me.WindowDockingArea8)
        Me.Controls.Add(Me.WindowDockingArea9)
        Me.Controls.Add(Me.WindowDockingArea10)
        Me.Controls.Add(Me.WindowDockingArea11)
        Me.Controls.Add(Me.WindowDockingArea12)
        Me.Controls.Add(Me.WindowDockingArea13)
        Me.Controls.Add(Me.WindowDockingArea15)
        Me.Controls.Add(Me.WindowDockingArea3)
        Me.Controls.Add(Me.WindowDockingArea5)
        Me.Controls.Add(Me.WindowDockingArea7)
        Me.Controls.Add(Me.WindowDockingArea2)
        Me.Controls.Add(Me.WindowDockingArea1)
        Me.Controls.Add(Me._frmQualificationUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._frmQualificationUnpinnedTabAreaTop)
        Me.Controls.Add(Me._frmQualificationUnpinnedTabAreaLeft)
        Me.Controls.Add(Me._frmQualificationUnpinnedTabAreaRight)
        Me.Controls.Add(Me._frmQualification_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmQualification_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmQualification_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmQualification_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmQualification"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Qualify"
        Me.pnlCustomer.ResumeLayout(False)
        Me.pnlCustomer.PerformLayout()
        CType(Me.fgInvoice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.menuInvoice.ResumeLayout(False)
        CType(Me.fgSort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCustomFields.ResumeLayout(False)
        Me.pnlGeneral.ResumeLayout(False)
        Me.pnlGeneral.PerformLayout()
        Me.pnlLocationNotes.ResumeLayout(False)
        Me.pnlLocationNotes.PerformLayout()
        Me.pnlAgreements.ResumeLayout(False)
        Me.pnlAgreements.PerformLayout()
        Me.pnlAddressInfo.ResumeLayout(False)
        Me.tcAddress.ResumeLayout(False)
        Me.tabLocation.ResumeLayout(False)
        CType(Me.fgContacts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuCopyLocContact.ResumeLayout(False)
        Me.mnuCopyLocAddr.ResumeLayout(False)
        Me.tabBilling.ResumeLayout(False)
        CType(Me.fgContactsBilling, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuCopyBillContact.ResumeLayout(False)
        Me.mnuCopyBillAddr.ResumeLayout(False)
        Me.pnlBalances.ResumeLayout(False)
        Me.menuHistory.ResumeLayout(False)
        CType(Me.tb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udm, System.ComponentModel.ISupportInitialize).EndInit()
        Me._frmQualificationAutoHideControl.ResumeLayout(False)
        Me.DockableWindow6.ResumeLayout(False)
        Me.DockableWindow8.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.DockableWindow5.ResumeLayout(False)
        Me.DockableWindow9.ResumeLayout(False)
        Me.DockableWindow12.ResumeLayout(False)
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow11.ResumeLayout(False)
        Me.DockableWindow13.ResumeLayout(False)
        Me.DockableWindow7.ResumeLayout(False)
        Me.DockableWindow10.ResumeLayout(False)
        Me.WindowDockingArea1.ResumeLayout(False)
        Me.DockableWindow14.ResumeLayout(False)
        Me.WindowDockingArea2.ResumeLayout(False)
        Me.WindowDockingArea7.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
