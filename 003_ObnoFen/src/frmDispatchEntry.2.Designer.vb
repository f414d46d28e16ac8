Imports Infragistics.Win.UltraWinToolbars
Partial Public Class frmDispatchEntry
    Inherits clsFormBase

    Friend WithEvents tb As UltraToolbarsManager ' Toolbar object
    Friend WithEvents frmDispatchEntry_Fill_Panel As System.Windows.Forms.Panel ' Master Panel for all the controls on the form
    Friend WithEvents _frmDispatchEntry_Toolbars_Dock_Area_Left As UltraToolbarsDockArea  ' Place for users to dock toolbars
    Friend WithEvents _frmDispatchEntry_Toolbars_Dock_Area_Right As UltraToolbarsDockArea ' Place for users to dock toolbars
    Friend WithEvents _frmDispatchEntry_Toolbars_Dock_Area_Top As UltraToolbarsDockArea ' Place for users to dock toolbars
    Friend WithEvents _frmDispatchEntry_Toolbars_Dock_Area_Bottom As UltraToolbarsDockArea ' Place for users to dock toolbars
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents tabDispatchEntry As System.Windows.Forms.TabControl
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tabSchedule As System.Windows.Forms.TabPage
    Friend WithEvents cbLocation As ctlADOFillCombo
    Friend WithEvents txtCustomer As AutoFillCustomer
    Friend WithEvents pnlLocationAddress As System.Windows.Forms.Panel
    Friend WithEvents lblLocAddr As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents pnlBillingAddress As System.Windows.Forms.Panel
    Friend WithEvents cbBillLocation As ctlADOFillCombo
    Friend WithEvents lblBillAddr As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tabEquipment As System.Windows.Forms.TabPage
    Friend WithEvents tabDocuments As System.Windows.Forms.TabPage
    Friend WithEvents tabParts As System.Windows.Forms.TabPage
    Friend WithEvents pnlGeneralTop As System.Windows.Forms.Panel
    Friend WithEvents cbSalesSort As ctlADOFillCombo
    Friend WithEvents cbComplaint4 As ctlADOFillCombo
    Friend WithEvents cbComplaint3 As ctlADOFillCombo
    Friend WithEvents cbComplaint2 As ctlADOFillCombo
    Friend WithEvents lblCredit As System.Windows.Forms.Label
    Friend WithEvents lblTerms As System.Windows.Forms.Label
    Friend WithEvents cbComplaint1 As ctlADOFillCombo
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtZone As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtJob As ctlAutoFillText
    Friend WithEvents txtInvoice As System.Windows.Forms.TextBox
    Friend WithEvents txtTimeReceived As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtPO As System.Windows.Forms.TextBox
    Friend WithEvents lblPO As System.Windows.Forms.Label
    Friend WithEvents txtReceivedBy As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtCalledInBy As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtEstHours As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtSkill As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblCompTime4 As System.Windows.Forms.Label
    Friend WithEvents lblCompTime3 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblCompTime2 As System.Windows.Forms.Label
End Class
