Partial Class frmDispatchEntry
    Inherits clsFormBase

    Friend WithEvents lblCompTime1 As System.Windows.Forms.Label
	Friend WithEvents splitGeneral As System.Windows.Forms.SplitContainer
    Friend WithEvents txtLocNotes As System.Windows.Forms.TextBox
	Friend WithEvents Panel2_Fill_Panel As System.Windows.Forms.Panel
	Friend WithEvents tabSchedule_Fill_Panel As System.Windows.Forms.Panel
	Friend WithEvents _tabSchedule_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents tbSchedule As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
	Friend WithEvents _tabSchedule_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _tabSchedule_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _tabSchedule_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents fgSchedule As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents tabEquipment_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents ctlEquipmentGrid As ObnoFen.ctlEquipmentGrid
	Friend WithEvents fgParts As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents tabParts_Fill_Panel As System.Windows.Forms.Panel
	Friend WithEvents ctlAttachedDocuments As ObnoFen.ctlAttachedDocuments
    Friend WithEvents lblType As System.Windows.Forms.Label
	Friend WithEvents fgContacts As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtNotes As ObnoFen.SpellCheckNotes
    Friend WithEvents deDateReceived As ObnoFen.ctlDateEditor
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cbAgreement As ObnoFen.ctlADOFillCombo
    Friend WithEvents tabNotes As System.Windows.Forms.TabPage
    Friend WithEvents txtLocNotes2 As System.Windows.Forms.TextBox
    Friend WithEvents txtNotes2 As ObnoFen.SpellCheckNotes
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents deDateEditor As ObnoFen.ctlDateEditor
    Friend WithEvents ctlBalances As ObnoFen.ReceivablesBalanceDisplay
    Friend WithEvents lblQuote As System.Windows.Forms.Label
    Friend WithEvents txtQuote As System.Windows.Forms.TextBox
    Friend WithEvents cbType As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblSalesSort As System.Windows.Forms.Label
    Friend WithEvents lblJob As System.Windows.Forms.Label
    Friend WithEvents timerMapUnload As System.Windows.Forms.Timer
    Friend WithEvents cbPriority As ObnoFen.ctlADOFillCombo
    Friend WithEvents lblPriority As System.Windows.Forms.Label
    Friend WithEvents Activities As ObnoFen.ActivitiesToolbar
    Friend WithEvents tbDispatch As System.Windows.Forms.TextBox

    Public Event PrintCrystalDispatch As PrintCrystalDispatchEventHandler
    Public Event BeforePrintCrystalDispatches As BeforePrintCrystalDispatchesEventHandler
    Public Event AfterPrintCrystalDispatches As AfterPrintCrystalDispatchesEventHandler
End Class
