' Declares the controls and private state of a form derived from ObnoFen.clsFormBase: a FlexGrid,
' an Infragistics toolbar manager with its four dock areas, several lookup combos, a date editor
' and a total label. It also holds fields for the database connection, the purchase-order object,
' the mode and scan state, and editor controls. Dispose releases the designer's component
' container before handing off to the base class.
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports SolveTia

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmPurchaseOrderReceive
    Inherits ObnoFen.clsFormBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlRight As System.Windows.Forms.Panel
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents fgJournal As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    ''' <summary>
    ''' The four dock areas are the docking surfaces the toolbar manager TB uses for the left,
    ''' right, top and bottom edges of the form, so each one is named after the form.
    ''' </summary>
    Friend WithEvents _frmPurchaseOrderReceive_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmPurchaseOrderReceive_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmPurchaseOrderReceive_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmPurchaseOrderReceive_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbRecBy As ctlADOFillCombo
    Friend WithEvents cbTerms As ctlADOFillCombo
    Friend WithEvents lblTerms As System.Windows.Forms.Label
    Friend WithEvents lblPayTo As System.Windows.Forms.Label
    Friend WithEvents cbVendor As ctlADOFillCombo
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents dtpDate As ctlDateEditor

    Public Event TransModeChanged As TransModeChangedEventHandler
    Private m_Conn As DatabaseConnection
    Dim m_Properties As RENBEDORProperties
    Private m_LogonDate As Date
    Private m_szUser As String
    Private m_PT As PeachtreeInt
    Private m_QB As QBInterface
    Dim m_objPO As IPurchaseOrder
    Private m_PO As String
    Private m_bEditMode As Boolean
    Dim m_NameValue As JournalRelationalNameValue
    Private m_Inven As InventoryControl
    Private m_CloseOnSave As Boolean
    Private m_Mode As IPurchaseOrder.TransType
    Private m_Scanning As Boolean
    Private m_objGridPersist As clsFlexGridPersist
    ''' <summary>
    ''' These editor controls are declared WithEvents, so any method with a matching Handles clause
    ''' is connected to their events automatically. Assigning a new instance to the field moves
    ''' those handlers to the new control.
    ''' </summary>
    Friend WithEvents m_Type As ctlAutoFillCombo
    Friend WithEvents m_Jobs As ctlAutoFillText
    Friend WithEvents m_Dept As ctlADOFillCombo
    Friend WithEvents m_JobClass As ctlADOFillCombo
    Friend WithEvents m_CostType As ctlAutoFillCombo
    Friend WithEvents m_JobClassExt As ctlAutoFillCombo
    Friend WithEvents m_Account As ctlADOFillCombo
    Friend WithEvents m_ItemEditor As ctlAutoFillText
    Friend WithEvents m_Warehouse As ctlADOFillCombo
    Friend WithEvents m_Serial As System.Windows.Forms.TextBox
    Friend WithEvents m_SerialSelect As ctlADOFillCombo
    Private m_ScanMode As ScanModeEnum
    Private m_ScanRow As Row

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing unless designer components were added. The check avoids a null
        ' call, and the disposing flag limits cleanup to explicit disposal rather than
        ' finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This call runs even when components is Nothing, so the base form always releases its own
        ' resources.
        MyBase.Dispose(disposing)
    End Sub
End Class
