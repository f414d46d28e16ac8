<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmReceivablesPayments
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Clear")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Auto Apply")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exit")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Clear")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Auto Apply")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exit")
        Me.tb = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmReceivablesPayments_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.lblCustomer = New System.Windows.Forms.Label
        Me.tbCustomer = New ObnoFen.AutoFillCustomer
        Me.lblPayMethod = New System.Windows.Forms.Label
        Me.cbPayMethod = New ObnoFen.ctlADOFillCombo
        Me.lblCheck = New System.Windows.Forms.Label
        Me.txtCheck = New System.Windows.Forms.TextBox
        Me.lblDate = New System.Windows.Forms.Label
        Me.dtpDate = New ObnoFen.ctlDateEditor
        Me.lblAmount = New System.Windows.Forms.Label
        Me.txtAmount = New ObnoFen.ctlFloatingText
        Me.lblDeposit = New System.Windows.Forms.Label
        Me.txtDeposit = New System.Windows.Forms.TextBox
        Me.ctlBalances = New ObnoFen.ReceivablesBalanceDisplay
        Me.fgInvoices = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.lblApplied = New System.Windows.Forms.Label
        Me.lblUnapplied = New System.Windows.Forms.Label
        CType(Me.tb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgInvoices, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlHeader.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'tb
        '
        Me.tb.DesignerFlags = 1
        Me.tb.DockWithinContainer = Me
        Me.tb.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5})
        UltraToolbar1.Text = "Standard"
        Me.tb.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        ButtonTool6.SharedPropsInternal.Caption = "Save"
        ButtonTool7.SharedPropsInternal.Caption = "Clear"
        ButtonTool8.SharedPropsInternal.Caption = "Auto Apply"
        ButtonTool9.SharedPropsInternal.Caption = "Help"
        ButtonTool10.SharedPropsInternal.Caption = "Exit"
        Me.tb.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10})
        '
        '_frmReceivablesPayments_Toolbars_Dock_Area_Top
        '
        Me._frmReceivablesPayments_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmReceivablesPayments_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmReceivablesPayments_Toolbars_Dock_Area_Top.Name = "_frmReceivablesPayments_Toolbars_Dock_Area_Top"
        Me._frmReceivablesPayments_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(720, 24)
        Me._frmReceivablesPayments_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tb
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblCustomer, Me.tbCustomer, Me.lblPayMethod, Me.cbPayMethod, Me.lblCheck, Me.txtCheck, Me.lblDate, Me.dtpDate, Me.lblAmount, Me.txtAmount, Me.lblDeposit, Me.txtDeposit, Me.ctlBalances})
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(720, 96)
        Me.lblCustomer.Location = New System.Drawing.Point(8, 10)
        Me.lblCustomer.Size = New System.Drawing.Size(80, 18)
        Me.lblCustomer.Text = "Customer"
        Me.tbCustomer.Location = New System.Drawing.Point(92, 6)
        Me.tbCustomer.Name = "tbCustomer"
        Me.tbCustomer.Size = New System.Drawing.Size(280, 23)
        Me.tbCustomer.TabIndex = 0
        Me.lblPayMethod.Location = New System.Drawing.Point(8, 40)
        Me.lblPayMethod.Size = New System.Drawing.Size(80, 18)
        Me.lblPayMethod.Text = "Paid by"
        Me.cbPayMethod.Location = New System.Drawing.Point(92, 36)
        Me.cbPayMethod.Name = "cbPayMethod"
        Me.cbPayMethod.Size = New System.Drawing.Size(140, 21)
        Me.cbPayMethod.TabIndex = 1
        Me.lblCheck.Location = New System.Drawing.Point(244, 40)
        Me.lblCheck.Size = New System.Drawing.Size(60, 18)
        Me.lblCheck.Text = "Check #"
        Me.txtCheck.Location = New System.Drawing.Point(306, 36)
        Me.txtCheck.Name = "txtCheck"
        Me.txtCheck.Size = New System.Drawing.Size(66, 20)
        Me.txtCheck.TabIndex = 2
        Me.lblDate.Location = New System.Drawing.Point(8, 70)
        Me.lblDate.Size = New System.Drawing.Size(80, 18)
        Me.lblDate.Text = "Date"
        Me.dtpDate.Location = New System.Drawing.Point(92, 66)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(100, 21)
        Me.dtpDate.TabIndex = 3
        Me.lblAmount.Location = New System.Drawing.Point(204, 70)
        Me.lblAmount.Size = New System.Drawing.Size(54, 18)
        Me.lblAmount.Text = "Amount"
        Me.txtAmount.Location = New System.Drawing.Point(262, 66)
        Me.txtAmount.Digits = 2
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(110, 20)
        Me.txtAmount.TabIndex = 4
        Me.lblDeposit.Location = New System.Drawing.Point(390, 70)
        Me.lblDeposit.Size = New System.Drawing.Size(60, 18)
        Me.lblDeposit.Text = "Deposit"
        Me.txtDeposit.Location = New System.Drawing.Point(452, 66)
        Me.txtDeposit.Name = "txtDeposit"
        Me.txtDeposit.Size = New System.Drawing.Size(80, 20)
        Me.txtDeposit.TabIndex = 5
        Me.ctlBalances.Location = New System.Drawing.Point(390, 6)
        Me.ctlBalances.Name = "ctlBalances"
        Me.ctlBalances.Size = New System.Drawing.Size(266, 28)
        '
        'fgInvoices
        '
        Me.fgInvoices.AllowAddNew = False
        Me.fgInvoices.AllowDelete = False
        Me.fgInvoices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgInvoices.Name = "fgInvoices"
        Me.fgInvoices.Rows.Count = 1
        Me.fgInvoices.Cols.Count = 6
        Me.fgInvoices.Cols.Fixed = 0
        Me.fgInvoices.TabIndex = 6
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.lblApplied)
        Me.pnlFooter.Controls.Add(Me.lblUnapplied)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(720, 28)
        Me.lblApplied.Location = New System.Drawing.Point(300, 6)
        Me.lblApplied.Name = "lblApplied"
        Me.lblApplied.Size = New System.Drawing.Size(200, 18)
        Me.lblUnapplied.Location = New System.Drawing.Point(510, 6)
        Me.lblUnapplied.Name = "lblUnapplied"
        Me.lblUnapplied.Size = New System.Drawing.Size(200, 18)
        '
        'frmReceivablesPayments
        '
        Me.ClientSize = New System.Drawing.Size(720, 460)
        Me.Controls.Add(Me.fgInvoices)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me._frmReceivablesPayments_Toolbars_Dock_Area_Top)
        Me.Name = "frmReceivablesPayments"
        Me.Text = "Receive Payments"
        CType(Me.tb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgInvoices, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.pnlFooter.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents tb As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmReceivablesPayments_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents lblCustomer As System.Windows.Forms.Label
    Friend WithEvents tbCustomer As ObnoFen.AutoFillCustomer
    Friend WithEvents lblPayMethod As System.Windows.Forms.Label
    Friend WithEvents cbPayMethod As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblCheck As System.Windows.Forms.Label
    Friend WithEvents txtCheck As System.Windows.Forms.TextBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpDate As ObnoFen.ctlDateEditor
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents txtAmount As ObnoFen.ctlFloatingText
    Friend WithEvents lblDeposit As System.Windows.Forms.Label
    Friend WithEvents txtDeposit As System.Windows.Forms.TextBox
    Friend WithEvents ctlBalances As ObnoFen.ReceivablesBalanceDisplay
    Friend WithEvents fgInvoices As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents lblApplied As System.Windows.Forms.Label
    Friend WithEvents lblUnapplied As System.Windows.Forms.Label
End Class
