<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDispatchEntryMockup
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDispatchEntryMockup))
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Draw Tool")
        Dim OptionSet2 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Transparent")
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save and New")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Email")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Activities")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exit")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EDB")
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Qualify")
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Customer")
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exit")
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Display Call on Dispatch Board")
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Activities")
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Display Call on Dispatch Board")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Qualify a Customer")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit Customer Information")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create an Invoice")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create a Quote")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Optimized Dispatch Into Route")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Display Statement")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("View Ordered Parts")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Order Parts")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create Purchase Order")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("View Sub Tasks")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Qualify a Customer")
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit Customer Information")
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create an Invoice")
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Display Statement")
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Optimized Dispatch Into Route")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("View Ordered Parts")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Order Parts")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create Purchase Order")
        Dim Appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("View Sub Tasks")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Email")
        Dim Appearance53 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance54 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create a Quote")
        Dim Appearance55 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Invoice")
        Dim Appearance56 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save and New")
        Dim Appearance57 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.cbLocation = New ObnoFen.ctlADOFillCombo()
        Me.txtCustomer = New ObnoFen.AutoFillCustomer()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDispatch = New ObnoFen.ctlAutoFillText()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.pnlLocationAddress = New System.Windows.Forms.Panel()
        Me.fgContacts = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblLocAddr = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.pnlBillingAddress = New System.Windows.Forms.Panel()
        Me.cbBillLocation = New ObnoFen.ctlADOFillCombo()
        Me.lblBillAddr = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.txtNotes = New ObnoFen.SpellCheckNotes()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.CtlDateEditor1 = New ObnoFen.ctlDateEditor()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtInvoice = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CtlADOFillCombo2 = New ObnoFen.ctlADOFillCombo()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.deDateEditor = New ObnoFen.ctlDateEditor()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CtlADOFillCombo1 = New ObnoFen.ctlADOFillCombo()
        Me.txtCalledInBy = New System.Windows.Forms.TextBox()
        Me.lblPriority = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.cbPriority = New ObnoFen.ctlADOFillCombo()
        Me.lblSalesSort = New System.Windows.Forms.Label()
        Me.lblJob = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cbType = New ObnoFen.ctlADOFillCombo()
        Me.lblPO = New System.Windows.Forms.Label()
        Me.cbAgreement = New ObnoFen.ctlADOFillCombo()
        Me.txtPO = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtJob = New ObnoFen.ctlAutoFillText()
        Me.cbSalesSort = New ObnoFen.ctlADOFillCombo()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tb = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.fgJournal = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlLocationAddress.SuspendLayout()
        CType(Me.fgContacts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBillingAddress.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.CtlDateEditor1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.deDateEditor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.tb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.fgJournal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cbLocation
        '
        Me.cbLocation.Colors = False
        Me.cbLocation.FormattingEnabled = True
        Me.cbLocation.Location = New System.Drawing.Point(524, 25)
        Me.cbLocation.Name = "cbLocation"
        Me.cbLocation.RequireListEntry = False
        Me.cbLocation.Size = New System.Drawing.Size(248, 21)
        Me.cbLocation.TabIndex = 19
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
        Me.txtCustomer.Location = New System.Drawing.Point(217, 25)
        Me.txtCustomer.MaxLength = 32767
        Me.txtCustomer.Name = "txtCustomer"
        Me.txtCustomer.Number = ""
        Me.txtCustomer.ReadOnly = False
        Me.txtCustomer.SelectedText = ""
        Me.txtCustomer.SelectionLength = 0
        Me.txtCustomer.SelectionStart = 0
        Me.txtCustomer.Size = New System.Drawing.Size(301, 20)
        Me.txtCustomer.TabIndex = 18
        Me.txtCustomer.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtCustomer.Value = Nothing
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(521, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 13)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Location"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(214, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Customer"
        '
        'txtDispatch
        '
        Me.txtDispatch.AcceptsReturn = False
        Me.txtDispatch.AcceptsTab = False
        Me.txtDispatch.AutoFillFilter = ""
        Me.txtDispatch.AutoFillFilterField = ""
        Me.txtDispatch.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDispatch.DisconnectedMode = False
        Me.txtDispatch.GridObject = Nothing
        Me.txtDispatch.HideSelection = True
        Me.txtDispatch.HighlightOnMouseDown = True
        Me.txtDispatch.Lines = New String(-1) {}
        Me.txtDispatch.Location = New System.Drawing.Point(12, 25)
        Me.txtDispatch.MaxLength = 15
        Me.txtDispatch.Name = "txtDispatch"
        Me.txtDispatch.ReadOnly = False
        Me.txtDispatch.RequireListEntry = False
        Me.txtDispatch.SelectedText = ""
        Me.txtDispatch.SelectionLength = 0
        Me.txtDispatch.SelectionStart = 0
        Me.txtDispatch.Size = New System.Drawing.Size(199, 20)
        Me.txtDispatch.TabIndex = 51
        Me.txtDispatch.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtDispatch.Value = Nothing
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(49, 13)
        Me.Label8.TabIndex = 52
        Me.Label8.Text = "Dispatch"
        '
        'pnlLocationAddress
        '
        Me.pnlLocationAddress.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.pnlLocationAddress.Controls.Add(Me.fgContacts)
        Me.pnlLocationAddress.Controls.Add(Me.lblLocAddr)
        Me.pnlLocationAddress.Controls.Add(Me.Label7)
        Me.pnlLocationAddress.Location = New System.Drawing.Point(350, 51)
        Me.pnlLocationAddress.Name = "pnlLocationAddress"
        Me.pnlLocationAddress.Size = New System.Drawing.Size(422, 87)
        Me.pnlLocationAddress.TabIndex = 54
        '
        'fgContacts
        '
        Me.fgContacts.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgContacts.AllowEditing = False
        Me.fgContacts.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgContacts.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgContacts.ColumnInfo = "2,0,0,0,0,85,Columns:0{Name:""Contact"";Style:""DataType:System.String;TextAlign:L" & _
            "eftCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Name:""Phone"";Style:""DataType:System.String;TextAlign:LeftCenter;" & _
            """;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgContacts.Dock = System.Windows.Forms.DockStyle.Right
        Me.fgContacts.ExtendLastCol = True
        Me.fgContacts.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.fgContacts.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgContacts.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fgContacts.Location = New System.Drawing.Point(243, 0)
        Me.fgContacts.Name = "fgContacts"
        Me.fgContacts.Rows.Count = 6
        Me.fgContacts.Rows.DefaultSize = 17
        Me.fgContacts.Rows.Fixed = 0
        Me.fgContacts.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.fgContacts.Size = New System.Drawing.Size(179, 87)
        Me.fgContacts.StyleInfo = resources.GetString("fgContacts.StyleInfo")
        Me.fgContacts.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.fgContacts.TabIndex = 58
        Me.fgContacts.TabStop = False
        '
        'lblLocAddr
        '
        Me.lblLocAddr.Location = New System.Drawing.Point(7, 28)
        Me.lblLocAddr.Name = "lblLocAddr"
        Me.lblLocAddr.Size = New System.Drawing.Size(229, 56)
        Me.lblLocAddr.TabIndex = 5
        Me.lblLocAddr.Text = "Address" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Goes" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Right" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Here" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblLocAddr.UseMnemonic = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(7, 7)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(105, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Location Address"
        '
        'pnlBillingAddress
        '
        Me.pnlBillingAddress.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.pnlBillingAddress.Controls.Add(Me.cbBillLocation)
        Me.pnlBillingAddress.Controls.Add(Me.lblBillAddr)
        Me.pnlBillingAddress.Controls.Add(Me.Label6)
        Me.pnlBillingAddress.Location = New System.Drawing.Point(12, 51)
        Me.pnlBillingAddress.Name = "pnlBillingAddress"
        Me.pnlBillingAddress.Size = New System.Drawing.Size(332, 87)
        Me.pnlBillingAddress.TabIndex = 53
        '
        'cbBillLocation
        '
        Me.cbBillLocation.Colors = False
        Me.cbBillLocation.FormattingEnabled = True
        Me.cbBillLocation.Location = New System.Drawing.Point(99, 4)
        Me.cbBillLocation.Name = "cbBillLocation"
        Me.cbBillLocation.RequireListEntry = False
        Me.cbBillLocation.Size = New System.Drawing.Size(227, 21)
        Me.cbBillLocation.TabIndex = 2
        Me.cbBillLocation.Value = ""
        '
        'lblBillAddr
        '
        Me.lblBillAddr.Location = New System.Drawing.Point(6, 28)
        Me.lblBillAddr.Name = "lblBillAddr"
        Me.lblBillAddr.Size = New System.Drawing.Size(320, 56)
        Me.lblBillAddr.TabIndex = 4
        Me.lblBillAddr.Text = "Address" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Goes" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Right" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Here" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblBillAddr.UseMnemonic = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 7)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(90, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Billing Address"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 176)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(784, 400)
        Me.TabControl1.TabIndex = 55
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel3)
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(776, 374)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtNotes
        '
        Me.txtNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNotes.Label = "Dispatch Notes"
        Me.txtNotes.Location = New System.Drawing.Point(290, 0)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.txtNotes.SelectedText = ""
        Me.txtNotes.SelectionLength = 0
        Me.txtNotes.SelectionStart = 0
        Me.txtNotes.Size = New System.Drawing.Size(480, 140)
        Me.txtNotes.TabIndex = 109
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.TextBox2)
        Me.Panel2.Controls.Add(Me.CtlDateEditor1)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.txtInvoice)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.CtlADOFillCombo2)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.TextBox1)
        Me.Panel2.Controls.Add(Me.deDateEditor)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.CtlADOFillCombo1)
        Me.Panel2.Controls.Add(Me.txtCalledInBy)
        Me.Panel2.Controls.Add(Me.lblPriority)
        Me.Panel2.Controls.Add(Me.lblType)
        Me.Panel2.Controls.Add(Me.cbPriority)
        Me.Panel2.Controls.Add(Me.lblSalesSort)
        Me.Panel2.Controls.Add(Me.lblJob)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.cbType)
        Me.Panel2.Controls.Add(Me.lblPO)
        Me.Panel2.Controls.Add(Me.cbAgreement)
        Me.Panel2.Controls.Add(Me.txtPO)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.txtJob)
        Me.Panel2.Controls.Add(Me.cbSalesSort)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(770, 228)
        Me.Panel2.TabIndex = 108
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(340, 194)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(30, 13)
        Me.Label10.TabIndex = 122
        Me.Label10.Text = "Time"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(340, 168)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(30, 13)
        Me.Label11.TabIndex = 121
        Me.Label11.Text = "Date"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(449, 191)
        Me.TextBox2.MaxLength = 20
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(147, 20)
        Me.TextBox2.TabIndex = 120
        '
        'CtlDateEditor1
        '
        Me.CtlDateEditor1.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
        Me.CtlDateEditor1.GridObject = Nothing
        Me.CtlDateEditor1.Location = New System.Drawing.Point(449, 164)
        Me.CtlDateEditor1.MaskInput = ""
        Me.CtlDateEditor1.Name = "CtlDateEditor1"
        Me.CtlDateEditor1.Size = New System.Drawing.Size(147, 21)
        Me.CtlDateEditor1.TabIndex = 119
        Me.CtlDateEditor1.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(340, 91)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(42, 13)
        Me.Label13.TabIndex = 118
        Me.Label13.Text = "Invoice"
        '
        'txtInvoice
        '
        Me.txtInvoice.Location = New System.Drawing.Point(450, 88)
        Me.txtInvoice.MaxLength = 10
        Me.txtInvoice.Name = "txtInvoice"
        Me.txtInvoice.Size = New System.Drawing.Size(146, 20)
        Me.txtInvoice.TabIndex = 117
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label9.Location = New System.Drawing.Point(340, 140)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(37, 13)
        Me.Label9.TabIndex = 116
        Me.Label9.Text = "Status"
        '
        'CtlADOFillCombo2
        '
        Me.CtlADOFillCombo2.Colors = False
        Me.CtlADOFillCombo2.FormattingEnabled = True
        Me.CtlADOFillCombo2.Location = New System.Drawing.Point(450, 137)
        Me.CtlADOFillCombo2.MaxLength = 6
        Me.CtlADOFillCombo2.Name = "CtlADOFillCombo2"
        Me.CtlADOFillCombo2.RequireListEntry = False
        Me.CtlADOFillCombo2.Size = New System.Drawing.Size(146, 21)
        Me.CtlADOFillCombo2.TabIndex = 115
        Me.CtlADOFillCombo2.Value = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 194)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(78, 13)
        Me.Label5.TabIndex = 114
        Me.Label5.Text = "Schedule Time"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 168)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 13)
        Me.Label4.TabIndex = 113
        Me.Label4.Text = "Schedule Date"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(96, 191)
        Me.TextBox1.MaxLength = 20
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(194, 20)
        Me.TextBox1.TabIndex = 112
        '
        'deDateEditor
        '
        Me.deDateEditor.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
        Me.deDateEditor.GridObject = Nothing
        Me.deDateEditor.Location = New System.Drawing.Point(96, 164)
        Me.deDateEditor.MaskInput = ""
        Me.deDateEditor.Name = "deDateEditor"
        Me.deDateEditor.Size = New System.Drawing.Size(194, 21)
        Me.deDateEditor.TabIndex = 110
        Me.deDateEditor.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label3.Location = New System.Drawing.Point(5, 140)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 109
        Me.Label3.Text = "Technician"
        '
        'CtlADOFillCombo1
        '
        Me.CtlADOFillCombo1.Colors = False
        Me.CtlADOFillCombo1.FormattingEnabled = True
        Me.CtlADOFillCombo1.Location = New System.Drawing.Point(96, 137)
        Me.CtlADOFillCombo1.MaxLength = 6
        Me.CtlADOFillCombo1.Name = "CtlADOFillCombo1"
        Me.CtlADOFillCombo1.RequireListEntry = False
        Me.CtlADOFillCombo1.Size = New System.Drawing.Size(194, 21)
        Me.CtlADOFillCombo1.TabIndex = 108
        Me.CtlADOFillCombo1.Value = ""
        '
        'txtCalledInBy
        '
        Me.txtCalledInBy.Location = New System.Drawing.Point(96, 8)
        Me.txtCalledInBy.MaxLength = 20
        Me.txtCalledInBy.Name = "txtCalledInBy"
        Me.txtCalledInBy.Size = New System.Drawing.Size(194, 20)
        Me.txtCalledInBy.TabIndex = 94
        '
        'lblPriority
        '
        Me.lblPriority.AutoSize = True
        Me.lblPriority.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblPriority.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriority.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblPriority.Location = New System.Drawing.Point(340, 37)
        Me.lblPriority.Name = "lblPriority"
        Me.lblPriority.Size = New System.Drawing.Size(38, 13)
        Me.lblPriority.TabIndex = 107
        Me.lblPriority.Text = "Priority"
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblType.Location = New System.Drawing.Point(7, 37)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(31, 13)
        Me.lblType.TabIndex = 103
        Me.lblType.Text = "Type"
        '
        'cbPriority
        '
        Me.cbPriority.Colors = False
        Me.cbPriority.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbPriority.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPriority.FormattingEnabled = True
        Me.cbPriority.Location = New System.Drawing.Point(449, 34)
        Me.cbPriority.Name = "cbPriority"
        Me.cbPriority.RequireListEntry = False
        Me.cbPriority.Size = New System.Drawing.Size(147, 21)
        Me.cbPriority.TabIndex = 98
        Me.cbPriority.Value = ""
        '
        'lblSalesSort
        '
        Me.lblSalesSort.AutoSize = True
        Me.lblSalesSort.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSalesSort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalesSort.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblSalesSort.Location = New System.Drawing.Point(7, 64)
        Me.lblSalesSort.Name = "lblSalesSort"
        Me.lblSalesSort.Size = New System.Drawing.Size(83, 13)
        Me.lblSalesSort.TabIndex = 105
        Me.lblSalesSort.Text = "Sales Sort Code"
        '
        'lblJob
        '
        Me.lblJob.AutoSize = True
        Me.lblJob.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblJob.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJob.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblJob.Location = New System.Drawing.Point(8, 90)
        Me.lblJob.Name = "lblJob"
        Me.lblJob.Size = New System.Drawing.Size(24, 13)
        Me.lblJob.TabIndex = 106
        Me.lblJob.Text = "Job"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(7, 11)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(63, 13)
        Me.Label14.TabIndex = 101
        Me.Label14.Text = "Called In By"
        '
        'cbType
        '
        Me.cbType.Colors = False
        Me.cbType.FormattingEnabled = True
        Me.cbType.Location = New System.Drawing.Point(96, 34)
        Me.cbType.Name = "cbType"
        Me.cbType.RequireListEntry = False
        Me.cbType.Size = New System.Drawing.Size(194, 21)
        Me.cbType.TabIndex = 95
        Me.cbType.Value = ""
        '
        'lblPO
        '
        Me.lblPO.AutoSize = True
        Me.lblPO.Location = New System.Drawing.Point(340, 64)
        Me.lblPO.Name = "lblPO"
        Me.lblPO.Size = New System.Drawing.Size(69, 13)
        Me.lblPO.TabIndex = 102
        Me.lblPO.Text = "Customer PO"
        '
        'cbAgreement
        '
        Me.cbAgreement.Colors = False
        Me.cbAgreement.FormattingEnabled = True
        Me.cbAgreement.Location = New System.Drawing.Point(449, 8)
        Me.cbAgreement.Name = "cbAgreement"
        Me.cbAgreement.RequireListEntry = False
        Me.cbAgreement.Size = New System.Drawing.Size(147, 21)
        Me.cbAgreement.TabIndex = 97
        Me.cbAgreement.Value = ""
        '
        'txtPO
        '
        Me.txtPO.Location = New System.Drawing.Point(450, 61)
        Me.txtPO.MaxLength = 20
        Me.txtPO.Name = "txtPO"
        Me.txtPO.Size = New System.Drawing.Size(146, 20)
        Me.txtPO.TabIndex = 99
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(340, 11)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(58, 13)
        Me.Label15.TabIndex = 104
        Me.Label15.Text = "Agreement"
        '
        'txtJob
        '
        Me.txtJob.AcceptsReturn = False
        Me.txtJob.AcceptsTab = False
        Me.txtJob.AutoFillFilter = ""
        Me.txtJob.AutoFillFilterField = ""
        Me.txtJob.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.txtJob.DisconnectedMode = False
        Me.txtJob.GridObject = Nothing
        Me.txtJob.HideSelection = True
        Me.txtJob.HighlightOnMouseDown = True
        Me.txtJob.Lines = New String(-1) {}
        Me.txtJob.Location = New System.Drawing.Point(96, 88)
        Me.txtJob.MaxLength = 36
        Me.txtJob.Name = "txtJob"
        Me.txtJob.ReadOnly = False
        Me.txtJob.RequireListEntry = False
        Me.txtJob.SelectedText = ""
        Me.txtJob.SelectionLength = 0
        Me.txtJob.SelectionStart = 0
        Me.txtJob.Size = New System.Drawing.Size(194, 20)
        Me.txtJob.TabIndex = 100
        Me.txtJob.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtJob.Value = Nothing
        '
        'cbSalesSort
        '
        Me.cbSalesSort.Colors = False
        Me.cbSalesSort.FormattingEnabled = True
        Me.cbSalesSort.Location = New System.Drawing.Point(96, 61)
        Me.cbSalesSort.MaxLength = 6
        Me.cbSalesSort.Name = "cbSalesSort"
        Me.cbSalesSort.RequireListEntry = False
        Me.cbSalesSort.Size = New System.Drawing.Size(194, 21)
        Me.cbSalesSort.TabIndex = 96
        Me.cbSalesSort.Value = ""
        '
        'TabPage2
        '
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(776, 374)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Parts"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(776, 374)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Equipment"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(776, 374)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Documents"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(776, 374)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Tech History"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.pnlLocationAddress)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.pnlBillingAddress)
        Me.Panel1.Controls.Add(Me.txtCustomer)
        Me.Panel1.Controls.Add(Me.txtDispatch)
        Me.Panel1.Controls.Add(Me.cbLocation)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(784, 152)
        Me.Panel1.TabIndex = 56
        '
        'tb
        '
        Me.tb.DesignerFlags = 1
        Me.tb.DockWithinContainer = Me
        Me.tb.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.tb.LockToolbars = True
        Me.tb.MdiMergeable = False
        OptionSet1.AllowAllUp = False
        OptionSet2.AllowAllUp = False
        Me.tb.OptionSets.Add(OptionSet1)
        Me.tb.OptionSets.Add(OptionSet2)
        Me.tb.ShowFullMenusDelay = 500
        Me.tb.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.WindowsVista
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        ButtonTool10.InstanceProps.IsFirstInGroup = True
        ButtonTool12.InstanceProps.IsFirstInGroup = True
        ButtonTool13.InstanceProps.IsFirstInGroup = True
        PopupMenuTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool15.InstanceProps.IsFirstInGroup = True
        ButtonTool16.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, PopupMenuTool1, ButtonTool15, ButtonTool16})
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
        Appearance36.Image = CType(resources.GetObject("Appearance36.Image"), Object)
        ButtonTool17.SharedPropsInternal.AppearancesSmall.Appearance = Appearance36
        ButtonTool17.SharedPropsInternal.Caption = "Help"
        Appearance38.Image = CType(resources.GetObject("Appearance38.Image"), Object)
        ButtonTool18.SharedPropsInternal.AppearancesSmall.Appearance = Appearance38
        ButtonTool18.SharedPropsInternal.Caption = "&Delete"
        ButtonTool18.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance39.Image = CType(resources.GetObject("Appearance39.Image"), Object)
        ButtonTool19.SharedPropsInternal.AppearancesLarge.Appearance = Appearance39
        Appearance40.Image = CType(resources.GetObject("Appearance40.Image"), Object)
        ButtonTool19.SharedPropsInternal.AppearancesSmall.Appearance = Appearance40
        ButtonTool19.SharedPropsInternal.Caption = "&Save and Close"
        ButtonTool19.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance41.Image = CType(resources.GetObject("Appearance41.Image"), Object)
        ButtonTool20.SharedPropsInternal.AppearancesSmall.Appearance = Appearance41
        ButtonTool20.SharedPropsInternal.Caption = "&Print"
        ButtonTool20.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance42.Image = CType(resources.GetObject("Appearance42.Image"), Object)
        ButtonTool21.SharedPropsInternal.AppearancesSmall.Appearance = Appearance42
        ButtonTool21.SharedPropsInternal.Caption = "ED&B"
        ButtonTool21.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance43.Image = CType(resources.GetObject("Appearance43.Image"), Object)
        ButtonTool22.SharedPropsInternal.AppearancesSmall.Appearance = Appearance43
        ButtonTool22.SharedPropsInternal.Caption = "&Qualify"
        ButtonTool22.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance44.Image = CType(resources.GetObject("Appearance44.Image"), Object)
        ButtonTool23.SharedPropsInternal.AppearancesSmall.Appearance = Appearance44
        ButtonTool23.SharedPropsInternal.Caption = "Cust&omer"
        ButtonTool23.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance45.Image = CType(resources.GetObject("Appearance45.Image"), Object)
        ButtonTool24.SharedPropsInternal.AppearancesSmall.Appearance = Appearance45
        ButtonTool24.SharedPropsInternal.Caption = "E&xit"
        ButtonTool24.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance46.Image = CType(resources.GetObject("Appearance46.Image"), Object)
        ButtonTool25.SharedPropsInternal.AppearancesSmall.Appearance = Appearance46
        ButtonTool25.SharedPropsInternal.Caption = "Display Call on Dispatch Board"
        Appearance47.Image = CType(resources.GetObject("Appearance47.Image"), Object)
        PopupMenuTool2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance47
        PopupMenuTool2.SharedPropsInternal.Caption = "Activiti&es"
        PopupMenuTool2.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        ButtonTool8.InstanceProps.IsFirstInGroup = True
        ButtonTool27.InstanceProps.IsFirstInGroup = True
        PopupMenuTool2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool26, ButtonTool27})
        Appearance48.Image = CType(resources.GetObject("Appearance48.Image"), Object)
        ButtonTool28.SharedPropsInternal.AppearancesSmall.Appearance = Appearance48
        ButtonTool28.SharedPropsInternal.Caption = "Qualify a Customer"
        Appearance49.Image = CType(resources.GetObject("Appearance49.Image"), Object)
        ButtonTool29.SharedPropsInternal.AppearancesSmall.Appearance = Appearance49
        ButtonTool29.SharedPropsInternal.Caption = "Edit Customer Information"
        Appearance50.Image = CType(resources.GetObject("Appearance50.Image"), Object)
        ButtonTool30.SharedPropsInternal.AppearancesSmall.Appearance = Appearance50
        ButtonTool30.SharedPropsInternal.Caption = "Create an Invoice"
        Appearance51.Image = CType(resources.GetObject("Appearance51.Image"), Object)
        ButtonTool31.SharedPropsInternal.AppearancesSmall.Appearance = Appearance51
        ButtonTool31.SharedPropsInternal.Caption = "Display Statement"
        ButtonTool32.SharedPropsInternal.Caption = "Optimized Dispatch Into Route"
        ButtonTool33.SharedPropsInternal.Caption = "View Ordered Parts"
        ButtonTool34.SharedPropsInternal.Caption = "Order Parts"
        Appearance52.Image = CType(resources.GetObject("Appearance52.Image"), Object)
        ButtonTool35.SharedPropsInternal.AppearancesSmall.Appearance = Appearance52
        ButtonTool35.SharedPropsInternal.Caption = "Create Purchase Order"
        ButtonTool36.SharedPropsInternal.Caption = "View Sub Tasks"
        Appearance53.Image = CType(resources.GetObject("Appearance53.Image"), Object)
        ButtonTool37.SharedPropsInternal.AppearancesLarge.Appearance = Appearance53
        Appearance54.Image = CType(resources.GetObject("Appearance54.Image"), Object)
        ButtonTool37.SharedPropsInternal.AppearancesSmall.Appearance = Appearance54
        ButtonTool37.SharedPropsInternal.Caption = "Email"
        ButtonTool37.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance55.Image = CType(resources.GetObject("Appearance55.Image"), Object)
        ButtonTool38.SharedPropsInternal.AppearancesSmall.Appearance = Appearance55
        ButtonTool38.SharedPropsInternal.Caption = "Create a Quote"
        Appearance56.Image = CType(resources.GetObject("Appearance56.Image"), Object)
        ButtonTool39.SharedPropsInternal.AppearancesSmall.Appearance = Appearance56
        ButtonTool39.SharedPropsInternal.Caption = "I&nvoice"
        ButtonTool39.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance57.Image = My.Resources.Resources.XP_Add
        ButtonTool40.SharedPropsInternal.AppearancesSmall.Appearance = Appearance57
        ButtonTool40.SharedPropsInternal.Caption = "Save and New"
        ButtonTool40.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.tb.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, PopupMenuTool2, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool34, ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool40})
        '
        '_frmDispatchEntryMockup_Toolbars_Dock_Area_Left
        '
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 24)
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Left.Name = "_frmDispatchEntryMockup_Toolbars_Dock_Area_Left"
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 552)
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tb
        '
        '_frmDispatchEntryMockup_Toolbars_Dock_Area_Right
        '
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(784, 24)
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Right.Name = "_frmDispatchEntryMockup_Toolbars_Dock_Area_Right"
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 552)
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Right.ToolbarsManager = Me.tb
        '
        '_frmDispatchEntryMockup_Toolbars_Dock_Area_Top
        '
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Top.Name = "_frmDispatchEntryMockup_Toolbars_Dock_Area_Top"
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(784, 24)
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tb
        '
        '_frmDispatchEntryMockup_Toolbars_Dock_Area_Bottom
        '
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 576)
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Bottom.Name = "_frmDispatchEntryMockup_Toolbars_Dock_Area_Bottom"
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(784, 0)
        Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.tb
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.txtNotes)
        Me.Panel3.Controls.Add(Me.fgJournal)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 231)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(770, 140)
        Me.Panel3.TabIndex = 110
        '
        'fgJournal
        '
        Me.fgJournal.AllowAddNew = True
        Me.fgJournal.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgJournal.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgJournal.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.fgJournal.ColumnInfo = resources.GetString("fgJournal.ColumnInfo")
        Me.fgJournal.Dock = System.Windows.Forms.DockStyle.Left
        Me.fgJournal.EditOptions = CType(125, C1.Win.C1FlexGrid.EditFlags)
        Me.fgJournal.ExtendLastCol = True
        Me.fgJournal.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.fgJournal.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgJournal.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.fgJournal.Location = New System.Drawing.Point(0, 0)
        Me.fgJournal.Name = "fgJournal"
        Me.fgJournal.Rows.Count = 5
        Me.fgJournal.Rows.DefaultSize = 17
        Me.fgJournal.Size = New System.Drawing.Size(290, 140)
        Me.fgJournal.StyleInfo = resources.GetString("fgJournal.StyleInfo")
        Me.fgJournal.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.fgJournal.TabIndex = 110
        '
        'frmDispatchEntryMockup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 576)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmDispatchEntryMockup_Toolbars_Dock_Area_Bottom)
        Me.Name = "frmDispatchEntryMockup"
        Me.Text = "Dispatch"
        Me.pnlLocationAddress.ResumeLayout(False)
        Me.pnlLocationAddress.PerformLayout()
        CType(Me.fgContacts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBillingAddress.ResumeLayout(False)
        Me.pnlBillingAddress.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.CtlDateEditor1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.deDateEditor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.tb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        CType(Me.fgJournal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cbLocation As ObnoFen.ctlADOFillCombo
    Friend WithEvents txtCustomer As ObnoFen.AutoFillCustomer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDispatch As ObnoFen.ctlAutoFillText
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents pnlLocationAddress As System.Windows.Forms.Panel
    Friend WithEvents fgContacts As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblLocAddr As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents pnlBillingAddress As System.Windows.Forms.Panel
    Friend WithEvents cbBillLocation As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblBillAddr As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblPriority As System.Windows.Forms.Label
    Friend WithEvents cbPriority As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblJob As System.Windows.Forms.Label
    Friend WithEvents cbType As ObnoFen.ctlADOFillCombo
    Friend WithEvents cbAgreement As ObnoFen.ctlADOFillCombo
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cbSalesSort As ObnoFen.ctlADOFillCombo
    Friend WithEvents txtJob As ObnoFen.ctlAutoFillText
    Friend WithEvents txtPO As System.Windows.Forms.TextBox
    Friend WithEvents lblPO As System.Windows.Forms.Label
    Friend WithEvents txtCalledInBy As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblSalesSort As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtNotes As SpellCheckNotes
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CtlADOFillCombo1 As ObnoFen.ctlADOFillCombo
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents deDateEditor As ObnoFen.ctlDateEditor
    Friend WithEvents tb As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmDispatchEntryMockup_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmDispatchEntryMockup_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmDispatchEntryMockup_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmDispatchEntryMockup_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CtlADOFillCombo2 As ObnoFen.ctlADOFillCombo
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtInvoice As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents CtlDateEditor1 As ObnoFen.ctlDateEditor
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents fgJournal As C1.Win.C1FlexGrid.C1FlexGrid
End Class
