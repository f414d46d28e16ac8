Partial Class frmCustomerEntry
    Inherits clsFormBase


    Friend WithEvents tb As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmCustomerEntry_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents tcCustomer As System.Windows.Forms.TabControl
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tabLocations As System.Windows.Forms.TabPage
    Friend WithEvents _frmCustomerEntry_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmCustomerEntry_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmCustomerEntry_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmCustomerEntry_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tbZip As ObnoFen.CityZipTextBox
    Friend WithEvents tbCity As ObnoFen.CityZipTextBox
    Friend WithEvents tbState As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tbAdd2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tbAdd1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbFirstName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbLastName As System.Windows.Forms.TextBox
    Friend WithEvents cbPhone1Label As ObnoFen.ctlAutoFillCombo
    Friend WithEvents tbPhone1 As System.Windows.Forms.TextBox
    Friend WithEvents tbPhone4 As System.Windows.Forms.TextBox
    Friend WithEvents cbPhone4Label As ObnoFen.ctlAutoFillCombo
    Friend WithEvents tbPhone3 As System.Windows.Forms.TextBox
    Friend WithEvents cbPhone3Label As ObnoFen.ctlAutoFillCombo
    Friend WithEvents tbPhone2 As System.Windows.Forms.TextBox
    Friend WithEvents cbPhone2Label As ObnoFen.ctlAutoFillCombo
    Friend WithEvents lblTerms As System.Windows.Forms.Label
    Friend WithEvents cbTerms As ObnoFen.ctlADOFillCombo
    Friend WithEvents chkRequirePO As System.Windows.Forms.CheckBox
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cbPriceCode As ObnoFen.ctlAutoFillCombo
    Friend WithEvents lblSalesSort As System.Windows.Forms.Label
    Friend WithEvents cbSalesSort As ObnoFen.ctlADOFillCombo
    Friend WithEvents tbLateCharge As ObnoFen.ctlFloatingText
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents tbDiscountPercent As ObnoFen.ctlFloatingText
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cbLocation As ObnoFen.ctlADOFillCombo
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents tbLocName As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents tbLocZip As ObnoFen.CityZipTextBox
    Friend WithEvents tbLocCity As ObnoFen.CityZipTextBox
    Friend WithEvents tbLocState As System.Windows.Forms.TextBox
End Class
