' Declares the state of a Windows Forms class derived from clsFormBase: its controls (C1FlexGrid
' grids, Infragistics toolbar managers with their dock areas, combos, text boxes and labels) and
' private fields for editing state, price formatting, an InventoryPart and accounting interface
' objects. Because the class is Partial, these fields merge with the class's other declarations
' into one type. WithEvents lets Handles clauses in the class bind to each control's events.
Imports System.Console
Imports C1.Win.C1FlexGrid
Imports C1.C1Report
Imports SolveTia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmInventoryEntry
    Inherits clsFormBase

    ''' <summary>
    ''' Holds the components that the Windows Forms designer pattern disposes along with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cbManufacturer As ctlADOFillCombo
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtModel As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cbType As ctlADOFillCombo
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtWarranty As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents fgQuanLoc As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents fgAssembly As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtNotes As SpellCheckNotes
    Friend WithEvents fgFlatRate As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tpFlatRate_Fill_Panel As Panel
    ''' <summary>
    ''' The left, right, top and bottom dock areas host the toolbars managed by tbFlatRate.
    ''' </summary>
    Friend WithEvents _tpFlatRate_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents tbFlatRate As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _tpFlatRate_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _tpFlatRate_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _tpFlatRate_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents fgQuantityInStock As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tpAlternateParts_Fill_Panel As Panel
    Friend WithEvents _tpQuanLoc_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents tbQuanLoc As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _tpQuanLoc_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _tpQuanLoc_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _tpQuanLoc_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents tbSpiffValue As ctlFloatingText
    Friend WithEvents lblSpiffValue As Label
    Friend WithEvents lblSpiffMethod As Label
    Friend WithEvents cbSpiffMethod As ctlAutoFillCombo
    Friend WithEvents ctlAltParts As AlternateParts
    Friend WithEvents chkCaculateCommissions As CheckBox
    Friend WithEvents tbPartNumber As TextBox

    ''' <summary>
    ''' These editor fields are also WithEvents, so their events can be bound with Handles clauses
    ''' just like the designer-placed controls.
    ''' </summary>
    Friend WithEvents m_cbWarehouseEditor As ctlADOFillCombo
    Friend WithEvents m_txtItemEditor As ctlAutoFillText
    Friend WithEvents m_VendorEditor As ctlADOFillCombo
    ''' <summary>
    ''' m_bEditMode starts as False, and m_fgEditing is Nothing until a grid is assigned to it.
    ''' </summary>
    Private m_bEditMode As Boolean
    Private m_fgEditing As C1FlexGrid

    Private m_szPriceFormat As String

    ''' <summary>
    ''' These object references start as Nothing, so each one must be assigned before any member is
    ''' called on it.
    ''' </summary>
    Private m_objInventoryPart As InventoryPart
    Private m_objQB As QBInterface
    Private m_objPT As PeachtreeInt

    Private m_objJournalRelationalNameValue As JournalRelationalNameValue
    Private m_szLogonName As String
    ''' <summary>
    ''' m_bInitializing starts as False.
    ''' </summary>
    Private m_bInitializing As Boolean
    Private m_objProperties As ESCProperties
End Class
