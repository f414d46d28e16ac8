' Declares the designer-generated half of a partial Windows Forms class that derives from
' clsFormBase. It holds the form's control fields, a public TransModeChanged event, and private
' state: a database connection, edit and save flags, accounting-integration objects, and fields
' for grid scanning. Its only method, Dispose, releases the designer component container before
' passing control to the base form's disposal.
Imports SolveTia.Enumerations
Imports Microsoft.Office.Interop
Imports C1.C1Excel
Imports Integrations.Integration
Imports System.Data.SqlClient
Imports SolveTia

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPurchaseOrder
	Inherits clsFormBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these controls are declared WithEvents, any method with a Handles clause for one of
    ''' them is wired up automatically. Assigning a different control instance to the field moves
    ''' those handlers to the new instance.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtConfirm As System.Windows.Forms.TextBox
    Friend WithEvents lblTerms As System.Windows.Forms.Label
    Friend WithEvents cbTerms As ctlADOFillCombo
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblPO As System.Windows.Forms.Label
    Friend WithEvents cbDept As ctlADOFillCombo
    Friend WithEvents cbCostType As ctlADOFillCombo
    Friend WithEvents cbJobClass As ctlADOFillCombo
    Friend WithEvents cbAccount As ctlADOFillCombo
    Friend WithEvents lblPayTo As System.Windows.Forms.Label
    Friend WithEvents cbVendor As ctlADOFillCombo
    Friend WithEvents lblAddr As System.Windows.Forms.Label
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents lblMemo As System.Windows.Forms.Label
    Friend WithEvents txtMemo As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents fgJournal As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlRight As System.Windows.Forms.Panel
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    ''' <summary>
    ''' The toolbar manager works with the four dock areas below, one for each edge of the form,
    ''' where its toolbars can be docked.
    ''' </summary>
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmPurchaseOrder_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmPurchaseOrder_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmPurchaseOrder_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmPurchaseOrder_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbBuyer As ObnoFen.ctlADOFillCombo
    Friend WithEvents cbShipVia As ObnoFen.ctlADOFillCombo
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtLocNo As System.Windows.Forms.TextBox
    Friend WithEvents txtShipName As System.Windows.Forms.TextBox
    Friend WithEvents txtShipAddr3 As System.Windows.Forms.TextBox
    Friend WithEvents txtShipAddr2 As System.Windows.Forms.TextBox
    Friend WithEvents txtShipAddr1 As System.Windows.Forms.TextBox
    Friend WithEvents cbType As ObnoFen.ctlADOFillCombo
    Friend WithEvents txtCustNo As ObnoFen.ctlAutoFillText
    Friend WithEvents txtItemEditor As ObnoFen.ctlAutoFillText
    Friend WithEvents ctlAddress As ObnoFen.ctlAddressFrame
    Friend WithEvents cbBilled As System.Windows.Forms.CheckBox
    Friend WithEvents dtpRequested As ObnoFen.ctlDateEditor
    Friend WithEvents dtpDate As ObnoFen.ctlDateEditor
    Friend WithEvents cbOrderPlaced As System.Windows.Forms.CheckBox
    Friend WithEvents cbVendorLoc As ObnoFen.ctlAutoFillCombo
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblShipVia As System.Windows.Forms.Label
    Friend WithEvents tbPO As System.Windows.Forms.TextBox

	''' <summary>
	''' Subscribers must match the signature of the TransModeChangedEventHandler delegate.
	''' </summary>
	Public Event TransModeChanged As TransModeChangedEventHandler

	''' <summary>
	''' The field is public and typed as Object, so any caller can replace it with any value, and
	''' the compiler checks none of its members.
	''' </summary>
	Public m_Ctl As Object

	Dim m_Conn As SolveTia.DatabaseConnection
	Dim m_Properties As RENBEDORProperties
	Dim m_szUser As String
	Private m_szLastSavedTransaction As String

    Dim m_bTransPassed As Boolean
	Private m_LogonDate As DateTime
    Dim m_objPO As IPurchaseOrder
    Dim m_bEditing As Boolean
    Dim m_szEditTrans As String
    Dim m_szVendor As String
    Dim m_szVenLoc As String
    Dim m_bEditMode As Boolean

	''' <summary>
	''' m_Jobs is declared WithEvents, so handlers bound to it with Handles follow whichever
	''' ctlAutoFillText instance is assigned to it.
	''' </summary>
	Friend WithEvents m_Jobs As ctlAutoFillText
	Private m_szOldLoc As String

    Private m_bSaved As Boolean

    Private m_PT As PeachtreeInt
    Private m_QB As QBInterface

    Private m_Inven As InventoryControl
    Private m_CloseOnSave As Boolean

    ''' <summary>
    ''' The mode value comes from the TransType enumeration, which is nested inside the
    ''' IPurchaseOrder interface.
    ''' </summary>
    Private m_Mode As IPurchaseOrder.TransType
    Private m_bClosed As Boolean
    Private m_bReadOnly As Boolean
    Private m_Vendor As VendorRecord

    Private m_objRelations As JournalRelationalNameValue
    ''' <summary>
    ''' m_ScanRow holds a reference to a single row of a C1FlexGrid, and m_Scanning is a flag kept
    ''' alongside it.
    ''' </summary>
    Private m_ScanRow As C1.Win.C1FlexGrid.Row
    Private m_Scanning As Boolean

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when no designer component needs the container, and AndAlso
        ' keeps it from being dereferenced in that case. Managed components are disposed only when
        ' disposing is True, because on the finalizer path (False) they may already have been
        ' finalized.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in both branches, so the inherited form always releases its own
        ' resources even when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub
End Class
